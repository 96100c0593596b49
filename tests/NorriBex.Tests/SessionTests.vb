''' <summary>
''' Login, roads, logout and the message queue (N1-N6), run from the program's Sub Main against the
''' back-office stand-in (users crew1: road NRX; crew2: roads NRX and SLR; crew3: road NRX, with an
''' ampersand in its password).
''' </summary>
<Collection("Program")>
Public Class SessionTests

    Private Const Unacknowledged As String = "select count(*) from MsgQueue where Received = 0"

    <Fact>
    Public Sub N1_LoginOnline_StoresTheRoadItsSettingsAndMasterFiles_AndOpensMainMenu()
        FreshDevice()
        Dim menu As MainMenu = LogIn("crew1", "crew1pw")

        Assert.Equal("Road : NRX - Northern Rail Express   User ID : crew1", Read(menu, Function() menu.lbltop.Text))
        ' The menu runs on the thread that runs Sub Main's Application.Run, as Login does.
        Assert.Same(Read(LoginScreen(), Function() Threading.Thread.CurrentThread), Read(menu, Function() Threading.Thread.CurrentThread))
        Assert.True(WaitFor(Function() Scalar(Unacknowledged) = "0"))
        Assert.Equal({"4", "11", "4", "4", "12", "4"}, {Scalar("select count(*) from Stations"), Scalar("select count(*) from Tracks"),
                     Scalar("select count(*) from BadOrderCodes"), Scalar("select count(*) from ChargeCodes"),
                     Scalar("select count(*) from Inventory"), Scalar("select count(*) from Employees")})
        ' Each field of the server's car record is stored in the column of its name.
        Assert.Equal({"D2", "SLR", "Spot at door 2", "Unload before Friday"}, {Scalar("select spot from Inventory where equipnbr = 73310"), Scalar("select icroad from Inventory where equipnbr = 73310"),
                     Scalar("select switchinstructions from Inventory where equipnbr = 73310"), Scalar("select specialinstructions from Inventory where equipnbr = 73310")})
        ' Road settings, then the user's road settings.
        Assert.True(NorriBex.My.MySettings.Default.TrackEmployeeID)
        Assert.Equal("8", NorriBex.My.MySettings.Default.InventoryUpdateHours)
        Assert.True(WaitFor(Function() NorriBex.My.MySettings.Default.EmployeeID = "E100"))
        Assert.Equal("2047", CStr(NorriBex.My.MySettings.Default.InventoryMenuAccess))
        ' The credentials kept for an offline loginForm.
        Assert.Equal("1", Scalar("select count(*) from lastuser where clientroad = 'NRX'"))
    End Sub

    <Fact>
    Public Sub N1_LoginWithAWrongPassword_ShowsTheServersError_AndLoginStaysUsable()
        BackToLogin()
        Dim loginForm As Login = LoginScreen()
        TypeLogin("crew1", "not-the-password")

        Assert.True(WaitFor(Function() Read(loginForm, Function() loginForm.lblInfo.Text) = "user's password is incorrect"))
        Assert.True(Read(loginForm, Function() loginForm.Visible AndAlso loginForm.btnLogin.Enabled))
        Assert.Null(Screen(Of MainMenu)())
    End Sub

    <Fact>
    Public Sub N2_LoginOffline_OpensMainMenuOnTheStoredData_ForTheLastUserOnly()
        FreshDevice()
        LogIn("crew1", "crew1pw")
        Assert.True(WaitFor(Function() Scalar(Unacknowledged) = "0"))
        BackToLogin()
        Dim port As String = NorriBex.My.MySettings.Default.ServerPort
        Dim loginForm As Login = LoginScreen()
        Try
            ' The server stops answering: the link is gone (as RCMBComm drops it when the server
            ' closes it) and nothing listens any more.
            NorriBex.My.MySettings.Default("ServerPort") = "1"
            Comm.Disconnect()
            Dim asked As String = Scalar("select count(*) from MsgQueue")

            TypeLogin("crew2", "crew2pw")
            Assert.True(WaitFor(Function() Read(loginForm, Function() loginForm.lblInfo.Text) = "Incorrect User Name/Password. Please try again."))
            Assert.True(Read(loginForm, Function() loginForm.Visible AndAlso loginForm.btnLogin.Enabled))

            Dim menu As MainMenu = LogIn("crew1", "crew1pw")
            ' The road name stored at the online login stays in the header.
            Assert.Equal("Road : NRX - Northern Rail Express   User ID : crew1", Read(menu, Function() menu.lbltop.Text))
            Assert.Equal("4", Scalar("select count(*) from Stations"))
            Assert.Equal(asked, Scalar("select count(*) from MsgQueue"))
        Finally
            ' The server answers again.
            NorriBex.My.MySettings.Default("ServerPort") = port
            ConnectToServer()
            Assert.True(WaitFor(Function() Comm IsNot Nothing AndAlso Comm.Connected AndAlso Comm.SessionId <> ""))
        End Try
    End Sub

    <Fact>
    Public Sub N3_LoginWithTwoRoads_AsksForTheRoad_AndBackConnectsAnew()
        FreshDevice()
        TypeLogin("crew2", "crew2pw")
        Dim choose As SelectRoad = WaitScreen(Of SelectRoad)()
        Assert.Equal({"NRX - Northern Rail Express", "SLR - Southern Lakes Railway"},
                     Read(choose, Function() New String() {CStr(choose.dgvSelect.Item(0, 0).Value), CStr(choose.dgvSelect.Item(0, 1).Value)}))
        Assert.False(Read(choose, Function() choose.MenuButton1.Visible))
        Assert.Same(Read(LoginScreen(), Function() Threading.Thread.CurrentThread), Read(choose, Function() Threading.Thread.CurrentThread))

        ' Back: the connection is dropped and made again, and Login is usable.
        Dim before As RCMBComm = Comm
        Tap(choose, Sub() choose.BackButton1.PerformClick())
        Dim loginForm As Login = LoginScreen()
        Assert.True(WaitFor(Function() Comm IsNot before AndAlso Comm IsNot Nothing AndAlso Comm.Connected))
        Assert.True(WaitFor(Function() Read(loginForm, Function() loginForm.Visible AndAlso loginForm.btnLogin.Enabled AndAlso loginForm.lblConnectionStatus.Text = "Connected")))

        TypeLogin("crew2", "crew2pw")
        choose = WaitScreen(Of SelectRoad)()
        TapCell(choose.dgvSelect, 0, 1)
        Dim menu As MainMenu = WaitMainMenu()
        Assert.Equal("Road : SLR - Southern Lakes Railway   User ID : crew2", Read(menu, Function() menu.lbltop.Text))
        Assert.Equal({"3", "1"}, {Scalar("select count(*) from Stations"), Scalar("select count(*) from Stations where StationId = 'MILTON'")})
        Assert.Equal("1", Scalar("select count(*) from MsgQueue where msgData = '<liststations road=''SLR''/>'"))
    End Sub

    <Fact>
    Public Sub N4_Logout_ReturnsToLogin_AndExitWithUnsentMessagesAsksFirst()
        FreshDevice()
        Dim menu As MainMenu = LogIn("crew1", "crew1pw")
        Tap(menu, Sub() menu.btnLogout.PerformClick())
        Dim loginForm As Login = LoginScreen()
        Assert.True(WaitFor(Function() menu.IsDisposed AndAlso Read(loginForm, Function() loginForm.Visible AndAlso loginForm.btnLogin.Enabled)))
        Assert.True(WaitFor(Function() Scalar(Unacknowledged) = "0"))

        ' An event the server has not acknowledged yet.
        Execute("Insert Into MsgQueue (msgData, SentDateTime, Received) Values (@p0, @p1, 0)", "<updateuserroadsettings road='NRX'/>", Date.Now)
        Tap(loginForm, Sub() loginForm.btnExit.PerformClick())
        Dim pending As frmPendingMsgs = WaitScreen(Of frmPendingMsgs)()
        Assert.Equal("Pending messages count: 1", Read(pending, Function() pending.txtStatus.Text))

        ' Return keeps the program at Login; the dialog's polling ends with the dialog.
        Tap(pending, Sub() pending.btnReturn.PerformClick())
        Assert.True(WaitFor(Function() pending.IsDisposed))
        System.Threading.Thread.Sleep(6000)
        Assert.True(Read(loginForm, Function() loginForm.Visible AndAlso Not loginForm.IsDisposed))
        Assert.Equal("1", Scalar(Unacknowledged))
        Execute("Update MsgQueue Set Received = 1")
    End Sub

    <Fact>
    Public Sub N5_AnEventQueuedWhileTheServerIsDown_IsResentOnceTheProgramReconnectsAndLogsInAgain()
        FreshDevice()
        LogIn("crew1", "crew1pw")
        Assert.True(WaitFor(Function() Scalar(Unacknowledged) = "0"))
        Dim loginForm As Login = LoginScreen()
        Dim port As String = NorriBex.My.MySettings.Default.ServerPort
        Dim session As String = Comm.SessionId
        Try
            ' The server stops: the link is gone and nothing listens.
            NorriBex.My.MySettings.Default("ServerPort") = "1"
            Comm.Disconnect()
            SendMessage("<updateuserroadsettings road='NRX'> <language>EN</language> <bargeind>N</bargeind> <blockswitch>B</blockswitch> </updateuserroadsettings>")
            Assert.Equal("1", Scalar(Unacknowledged))
            Assert.True(WaitFor(Function() Read(loginForm, Function() loginForm.lblConnectionStatus.Text) = "Disconnected"))
        Finally
            ' The server starts again.
            NorriBex.My.MySettings.Default("ServerPort") = port
        End Try

        ' The reconnect thread tries again after its minute, logs in by itself and resends the queue.
        Assert.True(WaitFor(Function() Read(loginForm, Function() loginForm.lblConnectionStatus.Text) = "Connected", 90))
        Assert.True(WaitFor(Function() Scalar(Unacknowledged) = "0", 30))
        Assert.NotEqual(session, Comm.SessionId)
    End Sub

    <Fact>
    Public Sub N5_AfterUtilitiesIsLeft_ANewConnectionLogsInAgain()
        Dim util As UtilMenu = OpenUtilities()
        Tap(util, Sub() util.BackButton.PerformClick())
        Assert.True(WaitFor(Function() util.IsDisposed))
        Dim session As String = Comm.SessionId

        ' A new connection, as the reconnect thread makes one, is reported to the screens and logs in.
        ConnectToServer()
        Assert.True(WaitFor(Function() Comm.Connected AndAlso Comm.SessionId <> "" AndAlso Comm.SessionId <> session))
        Assert.Equal("Connected", Read(LoginScreen(), Function() LoginScreen.lblConnectionStatus.Text))
    End Sub

    <Fact>
    Public Sub N5_APasswordWithAnAmpersand_LogsIn_AndLogsInAgainOnANewConnection()
        FreshDevice()
        LogIn("crew3", "crew3&pw")
        Dim session As String = Comm.SessionId

        ConnectToServer()
        Assert.True(WaitFor(Function() Comm.Connected AndAlso Comm.SessionId <> "" AndAlso Comm.SessionId <> session))
    End Sub

    <Fact>
    Public Sub N6_ChangeRoad_LoadsTheOtherRoadsMasterFilesAndSettings()
        FreshDevice()
        TypeLogin("crew2", "crew2pw")
        TapCell(WaitScreen(Of SelectRoad)().dgvSelect, 0, 0)
        Dim menu As MainMenu = WaitMainMenu()
        Assert.True(WaitFor(Function() Scalar(Unacknowledged) = "0"))
        Tap(menu, Sub() menu.btnUtilities.PerformClick())
        Dim util As UtilMenu = WaitScreen(Of UtilMenu)()
        Dim crewRow As Func(Of Boolean) = Function() Read(util, Function()
                                                                    For i As Integer = 0 To util.dgvmenu.RowCount - 1
                                                                        If CStr(util.dgvmenu.Item(0, i).Value).Trim = "Select Train Crew" Then Return True
                                                                    Next
                                                                    Return False
                                                                End Function)
        Assert.True(crewRow())

        ' Back, then a road chosen, hand the Utilities menu back as the road list closes, before
        ' the reply that brought the list is done (under a window manager the list hides the menu).
        Dim shownAtClose As New List(Of Boolean)
        TapRow(util.dgvmenu, "Change Road")
        Dim choose As SelectRoad = WaitScreen(Of SelectRoad)()
        AddHandler choose.FormClosed, Sub() shownAtClose.Add(util.Visible)
        Tap(choose, Sub() choose.BackButton1.PerformClick())
        Assert.True(WaitFor(Function() shownAtClose.Count = 1 AndAlso Read(util, Function() util.Visible AndAlso util.dgvmenu.Enabled)))
        Assert.Equal("NRX", NorriBex.My.MySettings.Default.road)

        TapRow(util.dgvmenu, "Change Road")
        choose = WaitScreen(Of SelectRoad)()
        AddHandler choose.FormClosed, Sub() shownAtClose.Add(util.Visible)
        Assert.True(Read(choose, Function() choose.MenuButton1.Visible))
        TapCell(choose.dgvSelect, 0, 1)

        Assert.True(WaitFor(Function() Scalar("select count(*) from Stations where StationId = 'MILTON'") = "1" AndAlso Scalar(Unacknowledged) = "0" AndAlso
                                       Read(util, Function() util.dgvmenu.Enabled AndAlso util.MenuButton.Enabled)))
        Assert.Equal({True, True}, shownAtClose)
        Assert.Equal({"SLR", "Southern Lakes Railway"}, {NorriBex.My.MySettings.Default.road, NorriBex.My.MySettings.Default.roadname})
        Assert.Equal("0", Scalar("select count(*) from Stations where StationId = 'ALBANY'"))
        ' SLR tracks no employee ids, so the crew row leaves the menu.
        Assert.False(crewRow())
        Tap(util, Sub() util.BackButton.PerformClick())
        Assert.True(WaitFor(Function() Read(menu, Function() menu.lbltop.Text) = "Road : SLR - Southern Lakes Railway   User ID : crew2"))
    End Sub

End Class
