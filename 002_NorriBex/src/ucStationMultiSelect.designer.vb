<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucStationMultiSelect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucStationMultiSelect))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ParentHoldingTextBox = New System.Windows.Forms.TextBox
        Me.lblGenericPanelLabel = New System.Windows.Forms.TextBox
        Me.dgvStations = New System.Windows.Forms.DataGridView
        Me.TrainSelectedImage = New System.Windows.Forms.DataGridViewImageColumn
        Me.StationId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StationName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LastUpdateDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Checked = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CheckAllButtonDG1 = New NorriBex.CheckAllButtonDG(Me.components)
        Me.ScrollDownGridButton = New NorriBex.ScrollDownGridButton(Me.components)
        Me.BottomButtonGrid = New NorriBex.BottomButtonGrid(Me.components)
        Me.ScrollUpGridButton = New NorriBex.ScrollUpGridButton(Me.components)
        Me.TopButtonGrid = New NorriBex.TopButtonGrid(Me.components)
        Me.CheckRangeButtonDG1 = New NorriBex.CheckRangeButtonDG(Me.components)
        CType(Me.dgvStations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        'dgvStations
        '
        Me.dgvStations.AllowUserToAddRows = False
        Me.dgvStations.AllowUserToDeleteRows = False
        Me.dgvStations.AllowUserToResizeColumns = False
        Me.dgvStations.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvStations.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvStations.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvStations.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvStations.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        Me.dgvStations.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvStations.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvStations, "dgvStations")
        Me.dgvStations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvStations.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TrainSelectedImage, Me.StationId, Me.StationName, Me.LastUpdateDate, Me.Checked})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvStations.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvStations.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvStations.Font = My.MySettings.Default.gridlists
        Me.dgvStations.MultiSelect = False
        Me.dgvStations.Name = "dgvStations"
        Me.dgvStations.ReadOnly = True
        Me.dgvStations.RowHeadersVisible = False
        Me.dgvStations.RowTemplate.Height = 39
        Me.dgvStations.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStations.ShowCellErrors = False
        Me.dgvStations.ShowCellToolTips = False
        Me.dgvStations.ShowEditingIcon = False
        Me.dgvStations.ShowRowErrors = False
        '
        'TrainSelectedImage
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.NullValue = resources.GetObject("DataGridViewCellStyle3.NullValue")
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.TrainSelectedImage.DefaultCellStyle = DataGridViewCellStyle3
        Me.TrainSelectedImage.Frozen = True
        resources.ApplyResources(Me.TrainSelectedImage, "TrainSelectedImage")
        Me.TrainSelectedImage.Image = My.Resources.Resources.BlankImage
        Me.TrainSelectedImage.Name = "TrainSelectedImage"
        Me.TrainSelectedImage.ReadOnly = True
        Me.TrainSelectedImage.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'StationId
        '
        Me.StationId.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.StationId.DataPropertyName = "StationId"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.StationId.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.StationId, "StationId")
        Me.StationId.Name = "StationId"
        Me.StationId.ReadOnly = True
        Me.StationId.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'StationName
        '
        Me.StationName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.StationName.DataPropertyName = "StationName"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.StationName.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.StationName, "StationName")
        Me.StationName.Name = "StationName"
        Me.StationName.ReadOnly = True
        Me.StationName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'LastUpdateDate
        '
        Me.LastUpdateDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.LastUpdateDate.DataPropertyName = "LastUpdate"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LastUpdateDate.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.LastUpdateDate, "LastUpdateDate")
        Me.LastUpdateDate.Name = "LastUpdateDate"
        Me.LastUpdateDate.ReadOnly = True
        Me.LastUpdateDate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LastUpdateDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Checked
        '
        Me.Checked.DataPropertyName = "Checked"
        resources.ApplyResources(Me.Checked, "Checked")
        Me.Checked.Name = "Checked"
        Me.Checked.ReadOnly = True
        Me.Checked.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Checked.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.dgvStations)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'CheckAllButtonDG1
        '
        resources.ApplyResources(Me.CheckAllButtonDG1, "CheckAllButtonDG1")
        Me.CheckAllButtonDG1.Name = "CheckAllButtonDG1"
        Me.CheckAllButtonDG1.ucDataGridView = Me.dgvStations
        Me.CheckAllButtonDG1.UseVisualStyleBackColor = True
        '
        'ScrollDownGridButton
        '
        resources.ApplyResources(Me.ScrollDownGridButton, "ScrollDownGridButton")
        Me.ScrollDownGridButton.Name = "ScrollDownGridButton"
        Me.ScrollDownGridButton.ucCurDGV = Me.dgvStations
        Me.ScrollDownGridButton.UseVisualStyleBackColor = True
        '
        'BottomButtonGrid
        '
        resources.ApplyResources(Me.BottomButtonGrid, "BottomButtonGrid")
        Me.BottomButtonGrid.Name = "BottomButtonGrid"
        Me.BottomButtonGrid.ucCurDGV = Me.dgvStations
        Me.BottomButtonGrid.UseVisualStyleBackColor = True
        '
        'ScrollUpGridButton
        '
        resources.ApplyResources(Me.ScrollUpGridButton, "ScrollUpGridButton")
        Me.ScrollUpGridButton.Name = "ScrollUpGridButton"
        Me.ScrollUpGridButton.ucCurDGV = Me.dgvStations
        Me.ScrollUpGridButton.UseVisualStyleBackColor = True
        '
        'TopButtonGrid
        '
        resources.ApplyResources(Me.TopButtonGrid, "TopButtonGrid")
        Me.TopButtonGrid.Name = "TopButtonGrid"
        Me.TopButtonGrid.ucCurDGV = Me.dgvStations
        Me.TopButtonGrid.UseVisualStyleBackColor = True
        '
        'CheckRangeButtonDG1
        '
        resources.ApplyResources(Me.CheckRangeButtonDG1, "CheckRangeButtonDG1")
        Me.CheckRangeButtonDG1.Name = "CheckRangeButtonDG1"
        Me.CheckRangeButtonDG1.ucDataGridView = Me.dgvStations
        Me.CheckRangeButtonDG1.UseVisualStyleBackColor = True
        '
        'ucStationMultiSelect
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CheckRangeButtonDG1)
        Me.Controls.Add(Me.CheckAllButtonDG1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ScrollDownGridButton)
        Me.Controls.Add(Me.BottomButtonGrid)
        Me.Controls.Add(Me.ScrollUpGridButton)
        Me.Controls.Add(Me.TopButtonGrid)
        Me.Controls.Add(Me.lblGenericPanelLabel)
        Me.Controls.Add(Me.ParentHoldingTextBox)
        Me.Name = "ucStationMultiSelect"
        CType(Me.dgvStations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ParentHoldingTextBox As System.Windows.Forms.TextBox
    Friend WithEvents lblGenericPanelLabel As System.Windows.Forms.TextBox
    Friend WithEvents dgvStations As System.Windows.Forms.DataGridView
    Friend WithEvents TopButtonGrid As NorriBex.TopButtonGrid
    Friend WithEvents ScrollUpGridButton As NorriBex.ScrollUpGridButton
    Friend WithEvents BottomButtonGrid As NorriBex.BottomButtonGrid
    Friend WithEvents ScrollDownGridButton As NorriBex.ScrollDownGridButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckAllButtonDG1 As NorriBex.CheckAllButtonDG
    Friend WithEvents TrainSelectedImage As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents StationId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StationName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LastUpdateDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Checked As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckRangeButtonDG1 As NorriBex.CheckRangeButtonDG

End Class
