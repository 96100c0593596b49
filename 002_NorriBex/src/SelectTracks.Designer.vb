<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectTracks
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectTracks))
        Me.txtSelCount = New System.Windows.Forms.TextBox()
        Me.CountCheckedButton1 = New NorriBex.CountCheckedButton()
        Me.MenuButton1 = New NorriBex.MenuButton()
        Me.BackButton1 = New NorriBex.BackButton()
        Me.TimeButton1 = New NorriBex.TimeButton()
        Me.UcTrackMultiSelect1 = New NorriBex.ucTrackMultiSelect()
        Me.SuspendLayout()
        '
        'txtSelCount
        '
        Me.txtSelCount.Location = New System.Drawing.Point(12, 468)
        Me.txtSelCount.Name = "txtSelCount"
        Me.txtSelCount.Size = New System.Drawing.Size(56, 20)
        Me.txtSelCount.TabIndex = 44
        Me.txtSelCount.Text = "0"
        Me.txtSelCount.Visible = False
        '
        'CountCheckedButton1
        '
        Me.CountCheckedButton1.Enabled = False
        Me.CountCheckedButton1.Font = New System.Drawing.Font("Arial", 14.25!)
        Me.CountCheckedButton1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CountCheckedButton1.Location = New System.Drawing.Point(230, 494)
        Me.CountCheckedButton1.Name = "CountCheckedButton1"
        Me.CountCheckedButton1.Size = New System.Drawing.Size(435, 60)
        Me.CountCheckedButton1.TabIndex = 42
        Me.CountCheckedButton1.Text = "Select Tracks to Print"
        Me.CountCheckedButton1.ucControlHoldingTextBox = Me.txtSelCount
        Me.CountCheckedButton1.ucTagTrackSelectedCount = CType(0, Long)
        Me.CountCheckedButton1.UseVisualStyleBackColor = True
        '
        'MenuButton1
        '
        Me.MenuButton1.Font = New System.Drawing.Font("Arial", 14.25!)
        Me.MenuButton1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MenuButton1.Location = New System.Drawing.Point(120, 494)
        Me.MenuButton1.Name = "MenuButton1"
        Me.MenuButton1.Size = New System.Drawing.Size(95, 60)
        Me.MenuButton1.TabIndex = 41
        Me.MenuButton1.Text = "Menu"
        Me.MenuButton1.UseVisualStyleBackColor = True
        '
        'BackButton1
        '
        Me.BackButton1.Font = New System.Drawing.Font("Arial", 14.25!)
        Me.BackButton1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BackButton1.Location = New System.Drawing.Point(680, 494)
        Me.BackButton1.Name = "BackButton1"
        Me.BackButton1.Size = New System.Drawing.Size(95, 60)
        Me.BackButton1.TabIndex = 43
        Me.BackButton1.Text = "Back"
        Me.BackButton1.UseVisualStyleBackColor = True
        '
        'TimeButton1
        '
        Me.TimeButton1.Font = New System.Drawing.Font("Arial", 14.25!)
        Me.TimeButton1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TimeButton1.Location = New System.Drawing.Point(10, 494)
        Me.TimeButton1.Name = "TimeButton1"
        Me.TimeButton1.Size = New System.Drawing.Size(95, 60)
        Me.TimeButton1.TabIndex = 45
        Me.TimeButton1.TabStop = False
        Me.TimeButton1.Text = "02:51 PM"
        Me.TimeButton1.UseVisualStyleBackColor = True
        '
        'UcTrackMultiSelect1
        '
        Me.UcTrackMultiSelect1.Location = New System.Drawing.Point(10, 3)
        Me.UcTrackMultiSelect1.Name = "UcTrackMultiSelect1"
        Me.UcTrackMultiSelect1.Size = New System.Drawing.Size(765, 472)
        Me.UcTrackMultiSelect1.TabIndex = 46
        Me.UcTrackMultiSelect1.ucGridTitle = "Select Track at Station X to Load Cars"
        Me.UcTrackMultiSelect1.ucPanelTitle = "Select Tracks(s)"
        Me.UcTrackMultiSelect1.ucParentHoldingTextBox = Me.txtSelCount
        '
        'SelectTracks
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(786, 562)
        Me.Controls.Add(Me.UcTrackMultiSelect1)
        Me.Controls.Add(Me.txtSelCount)
        Me.Controls.Add(Me.CountCheckedButton1)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SelectTracks"
        Me.Text = "SelectTracks"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSelCount As System.Windows.Forms.TextBox
    Friend WithEvents CountCheckedButton1 As NorriBex.CountCheckedButton
    Friend WithEvents MenuButton1 As NorriBex.MenuButton
    Friend WithEvents BackButton1 As NorriBex.BackButton
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents UcTrackMultiSelect1 As NorriBex.ucTrackMultiSelect
End Class
