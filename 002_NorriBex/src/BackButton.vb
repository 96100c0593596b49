''' <summary>
''' Every repaint resets the font from settings, the "Back" caption, a 95 by 60 size and a fixed
''' position.
''' </summary>
Public Class BackButton
    Private Sub BackButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Font = My.Settings.buttonfont
        Me.Text = "Back"
        Me.Width = 95
        Me.Height = 60
        Me.Left = 680
        Me.Top = 494
    End Sub

End Class
