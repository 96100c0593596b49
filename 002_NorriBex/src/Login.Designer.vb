<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login))
        Me.lbluserid = New System.Windows.Forms.Label
        Me.lblpassword = New System.Windows.Forms.Label
        Me.txtuserid = New System.Windows.Forms.TextBox
        Me.txtpassword = New System.Windows.Forms.TextBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblConnectionStatus = New System.Windows.Forms.Label
        Me.lblConnectionMsg = New System.Windows.Forms.Label
        Me.chkRemember = New System.Windows.Forms.CheckBox
        Me.lblAppVersionMsg = New System.Windows.Forms.Label
        Me.lblAppVersion = New System.Windows.Forms.Label
        Me.TimeButton1 = New NorriBex.TimeButton
        Me.btnExit = New NorriBex.MIDERIXButton
        Me.btnLogin = New NorriBex.MIDERIXButton
        Me.UcKeyboard1 = New NorriBex.UCKeyboard
        Me.btnclearpass = New NorriBex.MIDERIXButton
        Me.btnclearuserid = New NorriBex.MIDERIXButton
        Me.SuspendLayout()
        '
        'lbluserid
        '
        resources.ApplyResources(Me.lbluserid, "lbluserid")
        Me.lbluserid.Font = My.MySettings.Default.labelnormal
        Me.lbluserid.Name = "lbluserid"
        '
        'lblpassword
        '
        resources.ApplyResources(Me.lblpassword, "lblpassword")
        Me.lblpassword.Font = My.MySettings.Default.labelnormal
        Me.lblpassword.Name = "lblpassword"
        '
        'txtuserid
        '
        Me.txtuserid.Font = My.MySettings.Default.labelnormal
        resources.ApplyResources(Me.txtuserid, "txtuserid")
        Me.txtuserid.Name = "txtuserid"
        '
        'txtpassword
        '
        Me.txtpassword.Font = My.MySettings.Default.labelnormal
        resources.ApplyResources(Me.txtpassword, "txtpassword")
        Me.txtpassword.Name = "txtpassword"
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Name = "lblInfo"
        '
        'lblConnectionStatus
        '
        resources.ApplyResources(Me.lblConnectionStatus, "lblConnectionStatus")
        Me.lblConnectionStatus.CausesValidation = False
        Me.lblConnectionStatus.ForeColor = System.Drawing.Color.Red
        Me.lblConnectionStatus.Name = "lblConnectionStatus"
        '
        'lblConnectionMsg
        '
        resources.ApplyResources(Me.lblConnectionMsg, "lblConnectionMsg")
        Me.lblConnectionMsg.Name = "lblConnectionMsg"
        '
        'chkRemember
        '
        resources.ApplyResources(Me.chkRemember, "chkRemember")
        Me.chkRemember.Name = "chkRemember"
        Me.chkRemember.UseVisualStyleBackColor = True
        '
        'lblAppVersionMsg
        '
        resources.ApplyResources(Me.lblAppVersionMsg, "lblAppVersionMsg")
        Me.lblAppVersionMsg.Name = "lblAppVersionMsg"
        '
        'lblAppVersion
        '
        resources.ApplyResources(Me.lblAppVersion, "lblAppVersion")
        Me.lblAppVersion.CausesValidation = False
        Me.lblAppVersion.ForeColor = System.Drawing.Color.Green
        Me.lblAppVersion.Name = "lblAppVersion"
        '
        'TimeButton1
        '
        resources.ApplyResources(Me.TimeButton1, "TimeButton1")
        Me.TimeButton1.Name = "TimeButton1"
        Me.TimeButton1.TabStop = False
        Me.TimeButton1.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        resources.ApplyResources(Me.btnExit, "btnExit")
        Me.btnExit.Name = "btnExit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnLogin
        '
        resources.ApplyResources(Me.btnLogin, "btnLogin")
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'UcKeyboard1
        '
        resources.ApplyResources(Me.UcKeyboard1, "UcKeyboard1")
        Me.UcKeyboard1.Name = "UcKeyboard1"
        Me.UcKeyboard1.TabStop = False
        '
        'btnclearpass
        '
        resources.ApplyResources(Me.btnclearpass, "btnclearpass")
        Me.btnclearpass.Name = "btnclearpass"
        Me.btnclearpass.TabStop = False
        Me.btnclearpass.UseVisualStyleBackColor = True
        '
        'btnclearuserid
        '
        resources.ApplyResources(Me.btnclearuserid, "btnclearuserid")
        Me.btnclearuserid.Name = "btnclearuserid"
        Me.btnclearuserid.TabStop = False
        Me.btnclearuserid.UseVisualStyleBackColor = True
        '
        'Login
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAppVersion)
        Me.Controls.Add(Me.lblAppVersionMsg)
        Me.Controls.Add(Me.chkRemember)
        Me.Controls.Add(Me.lblConnectionStatus)
        Me.Controls.Add(Me.lblConnectionMsg)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.TimeButton1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnLogin)
        Me.Controls.Add(Me.UcKeyboard1)
        Me.Controls.Add(Me.btnclearpass)
        Me.Controls.Add(Me.btnclearuserid)
        Me.Controls.Add(Me.txtpassword)
        Me.Controls.Add(Me.txtuserid)
        Me.Controls.Add(Me.lblpassword)
        Me.Controls.Add(Me.lbluserid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbluserid As System.Windows.Forms.Label
    Friend WithEvents lblpassword As System.Windows.Forms.Label
    Friend WithEvents txtuserid As System.Windows.Forms.TextBox
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents btnclearuserid As NorriBex.MIDERIXButton
    Friend WithEvents btnclearpass As NorriBex.MIDERIXButton
    Friend WithEvents UcKeyboard1 As NorriBex.UCKeyboard
    Friend WithEvents btnLogin As NorriBex.MIDERIXButton
    Friend WithEvents btnExit As NorriBex.MIDERIXButton
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblConnectionStatus As System.Windows.Forms.Label
    Friend WithEvents lblConnectionMsg As System.Windows.Forms.Label
    Friend WithEvents chkRemember As System.Windows.Forms.CheckBox
    Friend WithEvents lblAppVersionMsg As System.Windows.Forms.Label
    Friend WithEvents lblAppVersion As System.Windows.Forms.Label
End Class
