<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectTraceInvLocation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectTraceInvLocation))
        Me.btnTrace = New System.Windows.Forms.Button
        Me.btnAction = New System.Windows.Forms.Button
        Me.txtSelCount = New System.Windows.Forms.TextBox
        Me.BackButton1 = New NorriBex.BackButton
        Me.MenuButton1 = New NorriBex.MenuButton
        Me.TimeButton1 = New NorriBex.TimeButton
        Me.UcCarsForTRACEINVDG1 = New NorriBex.ucCarsForTRACEINVDG
        Me.SuspendLayout()
        '
        'btnTrace
        '
        Me.btnTrace.Font = Global.NorriBex.My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.btnTrace, "btnTrace")
        Me.btnTrace.Name = "btnTrace"
        Me.btnTrace.UseVisualStyleBackColor = True
        '
        'btnAction
        '
        Me.btnAction.Font = Global.NorriBex.My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.btnAction, "btnAction")
        Me.btnAction.Name = "btnAction"
        Me.btnAction.UseVisualStyleBackColor = True
        '
        'txtSelCount
        '
        resources.ApplyResources(Me.txtSelCount, "txtSelCount")
        Me.txtSelCount.Name = "txtSelCount"
        '
        'BackButton1
        '
        resources.ApplyResources(Me.BackButton1, "BackButton1")
        Me.BackButton1.Name = "BackButton1"
        Me.BackButton1.UseVisualStyleBackColor = True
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
        'UcCarsForTRACEINVDG1
        '
        resources.ApplyResources(Me.UcCarsForTRACEINVDG1, "UcCarsForTRACEINVDG1")
        Me.UcCarsForTRACEINVDG1.Name = "UcCarsForTRACEINVDG1"
        Me.UcCarsForTRACEINVDG1.ucCheckImage = True
        Me.UcCarsForTRACEINVDG1.ucPanelTitle = "Select Cars"
        Me.UcCarsForTRACEINVDG1.ucParentHoldingTextBox = Me.txtSelCount
        '
        'SelectTraceInvLocation
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UcCarsForTRACEINVDG1)
        Me.Controls.Add(Me.txtSelCount)
        Me.Controls.Add(Me.btnAction)
        Me.Controls.Add(Me.btnTrace)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "SelectTraceInvLocation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents MenuButton1 As NorriBex.MenuButton
    Friend WithEvents BackButton1 As NorriBex.BackButton
    Friend WithEvents btnTrace As System.Windows.Forms.Button
    Friend WithEvents btnAction As System.Windows.Forms.Button
    Friend WithEvents txtSelCount As System.Windows.Forms.TextBox
    Friend WithEvents UcCarsForTRACEINVDG1 As NorriBex.ucCarsForTRACEINVDG
End Class
