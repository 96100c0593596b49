<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCCarsforTrainDG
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCCarsforTrainDG))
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
        Me.SwitchTo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.STCC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UNNANbr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Confirmation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblGenericPanelLabel = New System.Windows.Forms.TextBox()
        Me.pnlCars = New System.Windows.Forms.Panel()
        Me.ParentHoldingTextBox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.CheckAllButtonDG1 = New NorriBex.CheckAllButtonDG(Me.components)
        Me.ScrollDownGridButton1 = New NorriBex.ScrollDownGridButton(Me.components)
        Me.BottomButtonGrid1 = New NorriBex.BottomButtonGrid(Me.components)
        Me.ScrollUpGridButton1 = New NorriBex.ScrollUpGridButton(Me.components)
        Me.TopButtonGrid1 = New NorriBex.TopButtonGrid(Me.components)
        Me.CheckRangeButtonDG1 = New NorriBex.CheckRangeButtonDG(Me.components)
        CType(Me.dgvSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCars.SuspendLayout()
        Me.SuspendLayout()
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
        Me.dgvSelect.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.checkbox, Me.SeqID, Me.Seq, Me.EquipInit, Me.EquipNbr, Me.LoadEmpty, Me.CarType, Me.BlockTo, Me.SwitchTo, Me.STCC, Me.UNNANbr, Me.Confirmation, Me.Selected})
        DataGridViewCellStyle19 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelect.DefaultCellStyle = DataGridViewCellStyle19
        Me.dgvSelect.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvSelect.Font = My.MySettings.Default.gridlists
        Me.dgvSelect.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvSelect.MinimumSize = New System.Drawing.Size(0, 32)
        Me.dgvSelect.MultiSelect = False
        Me.dgvSelect.Name = "dgvSelect"
        Me.dgvSelect.ReadOnly = True
        Me.dgvSelect.RowHeadersVisible = False
        Me.dgvSelect.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle15 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        Me.dgvSelect.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvSelect.RowTemplate.Height = 39
        Me.dgvSelect.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelect.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelect.ShowCellErrors = False
        Me.dgvSelect.ShowCellToolTips = False
        Me.dgvSelect.ShowEditingIcon = False
        Me.dgvSelect.ShowRowErrors = False
        '
        'checkbox
        '
        Me.checkbox.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.NullValue = resources.GetObject("DataGridViewCellStyle19.NullValue")
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.checkbox.DefaultCellStyle = DataGridViewCellStyle6
        Me.checkbox.Frozen = True
        resources.ApplyResources(Me.checkbox, "checkbox")
        Me.checkbox.Image = My.Resources.Resources.BlankImage
        Me.checkbox.Name = "checkbox"
        Me.checkbox.ReadOnly = True
        Me.checkbox.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.checkbox.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Selected
        '
        Me.Selected.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Selected.DataPropertyName = "checked"
        DataGridViewCellStyle7 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Selected.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Selected, "Selected")
        Me.Selected.Name = "Selected"
        Me.Selected.ReadOnly = True
        Me.Selected.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'SeqID
        '
        Me.SeqID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SeqID.DataPropertyName = "SeqID"
        resources.ApplyResources(Me.SeqID, "SeqID")
        Me.SeqID.Name = "SeqID"
        Me.SeqID.ReadOnly = True
        Me.SeqID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Seq
        '
        Me.Seq.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Seq.DataPropertyName = "SeqNo"
        DataGridViewCellStyle8 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Seq.DefaultCellStyle = DataGridViewCellStyle8
        Me.Seq.Frozen = True
        resources.ApplyResources(Me.Seq, "Seq")
        Me.Seq.Name = "Seq"
        Me.Seq.ReadOnly = True
        Me.Seq.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'EquipInit
        '
        Me.EquipInit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.EquipInit.DataPropertyName = "equipinit"
        DataGridViewCellStyle9 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.EquipInit.DefaultCellStyle = DataGridViewCellStyle9
        Me.EquipInit.Frozen = True
        resources.ApplyResources(Me.EquipInit, "EquipInit")
        Me.EquipInit.Name = "EquipInit"
        Me.EquipInit.ReadOnly = True
        Me.EquipInit.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'EquipNbr
        '
        Me.EquipNbr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.EquipNbr.DataPropertyName = "equipnbr"
        DataGridViewCellStyle10 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.EquipNbr.DefaultCellStyle = DataGridViewCellStyle10
        Me.EquipNbr.Frozen = True
        resources.ApplyResources(Me.EquipNbr, "EquipNbr")
        Me.EquipNbr.Name = "EquipNbr"
        Me.EquipNbr.ReadOnly = True
        Me.EquipNbr.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'LoadEmpty
        '
        Me.LoadEmpty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.LoadEmpty.DataPropertyName = "loadempty"
        DataGridViewCellStyle11 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LoadEmpty.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.LoadEmpty, "LoadEmpty")
        Me.LoadEmpty.MaxInputLength = 3
        Me.LoadEmpty.Name = "LoadEmpty"
        Me.LoadEmpty.ReadOnly = True
        Me.LoadEmpty.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'CarType
        '
        Me.CarType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CarType.DataPropertyName = "cartype"
        DataGridViewCellStyle12 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CarType.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.CarType, "CarType")
        Me.CarType.Name = "CarType"
        Me.CarType.ReadOnly = True
        Me.CarType.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'BlockTo
        '
        Me.BlockTo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.BlockTo.DataPropertyName = "blockto"
        DataGridViewCellStyle13 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BlockTo.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.BlockTo, "BlockTo")
        Me.BlockTo.Name = "BlockTo"
        Me.BlockTo.ReadOnly = True
        Me.BlockTo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'SwitchTo
        '
        Me.SwitchTo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.SwitchTo.DataPropertyName = "switchto"
        DataGridViewCellStyle14 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SwitchTo.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.SwitchTo, "SwitchTo")
        Me.SwitchTo.Name = "SwitchTo"
        Me.SwitchTo.ReadOnly = True
        Me.SwitchTo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'STCC
        '
        Me.STCC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.STCC.DataPropertyName = "stccdesc"
        DataGridViewCellStyle16 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.STCC.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.STCC, "STCC")
        Me.STCC.Name = "STCC"
        Me.STCC.ReadOnly = True
        Me.STCC.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'UNNANbr
        '
        Me.UNNANbr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.UNNANbr.DataPropertyName = "UNNAnbr"
        DataGridViewCellStyle17 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.UNNANbr.DefaultCellStyle = DataGridViewCellStyle17
        resources.ApplyResources(Me.UNNANbr, "UNNANbr")
        Me.UNNANbr.Name = "UNNANbr"
        Me.UNNANbr.ReadOnly = True
        Me.UNNANbr.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Confirmation
        '
        Me.Confirmation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Confirmation.DataPropertyName = "confirmation"
        resources.ApplyResources(Me.Confirmation, "Confirmation")
        Me.Confirmation.Name = "Confirmation"
        Me.Confirmation.ReadOnly = True
        Me.Confirmation.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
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
        'pnlCars
        '
        resources.ApplyResources(Me.pnlCars, "pnlCars")
        Me.pnlCars.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCars.Controls.Add(Me.dgvSelect)
        Me.pnlCars.Name = "pnlCars"
        '
        'ParentHoldingTextBox
        '
        resources.ApplyResources(Me.ParentHoldingTextBox, "ParentHoldingTextBox")
        Me.ParentHoldingTextBox.Name = "ParentHoldingTextBox"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.TabStop = False
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle32 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle32.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle32.NullValue = resources.GetObject("DataGridViewCellStyle32.NullValue")
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewImageColumn1.Frozen = True
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.BlankImage
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'CheckAllButtonDG1
        '
        resources.ApplyResources(Me.CheckAllButtonDG1, "CheckAllButtonDG1")
        Me.CheckAllButtonDG1.Name = "CheckAllButtonDG1"
        Me.CheckAllButtonDG1.ucDataGridView = Me.dgvSelect
        Me.CheckAllButtonDG1.UseVisualStyleBackColor = True
        '
        'ScrollDownGridButton1
        '
        resources.ApplyResources(Me.ScrollDownGridButton1, "ScrollDownGridButton1")
        Me.ScrollDownGridButton1.Name = "ScrollDownGridButton1"
        Me.ScrollDownGridButton1.ucCurDGV = Me.dgvSelect
        Me.ScrollDownGridButton1.UseVisualStyleBackColor = True
        '
        'BottomButtonGrid1
        '
        resources.ApplyResources(Me.BottomButtonGrid1, "BottomButtonGrid1")
        Me.BottomButtonGrid1.Name = "BottomButtonGrid1"
        Me.BottomButtonGrid1.ucCurDGV = Me.dgvSelect
        Me.BottomButtonGrid1.UseVisualStyleBackColor = True
        '
        'ScrollUpGridButton1
        '
        resources.ApplyResources(Me.ScrollUpGridButton1, "ScrollUpGridButton1")
        Me.ScrollUpGridButton1.Name = "ScrollUpGridButton1"
        Me.ScrollUpGridButton1.ucCurDGV = Me.dgvSelect
        Me.ScrollUpGridButton1.UseVisualStyleBackColor = True
        '
        'TopButtonGrid1
        '
        resources.ApplyResources(Me.TopButtonGrid1, "TopButtonGrid1")
        Me.TopButtonGrid1.Name = "TopButtonGrid1"
        Me.TopButtonGrid1.ucCurDGV = Me.dgvSelect
        Me.TopButtonGrid1.UseVisualStyleBackColor = True
        '
        'CheckRangeButtonDG1
        '
        resources.ApplyResources(Me.CheckRangeButtonDG1, "CheckRangeButtonDG1")
        Me.CheckRangeButtonDG1.Name = "CheckRangeButtonDG1"
        Me.CheckRangeButtonDG1.ucDataGridView = Me.dgvSelect
        Me.CheckRangeButtonDG1.UseVisualStyleBackColor = True
        '
        'UCCarsforTrainDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CheckRangeButtonDG1)
        Me.Controls.Add(Me.CheckAllButtonDG1)
        Me.Controls.Add(Me.ScrollDownGridButton1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.BottomButtonGrid1)
        Me.Controls.Add(Me.ParentHoldingTextBox)
        Me.Controls.Add(Me.pnlCars)
        Me.Controls.Add(Me.lblGenericPanelLabel)
        Me.Controls.Add(Me.ScrollUpGridButton1)
        Me.Controls.Add(Me.TopButtonGrid1)
        Me.Name = "UCCarsforTrainDG"
        CType(Me.dgvSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCars.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TopButtonGrid1 As NorriBex.TopButtonGrid
    Friend WithEvents ScrollUpGridButton1 As NorriBex.ScrollUpGridButton
    Friend WithEvents dgvSelect As System.Windows.Forms.DataGridView
    Friend WithEvents lblGenericPanelLabel As System.Windows.Forms.TextBox
    Friend WithEvents pnlCars As System.Windows.Forms.Panel
    Friend WithEvents ParentHoldingTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BottomButtonGrid1 As NorriBex.BottomButtonGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ScrollDownGridButton1 As NorriBex.ScrollDownGridButton
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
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
    Friend WithEvents SwitchTo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents STCC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UNNANbr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Confirmation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckRangeButtonDG1 As NorriBex.CheckRangeButtonDG

End Class
