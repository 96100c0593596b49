''' <summary>
''' The Utilities menu jobs (N7-N12), opened from the Main Menu of crew1 (road NRX) as the program
''' runs from its Sub Main against the back-office stand-in; each screen is chosen on the menu's grid.
''' </summary>
<Collection("Program")>
Public Class UtilitiesTests

    ''' <summary>
    ''' Counts queued messages still waiting for the server (Received = 0); several tests wait for
    ''' this to reach "0" before changing tables, so earlier traffic is settled first.
    ''' </summary>
    Private Const Unacknowledged As String = "select count(*) from MsgQueue where Received = 0"

    ''' <summary>
    ''' Returns, as text, how many acknowledged messages have exactly this msgData. Single quotes
    ''' are doubled so that &lt;listtracks road='NRX'/&gt; stays inside the SQL literal as
    ''' '&lt;listtracks road=''NRX''/&gt;'.
    ''' </summary>
    Private Shared Function Count(ByVal msg As String) As String
        Return Scalar("select count(*) from MsgQueue where Received = 1 and msgData = '" & msg.Replace("'", "''") & "'")
    End Function

    <Fact>
    Public Sub N7_UpdateMasterFiles_ReloadsTheChosenLists_AfterTheInventoryNote()
        Dim util As UtilMenu = OpenUtilities()
        Assert.True(WaitFor(Function() Scalar(Unacknowledged) = "0"))
        Execute("Delete From Stations Where StationId = @p0", "DOVER")
        Execute("Delete From BadOrderCodes")
        TapRow(util.dgvmenu, "Update Master Files")
        Dim form As UpdateMasterFiles = WaitScreen(Of UpdateMasterFiles)()
        ' Bad order and charge codes are tapped off; stations and tracks stay chosen.
        TapCell(form.dgvOptions, 1, 2)
        TapCell(form.dgvOptions, 1, 3)
        ' Item takes column then row, so this waits for column 2 of row 3 to read "N" before OK is
        ' pressed, confirming the second tap took effect.
        Assert.True(WaitFor(Function() Read(form, Function() CStr(form.dgvOptions.Item(2, 3).Value)) = "N"))
        Tap(form, Sub() form.cbOK.PerformClick())

        ' The inventory note is shown after OK and must be accepted before the acknowledged
        ' messages below are checked.
        Assert.Equal("NOTE: You must update Inventory when station/tracks are updated.", AcceptMessage())
        ' Listtracks is expected at two acknowledged requests, and the queue must be empty again
        ' so the counts on the next lines are final.
        Assert.True(WaitFor(Function() Count("<listtracks road='NRX'/>") = "2" AndAlso Scalar(Unacknowledged) = "0"))
        Assert.Equal({"2", "4", "0"}, {Count("<liststations road='NRX'/>"), Scalar("select count(*) from Stations"), Scalar("select count(*) from BadOrderCodes")})
        ' Bad orders were ticked off, and their request count is expected to stay at one.
        Assert.Equal("1", Count("<listbadorders road='NRX'/>"))
        ' The menu is usable again once the note and the screen have closed.
        Assert.True(WaitFor(Function() Read(util, Function() util.Visible AndAlso util.Enabled AndAlso util.dgvmenu.Enabled)))
    End Sub

    <Fact>
    Public Sub N8_UpdateInventory_ForTheChosenStations_AndClearAllClearsEveryRow()
        Dim util As UtilMenu = OpenUtilities()
        Assert.True(WaitFor(Function() Scalar(Unacknowledged) = "0"))
        ' Inventory is emptied so each per-station count below comes only from this update.
        Execute("Delete From Inventory")
        TapRow(util.dgvmenu, "Update Inventory")
        Dim form As UpdateInventory = WaitScreen(Of UpdateInventory)()
        Dim stations As ucStationMultiSelect = form.UcStationMultiSelect1
        ' Builds one string per check: "x" for each station row whose last column has a value, "-"
        ' for an empty one, then the selected count and the toggle button's caption. With four
        ' stations all ticked it reads "xxxx 4 Clear All Stations".
        Dim marks As Func(Of String) = Function() Read(form, Function()
                                                                 Dim s As String = String.Empty
                                                                 For i As Integer = 0 To stations.dgvStations.RowCount - 1
                                                                     s &= If(CStr(stations.dgvStations.Item(stations.dgvStations.ColumnCount - 1, i).Value) = "", "-", "x")
                                                                 Next
                                                                 Return s & " " & form.txtSelCount.Text & " " & stations.CheckAllButtonDG1.Text
                                                             End Function)

        ' The same button toggles: the first press ticks all four rows and the second clears them,
        ' and its caption changes each time.
        Tap(form, Sub() stations.CheckAllButtonDG1.PerformClick())
        Assert.True(WaitFor(Function() marks() = "xxxx 4 Clear All Stations"))
        Tap(form, Sub() stations.CheckAllButtonDG1.PerformClick())
        Assert.True(WaitFor(Function() marks() = "---- 0 Select All Stations"), marks())

        ' Column 1 holds the tick, so tapping it on ALBANY and CHESTER selects two rows and the
        ' update button shows that count.
        TapRow(stations.dgvStations, "ALBANY", 1)
        TapRow(stations.dgvStations, "CHESTER", 1)
        Assert.True(WaitFor(Function() Read(form, Function() form.CountCheckedButton1.Text) = "Update 2 Selected Station(s)"))
        Tap(form, Sub() form.CountCheckedButton1.PerformClick())

        ' Both stations travel in one request, in the order ticked, with lastmove='1'.
        Assert.True(WaitFor(Function() Count("<listinventory road='NRX' stations='ALBANY,CHESTER' lastmove='1'/>") = "1"))
        Assert.True(WaitFor(Function() Scalar("select count(*) from Inventory where StationId = 'CHESTER'") = "3"))
        ' BOSTON was not chosen and Inventory was emptied at the start, so it must still have no
        ' rows.
        Assert.Equal({"6", "0"}, {Scalar("select count(*) from Inventory where StationId = 'ALBANY'"), Scalar("select count(*) from Inventory where StationId = 'BOSTON'")})
        ' An empty lblInfo together with an enabled grid shows the menu is back in its idle state.
        Assert.True(WaitFor(Function() Read(util, Function() util.Visible AndAlso util.dgvmenu.Enabled AndAlso util.lblInfo.Text = "")))
    End Sub

    <Fact>
    Public Sub N9_UpdateTrains_LoadsTheTrainList_ThenTheConsistsOfTheChosenTrains()
        Dim util As UtilMenu = OpenUtilities()
        TapRow(util.dgvmenu, "Update Trains")
        Dim form As UpdateTrains = WaitScreen(Of UpdateTrains)()
        Tap(form, Sub() form.cbUpdateList.PerformClick())
        ' The train grid must hold four rows and be enabled before any ticks are made in it.
        Assert.True(WaitFor(Function() Read(form, Function() form.dgvTrains.RowCount) = 4 AndAlso Read(form, Function() form.dgvTrains.Enabled)))
        Assert.Equal("1", Count("<listtrainheaders road='NRX'/>"))

        ' Trains are ticked in column 2, and the consist button's caption counts them.
        TapRow(form.dgvTrains, "1001", 2)
        TapRow(form.dgvTrains, "1004", 2)
        Assert.True(WaitFor(Function() Read(form, Function() form.cbUpdateTrain.Text) = "Update Consist for 2 Selected Train(s)"))
        Tap(form, Sub() form.cbUpdateTrain.PerformClick())

        Assert.True(WaitFor(Function() Count("<listtraindetails road='NRX' cntrl='1001,1004'/>") = "1"))
        ' {0} is filled with a TrainId, counting that train's detail rows through its header.
        Dim cars As String = "select count(*) from TrainDetail D Join TrainHeader H On H.HeaderId = D.HeaderId Where H.TrainId = '{0}'"
        Assert.True(WaitFor(Function() Scalar(String.Format(cars, "Q104")) = "2"))
        ' Q102 has no consist rows in this test, so its count stays 0.
        Assert.Equal({"3", "0"}, {Scalar(String.Format(cars, "Q101")), Scalar(String.Format(cars, "Q102"))})
    End Sub

    <Fact>
    Public Sub N10_SelectTrainCrew_KeepsTheChosenIdsForTheTrainMessages()
        Dim util As UtilMenu = OpenUtilities()
        ' The settings must already hold E100 before the crew screen is opened.
        Assert.True(WaitFor(Function() NorriBex.My.MySettings.Default.EmployeeID = "E100"))
        ' Back keeps the crew; the screen left in NextChildWindow still lets the settings save.
        TapRow(util.dgvmenu, "Select Train Crew")
        Dim form As SelectEmployees = WaitScreen(Of SelectEmployees)()
        Tap(form, Sub() form.BackButton1.PerformClick())
        Assert.True(WaitFor(Function() form.IsDisposed))
        NorriBex.My.MySettings.Default.Save()

        TapRow(util.dgvmenu, "Select Train Crew")
        form = WaitScreen(Of SelectEmployees)()
        ' The first crew slot is shown as a name with its id in brackets.
        Assert.Equal("crew1 (E100)", Read(form, Function() form.txtEmployee1.Text))
        ' The same man twice is refused.
        OnUi(form, Sub()
                       form.cbEmployee2.SelectedValue = "E200"
                       form.cbEmployee3.SelectedValue = "E200"
                   End Sub)
        Tap(form, Sub() form.btnAccept.PerformClick())
        Assert.Equal("Engineer and Train Man cannot be the same.", AcceptMessage())
        ' The refusal leaves the screen open, so the third combo can be corrected and accepted.
        Assert.False(form.IsDisposed)

        OnUi(form, Sub() form.cbEmployee3.SelectedValue = "E300")
        Tap(form, Sub() form.btnAccept.PerformClick())
        Assert.True(WaitFor(Function() form.IsDisposed))
        ' After acceptance the three chosen ids are read back in slot order.
        Assert.Equal({"E100", "E200", "E300"}, {EmployeeId1, EmployeeId2, EmployeeId3})
        Assert.True(WaitFor(Function() Read(util, Function() util.Visible AndAlso util.Enabled)))
    End Sub

    <Fact>
    Public Sub N11_ApplicationOptions_SavesTheChoice_AndSendsItToTheServer()
        Dim util As UtilMenu = OpenUtilities()
        ' BlockSwitch must start at "B" so that the change to "K" below can be seen.
        Assert.True(WaitFor(Function() Scalar(Unacknowledged) = "0" AndAlso NorriBex.My.MySettings.Default.BlockSwitch = "B"))
        TapRow(util.dgvmenu, "Application Options")
        Dim form As ApplicationOptions = WaitScreen(Of ApplicationOptions)()
        TapRow(form.dgvOptions, "Spanish - Railroad", 1)
        TapRow(form.dgvview, "Show Block To Only", 1)
        Tap(form, Sub() form.cbOK.PerformClick())

        Assert.True(WaitFor(Function() form.IsDisposed))
        ' Both row taps are saved: the Spanish row gives Culture "SP", and the block row gives "N"
        ' and "K".
        Assert.Equal({"SP", "N", "K"}, {NorriBex.My.MySettings.Default.Culture, NorriBex.My.MySettings.Default.bargeind, NorriBex.My.MySettings.Default.BlockSwitch})
        ' Acknowledged by the server.
        Assert.True(WaitFor(Function() Count("<updateuserroadsettings road='NRX'> <language>SP</language> <bargeind>N</bargeind> <blockswitch>K</blockswitch> </updateuserroadsettings>") = "1"))
    End Sub

    <Fact>
    Public Sub N12_ConnectionStatus_ShowsTheConnectionTheDeviceAndTheSentEvents()
        Dim util As UtilMenu = OpenUtilities()
        ' Sets up one MOVEINV event from ALBANY Y1 to ALBANY Y2. @p0 is used for both stations and
        ' @p4 for both timestamps.
        Execute("Insert Into FunctionHeader (FromStation, FromTrack, ToStation, ToTrack, EventType, TrainHeaderId, AfterCarNbr, EventDateTime, CreatedDateTime) " &
                "Values (@p0, @p1, @p0, @p2, @p3, 0, 0, @p4, @p4)", "ALBANY", "Y1", "Y2", "MOVEINV", Date.Now)
        ' Max(FunctionId) attaches the single car NRXU 100234 to the header just inserted.
        Execute("Insert Into FunctionDetail (FunctionId, sequence, equipinit, equipnbr) Select Max(FunctionId), 1, @p0, 100234 From FunctionHeader", "NRXU")
        TapRow(util.dgvmenu, "Connection/Message Status")
        Dim form As frmStatus = WaitScreen(Of frmStatus)()

        ' All three labels are taken in one Read so they come from the same moment.
        Dim shown As String() = Read(form, Function() New String() {form.lblConnectionStatus.Text, form.lbHostName.Text, form.lblDeviceId.Text})
        Assert.Equal({"Connected", Environment.MachineName, DeviceId}, shown)
        Assert.NotEqual("", DeviceId)
        ' Memory is shown as two whole numbers in KB joined by a slash.
        Assert.Matches("^\d+ KB/\d+ KB$", Read(form, Function() form.lblMemoryInfo.Text))
        Assert.NotEqual("", Read(form, Function() form.lblAppVersion.Text))
        ' The one event row shows its type in column 0, its to-track Y2 in column 4, and "1" in
        ' column 10.
        Assert.Equal({"1", "MOVEINV", "Y2", "1"}, Read(form, Function() New String() {CStr(form.dgvItems.RowCount), CStr(form.dgvItems.Item(0, 0).Value),
                                                                                    CStr(form.dgvItems.Item(4, 0).Value), CStr(form.dgvItems.Item(10, 0).Value)}))
    End Sub

End Class
