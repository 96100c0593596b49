<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectStationPARENTDG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectStationPARENTDG))
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.UcStationGrid = New NorriBex.ucStationGridList()
        Me.MenuButton = New NorriBex.MenuButton()
        Me.BackButton = New NorriBex.BackButton()
        Me.TimeButton1 = New NorriBex.TimeButton()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Name = "lblInfo"
        '
        'UcStationGrid
        '
        resources.ApplyResources(Me.UcStationGrid, "UcStationGrid")
        Me.UcStationGrid.Name = "UcStationGrid"
        Me.UcStationGrid.ucGridTitle = "Select Station to Work with Inventory"
        Me.UcStationGrid.ucParentHoldingLabel = Me.lblInfo
        '
        'MenuButton
        '
        resources.ApplyResources(Me.MenuButton, "MenuButton")
        Me.MenuButton.Name = "MenuButton"
        Me.MenuButton.UseVisualStyleBackColor = True
        '
        'BackButton
        '
        resources.ApplyResources(Me.BackButton, "BackButton")
        Me.BackButton.Name = "BackButton"
        Me.BackButton.UseVisualStyleBackColor = True
        '
        'TimeButton1
        '
        resources.ApplyResources(Me.TimeButton1, "TimeButton1")
        Me.TimeButton1.Name = "TimeButton1"
        Me.TimeButton1.TabStop = False
        Me.TimeButton1.UseVisualStyleBackColor = True
        '
        'SelectStationPARENTDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.UcStationGrid)
        Me.Controls.Add(Me.MenuButton)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "SelectStationPARENTDG"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuButton As NorriBex.MenuButton
    Friend WithEvents BackButton As NorriBex.BackButton
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents UcStationGrid As NorriBex.ucStationGridList
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
