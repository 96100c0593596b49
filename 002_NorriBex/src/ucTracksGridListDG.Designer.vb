<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTracksGridListDG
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucTracksGridListDG))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.dgvSelectTracks = New System.Windows.Forms.DataGridView
        Me.trackID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tracks = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalCount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalLoaded = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalEmpty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalOperating = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalLength = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalWeight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TrackNameID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.checked = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblGenericGridLabel = New System.Windows.Forms.TextBox
        Me.BottomButtonGrid1 = New NorriBex.BottomButtonGrid(Me.components)
        Me.TopButtonGrid1 = New NorriBex.TopButtonGrid(Me.components)
        Me.ScrollUpGridButton1 = New NorriBex.ScrollUpGridButton(Me.components)
        Me.ScrollDownGridButton1 = New NorriBex.ScrollDownGridButton(Me.components)
        CType(Me.dgvSelectTracks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelectTracks.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvSelectTracks, "dgvSelectTracks")
        Me.dgvSelectTracks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSelectTracks.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.trackID, Me.Tracks, Me.TotalCount, Me.TotalLoaded, Me.TotalEmpty, Me.TotalOperating, Me.TotalLength, Me.TotalWeight, Me.TrackNameID, Me.checked})
        DataGridViewCellStyle10 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectTracks.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvSelectTracks.Font = My.MySettings.Default.gridlists
        Me.dgvSelectTracks.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvSelectTracks.MinimumSize = New System.Drawing.Size(0, 32)
        Me.dgvSelectTracks.MultiSelect = False
        Me.dgvSelectTracks.Name = "dgvSelectTracks"
        Me.dgvSelectTracks.ReadOnly = True
        DataGridViewCellStyle11 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectTracks.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvSelectTracks.RowHeadersVisible = False
        DataGridViewCellStyle12 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelectTracks.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.dgvSelectTracks.RowTemplate.Height = 39
        Me.dgvSelectTracks.RowTemplate.ReadOnly = True
        Me.dgvSelectTracks.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectTracks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelectTracks.ShowCellErrors = False
        Me.dgvSelectTracks.ShowCellToolTips = False
        Me.dgvSelectTracks.ShowEditingIcon = False
        Me.dgvSelectTracks.ShowRowErrors = False
        '
        'trackID
        '
        Me.trackID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.trackID.DataPropertyName = "TrackID"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.trackID.DefaultCellStyle = DataGridViewCellStyle4
        Me.trackID.Frozen = True
        resources.ApplyResources(Me.trackID, "trackID")
        Me.trackID.Name = "trackID"
        Me.trackID.ReadOnly = True
        Me.trackID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Tracks
        '
        Me.Tracks.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Tracks.DataPropertyName = "TrackName"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Tracks.DefaultCellStyle = DataGridViewCellStyle5
        Me.Tracks.Frozen = True
        resources.ApplyResources(Me.Tracks, "Tracks")
        Me.Tracks.Name = "Tracks"
        Me.Tracks.ReadOnly = True
        Me.Tracks.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalCount
        '
        Me.TotalCount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalCount.DataPropertyName = "TotalCount"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = Nothing
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalCount.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.TotalCount, "TotalCount")
        Me.TotalCount.Name = "TotalCount"
        Me.TotalCount.ReadOnly = True
        Me.TotalCount.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalLoaded
        '
        Me.TotalLoaded.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalLoaded.DataPropertyName = "TotalLoaded"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = Nothing
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalLoaded.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.TotalLoaded, "TotalLoaded")
        Me.TotalLoaded.Name = "TotalLoaded"
        Me.TotalLoaded.ReadOnly = True
        Me.TotalLoaded.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalEmpty
        '
        Me.TotalEmpty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalEmpty.DataPropertyName = "TotalEmpty"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.Format = "N0"
        DataGridViewCellStyle8.NullValue = Nothing
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalEmpty.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.TotalEmpty, "TotalEmpty")
        Me.TotalEmpty.Name = "TotalEmpty"
        Me.TotalEmpty.ReadOnly = True
        Me.TotalEmpty.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalOperating
        '
        Me.TotalOperating.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalOperating.DataPropertyName = "TotalOperating"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.Format = "N0"
        DataGridViewCellStyle9.NullValue = Nothing
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalOperating.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.TotalOperating, "TotalOperating")
        Me.TotalOperating.Name = "TotalOperating"
        Me.TotalOperating.ReadOnly = True
        Me.TotalOperating.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalLength
        '
        Me.TotalLength.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalLength.DataPropertyName = "TotalLength"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.Format = "N0"
        DataGridViewCellStyle13.NullValue = Nothing
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalLength.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.TotalLength, "TotalLength")
        Me.TotalLength.Name = "TotalLength"
        Me.TotalLength.ReadOnly = True
        Me.TotalLength.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalWeight
        '
        Me.TotalWeight.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalWeight.DataPropertyName = "TotalWeight"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = Nothing
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalWeight.DefaultCellStyle = DataGridViewCellStyle3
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
        'lblGenericGridLabel
        '
        Me.lblGenericGridLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblGenericGridLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblGenericGridLabel.Font = My.MySettings.Default.labelnormal
        resources.ApplyResources(Me.lblGenericGridLabel, "lblGenericGridLabel")
        Me.lblGenericGridLabel.Name = "lblGenericGridLabel"
        Me.lblGenericGridLabel.ReadOnly = True
        Me.lblGenericGridLabel.TabStop = False
        '
        'BottomButtonGrid1
        '
        resources.ApplyResources(Me.BottomButtonGrid1, "BottomButtonGrid1")
        Me.BottomButtonGrid1.Name = "BottomButtonGrid1"
        Me.BottomButtonGrid1.ucCurDGV = Me.dgvSelectTracks
        Me.BottomButtonGrid1.UseVisualStyleBackColor = True
        '
        'TopButtonGrid1
        '
        resources.ApplyResources(Me.TopButtonGrid1, "TopButtonGrid1")
        Me.TopButtonGrid1.Name = "TopButtonGrid1"
        Me.TopButtonGrid1.ucCurDGV = Me.dgvSelectTracks
        Me.TopButtonGrid1.UseVisualStyleBackColor = True
        '
        'ScrollUpGridButton1
        '
        resources.ApplyResources(Me.ScrollUpGridButton1, "ScrollUpGridButton1")
        Me.ScrollUpGridButton1.Name = "ScrollUpGridButton1"
        Me.ScrollUpGridButton1.ucCurDGV = Me.dgvSelectTracks
        Me.ScrollUpGridButton1.UseVisualStyleBackColor = True
        '
        'ScrollDownGridButton1
        '
        resources.ApplyResources(Me.ScrollDownGridButton1, "ScrollDownGridButton1")
        Me.ScrollDownGridButton1.Name = "ScrollDownGridButton1"
        Me.ScrollDownGridButton1.ucCurDGV = Me.dgvSelectTracks
        Me.ScrollDownGridButton1.UseVisualStyleBackColor = True
        '
        'ucTracksGridListDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.lblGenericGridLabel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BottomButtonGrid1)
        Me.Controls.Add(Me.TopButtonGrid1)
        Me.Controls.Add(Me.ScrollUpGridButton1)
        Me.Controls.Add(Me.ScrollDownGridButton1)
        Me.Name = "ucTracksGridListDG"
        CType(Me.dgvSelectTracks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ScrollDownGridButton1 As NorriBex.ScrollDownGridButton
    Friend WithEvents ScrollUpGridButton1 As NorriBex.ScrollUpGridButton
    Friend WithEvents TopButtonGrid1 As NorriBex.TopButtonGrid
    Friend WithEvents BottomButtonGrid1 As NorriBex.BottomButtonGrid
    Friend WithEvents dgvSelectTracks As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblGenericGridLabel As System.Windows.Forms.TextBox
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
