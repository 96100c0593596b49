<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCBadOrderCdsTrainDG
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCBadOrderCdsTrainDG))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblbadordercds = New System.Windows.Forms.TextBox()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ScrollDownGridButton1 = New NorriBex.ScrollDownGridButton(Me.components)
        Me.dgvSelect = New System.Windows.Forms.DataGridView()
        Me.ParentHoldingTextBox = New System.Windows.Forms.TextBox()
        Me.TopButtonGrid1 = New NorriBex.TopButtonGrid(Me.components)
        Me.ScrollUpGridButton1 = New NorriBex.ScrollUpGridButton(Me.components)
        Me.Pnlbadodrs = New System.Windows.Forms.Panel()
        Me.BottomButtonGrid1 = New NorriBex.BottomButtonGrid(Me.components)
        Me.code = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnlbadodrs.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblbadordercds
        '
        Me.lblbadordercds.BackColor = System.Drawing.SystemColors.Control
        Me.lblbadordercds.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblbadordercds.Font = My.MySettings.Default.labelnormal
        resources.ApplyResources(Me.lblbadordercds, "lblbadordercds")
        Me.lblbadordercds.Name = "lblbadordercds"
        Me.lblbadordercds.ReadOnly = True
        Me.lblbadordercds.TabStop = False
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.NullValue = CType(resources.GetObject("DataGridViewCellStyle1.NullValue"), Object)
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewImageColumn1.Frozen = True
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.BlankImage
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        '
        'ScrollDownGridButton1
        '
        resources.ApplyResources(Me.ScrollDownGridButton1, "ScrollDownGridButton1")
        Me.ScrollDownGridButton1.Name = "ScrollDownGridButton1"
        Me.ScrollDownGridButton1.ucCurDGV = Me.dgvSelect
        Me.ScrollDownGridButton1.UseVisualStyleBackColor = True
        '
        'dgvSelect
        '
        Me.dgvSelect.AllowUserToAddRows = False
        Me.dgvSelect.AllowUserToDeleteRows = False
        Me.dgvSelect.AllowUserToResizeColumns = False
        Me.dgvSelect.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelect.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvSelect.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvSelect.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvSelect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSelect.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelect.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.dgvSelect, "dgvSelect")
        Me.dgvSelect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSelect.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.code, Me.description})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelect.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvSelect.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvSelect.MinimumSize = New System.Drawing.Size(0, 32)
        Me.dgvSelect.MultiSelect = False
        Me.dgvSelect.Name = "dgvSelect"
        Me.dgvSelect.ReadOnly = True
        Me.dgvSelect.RowHeadersVisible = False
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        Me.dgvSelect.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvSelect.RowTemplate.Height = 39
        Me.dgvSelect.RowTemplate.ReadOnly = True
        Me.dgvSelect.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelect.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelect.ShowCellErrors = False
        Me.dgvSelect.ShowCellToolTips = False
        Me.dgvSelect.ShowEditingIcon = False
        Me.dgvSelect.ShowRowErrors = False
        '
        'ParentHoldingTextBox
        '
        resources.ApplyResources(Me.ParentHoldingTextBox, "ParentHoldingTextBox")
        Me.ParentHoldingTextBox.Name = "ParentHoldingTextBox"
        '
        'TopButtonGrid1
        '
        resources.ApplyResources(Me.TopButtonGrid1, "TopButtonGrid1")
        Me.TopButtonGrid1.Name = "TopButtonGrid1"
        Me.TopButtonGrid1.ucCurDGV = Me.dgvSelect
        Me.TopButtonGrid1.UseVisualStyleBackColor = True
        '
        'ScrollUpGridButton1
        '
        resources.ApplyResources(Me.ScrollUpGridButton1, "ScrollUpGridButton1")
        Me.ScrollUpGridButton1.Name = "ScrollUpGridButton1"
        Me.ScrollUpGridButton1.ucCurDGV = Me.dgvSelect
        Me.ScrollUpGridButton1.UseVisualStyleBackColor = True
        '
        'Pnlbadodrs
        '
        resources.ApplyResources(Me.Pnlbadodrs, "Pnlbadodrs")
        Me.Pnlbadodrs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pnlbadodrs.Controls.Add(Me.dgvSelect)
        Me.Pnlbadodrs.Name = "Pnlbadodrs"
        '
        'BottomButtonGrid1
        '
        resources.ApplyResources(Me.BottomButtonGrid1, "BottomButtonGrid1")
        Me.BottomButtonGrid1.Name = "BottomButtonGrid1"
        Me.BottomButtonGrid1.ucCurDGV = Me.dgvSelect
        Me.BottomButtonGrid1.UseVisualStyleBackColor = True
        '
        'code
        '
        Me.code.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.code.DataPropertyName = "code"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.code.DefaultCellStyle = DataGridViewCellStyle4
        Me.code.Frozen = True
        resources.ApplyResources(Me.code, "code")
        Me.code.Name = "code"
        Me.code.ReadOnly = True
        Me.code.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'description
        '
        Me.description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.description.DataPropertyName = "description"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.description.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.description, "description")
        Me.description.Name = "description"
        Me.description.ReadOnly = True
        Me.description.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'UCBadOrderCdsTrainDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Pnlbadodrs)
        Me.Controls.Add(Me.ParentHoldingTextBox)
        Me.Controls.Add(Me.TopButtonGrid1)
        Me.Controls.Add(Me.ScrollDownGridButton1)
        Me.Controls.Add(Me.ScrollUpGridButton1)
        Me.Controls.Add(Me.BottomButtonGrid1)
        Me.Controls.Add(Me.lblbadordercds)
        Me.Font = My.MySettings.Default.gridlists
        Me.Name = "UCBadOrderCdsTrainDG"
        CType(Me.dgvSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnlbadodrs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblbadordercds As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ScrollDownGridButton1 As NorriBex.ScrollDownGridButton
    Friend WithEvents dgvSelect As System.Windows.Forms.DataGridView
    Friend WithEvents ParentHoldingTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TopButtonGrid1 As NorriBex.TopButtonGrid
    Friend WithEvents ScrollUpGridButton1 As NorriBex.ScrollUpGridButton
    Friend WithEvents Pnlbadodrs As System.Windows.Forms.Panel
    Friend WithEvents BottomButtonGrid1 As NorriBex.BottomButtonGrid
    Friend WithEvents code As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents description As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
