<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTrackMultiSelect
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
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucTrackMultiSelect))
        Me.ParentHoldingTextBox = New System.Windows.Forms.TextBox()
        Me.lblGenericPanelLabel = New System.Windows.Forms.TextBox()
        Me.dgvSelectTracks = New System.Windows.Forms.DataGridView()
        Me.TrackImageSelected = New System.Windows.Forms.DataGridViewImageColumn()
        Me.trackID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tracks = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalLoaded = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalEmpty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalOperating = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalWeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TrackNameID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.checked = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckRangeButtonDG1 = New NorriBex.CheckRangeButtonDG(Me.components)
        Me.CheckAllButtonDG1 = New NorriBex.CheckAllButtonDG(Me.components)
        Me.ScrollDownGridButton = New NorriBex.ScrollDownGridButton(Me.components)
        Me.BottomButtonGrid = New NorriBex.BottomButtonGrid(Me.components)
        Me.ScrollUpGridButton = New NorriBex.ScrollUpGridButton(Me.components)
        Me.TopButtonGrid = New NorriBex.TopButtonGrid(Me.components)
        CType(Me.dgvSelectTracks, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'dgvSelectTracks
        '
        Me.dgvSelectTracks.AllowUserToAddRows = False
        Me.dgvSelectTracks.AllowUserToDeleteRows = False
        Me.dgvSelectTracks.AllowUserToResizeColumns = False
        Me.dgvSelectTracks.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelectTracks.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSelectTracks.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvSelectTracks.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvSelectTracks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSelectTracks.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelectTracks.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.dgvSelectTracks, "dgvSelectTracks")
        Me.dgvSelectTracks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSelectTracks.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TrackImageSelected, Me.trackID, Me.Tracks, Me.TotalCount, Me.TotalLoaded, Me.TotalEmpty, Me.TotalOperating, Me.TotalLength, Me.TotalWeight, Me.TrackNameID, Me.checked})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectTracks.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvSelectTracks.Font = My.MySettings.Default.gridlists
        Me.dgvSelectTracks.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvSelectTracks.MinimumSize = New System.Drawing.Size(0, 32)
        Me.dgvSelectTracks.MultiSelect = False
        Me.dgvSelectTracks.Name = "dgvSelectTracks"
        Me.dgvSelectTracks.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectTracks.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvSelectTracks.RowHeadersVisible = False
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelectTracks.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvSelectTracks.RowTemplate.Height = 39
        Me.dgvSelectTracks.RowTemplate.ReadOnly = True
        Me.dgvSelectTracks.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectTracks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelectTracks.ShowCellErrors = False
        Me.dgvSelectTracks.ShowCellToolTips = False
        Me.dgvSelectTracks.ShowEditingIcon = False
        Me.dgvSelectTracks.ShowRowErrors = False
        '
        'TrackImageSelected
        '
        Me.TrackImageSelected.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TrackImageSelected.Frozen = True
        resources.ApplyResources(Me.TrackImageSelected, "TrackImageSelected")
        Me.TrackImageSelected.Image = My.Resources.Resources.BlankImage
        Me.TrackImageSelected.Name = "TrackImageSelected"
        Me.TrackImageSelected.ReadOnly = True
        Me.TrackImageSelected.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'trackID
        '
        Me.trackID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.trackID.DataPropertyName = "TrackID"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.trackID.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.trackID, "trackID")
        Me.trackID.Name = "trackID"
        Me.trackID.ReadOnly = True
        Me.trackID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Tracks
        '
        Me.Tracks.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Tracks.DataPropertyName = "TrackName"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Tracks.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.Tracks, "Tracks")
        Me.Tracks.Name = "Tracks"
        Me.Tracks.ReadOnly = True
        Me.Tracks.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalCount
        '
        Me.TotalCount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalCount.DataPropertyName = "TotalCount"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.Format = "N0"
        DataGridViewCellStyle10.NullValue = Nothing
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalCount.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.TotalCount, "TotalCount")
        Me.TotalCount.Name = "TotalCount"
        Me.TotalCount.ReadOnly = True
        Me.TotalCount.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalLoaded
        '
        Me.TotalLoaded.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalLoaded.DataPropertyName = "TotalLoaded"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.Format = "N0"
        DataGridViewCellStyle12.NullValue = Nothing
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalLoaded.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.TotalLoaded, "TotalLoaded")
        Me.TotalLoaded.Name = "TotalLoaded"
        Me.TotalLoaded.ReadOnly = True
        Me.TotalLoaded.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalEmpty
        '
        Me.TotalEmpty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalEmpty.DataPropertyName = "TotalEmpty"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.Format = "N0"
        DataGridViewCellStyle13.NullValue = Nothing
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalEmpty.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.TotalEmpty, "TotalEmpty")
        Me.TotalEmpty.Name = "TotalEmpty"
        Me.TotalEmpty.ReadOnly = True
        Me.TotalEmpty.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalOperating
        '
        Me.TotalOperating.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalOperating.DataPropertyName = "TotalOperating"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.Format = "N0"
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalOperating.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.TotalOperating, "TotalOperating")
        Me.TotalOperating.Name = "TotalOperating"
        Me.TotalOperating.ReadOnly = True
        Me.TotalOperating.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalLength
        '
        Me.TotalLength.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalLength.DataPropertyName = "TotalLength"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = Nothing
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalLength.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.TotalLength, "TotalLength")
        Me.TotalLength.Name = "TotalLength"
        Me.TotalLength.ReadOnly = True
        Me.TotalLength.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalWeight
        '
        Me.TotalWeight.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalWeight.DataPropertyName = "TotalWeight"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = Nothing
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalWeight.DefaultCellStyle = DataGridViewCellStyle4
        Me.TotalWeight.FillWeight = 95.0!
        resources.ApplyResources(Me.TotalWeight, "TotalWeight")
        Me.TotalWeight.Name = "TotalWeight"
        Me.TotalWeight.ReadOnly = True
        Me.TotalWeight.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TrackNameID
        '
        Me.TrackNameID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TrackNameID.DataPropertyName = "TrackNameID"
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        Me.TrackNameID.DefaultCellStyle = DataGridViewCellStyle14
        Me.TrackNameID.FillWeight = 2.0!
        resources.ApplyResources(Me.TrackNameID, "TrackNameID")
        Me.TrackNameID.Name = "TrackNameID"
        Me.TrackNameID.ReadOnly = True
        Me.TrackNameID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'checked
        '
        Me.checked.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.checked.DataPropertyName = "checked"
        Me.checked.FillWeight = 2.0!
        resources.ApplyResources(Me.checked, "checked")
        Me.checked.Name = "checked"
        Me.checked.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.dgvSelectTracks)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'CheckRangeButtonDG1
        '
        resources.ApplyResources(Me.CheckRangeButtonDG1, "CheckRangeButtonDG1")
        Me.CheckRangeButtonDG1.Name = "CheckRangeButtonDG1"
        Me.CheckRangeButtonDG1.ucDataGridView = Nothing
        Me.CheckRangeButtonDG1.UseVisualStyleBackColor = True
        '
        'CheckAllButtonDG1
        '
        resources.ApplyResources(Me.CheckAllButtonDG1, "CheckAllButtonDG1")
        Me.CheckAllButtonDG1.Name = "CheckAllButtonDG1"
        Me.CheckAllButtonDG1.ucDataGridView = Me.dgvSelectTracks
        Me.CheckAllButtonDG1.UseVisualStyleBackColor = True
        '
        'ScrollDownGridButton
        '
        resources.ApplyResources(Me.ScrollDownGridButton, "ScrollDownGridButton")
        Me.ScrollDownGridButton.Name = "ScrollDownGridButton"
        Me.ScrollDownGridButton.ucCurDGV = Me.dgvSelectTracks
        Me.ScrollDownGridButton.UseVisualStyleBackColor = True
        '
        'BottomButtonGrid
        '
        resources.ApplyResources(Me.BottomButtonGrid, "BottomButtonGrid")
        Me.BottomButtonGrid.Name = "BottomButtonGrid"
        Me.BottomButtonGrid.ucCurDGV = Me.dgvSelectTracks
        Me.BottomButtonGrid.UseVisualStyleBackColor = True
        '
        'ScrollUpGridButton
        '
        resources.ApplyResources(Me.ScrollUpGridButton, "ScrollUpGridButton")
        Me.ScrollUpGridButton.Name = "ScrollUpGridButton"
        Me.ScrollUpGridButton.ucCurDGV = Me.dgvSelectTracks
        Me.ScrollUpGridButton.UseVisualStyleBackColor = True
        '
        'TopButtonGrid
        '
        resources.ApplyResources(Me.TopButtonGrid, "TopButtonGrid")
        Me.TopButtonGrid.Name = "TopButtonGrid"
        Me.TopButtonGrid.ucCurDGV = Me.dgvSelectTracks
        Me.TopButtonGrid.UseVisualStyleBackColor = True
        '
        'ucTrackMultiSelect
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
        Me.Name = "ucTrackMultiSelect"
        CType(Me.dgvSelectTracks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ParentHoldingTextBox As System.Windows.Forms.TextBox
    Friend WithEvents lblGenericPanelLabel As System.Windows.Forms.TextBox
    Friend WithEvents TopButtonGrid As NorriBex.TopButtonGrid
    Friend WithEvents ScrollUpGridButton As NorriBex.ScrollUpGridButton
    Friend WithEvents BottomButtonGrid As NorriBex.BottomButtonGrid
    Friend WithEvents ScrollDownGridButton As NorriBex.ScrollDownGridButton
    Friend WithEvents CheckAllButtonDG1 As NorriBex.CheckAllButtonDG
    Friend WithEvents CheckRangeButtonDG1 As NorriBex.CheckRangeButtonDG
    Friend WithEvents dgvSelectTracks As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TrackImageSelected As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents trackID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tracks As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalLoaded As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalEmpty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalOperating As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrackNameID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents checked As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
