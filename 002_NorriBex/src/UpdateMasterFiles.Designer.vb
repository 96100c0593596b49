<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateMasterFiles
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateMasterFiles))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.dgvOptions = New System.Windows.Forms.DataGridView
        Me.selected = New System.Windows.Forms.DataGridViewImageColumn
        Me.OptionCol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.selectedcol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblConnectionStatus = New System.Windows.Forms.Label
        Me.lblConnectionMsg = New System.Windows.Forms.Label
        Me.cbCancel = New NorriBex.MIDERIXButton
        Me.cbOK = New NorriBex.MIDERIXButton
        Me.MenuButton1 = New NorriBex.MenuButton
        Me.BackButton1 = New NorriBex.BackButton
        Me.TimeButton1 = New NorriBex.TimeButton
        CType(Me.dgvOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvOptions
        '
        Me.dgvOptions.AllowUserToAddRows = False
        Me.dgvOptions.AllowUserToDeleteRows = False
        Me.dgvOptions.AllowUserToResizeColumns = False
        Me.dgvOptions.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvOptions.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvOptions.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvOptions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvOptions.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        Me.dgvOptions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOptions.ColumnHeadersVisible = False
        Me.dgvOptions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.selected, Me.OptionCol, Me.selectedcol})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOptions.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvOptions.Font = My.MySettings.Default.gridlists
        resources.ApplyResources(Me.dgvOptions, "dgvOptions")
        Me.dgvOptions.Name = "dgvOptions"
        Me.dgvOptions.RowHeadersVisible = False
        Me.dgvOptions.RowTemplate.Height = 38
        '
        'selected
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.NullValue = CType(resources.GetObject("DataGridViewCellStyle2.NullValue"), Object)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.selected.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.selected, "selected")
        Me.selected.Name = "selected"
        '
        'OptionCol
        '
        Me.OptionCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OptionCol.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.OptionCol, "OptionCol")
        Me.OptionCol.Name = "OptionCol"
        Me.OptionCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'selectedcol
        '
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.selectedcol.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.selectedcol, "selectedcol")
        Me.selectedcol.MaxInputLength = 1
        Me.selectedcol.Name = "selectedcol"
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
        'cbCancel
        '
        resources.ApplyResources(Me.cbCancel, "cbCancel")
        Me.cbCancel.Name = "cbCancel"
        Me.cbCancel.UseVisualStyleBackColor = True
        '
        'cbOK
        '
        resources.ApplyResources(Me.cbOK, "cbOK")
        Me.cbOK.Name = "cbOK"
        Me.cbOK.UseVisualStyleBackColor = True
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
        'UpdateMasterFiles
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblConnectionMsg)
        Me.Controls.Add(Me.lblConnectionStatus)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.dgvOptions)
        Me.Controls.Add(Me.cbCancel)
        Me.Controls.Add(Me.cbOK)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "UpdateMasterFiles"
        CType(Me.dgvOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton1 As TimeButton
    Friend WithEvents BackButton1 As BackButton
    Friend WithEvents MenuButton1 As MenuButton
    Friend WithEvents cbCancel As MIDERIXButton
    Friend WithEvents cbOK As MIDERIXButton
    Friend WithEvents dgvOptions As System.Windows.Forms.DataGridView
    Friend WithEvents selected As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents OptionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents selectedcol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblConnectionStatus As System.Windows.Forms.Label
    Friend WithEvents lblConnectionMsg As System.Windows.Forms.Label
End Class
