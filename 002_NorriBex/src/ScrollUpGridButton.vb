''' <summary>
''' Pages the grid in ucCurDGV up by about one screen of rows per click through ScrollGridTo, and
''' reapplies caption, font and size on each repaint.
''' </summary>
Public Class ScrollUpGridButton
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.BackgroundImage = My.Resources.Resources.up_arrow
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
    End Sub

    Private _ucCurDGV As DataGridView
    Public Property ucCurDGV() As DataGridView
        Get
            Return _ucCurDGV
        End Get
        Set(ByVal value As DataGridView)
            _ucCurDGV = value
        End Set
    End Property
    Private Sub ScrollUpGridButton_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Errors are skipped and execution resumes at the next statement, so an unassigned grid or
        ' one with no rows does not raise.
        On Error Resume Next
        Dim iCurHeight As Integer
        iCurHeight = CInt((_ucCurDGV.Height / _ucCurDGV.Rows(0).Height) - 2)
        ' With the first visible row at 10 and 18 rows per page, 10 - 18 is not above zero, so it
        ' scrolls to the top.
        If (_ucCurDGV.FirstDisplayedScrollingRowIndex - iCurHeight) > 0 Then
            ScrollGridTo(_ucCurDGV, _ucCurDGV.FirstDisplayedScrollingRowIndex - iCurHeight)
        Else
            ScrollGridTo(_ucCurDGV, 0)
        End If
    End Sub
    Private Sub ScrollUpGridButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Font = My.Settings.buttonfont
        Me.Text = "Scroll Up"
        Me.Width = 95
        Me.Height = 60
    End Sub
End Class
