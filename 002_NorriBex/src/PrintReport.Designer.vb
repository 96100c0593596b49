<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintReport))
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblPrinterName = New System.Windows.Forms.Label
        Me.cbPrinter = New System.Windows.Forms.ComboBox
        Me.lblReportType = New System.Windows.Forms.Label
        Me.cbReportType = New System.Windows.Forms.ComboBox
        Me.lblIncludeHazmat = New System.Windows.Forms.Label
        Me.chkHazmat = New System.Windows.Forms.CheckBox
        Me.btnAccept = New NorriBex.MIDERIXButton
        Me.btnCancel = New NorriBex.MIDERIXButton
        Me.TimeButton = New NorriBex.TimeButton
        Me.SuspendLayout()
        '
        'lblHeader
        '
        resources.ApplyResources(Me.lblHeader, "lblHeader")
        Me.lblHeader.Font = My.MySettings.Default.labelnormal
        Me.lblHeader.Name = "lblHeader"
        '
        'lblPrinterName
        '
        resources.ApplyResources(Me.lblPrinterName, "lblPrinterName")
        Me.lblPrinterName.Font = My.MySettings.Default.labelnormal
        Me.lblPrinterName.Name = "lblPrinterName"
        '
        'cbPrinter
        '
        Me.cbPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbPrinter, "cbPrinter")
        Me.cbPrinter.FormattingEnabled = True
        Me.cbPrinter.Name = "cbPrinter"
        '
        'lblReportType
        '
        resources.ApplyResources(Me.lblReportType, "lblReportType")
        Me.lblReportType.Font = My.MySettings.Default.labelnormal
        Me.lblReportType.Name = "lblReportType"
        '
        'cbReportType
        '
        Me.cbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbReportType, "cbReportType")
        Me.cbReportType.FormattingEnabled = True
        Me.cbReportType.Name = "cbReportType"
        '
        'lblIncludeHazmat
        '
        resources.ApplyResources(Me.lblIncludeHazmat, "lblIncludeHazmat")
        Me.lblIncludeHazmat.Font = My.MySettings.Default.labelnormal
        Me.lblIncludeHazmat.Name = "lblIncludeHazmat"
        '
        'chkHazmat
        '
        resources.ApplyResources(Me.chkHazmat, "chkHazmat")
        Me.chkHazmat.Name = "chkHazmat"
        Me.chkHazmat.UseVisualStyleBackColor = True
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
        'TimeButton
        '
        Me.TimeButton.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.TimeButton, "TimeButton")
        Me.TimeButton.Name = "TimeButton"
        Me.TimeButton.TabStop = False
        Me.TimeButton.UseVisualStyleBackColor = True
        '
        'PrintReport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkHazmat)
        Me.Controls.Add(Me.lblIncludeHazmat)
        Me.Controls.Add(Me.cbReportType)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.cbPrinter)
        Me.Controls.Add(Me.lblPrinterName)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.TimeButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "PrintReport"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton As NorriBex.TimeButton
    Friend WithEvents btnCancel As NorriBex.MIDERIXButton
    Friend WithEvents btnAccept As NorriBex.MIDERIXButton
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblPrinterName As System.Windows.Forms.Label
    Friend WithEvents cbPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblReportType As System.Windows.Forms.Label
    Friend WithEvents cbReportType As System.Windows.Forms.ComboBox
    Friend WithEvents lblIncludeHazmat As System.Windows.Forms.Label
    Friend WithEvents chkHazmat As System.Windows.Forms.CheckBox
End Class
