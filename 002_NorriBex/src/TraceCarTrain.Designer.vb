<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TraceCarTrain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TraceCarTrain))
        Me.lblCarInit = New System.Windows.Forms.Label
        Me.lblCarnbr = New System.Windows.Forms.Label
        Me.txtCarInit = New System.Windows.Forms.TextBox
        Me.txtCarnbr = New System.Windows.Forms.TextBox
        Me.lbltext = New System.Windows.Forms.Label
        Me.btnClearCarInit = New System.Windows.Forms.Button
        Me.btnClearCarNbr = New System.Windows.Forms.Button
        Me.btnTraceSelCar = New System.Windows.Forms.Button
        Me.MenuButton1 = New NorriBex.MenuButton
        Me.BackButton1 = New NorriBex.BackButton
        Me.TimeButton1 = New NorriBex.TimeButton
        Me.UcKeyboard1 = New NorriBex.UCKeyboard
        Me.SuspendLayout()
        '
        'lblCarInit
        '
        resources.ApplyResources(Me.lblCarInit, "lblCarInit")
        Me.lblCarInit.Font = My.MySettings.Default.labelnormal
        Me.lblCarInit.Name = "lblCarInit"
        '
        'lblCarnbr
        '
        resources.ApplyResources(Me.lblCarnbr, "lblCarnbr")
        Me.lblCarnbr.Name = "lblCarnbr"
        '
        'txtCarInit
        '
        Me.txtCarInit.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        resources.ApplyResources(Me.txtCarInit, "txtCarInit")
        Me.txtCarInit.Name = "txtCarInit"
        '
        'txtCarnbr
        '
        resources.ApplyResources(Me.txtCarnbr, "txtCarnbr")
        Me.txtCarnbr.Name = "txtCarnbr"
        '
        'lbltext
        '
        resources.ApplyResources(Me.lbltext, "lbltext")
        Me.lbltext.Font = My.MySettings.Default.labelnormal
        Me.lbltext.Name = "lbltext"
        '
        'btnClearCarInit
        '
        Me.btnClearCarInit.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.btnClearCarInit, "btnClearCarInit")
        Me.btnClearCarInit.Name = "btnClearCarInit"
        Me.btnClearCarInit.TabStop = False
        Me.btnClearCarInit.UseVisualStyleBackColor = True
        '
        'btnClearCarNbr
        '
        Me.btnClearCarNbr.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.btnClearCarNbr, "btnClearCarNbr")
        Me.btnClearCarNbr.Name = "btnClearCarNbr"
        Me.btnClearCarNbr.TabStop = False
        Me.btnClearCarNbr.UseVisualStyleBackColor = True
        '
        'btnTraceSelCar
        '
        Me.btnTraceSelCar.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.btnTraceSelCar, "btnTraceSelCar")
        Me.btnTraceSelCar.Name = "btnTraceSelCar"
        Me.btnTraceSelCar.UseVisualStyleBackColor = True
        '
        'MenuButton1
        '
        resources.ApplyResources(Me.MenuButton1, "MenuButton1")
        Me.MenuButton1.Name = "MenuButton1"
        Me.MenuButton1.UseVisualStyleBackColor = True
        '
        'BackButton1
        '
        resources.ApplyResources(Me.BackButton1, "BackButton1")
        Me.BackButton1.Name = "BackButton1"
        Me.BackButton1.UseVisualStyleBackColor = True
        '
        'TimeButton1
        '
        resources.ApplyResources(Me.TimeButton1, "TimeButton1")
        Me.TimeButton1.Name = "TimeButton1"
        Me.TimeButton1.TabStop = False
        Me.TimeButton1.UseVisualStyleBackColor = True
        '
        'UcKeyboard1
        '
        resources.ApplyResources(Me.UcKeyboard1, "UcKeyboard1")
        Me.UcKeyboard1.Name = "UcKeyboard1"
        '
        'TraceCarTrain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnTraceSelCar)
        Me.Controls.Add(Me.btnClearCarNbr)
        Me.Controls.Add(Me.btnClearCarInit)
        Me.Controls.Add(Me.lbltext)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.Controls.Add(Me.txtCarnbr)
        Me.Controls.Add(Me.txtCarInit)
        Me.Controls.Add(Me.lblCarnbr)
        Me.Controls.Add(Me.lblCarInit)
        Me.Controls.Add(Me.UcKeyboard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "TraceCarTrain"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UcKeyboard1 As NorriBex.UCKeyboard
    Friend WithEvents lblCarInit As System.Windows.Forms.Label
    Friend WithEvents lblCarnbr As System.Windows.Forms.Label
    Friend WithEvents txtCarInit As System.Windows.Forms.TextBox
    Friend WithEvents txtCarnbr As System.Windows.Forms.TextBox
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents BackButton1 As NorriBex.BackButton
    Friend WithEvents MenuButton1 As NorriBex.MenuButton
    Friend WithEvents lbltext As System.Windows.Forms.Label
    Friend WithEvents btnClearCarInit As System.Windows.Forms.Button
    Friend WithEvents btnClearCarNbr As System.Windows.Forms.Button
    Friend WithEvents btnTraceSelCar As System.Windows.Forms.Button
End Class
