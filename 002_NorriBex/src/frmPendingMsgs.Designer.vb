<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPendingMsgs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPendingMsgs))
        Me.txtMsg = New System.Windows.Forms.TextBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.txtExit = New System.Windows.Forms.TextBox
        Me.txtInfo = New System.Windows.Forms.TextBox
        Me.btnReturn = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtMsg
        '
        Me.txtMsg.BackColor = System.Drawing.SystemColors.Control
        Me.txtMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMsg.Font = My.MySettings.Default.labelnormal
        Me.txtMsg.ForeColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.txtMsg, "txtMsg")
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.ShortcutsEnabled = False
        Me.txtMsg.TabStop = False
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.SystemColors.Control
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.Font = My.MySettings.Default.labelnormal
        resources.ApplyResources(Me.txtStatus, "txtStatus")
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ShortcutsEnabled = False
        Me.txtStatus.TabStop = False
        '
        'btnOk
        '
        Me.btnOk.Font = My.MySettings.Default.buttonfont
        Me.btnOk.ForeColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'txtExit
        '
        Me.txtExit.BackColor = System.Drawing.SystemColors.Control
        Me.txtExit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExit.Font = My.MySettings.Default.labelnormal
        resources.ApplyResources(Me.txtExit, "txtExit")
        Me.txtExit.Name = "txtExit"
        Me.txtExit.ShortcutsEnabled = False
        Me.txtExit.TabStop = False
        '
        'txtInfo
        '
        Me.txtInfo.BackColor = System.Drawing.SystemColors.Control
        Me.txtInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInfo.Font = My.MySettings.Default.labelnormal
        Me.txtInfo.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.txtInfo, "txtInfo")
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ShortcutsEnabled = False
        Me.txtInfo.TabStop = False
        '
        'btnReturn
        '
        Me.btnReturn.Font = My.MySettings.Default.buttonfont
        Me.btnReturn.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.btnReturn, "btnReturn")
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.UseVisualStyleBackColor = True
        '
        'frmPendingMsgs
        '
        Me.AcceptButton = Me.btnReturn
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.btnReturn)
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.txtExit)
        Me.Controls.Add(Me.txtMsg)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmPendingMsgs"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents txtExit As System.Windows.Forms.TextBox
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents btnReturn As System.Windows.Forms.Button
End Class
