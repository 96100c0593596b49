<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ApplicationOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ApplicationOptions))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Language = New System.Windows.Forms.Label
        Me.dgvOptions = New System.Windows.Forms.DataGridView
        Me.Selected = New System.Windows.Forms.DataGridViewImageColumn
        Me.Optioncol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgvview = New System.Windows.Forms.DataGridView
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblRoadSettings = New System.Windows.Forms.Label
        Me.dgvRoadSettings = New System.Windows.Forms.DataGridView
        Me.SettingType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SettingValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BackButton1 = New NorriBex.BackButton
        Me.cbCancel = New NorriBex.MIDERIXButton
        Me.cbOK = New NorriBex.MIDERIXButton
        Me.MenuButton1 = New NorriBex.MenuButton
        Me.TimeButton1 = New NorriBex.TimeButton
        CType(Me.dgvOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRoadSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Language
        '
        resources.ApplyResources(Me.Language, "Language")
        Me.Language.Font = My.MySettings.Default.labelnormal
        Me.Language.Name = "Language"
        '
        'dgvOptions
        '
        Me.dgvOptions.AllowUserToAddRows = False
        Me.dgvOptions.AllowUserToDeleteRows = False
        Me.dgvOptions.AllowUserToResizeColumns = False
        Me.dgvOptions.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.dgvOptions.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvOptions.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvOptions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvOptions.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOptions.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvOptions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOptions.ColumnHeadersVisible = False
        Me.dgvOptions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Selected, Me.Optioncol})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOptions.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvOptions.Font = My.MySettings.Default.gridlists
        resources.ApplyResources(Me.dgvOptions, "dgvOptions")
        Me.dgvOptions.MultiSelect = False
        Me.dgvOptions.Name = "dgvOptions"
        Me.dgvOptions.RowHeadersVisible = False
        Me.dgvOptions.RowTemplate.Height = 38
        Me.dgvOptions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Selected
        '
        resources.ApplyResources(Me.Selected, "Selected")
        Me.Selected.Image = My.Resources.Resources.BlankImage
        Me.Selected.Name = "Selected"
        Me.Selected.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Optioncol
        '
        Me.Optioncol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Optioncol, "Optioncol")
        Me.Optioncol.Name = "Optioncol"
        Me.Optioncol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = My.MySettings.Default.labelnormal
        Me.Label1.Name = "Label1"
        '
        'dgvview
        '
        Me.dgvview.AllowUserToAddRows = False
        Me.dgvview.AllowUserToDeleteRows = False
        Me.dgvview.AllowUserToResizeColumns = False
        Me.dgvview.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.dgvview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvview.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvview.ColumnHeadersVisible = False
        Me.dgvview.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn1, Me.DataGridViewTextBoxColumn1})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 14.25!)
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvview.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgvview.Font = My.MySettings.Default.gridlists
        resources.ApplyResources(Me.dgvview, "dgvview")
        Me.dgvview.Name = "dgvview"
        Me.dgvview.RowHeadersVisible = False
        Me.dgvview.RowTemplate.Height = 38
        Me.dgvview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewImageColumn1
        '
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.BlankImage
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'lblRoadSettings
        '
        resources.ApplyResources(Me.lblRoadSettings, "lblRoadSettings")
        Me.lblRoadSettings.Font = My.MySettings.Default.labelnormal
        Me.lblRoadSettings.Name = "lblRoadSettings"
        '
        'dgvRoadSettings
        '
        Me.dgvRoadSettings.AllowUserToAddRows = False
        Me.dgvRoadSettings.AllowUserToDeleteRows = False
        Me.dgvRoadSettings.AllowUserToResizeColumns = False
        Me.dgvRoadSettings.AllowUserToResizeRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.ButtonShadow
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.dgvRoadSettings.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvRoadSettings.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvRoadSettings.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvRoadSettings.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedHorizontal
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRoadSettings.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.dgvRoadSettings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRoadSettings.ColumnHeadersVisible = False
        Me.dgvRoadSettings.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SettingType, Me.SettingValue})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRoadSettings.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.dgvRoadSettings, "dgvRoadSettings")
        Me.dgvRoadSettings.Name = "dgvRoadSettings"
        Me.dgvRoadSettings.RowHeadersVisible = False
        Me.dgvRoadSettings.RowTemplate.Height = 38
        Me.dgvRoadSettings.RowTemplate.ReadOnly = True
        Me.dgvRoadSettings.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRoadSettings.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'SettingType
        '
        Me.SettingType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.SettingType, "SettingType")
        Me.SettingType.Name = "SettingType"
        Me.SettingType.ReadOnly = True
        Me.SettingType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SettingValue
        '
        Me.SettingValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.SettingValue, "SettingValue")
        Me.SettingValue.Name = "SettingValue"
        Me.SettingValue.ReadOnly = True
        Me.SettingValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BackButton1
        '
        resources.ApplyResources(Me.BackButton1, "BackButton1")
        Me.BackButton1.Name = "BackButton1"
        Me.BackButton1.UseVisualStyleBackColor = True
        '
        'cbCancel
        '
        resources.ApplyResources(Me.cbCancel, "cbCancel")
        Me.cbCancel.Name = "cbCancel"
        Me.cbCancel.UseVisualStyleBackColor = True
        '
        'cbOK
        '
        resources.ApplyResources(Me.cbOK, "cbOK")
        Me.cbOK.Name = "cbOK"
        Me.cbOK.UseVisualStyleBackColor = True
        '
        'MenuButton1
        '
        resources.ApplyResources(Me.MenuButton1, "MenuButton1")
        Me.MenuButton1.Name = "MenuButton1"
        Me.MenuButton1.UseVisualStyleBackColor = True
        '
        'TimeButton1
        '
        resources.ApplyResources(Me.TimeButton1, "TimeButton1")
        Me.TimeButton1.Name = "TimeButton1"
        Me.TimeButton1.TabStop = False
        Me.TimeButton1.UseVisualStyleBackColor = True
        '
        'ApplicationOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgvRoadSettings)
        Me.Controls.Add(Me.lblRoadSettings)
        Me.Controls.Add(Me.dgvview)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvOptions)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.Language)
        Me.Controls.Add(Me.cbCancel)
        Me.Controls.Add(Me.cbOK)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "ApplicationOptions"
        CType(Me.dgvOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRoadSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents MenuButton1 As NorriBex.MenuButton
    Friend WithEvents cbOK As NorriBex.MIDERIXButton
    Friend WithEvents cbCancel As NorriBex.MIDERIXButton
    Friend WithEvents Language As System.Windows.Forms.Label
    Friend WithEvents BackButton1 As NorriBex.BackButton
    Friend WithEvents dgvOptions As System.Windows.Forms.DataGridView
    Friend WithEvents Selected As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Optioncol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvview As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblRoadSettings As System.Windows.Forms.Label
    Friend WithEvents dgvRoadSettings As System.Windows.Forms.DataGridView
    Friend WithEvents SettingType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SettingValue As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
