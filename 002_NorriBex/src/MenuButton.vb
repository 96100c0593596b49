''' <summary>
''' Button that, on every paint, resets its font from settings, sets its text to "Menu", and fixes
''' its size at 95 by 60 at position 120, 494.
''' </summary>
Public Class MenuButton

    Private Sub MenuButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
    End Sub

    Private Sub MenuButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Font = My.Settings.buttonfont
        Me.Text = "Menu"
        Me.Width = 95
        Me.Height = 60
        Me.Left = 120
        Me.Top = 494
    End Sub
End Class
