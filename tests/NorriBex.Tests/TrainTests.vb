Imports System.Data.SqlServerCe
Imports System.Reflection

''' <summary>
''' Train jobs N26-N35, run through the program's own screens on the test's thread: the train list
''' is opened and the train tapped as the Main Menu's Train does, and every screen that follows is
''' answered from a Windows Forms timer once it is the newest one shown (a tap, Accept, the message
''' box's OK). There is no server here, so each event stays queued in MsgQueue.
''' </summary>
Public Class TrainTests
    Implements IDisposable

    ''' <summary>
    ''' Fires every 100 ms on the test's own thread, and only while Run is pumping messages or a
    ''' screen's modal loop is running. Run starts and stops it, so answers are handed out only
    ''' during a tap and never between two runs.
    ''' </summary>
    Private WithEvents answerer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' Answers waiting to be given, first in first out. The key is the screen type that must be the
    ''' newest shown. The value schedules the answer and returns True, or returns False to be tried
    ''' again on a later tick. The Answer calls must therefore be made in the order the screens
    ''' appear.
    ''' </summary>
    Private ReadOnly steps As New List(Of KeyValuePair(Of Type, Func(Of Form, Boolean)))
    ''' <summary>
    ''' Texts read off the screens, in the order the answers ran. Tests compare the whole list, so
    ''' an extra or missing message box fails the assertion.
    ''' </summary>
    Private ReadOnly said As New List(Of String)
    ''' <summary>
    ''' Errors from answers and from screens that never came. An answer runs through BeginInvoke, so
    ''' an exception it throws would never reach the test's call stack. Run asserts that this list
    ''' is empty.
    ''' </summary>
    Private ReadOnly failures As New List(Of String)
    ''' <summary>
    ''' When the last answer was taken, or when the run began. answerer_Tick gives up after 20
    ''' seconds with no progress measured from this time.
    ''' </summary>
    Private lastStep As Date
    ''' <summary>
    ''' Captions of the train menu at the moment Leave goes back from it. It stays empty in tests
    ''' that never call Leave.
    ''' </summary>
    Private menuRows As String = String.Empty

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test starts on a fresh database with the
    ''' same seed and with these settings written again.
    ''' </summary>
    Public Sub New()
        FreshDatabase()
        ' These values go into the shared default settings before any data is loaded or any screen
        ' opens. The road matches the road attribute in the seed messages.
        With NorriBex.My.MySettings.Default
            .road = "NRX"
            .TrainMenuAccess = 255
            .InventoryUpdateHours = "0"
        End With
        ' The seed is loaded as server-shaped XML messages through MobileIO, the same path live
        ' data would take.
        Dim io As New MobileIO(NorriBex.My.MySettings.Default.DBConn)
        io.UpdateStations("<msg><liststations road='NRX'><station id='ALBANY'>Albany Yard</station><station id='BOSTON'>Boston Terminal</station>" &
                          "<station id='CHESTER'>Chester Industrial</station></liststations></msg>")
        io.UpdateTracks("<msg><listtracks><track station='ALBANY' id='Y1' type='Y'>Yard Track 1</track><track station='ALBANY' id='Y2' type='Y'>Yard Track 2</track>" &
                        "<track station='BOSTON' id='A1' type='Y'>Arrival 1</track><track station='CHESTER' id='M1' type='Y'>Main 1</track></listtracks></msg>")
        ' ALBANY's Y1 holds NRXU 100234, GATX 42017 and NRXU 100577 at track sequence 1, 2 and 3,
        ' and Y2 holds TTX 650011 at 1. The pick-up, set-out and trace tests rely on these
        ' positions.
        io.UpdateInventory("<msg><listinventory road='NRX' stations='ALBANY'><station id='ALBANY'><inv>" & InventoryRecord("NRXU", 100234, "Y1", 1, "L") &
                           "</inv><inv>" & InventoryRecord("GATX", 42017, "Y1", 2, "L") & "</inv><inv>" & InventoryRecord("NRXU", 100577, "Y1", 3, "E") &
                           "</inv><inv>" & InventoryRecord("TTX", 650011, "Y2", 1, "E") & "</inv></station></listinventory></msg>", "ALBANY")
        ' Q101 arrived at ALBANY, Q102 pending, Q103 arrived with no cars at its destination,
        ' Q104 departed CHESTER, Q105 like Q103 but of type T.
        io.UpdateTrainHeader("<msg><listtrainheaders><train id='Q101' cntrl='1001'>AAALBANY BOSTON L</train><train id='Q102' cntrl='1002'>P ALBANY CHESTERL</train>" &
                             "<train id='Q103' cntrl='1003'>AABOSTON BOSTON L</train><train id='Q104' cntrl='1004'>ADCHESTERALBANY T</train>" &
                             "<train id='Q105' cntrl='1005'>AABOSTON BOSTON T</train></listtrainheaders></msg>")
        ' Q101 carries NRXU 103001, TILX 55210 (the only car with a UN number) and NRXU 103002.
        ' Q102 and Q104 carry two cars each. Q103 and Q105 are empty, which the finalize rule
        ' needs.
        io.UpdateTrainDetails("<msg><listtraindetails cntrl='1001,1002,1003,1004,1005'><train cntrl='1001' exists='YES'>" &
                              Detail(1, "NRXU", 103001, "L") & Detail(2, "TILX", 55210, "L", "UN1017") & Detail(3, "NRXU", 103002, "E") &
                              "</train><train cntrl='1002' exists='YES'>" & Detail(1, "NRXU", 103101, "E") & Detail(2, "CSXT", 140002, "L") &
                              "</train><train cntrl='1003' exists='YES'/><train cntrl='1004' exists='YES'>" & Detail(1, "BNSF", 301200, "L") &
                              Detail(2, "NRXU", 103205, "E") & "</train><train cntrl='1005' exists='YES'/></listtraindetails></msg>")
        ' Two bad order codes, which tests tap by their code in the code list.
        io.UpdateBadOrderCodes("<msg><listbadorders><badorder code='AB'>Air brake defect</badorder><badorder code='WH'>Wheel defect</badorder></listbadorders></msg>")
        ' One settings message feeds all three updates. N34 expects its print queue and its
        ' printhazmat value to appear in the print request.
        Dim settings As String = "<msg><listroadsettings><printqueues><printqueue qid='ALBPRT1' name='Albany Yard Office'/></printqueues><reports>" &
                                 "<report tid='2' rid='TL1' name='Train List'/><report tid='2' rid='TL2' name='Train List with Hazmat'/></reports><reporttypedefaults>" &
                                 "<reporttypedefault tid='2' printhazmat='Y' printhazmatoverrule='N'/></reporttypedefaults></listroadsettings></msg>"
        io.UpdatePrinters(settings)
        io.UpdateReports(settings)
        io.UpdateReportDefaults(settings)
    End Sub

    ''' <summary>
    ''' Stops the timer before disposing the forms, so no tick can answer a screen that is being
    ''' torn down. The forms Mine returns are disposed so that none carries over into the next
    ''' test's Mine list.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        For Each f As Form In Mine()
            f.Dispose()
        Next
        EndUseRCMBFunction()
        EndUseOrderedListArray()
    End Sub

#Region "Jobs"

    <Fact>
    Public Sub N26_DepartTrain_MarksItDeparted_AndQueuesTheDepartureFromItsStation()
        ' Answers are queued before Work, because Work's Run uses them up: the menu row, then the
        ' Confirmation's Accept, the message box's OK, and Back from the rebuilt menu.
        Pick("Depart Train")
        Accept()
        Leave()
        Work(1001)

        Assert.Equal({"Train Departed"}, said)
        ' Rows joins a row's fields with spaces, so this reads activepending A, arrivedeparted D
        ' and location ALBANY.
        Assert.Equal("A D ALBANY", Rows("select activepending, arrivedeparted, location from TrainHeader where TrainControlNbr = @p0", 1001))
        ' One string with no comma means exactly one FunctionHeader row was written.
        Assert.Equal("ALBANY DEPT 1", Rows("select FromStation, EventType, TrainHeaderId from FunctionHeader"))
        Assert.Contains("<traindeparture road='NRX'>", Queued())
        Assert.Contains("<train id='Q101' cntrl='1001'/> <station id='ALBANY'/>", Queued())
        ' The menu is built again: a departed train can arrive but no longer depart.
        Assert.StartsWith("Arrive Train,View Cars in Train,Bad Order", menuRows)
    End Sub

    <Fact>
    Public Sub N27_ArriveTrain_AtTheStationPicked_MovesItThere()
        ' Q104 departed CHESTER. The station grid is tapped by the station id in its first column.
        Pick("Arrive Train")
        Answer(Of SelectStationDG)(Sub(s) Tap(s.UcStationGrid.dgvSelectStation, "BOSTON"))
        Answer(Of Confirmation)(Sub(c)
                                    said.Add(c.txtToStation.Text)
                                    c.btnAccept.PerformClick()
                                End Sub)
        AnswerOK()
        Leave()
        Work(1004)

        Assert.Equal({"BOSTON TERMINAL", "Train Arrived"}, said)
        Assert.Equal("A BOSTON", Rows("select arrivedeparted, location from TrainHeader where TrainControlNbr = @p0", 1004))
        ' FromStation is blank, which is why the joined row begins with a space.
        Assert.Equal(" BOSTON ARRI", Rows("select FromStation, ToStation, EventType from FunctionHeader"))
        Assert.Contains("<train id='Q104' cntrl='1004'/> <station id='BOSTON'/>", Queued())
    End Sub

    <Fact>
    Public Sub N35_FinalizeTrain_RemovesTheTrain_AndGoesBackToTheTrainList()
        ' No Leave is queued here: after finalizing, the program goes back to the train list
        ' itself, and the test asserts on the list that Work returns.
        Pick("Finalize Train")
        Accept()
        Dim list As SelectTrain = Work(1003)

        Assert.Equal({"Train Finalized"}, said)
        Assert.Equal("0", Rows("select count(*) from TrainHeader where TrainControlNbr = @p0", 1003))
        Assert.Equal(" BOSTON FNLT", Rows("select FromStation, ToStation, EventType from FunctionHeader"))
        Assert.Contains("<trainfinalize road='NRX'> <event", Queued())
        Assert.Contains("<station id='BOSTON'/>", Queued())
        Assert.True(list.Visible)
        ' Pump gives the list time to reload before counting. Five seeded trains minus Q103 gives
        ' 4.
        Assert.True(Pump(Function() list.dgvSelectTrainBtn.RowCount = 4))
    End Sub

    <Fact>
    Public Sub N28_ViewCars_ThenBadOrderForTheSelectedCar_TakesTheStationOfTheArrivedTrain()
        ' Row 1 of the consist is TILX 55210. Its action list is expected to offer only Set Out
        ' and Bad Order.
        Pick("View Cars in Train")
        Answer(Of ViewCarsTrainDG)(Sub(v)
                                       Tap(v.UcCarsforTrainDG1.dgvSelect, 1)
                                       v.btnSelectAction.PerformClick()
                                   End Sub)
        Answer(Of TrainMenuAction)(Sub(a)
                                       said.Add(Captions(a.dgvSelect))
                                       Tap(a.dgvSelect, "Bad Order")
                                   End Sub)
        Answer(Of BadOrderTrainDG)(Sub(b) b.btnBadHeavy.PerformClick())
        Answer(Of SelectBadOdrCdsTrainDG)(Sub(s) Tap(s.UcBadOrderCdsTrainDG1.dgvSelect, "WH"))
        Accept()
        Leave()
        Work(1001)

        ' Reported: from View Cars the header and the message carried no station.
        Assert.Equal({"Set Out,Bad Order", "1 Car(s) Bad Ordered (Heavy)"}, said)
        ' FromStation is blank and ToStation is ALBANY, Q101's location, so the joined row starts
        ' with a space.
        Assert.Equal(" ALBANY BHVY WH", Rows("select FromStation, ToStation, EventType, BadOrderCode from FunctionHeader"))
        ' The detail keeps the car's place in the train, which is 2 for TILX 55210.
        Assert.Equal("2 TILX 55210", Rows("select sequence, equipinit, equipnbr from FunctionDetail"))
        Assert.Contains("<station id='ALBANY'/> <train id='Q101' cntrl='1001'/> <badorder code='WH' type='heavy'/> <cars> <car init='TILX' nbr='55210'/> </cars>", Queued())
    End Sub

    <Fact>
    Public Sub N31_BadOrderLight_OfADepartedTrain_TakesItsStationAsTheFromStation()
        ' Q104 has departed CHESTER. Row 0 of its consist is BNSF 301200.
        Pick("Bad Order")
        Answer(Of BadOrderTrainDG)(Sub(b)
                                       Tap(b.UcCarsforTrainDG1.dgvSelect, 0)
                                       b.btnBadLight.PerformClick()
                                   End Sub)
        Answer(Of SelectBadOdrCdsTrainDG)(Sub(s) Tap(s.UcBadOrderCdsTrainDG1.dgvSelect, "AB"))
        Accept()
        Leave()
        Work(1004)

        Assert.Equal({"1 Car(s) Bad Ordered (Light)"}, said)
        ' The two spaces between CHESTER and BLGT are the blank ToStation.
        Assert.Equal("CHESTER  BLGT AB", Rows("select FromStation, ToStation, EventType, BadOrderCode from FunctionHeader"))
        Assert.Contains("<station id='CHESTER'/> <train id='Q104' cntrl='1004'/> <badorder code='AB' type='light'/> <cars> <car init='BNSF' nbr='301200'/>", Queued())
    End Sub

    <Fact>
    Public Sub N29_PickUp_AfterACar_InTheOrderChosen_TakesTheCarsOffTheTrack()
        ' On Y1, row 2 (NRXU 100577) is tapped before row 0 (NRXU 100234), and the tapping order
        ' becomes the order in the train. Placing them at row 0 puts them after NRXU 103001.
        Pick("Pick Up")
        Answer(Of SelectTrackforTrain)(Sub(t) Tap(t.UcTracksGridListDG1.dgvSelectTracks, "Y1"))
        Answer(Of SelectCarTrainDG)(Sub(s)
                                        Tap(s.UcCarsforTrainDG1.dgvSelect, 2)
                                        Tap(s.UcCarsforTrainDG1.dgvSelect, 0)
                                        s.btnAddSelCars.PerformClick()
                                    End Sub)
        Answer(Of PlaceCarsTrainDG)(Sub(p) Tap(p.UcCarsforTrainDG1.dgvSelect, 0))
        Accept()
        Leave()
        Work(1001)

        Assert.Equal({"2 Car(s) Picked Up"}, said)
        ' The picked cars take places 2 and 3, and the train's later cars move back by two: TILX
        ' goes from 2 to 4 and NRXU 103002 from 3 to 5.
        Assert.Equal("1 NRXU 103001,2 NRXU 100577,3 NRXU 100234,4 TILX 55210,5 NRXU 103002", Consist(1001))
        ' GATX 42017, left alone on Y1, closes up from sequence 2 to 1.
        Assert.Equal("GATX 42017 1", Rows("select equipinit, equipnbr, tracksequence from Inventory where trackid = @p0", "Y1"))
        Assert.Equal("ALBANY Y1 PICK NRXU 103001", Rows("select FromStation, FromTrack, EventType, AfterCarInit, AfterCarNbr from FunctionHeader"))
        Assert.Contains("<pickupafter init='NRXU' nbr='103001'/> <cars> <car init='NRXU' nbr='100577'/> <car init='NRXU' nbr='100234'/> </cars> </trainpickup>", Queued())
    End Sub

    <Fact>
    Public Sub N30_SetOut_OnTheBackOfATrack_PutsTheCarsThere_AndRenumbersTheTrain()
        ' Rows 1 and 2 are TILX 55210 and NRXU 103002. Back on Y2 means after TTX 650011, the only
        ' car on that track.
        Pick("Set Out")
        Answer(Of SelectCarTrainDG)(Sub(s)
                                        Tap(s.UcCarsforTrainDG1.dgvSelect, 1)
                                        Tap(s.UcCarsforTrainDG1.dgvSelect, 2)
                                        s.btnAddSelCars.PerformClick()
                                    End Sub)
        Answer(Of SelectTrackforTrain)(Sub(t) Tap(t.UcTracksGridListDG1.dgvSelectTracks, "Y2"))
        Answer(Of PlaceCarsTrainDG)(Sub(p) p.btnBack.PerformClick())
        Accept()
        Leave()
        Work(1001)

        Assert.Equal({"2 Car(s) Set out"}, said)
        Assert.Equal("1 NRXU 103001", Consist(1001))
        Assert.Equal("TTX 650011 1,TILX 55210 2,NRXU 103002 3", Rows("select equipinit, equipnbr, tracksequence from Inventory where stationid = @p0 and trackid = @p1 order by tracksequence", "ALBANY", "Y2"))
        Assert.Equal("ALBANY Y2 SET TTX 650011", Rows("select ToStation, ToTrack, EventType, AfterCarInit, AfterCarNbr from FunctionHeader"))
        Assert.Contains("<station id='ALBANY'/> <track id='Y2'/> <setoutafter init='TTX' nbr='650011'/> <cars> <car init='TILX' nbr='55210'/> <car init='NRXU' nbr='103002'/>", Queued())
    End Sub

    ''' <summary>
    ''' Row 0 (NRXU 103001) goes down twice to place 3, and Undo brings it back to place 2, so Apply
    ''' writes TILX, NRXU 103001, NRXU 103002.
    ''' </summary>
    <Fact>
    Public Sub N32_ResequenceTrain_DownDownUndoApply_MovesTheCarOnePlace()
        Pick("Resequence Train")
        Answer(Of ResequenceTrainDG)(Sub(r)
                                         Tap(r.UcCarsTrainReseqDG1.dgvSelect, 0)
                                         r.btnDown.PerformClick()
                                         r.btnDown.PerformClick()
                                         r.btnUndo.PerformClick()
                                         r.btnApply.PerformClick()
                                     End Sub)
        Accept()
        Leave()
        Work(1001)

        ' The count is every car of the train, not only the car that moved.
        Assert.Equal({"3 Car(s) Resequenced"}, said)
        Assert.Equal("1 TILX 55210,2 NRXU 103001,3 NRXU 103002", Consist(1001))
        Assert.Equal("RTRN 1", Rows("select EventType, TrainHeaderId from FunctionHeader"))
        Assert.Contains("<cars> <car init='TILX' nbr='55210'/> <car init='NRXU' nbr='103001'/> <car init='NRXU' nbr='103002'/> </cars> </trainresequence>", Queued())
    End Sub

    <Fact>
    Public Sub N33_TraceACarOnATrack_ThenPickItUp_MovesItIntoTheTrain()
        ' GATX 42017 is on track Y1 and not in any train, so the trace finds it on the track.
        TraceAndAct("GATX", "42017")
        Answer(Of TrainMenuAction)(Sub(a)
                                       said.Add(Captions(a.dgvSelect))
                                       Tap(a.dgvSelect, "Pick Up")
                                   End Sub)
        ' Front puts GATX at place 1, and Q101's three cars move back by one.
        Answer(Of PlaceCarsTrainDG)(Sub(p) p.btnFront.PerformClick())
        Accept()
        ' Pick Up returns to the action list; back from there to the train menu.
        Answer(Of TrainMenuAction)(Sub(a) a.BackButton1.PerformClick())
        Answer(Of TraceCarTrainLocation)(Sub(l) l.BackButton1.PerformClick())
        Answer(Of TraceCarTrain)(Sub(t) t.BackButton1.PerformClick())
        Leave()
        Work(1001)

        ' Reported: the From track was cleared before the pick-up read it, so nothing moved.
        Assert.Equal({"0 1 / 0", "Pick Up", "1 Car(s) Picked Up"}, said)
        Assert.Equal("1 GATX 42017,2 NRXU 103001,3 TILX 55210,4 NRXU 103002", Consist(1001))
        ' Y1 closes up: NRXU 100577 goes from sequence 3 to 2.
        Assert.Equal("NRXU 100234 1,NRXU 100577 2", Rows("select equipinit, equipnbr, tracksequence from Inventory where trackid = @p0 order by tracksequence", "Y1"))
        Assert.Equal("ALBANY Y1 PICK", Rows("select FromStation, FromTrack, EventType from FunctionHeader"))
        Assert.Contains("<cars> <car init='GATX' nbr='42017'/> </cars> </trainpickup>", Queued())
    End Sub

    <Fact>
    Public Sub N34_PrintTrainList_ToTheChosenPrinter_SendsTheReportRequest()
        ' The Confirmation is not used for printing. PrintReport's Accept leads straight to the
        ' message box.
        Pick("Print")
        Answer(Of PrintReport)(Sub(p)
                                   ' Over the train menu, at its place and size.
                                   Assert.Equal((p.Owner.Location, p.Owner.ClientSize), (p.Location, p.ClientSize))
                                   p.cbReportType.SelectedValue = "TL2"
                                   p.btnAccept.PerformClick()
                               End Sub)
        AnswerOK()
        Leave()
        Work(1001)

        Assert.Equal({"Request to print train list has been sent." & vbCrLf & "Please check your printer."}, said)
        ' Equal rather than Contains, because this request must be the whole queue.
        Assert.Equal("<trainreport road='NRX' type='TL2'><train id='Q101' cntrl='1001'/><print hazmat='Y' queue='ALBPRT1'/></trainreport>", Queued())
    End Sub

    ''' <summary>
    ''' Q102 is written again with 20 cars so that the traced car sits below the rows a grid shows
    ''' first.
    ''' </summary>
    <Fact>
    Public Sub N33_TraceACarInAnotherTrain_BadOrdersItThere_AndTheMenuThenBadOrdersItsOwnTrain()
        ' Q102 gets 20 cars, the traced one 12th.
        Dim cars As String = String.Empty
        ' Car 12 is CSXT 140002, loaded. Every other car i is NRXU 103100+i, empty. For example,
        ' car 1 is NRXU 103101 and car 20 is NRXU 103120.
        For i As Integer = 1 To 20
            cars &= If(i = 12, Detail(i, "CSXT", 140002, "L"), Detail(i, "NRXU", 103100 + i, "E"))
        Next
        ' A method called directly on a New expression needs Call to start the statement in VB.
        Call New MobileIO(NorriBex.My.MySettings.Default.DBConn).UpdateTrainDetails("<msg><listtraindetails cntrl='1002'><train cntrl='1002' exists='YES'>" & cars & "</train></listtraindetails></msg>")
        ' The trace is started from Q101's menu, yet finds the car in Q102.
        TraceAndAct("CSXT", "140002")
        Answer(Of TrainMenuAction)(Sub(a) Tap(a.dgvSelect, "Bad Order"))
        Answer(Of BadOrderTrainDG)(Sub(b)
                                       said.Add(FirstShown(b.UcCarsforTrainDG1.dgvSelect) & " " & Marks(b.UcCarsforTrainDG1.dgvSelect))
                                       b.btnBadHeavy.PerformClick()
                                   End Sub)
        Answer(Of SelectBadOdrCdsTrainDG)(Sub(s) Tap(s.UcBadOrderCdsTrainDG1.dgvSelect, "WH"))
        Accept()
        ' The first Accept returns to Q101's menu, so the next Pick is answered on that same menu.
        Pick("Bad Order")
        Answer(Of BadOrderTrainDG)(Sub(b)
                                       ' Row 0 of Q101 is NRXU 103001.
                                       Tap(b.UcCarsforTrainDG1.dgvSelect, 0)
                                       b.btnBadHeavy.PerformClick()
                                   End Sub)
        Answer(Of SelectBadOdrCdsTrainDG)(Sub(s) Tap(s.UcBadOrderCdsTrainDG1.dgvSelect, "AB"))
        Accept()
        Leave()
        Work(1001)

        ' Reported: the second message named the traced car's train with the menu's control number;
        ' the traced car, far down its train, was ticked out of sight on both screens.
        Assert.Equal({"11 11 / 0,11", "11 11 / 0,11", "1 Car(s) Bad Ordered (Heavy)", "1 Car(s) Bad Ordered (Heavy)"}, said)
        ' Two messages are queued here, so they are read in msgId order instead of with Queued.
        Dim sent As String = Rows("select msgData from MsgQueue order by msgId")
        Assert.Contains("<train id='Q102' cntrl='1002'/> <badorder code='WH' type='heavy'/> <cars> <car init='CSXT' nbr='140002'/>", sent)
        Assert.Contains("<train id='Q101' cntrl='1001'/> <badorder code='AB' type='heavy'/> <cars> <car init='NRXU' nbr='103001'/>", sent)
    End Sub

#End Region

#Region "Rules the jobs rest on"

    <Fact>
    Public Sub PickUpSetOutAddAndRemove_OpenAGapOfTheirCount_AndCloseTheGapsTheyLeave()
        ' MobileIO is called directly, with no screens, so no Run or answers are needed.
        Dim io As New MobileIO(NorriBex.My.MySettings.Default.DBConn)
        Dim q101 As Integer = HeaderOf(1001)
        Dim q102 As Integer = HeaderOf(1002)

        ' Front of the train, in the order given: the train's own cars move back by two.
        Assert.Equal("", io.PickupCarsForTrain("Front of Train", "ALBANY", "Y1", q101, 2, 0, "1,3", {Ordered(3), Ordered(1)}))
        Assert.Equal("1 NRXU 100577,2 NRXU 100234,3 NRXU 103001,4 TILX 55210,5 NRXU 103002", Consist(1001))
        Assert.Equal("GATX 42017 1", Rows("select equipinit, equipnbr, tracksequence from Inventory where trackid = @p0", "Y1"))

        ' After the track's first car: only the cars behind it move, and the train closes up.
        Assert.Equal("", io.SetoutCarsForTrain("After TTX 650011", "ALBANY", "Y2", q101, 2, 1, "2,4"))
        Assert.Equal("1 NRXU 100577,2 NRXU 103001,3 NRXU 103002", Consist(1001))
        Assert.Equal("TTX 650011 1,NRXU 100234 2,TILX 55210 3", Rows("select equipinit, equipnbr, tracksequence from Inventory where stationid = @p0 and trackid = @p1 order by tracksequence", "ALBANY", "Y2"))

        ' Add Cars on the back of a pending train leaves the car on its track; Remove closes up.
        Assert.Equal("", io.AddCarsForTrain("Back of Train", "ALBANY", "Y1", q102, 1, 0, "1"))
        Assert.Equal("1 NRXU 103101,2 CSXT 140002,3 GATX 42017", Consist(1002))
        Assert.Equal("GATX 42017 1", Rows("select equipinit, equipnbr, tracksequence from Inventory where trackid = @p0", "Y1"))
        ' Removing Q102's place 1 (NRXU 103101) moves the other two cars up by one.
        Assert.Equal("", io.RemoveCarsForTrain(q102, "1"))
        Assert.Equal("1 CSXT 140002,2 GATX 42017", Consist(1002))
    End Sub

    <Fact>
    Public Sub FinalizeTrain_IsOfferedOnlyForAnArrivedTypeLTrain_WithNoCars_AtItsDestination()
        ' MenuOf builds each train's menu on its own, with no answers queued.
        Assert.Contains("Finalize Train", MenuOf(1003))
        ' Type T, cars on board, not yet arrived.
        Assert.DoesNotContain("Finalize Train", MenuOf(1005))
        Assert.DoesNotContain("Finalize Train", MenuOf(1001))
        Assert.DoesNotContain("Finalize Train", MenuOf(1004))
        ' A pending train gets Add/Remove Cars, an arrived one Pick Up/Set Out, a departed one neither.
        Assert.Equal("Depart Train,Arrive Train,View Cars in Train,Add Cars,Remove Cars,Bad Order,Resequence Train,Trace,Print", MenuOf(1002))
        Assert.Equal("Arrive Train,View Cars in Train,Bad Order,Resequence Train,Trace,Print", MenuOf(1004))
    End Sub

    <Fact>
    Public Sub Trace_LooksInTheTrainsFirst_ThenOnTheTracks_AndTellsWhenTheCarIsNowhere()
        ' Add Cars leaves TTX 650011 on its track as well as in Q102.
        Dim io As New MobileIO(NorriBex.My.MySettings.Default.DBConn)
        ' Y2 place 1 is TTX 650011.
        Assert.Equal("", io.AddCarsForTrain("Back of Train", "ALBANY", "Y2", HeaderOf(1002), 1, 0, "1"))
        ' The menu is opened directly with the state the list would leave. TraceCarTrain is then
        ' shown by hand, and it stays open across all three lookups.
        Open(1001)
        Dim trace As New TraceCarTrain
        trace.Show()
        ' Each lookup queues its answer for the location screen before running the tap, because
        ' Run needs the answer waiting before the screen appears.
        Dim find As Action(Of String, String) = Sub(init, nbr)
                                                    Answer(Of TraceCarTrainLocation)(Sub(l)
                                                                                         ' The panel title and the event type chosen for the
                                                                                         ' trace are recorded together, so each line shows
                                                                                         ' where the car was found and how it was classed.
                                                                                         said.Add(l.UcCarsforTraceDG1.ucPanelTitle & " / " & mclsRCMBFunction.GetTraceandViewCarEventType)
                                                                                         l.BackButton1.PerformClick()
                                                                                     End Sub)
                                                    trace.txtCarInit.Text = init
                                                    trace.txtCarnbr.Text = nbr
                                                    Run(Sub() trace.btnTraceSelCar.PerformClick())
                                                End Sub
        find("TTX", "650011")
        find("NRXU", "100234")
        ' A car that is found nowhere gets a message box instead of the location screen, so that
        ' answer is queued before the third tap.
        AnswerOK()
        trace.txtCarInit.Text = "XXXX"
        trace.txtCarnbr.Text = "9"
        Run(Sub() trace.btnTraceSelCar.PerformClick())

        Assert.Equal({"TTX 650011 is located on Train Q102, Last Event - Pending ALBANY / TRACE",
                      "NRXU 100234 is located on Track Y1 at Station ALBANY YARD / TRACETRACK",
                      "Unable to locate car XXXX 9"}, said)
    End Sub

    <Fact>
    Public Sub ChangeDateTime_TheDayBeforeOrAfterThatTheCalendarOffers_GivesTheTimeAtTheLimit()
        ' Limits that make the calendar offer yesterday to a time of 12 AM, then tomorrow to 11 PM
        ' (from 1 PM on, the day kept from the first has left the range of the second).
        Pick("Depart Train")
        ' For example, at 9:30 the limit is 10 hours, so the earliest time allowed is 23:30
        ' yesterday. 12 AM yesterday is past it, so 23:00 yesterday is expected.
        ChangeDay(Date.Now.Hour + 1, "12", "AM", Date.Today.AddDays(-1))
        ' At 9:30 this limit is 16 hours, so the latest time allowed is 01:30 tomorrow. 11 PM
        ' tomorrow is past it, so 01:00 tomorrow is expected, and that is also what gets saved.
        ChangeDay(25 - Date.Now.Hour, "11", "PM", Date.Today.AddDays(1))
        Accept()
        Leave()
        Work(1001)

        Dim tomorrow As String = Format(Date.Today.AddDays(1), "yyyy-MM-dd 01:00")
        Assert.Equal({Format(Date.Today.AddDays(-1), "yyyy-MM-dd 23:00"), tomorrow, "Train Departed"}, said)
        Assert.Equal(tomorrow, Format(CDate(Rows("select EventDateTime from FunctionHeader")), "yyyy-MM-dd HH:00"))
    End Sub

    <Fact>
    Public Sub ChangeDateTime_AMPMPastTheLimit_GivesTheTimeAtTheLimit_AndReopeningKeepsTheDay()
        ' Limits that put yesterday's noon, then yesterday's 6 AM, at the limit: 4 PM and 12 PM
        ' flipped to AM cross it.
        Pick("Depart Train")
        ' At 9:30 the limit is 21 hours, so the earliest time allowed is 12:30 yesterday. 4 PM
        ' yesterday flipped to 4 AM crosses it, so 12:00 yesterday is expected. The calendar is
        ' expected to open on today.
        ChangeDay(Date.Now.Hour + 12, "4", "PM", Date.Today.AddDays(-1), True)
        ' At 9:30 the limit is 27 hours, so the earliest time allowed is 06:30 yesterday. 12 PM
        ' flipped to AM crosses it, so 06:00 is expected. The calendar is expected to reopen on
        ' yesterday.
        ChangeDay(Date.Now.Hour + 18, "12", "PM", Date.Today.AddDays(-1), True)
        Accept()
        Leave()
        Work(1001)

        Dim yesterday As Date = Date.Today.AddDays(-1)
        Assert.Equal({Format(Date.Today, "yyyy-MM-dd"), Format(yesterday, "yyyy-MM-dd 12:00"), Format(yesterday, "yyyy-MM-dd"), Format(yesterday, "yyyy-MM-dd 06:00"), "Train Departed"}, said)
        Assert.Equal(Format(yesterday, "yyyy-MM-dd 06:00"), Format(CDate(Rows("select EventDateTime from FunctionHeader")), "yyyy-MM-dd HH:00"))
    End Sub

    <Fact>
    Public Sub ChangeDateTime_AnHourStepFromATimeHoursPastTheLimit_GivesTheTimeAtTheLimit()
        ' With a limit of 1 hour, a time about 11 hours away (as one kept while the screen stood
        ' open): the refused step leaves hours and minutes at the limit.
        Dim late As Boolean = Date.Now.Hour < 12
        Pick("Depart Train")
        Answer(Of Confirmation)(Sub(c)
                                    ' The limit is written inside the answer so it is in place
                                    ' when the date screen opens and reads it.
                                    NorriBex.My.MySettings.Default.TimeAdjustmentHours = "1"
                                    c.btnDate.PerformClick()
                                End Sub)
        Answer(Of ChangeDateTime)(Sub(d)
                                      d.txtHours.Text = If(late, "11", "1")
                                      d.txtNotation.Text = If(late, "PM", "AM")
                                      d.btnHoursMinus.PerformClick()
                                      d.btnAccept.PerformClick()
                                      said.Add(Format(mdConfirmationDateTime, "yyyy-MM-dd HH:mm"))
                                      said.Add(Format(Date.Now.AddHours(If(late, 1, -1)), "yyyy-MM-dd HH:mm"))
                                  End Sub)
        Accept()
        Leave()
        Work(1001)

        Assert.Equal(said(1), said(0))
        Assert.Equal("Train Departed", said(2))
    End Sub

    <Fact>
    Public Sub ChangeDateTime_OnADayFirstDevice_WithNoLimit_TakesTheDayAndTimeSet()
        ' A negative limit, like zero, lifts the limit (the calendar then offers the day after
        ' tomorrow); en-GB writes dates day first and times in 24 hours.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' The test's thread is also the screens' thread, so the culture set here is the one the
        ' screens format with. Finally restores it even when an assertion fails.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Pick("Depart Train")
            ' With no limit, the day after tomorrow at 11 PM is taken exactly as set.
            ChangeDay(-2, "11", "PM", Date.Today.AddDays(2))
            Accept()
            Leave()
            Work(1001)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        Dim later As String = Format(Date.Today.AddDays(2), "yyyy-MM-dd 23:00")
        Assert.Equal({later, "Train Departed"}, said)
        Assert.Equal(later, Format(CDate(Rows("select EventDateTime from FunctionHeader")), "yyyy-MM-dd HH:00"))
    End Sub

    <Fact>
    Public Sub Lists_ATapOnAnyColumnHeader_SortsTheTrainListAndItsCars_AndOnSelLeavesTheTicks()
        ' Reported with the track and car lists: a header tap ended every window (Mono matches a
        ' column's binding name to the query's column with case), and so did one on "Sel".
        Pick("View Cars in Train")
        ' Row 1 is ticked first, so the header taps can be checked for leaving the ticks in place.
        ' Column 12 is read along with the sorted column 4.
        Answer(Of ViewCarsTrainDG)(Sub(v)
                                       Tap(v.UcCarsforTrainDG1.dgvSelect, 1)
                                       TapHeaders(v.UcCarsforTrainDG1.dgvSelect, 4)
                                       said.Add(Captions(v.UcCarsforTrainDG1.dgvSelect, 4) & " " & Captions(v.UcCarsforTrainDG1.dgvSelect, 12))
                                       v.BackButton1.PerformClick()
                                   End Sub)
        Leave()
        Dim list As SelectTrain = Work(1001)
        ' The train list is sorted by a header tap after Work returns, outside Run, since no
        ' screen opens.
        TapHeaders(list.dgvSelectTrainBtn, 2)
        said.Add(Captions(list.dgvSelectTrainBtn, 2))

        ' Sorting by column 2 puts the train ids in descending order.
        Assert.Equal({"103002,103001,55210 ,," & Chr(187), "Q105,Q104,Q103,Q102,Q101"}, said)
    End Sub

#End Region

#Region "Driving the screens"

    ''' <summary>The train list, shown as the Main Menu shows it, with the train of cntrl tapped; the queued answers run until done.</summary>
    Private Function Work(ByVal cntrl As Integer) As SelectTrain
        ' The list is shown the way the Main Menu shows it. The tap waits until rows are loaded,
        ' then taps the row whose column 1 holds cntrl. The list is left shown, and Dispose clears
        ' it later.
        Dim list As New SelectTrain
        list.Show()
        Assert.True(Pump(Function() list.dgvSelectTrainBtn.RowCount > 0))
        Run(Sub() Tap(list.dgvSelectTrainBtn, cntrl.ToString, 1))
        Return list
    End Function

    ''' <summary>The train menu of cntrl, with the state the train list leaves for it, as its own screen.</summary>
    Private Function Open(ByVal cntrl As Integer) As TrainMenu
        ' Both mclsRCMBFunction and the settings are given the header id and control number,
        ' because Open skips the train list that normally sets them.
        Dim id As Integer = HeaderOf(cntrl)
        mclsRCMBFunction.SetTrainHeaderID(id)
        mclsRCMBFunction.SetTrainControlNo(cntrl)
        NorriBex.My.MySettings.Default.TrainHeaderID = id
        NorriBex.My.MySettings.Default.TrainControlNo = cntrl
        Dim menu As New TrainMenu
        menu.Show()
        ' The wait covers both the rows being filled and tWait stopping, so the menu is fully
        ' built before it is used.
        Assert.True(Pump(Function() menu.dgvSelect.RowCount > 0 AndAlso Not menu.tWait.Enabled))
        Return menu
    End Function

    ''' <summary>
    ''' The function name serves as the return value, so the captions are read before the menu is
    ''' disposed.
    ''' </summary>
    Private Function MenuOf(ByVal cntrl As Integer) As String
        Dim menu As TrainMenu = Open(cntrl)
        MenuOf = Captions(menu.dgvSelect)
        menu.Dispose()
    End Function

    ''' <summary>Runs a tap that opens screens, answering them, until every queued answer is used.</summary>
    Private Sub Run(ByVal tapped As Action)
        ' lastStep is reset so that the 20-second limit counts from this tap. If the tap opens a
        ' modal screen, tapped() does not return until that screen closes, and the timer keeps
        ' ticking inside the modal loop to answer it. Pump then waits for whatever answers remain.
        lastStep = Date.Now
        answerer.Start()
        tapped()
        Pump(Function() steps.Count = 0)
        answerer.Stop()
        Assert.Empty(failures)
        Assert.Empty(steps)
    End Sub

    ''' <summary>
    ''' The optional ready test makes a step wait on a screen that is shown but not yet built.
    ''' Returning False keeps the step at the head of the queue for the next tick.
    ''' </summary>
    Private Sub Answer(Of T As Form)(ByVal act As Action(Of T), Optional ByVal ready As Func(Of T, Boolean) = Nothing)
        steps.Add(New KeyValuePair(Of Type, Func(Of Form, Boolean))(GetType(T),
            Function(f)
                If ready IsNot Nothing AndAlso Not ready(DirectCast(f, T)) Then Return False
                ' BeginInvoke lets the tick return, and lets the step be removed, before act runs.
                ' If act ran inline and opened a modal screen, the tick would block and the same
                ' step could never be taken off the queue.
                f.BeginInvoke(Sub()
                                  Try
                                      act(DirectCast(f, T))
                                  Catch ex As Exception
                                      ' The exception text goes to failures, where Run asserts on
                                      ' it, rather than being lost on the message loop.
                                      failures.Add(GetType(T).Name & ": " & ex.ToString)
                                  End Try
                              End Sub)
                Return True
            End Function))
    End Sub

    ''' <summary>Trace on the train menu: the car is looked up, the rows its list shows first and marks are said, and it is acted on.</summary>
    Private Sub TraceAndAct(ByVal init As String, ByVal nbr As String)
        ' The trace's own answers follow the Pick. Callers then queue the answer for whatever
        ' screen the trace action opens.
        Pick("Trace")
        Answer(Of TraceCarTrain)(Sub(t)
                                     t.txtCarInit.Text = init
                                     t.txtCarnbr.Text = nbr
                                     t.btnTraceSelCar.PerformClick()
                                 End Sub)
        Answer(Of TraceCarTrainLocation)(Sub(l)
                                             said.Add(FirstShown(l.UcCarsforTraceDG1.dgvSelect) & " " & Marks(l.UcCarsforTraceDG1.dgvSelect))
                                             l.btnTraceAction.PerformClick()
                                         End Sub)
    End Sub

    ''' <summary>Taps the train menu's row once the menu is built.</summary>
    Private Sub Pick(ByVal caption As String)
        ' The menu fills its rows after it is shown, so the answer waits until the caption is
        ' listed and tWait has stopped.
        Answer(Of TrainMenu)(Sub(m) Tap(m.dgvSelect, caption), Function(m) Captions(m.dgvSelect).Contains(caption) AndAlso Not m.tWait.Enabled)
    End Sub

    ''' <summary>Change Date/Time on the Confirmation with the limit given: the time set as the + and - buttons set it, the day tapped, AM/PM if flip, Accept; the hour taken is kept (and with flip, the day it opened on first).</summary>
    Private Sub ChangeDay(ByVal limit As Integer, ByVal hours As String, ByVal notation As String, ByVal day As Date, Optional ByVal flip As Boolean = False)
        Answer(Of Confirmation)(Sub(c)
                                    ' The limit is written only when the Confirmation is answered,
                                    ' just before the date button opens the screen that reads it.
                                    NorriBex.My.MySettings.Default.TimeAdjustmentHours = limit.ToString
                                    c.btnDate.PerformClick()
                                End Sub)
        Answer(Of ChangeDateTime)(Sub(d)
                                      ' With flip, the day the calendar opens on is recorded
                                      ' before anything is changed.
                                      If flip Then said.Add(Format(d.ctrlCalendar.SelectionStart, "yyyy-MM-dd"))
                                      d.txtHours.Text = hours
                                      d.txtNotation.Text = notation
                                      d.ctrlCalendar.SetDate(day)
                                      ' SetDate alone does not raise DateSelected, so the
                                      ' protected OnDateSelected is called through reflection, as
                                      ' a tap on the calendar would call it.
                                      GetType(MonthCalendar).GetMethod("OnDateSelected", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d.ctrlCalendar, New Object() {New DateRangeEventArgs(day, day)})
                                      If flip Then d.btnAMPMPlus.PerformClick()
                                      d.btnAccept.PerformClick()
                                      ' The hour taken is recorded with minutes zeroed, since the
                                      ' minutes follow the clock.
                                      said.Add(Format(mdConfirmationDateTime, "yyyy-MM-dd HH:00"))
                                  End Sub)
    End Sub

    Private Sub Accept()
        ' The message box's OK is always queued with Accept, because every job asserted here ends
        ' its Confirmation with one.
        Answer(Of Confirmation)(Sub(c) c.btnAccept.PerformClick())
        AnswerOK()
    End Sub

    Private Sub AnswerOK()
        Answer(Of frmGenericMsgBox)(Sub(b)
                                        said.Add(b.txtMsg.Text)
                                        b.btnOK.PerformClick()
                                    End Sub)
    End Sub

    ''' <summary>Back from the train menu once it is built again, keeping its rows.</summary>
    Private Sub Leave()
        ' The answer waits until mbSpecialBackTrain is clear, tWait has stopped and the label has
        ' stopped saying "Please wait...". This way menuRows holds the menu as rebuilt after the
        ' job, not as it was while reloading.
        Answer(Of TrainMenu)(Sub(m)
                                 menuRows = Captions(m.dgvSelect)
                                 m.BackButton1.PerformClick()
                             End Sub, Function(m) Not mbSpecialBackTrain AndAlso Not m.tWait.Enabled AndAlso m.lblSelectAction.Text <> "Please wait...")
    End Sub

    ''' <summary>Gives the next answer to its screen once that screen is the newest one shown.</summary>
    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        If steps.Count = 0 Then Return
        ' Only visible, loaded forms count, and the last one is taken as the newest. Only the head
        ' step is ever tried, so a later answer can never jump ahead.
        Dim shown As List(Of Form) = Mine().FindAll(Function(f) f.Visible AndAlso Loaded(f))
        If shown.Count > 0 AndAlso steps(0).Key.IsInstanceOfType(shown(shown.Count - 1)) AndAlso steps(0).Value(shown(shown.Count - 1)) Then
            steps.RemoveAt(0)
            lastStep = Date.Now
        ElseIf Date.Now - lastStep > TimeSpan.FromSeconds(20) Then
            failures.Add(steps(0).Key.Name & " not shown")
            steps.Clear()
            For Each f As Form In Mine()
                f.Dispose()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Messages are pumped for up to 30 seconds. done() is checked once more at the end so callers
    ''' can assert on the result.
    ''' </summary>
    Private Shared Function Pump(ByVal done As Func(Of Boolean)) As Boolean
        Dim until As Date = Date.Now.AddSeconds(30)
        Do Until done() OrElse Date.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return done()
    End Function

    ''' <summary>A tap on a grid row, raising CellClick as the touch screen does.</summary>
    Private Shared Sub Tap(ByVal grid As DataGridView, ByVal row As Integer)
        Try
            ' The click is raised on column 0 through the protected OnCellClick, as the touch
            ' screen raises it.
            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, New Object() {New DataGridViewCellEventArgs(0, row)})
        Catch ex As TargetInvocationException
            ' The exception the handler threw is thrown again without the reflection wrapper, so
            ' the failure names its real cause.
            Throw ex.InnerException
        End Try
    End Sub

    Private Shared Sub Tap(ByVal grid As DataGridView, ByVal text As String, Optional ByVal column As Integer = 0)
        For i As Integer = 0 To grid.RowCount - 1
            ' Cell text is trimmed before comparing, and the first matching row is tapped.
            If CStr(grid.Item(column, i).Value).Trim = text Then
                Tap(grid, i)
                Return
            End If
        Next
        ' A caption that is not listed fails the answer at once, instead of waiting for the
        ' 20-second limit.
        Throw New InvalidOperationException(text & " not listed")
    End Sub

    Private Shared Function Captions(ByVal grid As DataGridView, Optional ByVal column As Integer = 0) As String
        Dim list As New List(Of String)
        For i As Integer = 0 To grid.RowCount - 1
            ' Values are not trimmed here, so any padding in a cell shows in the joined text.
            list.Add(CStr(grid.Item(column, i).Value))
        Next
        Return String.Join(",", list)
    End Function

#End Region

#Region "Data"

    ''' <summary>A fixed-width consist record as the server sends it (MobileIO.UpdateTrainDetails).</summary>
    Private Shared Function Detail(ByVal seq As Integer, ByVal init As String, ByVal nbr As Integer, ByVal loadEmpty As String, Optional ByVal un As String = "") As String
        ' Every field is padded to a fixed width so that each one lands at the column where the
        ' record's reader looks for it.
        Return "<detail seq='" & seq & "'>" & init.PadRight(4) & nbr.ToString.PadLeft(6) & loadEmpty.PadRight(2) & "BOX" & "2621110" & "Paper Rolls".PadRight(15) &
               un.PadRight(6) & "BOSTON".PadRight(9) & "01 " & "P20".PadRight(9) & "   " & "".PadRight(15) & " 60" & " 98000" & "</detail>"
    End Function

    Private Shared Function Ordered(ByVal seq As Integer) As MobileIO.OrderedArray
        ' Both the id and the description carry the track sequence of the car to pick.
        Return New MobileIO.OrderedArray With {.iRecordID = seq, .sDescription = seq.ToString}
    End Function

    Private Shared Function HeaderOf(ByVal cntrl As Integer) As Integer
        ' CInt throws on an empty string, so an unknown control number fails here.
        Return CInt(Rows("select headerid from TrainHeader where TrainControlNbr = @p0", cntrl))
    End Function

    ''' <summary>The train's cars in order, as "sequence init number".</summary>
    Private Shared Function Consist(ByVal cntrl As Integer) As String
        ' The consist is joined to its header by headerid, ordered by trainsequence, and each row
        ' reads as "sequence init number".
        Return Rows("select d.trainsequence, d.equipinit, d.equipnbr from TrainDetail d, TrainHeader h where h.headerid = d.headerid and h.TrainControlNbr = @p0 order by d.trainsequence", cntrl)
    End Function

    ''' <summary>The one message queued.</summary>
    Private Shared Function Queued() As String
        ' The whole table is read, so with two messages they would come back joined by a comma.
        Return Rows("select msgData from MsgQueue")
    End Function

    ''' <summary>Every row read, its fields joined by spaces and the rows by commas; values given as @p0, @p1, ...</summary>
    Private Shared Function Rows(ByVal sql As String, ByVal ParamArray values() As Object) As String
        Dim data As New DataSet
        Using cn As New SqlCeConnection(NorriBex.My.MySettings.Default.DBConn), cmd As SqlCeCommand = cn.CreateCommand()
            cmd.CommandText = sql
            For i As Integer = 0 To values.Length - 1
                ' Integers are bound as Int and every other value as NVarChar. For example,
                ' Rows(sql, "ALBANY", "Y2") binds @p0 to ALBANY and @p1 to Y2.
                cmd.Parameters.Add(New SqlCeParameter("@p" & i, If(TypeOf values(i) Is Integer, SqlDbType.Int, SqlDbType.NVarChar)) With {.Value = values(i)})
            Next
            cn.Open()
            Using adapter As New SqlCeDataAdapter(cmd)
                adapter.Fill(data)
            End Using
        End Using
        Dim list As New List(Of String)
        For Each row As DataRow In data.Tables(0).Rows
            Dim fields As New List(Of String)
            For Each value As Object In row.ItemArray
                ' A null field becomes an empty string, so it still adds its space separator. That
                ' is why blank stations show as leading or doubled spaces.
                fields.Add(If(IsDBNull(value), "", CStr(value)))
            Next
            list.Add(String.Join(" ", fields))
        Next
        Return String.Join(",", list)
    End Function

#End Region

End Class
