''' <summary>
''' Runs NorriBex from its own Sub Main (modMain.Main) on a UI thread of its own, once per test run,
''' against the back-office stand-in, and drives its screens on the threads that show them.
''' The stand-in is started here only when nothing listens on the program's server port, and is
''' stopped again when the tests end.
''' </summary>
<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

Public Class ProgramFixture
    Implements IDisposable

    Private ReadOnly standIn As Diagnostics.Process

    Public Sub New()
        ' Mono's settings provider reads the runner's config, not this assembly's, so the program's
        ' application settings (server address and port, data phrase) are taken from it here.
        Dim config As New Xml.XmlDocument
        config.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile)
        For Each setting As Xml.XmlNode In config.SelectNodes("configuration/applicationSettings/NorriBex.My.MySettings/setting")
            NorriBex.My.MySettings.Default(setting.Attributes("name").Value) = setting.SelectSingleNode("value").InnerText
        Next
        FreshDatabase()
        If Not Listening() Then
            Dim exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/BackOffice/bin/Debug/BackOffice.exe"))
            standIn = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .WorkingDirectory = Path.GetDirectoryName(exe)})
            WaitFor(AddressOf Listening)
        End If
        Dim ui As New System.Threading.Thread(AddressOf modMain.Main) With {.IsBackground = True}
        ui.SetApartmentState(System.Threading.ApartmentState.STA)
        ui.Start()
        Assert.True(WaitFor(Function() LoginScreen() IsNot Nothing AndAlso Read(LoginScreen(), Function() LoginScreen.lblConnectionStatus.Text) = "Connected"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes the program's screens and stops its queue and reconnect threads, so the test
        ' process can end; the Login screen stays for any later test that reports to it.
        If LoginScreen() IsNot Nothing Then BackToLogin()
        DisconnectFromServer()
        If standIn IsNot Nothing Then standIn.Kill()
    End Sub

    Private Shared Function Listening() As Boolean
        Try
            Using c As New System.Net.Sockets.TcpClient("127.0.0.1", CInt(NorriBex.My.MySettings.Default.ServerPort))
                Return True
            End Using
        Catch ex As System.Net.Sockets.SocketException
            Return False
        End Try
    End Function

End Class

Friend Module ProgramHarness

    ''' <summary>The screens the program shows now, newest last.</summary>
    Friend Function Screens() As List(Of Form)
        Dim list As New List(Of Form)
        For i As Integer = 0 To 20
            Try
                list.Clear()
                For Each f As Form In Application.OpenForms
                    If Not f.IsDisposed AndAlso Not list.Contains(f) Then list.Add(f)
                Next
                Exit For
            Catch ex As InvalidOperationException
                ' Another screen opened or closed meanwhile; read the list again.
            End Try
        Next
        Return list
    End Function

    ''' <summary>The newest visible screen of type T, or Nothing.</summary>
    Friend Function Screen(Of T As Form)() As T
        Dim found As T = Nothing
        For Each f As Form In Screens()
            If TypeOf f Is T AndAlso f.Visible Then found = DirectCast(f, T)
        Next
        Return found
    End Function

    Friend Function LoginScreen() As Login
        For Each f As Form In Screens()
            If TypeOf f Is Login Then Return DirectCast(f, Login)
        Next
        Return Nothing
    End Function

    ''' <summary>Waits until the screen of type T is shown and loaded, and returns it.</summary>
    Friend Function WaitScreen(Of T As Form)(Optional ByVal seconds As Integer = 20) As T
        Assert.True(WaitFor(Function() Screen(Of T)() IsNot Nothing AndAlso Loaded(Screen(Of T)()), seconds), GetType(T).Name & " not shown" & State())
        Return Screen(Of T)()
    End Function

    ''' <summary>The screens and the connection, for a failure message.</summary>
    Friend Function State() As String
        Dim t As String = ""
        For Each f As Form In Screens()
            t &= String.Format(" [{0} v={1} e={2}]", f.Name, f.Visible, f.Enabled)
        Next
        Return t & String.Format(" connected={0} initial login={1} login info={2}", Comm IsNot Nothing AndAlso Comm.Connected, bInitialLogin, LoginScreen.lblInfo.Text)
    End Function

    Friend Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do
            If condition() Then Return True
            System.Threading.Thread.Sleep(100)
        Loop While Date.Now < until
        Return condition()
    End Function

    ''' <summary>Runs on the screen's own thread and waits for it.</summary>
    Friend Sub OnUi(ByVal c As Control, ByVal action As Action)
        c.Invoke(action)
    End Sub

    Friend Function Read(Of T)(ByVal c As Control, ByVal value As Func(Of T)) As T
        Return DirectCast(c.Invoke(value), T)
    End Function

    ''' <summary>Runs on the screen's own thread without waiting: for taps that open a modal screen.</summary>
    Friend Sub Tap(ByVal c As Control, ByVal action As Action)
        c.BeginInvoke(action)
    End Sub

    ''' <summary>A tap on a grid cell: raises the grid's CellClick as the mouse does.</summary>
    Friend Sub TapCell(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer)
        Tap(grid, Sub() GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, New Object() {New DataGridViewCellEventArgs(column, row)}))
    End Sub

    ''' <summary>Taps the grid row whose cell in the given column reads text.</summary>
    Friend Sub TapRow(ByVal grid As DataGridView, ByVal text As String, Optional ByVal column As Integer = 0)
        Dim row As Integer = Read(grid, Function()
                                            For i As Integer = 0 To grid.RowCount - 1
                                                If CStr(grid.Item(column, i).Value).Trim = text Then Return i
                                            Next
                                            Return -1
                                        End Function)
        Assert.True(row >= 0, text & " not in the grid")
        TapCell(grid, column, row)
    End Sub

    ''' <summary>Closes every screen but Login, newest first, as Back and Logout do.</summary>
    Friend Sub BackToLogin()
        For i As Integer = 0 To 20
            Dim top As Form = Nothing
            For Each f As Form In Screens()
                If Not TypeOf f Is Login AndAlso f.Visible AndAlso f.Enabled Then top = f
            Next
            If top Is Nothing Then Exit For
            Tap(top, Sub() top.Close())
            WaitFor(Function() top.IsDisposed OrElse Not top.Visible, 5)
        Next
        Assert.True(WaitFor(Function() Read(LoginScreen(), Function() LoginScreen.Visible AndAlso LoginScreen.btnLogin.Enabled)))
        Assert.True(WaitFor(Function() Comm IsNot Nothing AndAlso Comm.Connected), "not connected")
    End Sub

    ''' <summary>Types the user and password on Login and taps Login.</summary>
    Friend Sub TypeLogin(ByVal user As String, ByVal password As String)
        Dim login As Login = LoginScreen()
        Tap(login, Sub()
                       login.txtuserid.Text = user
                       login.txtpassword.Text = password
                       login.btnLogin.PerformClick()
                   End Sub)
    End Sub

    ''' <summary>Logs in from Login and returns the Main Menu it opens.</summary>
    Friend Function LogIn(ByVal user As String, ByVal password As String) As MainMenu
        TypeLogin(user, password)
        Return WaitMainMenu()
    End Function

    ''' <summary>The Main Menu of a login, once the login has hidden the Login screen.</summary>
    Friend Function WaitMainMenu() As MainMenu
        Dim menu As MainMenu = WaitScreen(Of MainMenu)()
        Assert.True(WaitFor(Function() Not LoginScreen.Visible))
        Return menu
    End Function

    ''' <summary>A fresh device: an empty local database and no road chosen yet, at the Login screen.</summary>
    Friend Sub FreshDevice()
        BackToLogin()
        FreshDatabase()
        NorriBex.My.MySettings.Default.road = String.Empty
        NorriBex.My.MySettings.Default.roadname = String.Empty
    End Sub

    ''' <summary>Main Menu "Utilities", as crew1 logged in on a fresh device.</summary>
    Friend Function OpenUtilities() As UtilMenu
        FreshDevice()
        Dim menu As MainMenu = LogIn("crew1", "crew1pw")
        Tap(menu, Sub() menu.btnUtilities.PerformClick())
        Dim util As UtilMenu = WaitScreen(Of UtilMenu)()
        Assert.True(WaitFor(Function() Read(util, Function() util.lblConnectionStatus.Text) = "Connected"))
        Return util
    End Function

    ''' <summary>Waits for the generic message box and taps its OK, returning its text.</summary>
    Friend Function AcceptMessage() As String
        Dim box As frmGenericMsgBox = WaitScreen(Of frmGenericMsgBox)()
        Dim text As String = Read(box, Function() box.txtMsg.Text)
        Tap(box, Sub() box.btnOK.PerformClick())
        Return text
    End Function

    ''' <summary>Writes test data, the values given as parameters @p0, @p1, ...</summary>
    Friend Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Using cn As New System.Data.SqlServerCe.SqlCeConnection(NorriBex.My.MySettings.Default.DBConn), cmd As System.Data.SqlServerCe.SqlCeCommand = cn.CreateCommand()
            cmd.CommandText = sql
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@p" & i, SqlDbType.NVarChar) With {.Value = values(i)})
            Next
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

End Module
