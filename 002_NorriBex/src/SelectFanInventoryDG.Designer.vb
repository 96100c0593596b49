<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectFanInventoryDG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectFanInventoryDG))
        Me.txtSelCount = New System.Windows.Forms.TextBox()
        Me.txtTrackCount = New System.Windows.Forms.TextBox()
        Me.btnApplyMoves = New System.Windows.Forms.Button()
        Me.btnChangeToStation = New System.Windows.Forms.Button()
        Me.MenuButton1 = New System.Windows.Forms.Button()
        Me.lblGenericGridLabel = New System.Windows.Forms.TextBox()
        Me.txtApply = New System.Windows.Forms.TextBox()
        Me.UcTracksListHALFDG1 = New NorriBex.ucTracksListHALFDG()
        Me.UcCarsForInventoryHALFDG1 = New NorriBex.ucCarsForInventoryHALFDG()
        Me.BackButton1 = New NorriBex.BackButton()
        Me.TimeButton1 = New NorriBex.TimeButton()
        Me.SuspendLayout()
        '
        'txtSelCount
        '
        resources.ApplyResources(Me.txtSelCount, "txtSelCount")
        Me.txtSelCount.Name = "txtSelCount"
        '
        'txtTrackCount
        '
        resources.ApplyResources(Me.txtTrackCount, "txtTrackCount")
        Me.txtTrackCount.Name = "txtTrackCount"
        '
        'btnApplyMoves
        '
        resources.ApplyResources(Me.btnApplyMoves, "btnApplyMoves")
        Me.btnApplyMoves.Name = "btnApplyMoves"
        Me.btnApplyMoves.UseVisualStyleBackColor = True
        '
        'btnChangeToStation
        '
        resources.ApplyResources(Me.btnChangeToStation, "btnChangeToStation")
        Me.btnChangeToStation.Name = "btnChangeToStation"
        Me.btnChangeToStation.UseVisualStyleBackColor = True
        '
        'MenuButton1
        '
        Me.MenuButton1.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.MenuButton1, "MenuButton1")
        Me.MenuButton1.Name = "MenuButton1"
        Me.MenuButton1.UseVisualStyleBackColor = True
        '
        'lblGenericGridLabel
        '
        Me.lblGenericGridLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblGenericGridLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblGenericGridLabel.Font = My.MySettings.Default.labelnormal
        resources.ApplyResources(Me.lblGenericGridLabel, "lblGenericGridLabel")
        Me.lblGenericGridLabel.Name = "lblGenericGridLabel"
        Me.lblGenericGridLabel.TabStop = False
        '
        'txtApply
        '
        resources.ApplyResources(Me.txtApply, "txtApply")
        Me.txtApply.Name = "txtApply"
        '
        'UcTracksListHALFDG1
        '
        Me.UcTracksListHALFDG1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.UcTracksListHALFDG1, "UcTracksListHALFDG1")
        Me.UcTracksListHALFDG1.Name = "UcTracksListHALFDG1"
        Me.UcTracksListHALFDG1.ucCheckImage = True
        Me.UcTracksListHALFDG1.ucParentHoldingTextBox = Me.txtTrackCount
        '
        'UcCarsForInventoryHALFDG1
        '
        resources.ApplyResources(Me.UcCarsForInventoryHALFDG1, "UcCarsForInventoryHALFDG1")
        Me.UcCarsForInventoryHALFDG1.Name = "UcCarsForInventoryHALFDG1"
        Me.UcCarsForInventoryHALFDG1.ucCheckImage = True
        Me.UcCarsForInventoryHALFDG1.ucParentHoldingTextBox = Me.txtSelCount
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
        'SelectFanInventoryDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtApply)
        Me.Controls.Add(Me.UcTracksListHALFDG1)
        Me.Controls.Add(Me.UcCarsForInventoryHALFDG1)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.lblGenericGridLabel)
        Me.Controls.Add(Me.txtTrackCount)
        Me.Controls.Add(Me.btnApplyMoves)
        Me.Controls.Add(Me.btnChangeToStation)
        Me.Controls.Add(Me.txtSelCount)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "SelectFanInventoryDG"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents BackButton1 As NorriBex.BackButton
    Friend WithEvents txtSelCount As System.Windows.Forms.TextBox
    Friend WithEvents btnChangeToStation As System.Windows.Forms.Button
    Friend WithEvents btnApplyMoves As System.Windows.Forms.Button
    Friend WithEvents txtTrackCount As System.Windows.Forms.TextBox
    Friend WithEvents lblGenericGridLabel As System.Windows.Forms.TextBox
    Friend WithEvents MenuButton1 As System.Windows.Forms.Button
    Friend WithEvents UcCarsForInventoryHALFDG1 As NorriBex.ucCarsForInventoryHALFDG
    Friend WithEvents UcTracksListHALFDG1 As NorriBex.ucTracksListHALFDG
    Friend WithEvents txtApply As System.Windows.Forms.TextBox
End Class
