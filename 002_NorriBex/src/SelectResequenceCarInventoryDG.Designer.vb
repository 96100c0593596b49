<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectResequenceCarInventoryDG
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectResequenceCarInventoryDG))
        Me.txtSelCount = New System.Windows.Forms.TextBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnFlip = New System.Windows.Forms.Button()
        Me.tUpDown = New System.Windows.Forms.Timer(Me.components)
        Me.UcCarsForInvResequenceDG1 = New NorriBex.ucCarsForInvResequenceDG()
        Me.MenuButton1 = New NorriBex.MenuButton()
        Me.BackButton1 = New NorriBex.BackButton()
        Me.TimeButton1 = New NorriBex.TimeButton()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUP = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtSelCount
        '
        resources.ApplyResources(Me.txtSelCount, "txtSelCount")
        Me.txtSelCount.Name = "txtSelCount"
        '
        'btnApply
        '
        resources.ApplyResources(Me.btnApply, "btnApply")
        Me.btnApply.Font = My.MySettings.Default.buttonfont
        Me.btnApply.Name = "btnApply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnUndo
        '
        resources.ApplyResources(Me.btnUndo, "btnUndo")
        Me.btnUndo.Font = My.MySettings.Default.buttonfont
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'btnFlip
        '
        resources.ApplyResources(Me.btnFlip, "btnFlip")
        Me.btnFlip.Font = My.MySettings.Default.buttonfont
        Me.btnFlip.Name = "btnFlip"
        Me.btnFlip.UseVisualStyleBackColor = True
        '
        'tUpDown
        '
        Me.tUpDown.Interval = 1500
        '
        'UcCarsForInvResequenceDG1
        '
        resources.ApplyResources(Me.UcCarsForInvResequenceDG1, "UcCarsForInvResequenceDG1")
        Me.UcCarsForInvResequenceDG1.Name = "UcCarsForInvResequenceDG1"
        Me.UcCarsForInvResequenceDG1.ucCheckImage = True
        Me.UcCarsForInvResequenceDG1.ucDataview = Nothing
        Me.UcCarsForInvResequenceDG1.ucPanelTitle = "Select Cars"
        Me.UcCarsForInvResequenceDG1.ucParentHoldingTextBox = Me.txtSelCount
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
        'btnDown
        '
        Me.btnDown.BackgroundImage = My.Resources.Resources.down_arrow
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Font = My.MySettings.Default.buttonfont
        Me.btnDown.Name = "btnDown"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnUP
        '
        Me.btnUP.BackgroundImage = My.Resources.Resources.up_arrow
        resources.ApplyResources(Me.btnUP, "btnUP")
        Me.btnUP.Font = My.MySettings.Default.buttonfont
        Me.btnUP.Name = "btnUP"
        Me.btnUP.UseVisualStyleBackColor = True
        '
        'SelectResequenceCarInventoryDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcCarsForInvResequenceDG1)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.btnFlip)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.txtSelCount)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "SelectResequenceCarInventoryDG"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BackButton1 As NorriBex.BackButton
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents txtSelCount As System.Windows.Forms.TextBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents btnFlip As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUP As System.Windows.Forms.Button
    Friend WithEvents tUpDown As System.Windows.Forms.Timer
    Friend WithEvents MenuButton1 As NorriBex.MenuButton
    Friend WithEvents UcCarsForInvResequenceDG1 As ucCarsForInvResequenceDG
End Class
