<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucStationGridList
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
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucStationGridList))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgvSelectStation = New System.Windows.Forms.DataGridView
        Me.lblGenericGridLabel = New System.Windows.Forms.TextBox
        Me.BottomButtonGrid1 = New NorriBex.BottomButtonGrid(Me.components)
        Me.TopButtonGrid1 = New NorriBex.TopButtonGrid(Me.components)
        Me.ScrollUpGridButton1 = New NorriBex.ScrollUpGridButton(Me.components)
        Me.ScrollDownGridButton1 = New NorriBex.ScrollDownGridButton(Me.components)
        Me.StationID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Station = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StationNameID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lastupdated = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.checked = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1.SuspendLayout()
        CType(Me.dgvSelectStation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.dgvSelectStation)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'dgvSelectStation
        '
        Me.dgvSelectStation.AllowUserToAddRows = False
        Me.dgvSelectStation.AllowUserToDeleteRows = False
        Me.dgvSelectStation.AllowUserToResizeColumns = False
        Me.dgvSelectStation.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelectStation.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSelectStation.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvSelectStation.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvSelectStation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSelectStation.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectStation.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvSelectStation, "dgvSelectStation")
        Me.dgvSelectStation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSelectStation.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.StationID, Me.Station, Me.StationNameID, Me.lastupdated, Me.checked})
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle50.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle50.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle50.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle50.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle50.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectStation.DefaultCellStyle = DataGridViewCellStyle50
        Me.dgvSelectStation.Font = My.MySettings.Default.gridlists
        Me.dgvSelectStation.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvSelectStation.MinimumSize = New System.Drawing.Size(0, 32)
        Me.dgvSelectStation.MultiSelect = False
        Me.dgvSelectStation.Name = "dgvSelectStation"
        Me.dgvSelectStation.ReadOnly = True
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle51.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle51.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle51.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectStation.RowHeadersDefaultCellStyle = DataGridViewCellStyle51
        Me.dgvSelectStation.RowHeadersVisible = False
        DataGridViewCellStyle52.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelectStation.RowsDefaultCellStyle = DataGridViewCellStyle52
        Me.dgvSelectStation.RowTemplate.Height = 39
        Me.dgvSelectStation.RowTemplate.ReadOnly = True
        Me.dgvSelectStation.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectStation.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelectStation.ShowCellErrors = False
        Me.dgvSelectStation.ShowCellToolTips = False
        Me.dgvSelectStation.ShowEditingIcon = False
        Me.dgvSelectStation.ShowRowErrors = False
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
        Me.BottomButtonGrid1.ucCurDGV = Me.dgvSelectStation
        Me.BottomButtonGrid1.UseVisualStyleBackColor = True
        '
        'TopButtonGrid1
        '
        resources.ApplyResources(Me.TopButtonGrid1, "TopButtonGrid1")
        Me.TopButtonGrid1.Name = "TopButtonGrid1"
        Me.TopButtonGrid1.ucCurDGV = Me.dgvSelectStation
        Me.TopButtonGrid1.UseVisualStyleBackColor = True
        '
        'ScrollUpGridButton1
        '
        resources.ApplyResources(Me.ScrollUpGridButton1, "ScrollUpGridButton1")
        Me.ScrollUpGridButton1.Name = "ScrollUpGridButton1"
        Me.ScrollUpGridButton1.ucCurDGV = Me.dgvSelectStation
        Me.ScrollUpGridButton1.UseVisualStyleBackColor = True
        '
        'ScrollDownGridButton1
        '
        resources.ApplyResources(Me.ScrollDownGridButton1, "ScrollDownGridButton1")
        Me.ScrollDownGridButton1.Name = "ScrollDownGridButton1"
        Me.ScrollDownGridButton1.ucCurDGV = Me.dgvSelectStation
        Me.ScrollDownGridButton1.UseVisualStyleBackColor = True
        '
        'StationID
        '
        Me.StationID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.StationID.DataPropertyName = "stationid"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.StationID.DefaultCellStyle = DataGridViewCellStyle3
        Me.StationID.Frozen = True
        resources.ApplyResources(Me.StationID, "StationID")
        Me.StationID.Name = "StationID"
        Me.StationID.ReadOnly = True
        Me.StationID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Station
        '
        Me.Station.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Station.DataPropertyName = "stationname"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Station.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Station, "Station")
        Me.Station.Name = "Station"
        Me.Station.ReadOnly = True
        Me.Station.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'StationNameID
        '
        Me.StationNameID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.StationNameID.DataPropertyName = "StationNameID"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.StationNameID.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.StationNameID, "StationNameID")
        Me.StationNameID.Name = "StationNameID"
        Me.StationNameID.ReadOnly = True
        Me.StationNameID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'lastupdated
        '
        Me.lastupdated.DataPropertyName = "LastUpdate"
        resources.ApplyResources(Me.lastupdated, "lastupdated")
        Me.lastupdated.Name = "lastupdated"
        Me.lastupdated.ReadOnly = True
        Me.lastupdated.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'checked
        '
        Me.checked.DataPropertyName = "checked"
        resources.ApplyResources(Me.checked, "checked")
        Me.checked.Name = "checked"
        Me.checked.ReadOnly = True
        Me.checked.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'ucStationGridList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblGenericGridLabel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BottomButtonGrid1)
        Me.Controls.Add(Me.TopButtonGrid1)
        Me.Controls.Add(Me.ScrollUpGridButton1)
        Me.Controls.Add(Me.ScrollDownGridButton1)
        Me.Name = "ucStationGridList"
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvSelectStation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ScrollDownGridButton1 As NorriBex.ScrollDownGridButton
    Friend WithEvents ScrollUpGridButton1 As NorriBex.ScrollUpGridButton
    Friend WithEvents TopButtonGrid1 As NorriBex.TopButtonGrid
    Friend WithEvents BottomButtonGrid1 As NorriBex.BottomButtonGrid
    Friend WithEvents dgvSelectStation As System.Windows.Forms.DataGridView

    Dim _ucGridTitle As String = "Select Station"
    Public Property ucGridTitle() As String
        Get
            Return _ucGridTitle
        End Get
        Set(ByVal value As String)
            _ucGridTitle = value
            lblGenericGridLabel.Text = _ucGridTitle
        End Set
    End Property

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblGenericGridLabel As System.Windows.Forms.TextBox
    Friend WithEvents StationID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Station As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StationNameID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lastupdated As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents checked As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
