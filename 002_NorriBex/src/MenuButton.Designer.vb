Partial Class MenuButton
    Inherits System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
