''' <summary>
''' Pages the grid in ucCurDGV down by about one screen of rows per click, handing the target row to
''' ScrollGridTo, and reapplies its caption, font and size on every repaint; the grid must be
''' assigned before a click.
''' </summary>
Public Class ScrollDownGridButton
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.BackgroundImage = My.Resources.Resources.down_arrow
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
    Private Sub ScrollDownGridButton_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        On Error Resume Next
        Dim iCurHeight As Integer
        ' Page size is the rows that fit, less two for overlap: a 600-pixel grid with 30-pixel
        ' rows gives 18.
        iCurHeight = CInt((_ucCurDGV.Height / _ucCurDGV.Rows(0).Height) - 2)
        ' From first visible row 50 with 18 per page and 100 rows the target is 68; otherwise it
        ' clamps to the last row.
        If (_ucCurDGV.FirstDisplayedScrollingRowIndex + iCurHeight) < _ucCurDGV.RowCount Then
            ScrollGridTo(_ucCurDGV, _ucCurDGV.FirstDisplayedScrollingRowIndex + iCurHeight)
        Else
            ScrollGridTo(_ucCurDGV, _ucCurDGV.RowCount - 1)
        End If
    End Sub
    Private Sub ScrollDownGridButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Font = My.Settings.buttonfont
        Me.Text = "Scroll Down"
        Me.Width = 95
        Me.Height = 60
    End Sub
End Class
