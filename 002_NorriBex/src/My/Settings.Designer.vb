Option Strict On
Option Explicit On


Namespace My

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("data source = C:\CALROREX\Renbevex Mobile\Database\RalreRio.sdf")> _
        Public ReadOnly Property DBConn() As String
            Get
                Return CType(Me("DBConn"), String)
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Arial, 14.25pt")> _
        Public ReadOnly Property buttonfont() As Global.System.Drawing.Font
            Get
                Return CType(Me("buttonfont"), Global.System.Drawing.Font)
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Arial, 14.25pt")> _
        Public ReadOnly Property labelnormal() As Global.System.Drawing.Font
            Get
                Return CType(Me("labelnormal"), Global.System.Drawing.Font)
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Arial, 14.25pt")> _
        Public ReadOnly Property gridlists() As Global.System.Drawing.Font
            Get
                Return CType(Me("gridlists"), Global.System.Drawing.Font)
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property user() As String
            Get
                Return CType(Me("user"), String)
            End Get
            Set(ByVal value As String)
                Me("user") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property road() As String
            Get
                Return CType(Me("road"), String)
            End Get
            Set(ByVal value As String)
                Me("road") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property roadname() As String
            Get
                Return CType(Me("roadname"), String)
            End Get
            Set(ByVal value As String)
                Me("roadname") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property StationID() As String
            Get
                Return CType(Me("StationID"), String)
            End Get
            Set(ByVal value As String)
                Me("StationID") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property StationName() As String
            Get
                Return CType(Me("StationName"), String)
            End Get
            Set(ByVal value As String)
                Me("StationName") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Lucida Console, 14.25pt")> _
        Public ReadOnly Property nonpropfont() As Global.System.Drawing.Font
            Get
                Return CType(Me("nonpropfont"), Global.System.Drawing.Font)
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property TrackID() As String
            Get
                Return CType(Me("TrackID"), String)
            End Get
            Set(ByVal value As String)
                Me("TrackID") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property TrackName() As String
            Get
                Return CType(Me("TrackName"), String)
            End Get
            Set(ByVal value As String)
                Me("TrackName") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Culture() As String
            Get
                Return CType(Me("Culture"), String)
            End Get
            Set(ByVal value As String)
                Me("Culture") = value
            End Set
        End Property

        ' Saved as text: Mono's settings writer cannot write a Form as XML, and every later Save would fail.
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.SettingsSerializeAsAttribute(Global.System.Configuration.SettingsSerializeAs.String)> _
        Public Property NextChildWindow() As Global.System.Windows.Forms.Form
            Get
                Return CType(Me("NextChildWindow"), Global.System.Windows.Forms.Form)
            End Get
            Set(ByVal value As Global.System.Windows.Forms.Form)
                Me("NextChildWindow") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("MainMenu")> _
        Public Property ParentMenu() As String
            Get
                Return CType(Me("ParentMenu"), String)
            End Get
            Set(ByVal value As String)
                Me("ParentMenu") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ToStationID() As String
            Get
                Return CType(Me("ToStationID"), String)
            End Get
            Set(ByVal value As String)
                Me("ToStationID") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ToStationName() As String
            Get
                Return CType(Me("ToStationName"), String)
            End Get
            Set(ByVal value As String)
                Me("ToStationName") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ToTrackID() As String
            Get
                Return CType(Me("ToTrackID"), String)
            End Get
            Set(ByVal value As String)
                Me("ToTrackID") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ToTrackName() As String
            Get
                Return CType(Me("ToTrackName"), String)
            End Get
            Set(ByVal value As String)
                Me("ToTrackName") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property TrainHeaderID() As Integer
            Get
                Return CType(Me("TrainHeaderID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("TrainHeaderID") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property TrainID() As String
            Get
                Return CType(Me("TrainID"), String)
            End Get
            Set(ByVal value As String)
                Me("TrainID") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property bargeind() As String
            Get
                Return CType(Me("bargeind"), String)
            End Get
            Set(ByVal value As String)
                Me("bargeind") = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("9")> _
        Public ReadOnly Property GridDisplayCount() As Integer
            Get
                Return CType(Me("GridDisplayCount"), Integer)
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("700")> _
        Public ReadOnly Property ServerPort() As String
            Get
                Return CType(Me("ServerPort"), String)
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("YOUR_DATA_PHRASE")> _
        Public ReadOnly Property DataPhrase() As String
            Get
                Return CType(Me("DataPhrase"), String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TrainControlNo() As Integer
            Get
                Return CType(Me("TrainControlNo"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("TrainControlNo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("B")> _
        Public Property BlockSwitch() As String
            Get
                Return CType(Me("BlockSwitch"), String)
            End Get
            Set(ByVal value As String)
                Me("BlockSwitch") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ArriveDepartTrainChk() As Boolean
            Get
                Return CType(Me("ArriveDepartTrainChk"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ArriveDepartTrainChk") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SecurityLevel() As String
            Get
                Return CType(Me("SecurityLevel"), String)
            End Get
            Set(ByVal value As String)
                Me("SecurityLevel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FormNavigation() As String
            Get
                Return CType(Me("FormNavigation"), String)
            End Get
            Set(ByVal value As String)
                Me("FormNavigation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property InventoryRefreshInd() As String
            Get
                Return CType(Me("InventoryRefreshInd"), String)
            End Get
            Set(ByVal value As String)
                Me("InventoryRefreshInd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property InventoryUpdateHours() As String
            Get
                Return CType(Me("InventoryUpdateHours"), String)
            End Get
            Set(ByVal value As String)
                Me("InventoryUpdateHours") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property TimeAdjustmentHours() As String
            Get
                Return CType(Me("TimeAdjustmentHours"), String)
            End Get
            Set(ByVal value As String)
                Me("TimeAdjustmentHours") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("mCrew")> _
        Public ReadOnly Property AppName() As String
            Get
                Return CType(Me("AppName"), String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DeviceId() As String
            Get
                Return CType(Me("DeviceId"), String)
            End Get
            Set(ByVal value As String)
                Me("DeviceId") = value
            End Set
        End Property


        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property InventoryMenuAccess() As Integer
            Get
                Return CType(Me("InventoryMenuAccess"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("InventoryMenuAccess") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TrainMenuAccess() As Integer
            Get
                Return CType(Me("TrainMenuAccess"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("TrainMenuAccess") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property LastMove() As String
            Get
                Return CType(Me("LastMove"), String)
            End Get
            Set(ByVal value As String)
                Me("LastMove") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("server1.example;server2.example;server3.example;server4.example")> _
        Public ReadOnly Property ServerAddress() As String
            Get
                Return CType(Me("ServerAddress"), String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property EmployeeID() As String
            Get
                Return CType(Me("EmployeeID"), String)
            End Get
            Set(ByVal value As String)
                Me("EmployeeID") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property TrackEmployeeID() As Boolean
            Get
                Return CType(Me("TrackEmployeeID"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("TrackEmployeeID") = value
            End Set
        End Property

        Private Sub MySettings_SettingsLoaded(ByVal sender As System.Object, ByVal e As System.Configuration.SettingsLoadedEventArgs) Handles Me.SettingsLoaded
            Dim AppPath As String = String.Empty
            If AppDomain.CurrentDomain.DomainManager IsNot Nothing AndAlso AppDomain.CurrentDomain.DomainManager.ToString.Contains("VSHost") Then
                AppPath = "C:\CALROREX\Renbevex Mobile\Database" ' for testing
            Else
                AppPath = System.Windows.Forms.Application.StartupPath
            End If
            Me("DBConn") = String.Format("data source = {0}\RalreRio.sdf", AppPath)

        End Sub


    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.NorriBex.My.MySettings
            Get
                Return Global.NorriBex.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
