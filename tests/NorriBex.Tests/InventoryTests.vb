Imports System.Linq
Imports System.Reflection

''' <summary>
''' Inventory jobs N13-N25, run through the program's own screens on the test's thread: each task is
''' picked on InvMenu (or the station on SelectStationPARENTDG) as a crew member picks it, and every
''' screen that follows is answered from a Windows Forms timer once it is the newest one shown: a grid
''' row tapped, a button pressed, Accept, the message box's OK. There is no server here, so each event
''' stays queued in MsgQueue.
''' </summary>
Public Class InventoryTests
    Implements IDisposable

    ''' <summary>
    ''' Ticks every 50 ms on the test's thread, through the message loops of the screens that start
    ''' opens. answerer_Tick hands the queued steps out from it.
    ''' </summary>
    Private WithEvents answerer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' The screens expected, in order: the form type the newest visible screen must be, and the
    ''' answer to run on it. An answer that returns False goes back to the front and is tried again.
    ''' </summary>
    Private ReadOnly steps As New List(Of KeyValuePair(Of Type, Func(Of Form, Boolean)))
    ''' <summary>
    ''' Texts recorded by Say, in the order the answers ran. Each test compares the whole list.
    ''' </summary>
    Private ReadOnly said As New List(Of String)
    ''' <summary>
    ''' The first error met while answering: a step's exception or a 20-second wait. Run asserts
    ''' that it is still Nothing.
    ''' </summary>
    Private failure As String
    ''' <summary>
    ''' When Run started or a step last began or ended. The 20-second limit and the 300 ms pause
    ''' between steps are measured from it.
    ''' </summary>
    Private lastStep As Date
    ''' <summary>
    ''' True from the moment a step is posted with BeginInvoke until it starts. Until then no tick
    ''' posts another step.
    ''' </summary>
    Private handing As Boolean
    ''' <summary>
    ''' The newest visible screen at the last tick, and since when it has been newest. A step runs
    ''' on it only after 300 ms.
    ''' </summary>
    Private shown As Form
    Private shownSince As Date
    ''' <summary>
    ''' Set by Pick or by a test. N22 compares the print screens' place and size with it.
    ''' </summary>
    Private menu As InvMenu

    Public Sub New()
        ' Each test starts from a new database and sets the settings it depends on: road NRX, at
        ' station ALBANY, with the inventory menu as parent.
        FreshDatabase()
        With NorriBex.My.MySettings.Default
            .road = "NRX"
            .InventoryMenuAccess = 2047
            .InventoryUpdateHours = "0"
            .TimeAdjustmentHours = "4"
            .StationID = "ALBANY"
            .StationName = "Albany Yard"
            .ParentMenu = "MainMenu"
        End With
        Dim io As New MobileIO(NorriBex.My.MySettings.Default.DBConn)
        ' Stations, tracks, inventory and codes go in through MobileIO's own update methods as XML
        ' messages, so they take the program's own path into the tables.
        io.UpdateStations("<msg><liststations road='NRX'><station id='ALBANY'>Albany Yard</station><station id='BOSTON'>Boston Terminal</station></liststations></msg>")
        io.UpdateTracks("<msg><listtracks><track station='ALBANY' id='Y1' type='Y'>Yard Track 1</track><track station='ALBANY' id='Y2' type='Y'>Yard Track 2</track>" &
                        "<track station='ALBANY' id='P10' type='P'>Acme Plastics</track><track station='ALBANY' id='S1' type='S'>Storage 1</track>" &
                        "<track station='BOSTON' id='A1' type='Y'>Arrival 1</track></listtracks></msg>")
        ' As the asserts below read it back, Y1 holds loads 100234 and 42017, then empty 100577.
        ' Y2 holds two empties, P10 two loads and S1 none. BOSTON's A1 holds load CSXT 134455,
        ' then empty 101122.
        io.UpdateInventory("<msg><listinventory road='NRX' stations='ALBANY,BOSTON'><station id='ALBANY'><inv>" & InventoryRecord("NRXU", 100234, "Y1", 1, "L") &
                           "</inv><inv>" & InventoryRecord("GATX", 42017, "Y1", 2, "L") & "</inv><inv>" & InventoryRecord("NRXU", 100577, "Y1", 3, "E") &
                           "</inv><inv>" & InventoryRecord("TTX", 650011, "Y2", 1, "E") & "</inv><inv>" & InventoryRecord("NRXU", 100890, "Y2", 2, "E") &
                           "</inv><inv>" & InventoryRecord("ACFX", 73310, "P10", 1, "L") & "</inv><inv>" & InventoryRecord("UTLX", 204466, "P10", 2, "L") &
                           "</inv></station><station id='BOSTON'><inv>" & InventoryRecord("CSXT", 134455, "A1", 1, "L") & "</inv><inv>" &
                           InventoryRecord("NRXU", 101122, "A1", 2, "E") & "</inv></station></listinventory></msg>", "'ALBANY','BOSTON'")
        io.UpdateBadOrderCodes("<msg><listbadorders><badorder code='AB'>Air brake defect</badorder><badorder code='WH'>Wheel defect</badorder></listbadorders></msg>")
        io.UpdateChargeCodes("<msg><listchargecodes><chargecode code='DEM'>Demurrage</chargecode><chargecode code='STO'>Storage charge</chargecode></listchargecodes></msg>")
        ' One road-settings message feeds printers, reports and report defaults. N22 picks BOSPRT1
        ' and SW2 from it.
        Dim settings As String = "<msg><listroadsettings><printqueues><printqueue qid='ALBPRT1' name='Albany Yard Office'/><printqueue qid='BOSPRT1' name='Boston Office'/></printqueues>" &
                                 "<reports><report tid='1' rid='SW1' name='Switch List'/><report tid='1' rid='SW2' name='Switch List by Block'/></reports><reporttypedefaults>" &
                                 "<reporttypedefault tid='1' printhazmat='N' printhazmatoverrule='Y'/></reporttypedefaults></listroadsettings></msg>"
        io.UpdatePrinters(settings)
        io.UpdateReports(settings)
        io.UpdateReportDefaults(settings)
        ' The same two calls run here and in Dispose, so each test starts and ends with the shared
        ' module state treated alike.
        EndUseRCMBFunction()
        EndUseOrderedListArray()
        ' The from-station of mclsRCMBFunction is set as a pick of ALBANY would set it, since most
        ' tests open the inventory menu directly.
        mclsRCMBFunction.SetFromStationID("ALBANY")
        mclsRCMBFunction.SetFromStationName("Albany Yard")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        ' Every screen the test left open is disposed, along with the timer.
        For Each f As Form In Mine()
            f.Dispose()
        Next
        EndUseRCMBFunction()
        EndUseOrderedListArray()
    End Sub

#Region "Jobs"

    <Fact>
    Public Sub N13_StaleStation_OffersUpdateInventoryForIt_AndAFreshOneOpensItsInventoryMenu()
        ' With 8 hours as the limit, the old update time written next makes ALBANY stale. BOSTON,
        ' tapped later, opens its menu with no message.
        NorriBex.My.MySettings.Default.InventoryUpdateHours = "8"
        Execute("Update Stations set inventorylastupdate = '2020-01-01 00:00:00' where stationid = 'ALBANY'")
        Dim form As New SelectStationPARENTDG
        form.Show()
        Dim grid As DataGridView = form.UcStationGrid.dgvSelectStation
        ' Steps are queued before Run in the order their screens appear: the stale message's Load
        ' button first, then the update screen.
        [On](Of frmGenericMsgBox)(Function(f) Say(f.txtMsg.Text) AndAlso Press(f.btnLoad))
        [On](Of UpdateInventory)(Function(f) Say(f.CountCheckedButton1.Text) AndAlso TapText(f.UcStationMultiSelect1.dgvStations, 1, "ALBANY") AndAlso
                                          Say(f.CountCheckedButton1.Text) AndAlso Press(f.BackButton1))
        ' Run returns once the tap's handler returns, which is after the screens it opened have
        ' closed.
        Run(Sub() TapText(grid, 0, "ALBANY"))
        Assert.Equal("Inventory for station ALBANY is missing or more than 8 hours old. Select Update Inventory to refresh the current inventory", said(0))
        ' The update screen comes up with the stale station already chosen, and counted: a tap
        ' leaves none.
        Assert.Equal({"Update 1 Selected Station(s)", "Select Station(s) to Update"}, said.GetRange(1, 2))

        said.Clear()
        ' As the screen's Activated handler sets it, the station opens the inventory menu next.
        NorriBex.My.MySettings.Default.NextChildWindow = NorriBex.My.MyProject.Forms.InvMenu
        ' The menu's label is recorded, then Back closes it, so that Run can return.
        [On](Of InvMenu)(Function(f) Say(f.lblstation.Text) AndAlso Press(f.BackButton1))
        Run(Sub() TapText(grid, 0, "BOSTON"))
        Assert.Equal({"Select an Action for Station Boston Terminal"}, said)
        Assert.Equal("BOSTON", NorriBex.My.MySettings.Default.StationID)
    End Sub

    <Fact>
    Public Sub N14_Move_ToAnotherStation_AfterACar_ShiftsTheCarsBehindIt_AndClosesTheGapLeft()
        Track("Y1")
        ' Rows 0 and 2 of Y1 are 100234 and 100577, so 42017 is left between them.
        [On](Of SelectMoveCarInventoryDG)(Function(f) Tap(f.UcCarsForInventoryDG1.dgvSelect, 0, 2) AndAlso Press(f.CountCheckedButton1))
        [On](Of SelectMoveTrackInventoryDG)(Function(f) Press(f.btnChangeToStation))
        [On](Of SelectStationGenericInventoryDG)(Function(f) TapText(f.UcStationGrid.dgvSelectStation, 0, "BOSTON"))
        [On](Of SelectMoveTrackInventoryDG)(Function(f) TapText(f.UcTracksGridListDG1.dgvSelectTracks, 0, "A1"))
        ' The first car on A1 is the one to move after.
        [On](Of SelectFanMoveTrackCarInventoryDG)(Function(f) Tap(f.ucCarsForInventoryDG1.dgvSelect, 0))
        Confirm()
        ' The task is opened last, once every answer is queued. Confirm has queued Accept and the
        ' message's OK.
        Pick("Move")

        Assert.Equal({"2 Car(s) Moved"}, said)
        ' Put after CSXT at 1, the two cars take 2 and 3, and NRXU 101122 moves from 2 to 4. On
        ' Y1, 42017 moves up from 2 to 1.
        Assert.Equal("CSXT 134455 1|NRXU 100234 2|NRXU 100577 3|NRXU 101122 4", Cars("BOSTON", "A1"))
        Assert.Equal("GATX 42017 1", Cars("ALBANY", "Y1"))
        Assert.Equal("ALBANY Y1 BOSTON A1 MOVE CSXT 134455", Rows("select FromStation, FromTrack, ToStation, ToTrack, EventType, AfterCarInit, AfterCarNbr from FunctionHeader"))
        ' Each moved car keeps its place on Y1 from before the move: 1 and 3.
        Assert.Equal("1 NRXU 100234|3 NRXU 100577", Rows("select sequence, equipinit, equipnbr from FunctionDetail"))
        Dim msg As String = Queued()
        Assert.Contains("<fromstation id='ALBANY'/> <fromtrack id='Y1'/> <tostation id='BOSTON'/> <totrack id='A1'/> <moveafter init='CSXT' nbr='134455'/>", msg)
        Assert.Contains("<car init='NRXU' nbr='100234'/> <car init='NRXU' nbr='100577'/>", msg)
    End Sub

    <Fact>
    Public Sub N15_Load_ListsOnlyTheEmpties_AndSelectAllThenClearAllThenSelectAll_LoadsThemAll()
        Track("Y2")
        ' The whole answer runs in one step, so every Say lands in order ahead of the Confirm's
        ' message.
        [On](Of SelectCarInventoryDG)(Function(f)
                                          Dim all As CheckAllButtonDG = f.UcCarsForInventoryDG1.CheckAllButtonDG1
                                          ' With nothing ticked the button is off.
                                          Say(f.btnCheckedCount.Enabled.ToString)
                                          ' Each press turns the button over. The first ticks both
                                          ' Y2 empties, the second clears them, and the third
                                          ' ticks both again before Load.
                                          Press(all)
                                          Say(f.txtSelCount.Text & " " & all.Text)
                                          Press(all)
                                          Say(f.txtSelCount.Text & " " & all.Text)
                                          Press(all)
                                          Return Press(f.btnCheckedCount)
                                      End Function)
        Confirm()
        Pick("Load")

        Assert.Equal({"False", "2 Clear All Cars", "0 Select All Cars", "2 Car(s) Loaded"}, said)
        Assert.Equal("L|L", Rows("select loadempty from Inventory where trackid = 'Y2'"))
        Assert.Equal("ALBANY Y2 LOAD", Rows("select FromStation, FromTrack, EventType from FunctionHeader"))
        ' One detail row per loaded car.
        Assert.Equal("2", Scalar("select count(*) from FunctionDetail"))
        Assert.Contains("<loadcars road='NRX'>", Queued())
        Assert.Contains("<car init='TTX' nbr='650011'/> <car init='NRXU' nbr='100890'/>", Queued())
    End Sub

    <Fact>
    Public Sub N16_Unload_TheTickedLoads_EmptiesThem()
        Track("Y1")
        ' The unload list holds only Y1's loads, so rows 0 and 1 are 100234 and 42017. 100577 was
        ' already empty, and so all three read E afterwards.
        [On](Of SelectCarInventoryDG)(Function(f) Tap(f.UcCarsForInventoryDG1.dgvSelect, 0, 1) AndAlso Press(f.btnCheckedCount))
        Confirm()
        Pick("Unload")

        Assert.Equal({"2 Car(s) Unloaded"}, said)
        Assert.Equal("NRXU 100234 E|GATX 42017 E|NRXU 100577 E", Rows("select equipinit, equipnbr, loadempty from Inventory where trackid = 'Y1' order by tracksequence"))
        Assert.Equal("ALBANY Y1 UNLD", Rows("select FromStation, FromTrack, EventType from FunctionHeader"))
        Assert.Contains("<unloadcars road='NRX'>", Queued())
    End Sub

    <Fact>
    Public Sub N17_Resequence_BottomUpFlipUndoApply_NumbersTheTrackOneToNInTheOrderShown()
        Track("Y1")
        ' The grid starts in Y1's order, 100234 42017 100577, and row 0 is 100234.
        [On](Of SelectResequenceCarInventoryDG)(Function(f)
                                                    Dim grid As DataGridView = f.UcCarsForInvResequenceDG1.dgvSelect
                                                    ' A held Down button is relabelled Bottom by the form's timer.
                                                    Tap(grid, 0)
                                                    f.btnDown.Text = "Bottom"
                                                    Press(f.btnDown)
                                                    Say(Order(grid))
                                                    Press(f.btnUP)
                                                    Say(Order(grid))
                                                    Tap(grid, 2)
                                                    Press(f.btnFlip)
                                                    Say(Order(grid))
                                                    Press(f.btnUndo)
                                                    Say(Order(grid))
                                                    Return Press(f.btnApply)
                                                End Function)
        Confirm()
        Pick("Resequence")

        ' Bottom sends 100234 to the end and Up brings it back above 100577. Flip swaps the last
        ' two and Undo reverts it. Apply then numbers 42017, 100234 and 100577 from 1 to 3.
        Assert.Equal({"42017 100577 100234", "42017 100234 100577", "42017 100577 100234", "42017 100234 100577", "3 Car(s) Resequenced"}, said)
        Assert.Equal("GATX 42017 1|NRXU 100234 2|NRXU 100577 3", Cars("ALBANY", "Y1"))
        Assert.Equal("ALBANY Y1 RTRK", Rows("select FromStation, FromTrack, EventType from FunctionHeader"))
        Assert.Contains("<cars> <car init='GATX' nbr='42017'/> <car init='NRXU' nbr='100234'/> <car init='NRXU' nbr='100577'/> </cars> </resequencecars>", Queued())
    End Sub

    <Fact>
    Public Sub N18_Fan_ToTheFrontOfOneTrack_AndAfterACarOnAnother_SendsAMoveForEach()
        Track("Y1")
        ' Rows 0 and 1, 100234 and 42017, are ticked and sent to S1. The move screen then puts
        ' them at its front.
        [On](Of SelectFanInventoryDG)(Function(f) Tap(f.UcCarsForInventoryHALFDG1.dgvSelect, 0, 1) AndAlso TapText(f.UcTracksListHALFDG1.dgvSelect, 0, "S1"))
        [On](Of SelectFanMoveTrackCarInventoryDG)(Function(f) Press(f.btnFront))
        ' Returns False, and so waits, until Apply is enabled after the first move. Row 2 is
        ' 100577, which goes to Y2.
        [On](Of SelectFanInventoryDG)(Function(f) f.btnApplyMoves.Enabled AndAlso Tap(f.UcCarsForInventoryHALFDG1.dgvSelect, 2) AndAlso TapText(f.UcTracksListHALFDG1.dgvSelect, 0, "Y2"))
        [On](Of SelectFanMoveTrackCarInventoryDG)(Function(f) Tap(f.ucCarsForInventoryDG1.dgvSelect, 0))
        ' Retried until ParentHoldingTextBox reads 0, and only then is Apply pressed.
        [On](Of SelectFanInventoryDG)(Function(f) f.UcCarsForInventoryHALFDG1.ParentHoldingTextBox.Text = "0" AndAlso Press(f.btnApplyMoves))
        Confirm()
        Pick("Fan")

        Assert.Equal({"3 Car(s) Fanned"}, said)
        Assert.Equal("NRXU 100234 1|GATX 42017 2", Cars("ALBANY", "S1"))
        Assert.Equal("TTX 650011 1|NRXU 100577 2|NRXU 100890 3", Cars("ALBANY", "Y2"))
        Assert.Equal("", Cars("ALBANY", "Y1"))
        ' The move to the front has no after-car, so its init is empty and its number is 0. The
        ' move to Y2 is after TTX 650011, which was row 0 there.
        Assert.Equal("Y1 S1 MOVE  0|Y1 Y2 MOVE TTX 650011", Rows("select FromTrack, ToTrack, EventType, AfterCarInit, AfterCarNbr from FunctionHeader order by FunctionId"))
        Assert.Equal("2", Scalar("select count(*) from MsgQueue where msgData like '<movecars%'"))
    End Sub

    <Fact>
    Public Sub N18_Fan_LocksEveryTrack_UntilACarIsTicked()
        Track("Y1")
        ' The last column of the fan's track list is read with nothing ticked. It is one ^ per
        ' ALBANY track, four in all.
        [On](Of SelectFanInventoryDG)(Function(f) Say(Order(f.UcTracksListHALFDG1.dgvSelect, f.UcTracksListHALFDG1.dgvSelect.ColumnCount - 1)) AndAlso Press(f.BackButton1))
        [On](Of SelectTrack)(Function(f) Press(f.BackButton1))
        Pick("Fan")

        Assert.Equal({"^ ^ ^ ^"}, said)
    End Sub

    <Fact>
    Public Sub N19_BadOrderLight_WithACode_RecordsALightBadOrderForTheCars()
        Track("P10")
        ' P10 holds only the two loads, ACFX 73310 and UTLX 204466.
        [On](Of SelectBadOrderInvDG)(Function(f) Tap(f.UcCarsForInventoryDG1.dgvSelect, 0, 1) AndAlso Press(f.btnBadLight))
        [On](Of SelectBadOrderCodesInv)(Function(f) TapText(f.UcBadOrderCdsTrainDG1.dgvSelect, 0, "WH"))
        Confirm()
        Pick("Bad Order")

        Assert.Equal({"2 Car(s) Bad Ordered (Light)"}, said)
        Assert.Equal("ALBANY P10 BLGT WH", Rows("select FromStation, FromTrack, EventType, BadOrderCode from FunctionHeader"))
        Assert.Contains("<badorder code='WH' type='light'/> <cars> <car init='ACFX' nbr='73310'/> <car init='UTLX' nbr='204466'/>", Queued())
    End Sub

    <Fact>
    Public Sub N20_ConstructivePlacement_OfTheTickedCars_IsRecordedAndSent()
        Track("Y1")
        ' Rows 0 and 1 of Y1 are the two cars in the message's count.
        [On](Of ConstructivePlacementInventoryDG)(Function(f) Tap(f.UcCarsForInventoryDG1.dgvSelect, 0, 1) AndAlso Press(f.CountCheckedButton1))
        Confirm()
        Pick("Constructive Placement")

        Assert.Equal({"2 Car(s) Constructive Placement"}, said)
        Assert.Equal("ALBANY Y1 PCON", Rows("select FromStation, FromTrack, EventType from FunctionHeader"))
        Assert.Contains("<placecars road='NRX'>", Queued())
    End Sub

    <Fact>
    Public Sub N23_ActualPlacement_ListsOnlyCustomerTracks_AndRecordsThePlacement()
        ' The track list's first column is recorded before the tap. Only P10, ALBANY's one track
        ' of type P, is there.
        [On](Of SelectTrack)(Function(f) Say(Order(f.UcTracksGridListDG1.dgvSelectTracks, 0)) AndAlso TapText(f.UcTracksGridListDG1.dgvSelectTracks, 0, "P10"))
        [On](Of ConstructivePlacementInventoryDG)(Function(f) Tap(f.UcCarsForInventoryDG1.dgvSelect, 0, 1) AndAlso Press(f.CountCheckedButton1))
        Confirm()
        Pick("Actual Placement")

        Assert.Equal({"P10", "2 Car(s) Actual Placement"}, said)
        Assert.Equal("ALBANY P10 PACT", Rows("select FromStation, FromTrack, EventType from FunctionHeader"))
        Assert.Contains("<actualplacecars road='NRX'>", Queued())
    End Sub

    <Fact>
    Public Sub N21_Store_PlacesTheTickedCarsInStorage()
        Track("Y2")
        ' Both Y2 empties are listed for storage and both are ticked.
        [On](Of StoreInventory)(Function(f) Tap(f.UcCarsForInventoryDG1.dgvSelect, 0, 1) AndAlso Press(f.CountCheckedButton1))
        Confirm()
        Pick("Store")

        Assert.Equal({"2 Car(s) Placed In Storage"}, said)
        Assert.Equal("ALBANY Y2 STEA", Rows("select FromStation, FromTrack, EventType from FunctionHeader"))
        Assert.Contains("<storecars road='NRX'>", Queued())
    End Sub

    <Fact>
    Public Sub N22_Print_IsOnlyOfferedWhileConnected_AndSendsOneReportRequestPerTrack()
        ' Print opens SelectTracks at once, with no track screen before it.
        [On](Of SelectTracks)(Function(f)
                                  ' Both screens open over the inventory menu, at its place and size.
                                  Assert.Equal((menu.Location, menu.ClientSize), (f.Location, f.ClientSize))
                                  ' Rows 0 and 1 are P10 and Y1, and their messages are queued in
                                  ' that order.
                                  Tap(f.UcTrackMultiSelect1.dgvSelectTracks, 0, 1)
                                  Say(f.CountCheckedButton1.Text & " " & f.CountCheckedButton1.Enabled)
                                  ' There is no server here, so the disabled button's handler is run as
                                  ' a tap would run it while connected.
                                  GetType(SelectTracks).GetMethod("CountCheckedButton1_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.CountCheckedButton1, EventArgs.Empty})
                                  Return True
                              End Function)
        [On](Of PrintReport)(Function(f)
                                 Assert.Equal((menu.Location, menu.ClientSize), (f.Location, f.ClientSize))
                                 Say(f.lblHeader.Text)
                                 ' Printer, report and hazmat are set to values other than the
                                 ' first ones, so that the message shows the choice.
                                 f.cbPrinter.SelectedValue = "BOSPRT1"
                                 f.cbReportType.SelectedValue = "SW2"
                                 f.chkHazmat.Checked = True
                                 Return Press(f.btnAccept)
                             End Function)
        ' Print has no confirmation screen, only the message that the request was sent.
        Answer()
        Pick("Print")

        Assert.Equal({"Print 2 Selected Track(s) False", "Print Switch List Report for Station Albany Yard Track * Multiple",
                      "Request to print switch list has been sent." & vbCrLf & "Please check your printer."}, said)
        ' One yardreport per ticked track, each carrying the chosen report type, printer and
        ' hazmat Y.
        Assert.Equal("<yardreport road='NRX' type='SW2'><station id='ALBANY'/><track id='P10'/><print hazmat='Y' queue='BOSPRT1'/></yardreport>|" &
                     "<yardreport road='NRX' type='SW2'><station id='ALBANY'/><track id='Y1'/><print hazmat='Y' queue='BOSPRT1'/></yardreport>",
                     Rows("select msgData from MsgQueue order by msgId"))
    End Sub

    <Fact>
    Public Sub N24_Charge_WithACode_ChargesTheTickedCars()
        Track("P10")
        ' Charge uses the bad order screens. Its code, DEM, is picked on the same code grid and
        ' kept in BadOrderCode.
        [On](Of SelectBadOrderInvDG)(Function(f) Tap(f.UcCarsForInventoryDG1.dgvSelect, 0, 1) AndAlso Press(f.CountCheckedButton1))
        [On](Of SelectBadOrderCodesInv)(Function(f) TapText(f.UcBadOrderCdsTrainDG1.dgvSelect, 0, "DEM"))
        Confirm()
        Pick("Charge")

        Assert.Equal({"2 Car(s) Charged"}, said)
        Assert.Equal("ALBANY P10 CHRG DEM", Rows("select FromStation, FromTrack, EventType, BadOrderCode from FunctionHeader"))
        Assert.Contains("<charge code='DEM'/> <cars> <car init='ACFX' nbr='73310'/> <car init='UTLX' nbr='204466'/>", Queued())
    End Sub

    <Fact>
    Public Sub N25_TraceACar_TickAnotherOnItsTrack_ThenBadOrderHeavy_ActsOnBothCarsOnce()
        ' The trace finds GATX 42017 on Y1 at ALBANY, and the location screen opens with it
        ' ticked.
        [On](Of SelectTraceInv)(Function(f) TypeCar(f, "GATX", "42017"))
        [On](Of SelectTraceInvLocation)(Function(f)
                                            Dim grid As DataGridView = f.UcCarsForTRACEINVDG1.dgvSelect
                                            Say(f.UcCarsForTRACEINVDG1.ucPanelTitle)
                                            ' The traced car is ticked; a tap ticks the first car too.
                                            Tap(grid, 0)
                                            Say(f.txtSelCount.Text)
                                            Return Press(f.btnAction)
                                        End Function)
        [On](Of InvTraceMenu)(Function(f) TapText(f.dgvSelect, 0, "Bad Order"))
        ' The count is still 2, so the traced car is not added a second time.
        [On](Of SelectBadOrderInvDG)(Function(f) Say(f.txtSelCount.Text) AndAlso Press(f.btnBadHeavy))
        [On](Of SelectBadOrderCodesInv)(Function(f) TapText(f.UcBadOrderCdsTrainDG1.dgvSelect, 0, "AB"))
        Confirm()
        LeaveTrace()
        Pick("Trace")

        ' The location title, then the count after the tap and on the bad order screen, then the
        ' result message.
        Assert.Equal({"GATX 42017 is located on Track Y1 at Station ALBANY YARD", "2", "2", "2 Car(s) Bad Ordered (Heavy)"}, said)
        Assert.Equal("ALBANY Y1 BHVY AB", Rows("select FromStation, FromTrack, EventType, BadOrderCode from FunctionHeader"))
        ' FunctionDetail lists each car once, by its Y1 place: 100234 at 1 and 42017 at 2.
        Assert.Equal("1 NRXU 100234|2 GATX 42017", Rows("select sequence, equipinit, equipnbr from FunctionDetail order by sequence"))
        Assert.Contains("<badorder code='AB' type='heavy'/>", Queued())
    End Sub

#End Region

#Region "Rules and faults"

    <Fact>
    Public Sub CarLists_LoadShowsEmptiesAndBlanks_UnloadShowsLoads_AndStoreLeavesOutDeadAndOperating()
        ' Y1's empty loses its load state and one Y2 empty gets a blank one. The other Y2 car gets
        ' D, and ACFX 73310 on P10 gets O.
        Execute("Update Inventory set loadempty = null where equipnbr = 100577")
        Execute("Update Inventory set loadempty = '' where equipnbr = 650011")
        Execute("Update Inventory set loadempty = 'D' where equipnbr = 100890")
        Execute("Update Inventory set loadempty = 'O' where equipnbr = 73310")
        Dim io As New MobileIO(NorriBex.My.MySettings.Default.DBConn)
        ' The equipment numbers GetTargetedCarListINV returns for an ALBANY track and event,
        ' joined by spaces.
        Dim list = Function(track As String, eventType As String)
                       Dim s As String = String.Empty
                       For Each r As DataRow In io.GetTargetedCarListINV("ALBANY", track, eventType).Tables(0).Rows
                           s &= CStr(r("equipnbr")) & " "
                       Next
                       Return s.Trim
                   End Function
        ' LOADINV lists 100577 with no load state and 650011 with a blank one, and leaves out D.
        ' UNLOADINV lists Y1's loads. STOREINV leaves out 100890 with D. MOVEINV keeps both P10
        ' cars, and ACTUALINV leaves out 73310 with O.
        Assert.Equal({"100577", "650011", "100234 42017", "650011", "73310 204466", "204466"},
                     {list("Y1", "LOADINV"), list("Y2", "LOADINV"), list("Y1", "UNLOADINV"), list("Y2", "STOREINV"), list("P10", "MOVEINV"), list("P10", "ACTUALINV")})
    End Sub

    <Fact>
    Public Sub Trace_TellsWhenTheCarIsNowhere_TakesTheTrackOfTheCarsOwnStation_AndOpensATaskWithNoMatchingCarsEmpty()
        ' A track of the same id at another station, whose name sorts first.
        Execute("Insert Into Tracks (stationid, trackid, trackname, type) Values ('BOSTON', 'P10', 'Aardvark Siding', 'P')")
        ' The unknown car gives a message. OK then brings the trace screen back for the second
        ' car.
        [On](Of SelectTraceInv)(Function(f) TypeCar(f, "XXXX", "1"))
        [On](Of frmGenericMsgBox)(Function(f) Say(f.txtMsg.Text) AndAlso Press(f.btnOK))
        [On](Of SelectTraceInv)(Function(f) TypeCar(f, "ACFX", "73310"))
        ' The track name is the one at ACFX 73310's own station, Acme Plastics, not BOSTON's
        ' Aardvark Siding. Row 1, UTLX 204466, is ticked as well.
        [On](Of SelectTraceInvLocation)(Function(f) Say(mclsRCMBFunction.GetFromTrackName) AndAlso Tap(f.UcCarsForTRACEINVDG1.dgvSelect, 1) AndAlso Press(f.btnAction))
        ' Both traced cars are loaded, so Load lists none of them.
        [On](Of InvTraceMenu)(Function(f) TapText(f.dgvSelect, 0, "Load"))
        [On](Of SelectCarInventoryDG)(Function(f) Say(f.UcCarsForInventoryDG1.dgvSelect.RowCount.ToString) AndAlso Press(f.BackButton1))
        LeaveTrace()
        Pick("Trace")

        Assert.Equal({"Unable to locate car XXXX 1", "Acme Plastics", "0"}, said)
    End Sub

    <Fact>
    Public Sub Trace_TheKeyboard_TypesAtTheCaret_AndOverWhatIsSelected()
        [On](Of SelectTraceInv)(Function(f)
                                    ' The keyboard types into txtCarnbr at its caret and
                                    ' selection.
                                    f.UcKeyboard1.SetLinkedTextBox(f.txtCarnbr)
                                    f.txtCarnbr.Text = "2017"
                                    f.txtCarnbr.SelectionStart = 0
                                    ' With the caret at 0, the 4 goes in front: 2017 becomes
                                    ' 42017.
                                    Press(f.UcKeyboard1.btn4)
                                    Say(f.txtCarnbr.Text)
                                    ' Characters 1 to 3, 201, are selected, so the 9 replaces
                                    ' them: 42017 becomes 497.
                                    f.txtCarnbr.Select(1, 3)
                                    Press(f.UcKeyboard1.btn9)
                                    ' Set just before Back, as in LeaveTrace, so the trace screen
                                    ' leaves to InvMenu.
                                    NorriBex.My.MySettings.Default.ParentMenu = "InvMenu"
                                    Return Say(f.txtCarnbr.Text) AndAlso Press(f.BackButton1)
                                End Function)
        Pick("Trace")

        Assert.Equal({"42017", "497"}, said)
    End Sub

    <Fact>
    Public Sub Trace_ATaskAfterACharge_ShowsNoCodeOnItsConfirmation()
        ' Reported: the trace menu kept the code of the task before for the next one.
        [On](Of SelectTraceInv)(Function(f) TypeCar(f, "GATX", "42017"))
        [On](Of SelectTraceInvLocation)(Function(f) Press(f.btnAction))
        [On](Of InvTraceMenu)(Function(f) TapText(f.dgvSelect, 0, "Charge"))
        [On](Of SelectBadOrderInvDG)(Function(f) Press(f.CountCheckedButton1))
        [On](Of SelectBadOrderCodesInv)(Function(f) TapText(f.UcBadOrderCdsTrainDG1.dgvSelect, 0, "DEM"))
        ' The Charge shows its code box, with DEM and its description.
        [On](Of Confirmation)(Function(f) Say(f.txtBadOrderCd.Visible & " " & f.txtBadOrderCd.Text) AndAlso Press(f.btnAccept))
        Answer()
        [On](Of InvTraceMenu)(Function(f) TapText(f.dgvSelect, 0, "Constructive Placement"))
        [On](Of ConstructivePlacementInventoryDG)(Function(f) Press(f.CountCheckedButton1))
        ' On the placement that follows, the code box is hidden and empty.
        [On](Of Confirmation)(Function(f) Say(f.txtBadOrderCd.Visible & " " & f.txtBadOrderCd.Text) AndAlso Press(f.btnAccept))
        Answer()
        LeaveTrace()
        Pick("Trace")

        Assert.Equal({"True DEM - Demurrage", "1 Car(s) Charged", "False ", "1 Car(s) Constructive Placement"}, said)
        ' The placement is stored with no code.
        Assert.Equal("CHRG DEM|PCON ", Rows("select EventType, BadOrderCode from FunctionHeader order by FunctionId"))
    End Sub

    <Fact>
    Public Sub Lists_ATapOnAnyColumnHeader_SortsTheTrackListAndTheCarList_AndOnSelLeavesTheTicks()
        ' Reported: a tap on "Track" or "Switch To" ended every window (Mono matches a column's
        ' binding name to the query's column with case), and so did one on "Sel" (Mono sorts it).
        [On](Of SelectTrack)(Function(f) TapHeaders(f.UcTracksGridListDG1.dgvSelectTracks, 0) AndAlso Say(Order(f.UcTracksGridListDG1.dgvSelectTracks, 0)) AndAlso TapText(f.UcTracksGridListDG1.dgvSelectTracks, 0, "Y1"))
        [On](Of SelectCarInventoryDG)(Function(f) Tap(f.UcCarsForInventoryDG1.dgvSelect, 1) AndAlso TapHeaders(f.UcCarsForInventoryDG1.dgvSelect, 4) AndAlso
                                          Say(Order(f.UcCarsForInventoryDG1.dgvSelect) & " " & Marks(f.UcCarsForInventoryDG1.dgvSelect)) AndAlso Press(f.BackButton1))
        [On](Of SelectTrack)(Function(f) Press(f.BackButton1))
        Pick("Unload")

        ' The tracks after the header taps, then the Unload list's car numbers and ticks after its
        ' own header taps.
        Assert.Equal({"Y2 Y1 P10", "100234 42017 1 / 0"}, said)
    End Sub

    <Fact>
    Public Sub StationList_OnceTheInventoryIsLoaded_SortsOnAHeaderTap()
        ' Reported: after "Load Inventory" the list shows GetStations, which spells its names unlike
        ' the grid's own list, and a header tap ended every window (Mono sorts by the exact name).
        Dim form As New SelectStationPARENTDG
        form.Show()
        Settle()
        form.EnableMe(True)
        Dim grid As DataGridView = form.UcStationGrid.dgvSelectStation
        TapHeaders(grid, 0)

        Assert.Equal("BOSTON ALBANY", Order(grid, 0))
    End Sub

    <Fact>
    Public Sub InvMenu_ATappedRow_AnswersAgainAfterBack()
        ' Reported: Mono began an edit in a tapped row that was already current, and after Back the
        ' next tap only placed a caret in it.
        menu = New InvMenu
        menu.Show()
        Settle()
        ' The second pass taps the row that the first pass left current.
        For i As Integer = 1 To 2
            [On](Of SelectTrack)(Function(f) Press(f.BackButton1))
            ' A real mouse down and up on the Move row's cell, so the grid's own click handling
            ' runs.
            Run(Sub() MouseTap(menu.dgvSelect, 0, RowOf(menu.dgvSelect, 0, "Move")))
            Assert.False(menu.dgvSelect.IsCurrentCellInEditMode)
        Next
    End Sub

    <Fact>
    Public Sub TraceAndCarList_ShowTheTracedCar_AndTheScrollButtonsMoveTheList_KeepingTheTickedAndSelectedRows()
        ' Reported: with more cars than fit, the trace screen and the list stayed at their first
        ' rows (Mono stores FirstDisplayedScrollingRowIndex and FirstDisplayedCell without scrolling).
        For i As Integer = 1 To 20
            ' S1 gets TTGX 900001 to 900020 at sequences 1 to 20, so 900011 is row 10, counting
            ' from 0.
            Execute(String.Format("Insert Into Inventory (equipinit, equipnbr, stationid, trackid, tracksequence, loadempty) Values ('TTGX', {0}, 'ALBANY', 'S1', {1}, 'E')", 900000 + i, i))
        Next
        [On](Of SelectTraceInv)(Function(f) TypeCar(f, "TTGX", "900011"))
        [On](Of SelectTraceInvLocation)(Function(f) Say(FirstShown(f.UcCarsForTRACEINVDG1.dgvSelect) & " " & Marks(f.UcCarsForTRACEINVDG1.dgvSelect)) AndAlso Press(f.btnAction))
        [On](Of InvTraceMenu)(Function(f) TapText(f.dgvSelect, 0, "Load"))
        [On](Of SelectCarInventoryDG)(Function(f)
                                          Dim uc As ucCarsForInventoryDG = f.UcCarsForInventoryDG1
                                          Dim before As String = Marks(uc.dgvSelect)
                                          Say(FirstShown(uc.dgvSelect) & " " & before)
                                          ' After each press the first row shown is recorded: Top
                                          ' gives 0, ScrollDown 9, Bottom 11 and ScrollUp 2.
                                          For Each b As Button In {uc.TopButtonGrid1, uc.ScrollDownGridButton1, uc.BottomButtonGrid1, uc.ScrollUpGridButton1}
                                              Press(b)
                                              Say(FirstShown(uc.dgvSelect))
                                          Next
                                          Say(Marks(uc.dgvSelect))
                                          Return Press(f.BackButton1)
                                      End Function)
        LeaveTrace()
        Pick("Trace")

        ' The traced car (row 10) is ticked and shown first on the trace screen and on the car list;
        ' the list scrolls no further than row 11.
        Assert.Equal({"10 10 / 0,10", "10 10 / 0,10", "0", "9", "11", "2", "10 / 0,10"}, said)
    End Sub

#End Region

#Region "Driving the screens"

    ''' <summary>Opens the task on the station's inventory menu and answers the screens that follow.</summary>
    Private Sub Pick(ByVal task As String)
        ' A new menu for each task, shown and settled before its row is clicked, so its grid holds
        ' the task names RowOf looks for.
        menu = New InvMenu
        menu.Show()
        Settle()
        ' OnRowClick runs inside Run, so the queued steps answer the screens the task opens.
        Run(Sub() menu.OnRowClick(RowOf(menu.dgvSelect, 0, task)))
    End Sub

    ''' <summary>The track is tapped on the task's track list.</summary>
    Private Sub Track(ByVal id As String)
        ' TapText returns False until the row is there, so the step waits for the list to fill.
        [On](Of SelectTrack)(Function(f) TapText(f.UcTracksGridListDG1.dgvSelectTracks, 0, id))
    End Sub

    ''' <summary>Back on the trace menu and the trace location, then on the trace screen, which leaves to the menu its Activated handler names.</summary>
    Private Sub LeaveTrace()
        [On](Of InvTraceMenu)(Function(f) Press(f.BackButton1))
        [On](Of SelectTraceInvLocation)(Function(f) Press(f.BackButton1))
        [On](Of SelectTraceInv)(Function(f)
                                    NorriBex.My.MySettings.Default.ParentMenu = "InvMenu"
                                    Return Press(f.BackButton1)
                                End Function)
    End Sub

    ''' <summary>Accept on the confirmation, then OK on its message.</summary>
    Private Sub Confirm()
        [On](Of Confirmation)(Function(f) Press(f.btnAccept))
        Answer()
    End Sub

    Private Sub Answer()
        ' The message box's text is recorded before OK. This is how results such as 2 Car(s) Moved
        ' reach said.
        [On](Of frmGenericMsgBox)(Function(f) Say(f.txtMsg.Text) AndAlso Press(f.btnOK))
    End Sub

    Private Sub [On](Of T As Form)(ByVal action As Func(Of T, Boolean))
        ' The answer is wrapped so that the queue holds one Func(Of Form, Boolean). The cast holds
        ' because answerer_Tick runs a step only on a screen IsInstanceOfType accepts.
        steps.Add(New KeyValuePair(Of Type, Func(Of Form, Boolean))(GetType(T), Function(f) action(DirectCast(f, T))))
    End Sub

    Private Sub Run(ByVal start As Action)
        ' The 20-second limit counts from the start of this run.
        lastStep = Now
        answerer.Start()
        ' The timer answers only while start runs. A start that returns before its screens come
        ' leaves steps queued, and the second assert fails.
        start()
        answerer.Stop()
        ' Checked first, since a timeout also empties the queue.
        Assert.True(failure Is Nothing, failure)
        Assert.True(steps.Count = 0, String.Format("{0} screen(s) never came, the first: {1}", steps.Count, If(steps.Count > 0, steps(0).Key.Name, "")))
    End Sub

    ''' <summary>
    ''' Hands the next step to the newest screen when it is the one the step waits for. The step runs
    ''' from the screen's message queue, so this timer keeps ticking while the step waits in a screen
    ''' it opened. A step that finds its screen not ready yet is tried again later. When a screen
    ''' never comes, the run ends: the test's screens are closed, which returns every waiting ShowNext.
    ''' </summary>
    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        ' With nothing queued, any screen that is open is left alone.
        If steps.Count = 0 Then Return
        ' The last visible form Mine gives is taken as the newest screen.
        Dim newest As Form = Mine().LastOrDefault(Function(f) f.Visible)
        If (Now - lastStep).TotalSeconds > 20 Then
            ' Only the first failure is kept.
            If failure Is Nothing Then failure = String.Format("Waited for {0}; the newest screen is {1}", steps(0).Key.Name, If(newest Is Nothing, "none", newest.Name))
            steps.Clear()
            ' Disposed newest first, so each blocked ShowNext returns in turn and start can end.
            For Each f As Form In Enumerable.Reverse(Mine())
                f.Dispose()
            Next
        ElseIf newest IsNot shown Then
            ' A screen that just came up may still be in its opener's code; it is answered once it
            ' has stayed the newest for a moment.
            shown = newest
            shownSince = Now
        ElseIf Not handing AndAlso (Now - shownSince).TotalMilliseconds > 300 AndAlso (Now - lastStep).TotalMilliseconds > 300 AndAlso
               newest IsNot Nothing AndAlso steps(0).Key.IsInstanceOfType(newest) Then
            Dim [step] = steps(0)
            ' Taken off the queue before it is posted, so a later tick cannot post it again.
            steps.RemoveAt(0)
            handing = True
            ' BeginInvoke runs the step later from the screen's message loop. This tick returns,
            ' and the timer keeps ticking while the step waits in screens it opens.
            newest.BeginInvoke(New MethodInvoker(Sub()
                                                     handing = False
                                                     lastStep = Now
                                                     Dim done As Boolean = True
                                                     ' A step that throws counts as done: its error is
                                                     ' kept in failure, and the next step may still run.
                                                     Try
                                                         done = [step].Value(newest)
                                                     Catch ex As Exception
                                                         failure = String.Format("{0}: {1}", newest.Name, ex)
                                                     End Try
                                                     ' lastStep was set on entry, so a retry or the next
                                                     ' step waits at least 300 ms more.
                                                     If done Then lastStep = Now Else steps.Insert(0, [step])
                                                 End Sub))
        End If
    End Sub

    ''' <summary>Lets a shown screen finish its window work before the test goes on.</summary>
    Private Shared Sub Settle()
        ' About 200 ms of message pumping in ten rounds.
        For i As Integer = 1 To 10
            Application.DoEvents()
            System.Threading.Thread.Sleep(20)
        Next
    End Sub

    ''' <summary>
    ''' DataGridView's protected OnCellClick, found once by reflection. It raises CellClick with no
    ''' mouse position.
    ''' </summary>
    Private Shared ReadOnly cellClick As MethodInfo = GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance)

    ''' <summary>Taps the rows as a finger does: the grid raises CellClick for each.</summary>
    Private Shared Function Tap(ByVal grid As DataGridView, ByVal ParamArray rows() As Integer) As Boolean
        For Each row As Integer In rows
            ' Column 1 is given for every row tapped.
            cellClick.Invoke(grid, {New DataGridViewCellEventArgs(1, row)})
        Next
        Return True
    End Function

    ''' <summary>Taps the row showing the text in the column; False while no row shows it yet.</summary>
    Private Shared Function TapText(ByVal grid As DataGridView, ByVal column As Integer, ByVal text As String) As Boolean
        ' Returns False while no row shows the text. Inside a step this retries it.
        Dim row As Integer = RowOf(grid, column, text)
        Return row >= 0 AndAlso Tap(grid, row)
    End Function

    Private Shared Function RowOf(ByVal grid As DataGridView, ByVal column As Integer, ByVal text As String) As Integer
        For i As Integer = 0 To grid.RowCount - 1
            ' The cell's text is trimmed and compared with case.
            If CStr(grid.Item(column, i).Value).Trim = text Then Return i
        Next
        Return -1
    End Function

    Private Shared Function Press(ByVal button As Button) As Boolean
        ' PerformClick does nothing on a button that is disabled or hidden, but Press returns True
        ' all the same. This is why N22 calls the handler itself.
        button.PerformClick()
        Return True
    End Function

    ''' <summary>
    ''' Types the car and presses the trace button.
    ''' </summary>
    Private Shared Function TypeCar(ByVal f As SelectTraceInv, ByVal init As String, ByVal nbr As String) As Boolean
        f.txtCarInit.Text = init
        f.txtCarnbr.Text = nbr
        Return Press(f.btnTraceSelCar)
    End Function

    ''' <summary>
    ''' Returns True, so it can be chained with AndAlso inside a step.
    ''' </summary>
    Private Function Say(ByVal text As String) As Boolean
        said.Add(text)
        Return True
    End Function

    ''' <summary>A finger's tap on a cell, down and up, as the grid gets it from the mouse.</summary>
    Private Shared Sub MouseTap(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer)
        Dim r As Drawing.Rectangle = grid.GetCellDisplayRectangle(column, row, False)
        ' The centre of the cell's shown rectangle, as one left click.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        For Each name As String In {"OnMouseDown", "OnMouseUp"}
            ' Down then up by reflection, unlike Tap, so the grid's mouse handling runs.
            GetType(DataGridView).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {e})
        Next
    End Sub

    ''' <summary>The car numbers of the grid (column 4) or another column, in the order shown.</summary>
    Private Shared Function Order(ByVal grid As DataGridView, Optional ByVal column As Integer = 4) As String
        ' Cells trimmed and joined by spaces, as in 42017 100577 100234.
        Dim s As String = String.Empty
        For i As Integer = 0 To grid.RowCount - 1
            s &= CStr(grid.Item(column, i).Value).Trim & " "
        Next
        Return s.Trim
    End Function

