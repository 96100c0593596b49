<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectTrain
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectTrain))
        Me.dgvSelectTrainBtn = New System.Windows.Forms.DataGridView
        Me.HeaderID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TrainControlNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TrainInfo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TrainLocation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalLE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalLoad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalEmpty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CarsOperating = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.length = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Weight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblHeader = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btnBottom = New NorriBex.BottomButtonGrid(Me.components)
        Me.btnTop = New NorriBex.TopButtonGrid(Me.components)
        Me.ScrollDownGridButton1 = New NorriBex.ScrollDownGridButton(Me.components)
        Me.ScrollUpGridButton1 = New NorriBex.ScrollUpGridButton(Me.components)
        Me.BackButton = New NorriBex.BackButton
        Me.btnTime = New NorriBex.TimeButton
        Me.MenuButton = New NorriBex.MenuButton
        CType(Me.dgvSelectTrainBtn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvSelectTrainBtn
        '
        Me.dgvSelectTrainBtn.AllowUserToAddRows = False
        Me.dgvSelectTrainBtn.AllowUserToDeleteRows = False
        Me.dgvSelectTrainBtn.AllowUserToResizeColumns = False
        Me.dgvSelectTrainBtn.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelectTrainBtn.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSelectTrainBtn.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvSelectTrainBtn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSelectTrainBtn.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelectTrainBtn.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvSelectTrainBtn, "dgvSelectTrainBtn")
        Me.dgvSelectTrainBtn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSelectTrainBtn.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.HeaderID, Me.TrainControlNumber, Me.TrainInfo, Me.Status, Me.TrainLocation, Me.TotalLE, Me.TotalLoad, Me.TotalEmpty, Me.CarsOperating, Me.length, Me.Weight})
        Me.dgvSelectTrainBtn.Cursor = System.Windows.Forms.Cursors.Default
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSelectTrainBtn.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgvSelectTrainBtn.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvSelectTrainBtn.Font = Global.NorriBex.My.MySettings.Default.gridlists
        Me.dgvSelectTrainBtn.GridColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvSelectTrainBtn.MinimumSize = New System.Drawing.Size(0, 32)
        Me.dgvSelectTrainBtn.MultiSelect = False
        Me.dgvSelectTrainBtn.Name = "dgvSelectTrainBtn"
        Me.dgvSelectTrainBtn.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSelectTrainBtn.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvSelectTrainBtn.RowHeadersVisible = False
        Me.dgvSelectTrainBtn.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvSelectTrainBtn.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvSelectTrainBtn.RowTemplate.Height = 39
        Me.dgvSelectTrainBtn.RowTemplate.ReadOnly = True
        Me.dgvSelectTrainBtn.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelectTrainBtn.ShowCellErrors = False
        Me.dgvSelectTrainBtn.ShowCellToolTips = False
        Me.dgvSelectTrainBtn.ShowEditingIcon = False
        Me.dgvSelectTrainBtn.ShowRowErrors = False
        '
        'HeaderID
        '
        Me.HeaderID.DataPropertyName = "headerid"
        Me.HeaderID.Frozen = True
        resources.ApplyResources(Me.HeaderID, "HeaderID")
        Me.HeaderID.MaxInputLength = 3
        Me.HeaderID.Name = "HeaderID"
        Me.HeaderID.ReadOnly = True
        '
        'TrainControlNumber
        '
        Me.TrainControlNumber.DataPropertyName = "traincontrolNbr"
        Me.TrainControlNumber.Frozen = True
        resources.ApplyResources(Me.TrainControlNumber, "TrainControlNumber")
        Me.TrainControlNumber.Name = "TrainControlNumber"
        Me.TrainControlNumber.ReadOnly = True
        '
        'TrainInfo
        '
        Me.TrainInfo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TrainInfo.DataPropertyName = "trainid"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TrainInfo.DefaultCellStyle = DataGridViewCellStyle5
        Me.TrainInfo.Frozen = True
        resources.ApplyResources(Me.TrainInfo, "TrainInfo")
        Me.TrainInfo.Name = "TrainInfo"
        Me.TrainInfo.ReadOnly = True
        '
        'Status
        '
        Me.Status.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Status.DataPropertyName = "status"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Status.DefaultCellStyle = DataGridViewCellStyle6
        Me.Status.Frozen = True
        resources.ApplyResources(Me.Status, "Status")
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        '
        'TrainLocation
        '
        Me.TrainLocation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TrainLocation.DataPropertyName = "Location"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TrainLocation.DefaultCellStyle = DataGridViewCellStyle7
        Me.TrainLocation.Frozen = True
        resources.ApplyResources(Me.TrainLocation, "TrainLocation")
        Me.TrainLocation.Name = "TrainLocation"
        Me.TrainLocation.ReadOnly = True
        '
        'TotalLE
        '
        Me.TotalLE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TotalLE.DataPropertyName = "TotalLE"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TotalLE.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.TotalLE, "TotalLE")
        Me.TotalLE.Name = "TotalLE"
        Me.TotalLE.ReadOnly = True
        '
        'TotalLoad
        '
        Me.TotalLoad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TotalLoad.DataPropertyName = "TotalLoad"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TotalLoad.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.TotalLoad, "TotalLoad")
        Me.TotalLoad.Name = "TotalLoad"
        Me.TotalLoad.ReadOnly = True
        '
        'TotalEmpty
        '
        Me.TotalEmpty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TotalEmpty.DataPropertyName = "TotalEmpty"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TotalEmpty.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.TotalEmpty, "TotalEmpty")
        Me.TotalEmpty.Name = "TotalEmpty"
        Me.TotalEmpty.ReadOnly = True
        '
        'CarsOperating
        '
        Me.CarsOperating.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.CarsOperating.DataPropertyName = "TotalOperating"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CarsOperating.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.CarsOperating, "CarsOperating")
        Me.CarsOperating.Name = "CarsOperating"
        Me.CarsOperating.ReadOnly = True
        '
        'length
        '
        Me.length.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.length.DataPropertyName = "length"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.length.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.length, "length")
        Me.length.Name = "length"
        Me.length.ReadOnly = True
        '
        'Weight
        '
        Me.Weight.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Weight.DataPropertyName = "weight"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Weight.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.Weight, "Weight")
        Me.Weight.Name = "Weight"
        Me.Weight.ReadOnly = True
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = Global.NorriBex.My.MySettings.Default.labelnormal
        resources.ApplyResources(Me.lblHeader, "lblHeader")
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.ReadOnly = True
        Me.lblHeader.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.dgvSelectTrainBtn)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.ForeColor = System.Drawing.Color.Red
        Me.lblInfo.Name = "lblInfo"
        '
        'btnBottom
        '
        resources.ApplyResources(Me.btnBottom, "btnBottom")
        Me.btnBottom.Name = "btnBottom"
        Me.btnBottom.ucCurDGV = Me.dgvSelectTrainBtn
        Me.btnBottom.UseVisualStyleBackColor = True
        '
        'btnTop
        '
        resources.ApplyResources(Me.btnTop, "btnTop")
        Me.btnTop.Name = "btnTop"
        Me.btnTop.ucCurDGV = Me.dgvSelectTrainBtn
        Me.btnTop.UseVisualStyleBackColor = True
        '
        'ScrollDownGridButton1
        '
        resources.ApplyResources(Me.ScrollDownGridButton1, "ScrollDownGridButton1")
        Me.ScrollDownGridButton1.Name = "ScrollDownGridButton1"
        Me.ScrollDownGridButton1.ucCurDGV = Me.dgvSelectTrainBtn
        Me.ScrollDownGridButton1.UseVisualStyleBackColor = True
        '
        'ScrollUpGridButton1
        '
        resources.ApplyResources(Me.ScrollUpGridButton1, "ScrollUpGridButton1")
        Me.ScrollUpGridButton1.Name = "ScrollUpGridButton1"
        Me.ScrollUpGridButton1.ucCurDGV = Me.dgvSelectTrainBtn
        Me.ScrollUpGridButton1.UseVisualStyleBackColor = True
        '
        'BackButton
        '
        Me.BackButton.Font = Global.NorriBex.My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.BackButton, "BackButton")
        Me.BackButton.Name = "BackButton"
        Me.BackButton.UseVisualStyleBackColor = True
        '
        'btnTime
        '
        Me.btnTime.Font = Global.NorriBex.My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.btnTime, "btnTime")
        Me.btnTime.Name = "btnTime"
        Me.btnTime.TabStop = False
        Me.btnTime.UseVisualStyleBackColor = True
        '
        'MenuButton
        '
        resources.ApplyResources(Me.MenuButton, "MenuButton")
        Me.MenuButton.Name = "MenuButton"
        Me.MenuButton.UseVisualStyleBackColor = True
        '
        'SelectTrain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnBottom)
        Me.Controls.Add(Me.btnTop)
        Me.Controls.Add(Me.ScrollDownGridButton1)
        Me.Controls.Add(Me.ScrollUpGridButton1)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.btnTime)
        Me.Controls.Add(Me.MenuButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "SelectTrain"
        CType(Me.dgvSelectTrainBtn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvSelectTrainBtn As System.Windows.Forms.DataGridView
    Friend WithEvents MenuButton As NorriBex.MenuButton
    Friend WithEvents btnTime As NorriBex.TimeButton
    Friend WithEvents BackButton As NorriBex.BackButton
    Friend WithEvents ScrollUpGridButton1 As NorriBex.ScrollUpGridButton
    Friend WithEvents ScrollDownGridButton1 As NorriBex.ScrollDownGridButton
    Friend WithEvents btnTop As NorriBex.TopButtonGrid
    Friend WithEvents btnBottom As NorriBex.BottomButtonGrid
    Friend WithEvents lblHeader As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents HeaderID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrainControlNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrainInfo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrainLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalLE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalLoad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalEmpty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CarsOperating As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents length As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Weight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
