<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TraceCarTrainLocation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TraceCarTrainLocation))
        Me.btnTraceOthercar = New System.Windows.Forms.Button
        Me.btnTraceAction = New System.Windows.Forms.Button
        Me.txtSelCount = New System.Windows.Forms.TextBox
        Me.UcCarsforTraceDG1 = New NorriBex.UCCarsforTraceDG
        Me.BackButton1 = New NorriBex.BackButton
        Me.MenuButton1 = New NorriBex.MenuButton
        Me.TimeButton1 = New NorriBex.TimeButton
        Me.SuspendLayout()
        '
        'btnTraceOthercar
        '
        Me.btnTraceOthercar.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.btnTraceOthercar, "btnTraceOthercar")
        Me.btnTraceOthercar.Name = "btnTraceOthercar"
        Me.btnTraceOthercar.UseVisualStyleBackColor = True
        '
        'btnTraceAction
        '
        Me.btnTraceAction.Font = My.MySettings.Default.buttonfont
        resources.ApplyResources(Me.btnTraceAction, "btnTraceAction")
        Me.btnTraceAction.Name = "btnTraceAction"
        Me.btnTraceAction.UseVisualStyleBackColor = True
        '
        'txtSelCount
        '
        resources.ApplyResources(Me.txtSelCount, "txtSelCount")
        Me.txtSelCount.Name = "txtSelCount"
        '
        'UcCarsforTraceDG1
        '
        resources.ApplyResources(Me.UcCarsforTraceDG1, "UcCarsforTraceDG1")
        Me.UcCarsforTraceDG1.Name = "UcCarsforTraceDG1"
        Me.UcCarsforTraceDG1.ucCheckImage = True
        Me.UcCarsforTraceDG1.ucPanelTitle = "Select Cars"
        Me.UcCarsforTraceDG1.ucParentHoldingTextBox = Me.txtSelCount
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
        'TraceCarTrainLocation
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtSelCount)
        Me.Controls.Add(Me.UcCarsforTraceDG1)
        Me.Controls.Add(Me.btnTraceAction)
        Me.Controls.Add(Me.btnTraceOthercar)
        Me.Controls.Add(Me.BackButton1)
        Me.Controls.Add(Me.MenuButton1)
        Me.Controls.Add(Me.TimeButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.Name = "TraceCarTrainLocation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimeButton1 As NorriBex.TimeButton
    Friend WithEvents MenuButton1 As NorriBex.MenuButton
    Friend WithEvents BackButton1 As NorriBex.BackButton
    Friend WithEvents btnTraceOthercar As System.Windows.Forms.Button
    Friend WithEvents btnTraceAction As System.Windows.Forms.Button
    Friend WithEvents UcCarsforTraceDG1 As NorriBex.UCCarsforTraceDG
    Friend WithEvents txtSelCount As System.Windows.Forms.TextBox
End Class
