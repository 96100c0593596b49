Partial Class MIDERIXButton
    Inherits System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'MIDERIXButton
        '
        Me.ResumeLayout(False)

    End Sub
End Class
