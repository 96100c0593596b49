Imports NorriBex.modAdmin
Imports System.Threading
Imports System.Text

''' <summary>
''' Holds the process-wide client state: one server connection in Comm, the signed-in credentials, a
''' background worker that resends unacknowledged queued messages, and flags that record which
''' replies have arrived. The Get methods, ProcessData and the Comm handlers all read and write
''' these shared fields.
''' </summary>
Module modMain

    ''' <summary>
    ''' Bit flags, each a distinct power of two, so several can be added into one piIndicator for
    ''' UpdateMasterFiles. For example, Stations + Tracks = 3, which tests true for bits 1 and 2 and
    ''' false for 4 and 8.
    ''' </summary>
    Public Enum MasterFileIndicator
        Stations = 1
        Tracks = 2
        BadOrderCodes = 4
        ChargeCodes = 8
    End Enum

    ''' <summary>
    ''' Created once and reused for the whole run. HideLogin only hides it and StartApplication
    ''' shows it again, so its lblInfo and lblConnectionStatus stay the target for login-time
    ''' messages.
    ''' </summary>
    Private frmLogin As New Login
    ''' <summary>
    ''' All local tables (MsgQueue, lastuser, master files, trains, inventory) are read and written
    ''' through this one instance on My.Settings.DBConn.
    ''' </summary>
    Private clsmobileio As New MobileIO(My.Settings.DBConn)

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to whichever instance is assigned.
    ''' It is set to Nothing on disconnect and on Reconnect, so it must be checked before use.
    ''' </summary>
    Public WithEvents Comm As RCMBComm
    Public UserName As String = String.Empty
    Public UserPWD As String = String.Empty
    Public DeviceId As String = String.Empty
    Public IPAddress As String = String.Empty
    Public HostName As String = String.Empty
    ''' <summary>
    ''' Stays True while the login form drives the flow. It decides where ShowMessage writes and
    ''' whether a successful login fetches roads or wakes the queue worker. HideLogin,
    ''' DisconnectFromServer and a failed cached login clear it.
    ''' </summary>
    Public bInitialLogin As Boolean = True

    Private frmWindow As System.Windows.Forms.Form

    ''' <summary>
    ''' Each of these six flags turns True when its reply has been handled or was not requested.
    ''' ProcessData opens the menu only when all six are True.
    ''' </summary>
    Private bChargeCodes As Boolean = False
    Private bBadOrderCodes As Boolean = False
    Private bStations As Boolean = False
    Private bTracks As Boolean = False
    Private bRoadSettings As Boolean = False
    ''' <summary>
    ''' Starts True because inventory is requested only when road settings ask for a refresh and the
    ''' local table is empty.
    ''' </summary>
    Private bUpdateInventory As Boolean = True

    ''' <summary>
    ''' ProcessData runs on thread-pool threads, one per received message. This lock keeps two
    ''' replies from updating the flags, settings and tables at the same time.
    ''' </summary>
    Private messagesLock As New Object()

    Private mThread As System.Threading.Thread
    Private mThreadStart As System.Threading.ThreadStart
    ''' <summary>
    ''' Starts True. StartQueueThread starts a worker only while this is True and mnWorking is 0,
    ''' that is, while no worker loop is running.
    ''' </summary>
    Private mbStop As Boolean = True
    ''' <summary>
    ''' 60000 ms is one minute. It is used as the queue polling interval and as the pause after
    ''' every server address has failed.
    ''' </summary>
    Private mnWaitTime As Integer = 60000
    ''' <summary>
    ''' Set to 1 while the ProcessQueuedMessages loop runs and back to 0 when it ends. It is always
    ''' changed under mMutex.
    ''' </summary>
    Private mnWorking As Integer = 0
    Private mMutex As New System.Threading.Mutex(False)
    ''' <summary>
    ''' The age in minutes a queued message must reach before it is resent. It becomes 0 when an
    ''' interrupt wakes the worker, so the next pass resends every unreceived message, and it goes
    ''' back to 5 after a pass.
    ''' </summary>
    Private mnMinutes As Integer = 5
    ''' <summary>
    ''' When False, Comm_OnConnected(False) does not start a Reconnect thread.
    ''' </summary>
    Private mbReconnect As Boolean = True
    Private mReconnectThread As System.Threading.Thread

    ''' <summary>
    ''' Invoked with BeginInvoke so each queued message is sent off the worker thread.
    ''' </summary>
    Private delegate Sub SendMessageToServer(ByVal pid As Integer, ByVal psData As String)

    Private delegate Sub UpdateUtil(ByVal bLock As Boolean)


    Private randomNumber As New Random
    ''' <summary>
    ''' Keeps the configured order so a random index can pick an address.
    ''' </summary>
    Private ServerAddress As New ArrayList
    ''' <summary>
    ''' Maps each address to 0 (untried in the current round) or 1 (already tried). Comm_OnConnected
    ''' and Reconnect read these marks to tell when a whole round has failed.
    ''' </summary>
    Private htServerAddress As New Hashtable
    Private Delegate Sub DisplayLogin()
    Private Delegate Sub DisposeLogin()
    Private Delegate Sub DisplayMainMenu()
    Private Delegate Sub DisplayMessage(ByVal psMsg As String)
    Private Delegate Sub DisposeForm(ByVal frm As Form)

    Private Delegate Sub OnDataReceived(ByVal psData As String)

    <STAThread()> _
    Public Sub Main()
        ' Split on ";", so the setting "a;b" yields two addresses. An empty segment, as from a
        ' trailing ";", becomes an empty-string address.
        Dim aServerAddress() As String = My.Settings.ServerAddress.Split(";")
        Dim s As String
        Dim t As System.Threading.Thread

        Application.EnableVisualStyles()
        For Each s In aServerAddress
            ' Hashtable.Add throws on a duplicate key, so every address in the setting must be
            ' distinct.
            htServerAddress.Add(s, 0)
            ServerAddress.Add(s)
        Next
        ' The login form is shown, and so has its window, before the connection thread reports to it.
        StartApplication()
        ' Connecting on a separate thread lets the UI thread reach Application.Run at once.
        ' Connection results come back through the Comm events.
        t = New Threading.Thread(AddressOf StartServerConnection)
        t.Start()
        ' The message loop runs without a main form, so hiding or closing the login form does not
        ' end it.
        Application.Run()

    End Sub

    ''' <summary>
    ''' Picks a random untried address, marks it as tried, then builds and connects a new Comm. The
    ''' loop ends only while at least one address is still marked 0; Comm_OnConnected and Reconnect
    ''' reset the marks so that holds. Returns False if any step throws.
    ''' </summary>
    Public Function ConnectToServer() As Boolean
        Dim bRet As Boolean = True
        ' Next(n) yields 0 to n-1, so with three addresses the index is 0, 1 or 2.
        Dim nIndex As Integer = randomNumber.Next(htServerAddress.Count)
        Dim sAddress As String = String.Empty

        Try

            Do While sAddress = ""
                If htServerAddress(ServerAddress(nIndex)) = 0 Then
                    ' The address is marked before connecting, so a failure event can tell when
                    ' every address has been tried.
                    htServerAddress(ServerAddress(nIndex)) = 1
                    sAddress = CStr(ServerAddress(nIndex))
                Else
                    nIndex = randomNumber.Next(htServerAddress.Count)
                End If
            Loop

            Comm = New RCMBComm(sAddress, My.Settings.ServerPort)
            Comm.ClientId = GetDeviceId()
            Comm.SessionId = String.Empty
            Comm.VersionNo = 1
            ' DataPhrase is cut into three slices: characters 0–19, 20–39 and 40–51. A setting
            ' shorter than 52 characters makes Substring throw, and the function returns False
            ' before Connect is reached.
            Comm.Phrase1 = My.Settings.DataPhrase.Substring(0, 20)
            Comm.Phrase2 = My.Settings.DataPhrase.Substring(20, 20)
            Comm.Phrase3 = My.Settings.DataPhrase.Substring(40, 12)
            Comm.Connect()
            ' HostName is later sent in the login message built by Comm_OnConnected.
            HostName = Environment.MachineName.Trim
            IPAddress = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName).AddressList(0).ToString()

        Catch ex As Exception
            ' Any failure, whether from Connect, the registry or the DNS lookup, is reported only
            ' through this False return value.
            bRet = False
        End Try
        Return bRet

    End Function

    ''' <summary>
    ''' Tears down the session in order: queue worker, then reconnect thread, then the connection.
    ''' An exception in any step skips the steps after it without notice.
    ''' </summary>
    Public Sub DisconnectFromServer()
        Try
            bInitialLogin = False
            If mThread IsNot Nothing Then
                ' mbStop and mnWorking are reset here rather than by the worker. After Abort, the
                ' ThreadAbortException skips the worker's own reset at its end, and
                ' StartQueueThread needs mnWorking to be 0 to start again.
                mbStop = True
                mnWorking = 0
                mThread.Abort()
                mThread.Join()
                mThread = Nothing
                ' Cleared as well, because StartQueueThread creates a thread only when
                ' mThreadStart is Nothing.
                mThreadStart = Nothing
            End If

            If mReconnectThread IsNot Nothing Then
                ' mbReconnect is cleared only when a reconnect thread exists. It keeps a later
                ' failure event from starting another Reconnect.
                mbReconnect = False
                mReconnectThread.Abort()
                mReconnectThread.Join()
                mReconnectThread = Nothing
            End If

            If Comm IsNot Nothing Then
                Comm.Disconnect()
                Comm = Nothing
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A login goes out with id 0 and a cleared SessionId, and it is never queued. Any other
    ''' message first gets a MsgQueue row id, so the acknowledgement can mark that row and the
    ''' worker can resend it.
    ''' </summary>
    Public Sub SendMessage(ByVal psMsg As String)
        Dim id As Integer = 0

        If psMsg.Contains("<login") Then
            ' Any pending Reconnect thread is aborted and joined before the login is sent.
            If mReconnectThread IsNot Nothing Then
                mReconnectThread.Abort()
                mReconnectThread.Join()
                mReconnectThread = Nothing
            End If
            Comm.SessionId = String.Empty
        Else
            ' The message is stored before sending. If Comm is Nothing at this point, the row
            ' keeps Received = 0 and the worker sends it once a connection exists.
            id = AddToQueue(psMsg)
        End If

        If Comm IsNot Nothing Then
            Comm.SendData(id, psMsg)
        End If

    End Sub

    ''' <summary>
    ''' Sets the form whose lblInfo, lblConnectionStatus and UtilMenu controls get the post-login
    ''' updates. While it is Nothing, those updates are skipped.
    ''' </summary>
    Public Sub SetMessageWindow(ByVal frm As System.Windows.Forms.Form)
        frmWindow = frm
    End Sub

    ''' <summary>
    ''' Offline login. It compares the hashes of the typed credentials with the lastuser row saved
    ''' by ShowMainMenu. On a match it feeds ProcessData a built listroads message with mid 0, so
    ''' the normal one-road path runs without the server.
    ''' </summary>
    Public Sub LoginUsingPrevInstance()
        Dim sRoad As String = String.Empty
        ' Only Hash values are compared; plain credentials are never stored or queried.
        Dim str As String = String.Format("Select clientroad From lastuser where userid = '{0}' and userpwd = '{1}'", Hash(UserName), Hash(UserPWD))
        clsmobileio.ReturnSingleValue(str, sRoad)

        ' A missing row or a blank road counts as a failed login.
        If sRoad IsNot Nothing AndAlso sRoad.Trim.Length > 0 Then
            ' With mid 0, CheckMessageProcessed returns False and UpdateQueue does nothing. The
            ' single road node then takes Case 1 in ProcessData. If offline, bRoadSettings becomes
            ' True there, and with bUpdateInventory True the main menu opens within this same
            ' call.
            ProcessData(String.Format("<?xml version='1.0' encoding='utf-8'?><msg cid='0' mid='0' sid='0'><listroads><road name='{0}'>{1}</road></listroads></msg>", sRoad, EncodeForXml(My.Settings.roadname)))
        Else
            bInitialLogin = False
            ShowMessageonLogin("Incorrect User Name/Password. Please try again.")
        End If

    End Sub

    ''' <summary>
    ''' Resets and shows the login form. It is called at startup, when the main menu returns, and
    ''' when road selection is cancelled. Off the UI thread it re-enters itself through Invoke.
    ''' </summary>
    Private Sub StartApplication()
        Try

            If frmLogin.InvokeRequired Then
                Dim d As New DisplayLogin(AddressOf StartApplication)
                frmLogin.Invoke(d, Nothing)
            Else

                With frmLogin
                    .lblInfo.Text = String.Empty
                    .btnLogin.Enabled = True
                    .Show()
                    .Activate()
                End With

            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Re-enables the login button unless the text is a progress or "try later" notice. For
    ''' example, "Getting the list of available roads. Please wait..." leaves the button as it was.
    ''' </summary>
    Private Sub ShowMessageonLogin(ByVal psMsg As String)
        Dim d As DisplayMessage
        Try
            If frmLogin.lblInfo.InvokeRequired Then
                d = New DisplayMessage(AddressOf ShowMessageonLogin)
                frmLogin.Invoke(d, New Object() {psMsg})
            Else
                frmLogin.lblInfo.Text = psMsg
                If Not psMsg.Contains("Please wait...") AndAlso Not psMsg.Contains("Please try later.") Then
                    frmLogin.btnLogin.Enabled = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Text starting with "Dis", as in "Disconnected", is shown in red; anything else is green.
    ''' </summary>
    Private Sub ShowConnectionStatusonLogin(ByVal psMsg As String)

        If frmLogin.lblConnectionStatus.InvokeRequired Then
            Dim d As New DisplayMessage(AddressOf ShowConnectionStatusonLogin)
            frmLogin.Invoke(d, New Object() {psMsg})
        Else
            Try
                frmLogin.lblConnectionStatus.Text = psMsg
                If psMsg.StartsWith("Dis") Then
                    frmLogin.lblConnectionStatus.ForeColor = System.Drawing.Color.Red
                Else
                    frmLogin.lblConnectionStatus.ForeColor = System.Drawing.Color.Green
                End If
            Catch ex As InvalidOperationException
                Dim d As New DisplayMessage(AddressOf ShowConnectionStatusonLogin)
                frmLogin.Invoke(d, New Object() {psMsg})
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Mirrors ShowConnectionStatusonLogin on frmWindow. It does nothing when no window is set or
    ''' the window has no such label.
    ''' </summary>
    Private Sub SetConnectionStatus(ByVal psMsg As String)

        If frmWindow IsNot Nothing Then

            If frmWindow.InvokeRequired Then
                Dim d As New DisplayMessage(AddressOf SetConnectionStatus)
                frmWindow.Invoke(d, New Object() {psMsg})
            Else
                Try
                    ' The string indexer searches only the form's direct children and returns
                    ' Nothing when no control has that name.
                    Dim lbl As Label = frmWindow.Controls("lblConnectionStatus")
                    If lbl IsNot Nothing Then
                        lbl.Text = psMsg
                        If psMsg.StartsWith("Dis") Then
                            lbl.ForeColor = System.Drawing.Color.Red
                        Else
                            lbl.ForeColor = System.Drawing.Color.Green
                        End If
                    End If
                Catch ex As InvalidOperationException
                    Dim d As New DisplayMessage(AddressOf SetConnectionStatus)
                    frmWindow.Invoke(d, New Object() {psMsg})
                End Try
            End If

        End If

    End Sub

    ''' <summary>
    ''' Hides rather than disposes the form, so StartApplication can show it again after the main
    ''' menu closes. Clearing bInitialLogin sends later messages to frmWindow.
    ''' </summary>
    Private Sub HideLogin()
        If frmLogin.InvokeRequired Then
            Dim d As New DisposeLogin(AddressOf HideLogin)
            frmLogin.Invoke(d)
        Else
            bInitialLogin = False
            frmLogin.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A message is dropped unless Comm exists and reports Connected. It goes to the login form
    ''' during initial login and to frmWindow afterwards.
    ''' </summary>
    Private Sub ShowMessage(ByVal psMsg As String)

        If Comm IsNot Nothing Then
            If Comm.Connected Then
                If bInitialLogin Then
                    ShowMessageonLogin(psMsg)
                Else
                    ShowMessageonUtilMenu(psMsg)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Requires frmWindow to have a top-level control named lblInfo.
    ''' </summary>
    Private Sub ShowMessageonUtilMenu(ByVal psMsg As String)
        Dim lbl As Label

        If frmWindow IsNot Nothing Then

            If frmWindow.InvokeRequired Then
                Dim d As New DisplayMessage(AddressOf ShowMessageonUtilMenu)
                frmWindow.Invoke(d, New Object() {psMsg})
            Else
                lbl = frmWindow.Controls("lblInfo")
                lbl.Text = psMsg
            End If

        End If
    End Sub

    ''' <summary>
    ''' bLock True disables the UtilMenu grid and buttons while a request is pending. False
    ''' re-enables them and clears lblInfo. The Get methods lock; the inventory reply, the
    ''' train-detail reply and ShowMainMenu after login unlock.
    ''' </summary>
    Private Sub UpdateControlsonUtilMenu(ByVal bLock As Boolean)
        Dim lbl As Label

        If frmWindow IsNot Nothing Then

            If frmWindow.InvokeRequired Then
                Dim d As New UpdateUtil(AddressOf UpdateControlsonUtilMenu)
                frmWindow.Invoke(d, New Object() {bLock})
            Else
                If Not frmWindow.Visible Then
                    frmWindow.Visible = True
                End If

                'This is specific to UtilMenu only
                lbl = frmWindow.Controls("lblInfo")

                ' Only a form named "UtilMenu" is expected to have these three controls;
                ' DirectCast throws if one is absent.
                If frmWindow.Name = "UtilMenu" Then
                    DirectCast(frmWindow.Controls("dgvmenu"), DataGridView).Enabled = Not bLock
                    DirectCast(frmWindow.Controls("MenuButton"), Button).Enabled = Not bLock
                    DirectCast(frmWindow.Controls("BackButton"), Button).Enabled = Not bLock
                End If

                If Not bLock Then
                    lbl.Text = String.Empty
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks for the id in order: the cached field, the machine registry key, the user registry
    ''' key, the DeviceId setting, then a new GUID. Any id not read from the machine key is written
    ''' there, so later runs stop at the first lookup.
    ''' </summary>
    Private Function GetDeviceId() As String

        If DeviceId = String.Empty Then
            Dim rskey As Microsoft.Win32.RegistryKey
            ' CreateSubKey opens the key or creates it. Without write access to LocalMachine it
            ' throws, which ConnectToServer turns into a False return.
            rskey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\CALROREX")
            DeviceId = rskey.GetValue("DeviceId", String.Empty)

            If DeviceId = String.Empty Then
                Dim rsKey1 As Microsoft.Win32.RegistryKey
                rsKey1 = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\CALROREX")
                DeviceId = rsKey1.GetValue("DeviceId", String.Empty)

                If DeviceId = String.Empty Then
                    If My.Settings.DeviceId <> String.Empty Then
                        DeviceId = My.Settings.DeviceId.ToUpper
                    Else
                        ' An upper-case GUID string such as
                        ' "3F2504E0-4F89-11D3-9A0C-0305E82C3301", 36 characters long.
                        DeviceId = Guid.NewGuid.ToString.ToUpper
                    End If
                Else
                    Try
                        ' Passing False means a missing key does not throw. The id now lives only
                        ' under LocalMachine.
                        Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\CALROREX", False)
                    Catch ex As Exception
                    End Try
                End If
                rskey.SetValue("DeviceId", DeviceId)
            End If
            rskey.Close()

        End If

        Return DeviceId
    End Function

    ''' <summary>
    ''' Runs from ProcessData once every flag is True. On initial login it starts the queue worker,
    ''' opens the main menu, saves the offline-login row and hides the login form. Otherwise it only
    ''' unlocks UtilMenu.
    ''' </summary>
    Private Sub ShowMainMenu()
        If bInitialLogin Then
            System.Threading.Thread.Sleep(500)
            StartQueueThread()
            Dim d As New DisplayMainMenu(AddressOf MainMenu)
            ' BeginInvoke queues MainMenu on the login form's UI thread and returns at once, so
            ' this thread keeps going while the menu runs.
            frmLogin.BeginInvoke(d)

            Try
                ' lastuser keeps at most one row: it is emptied before each insert. Single quotes
                ' in the road are doubled to form a valid SQL literal.
                Dim str As String = "Delete From lastuser"
                clsmobileio.ExecuteGenericSQL(str)
                str = String.Format("Insert Into lastuser (userid, userpwd, clientroad) Values ('{0}',  '{1}',  '{2}')", Hash(UserName), Hash(UserPWD), Replace(My.Settings.road, "'", "''"))
                clsmobileio.ExecuteGenericSQL(str)
            Catch ex As Exception
            End Try

            System.Threading.Thread.Sleep(1000)
            HideLogin()
        Else
            UpdateControlsonUtilMenu(False)
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. After ShowNext returns, the menu form is disposed and the login form
    ''' is shown again for the next session.
    ''' </summary>
    Private Sub MainMenu()
        Dim frm As New MainMenu
        ShowNext(frm)
        If frm IsNot Nothing Then
            frm.Dispose()
        End If
        StartApplication()
    End Sub

    ''' <summary>
    ''' Handles one server reply under messagesLock. Each section checks for its own element under
    ''' msg, so one reply may trigger several. A reply whose queue row is already received skips the
    ''' table updates but still sets its completion flag. Any exception, such as malformed XML or a
    ''' missing attribute, drops the whole reply silently.
    ''' </summary>
    Private Sub ProcessData(ByVal psData As String)
        Dim bDuplicateMessage As Boolean
        Dim objDoc As System.Xml.XmlDocument
        Dim oListNodes As System.Xml.XmlNodeList
        Dim oNode As System.Xml.XmlNode
        Dim bCancel As Boolean
        Dim sRoad As String
        Dim frmCur As Form

        SyncLock messagesLock
            Try
                bDuplicateMessage = False
                objDoc = New System.Xml.XmlDocument
                objDoc.LoadXml(psData)

                ' Order matters: CheckMessageProcessed must read Received before UpdateQueue sets
                ' it. For example, mid 42 with Received 0 is new and then marked 1, so a resend of
                ' 42 reads 1 and counts as a duplicate. With several msg nodes, the last one
                ' decides.
                oListNodes = objDoc.SelectNodes("msg")
                For Each oNode In oListNodes

                    ' The mid text is converted implicitly to Integer; a non-numeric value throws
                    ' and the reply is dropped.
                    bDuplicateMessage = CheckMessageProcessed(oNode.Attributes.GetNamedItem("mid").Value)
                    UpdateQueue(oNode.Attributes.GetNamedItem("mid").Value)
                Next

                oListNodes = objDoc.SelectNodes("msg/login")
                For Each oNode In oListNodes
                    ' On the first login the reply starts the road request. On a later login it
                    ' interrupts the queue worker, which then resends unreceived messages at once.
                    If oNode.InnerText.Equals("Successful") Then
                        Comm.SessionId = oNode.ParentNode.Attributes.GetNamedItem("sid").Value
                        If bInitialLogin Then
                            ShowMessageonLogin("Getting the list of available roads. Please wait...")
                            GetRoads()
                        Else
                            If Not mThread Is Nothing Then
                                mThread.Interrupt()
                            End If
                        End If
                    End If
                Next

                oListNodes = objDoc.SelectNodes("msg/listroads/road")
                ' One road is stored directly. Several roads open SelectRoad through
                ' frmLogin.Invoke, which blocks this thread until ShowNext returns on the UI
                ' thread. frmWindow is saved before and restored after, so the earlier message
                ' window stays the target.
                If oListNodes.Count > 0 AndAlso Not bDuplicateMessage Then
                    sRoad = My.Settings.road
                    bCancel = False
                    miUserRoadsCount = oListNodes.Count
                    Select Case miUserRoadsCount
                        Case 1
                            My.Settings.road = oListNodes.Item(0).Attributes.GetNamedItem("name").Value.Trim
                            My.Settings.roadname = oListNodes.Item(0).InnerText.Trim
                            My.Settings.Save()
                        Case Else
                            Dim oCurFrm As New SelectRoad
                            oCurFrm.sRoadXML = psData
                            oCurFrm.MenuButton1.Visible = Not bInitialLogin
                            frmCur = frmWindow

                            frmLogin.Invoke(New MethodInvoker(Sub() ShowNext(oCurFrm)))
                            frmWindow = frmCur
                            bCancel = oCurFrm.bCancel
                    End Select
                    ' Cancelling road choice on first login restarts the whole sequence.
                    ' DisconnectFromServer clears bInitialLogin and may clear mbReconnect, so both
                    ' are set back before reconnecting and showing the login form.
                    If bInitialLogin And bCancel Then
                        DisconnectFromServer()
                        bInitialLogin = True
                        mbReconnect = True
                        ConnectToServer()
                        StartApplication()
                    Else
                        ' If the road is unchanged, the local master tables are kept and their
                        ' flags set. Road settings are fetched only on an initial login with a
                        ' live connection; otherwise bRoadSettings is set True and nothing is
                        ' requested.
                        If My.Settings.road = sRoad Then
                            bBadOrderCodes = True
                            bStations = True
                            bTracks = True
                            bChargeCodes = True
                            If bInitialLogin AndAlso Not Comm Is Nothing AndAlso Comm.Connected Then
                                bRoadSettings = False
                            Else
                                bRoadSettings = True
                            End If
                        Else
                            ' 4 + 8 + 1 + 2 = 15 sets every bit. A new road therefore clears
                            ' trains and inventory and requests all four master files plus road
                            ' settings.
                            UpdateMasterFiles(My.Settings.road.Trim, MasterFileIndicator.BadOrderCodes + MasterFileIndicator.ChargeCodes + MasterFileIndicator.Stations + MasterFileIndicator.Tracks, True)
                            bRoadSettings = False
                        End If

                        If Not bRoadSettings Then
                            GetRoadSettings(My.Settings.road.Trim)
                        End If
                    End If
                End If

                oListNodes = objDoc.SelectNodes("msg/listchargecodes")
                ' Count = 1 means the section is present. The flag is set even for an empty list
                ' or a duplicate, so an empty reply still ends the wait. The update method
                ' receives the whole reply text.
                If oListNodes.Count = 1 Then
                    If Not bDuplicateMessage Then
                        ShowMessage("Updating Charge Codes. Please wait...")
                        oListNodes = objDoc.SelectNodes("msg/listchargecodes/chargecode")
                        If oListNodes.Count > 0 Then
                            clsmobileio.UpdateChargeCodes(psData)
                        End If
                    End If
                    bChargeCodes = True
                End If

                oListNodes = objDoc.SelectNodes("msg/listbadorders")
                If oListNodes.Count = 1 Then
                    If Not bDuplicateMessage Then
                        ShowMessage("Updating Bad Order Codes. Please wait...")
                        oListNodes = objDoc.SelectNodes("msg/listbadorders/badorder")
                        If oListNodes.Count > 0 Then
                            clsmobileio.UpdateBadOrderCodes(psData)
                        End If
                    End If
                    bBadOrderCodes = True
                End If

                oListNodes = objDoc.SelectNodes("msg/liststations")
                If oListNodes.Count = 1 Then
                    If Not bDuplicateMessage Then
                        ShowMessage("Updating Stations. Please wait...")
                        oListNodes = objDoc.SelectNodes("msg/liststations/station")
                        If oListNodes.Count > 0 Then
                            clsmobileio.UpdateStations(psData)
                        End If
                    End If
                    bStations = True
                End If

                oListNodes = objDoc.SelectNodes("msg/listtracks")
                If oListNodes.Count = 1 Then
                    If Not bDuplicateMessage Then
                        ShowMessage("Updating Tracks. Please wait...")
                        oListNodes = objDoc.SelectNodes("msg/listtracks/track")
                        If oListNodes.Count > 0 Then
                            clsmobileio.UpdateTracks(psData)
                        End If
                    End If
                    bTracks = True
                End If

                oListNodes = objDoc.SelectNodes("msg/listinventory")
                ' Unlike the master files, this reply also unlocks UtilMenu after the inventory
                ' request.
                If oListNodes.Count = 1 Then
                    If Not bDuplicateMessage Then
                        ShowMessage("Updating Inventory. Please wait...")
                        oListNodes = objDoc.SelectNodes("msg/listinventory/station")
                        If oListNodes.Count > 0 Then
                            clsmobileio.UpdateInventory(psData, msInvStationList)
                        End If
                    End If
                    bUpdateInventory = True
                    UpdateControlsonUtilMenu(False)
                End If


                ' The status text is cleared after the headers are handled, even for a duplicate.
                oListNodes = objDoc.SelectNodes("msg/listtrainheaders")
                If oListNodes.Count = 1 Then
                    If Not bDuplicateMessage Then
                        ShowMessage("Updating Train List. Please wait...")
                        oListNodes = objDoc.SelectNodes("msg/listtrainheaders/train")
                        If oListNodes.Count > 0 Then
                            clsmobileio.UpdateTrainHeader(psData)
                        End If
                    End If
                    ShowMessage(String.Empty)
                End If

                ' No row-count check here, so UpdateTrainDetails runs even when the reply lists no
                ' trains.
                oListNodes = objDoc.SelectNodes("msg/listtraindetails")
                If oListNodes.Count = 1 Then

                    If Not bDuplicateMessage Then
                        ShowMessage("Updating Consist for selected Trains. Please wait...")
                        oListNodes = objDoc.SelectNodes("msg/listtraindetails/train")
                        clsmobileio.UpdateTrainDetails(psData)
                    End If
                    UpdateControlsonUtilMenu(False)
                End If

                oListNodes = objDoc.SelectNodes("msg/listuserroadsettings")
                ' This section is applied even for a duplicate. Absent menu-access elements
                ' default to 0 and an absent employee id to empty, then the settings are saved.
                If oListNodes.Count = 1 Then
                    'Set Locale
                    oListNodes = objDoc.SelectNodes("msg/listuserroadsettings/language")
                    If oListNodes.Count > 0 Then
                        My.Settings.Culture = oListNodes.Item(0).InnerText.Trim
                    End If

                    oListNodes = objDoc.SelectNodes("msg/listuserroadsettings/bargeind")
                    If oListNodes.Count > 0 Then
                        My.Settings.bargeind = oListNodes.Item(0).InnerText.Trim
                    End If

                    oListNodes = objDoc.SelectNodes("msg/listuserroadsettings/blockswitch")
                    If oListNodes.Count > 0 Then
                        My.Settings.BlockSwitch = oListNodes.Item(0).InnerText.Trim
                    End If

                    oListNodes = objDoc.SelectNodes("msg/listuserroadsettings/securitylevel")
                    If oListNodes.Count > 0 Then
                        My.Settings.SecurityLevel = oListNodes.Item(0).InnerText.Trim
                    End If

                    oListNodes = objDoc.SelectNodes("msg/listuserroadsettings/inventorymenuaccess")
                    If oListNodes.Count > 0 Then
                        My.Settings.InventoryMenuAccess = oListNodes.Item(0).InnerText.Trim
                    Else
                        My.Settings.InventoryMenuAccess = 0
                    End If

                    oListNodes = objDoc.SelectNodes("msg/listuserroadsettings/trainmenuaccess")
                    If oListNodes.Count > 0 Then
                        My.Settings.TrainMenuAccess = oListNodes.Item(0).InnerText.Trim
                    Else
                        My.Settings.TrainMenuAccess = 0
                    End If


                    oListNodes = objDoc.SelectNodes("msg/listuserroadsettings/employeeid")
                    If oListNodes.Count > 0 Then
                        My.Settings.EmployeeID = oListNodes.Item(0).InnerText.Trim
                        EmployeeId1 = oListNodes.Item(0).InnerText.Trim
                    Else
                        My.Settings.EmployeeID = String.Empty
                    End If

                    My.Settings.Save()
                End If

                oListNodes = objDoc.SelectNodes("msg/listroadsettings")
                ' Missing elements fall back to LastMove "0", InventoryRefreshInd "N" and both
                ' hour values "0". This reply then triggers the user-road-settings request at its
                ' end.
                If oListNodes.Count = 1 Then

                    ShowMessage("Updating road settings. Please wait...")

                    oListNodes = objDoc.SelectNodes("msg/listroadsettings/lastmove")
                    If oListNodes.Count > 0 Then
                        My.Settings.LastMove = oListNodes.Item(0).InnerText.Trim
                    Else
                        My.Settings.LastMove = "0"
                    End If

                    oListNodes = objDoc.SelectNodes("msg/listroadsettings/inventoryrefreshind")
                    If oListNodes.Count > 0 Then
                        My.Settings.InventoryRefreshInd = oListNodes.Item(0).InnerText.Trim
                        ' The value "y" or " Y " counts as "Y". If the local inventory check
                        ' returns False, bUpdateInventory turns False, so the main menu waits for
                        ' the listinventory reply as well.
                        If oListNodes.Item(0).InnerText.ToUpper.Trim = "Y" Then
                            If Not clsmobileio.CheckInventory Then
                                bUpdateInventory = False
                                GetInventory(My.Settings.road.Trim, String.Empty)
                            End If
                        End If
                    Else
                        My.Settings.InventoryRefreshInd = "N"
                    End If

                    oListNodes = objDoc.SelectNodes("msg/listroadsettings/inventoryupdatehours")
                    If oListNodes.Count > 0 Then
                        My.Settings.InventoryUpdateHours = oListNodes.Item(0).InnerText.Trim
                    Else
                        My.Settings.InventoryUpdateHours = "0"
                    End If

                    oListNodes = objDoc.SelectNodes("msg/listroadsettings/timeadjustmenthours")
                    If oListNodes.Count > 0 Then
                        My.Settings.TimeAdjustmentHours = oListNodes.Item(0).InnerText.Trim
                    Else
                        My.Settings.TimeAdjustmentHours = "0"
                    End If

                    oListNodes = objDoc.SelectNodes("msg/listroadsettings/reporttypedefaults")
                    If oListNodes.Count > 0 Then
                        clsmobileio.UpdateReportDefaults(psData)
                    End If

                    oListNodes = objDoc.SelectNodes("msg/listroadsettings/reports")
                    If oListNodes.Count > 0 Then
                        clsmobileio.UpdateReports(psData)
                    End If

                    oListNodes = objDoc.SelectNodes("msg/listroadsettings/printqueues")
                    If oListNodes.Count > 0 Then
                        clsmobileio.UpdatePrinters(psData)
                    End If
                    oListNodes = objDoc.SelectNodes("msg/listroadsettings/trackemployeeid")
                    If oListNodes.Count > 0 Then
                        ' Compares the text with the number 1, which converts the text to a
                        ' number. "1" gives True and "0" gives False, while non-numeric text
                        ' throws and drops the reply.
                        My.Settings.TrackEmployeeID = oListNodes.Item(0).InnerText.Trim = 1
                    Else
                        My.Settings.TrackEmployeeID = False
                    End If

                    ' The employee ids are reset on every road-settings reply. UpdateEmployees
                    ' gets an empty string when tracking is off or the reply has no employees
                    ' element.
                    EmployeeId1 = String.Empty
                    EmployeeId2 = String.Empty
                    EmployeeId3 = String.Empty

                    If My.Settings.TrackEmployeeID Then
                        oListNodes = objDoc.SelectNodes("msg/listroadsettings/employees")
                        If oListNodes.Count > 0 Then
                            clsmobileio.UpdateEmployees(psData)
                        Else
                            clsmobileio.UpdateEmployees(String.Empty)
                        End If
                    Else
                        clsmobileio.UpdateEmployees(String.Empty)
                    End If

                    My.Settings.Save()

                    ' Set before the user-road-settings request, so the main menu can open without
                    ' waiting for that reply.
                    bRoadSettings = True
                    GetUserRoadSettings(My.Settings.road.Trim)
                End If

                ' Only the four master flags are reset; bRoadSettings and bUpdateInventory stay
                ' True. For example, a later UpdateMasterFiles for Stations alone leaves three
                ' flags True. Its liststations reply completes the set, and ShowMainMenu then
                ' unlocks UtilMenu.
                If bChargeCodes AndAlso bBadOrderCodes AndAlso bStations AndAlso bTracks AndAlso bRoadSettings AndAlso bUpdateInventory Then
                    bChargeCodes = False
                    bBadOrderCodes = False
                    bStations = False
                    bTracks = False
                    ShowMainMenu()
                End If
                ' Exit Sub leaves both the Try and the SyncLock, and the lock is released either
                ' way.
                Exit Sub
            Catch ex As Exception
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs on mReconnectThread after a failure. It drops the old Comm, then tries another untried
    ''' address at once. When every address is marked 1, for example both of two addresses, it
    ''' resets the marks and waits mnWaitTime (60 s) first.
    ''' </summary>
    Private Sub Reconnect()
        Dim i As Integer
        Try
            If Comm IsNot Nothing Then
                Comm.Disconnect()
                Comm = Nothing
            End If
            If Not htServerAddress.ContainsValue(0) Then
                For i = 0 To htServerAddress.Count - 1
                    htServerAddress(ServerAddress(i)) = 0
                Next
                System.Threading.Thread.Sleep(mnWaitTime)
            End If
            ' Cleared before connecting, so Comm_OnConnected finds no reconnect thread to abort
            ' and join if it runs while this thread is still connecting.
            mReconnectThread = Nothing
            StartServerConnection()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Connects only when no Comm exists; the True/False result is not used.
    ''' </summary>
    Private Sub StartServerConnection()
        If Comm Is Nothing Then
            ConnectToServer()
        End If
    End Sub

    ''' <summary>
    ''' Closes and disposes the form on its own UI thread.
    ''' </summary>
    Private Sub CloseForm(ByVal frm As Form)
        If frm.InvokeRequired Then
            Dim d As New DisposeForm(AddressOf CloseForm)
            frm.Invoke(d, New Object() {frm})
        Else
            frm.Close()
            frm.Dispose()
        End If
    End Sub

    '*** Master Files ***
    Public Sub GetRoads()
        SendMessage("<listroads />")
    End Sub

    Public Sub GetStations(ByVal psRoadName As String)
        ' Each request empties its local table first, so the reply's update fills an empty table.
        ' If no reply comes, the table stays empty.
        clsmobileio.ExecuteGenericSQL("Delete From Stations")
        SendMessage(String.Format("<liststations road='{0}'/>", psRoadName))
    End Sub

    Public Sub GetTracks(ByVal psRoadName As String)
        clsmobileio.ExecuteGenericSQL("Delete From Tracks")
        SendMessage(String.Format("<listtracks road='{0}'/>", psRoadName))
    End Sub

    Public Sub GetBadOrderCodes(ByVal psRoadName As String)
        clsmobileio.ExecuteGenericSQL("Delete From BadOrderCodes")
        SendMessage(String.Format("<listbadorders road='{0}'/>", psRoadName))
    End Sub

    Public Sub GetChargeCodes(ByVal psRoadName As String)
        clsmobileio.ExecuteGenericSQL("Delete From ChargeCodes")
        SendMessage(String.Format("<listchargecodes road='{0}'/>", psRoadName))
    End Sub

    ''' <summary>
    ''' A blank psStations requests the whole road and empties Inventory. Otherwise only the listed
    ''' stations are deleted and requested. Both requests pass the saved LastMove value.
    ''' </summary>
    Public Sub GetInventory(ByVal psRoadName As String, ByVal psStations As String)
        If Not bInitialLogin Then UpdateControlsonUtilMenu(True)
        If psStations.Trim.Length = 0 Then
            ShowMessage("Getting Inventory for all stations. Please wait...")
            clsmobileio.ExecuteGenericSQL("Delete From Inventory")
            SendMessage(String.Format("<listinventory road='{0}' lastmove='{1}'/>", psRoadName, My.Settings.LastMove))
        Else
            ShowMessage("Getting Inventory for selected stations. Please wait...")

            ' For psStations "A,O'B", quotes are doubled first and commas then become "','". The
            ' result is In ('A','O''B'), while the request itself carries the raw list.
            clsmobileio.ExecuteGenericSQL(String.Format("Delete From Inventory Where StationId In ('{0}')", psStations.Replace("'", "''").Replace(",", "','")))
            SendMessage(String.Format("<listinventory road='{0}' stations='{1}' lastmove='{2}'/>", psRoadName, psStations, My.Settings.LastMove))
        End If
    End Sub

    Public Sub GetTrains(ByVal psRoadName As String)
        clsmobileio.ExecuteGenericSQL("Delete From TrainDetail")
        clsmobileio.ExecuteGenericSQL("Delete From TrainHeader")
        SendMessage(String.Format("<listtrainheaders road='{0}'/>", psRoadName))
    End Sub

    ''' <summary>
    ''' psTrainNbrs goes into In (...) unchanged, so it must already be a valid SQL list such as
    ''' "101,102".
    ''' </summary>
    Public Sub GetTrainDetails(ByVal psRoadName As String, ByVal psTrainNbrs As String)
        If Not bInitialLogin Then UpdateControlsonUtilMenu(True)
        ShowMessage("Getting Consist for selected Trains. Please wait...")
        clsmobileio.ExecuteGenericSQL(String.Format("Delete From TrainDetail Where HeaderId In (Select HeaderId From TrainHeader Where TrainControlNBr In ({0}))", psTrainNbrs))
        SendMessage(String.Format("<listtraindetails road='{0}' cntrl='{1}'/>", psRoadName, psTrainNbrs))
    End Sub

    Public Sub GetUserRoadSettings(ByVal psRoadName As String)
        SendMessage(String.Format("<listuserroadsettings road='{0}'/>", psRoadName))
    End Sub

    ''' <summary>
    ''' ProcessData sets bRoadSettings when this reply arrives and then requests user road settings.
    ''' </summary>
    Public Sub GetRoadSettings(ByVal psRoadName As String)
        ShowMessage("Getting road settings. Please wait...")
        SendMessage(String.Format("<listroadsettings road='{0}'/>", psRoadName))
    End Sub

    ''' <summary>
    ''' Only requested files keep their flags False, so ProcessData waits for just those replies.
    ''' For example, piIndicator 5 is Stations + BadOrderCodes: two requests are sent and Tracks and
    ''' ChargeCodes are marked done. pbChangeRoad also clears the train and inventory tables.
    ''' </summary>
    Public Sub UpdateMasterFiles(ByVal psRoadName As String, ByVal piIndicator As Integer, Optional ByVal pbChangeRoad As Boolean = True)
        If Not bInitialLogin Then UpdateControlsonUtilMenu(True)

        ShowMessage("Updating Master Files. Please wait...")
        If pbChangeRoad Then
            clsmobileio.ExecuteGenericSQL("Delete From TrainDetail")
            clsmobileio.ExecuteGenericSQL("Delete From TrainHeader")
            clsmobileio.ExecuteGenericSQL("Delete From Inventory")
        End If

        bStations = True
        bTracks = True
        bBadOrderCodes = True
        bChargeCodes = True

        If (piIndicator And MasterFileIndicator.Stations) = MasterFileIndicator.Stations Then
            bStations = False
            GetStations(psRoadName)
        End If

        If (piIndicator And MasterFileIndicator.Tracks) = MasterFileIndicator.Tracks Then
            bTracks = False
            GetTracks(psRoadName)
        End If

        If (piIndicator And MasterFileIndicator.BadOrderCodes) = MasterFileIndicator.BadOrderCodes Then
            bBadOrderCodes = False
            GetBadOrderCodes(psRoadName)
        End If

        If (piIndicator And MasterFileIndicator.ChargeCodes) = MasterFileIndicator.ChargeCodes Then
            bChargeCodes = False
            GetChargeCodes(psRoadName)
        End If
    End Sub

    ''' <summary>
    ''' Inserts a row with Received 0 and returns its identity, which is sent as the message id. The
    ''' time uses the sortable pattern yyyy-MM-dd HH:mm:ss, so GetDataFromQueue can compare it as
    ''' text.
    ''' </summary>
    Private Function AddToQueue(ByVal psData As String) As Integer
        Dim str As String
        str = String.Format("Insert Into MsgQueue (msgData, SentDateTime, Received) Values ('{0}', '{1}', 0)", psData.Replace("'", "''"), Format(Date.Now, "yyyy-MM-dd HH:mm:ss"))
        Return (clsmobileio.InsertSQLReturnIdentity(str))
    End Function

    ''' <summary>
    ''' Removes rows older than 30 days. FunctionDetail is pruned before FunctionHeader because its
    ''' rows are found through header CreatedDateTime.
    ''' </summary>
    Private Sub DeleteFromQueue()
        Try
            clsmobileio.ExecuteGenericSQL("Delete From MsgQueue Where SentDateTime < DateAdd(d, -30, GetDate())")
            clsmobileio.ExecuteGenericSQL("Delete From FunctionDetail Where FunctionId In (Select FunctionId From FunctionHeader Where CreatedDateTime < DateAdd(d, -30, GetDate()))")
            clsmobileio.ExecuteGenericSQL("Delete From FunctionHeader Where CreatedDateTime < DateAdd(d, -30, GetDate())")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ids of 0 or less, used for login and the offline road list, are ignored. With bCheckList, an
    ''' acknowledgement marks only non-list messages as received. A list request such as
    ''' "&lt;liststations road='X'/&gt;" stays unreceived until ProcessData gets its data, so the
    ''' worker can resend it.
    ''' </summary>
    Private Sub UpdateQueue(ByVal pid As Integer, Optional ByVal bCheckList As Boolean = False)
        If pid > 0 Then
            Try
                Dim str As String = String.Format("Update MsgQueue Set Received = 1 Where msgId = {0}", pid)
                If bCheckList Then
                    str &= " And msgData Not Like '<list%'"
                End If
                clsmobileio.ExecuteGenericSQL(str)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The check and the start happen under mMutex, so at most one worker starts. A new thread is
    ''' created only while mThreadStart is Nothing, which DisconnectFromServer restores.
    ''' </summary>
    Private Function StartQueueThread() As Boolean
        mMutex.WaitOne()
        If mnWorking = 0 And mbStop Then
            mbStop = False
            If mThreadStart Is Nothing Then
                mThreadStart = AddressOf ProcessQueuedMessages
                mThread = New Threading.Thread(mThreadStart)
                mThread.Start()
            End If
        End If
        mMutex.ReleaseMutex()
    End Function

    ''' <summary>
    ''' Once a minute while connected, it resends every unreceived message older than mnMinutes.
    ''' Each send goes through a delegate on another thread, spaced 5 s apart.
    ''' </summary>
    Private Sub ProcessQueuedMessages()
        Dim dr As System.Data.SqlServerCe.SqlCeDataReader

        mMutex.WaitOne()
        mnWorking = 1
        mMutex.ReleaseMutex()

        Do While mbStop = False
            Try
                If Comm IsNot Nothing Then
                    If Comm.Connected Then
                        dr = GetDataFromQueue()
                        Do While dr.Read
                            Dim d As New SendMessageToServer(AddressOf SendQueuedMessage)
                            d.BeginInvoke(dr("msgId"), dr("msgData"), Nothing, Nothing)
                            Threading.Thread.Sleep(5000)
                        Loop
                        dr.Dispose()
                        ' After a complete pass, the age threshold goes back to 5 minutes.
                        mnMinutes = 5
                    End If
                End If
                Threading.Thread.Sleep(mnWaitTime)

            Catch ex As System.Threading.ThreadAbortException
            Catch ex As System.Threading.ThreadInterruptedException
                ' An Interrupt from a successful re-login wakes the sleep early. With the
                ' threshold at 0, the next pass resends every unreceived message regardless of
                ' age.
                mnMinutes = 0
            Catch ex As Exception
                ' Any other error, such as a database failure, waits one interval before the next
                ' pass.
                Threading.Thread.Sleep(mnWaitTime)
            End Try
        Loop

        ' Reached only when mbStop turns False to True without Abort, because an aborted worker
        ' exits through the rethrown ThreadAbortException.
        mMutex.WaitOne()
        mnWorking = 0
        mMutex.ReleaseMutex()
    End Sub

    Private Function GetDataFromQueue() As System.Data.SqlServerCe.SqlCeDataReader
        ' The cutoff is now minus mnMinutes. At 10:20:00 with 5 it is '… 10:15:00', so a row sent
        ' at 10:17 waits for a later pass; with 0 the cutoff is the current time.
        Return (clsmobileio.GetGenericDataReader(String.Format("Select msgId, msgData from MsgQueue Where Received = 0 And SentDateTime < '{0}'", Format(Date.Now.AddMinutes(-mnMinutes), "yyyy-MM-dd HH:mm:ss"))))
    End Function

    Private Sub SendQueuedMessage(ByVal pid As Integer, ByVal psData As String)
        ' The original row id is reused, so the acknowledgement or error matches the same MsgQueue
        ' row.
        Comm.SendData(pid, psData)
    End Sub

    ''' <summary>
    ''' Returns True only when a row with this id exists and is marked received. Id 0 always gives
    ''' False.
    ''' </summary>
    Private Function CheckMessageProcessed(ByVal pid As Integer) As Boolean
        Dim bRet As Boolean = False
        If pid > 0 Then
            clsmobileio.ReturnSingleValue(String.Format("Select Received From MsgQueue Where msgId = {0}", pid), bRet)
        End If
        Return bRet
    End Function

    '******************
    '**** Comm Events ****
    '******************

    Private Sub Comm_OnConnected(ByVal connected As Boolean) Handles Comm.OnConnected
        Dim i As Integer
        ' On connect it clears the session, stops any reconnect thread and resets every address
        ' mark for the next outage. On first login the user signs in through the form. After a
        ' lost connection the stored credentials are sent again at once.
        If connected Then
            ShowConnectionStatusonLogin("Connected")
            SetConnectionStatus("Connected")
            Comm.SessionId = String.Empty
            If mReconnectThread IsNot Nothing Then
                mReconnectThread.Abort()
                mReconnectThread.Join()
                mReconnectThread = Nothing
            End If
            For i = 0 To htServerAddress.Count - 1
                htServerAddress(ServerAddress(i)) = 0
            Next
            If bInitialLogin Then
                ShowMessageonLogin(String.Empty)
            Else
                SendMessage(String.Format("<login uid='{0}' pwd='{1}' ver='{2}' host='{3}' />", EncodeForXml(UserName), EncodeForXml(UserPWD), Application.ProductVersion.Trim, HostName))
            End If
        Else

            ' The user is told only when no address is left untried, once per full round. With
            ' three addresses, the first two failures stay silent.
            If Not htServerAddress.ContainsValue(0) Then
                If bInitialLogin Then
                    ShowMessageonLogin("Unable to connect to the server.")
                    frmLogin.Invoke(New MethodInvoker(Sub() GenericMsgOK(String.Format("Connection is currently unavailable. You can continue to work with the most recent data.{1}{1}{0} will automatically attempt to re-connect.", My.Settings.AppName, vbCrLf), String.Format("{0} Login", My.Settings.AppName))))
                End If
                ShowConnectionStatusonLogin("Disconnected")
                SetConnectionStatus("Disconnected")
            End If

            If Not mReconnectThread Is Nothing Then
                mReconnectThread.Abort()
                mReconnectThread.Join()
                mReconnectThread = Nothing
            End If

            ' Each failure replaces the reconnect thread with a new one that tries the next
            ' address.
            If mbReconnect Then
                mReconnectThread = New Threading.Thread(AddressOf Reconnect)
                mReconnectThread.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' First resets the failed message's row to unreceived so the worker will resend it. Credential
    ''' errors are shown on the login form. After the first login, every open form except the one
    ''' named LOGIN is closed as well.
    ''' </summary>
    Private Sub Comm_Error(ByVal mid As Integer, ByVal psData As String) Handles Comm.OnError
        Dim i As Integer
        clsmobileio.ExecuteGenericSQL(String.Format("Update MsgQueue Set Received = 0 Where msgId = {0}", mid))
        Try
            Select Case psData.ToLower
                Case "login credentials not provided" _
                    , "user does not exist" _
                    , "user's account is disabled" _
                    , "user's client account is disabled" _
                    , "user is not configured for this application" _
                    , "user's password is incorrect" _
                    , "user's password has expired" _
                    , "unknown error occurred while logging in" _
                    , "road does not exist for this user's client"
                    ShowMessageonLogin(psData)
                    If Not bInitialLogin Then
                        ' Iterates from the end because closing a form removes it from OpenForms
                        ' and would shift the indexes still to visit.
                        For i = Application.OpenForms.Count - 1 To 0 Step -1
                            Dim f As Form = Application.OpenForms.Item(i)
                            Select Case f.Name.ToUpper
                                Case UCase("LOGIN")
                                Case Else
                                    CloseForm(Application.OpenForms.Item(i))
                            End Select
                            f = Nothing
                        Next
                    End If
                ' These errors need no action beyond the queue reset above.
                Case "connection has not been authenticated" _
                , "invalid client/session id provided for current connection" _
                , "no messages sent by client" _
                , "invalid message structure" _
                , "multiple messages sent"
                Case "device is not registered/activated with calrorex", "user is not registered with this device's client"
                    ' The device-not-activated text is rewritten to include DeviceId before being
                    ' shown.
                    If psData.Contains("activated") Then

                        psData = String.Format("This device, {0}, is not registered/activated with CALROREX", DeviceId)
                    End If
                    ShowMessageonLogin("Please contact CALROREX Support to activate this device.")
                    frmLogin.Invoke(New MethodInvoker(Sub() MessageBox.Show(String.Format("{0}. Please contact CALROREX Support.", psData), My.Settings.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)))
                ' Drops the whole session, waits 2 s, then connects again. DisconnectFromServer
                ' has already cleared bInitialLogin.
                Case "unknown error occurred while processing message"
                    ShowMessageonLogin("An unknown error has occured while retireving data from the server. Please re-login into mCrew.")
                    DisconnectFromServer()
                    System.Threading.Thread.Sleep(2000)
                    StartServerConnection()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Comm_OnDataReceived(ByVal psData As String) Handles Comm.OnDataReceived
        ' ProcessData runs on a thread-pool thread, so the Comm event returns at once. The order
        ' in which replies are handled then depends on who takes messagesLock first, not on
        ' arrival.
        Dim d As New OnDataReceived(AddressOf ProcessData)
        d.BeginInvoke(psData, Nothing, Nothing)
    End Sub

    Private Sub Comm_OnAcknowledgement(ByVal mid As Integer) Handles Comm.OnAcknowledgementReceived
        ' The check-list flag keeps list requests unreceived until their data reply arrives.
        UpdateQueue(mid, True)
    End Sub


    ''' <summary>
    ''' On the first run of a network-deployed install, it copies the Start-menu .appref-ms file to
    ''' the desktop, overwriting any copy there. Both the company and description attributes must be
    ''' non-empty.
    ''' </summary>
    Private Sub CheckForShortcut()
        Try
            If Deployment.Application.ApplicationDeployment.IsNetworkDeployed Then
                Dim myDeployment As System.deployment.Application.ApplicationDeployment
                myDeployment = Deployment.Application.ApplicationDeployment.CurrentDeployment
                If myDeployment.IsFirstRun Then
                    Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
                    Dim sCompanyName As String = String.Empty
                    Dim sAppName As String = String.Empty
                    If Attribute.IsDefined(asm, GetType(System.Reflection.AssemblyCompanyAttribute)) Then
                        sCompanyName = CType(Attribute.GetCustomAttribute(asm, GetType(System.Reflection.AssemblyCompanyAttribute)), System.Reflection.AssemblyCompanyAttribute).Company
                    End If

                    If Attribute.IsDefined(asm, GetType(System.Reflection.AssemblyDescriptionAttribute)) Then
                        sAppName = CType(Attribute.GetCustomAttribute(asm, GetType(System.Reflection.AssemblyDescriptionAttribute)), System.Reflection.AssemblyDescriptionAttribute).Description
                    End If

                    If sCompanyName <> String.Empty AndAlso sAppName <> String.Empty Then
                        Dim sShortcut As String = String.Empty
                        ' The desktop file is named after the assembly description, for example
                        ' Desktop\<Description>.appref-ms.
                        sShortcut = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\" & sAppName & ".appref-ms"
                        Dim sTarget As String = String.Empty
                        sTarget = String.Concat(Environment.GetFolderPath(Environment.SpecialFolder.Programs), "\", sCompanyName, "\", sAppName, ".appref-ms")
                        System.IO.File.Copy(sTarget, sShortcut, True)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Queries Win32_BIOS and returns SerialNumber from the last instance found, or an empty string
    ''' when there is none.
    ''' </summary>
    Private Function GetSerialNumber() As String

        Dim mo As System.Management.ManagementObject
        Dim moc As System.Management.ManagementObjectCollection

        Dim mos As New System.Management.ManagementObjectSearcher("Select * From Win32_BIOS")
        moc = mos.Get
        Dim sn As String = String.Empty

        For Each mo In moc
            sn = mo("SerialNumber")
        Next
        Return sn
    End Function

    ''' <summary>
    ''' SHA-1 over the UTF-16 bytes of s followed by 8 characters of DataPhrase starting at index 9.
    ''' The 20-byte digest becomes 28 Base64 characters. The same input always gives the same text,
    ''' which the lastuser lookup relies on, and DataPhrase must be at least 17 characters long.
    ''' </summary>
    Private Function Hash(ByVal s As String) As String
        Dim p1 As New System.Security.Cryptography.SHA1Managed
        Dim Ue As New System.Text.UnicodeEncoding()
        Dim Sb() As Byte = Ue.GetBytes(s + My.Settings.DataPhrase.Substring(9, 8))
        Dim res As Byte() = p1.ComputeHash(Sb)
        Return (System.Convert.ToBase64String(res))
    End Function

End Module
