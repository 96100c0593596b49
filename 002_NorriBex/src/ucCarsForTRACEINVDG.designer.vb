<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCarsForTRACEINVDG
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucCarsForTRACEINVDG))
        Me.pnlCars = New System.Windows.Forms.Panel()
        Me.dgvSelect = New System.Windows.Forms.DataGridView()
        Me.checkbox = New System.Windows.Forms.DataGridViewImageColumn()
        Me.selected = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.inventoryID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tracksequence = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.equipinit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.equipnbr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.loadempty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cartype = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.blockto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SwitchTo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stccdesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.blocktoaddr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.confirmation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentHoldingTextBox = New System.Windows.Forms.TextBox()
        Me.lblGenericPanelLabel = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CheckAllButtonDG1 = New NorriBex.CheckAllButtonDG(Me.components)
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.BottomButtonGrid1 = New NorriBex.BottomButtonGrid(Me.components)
        Me.ScrollDownGridButton1 = New NorriBex.ScrollDownGridButton(Me.components)
        Me.ScrollUpGridButton1 = New NorriBex.ScrollUpGridButton(Me.components)
        Me.TopButtonGrid1 = New NorriBex.TopButtonGrid(Me.components)
        Me.CheckRangeButtonDG1 = New NorriBex.CheckRangeButtonDG(Me.components)
        Me.pnlCars.SuspendLayout()
        CType(Me.dgvSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlCars
        '
        resources.ApplyResources(Me.pnlCars, "pnlCars")
        Me.pnlCars.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCars.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCars.Controls.Add(Me.dgvSelect)
        Me.pnlCars.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCars.Name = "pnlCars"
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
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelect.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.dgvSelect, "dgvSelect")
        Me.dgvSelect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSelect.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.checkbox, Me.inventoryID, Me.tracksequence, Me.equipinit, Me.equipnbr, Me.loadempty, Me.cartype, Me.blockto, Me.SwitchTo, Me.stccdesc, Me.blocktoaddr, Me.confirmation, Me.selected})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelect.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvSelect.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvSelect.Font = My.MySettings.Default.gridlists
        Me.dgvSelect.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvSelect.MinimumSize = New System.Drawing.Size(0, 32)
        Me.dgvSelect.MultiSelect = False
        Me.dgvSelect.Name = "dgvSelect"
        Me.dgvSelect.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelect.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvSelect.RowHeadersVisible = False
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelect.RowsDefaultCellStyle = DataGridViewCellStyle4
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
        Me.checkbox.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.NullValue = resources.GetObject("DataGridViewCellStyle3.NullValue")
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.checkbox.DefaultCellStyle = DataGridViewCellStyle8
        Me.checkbox.Frozen = True
        resources.ApplyResources(Me.checkbox, "checkbox")
        Me.checkbox.Image = My.Resources.Resources.BlankImage
        Me.checkbox.Name = "checkbox"
        Me.checkbox.ReadOnly = True
        Me.checkbox.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'selected
        '
        Me.selected.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.selected.DataPropertyName = "checked"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.selected.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.selected, "selected")
        Me.selected.Name = "selected"
        Me.selected.ReadOnly = True
        Me.selected.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'inventoryID
        '
        Me.inventoryID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.inventoryID.DataPropertyName = "inventoryid"
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        Me.inventoryID.DefaultCellStyle = DataGridViewCellStyle10
        Me.inventoryID.Frozen = True
        resources.ApplyResources(Me.inventoryID, "inventoryID")
        Me.inventoryID.Name = "inventoryID"
        Me.inventoryID.ReadOnly = True
        Me.inventoryID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.inventoryID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tracksequence
        '
        Me.tracksequence.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.tracksequence.DataPropertyName = "tracksequence"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tracksequence.DefaultCellStyle = DataGridViewCellStyle11
        Me.tracksequence.Frozen = True
        resources.ApplyResources(Me.tracksequence, "tracksequence")
        Me.tracksequence.Name = "tracksequence"
        Me.tracksequence.ReadOnly = True
        Me.tracksequence.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'equipinit
        '
        Me.equipinit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.equipinit.DataPropertyName = "equipinit"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.equipinit.DefaultCellStyle = DataGridViewCellStyle12
        Me.equipinit.Frozen = True
        resources.ApplyResources(Me.equipinit, "equipinit")
        Me.equipinit.Name = "equipinit"
        Me.equipinit.ReadOnly = True
        Me.equipinit.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'equipnbr
        '
        Me.equipnbr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.equipnbr.DataPropertyName = "equipnbr"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.equipnbr.DefaultCellStyle = DataGridViewCellStyle13
        Me.equipnbr.Frozen = True
        resources.ApplyResources(Me.equipnbr, "equipnbr")
        Me.equipnbr.Name = "equipnbr"
        Me.equipnbr.ReadOnly = True
        Me.equipnbr.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'loadempty
        '
        Me.loadempty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.loadempty.DataPropertyName = "loadempty"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.loadempty.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.loadempty, "loadempty")
        Me.loadempty.MaxInputLength = 3
        Me.loadempty.Name = "loadempty"
        Me.loadempty.ReadOnly = True
        Me.loadempty.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'cartype
        '
        Me.cartype.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cartype.DataPropertyName = "cartype"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.cartype.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.cartype, "cartype")
        Me.cartype.Name = "cartype"
        Me.cartype.ReadOnly = True
        Me.cartype.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'blockto
        '
        Me.blockto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.blockto.DataPropertyName = "blockto"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.blockto.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.blockto, "blockto")
        Me.blockto.Name = "blockto"
        Me.blockto.ReadOnly = True
        Me.blockto.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'SwitchTo
        '
        Me.SwitchTo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.SwitchTo.DataPropertyName = "switchto"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SwitchTo.DefaultCellStyle = DataGridViewCellStyle15
        resources.ApplyResources(Me.SwitchTo, "SwitchTo")
        Me.SwitchTo.Name = "SwitchTo"
        Me.SwitchTo.ReadOnly = True
        Me.SwitchTo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'stccdesc
        '
        Me.stccdesc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.stccdesc.DataPropertyName = "stccdesc"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.stccdesc.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.stccdesc, "stccdesc")
        Me.stccdesc.Name = "stccdesc"
        Me.stccdesc.ReadOnly = True
        Me.stccdesc.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'blocktoaddr
        '
        Me.blocktoaddr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.blocktoaddr.DataPropertyName = "UNNANbr"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.blocktoaddr.DefaultCellStyle = DataGridViewCellStyle17
        resources.ApplyResources(Me.blocktoaddr, "blocktoaddr")
        Me.blocktoaddr.Name = "blocktoaddr"
        Me.blocktoaddr.ReadOnly = True
        Me.blocktoaddr.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'confirmation
        '
        Me.confirmation.DataPropertyName = "confirmation"
        resources.ApplyResources(Me.confirmation, "confirmation")
        Me.confirmation.Name = "confirmation"
        Me.confirmation.ReadOnly = True
        '
        'ParentHoldingTextBox
        '
        resources.ApplyResources(Me.ParentHoldingTextBox, "ParentHoldingTextBox")
        Me.ParentHoldingTextBox.Name = "ParentHoldingTextBox"
        '
        'lblGenericPanelLabel
        '
        Me.lblGenericPanelLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblGenericPanelLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblGenericPanelLabel.Font = My.MySettings.Default.labelnormal
        resources.ApplyResources(Me.lblGenericPanelLabel, "lblGenericPanelLabel")
        Me.lblGenericPanelLabel.Name = "lblGenericPanelLabel"
        Me.lblGenericPanelLabel.ReadOnly = True
        Me.lblGenericPanelLabel.TabStop = False
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.TabStop = False
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CheckAllButtonDG1
        '
        resources.ApplyResources(Me.CheckAllButtonDG1, "CheckAllButtonDG1")
        Me.CheckAllButtonDG1.Name = "CheckAllButtonDG1"
        Me.CheckAllButtonDG1.ucDataGridView = Me.dgvSelect
        Me.CheckAllButtonDG1.UseVisualStyleBackColor = True
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.NullValue = resources.GetObject("DataGridViewCellStyle18.NullValue")
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewImageColumn1.Frozen = True
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.BlankImage
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'BottomButtonGrid1
        '
        resources.ApplyResources(Me.BottomButtonGrid1, "BottomButtonGrid1")
        Me.BottomButtonGrid1.Name = "BottomButtonGrid1"
        Me.BottomButtonGrid1.ucCurDGV = Me.dgvSelect
        Me.BottomButtonGrid1.UseVisualStyleBackColor = True
        '
        'ScrollDownGridButton1
        '
        resources.ApplyResources(Me.ScrollDownGridButton1, "ScrollDownGridButton1")
        Me.ScrollDownGridButton1.Name = "ScrollDownGridButton1"
        Me.ScrollDownGridButton1.ucCurDGV = Me.dgvSelect
        Me.ScrollDownGridButton1.UseVisualStyleBackColor = True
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
        'ucCarsForTRACEINVDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CheckRangeButtonDG1)
        Me.Controls.Add(Me.CheckAllButtonDG1)
        Me.Controls.Add(Me.BottomButtonGrid1)
        Me.Controls.Add(Me.ScrollDownGridButton1)
        Me.Controls.Add(Me.ScrollUpGridButton1)
        Me.Controls.Add(Me.TopButtonGrid1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblGenericPanelLabel)
        Me.Controls.Add(Me.ParentHoldingTextBox)
        Me.Controls.Add(Me.pnlCars)
        Me.Name = "ucCarsForTRACEINVDG"
        Me.pnlCars.ResumeLayout(False)
        CType(Me.dgvSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlCars As System.Windows.Forms.Panel
    Friend WithEvents ParentHoldingTextBox As System.Windows.Forms.TextBox
    Friend WithEvents lblGenericPanelLabel As System.Windows.Forms.TextBox
    Friend WithEvents dgvSelect As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TopButtonGrid1 As NorriBex.TopButtonGrid
    Friend WithEvents BottomButtonGrid1 As NorriBex.BottomButtonGrid
    Friend WithEvents ScrollDownGridButton1 As NorriBex.ScrollDownGridButton
    Friend WithEvents ScrollUpGridButton1 As NorriBex.ScrollUpGridButton
    Friend WithEvents CheckAllButtonDG1 As NorriBex.CheckAllButtonDG
    Friend WithEvents checkbox As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents selected As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents inventoryID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tracksequence As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents equipinit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents equipnbr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents loadempty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cartype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents blockto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SwitchTo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stccdesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents blocktoaddr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents confirmation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckRangeButtonDG1 As NorriBex.CheckRangeButtonDG

End Class
