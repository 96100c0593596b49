<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectBadOrderInvDG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectBadOrderInvDG))
        Me.txtSelCount = New System.Windows.Forms.TextBox
        Me.btnBadHeavy = New System.Windows.Forms.Button
        Me.btnBadLight = New System.Windows.Forms.Button
        Me.UcCarsForInventoryDG1 = New NorriBex.ucCarsForInventoryDG
        Me.MenuButton1 = New NorriBex.MenuButton
        Me.BackButton1 = New NorriBex.BackButton
        Me.TimeButton1 = New NorriBex.TimeButton
        Me.CountCheckedButton1 = New NorriBex.CountCheckedButton
        Me.SuspendLayout()
        '
        'txtSelCount
        '
        resources.ApplyResources(Me.txtSelCount, "txtSelCount")
        Me.txtSelCount.Name = "txtSelCount"
        '
        'btnBadHeavy
        '
        resources.ApplyResources(Me.btnBadHeavy, "btnBadHeavy")
        Me.btnBadHeavy.Font = My.MySettings.Default.buttonfont
        Me.btnBadHeavy.Name = "btnBadHeavy"
        Me.btnBadHeavy.UseVisualStyleBackColor = True
        '
        'btnBadLight
        '
        resources.ApplyResources(Me.btnBadLight, "btnBadLight")
        Me.btnBadLight.Font = My.MySettings.Default.buttonfont
        Me.btnBadLight.Name = "btnBadLight"
        Me.btnBadLight.UseVisualStyleBackColor = True
        '
        'UcCarsForInventoryDG1
        '
        resources.ApplyResources(Me.UcCarsForInventoryDG1, "UcCarsForInventoryDG1")
        Me.UcCarsForInventoryDG1.Name = "UcCarsForInventoryDG1"
        Me.UcCarsForInventoryDG1.ucCheckImage = True
        Me.UcCarsForInventoryDG1.ucPanelTitle = "Select Cars"
        Me.UcCarsForInventoryDG1.ucParentHoldingTextBox = Me.txtSelCount
        Me.UcCarsForInventoryDG1.ucUpdateOrderListArray = True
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
        'CountCheckedButton1
        '
        resources.ApplyResources(Me.CountCheckedButton1, "CountCheckedButton1")
        Me.CountCheckedButton1.Name = "CountCheckedButton1"
        Me.CountCheckedButton1.ucControlHoldingTextBox = Nothing
        Me.CountCheckedButton1.ucTagTrackSelectedCount = 0
        Me.CountCheckedButton1.UseVisualStyleBackColor = True
        '
        'SelectBadOrderInvDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CountCheckedButton1)
        Me.Controls.Add(Me.UcCarsForInventoryDG1)
        Me.Controls.Add(Me.txtSelCount)
        Me.Controls.Add(Me.btnBadLight)
        Me.Controls.Add(Me.btnBadHeavy)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "SelectBadOrderInvDG"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents BackButton1 As NorriBex.BackButton
    Friend WithEvents MenuButton1 As MenuButton
    Friend WithEvents btnBadHeavy As System.Windows.Forms.Button
    Friend WithEvents btnBadLight As System.Windows.Forms.Button
    Friend WithEvents txtSelCount As System.Windows.Forms.TextBox
    Friend WithEvents UcCarsForInventoryDG1 As NorriBex.ucCarsForInventoryDG
    Friend WithEvents CountCheckedButton1 As CountCheckedButton
End Class
