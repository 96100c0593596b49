<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTracksListHALFDG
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
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucTracksListHALFDG))
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ParentHoldingTextBox = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgvSelect = New System.Windows.Forms.DataGridView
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
        Me.BottomButtonGrid1 = New NorriBex.BottomButtonGrid(Me.components)
        Me.TopButtonGrid1 = New NorriBex.TopButtonGrid(Me.components)
        Me.ScrollUpGridButton1 = New NorriBex.ScrollUpGridButton(Me.components)
        Me.ScrollDownGridButton1 = New NorriBex.ScrollDownGridButton(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.dgvSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ParentHoldingTextBox
        '
        resources.ApplyResources(Me.ParentHoldingTextBox, "ParentHoldingTextBox")
        Me.ParentHoldingTextBox.Name = "ParentHoldingTextBox"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.dgvSelect)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'dgvSelect
        '
        Me.dgvSelect.AllowUserToAddRows = False
        Me.dgvSelect.AllowUserToDeleteRows = False
        Me.dgvSelect.AllowUserToResizeColumns = False
        Me.dgvSelect.AllowUserToResizeRows = False
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle30.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelect.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle30
        Me.dgvSelect.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvSelect.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvSelect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSelect.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle31.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelect.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle31
        resources.ApplyResources(Me.dgvSelect, "dgvSelect")
        Me.dgvSelect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSelect.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.trackID, Me.Tracks, Me.TotalCount, Me.TotalLoaded, Me.TotalEmpty, Me.TotalOperating, Me.TotalLength, Me.TotalWeight, Me.TrackNameID, Me.checked})
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle32.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelect.DefaultCellStyle = DataGridViewCellStyle32
        Me.dgvSelect.Font = Global.NorriBex.My.Settings.gridlists
        Me.dgvSelect.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvSelect.MinimumSize = New System.Drawing.Size(0, 32)
        Me.dgvSelect.MultiSelect = False
        Me.dgvSelect.Name = "dgvSelect"
        Me.dgvSelect.ReadOnly = True
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle33.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelect.RowHeadersDefaultCellStyle = DataGridViewCellStyle33
        Me.dgvSelect.RowHeadersVisible = False
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle34.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelect.RowsDefaultCellStyle = DataGridViewCellStyle34
        Me.dgvSelect.RowTemplate.Height = 39
        Me.dgvSelect.RowTemplate.ReadOnly = True
        Me.dgvSelect.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelect.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelect.ShowCellErrors = False
        Me.dgvSelect.ShowCellToolTips = False
        Me.dgvSelect.ShowEditingIcon = False
        Me.dgvSelect.ShowRowErrors = False
        '
        'trackID
        '
        Me.trackID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.trackID.DataPropertyName = "TrackID"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.trackID.DefaultCellStyle = DataGridViewCellStyle1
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
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Tracks.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Tracks, "Tracks")
        Me.Tracks.Name = "Tracks"
        Me.Tracks.ReadOnly = True
        Me.Tracks.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalCount
        '
        Me.TotalCount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalCount.DataPropertyName = "TotalCount"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = Nothing
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalCount.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.TotalCount, "TotalCount")
        Me.TotalCount.Name = "TotalCount"
        Me.TotalCount.ReadOnly = True
        Me.TotalCount.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalLoaded
        '
        Me.TotalLoaded.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalLoaded.DataPropertyName = "TotalLoaded"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = Nothing
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalLoaded.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.TotalLoaded, "TotalLoaded")
        Me.TotalLoaded.Name = "TotalLoaded"
        Me.TotalLoaded.ReadOnly = True
        Me.TotalLoaded.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalEmpty
        '
        Me.TotalEmpty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalEmpty.DataPropertyName = "TotalEmpty"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.Format = "N0"
        DataGridViewCellStyle5.NullValue = Nothing
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalEmpty.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.TotalEmpty, "TotalEmpty")
        Me.TotalEmpty.Name = "TotalEmpty"
        Me.TotalEmpty.ReadOnly = True
        Me.TotalEmpty.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalOperating
        '
        Me.TotalOperating.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalOperating.DataPropertyName = "TotalOperating"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = Nothing
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalOperating.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.TotalOperating, "TotalOperating")
        Me.TotalOperating.Name = "TotalOperating"
        Me.TotalOperating.ReadOnly = True
        Me.TotalOperating.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalLength
        '
        Me.TotalLength.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalLength.DataPropertyName = "TotalLength"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = Nothing
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalLength.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.TotalLength, "TotalLength")
        Me.TotalLength.Name = "TotalLength"
        Me.TotalLength.ReadOnly = True
        Me.TotalLength.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TotalWeight
        '
        Me.TotalWeight.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalWeight.DataPropertyName = "TotalWeight"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.Format = "N0"
        DataGridViewCellStyle8.NullValue = Nothing
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalWeight.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.TotalWeight, "TotalWeight")
        Me.TotalWeight.Name = "TotalWeight"
        Me.TotalWeight.ReadOnly = True
        Me.TotalWeight.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TrackNameID
        '
        Me.TrackNameID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TrackNameID.DataPropertyName = "TrackNameID"
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        Me.TrackNameID.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.TrackNameID, "TrackNameID")
        Me.TrackNameID.Name = "TrackNameID"
        Me.TrackNameID.ReadOnly = True
        '
        'checked
        '
        Me.checked.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.checked.DataPropertyName = "checked"
        resources.ApplyResources(Me.checked, "checked")
        Me.checked.Name = "checked"
        Me.checked.ReadOnly = True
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
        'ucTracksListHALFDG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ParentHoldingTextBox)
        Me.Controls.Add(Me.BottomButtonGrid1)
        Me.Controls.Add(Me.TopButtonGrid1)
        Me.Controls.Add(Me.ScrollUpGridButton1)
        Me.Controls.Add(Me.ScrollDownGridButton1)
        Me.Name = "ucTracksListHALFDG"
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ScrollDownGridButton1 As NorriBex.ScrollDownGridButton
    Friend WithEvents ScrollUpGridButton1 As NorriBex.ScrollUpGridButton
    Friend WithEvents TopButtonGrid1 As NorriBex.TopButtonGrid
    Friend WithEvents BottomButtonGrid1 As NorriBex.BottomButtonGrid
    Friend WithEvents ParentHoldingTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvSelect As System.Windows.Forms.DataGridView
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
