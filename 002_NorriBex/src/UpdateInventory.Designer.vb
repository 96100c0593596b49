<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateInventory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateInventory))
        Me.txtSelCount = New System.Windows.Forms.TextBox()
        Me.lblConnectionStatus = New System.Windows.Forms.Label()
        Me.lblConnectionMsg = New System.Windows.Forms.Label()
        Me.CountCheckedButton1 = New NorriBex.CountCheckedButton()
        Me.UcStationMultiSelect1 = New NorriBex.ucStationMultiSelect()
        Me.MenuButton1 = New NorriBex.MenuButton()
        Me.BackButton1 = New NorriBex.BackButton()
        Me.TimeButton1 = New NorriBex.TimeButton()
        Me.SuspendLayout()
        '
        'txtSelCount
        '
        resources.ApplyResources(Me.txtSelCount, "txtSelCount")
        Me.txtSelCount.Name = "txtSelCount"
        '
        'lblConnectionStatus
        '
        resources.ApplyResources(Me.lblConnectionStatus, "lblConnectionStatus")
        Me.lblConnectionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConnectionStatus.Name = "lblConnectionStatus"
        '
        'lblConnectionMsg
        '
        resources.ApplyResources(Me.lblConnectionMsg, "lblConnectionMsg")
        Me.lblConnectionMsg.Name = "lblConnectionMsg"
        '
        'CountCheckedButton1
        '
        resources.ApplyResources(Me.CountCheckedButton1, "CountCheckedButton1")
        Me.CountCheckedButton1.Name = "CountCheckedButton1"
        Me.CountCheckedButton1.ucControlHoldingTextBox = Me.txtSelCount
        Me.CountCheckedButton1.ucTagTrackSelectedCount = CType(0, Long)
        Me.CountCheckedButton1.UseVisualStyleBackColor = True
        '
        'UcStationMultiSelect1
        '
        resources.ApplyResources(Me.UcStationMultiSelect1, "UcStationMultiSelect1")
        Me.UcStationMultiSelect1.Name = "UcStationMultiSelect1"
        Me.UcStationMultiSelect1.ucPanelTitle = "Select Station(s)"
        Me.UcStationMultiSelect1.ucParentHoldingTextBox = Me.txtSelCount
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
        'UpdateInventory
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblConnectionMsg)
        Me.Controls.Add(Me.lblConnectionStatus)
        Me.Controls.Add(Me.txtSelCount)
        Me.Controls.Add(Me.CountCheckedButton1)
        Me.Controls.Add(Me.UcStationMultiSelect1)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "UpdateInventory"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton1 As TimeButton
    Friend WithEvents BackButton1 As BackButton
    Friend WithEvents MenuButton1 As MenuButton
    Friend WithEvents UcStationMultiSelect1 As ucStationMultiSelect
    Friend WithEvents CountCheckedButton1 As CountCheckedButton
    Friend WithEvents txtSelCount As System.Windows.Forms.TextBox
    Friend WithEvents lblConnectionStatus As System.Windows.Forms.Label
    Friend WithEvents lblConnectionMsg As System.Windows.Forms.Label
End Class
