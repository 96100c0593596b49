<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectStationDG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectStationDG))
        Me.UcStationGrid = New NorriBex.ucStationGridList
        Me.MenuButton1 = New NorriBex.MenuButton
        Me.BackButton1 = New NorriBex.BackButton
        Me.TimeButton1 = New NorriBex.TimeButton
        Me.SuspendLayout()
        '
        'UcStationGrid
        '
        resources.ApplyResources(Me.UcStationGrid, "UcStationGrid")
        Me.UcStationGrid.Name = "UcStationGrid"
        Me.UcStationGrid.ucGridTitle = "Select Arrival Station"
        Me.UcStationGrid.ucParentHoldingLabel = Nothing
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
        'SelectStationDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcStationGrid)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "SelectStationDG"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MenuButton1 As NorriBex.MenuButton
    Friend WithEvents BackButton1 As NorriBex.BackButton
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents UcStationGrid As NorriBex.ucStationGridList
End Class
