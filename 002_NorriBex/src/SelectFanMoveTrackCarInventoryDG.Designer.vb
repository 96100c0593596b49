<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectFanMoveTrackCarInventoryDG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectFanMoveTrackCarInventoryDG))
        Me.txtSelCount = New System.Windows.Forms.TextBox()
        Me.btnFront = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.MenuButton1 = New System.Windows.Forms.Button()
        Me.ucCarsForInventoryDG1 = New NorriBex.ucCarsForInventoryDG()
        Me.BackButton1 = New NorriBex.BackButton()
        Me.TimeButton1 = New NorriBex.TimeButton()
        Me.SuspendLayout()
        '
        'txtSelCount
        '
        resources.ApplyResources(Me.txtSelCount, "txtSelCount")
        Me.txtSelCount.Name = "txtSelCount"
        '
        'btnFront
        '
        resources.ApplyResources(Me.btnFront, "btnFront")
        Me.btnFront.Name = "btnFront"
        Me.btnFront.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        resources.ApplyResources(Me.btnBack, "btnBack")
        Me.btnBack.Name = "btnBack"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'MenuButton1
        '
        Me.MenuButton1.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.MenuButton1, "MenuButton1")
        Me.MenuButton1.Name = "MenuButton1"
        Me.MenuButton1.UseVisualStyleBackColor = True
        '
        'ucCarsForInventoryDG1
        '
        resources.ApplyResources(Me.ucCarsForInventoryDG1, "ucCarsForInventoryDG1")
        Me.ucCarsForInventoryDG1.Name = "ucCarsForInventoryDG1"
        Me.ucCarsForInventoryDG1.ucCheckImage = True
        Me.ucCarsForInventoryDG1.ucPanelTitle = "Select Cars"
        Me.ucCarsForInventoryDG1.ucParentHoldingTextBox = Me.txtSelCount
        Me.ucCarsForInventoryDG1.ucUpdateOrderListArray = False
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
        'SelectFanMoveTrackCarInventoryDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ucCarsForInventoryDG1)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnFront)
        Me.Controls.Add(Me.txtSelCount)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "SelectFanMoveTrackCarInventoryDG"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton1 As TimeButton
    Friend WithEvents BackButton1 As BackButton
    Friend WithEvents txtSelCount As System.Windows.Forms.TextBox
    Friend WithEvents btnFront As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents MenuButton1 As System.Windows.Forms.Button
    Friend WithEvents ucCarsForInventoryDG1 As NorriBex.ucCarsForInventoryDG

End Class
