' Starts a range selection: a click calls ResetRange(True) only while mbSelRange is False, and
' otherwise does nothing. Painting applies the same font and fixed 95 by 80 size as
' CheckAllButtonDG.
Imports System.Windows.Forms
Public Class CheckRangeButtonDG
    Private _ucDataGridView As DataGridView

    Public Property ucDataGridView() As DataGridView
        Get
            Return _ucDataGridView
        End Get
        Set(ByVal value As DataGridView)
            _ucDataGridView = value
        End Set
    End Property
    Private Sub CheckRangeButtonDG_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        If Not mbSelRange Then ResetRange(True) : Exit Sub
    End Sub

    Private Sub CheckRangeButtonDG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Font = My.Settings.buttonfont
        Me.Width = 95
        Me.Height = 80
    End Sub
End Class
