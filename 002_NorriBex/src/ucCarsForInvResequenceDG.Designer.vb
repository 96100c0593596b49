<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCarsForInvResequenceDG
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucCarsForInvResequenceDG))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnlCars = New System.Windows.Forms.Panel
        Me.dgvSelect = New System.Windows.Forms.DataGridView
        Me.checkbox = New System.Windows.Forms.DataGridViewImageColumn
        Me.selected = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.inventoryID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tracksequence = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.equipinit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.equipnbr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.loadempty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cartype = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BlockTo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SwitchTo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.switchinstructions = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.stccdesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UNNANbr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.badorderind = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.specialinstructions = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ai = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.track = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.spot = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lastmove = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.icroad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.icdatetime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.confirmation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ParentHoldingTextBox = New System.Windows.Forms.TextBox
        Me.lblGenericPanelLabel = New System.Windows.Forms.TextBox
        Me.CheckRangeButtonDG1 = New NorriBex.CheckRangeButtonDG(Me.components)
        Me.CheckAllButtonDG1 = New NorriBex.CheckAllButtonDG(Me.components)
        Me.BottomButtonGrid1 = New NorriBex.BottomButtonGrid(Me.components)
        Me.ScrollDownGridButton1 = New NorriBex.ScrollDownGridButton(Me.components)
        Me.ScrollUpGridButton1 = New NorriBex.ScrollUpGridButton(Me.components)
        Me.TopButtonGrid1 = New NorriBex.TopButtonGrid(Me.components)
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
        Me.pnlCars.Font = My.MySettings.Default.nonpropfont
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
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelect.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.dgvSelect, "dgvSelect")
        Me.dgvSelect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSelect.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.checkbox, Me.inventoryID, Me.tracksequence, Me.equipinit, Me.equipnbr, Me.loadempty, Me.cartype, Me.BlockTo, Me.SwitchTo, Me.switchinstructions, Me.stccdesc, Me.UNNANbr, Me.badorderind, Me.specialinstructions, Me.ai, Me.track, Me.spot, Me.lastmove, Me.icroad, Me.icdatetime, Me.confirmation, Me.selected})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelect.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvSelect.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvSelect.Font = My.MySettings.Default.gridlists
        Me.dgvSelect.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvSelect.MinimumSize = New System.Drawing.Size(0, 32)
        Me.dgvSelect.MultiSelect = False
        Me.dgvSelect.Name = "dgvSelect"
        Me.dgvSelect.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelect.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvSelect.RowHeadersVisible = False
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelect.RowsDefaultCellStyle = DataGridViewCellStyle7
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
        Me.selected.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'inventoryID
        '
        Me.inventoryID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.inventoryID.DataPropertyName = "inventoryid"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.inventoryID.DefaultCellStyle = DataGridViewCellStyle10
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
        Me.tracksequence.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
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
        Me.equipinit.MaxInputLength = 4
        Me.equipinit.Name = "equipinit"
        Me.equipinit.ReadOnly = True
        Me.equipinit.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.equipinit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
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
        Me.equipnbr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'loadempty
        '
        Me.loadempty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.loadempty.DataPropertyName = "loadempty"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.loadempty.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.loadempty, "loadempty")
        Me.loadempty.MaxInputLength = 2
        Me.loadempty.Name = "loadempty"
        Me.loadempty.ReadOnly = True
        Me.loadempty.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.loadempty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'cartype
        '
        Me.cartype.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cartype.DataPropertyName = "cartype"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.cartype.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.cartype, "cartype")
        Me.cartype.MaxInputLength = 3
        Me.cartype.Name = "cartype"
        Me.cartype.ReadOnly = True
        Me.cartype.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.cartype.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BlockTo
        '
        Me.BlockTo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.BlockTo.DataPropertyName = "blockto"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BlockTo.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.BlockTo, "BlockTo")
        Me.BlockTo.MaxInputLength = 15
        Me.BlockTo.Name = "BlockTo"
        Me.BlockTo.ReadOnly = True
        Me.BlockTo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BlockTo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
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
        Me.SwitchTo.MaxInputLength = 15
        Me.SwitchTo.Name = "SwitchTo"
        Me.SwitchTo.ReadOnly = True
        Me.SwitchTo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SwitchTo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'switchinstructions
        '
        Me.switchinstructions.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.switchinstructions.DataPropertyName = "switchinstructions"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.switchinstructions.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.switchinstructions, "switchinstructions")
        Me.switchinstructions.MaxInputLength = 40
        Me.switchinstructions.Name = "switchinstructions"
        Me.switchinstructions.ReadOnly = True
        Me.switchinstructions.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.switchinstructions.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'stccdesc
        '
        Me.stccdesc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.stccdesc.DataPropertyName = "stccdesc"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.stccdesc.DefaultCellStyle = DataGridViewCellStyle17
        resources.ApplyResources(Me.stccdesc, "stccdesc")
        Me.stccdesc.MaxInputLength = 7
        Me.stccdesc.Name = "stccdesc"
        Me.stccdesc.ReadOnly = True
        Me.stccdesc.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.stccdesc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UNNANbr
        '
        Me.UNNANbr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.UNNANbr.DataPropertyName = "UNNANbr"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.UNNANbr.DefaultCellStyle = DataGridViewCellStyle18
        resources.ApplyResources(Me.UNNANbr, "UNNANbr")
        Me.UNNANbr.MaxInputLength = 6
        Me.UNNANbr.Name = "UNNANbr"
        Me.UNNANbr.ReadOnly = True
        Me.UNNANbr.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.UNNANbr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'badorderind
        '
        Me.badorderind.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.badorderind.DataPropertyName = "badorderind"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.badorderind.DefaultCellStyle = DataGridViewCellStyle19
        resources.ApplyResources(Me.badorderind, "badorderind")
        Me.badorderind.MaxInputLength = 1
        Me.badorderind.Name = "badorderind"
        Me.badorderind.ReadOnly = True
        Me.badorderind.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.badorderind.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'specialinstructions
        '
        Me.specialinstructions.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.specialinstructions.DataPropertyName = "specialinstructions"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.specialinstructions.DefaultCellStyle = DataGridViewCellStyle20
        resources.ApplyResources(Me.specialinstructions, "specialinstructions")
        Me.specialinstructions.MaxInputLength = 60
        Me.specialinstructions.Name = "specialinstructions"
        Me.specialinstructions.ReadOnly = True
        Me.specialinstructions.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.specialinstructions.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ai
        '
        Me.ai.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ai.DataPropertyName = "ai"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ai.DefaultCellStyle = DataGridViewCellStyle21
        resources.ApplyResources(Me.ai, "ai")
        Me.ai.MaxInputLength = 2
        Me.ai.Name = "ai"
        Me.ai.ReadOnly = True
        Me.ai.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'track
        '
        Me.track.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.track.DataPropertyName = "track"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.track.DefaultCellStyle = DataGridViewCellStyle22
        resources.ApplyResources(Me.track, "track")
        Me.track.MaxInputLength = 10
        Me.track.Name = "track"
        Me.track.ReadOnly = True
        Me.track.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.track.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'spot
        '
        Me.spot.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.spot.DataPropertyName = "spot"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.spot.DefaultCellStyle = DataGridViewCellStyle23
        resources.ApplyResources(Me.spot, "spot")
        Me.spot.MaxInputLength = 2
        Me.spot.Name = "spot"
        Me.spot.ReadOnly = True
        Me.spot.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.spot.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'lastmove
        '
        Me.lastmove.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.lastmove.DataPropertyName = "lastmove"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.lastmove.DefaultCellStyle = DataGridViewCellStyle24
        resources.ApplyResources(Me.lastmove, "lastmove")
        Me.lastmove.MaxInputLength = 4
        Me.lastmove.Name = "lastmove"
        Me.lastmove.ReadOnly = True
        Me.lastmove.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.lastmove.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'icroad
        '
        Me.icroad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.icroad.DataPropertyName = "icroad"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.icroad.DefaultCellStyle = DataGridViewCellStyle25
        resources.ApplyResources(Me.icroad, "icroad")
        Me.icroad.MaxInputLength = 4
        Me.icroad.Name = "icroad"
        Me.icroad.ReadOnly = True
        Me.icroad.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.icroad.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'icdatetime
        '
        Me.icdatetime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.icdatetime.DataPropertyName = "icdatetime"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.icdatetime.DefaultCellStyle = DataGridViewCellStyle26
        resources.ApplyResources(Me.icdatetime, "icdatetime")
        Me.icdatetime.MaxInputLength = 20
        Me.icdatetime.Name = "icdatetime"
        Me.icdatetime.ReadOnly = True
        Me.icdatetime.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.icdatetime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'confirmation
        '
        Me.confirmation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.confirmation.DataPropertyName = "confirmation"
        resources.ApplyResources(Me.confirmation, "confirmation")
        Me.confirmation.MaxInputLength = 255
        Me.confirmation.Name = "confirmation"
        Me.confirmation.ReadOnly = True
        Me.confirmation.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.confirmation.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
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
        'ucCarsForInvResequenceDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CheckRangeButtonDG1)
        Me.Controls.Add(Me.CheckAllButtonDG1)
        Me.Controls.Add(Me.BottomButtonGrid1)
        Me.Controls.Add(Me.ScrollDownGridButton1)
        Me.Controls.Add(Me.ScrollUpGridButton1)
        Me.Controls.Add(Me.TopButtonGrid1)
        Me.Controls.Add(Me.lblGenericPanelLabel)
        Me.Controls.Add(Me.ParentHoldingTextBox)
        Me.Controls.Add(Me.pnlCars)
        Me.Name = "ucCarsForInvResequenceDG"
        Me.pnlCars.ResumeLayout(False)
        CType(Me.dgvSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlCars As System.Windows.Forms.Panel
    Friend WithEvents ParentHoldingTextBox As System.Windows.Forms.TextBox
    Friend WithEvents lblGenericPanelLabel As System.Windows.Forms.TextBox
    Friend WithEvents BottomButtonGrid1 As NorriBex.BottomButtonGrid
    Friend WithEvents ScrollDownGridButton1 As NorriBex.ScrollDownGridButton
    Friend WithEvents ScrollUpGridButton1 As NorriBex.ScrollUpGridButton
    Friend WithEvents TopButtonGrid1 As NorriBex.TopButtonGrid
    Friend WithEvents CheckAllButtonDG1 As NorriBex.CheckAllButtonDG
    Friend WithEvents CheckRangeButtonDG1 As NorriBex.CheckRangeButtonDG
    Friend WithEvents dgvSelect As System.Windows.Forms.DataGridView
    Friend WithEvents checkbox As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents selected As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents inventoryID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tracksequence As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents equipinit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents equipnbr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents loadempty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cartype As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BlockTo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SwitchTo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents switchinstructions As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stccdesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UNNANbr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents badorderind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents specialinstructions As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents track As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents spot As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lastmove As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents icroad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents icdatetime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents confirmation As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