#End Region

#Region "Reading the tables"

    Private Shared Sub Execute(ByVal sql As String)
        ' The statement's success is asserted, so a failed set-up ends the test here.
        Assert.True(New MobileIO(NorriBex.My.MySettings.Default.DBConn).ExecuteGenericSQL(sql))
    End Sub

    Private Shared Function Rows(ByVal sql As String) As String
        Dim lines As New List(Of String)
        For Each r As DataRow In New MobileIO(NorriBex.My.MySettings.Default.DBConn).GetGenericDataSet(sql).Tables(0).Rows
            ' Each row's values are trimmed, with DBNull shown as empty, and joined by spaces.
            ' Rows are joined by bars, as in 1 NRXU 100234|3 NRXU 100577.
            lines.Add(String.Join(" ", r.ItemArray.Select(Function(v) If(IsDBNull(v), "", CStr(v).Trim))))
        Next
        Return String.Join("|", lines)
    End Function

    ''' <summary>
    ''' Init, number and sequence of each car on the track, by sequence. A track with no cars gives
    ''' an empty string.
    ''' </summary>
    Private Shared Function Cars(ByVal station As String, ByVal track As String) As String
        Return Rows(String.Format("select equipinit, equipnbr, tracksequence from Inventory where stationid = '{0}' and trackid = '{1}' order by tracksequence", station, track))
    End Function

    Private Shared Function Queued() As String
        ' Every queued message text in queue order, so Contains checks look across all of them.
        Return Rows("select msgData from MsgQueue order by msgId")
    End Function

#End Region

End Class
