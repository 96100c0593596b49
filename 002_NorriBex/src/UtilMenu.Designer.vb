<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UtilMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UtilMenu))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.dgvmenu = New System.Windows.Forms.DataGridView()
        Me.MenuItem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.menuIndex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblConnectionStatus = New System.Windows.Forms.Label()
        Me.lblConnectionMsg = New System.Windows.Forms.Label()
        Me.MenuButton = New NorriBex.MenuButton()
        Me.BackButton = New NorriBex.BackButton()
        Me.TimeButton1 = New NorriBex.TimeButton()
        CType(Me.dgvmenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Name = "lblInfo"
        '
        'dgvmenu
        '
        Me.dgvmenu.AllowUserToAddRows = False
        Me.dgvmenu.AllowUserToDeleteRows = False
        Me.dgvmenu.AllowUserToResizeColumns = False
        Me.dgvmenu.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvmenu.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvmenu.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvmenu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvmenu.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        Me.dgvmenu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvmenu.ColumnHeadersVisible = False
        Me.dgvmenu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MenuItem, Me.menuIndex})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvmenu.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvmenu.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvmenu.ReadOnly = True
        Me.dgvmenu.Font = My.MySettings.Default.gridlists
        resources.ApplyResources(Me.dgvmenu, "dgvmenu")
        Me.dgvmenu.MultiSelect = False
        Me.dgvmenu.Name = "dgvmenu"
        Me.dgvmenu.RowHeadersVisible = False
        Me.dgvmenu.RowTemplate.Height = 38
        '
        'MenuItem
        '
        Me.MenuItem.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MenuItem.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.MenuItem, "MenuItem")
        Me.MenuItem.Name = "MenuItem"
        '
        'menuIndex
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.menuIndex.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.menuIndex, "menuIndex")
        Me.menuIndex.Name = "menuIndex"
        '
        'lblHeader
        '
        resources.ApplyResources(Me.lblHeader, "lblHeader")
        Me.lblHeader.Name = "lblHeader"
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
        Me.TimeButton1.UseVisualStyleBackColor = True
        '
        'UtilMenu
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblConnectionMsg)
        Me.Controls.Add(Me.lblConnectionStatus)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.dgvmenu)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.MenuButton)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "UtilMenu"
        CType(Me.dgvmenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton1 As TimeButton
    Friend WithEvents BackButton As BackButton
    Friend WithEvents MenuButton As MenuButton
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents dgvmenu As System.Windows.Forms.DataGridView
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblConnectionStatus As System.Windows.Forms.Label
    Friend WithEvents MenuItem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents menuIndex As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblConnectionMsg As System.Windows.Forms.Label
End Class
