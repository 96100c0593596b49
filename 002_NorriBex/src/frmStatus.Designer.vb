<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatus
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatus))
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblConnectionMsg = New System.Windows.Forms.Label()
        Me.lblConnectionStatus = New System.Windows.Forms.Label()
        Me.lblDeviceMsg = New System.Windows.Forms.Label()
        Me.lblDeviceId = New System.Windows.Forms.Label()
        Me.lblMemoryMsg = New System.Windows.Forms.Label()
        Me.lblMemoryInfo = New System.Windows.Forms.Label()
        Me.dgvItems = New System.Windows.Forms.DataGridView()
        Me.lbHostNameMsg = New System.Windows.Forms.Label()
        Me.lbHostName = New System.Windows.Forms.Label()
        Me.lblAppVersionMsg = New System.Windows.Forms.Label()
        Me.lblAppVersion = New System.Windows.Forms.Label()
        Me.BottomButtonGrid = New NorriBex.BottomButtonGrid(Me.components)
        Me.TopButtonGrid = New NorriBex.TopButtonGrid(Me.components)
        Me.ScrollUpGridButton = New NorriBex.ScrollUpGridButton(Me.components)
        Me.ScrollDownGridButton = New NorriBex.ScrollDownGridButton(Me.components)
        Me.BackButton = New NorriBex.BackButton()
        Me.MenuButton = New NorriBex.MenuButton()
        Me.TimeButton = New NorriBex.TimeButton()
        Me.Action = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FromStation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FromTrack = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToStation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToTrack = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BadOrderCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TrainId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AfterCarInit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AfterCarNbr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EventDateTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalCars = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreatedDateTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblConnectionMsg
        '
        resources.ApplyResources(Me.lblConnectionMsg, "lblConnectionMsg")
        Me.lblConnectionMsg.Name = "lblConnectionMsg"
        '
        'lblConnectionStatus
        '
        resources.ApplyResources(Me.lblConnectionStatus, "lblConnectionStatus")
        Me.lblConnectionStatus.CausesValidation = False
        Me.lblConnectionStatus.Name = "lblConnectionStatus"
        '
        'lblDeviceMsg
        '
        resources.ApplyResources(Me.lblDeviceMsg, "lblDeviceMsg")
        Me.lblDeviceMsg.Name = "lblDeviceMsg"
        '
        'lblDeviceId
        '
        resources.ApplyResources(Me.lblDeviceId, "lblDeviceId")
        Me.lblDeviceId.CausesValidation = False
        Me.lblDeviceId.Name = "lblDeviceId"
        '
        'lblMemoryMsg
        '
        resources.ApplyResources(Me.lblMemoryMsg, "lblMemoryMsg")
        Me.lblMemoryMsg.Name = "lblMemoryMsg"
        '
        'lblMemoryInfo
        '
        resources.ApplyResources(Me.lblMemoryInfo, "lblMemoryInfo")
        Me.lblMemoryInfo.CausesValidation = False
        Me.lblMemoryInfo.Name = "lblMemoryInfo"
        '
        'dgvItems
        '
        Me.dgvItems.AllowUserToAddRows = False
        Me.dgvItems.AllowUserToDeleteRows = False
        Me.dgvItems.AllowUserToResizeColumns = False
        Me.dgvItems.AllowUserToResizeRows = False
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle27.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvItems.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle27
        Me.dgvItems.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvItems.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvItems.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        Me.dgvItems.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvItems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle34
        resources.ApplyResources(Me.dgvItems, "dgvItems")
        Me.dgvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Action, Me.FromStation, Me.FromTrack, Me.ToStation, Me.ToTrack, Me.BadOrderCode, Me.TrainId, Me.AfterCarInit, Me.AfterCarNbr, Me.EventDateTime, Me.TotalCars, Me.CreatedDateTime})
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvItems.DefaultCellStyle = DataGridViewCellStyle28
        Me.dgvItems.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvItems.Font = My.MySettings.Default.gridlists
        Me.dgvItems.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvItems.MultiSelect = False
        Me.dgvItems.Name = "dgvItems"
        Me.dgvItems.ReadOnly = True
        Me.dgvItems.RowHeadersVisible = False
        Me.dgvItems.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvItems.RowTemplate.Height = 39
        Me.dgvItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvItems.ShowCellErrors = False
        Me.dgvItems.ShowCellToolTips = False
        Me.dgvItems.ShowEditingIcon = False
        Me.dgvItems.ShowRowErrors = False
        '
        'lbHostNameMsg
        '
        resources.ApplyResources(Me.lbHostNameMsg, "lbHostNameMsg")
        Me.lbHostNameMsg.Name = "lbHostNameMsg"
        '
        'lbHostName
        '
        resources.ApplyResources(Me.lbHostName, "lbHostName")
        Me.lbHostName.CausesValidation = False
        Me.lbHostName.Name = "lbHostName"
        '
        'lblAppVersionMsg
        '
        resources.ApplyResources(Me.lblAppVersionMsg, "lblAppVersionMsg")
        Me.lblAppVersionMsg.Name = "lblAppVersionMsg"
        '
        'lblAppVersion
        '
        resources.ApplyResources(Me.lblAppVersion, "lblAppVersion")
        Me.lblAppVersion.CausesValidation = False
        Me.lblAppVersion.Name = "lblAppVersion"
        '
        'BottomButtonGrid
        '
        resources.ApplyResources(Me.BottomButtonGrid, "BottomButtonGrid")
        Me.BottomButtonGrid.Name = "BottomButtonGrid"
        Me.BottomButtonGrid.ucCurDGV = Me.dgvItems
        Me.BottomButtonGrid.UseVisualStyleBackColor = True
        '
        'TopButtonGrid
        '
        resources.ApplyResources(Me.TopButtonGrid, "TopButtonGrid")
        Me.TopButtonGrid.Name = "TopButtonGrid"
        Me.TopButtonGrid.ucCurDGV = Me.dgvItems
        Me.TopButtonGrid.UseVisualStyleBackColor = True
        '
        'ScrollUpGridButton
        '
        resources.ApplyResources(Me.ScrollUpGridButton, "ScrollUpGridButton")
        Me.ScrollUpGridButton.Name = "ScrollUpGridButton"
        Me.ScrollUpGridButton.ucCurDGV = Me.dgvItems
        Me.ScrollUpGridButton.UseVisualStyleBackColor = True
        '
        'ScrollDownGridButton
        '
        resources.ApplyResources(Me.ScrollDownGridButton, "ScrollDownGridButton")
        Me.ScrollDownGridButton.Name = "ScrollDownGridButton"
        Me.ScrollDownGridButton.ucCurDGV = Me.dgvItems
        Me.ScrollDownGridButton.UseVisualStyleBackColor = True
        '
        'BackButton
        '
        resources.ApplyResources(Me.BackButton, "BackButton")
        Me.BackButton.Name = "BackButton"
        Me.BackButton.UseVisualStyleBackColor = True
        '
        'MenuButton
        '
        resources.ApplyResources(Me.MenuButton, "MenuButton")
        Me.MenuButton.Name = "MenuButton"
        Me.MenuButton.UseVisualStyleBackColor = True
        '
        'TimeButton
        '
        resources.ApplyResources(Me.TimeButton, "TimeButton")
        Me.TimeButton.Name = "TimeButton"
        Me.TimeButton.UseVisualStyleBackColor = True
        '
        'Action
        '
        Me.Action.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Action.DataPropertyName = "EventType"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle30.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Action.DefaultCellStyle = DataGridViewCellStyle30
        Me.Action.Frozen = True
        resources.ApplyResources(Me.Action, "Action")
        Me.Action.Name = "Action"
        Me.Action.ReadOnly = True
        '
        'FromStation
        '
        Me.FromStation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.FromStation.DataPropertyName = "FromStation"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle31.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FromStation.DefaultCellStyle = DataGridViewCellStyle31
        resources.ApplyResources(Me.FromStation, "FromStation")
        Me.FromStation.Name = "FromStation"
        Me.FromStation.ReadOnly = True
        '
        'FromTrack
        '
        Me.FromTrack.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.FromTrack.DataPropertyName = "FromTrack"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle32.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FromTrack.DefaultCellStyle = DataGridViewCellStyle32
        resources.ApplyResources(Me.FromTrack, "FromTrack")
        Me.FromTrack.Name = "FromTrack"
        Me.FromTrack.ReadOnly = True
        '
        'ToStation
        '
        Me.ToStation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.ToStation.DataPropertyName = "ToStation"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle33.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ToStation.DefaultCellStyle = DataGridViewCellStyle33
        resources.ApplyResources(Me.ToStation, "ToStation")
        Me.ToStation.Name = "ToStation"
        Me.ToStation.ReadOnly = True
        '
        'ToTrack
        '
        Me.ToTrack.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.ToTrack.DataPropertyName = "ToTrack"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle29.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ToTrack.DefaultCellStyle = DataGridViewCellStyle29
        resources.ApplyResources(Me.ToTrack, "ToTrack")
        Me.ToTrack.Name = "ToTrack"
        Me.ToTrack.ReadOnly = True
        '
        'BadOrderCode
        '
        Me.BadOrderCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.BadOrderCode.DataPropertyName = "BadOrderCode"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BadOrderCode.DefaultCellStyle = DataGridViewCellStyle23
        resources.ApplyResources(Me.BadOrderCode, "BadOrderCode")
        Me.BadOrderCode.Name = "BadOrderCode"
        Me.BadOrderCode.ReadOnly = True
        '
        'TrainId
        '
        Me.TrainId.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TrainId.DataPropertyName = "TrainId"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TrainId.DefaultCellStyle = DataGridViewCellStyle25
        resources.ApplyResources(Me.TrainId, "TrainId")
        Me.TrainId.Name = "TrainId"
        Me.TrainId.ReadOnly = True
        '
        'AfterCarInit
        '
        Me.AfterCarInit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.AfterCarInit.DataPropertyName = "AfterCarInit"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AfterCarInit.DefaultCellStyle = DataGridViewCellStyle22
        resources.ApplyResources(Me.AfterCarInit, "AfterCarInit")
        Me.AfterCarInit.Name = "AfterCarInit"
        Me.AfterCarInit.ReadOnly = True
        '
        'AfterCarNbr
        '
        Me.AfterCarNbr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.AfterCarNbr.DataPropertyName = "AfterCarNbr"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AfterCarNbr.DefaultCellStyle = DataGridViewCellStyle26
        resources.ApplyResources(Me.AfterCarNbr, "AfterCarNbr")
        Me.AfterCarNbr.Name = "AfterCarNbr"
        Me.AfterCarNbr.ReadOnly = True
        '
        'EventDateTime
        '
        Me.EventDateTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.EventDateTime.DataPropertyName = "EventDateTime"
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle35.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle35.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.EventDateTime.DefaultCellStyle = DataGridViewCellStyle35
        resources.ApplyResources(Me.EventDateTime, "EventDateTime")
        Me.EventDateTime.Name = "EventDateTime"
        Me.EventDateTime.ReadOnly = True
        '
        'TotalCars
        '
        Me.TotalCars.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TotalCars.DataPropertyName = "Count"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalCars.DefaultCellStyle = DataGridViewCellStyle24
        resources.ApplyResources(Me.TotalCars, "TotalCars")
        Me.TotalCars.Name = "TotalCars"
        Me.TotalCars.ReadOnly = True
        '
        'CreatedDateTime
        '
        Me.CreatedDateTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.CreatedDateTime.DataPropertyName = "CreatedDateTime"
        resources.ApplyResources(Me.CreatedDateTime, "CreatedDateTime")
        Me.CreatedDateTime.Name = "CreatedDateTime"
        Me.CreatedDateTime.ReadOnly = True
        '
        'frmStatus
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAppVersion)
        Me.Controls.Add(Me.lblAppVersionMsg)
        Me.Controls.Add(Me.lbHostName)
        Me.Controls.Add(Me.lbHostNameMsg)
        Me.Controls.Add(Me.dgvItems)
        Me.Controls.Add(Me.BottomButtonGrid)
        Me.Controls.Add(Me.TopButtonGrid)
        Me.Controls.Add(Me.ScrollUpGridButton)
        Me.Controls.Add(Me.ScrollDownGridButton)
        Me.Controls.Add(Me.lblMemoryInfo)
        Me.Controls.Add(Me.lblMemoryMsg)
        Me.Controls.Add(Me.lblDeviceId)
        Me.Controls.Add(Me.lblDeviceMsg)
        Me.Controls.Add(Me.lblConnectionStatus)
        Me.Controls.Add(Me.lblConnectionMsg)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.MenuButton)
        Me.Controls.Add(Me.TimeButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "frmStatus"
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton As TimeButton
    Friend WithEvents MenuButton As MenuButton
    Friend WithEvents BackButton As BackButton
    Friend WithEvents lblConnectionMsg As System.Windows.Forms.Label
    Friend WithEvents lblConnectionStatus As System.Windows.Forms.Label
    Friend WithEvents lblDeviceMsg As System.Windows.Forms.Label
    Friend WithEvents lblDeviceId As System.Windows.Forms.Label
    Friend WithEvents lblMemoryMsg As System.Windows.Forms.Label
    Friend WithEvents lblMemoryInfo As System.Windows.Forms.Label
    Friend WithEvents BottomButtonGrid As NorriBex.BottomButtonGrid
    Friend WithEvents TopButtonGrid As NorriBex.TopButtonGrid
    Friend WithEvents ScrollUpGridButton As NorriBex.ScrollUpGridButton
    Friend WithEvents ScrollDownGridButton As NorriBex.ScrollDownGridButton
    Friend WithEvents dgvItems As System.Windows.Forms.DataGridView
    Friend WithEvents lbHostNameMsg As System.Windows.Forms.Label
    Friend WithEvents lbHostName As System.Windows.Forms.Label
    Friend WithEvents lblAppVersionMsg As System.Windows.Forms.Label
    Friend WithEvents lblAppVersion As System.Windows.Forms.Label
    Friend WithEvents Action As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FromStation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FromTrack As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToStation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToTrack As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BadOrderCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrainId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AfterCarInit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AfterCarNbr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EventDateTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalCars As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CreatedDateTime As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
