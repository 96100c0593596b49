<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlaceCarsTrainDG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PlaceCarsTrainDG))
        Me.txtSelCount = New System.Windows.Forms.TextBox()
        Me.btnFront = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.MenuButton1 = New NorriBex.MenuButton()
        Me.BackButton1 = New NorriBex.BackButton()
        Me.TimeButton1 = New NorriBex.TimeButton()
        Me.UcCarsforTrainDG1 = New NorriBex.UCCarsforTrainDG()
        Me.SuspendLayout()
        '
        'txtSelCount
        '
        resources.ApplyResources(Me.txtSelCount, "txtSelCount")
        Me.txtSelCount.Name = "txtSelCount"
        '
        'btnFront
        '
        Me.btnFront.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.btnFront, "btnFront")
        Me.btnFront.Name = "btnFront"
        Me.btnFront.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.btnBack, "btnBack")
        Me.btnBack.Name = "btnBack"
        Me.btnBack.UseVisualStyleBackColor = True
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
        Me.TimeButton1.UseVisualStyleBackColor = True
        '
        'UcCarsforTrainDG1
        '
        resources.ApplyResources(Me.UcCarsforTrainDG1, "UcCarsforTrainDG1")
        Me.UcCarsforTrainDG1.Name = "UcCarsforTrainDG1"
        Me.UcCarsforTrainDG1.ucCheckImage = True
        Me.UcCarsforTrainDG1.ucPanelTitle = "Select Cars"
        Me.UcCarsforTrainDG1.ucParentHoldingTextBox = Me.txtSelCount
        Me.UcCarsforTrainDG1.ucUpdateOrderListArray = False
        '
        'PlaceCarsTrainDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtSelCount)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnFront)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.Controls.Add(Me.UcCarsforTrainDG1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "PlaceCarsTrainDG"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UcCarsforTrainDG1 As NorriBex.UCCarsforTrainDG
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents BackButton1 As NorriBex.BackButton
    Friend WithEvents MenuButton1 As NorriBex.MenuButton
    Friend WithEvents btnFront As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents txtSelCount As System.Windows.Forms.TextBox
End Class
