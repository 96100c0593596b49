<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainMenu))
        Me.lbltop = New System.Windows.Forms.Label()
        Me.btnLogout = New System.Windows.Forms.Button()
        Me.btnTrain = New System.Windows.Forms.Button()
        Me.btnInventory = New System.Windows.Forms.Button()
        Me.btnUtilities = New System.Windows.Forms.Button()
        Me.TimeButton = New NorriBex.TimeButton()
        Me.SuspendLayout()
        '
        'lbltop
        '
        resources.ApplyResources(Me.lbltop, "lbltop")
        Me.lbltop.Name = "lbltop"
        '
        'btnLogout
        '
        resources.ApplyResources(Me.btnLogout, "btnLogout")
        Me.btnLogout.Name = "btnLogout"
        Me.btnLogout.UseVisualStyleBackColor = True
        '
        'btnTrain
        '
        Me.btnTrain.BackColor = System.Drawing.SystemColors.Control
        Me.btnTrain.FlatAppearance.BorderColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnTrain, "btnTrain")
        Me.btnTrain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTrain.Name = "btnTrain"
        Me.btnTrain.UseVisualStyleBackColor = True
        '
        'btnInventory
        '
        Me.btnInventory.BackColor = System.Drawing.SystemColors.Control
        Me.btnInventory.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnInventory.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnInventory, "btnInventory")
        Me.btnInventory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnInventory.Name = "btnInventory"
        Me.btnInventory.UseVisualStyleBackColor = True
        '
        'btnUtilities
        '
        Me.btnUtilities.BackColor = System.Drawing.SystemColors.Control
        Me.btnUtilities.FlatAppearance.BorderColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnUtilities, "btnUtilities")
        Me.btnUtilities.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUtilities.Name = "btnUtilities"
        Me.btnUtilities.UseVisualStyleBackColor = True
        '
        'TimeButton
        '
        resources.ApplyResources(Me.TimeButton, "TimeButton")
        Me.TimeButton.Name = "TimeButton"
        Me.TimeButton.TabStop = False
        Me.TimeButton.UseVisualStyleBackColor = True
        '
        'MainMenu
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.btnUtilities)
        Me.Controls.Add(Me.TimeButton)
        Me.Controls.Add(Me.lbltop)
        Me.Controls.Add(Me.btnLogout)
        Me.Controls.Add(Me.btnTrain)
        Me.Controls.Add(Me.btnInventory)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "MainMenu"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnInventory As System.Windows.Forms.Button
    Friend WithEvents btnTrain As System.Windows.Forms.Button
    Friend WithEvents btnLogout As System.Windows.Forms.Button
    Friend WithEvents lbltop As System.Windows.Forms.Label
    Friend WithEvents TimeButton As TimeButton
    Friend WithEvents btnUtilities As System.Windows.Forms.Button
End Class
