<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectEmployees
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectEmployees))
        Me.lblEmployee1 = New System.Windows.Forms.Label()
        Me.cbEmployee3 = New System.Windows.Forms.ComboBox()
        Me.lblReportType = New System.Windows.Forms.Label()
        Me.cbEmployee2 = New System.Windows.Forms.ComboBox()
        Me.lblPrinterName = New System.Windows.Forms.Label()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.txtEmployee1 = New System.Windows.Forms.TextBox()
        Me.BackButton1 = New NorriBex.BackButton()
        Me.MenuButton1 = New NorriBex.MenuButton()
        Me.btnAccept = New NorriBex.MIDERIXButton()
        Me.TimeButton1 = New NorriBex.TimeButton()
        Me.SuspendLayout()
        '
        'lblEmployee1
        '
        resources.ApplyResources(Me.lblEmployee1, "lblEmployee1")
        Me.lblEmployee1.Font = My.MySettings.Default.labelnormal
        Me.lblEmployee1.Name = "lblEmployee1"
        '
        'cbEmployee3
        '
        Me.cbEmployee3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbEmployee3, "cbEmployee3")
        Me.cbEmployee3.FormattingEnabled = True
        Me.cbEmployee3.Name = "cbEmployee3"
        '
        'lblReportType
        '
        resources.ApplyResources(Me.lblReportType, "lblReportType")
        Me.lblReportType.Font = My.MySettings.Default.labelnormal
        Me.lblReportType.Name = "lblReportType"
        '
        'cbEmployee2
        '
        Me.cbEmployee2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbEmployee2, "cbEmployee2")
        Me.cbEmployee2.FormattingEnabled = True
        Me.cbEmployee2.Name = "cbEmployee2"
        '
        'lblPrinterName
        '
        resources.ApplyResources(Me.lblPrinterName, "lblPrinterName")
        Me.lblPrinterName.Font = My.MySettings.Default.labelnormal
        Me.lblPrinterName.Name = "lblPrinterName"
        '
        'lblHeader
        '
        resources.ApplyResources(Me.lblHeader, "lblHeader")
        Me.lblHeader.Font = My.MySettings.Default.labelnormal
        Me.lblHeader.Name = "lblHeader"
        '
        'txtEmployee1
        '
        Me.txtEmployee1.Font = My.MySettings.Default.nonpropfont
        resources.ApplyResources(Me.txtEmployee1, "txtEmployee1")
        Me.txtEmployee1.Name = "txtEmployee1"
        Me.txtEmployee1.ReadOnly = True
        Me.txtEmployee1.TabStop = False
        '
        'BackButton1
        '
        resources.ApplyResources(Me.BackButton1, "BackButton1")
        Me.BackButton1.Name = "BackButton1"
        Me.BackButton1.UseVisualStyleBackColor = True
        '
        'MenuButton1
        '
        resources.ApplyResources(Me.MenuButton1, "MenuButton1")
        Me.MenuButton1.Name = "MenuButton1"
        Me.MenuButton1.UseVisualStyleBackColor = True
        '
        'btnAccept
        '
        resources.ApplyResources(Me.btnAccept, "btnAccept")
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'TimeButton1
        '
        Me.TimeButton1.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.TimeButton1, "TimeButton1")
        Me.TimeButton1.Name = "TimeButton1"
        Me.TimeButton1.TabStop = False
        Me.TimeButton1.UseVisualStyleBackColor = True
        '
        'SelectEmployees
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.txtEmployee1)
        Me.Controls.Add(Me.lblEmployee1)
        Me.Controls.Add(Me.cbEmployee3)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.cbEmployee2)
        Me.Controls.Add(Me.lblPrinterName)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "SelectEmployees"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents btnAccept As NorriBex.MIDERIXButton
    Friend WithEvents lblEmployee1 As System.Windows.Forms.Label
    Friend WithEvents cbEmployee3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblReportType As System.Windows.Forms.Label
    Friend WithEvents cbEmployee2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinterName As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents txtEmployee1 As System.Windows.Forms.TextBox
    Friend WithEvents MenuButton1 As NorriBex.MenuButton
    Friend WithEvents BackButton1 As NorriBex.BackButton
End Class
