''' <summary>
''' Sets the button's font to the buttonfont setting every time it paints.
''' </summary>
Public Class MIDERIXButton

    Private Sub MIDERIXButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Font = My.Settings.buttonfont
    End Sub

End Class
