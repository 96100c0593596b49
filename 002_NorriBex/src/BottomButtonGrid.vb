''' <summary>
''' Button that scrolls the grid assigned to ucCurDGV down to its last row when clicked. Both
''' constructors set a centered double-down-arrow background image, and each repaint resets the
''' font, the "Bottom" caption and a 95 by 60 size.
''' </summary>
Public Class BottomButtonGrid
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Delegates to the parameterless constructor, so the image is already set before the
        ' container check.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
            Me.BackgroundImage = My.Resources.dbldown_arrow
            Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center

        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' This call is required by the Windows.Forms Form Designer.
        InitializeComponent()
        Me.BackgroundImage = My.Resources.dbldown_arrow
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


    Private Sub BottomButtonGrid_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyClass.Click
        On Error Resume Next
        ' RowCount - 1 is the last row index. Any error, such as ucCurDGV never being set, is
        ' ignored and nothing scrolls.
        ScrollGridTo(_ucCurDGV, _ucCurDGV.RowCount - 1)
    End Sub

    Private Sub BottomButtonGrid_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Me.Font = My.Settings.buttonfont
        Me.Text = "Bottom"
        Me.Width = 95
        Me.Height = 60

    End Sub
End Class
