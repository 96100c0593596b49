Partial Class BackButton
    Inherits System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
