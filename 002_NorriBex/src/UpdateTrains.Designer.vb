<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateTrains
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateTrains))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lblHeader = New System.Windows.Forms.Label
        Me.CheckAllButton = New System.Windows.Forms.Button
        Me.txtCount = New System.Windows.Forms.TextBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.dgvTrains = New System.Windows.Forms.DataGridView
        Me.TrainSelectedImage = New System.Windows.Forms.DataGridViewImageColumn
        Me.TrainHeaderId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TrainControlNbr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TrainId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TrainStatus = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TrainLocation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LastUpdateDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Checked = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblConnectionMsg = New System.Windows.Forms.Label
        Me.lblConnectionStatus = New System.Windows.Forms.Label
        Me.BottomButtonGrid = New NorriBex.BottomButtonGrid(Me.components)
        Me.TopButtonGrid = New NorriBex.TopButtonGrid(Me.components)
        Me.ScrollUpGridButton = New NorriBex.ScrollUpGridButton(Me.components)
        Me.ScrollDownGridButton = New NorriBex.ScrollDownGridButton(Me.components)
        Me.cbUpdateTrain = New NorriBex.MIDERIXButton
        Me.cbUpdateList = New NorriBex.MIDERIXButton
        Me.MenuButton = New NorriBex.MenuButton
        Me.TimeButton1 = New NorriBex.TimeButton
        Me.BackButton = New NorriBex.BackButton
        Me.CheckRangeButton = New System.Windows.Forms.Button
        CType(Me.dgvTrains, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHeader
        '
        resources.ApplyResources(Me.lblHeader, "lblHeader")
        Me.lblHeader.Name = "lblHeader"
        '
        'CheckAllButton
        '
        resources.ApplyResources(Me.CheckAllButton, "CheckAllButton")
        Me.CheckAllButton.Name = "CheckAllButton"
        Me.CheckAllButton.UseVisualStyleBackColor = True
        '
        'txtCount
        '
        resources.ApplyResources(Me.txtCount, "txtCount")
        Me.txtCount.Name = "txtCount"
        Me.txtCount.TabStop = False
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Name = "lblInfo"
        '
        'dgvTrains
        '
        Me.dgvTrains.AllowUserToAddRows = False
        Me.dgvTrains.AllowUserToDeleteRows = False
        Me.dgvTrains.AllowUserToResizeColumns = False
        Me.dgvTrains.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvTrains.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvTrains.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvTrains.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvTrains.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        Me.dgvTrains.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTrains.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvTrains, "dgvTrains")
        Me.dgvTrains.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvTrains.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TrainSelectedImage, Me.TrainHeaderId, Me.TrainControlNbr, Me.TrainId, Me.TrainStatus, Me.TrainLocation, Me.LastUpdateDate, Me.Checked})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTrains.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvTrains.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvTrains.Font = My.MySettings.Default.gridlists
        Me.dgvTrains.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvTrains.MultiSelect = False
        Me.dgvTrains.Name = "dgvTrains"
        Me.dgvTrains.ReadOnly = True
        Me.dgvTrains.RowHeadersVisible = False
        Me.dgvTrains.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvTrains.RowTemplate.Height = 39
        Me.dgvTrains.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTrains.ShowCellErrors = False
        Me.dgvTrains.ShowCellToolTips = False
        Me.dgvTrains.ShowEditingIcon = False
        Me.dgvTrains.ShowRowErrors = False
        '
        'TrainSelectedImage
        '
        Me.TrainSelectedImage.Frozen = True
        resources.ApplyResources(Me.TrainSelectedImage, "TrainSelectedImage")
        Me.TrainSelectedImage.Image = My.Resources.Resources.BlankImage
        Me.TrainSelectedImage.Name = "TrainSelectedImage"
        Me.TrainSelectedImage.ReadOnly = True
        Me.TrainSelectedImage.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'TrainHeaderId
        '
        Me.TrainHeaderId.DataPropertyName = "headerid"
        Me.TrainHeaderId.Frozen = True
        resources.ApplyResources(Me.TrainHeaderId, "TrainHeaderId")
        Me.TrainHeaderId.Name = "TrainHeaderId"
        Me.TrainHeaderId.ReadOnly = True
        '
        'TrainControlNbr
        '
        Me.TrainControlNbr.DataPropertyName = "TrainControlNbr"
        Me.TrainControlNbr.Frozen = True
        resources.ApplyResources(Me.TrainControlNbr, "TrainControlNbr")
        Me.TrainControlNbr.Name = "TrainControlNbr"
        Me.TrainControlNbr.ReadOnly = True
        '
        'TrainId
        '
        Me.TrainId.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TrainId.DataPropertyName = "trainID"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TrainId.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.TrainId, "TrainId")
        Me.TrainId.Name = "TrainId"
        Me.TrainId.ReadOnly = True
        '
        'TrainStatus
        '
        Me.TrainStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TrainStatus.DataPropertyName = "status"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TrainStatus.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.TrainStatus, "TrainStatus")
        Me.TrainStatus.Name = "TrainStatus"
        Me.TrainStatus.ReadOnly = True
        '
        'TrainLocation
        '
        Me.TrainLocation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TrainLocation.DataPropertyName = "Location"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TrainLocation.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.TrainLocation, "TrainLocation")
        Me.TrainLocation.Name = "TrainLocation"
        Me.TrainLocation.ReadOnly = True
        '
        'LastUpdateDate
        '
        Me.LastUpdateDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.LastUpdateDate.DataPropertyName = "lastupdate"
        resources.ApplyResources(Me.LastUpdateDate, "LastUpdateDate")
        Me.LastUpdateDate.Name = "LastUpdateDate"
        Me.LastUpdateDate.ReadOnly = True
        '
        'Checked
        '
        Me.Checked.DataPropertyName = "checked"
        resources.ApplyResources(Me.Checked, "Checked")
        Me.Checked.Name = "Checked"
        Me.Checked.ReadOnly = True
        '
        'lblConnectionMsg
        '
        resources.ApplyResources(Me.lblConnectionMsg, "lblConnectionMsg")
        Me.lblConnectionMsg.Name = "lblConnectionMsg"
        '
        'lblConnectionStatus
        '
        resources.ApplyResources(Me.lblConnectionStatus, "lblConnectionStatus")
        Me.lblConnectionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConnectionStatus.Name = "lblConnectionStatus"
        '
        'BottomButtonGrid
        '
        resources.ApplyResources(Me.BottomButtonGrid, "BottomButtonGrid")
        Me.BottomButtonGrid.Name = "BottomButtonGrid"
        Me.BottomButtonGrid.ucCurDGV = Me.dgvTrains
        Me.BottomButtonGrid.UseVisualStyleBackColor = True
        '
        'TopButtonGrid
        '
        resources.ApplyResources(Me.TopButtonGrid, "TopButtonGrid")
        Me.TopButtonGrid.Name = "TopButtonGrid"
        Me.TopButtonGrid.ucCurDGV = Me.dgvTrains
        Me.TopButtonGrid.UseVisualStyleBackColor = True
        '
        'ScrollUpGridButton
        '
        resources.ApplyResources(Me.ScrollUpGridButton, "ScrollUpGridButton")
        Me.ScrollUpGridButton.Name = "ScrollUpGridButton"
        Me.ScrollUpGridButton.ucCurDGV = Me.dgvTrains
        Me.ScrollUpGridButton.UseVisualStyleBackColor = True
        '
        'ScrollDownGridButton
        '
        resources.ApplyResources(Me.ScrollDownGridButton, "ScrollDownGridButton")
        Me.ScrollDownGridButton.Name = "ScrollDownGridButton"
        Me.ScrollDownGridButton.ucCurDGV = Me.dgvTrains
        Me.ScrollDownGridButton.UseVisualStyleBackColor = True
        '
        'cbUpdateTrain
        '
        resources.ApplyResources(Me.cbUpdateTrain, "cbUpdateTrain")
        Me.cbUpdateTrain.Name = "cbUpdateTrain"
        Me.cbUpdateTrain.UseVisualStyleBackColor = True
        '
        'cbUpdateList
        '
        resources.ApplyResources(Me.cbUpdateList, "cbUpdateList")
        Me.cbUpdateList.Name = "cbUpdateList"
        Me.cbUpdateList.UseVisualStyleBackColor = True
        '
        'MenuButton
        '
        resources.ApplyResources(Me.MenuButton, "MenuButton")
        Me.MenuButton.Name = "MenuButton"
        Me.MenuButton.UseVisualStyleBackColor = True
        '
        'TimeButton1
        '
        resources.ApplyResources(Me.TimeButton1, "TimeButton1")
        Me.TimeButton1.Name = "TimeButton1"
        Me.TimeButton1.TabStop = False
        Me.TimeButton1.UseVisualStyleBackColor = True
        '
        'BackButton
        '
        resources.ApplyResources(Me.BackButton, "BackButton")
        Me.BackButton.Name = "BackButton"
        Me.BackButton.UseVisualStyleBackColor = True
        '
        'CheckRangeButton
        '
        resources.ApplyResources(Me.CheckRangeButton, "CheckRangeButton")
        Me.CheckRangeButton.Name = "CheckRangeButton"
        Me.CheckRangeButton.UseVisualStyleBackColor = True
        '
        'UpdateTrains
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CheckRangeButton)
        Me.Controls.Add(Me.lblConnectionMsg)
        Me.Controls.Add(Me.lblConnectionStatus)
        Me.Controls.Add(Me.BottomButtonGrid)
        Me.Controls.Add(Me.TopButtonGrid)
        Me.Controls.Add(Me.ScrollUpGridButton)
        Me.Controls.Add(Me.ScrollDownGridButton)
        Me.Controls.Add(Me.dgvTrains)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.txtCount)
        Me.Controls.Add(Me.CheckAllButton)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cbUpdateTrain)
        Me.Controls.Add(Me.cbUpdateList)
        Me.Controls.Add(Me.MenuButton)
        Me.Controls.Add(Me.TimeButton1)
        Me.Controls.Add(Me.BackButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "UpdateTrains"
        CType(Me.dgvTrains, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BackButton As NorriBex.BackButton
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents MenuButton As NorriBex.MenuButton
    Friend WithEvents cbUpdateList As NorriBex.MIDERIXButton
    Friend WithEvents cbUpdateTrain As NorriBex.MIDERIXButton
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents CheckAllButton As System.Windows.Forms.Button
    Friend WithEvents txtCount As System.Windows.Forms.TextBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents dgvTrains As System.Windows.Forms.DataGridView
    Friend WithEvents ScrollDownGridButton As NorriBex.ScrollDownGridButton
    Friend WithEvents ScrollUpGridButton As NorriBex.ScrollUpGridButton
    Friend WithEvents TopButtonGrid As NorriBex.TopButtonGrid
    Friend WithEvents BottomButtonGrid As NorriBex.BottomButtonGrid
    Friend WithEvents TrainSelectedImage As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents TrainHeaderId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrainControlNbr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrainId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrainStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrainLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LastUpdateDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Checked As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblConnectionMsg As System.Windows.Forms.Label
    Friend WithEvents lblConnectionStatus As System.Windows.Forms.Label
    Friend WithEvents CheckRangeButton As System.Windows.Forms.Button

End Class
