<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCCarsTrainReseqDG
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

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCCarsTrainReseqDG))
        Me.lblGenericPanelLabel = New System.Windows.Forms.TextBox()
        Me.ParentHoldingTextBox = New System.Windows.Forms.TextBox()
        Me.PnlCars = New System.Windows.Forms.Panel()
        Me.dgvSelect = New System.Windows.Forms.DataGridView()
        Me.checkbox = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Selected = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SeqID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Seq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EquipInit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EquipNbr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LoadEmpty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CarType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BlockTo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Switchto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.STCC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UNNANbr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Confirmation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CheckRangeButtonDG1 = New NorriBex.CheckRangeButtonDG(Me.components)
        Me.CheckAllButtonDG1 = New NorriBex.CheckAllButtonDG(Me.components)
        Me.BottomButtonGrid1 = New NorriBex.BottomButtonGrid(Me.components)
        Me.TopButtonGrid1 = New NorriBex.TopButtonGrid(Me.components)
        Me.ScrollUpGridButton1 = New NorriBex.ScrollUpGridButton(Me.components)
        Me.ScrollDownGridButton1 = New NorriBex.ScrollDownGridButton(Me.components)
        Me.PnlCars.SuspendLayout()
        CType(Me.dgvSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblGenericPanelLabel
        '
        Me.lblGenericPanelLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblGenericPanelLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.lblGenericPanelLabel, "lblGenericPanelLabel")
        Me.lblGenericPanelLabel.Name = "lblGenericPanelLabel"
        Me.lblGenericPanelLabel.ReadOnly = True
        Me.lblGenericPanelLabel.TabStop = False
        '
        'ParentHoldingTextBox
        '
        resources.ApplyResources(Me.ParentHoldingTextBox, "ParentHoldingTextBox")
        Me.ParentHoldingTextBox.Name = "ParentHoldingTextBox"
        '
        'PnlCars
        '
        resources.ApplyResources(Me.PnlCars, "PnlCars")
        Me.PnlCars.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnlCars.Controls.Add(Me.dgvSelect)
        Me.PnlCars.Name = "PnlCars"
        '
        'dgvSelect
        '
        Me.dgvSelect.AllowUserToAddRows = False
        Me.dgvSelect.AllowUserToDeleteRows = False
        Me.dgvSelect.AllowUserToResizeColumns = False
        Me.dgvSelect.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelect.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSelect.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvSelect.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvSelect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSelect.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelect.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvSelect, "dgvSelect")
        Me.dgvSelect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSelect.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.checkbox, Me.SeqID, Me.Seq, Me.EquipInit, Me.EquipNbr, Me.LoadEmpty, Me.CarType, Me.BlockTo, Me.Switchto, Me.STCC, Me.UNNANbr, Me.Confirmation, Me.Selected})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelect.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvSelect.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvSelect.Font = My.MySettings.Default.gridlists
        Me.dgvSelect.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvSelect.MinimumSize = New System.Drawing.Size(0, 32)
        Me.dgvSelect.MultiSelect = False
        Me.dgvSelect.Name = "dgvSelect"
        Me.dgvSelect.ReadOnly = True
        Me.dgvSelect.RowHeadersVisible = False
        Me.dgvSelect.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        Me.dgvSelect.RowsDefaultCellStyle = DataGridViewCellStyle18
        Me.dgvSelect.RowTemplate.Height = 39
        Me.dgvSelect.RowTemplate.ReadOnly = True
        Me.dgvSelect.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelect.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelect.ShowCellErrors = False
        Me.dgvSelect.ShowCellToolTips = False
        Me.dgvSelect.ShowEditingIcon = False
        Me.dgvSelect.ShowRowErrors = False
        '
        'checkbox
        '
        Me.checkbox.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.[None]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.NullValue = resources.GetObject("DataGridViewCellStyle18.NullValue")
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.checkbox.DefaultCellStyle = DataGridViewCellStyle3
        Me.checkbox.Frozen = True
        resources.ApplyResources(Me.checkbox, "checkbox")
        Me.checkbox.Image = My.Resources.Resources.BlankImage
        Me.checkbox.Name = "checkbox"
        Me.checkbox.ReadOnly = True
        Me.checkbox.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Selected
        '
        Me.Selected.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.[None]
        Me.Selected.DataPropertyName = "checked"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Selected.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Selected, "Selected")
        Me.Selected.Name = "Selected"
        Me.Selected.ReadOnly = True
        Me.Selected.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Selected.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SeqID
        '
        Me.SeqID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.[None]
        Me.SeqID.DataPropertyName = "seqID"
        resources.ApplyResources(Me.SeqID, "SeqID")
        Me.SeqID.Name = "SeqID"
        Me.SeqID.ReadOnly = True
        Me.SeqID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SeqID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Seq
        '
        Me.Seq.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Seq.DataPropertyName = "seqNo"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Seq.DefaultCellStyle = DataGridViewCellStyle5
        Me.Seq.Frozen = True
        resources.ApplyResources(Me.Seq, "Seq")
        Me.Seq.Name = "Seq"
        Me.Seq.ReadOnly = True
        Me.Seq.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Seq.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'EquipInit
        '
        Me.EquipInit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.EquipInit.DataPropertyName = "equipinit"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.EquipInit.DefaultCellStyle = DataGridViewCellStyle6
        Me.EquipInit.Frozen = True
        resources.ApplyResources(Me.EquipInit, "EquipInit")
        Me.EquipInit.Name = "EquipInit"
        Me.EquipInit.ReadOnly = True
        Me.EquipInit.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.EquipInit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'EquipNbr
        '
        Me.EquipNbr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.EquipNbr.DataPropertyName = "equipnbr"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.EquipNbr.DefaultCellStyle = DataGridViewCellStyle7
        Me.EquipNbr.Frozen = True
        resources.ApplyResources(Me.EquipNbr, "EquipNbr")
        Me.EquipNbr.Name = "EquipNbr"
        Me.EquipNbr.ReadOnly = True
        Me.EquipNbr.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.EquipNbr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'LoadEmpty
        '
        Me.LoadEmpty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.LoadEmpty.DataPropertyName = "loadempty"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LoadEmpty.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.LoadEmpty, "LoadEmpty")
        Me.LoadEmpty.MaxInputLength = 3
        Me.LoadEmpty.Name = "LoadEmpty"
        Me.LoadEmpty.ReadOnly = True
        Me.LoadEmpty.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LoadEmpty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CarType
        '
        Me.CarType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CarType.DataPropertyName = "cartype"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CarType.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.CarType, "CarType")
        Me.CarType.Name = "CarType"
        Me.CarType.ReadOnly = True
        Me.CarType.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CarType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BlockTo
        '
        Me.BlockTo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.BlockTo.DataPropertyName = "blockto"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BlockTo.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.BlockTo, "BlockTo")
        Me.BlockTo.Name = "BlockTo"
        Me.BlockTo.ReadOnly = True
        Me.BlockTo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BlockTo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Switchto
        '
        Me.Switchto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Switchto.DataPropertyName = "switchto"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Switchto.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.Switchto, "Switchto")
        Me.Switchto.Name = "Switchto"
        Me.Switchto.ReadOnly = True
        Me.Switchto.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Switchto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'STCC
        '
        Me.STCC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.STCC.DataPropertyName = "stccdesc"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.STCC.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.STCC, "STCC")
        Me.STCC.Name = "STCC"
        Me.STCC.ReadOnly = True
        Me.STCC.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.STCC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UNNANbr
        '
        Me.UNNANbr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.UNNANbr.DataPropertyName = "UNNAnbr"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.UNNANbr.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.UNNANbr, "UNNANbr")
        Me.UNNANbr.Name = "UNNANbr"
        Me.UNNANbr.ReadOnly = True
        Me.UNNANbr.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.UNNANbr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Confirmation
        '
        Me.Confirmation.DataPropertyName = "confirmation"
        resources.ApplyResources(Me.Confirmation, "Confirmation")
        Me.Confirmation.Name = "Confirmation"
        Me.Confirmation.ReadOnly = True
        Me.Confirmation.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Confirmation.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CheckRangeButtonDG1
        '
        resources.ApplyResources(Me.CheckRangeButtonDG1, "CheckRangeButtonDG1")
        Me.CheckRangeButtonDG1.Name = "CheckRangeButtonDG1"
        Me.CheckRangeButtonDG1.ucDataGridView = Me.dgvSelect
        Me.CheckRangeButtonDG1.UseVisualStyleBackColor = True
        '
        'CheckAllButtonDG1
        '
        resources.ApplyResources(Me.CheckAllButtonDG1, "CheckAllButtonDG1")
        Me.CheckAllButtonDG1.Name = "CheckAllButtonDG1"
        Me.CheckAllButtonDG1.ucDataGridView = Me.dgvSelect
        Me.CheckAllButtonDG1.UseVisualStyleBackColor = True
        '
        'BottomButtonGrid1
        '
        resources.ApplyResources(Me.BottomButtonGrid1, "BottomButtonGrid1")
        Me.BottomButtonGrid1.Name = "BottomButtonGrid1"
        Me.BottomButtonGrid1.ucCurDGV = Me.dgvSelect
        Me.BottomButtonGrid1.UseVisualStyleBackColor = True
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
        'ScrollDownGridButton1
        '
        resources.ApplyResources(Me.ScrollDownGridButton1, "ScrollDownGridButton1")
        Me.ScrollDownGridButton1.Name = "ScrollDownGridButton1"
        Me.ScrollDownGridButton1.ucCurDGV = Me.dgvSelect
        Me.ScrollDownGridButton1.UseVisualStyleBackColor = True
        '
        'UCCarsTrainReseqDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CheckRangeButtonDG1)
        Me.Controls.Add(Me.CheckAllButtonDG1)
        Me.Controls.Add(Me.PnlCars)
        Me.Controls.Add(Me.BottomButtonGrid1)
        Me.Controls.Add(Me.TopButtonGrid1)
        Me.Controls.Add(Me.ScrollUpGridButton1)
        Me.Controls.Add(Me.ScrollDownGridButton1)
        Me.Controls.Add(Me.ParentHoldingTextBox)
        Me.Controls.Add(Me.lblGenericPanelLabel)
        Me.Name = "UCCarsTrainReseqDG"
        Me.PnlCars.ResumeLayout(False)
        CType(Me.dgvSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGenericPanelLabel As System.Windows.Forms.TextBox
    Friend WithEvents ParentHoldingTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ScrollDownGridButton1 As NorriBex.ScrollDownGridButton
    Friend WithEvents ScrollUpGridButton1 As NorriBex.ScrollUpGridButton
    Friend WithEvents TopButtonGrid1 As NorriBex.TopButtonGrid
    Friend WithEvents BottomButtonGrid1 As NorriBex.BottomButtonGrid
    Friend WithEvents PnlCars As System.Windows.Forms.Panel
    Friend WithEvents dgvSelect As System.Windows.Forms.DataGridView
    Friend WithEvents CheckAllButtonDG1 As NorriBex.CheckAllButtonDG
    Friend WithEvents checkbox As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Selected As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SeqID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Seq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EquipInit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EquipNbr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LoadEmpty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CarType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BlockTo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Switchto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents STCC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UNNANbr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Confirmation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckRangeButtonDG1 As NorriBex.CheckRangeButtonDG

End Class
