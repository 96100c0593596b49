<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeDateTime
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangeDateTime))
        Me.ctrlCalendar = New System.Windows.Forms.MonthCalendar
        Me.lblmessage = New System.Windows.Forms.Label
        Me.txtHours = New System.Windows.Forms.TextBox
        Me.txtMinutes = New System.Windows.Forms.TextBox
        Me.txtNotation = New System.Windows.Forms.TextBox
        Me.lblHours = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblAMPM = New System.Windows.Forms.Label
        Me.btnAMPMPlus = New NorriBex.MIDERIXButton
        Me.btnMinutesPlus = New NorriBex.MIDERIXButton
        Me.btnHoursPlus = New NorriBex.MIDERIXButton
        Me.btnAMPMMinus = New NorriBex.MIDERIXButton
        Me.btnMinutesMinus = New NorriBex.MIDERIXButton
        Me.btnHoursMinus = New NorriBex.MIDERIXButton
        Me.btnAccept = New NorriBex.MIDERIXButton
        Me.btnCancel = New NorriBex.MIDERIXButton
        Me.SuspendLayout()
        '
        'ctrlCalendar
        '
        resources.ApplyResources(Me.ctrlCalendar, "ctrlCalendar")
        Me.ctrlCalendar.MaxDate = New Date(2008, 7, 10, 0, 0, 0, 0)
        Me.ctrlCalendar.MaxSelectionCount = 1
        Me.ctrlCalendar.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.ctrlCalendar.Name = "ctrlCalendar"
        '
        'lblmessage
        '
        resources.ApplyResources(Me.lblmessage, "lblmessage")
        Me.lblmessage.Font = My.MySettings.Default.labelnormal
        Me.lblmessage.Name = "lblmessage"
        '
        'txtHours
        '
        Me.txtHours.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtHours, "txtHours")
        Me.txtHours.Name = "txtHours"
        Me.txtHours.ReadOnly = True
        '
        'txtMinutes
        '
        Me.txtMinutes.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtMinutes, "txtMinutes")
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.ReadOnly = True
        '
        'txtNotation
        '
        Me.txtNotation.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtNotation, "txtNotation")
        Me.txtNotation.Name = "txtNotation"
        Me.txtNotation.ReadOnly = True
        '
        'lblHours
        '
        resources.ApplyResources(Me.lblHours, "lblHours")
        Me.lblHours.Font = My.MySettings.Default.labelnormal
        Me.lblHours.Name = "lblHours"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = My.MySettings.Default.labelnormal
        Me.Label1.Name = "Label1"
        '
        'lblAMPM
        '
        resources.ApplyResources(Me.lblAMPM, "lblAMPM")
        Me.lblAMPM.Font = My.MySettings.Default.labelnormal
        Me.lblAMPM.Name = "lblAMPM"
        '
        'btnAMPMPlus
        '
        resources.ApplyResources(Me.btnAMPMPlus, "btnAMPMPlus")
        Me.btnAMPMPlus.Name = "btnAMPMPlus"
        Me.btnAMPMPlus.UseVisualStyleBackColor = True
        '
        'btnMinutesPlus
        '
        resources.ApplyResources(Me.btnMinutesPlus, "btnMinutesPlus")
        Me.btnMinutesPlus.Name = "btnMinutesPlus"
        Me.btnMinutesPlus.UseVisualStyleBackColor = True
        '
        'btnHoursPlus
        '
        resources.ApplyResources(Me.btnHoursPlus, "btnHoursPlus")
        Me.btnHoursPlus.Name = "btnHoursPlus"
        Me.btnHoursPlus.UseVisualStyleBackColor = True
        '
        'btnAMPMMinus
        '
        resources.ApplyResources(Me.btnAMPMMinus, "btnAMPMMinus")
        Me.btnAMPMMinus.Name = "btnAMPMMinus"
        Me.btnAMPMMinus.UseVisualStyleBackColor = True
        '
        'btnMinutesMinus
        '
        resources.ApplyResources(Me.btnMinutesMinus, "btnMinutesMinus")
        Me.btnMinutesMinus.Name = "btnMinutesMinus"
        Me.btnMinutesMinus.UseVisualStyleBackColor = True
        '
        'btnHoursMinus
        '
        Me.btnHoursMinus.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.btnHoursMinus, "btnHoursMinus")
        Me.btnHoursMinus.Name = "btnHoursMinus"
        Me.btnHoursMinus.UseVisualStyleBackColor = True
        '
        'btnAccept
        '
        resources.ApplyResources(Me.btnAccept, "btnAccept")
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ChangeDateTime
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAMPM)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblHours)
        Me.Controls.Add(Me.btnAMPMPlus)
        Me.Controls.Add(Me.btnMinutesPlus)
        Me.Controls.Add(Me.btnHoursPlus)
        Me.Controls.Add(Me.btnAMPMMinus)
        Me.Controls.Add(Me.btnMinutesMinus)
        Me.Controls.Add(Me.btnHoursMinus)
        Me.Controls.Add(Me.txtNotation)
        Me.Controls.Add(Me.txtMinutes)
        Me.Controls.Add(Me.txtHours)
        Me.Controls.Add(Me.lblmessage)
        Me.Controls.Add(Me.ctrlCalendar)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "ChangeDateTime"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAccept As NorriBex.MIDERIXButton
    Friend WithEvents btnCancel As NorriBex.MIDERIXButton
    Friend WithEvents ctrlCalendar As System.Windows.Forms.MonthCalendar
    Friend WithEvents lblmessage As System.Windows.Forms.Label
    Friend WithEvents txtHours As System.Windows.Forms.TextBox
    Friend WithEvents txtMinutes As System.Windows.Forms.TextBox
    Friend WithEvents txtNotation As System.Windows.Forms.TextBox
    Friend WithEvents btnHoursMinus As NorriBex.MIDERIXButton
    Friend WithEvents btnMinutesMinus As NorriBex.MIDERIXButton
    Friend WithEvents btnAMPMMinus As NorriBex.MIDERIXButton
    Friend WithEvents btnHoursPlus As NorriBex.MIDERIXButton
    Friend WithEvents btnMinutesPlus As NorriBex.MIDERIXButton
    Friend WithEvents btnAMPMPlus As NorriBex.MIDERIXButton
    Friend WithEvents lblHours As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblAMPM As System.Windows.Forms.Label
End Class
