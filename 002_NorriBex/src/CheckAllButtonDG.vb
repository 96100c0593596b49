' Toggles a marker in the last column of every row of a DataGridView between selected and cleared.
' The mode depends on whether the button's caption starts with "clear". Selecting appends each
' row's record ID and description to maOrderedArray, and clearing sets that array to Nothing. The
' caption is then swapped, and a row count is written to a sibling TextBox named
' ParentHoldingTextBox.
Imports System.Windows.Forms

Public Class CheckAllButtonDG
    ''' <summary>
    ''' The grid the click handler works on; while it is Nothing, all row work is skipped.
    ''' </summary>
    Private _ucDataGridView As DataGridView

    Public Property ucDataGridView() As DataGridView
        Get
            Return _ucDataGridView
        End Get
        Set(ByVal value As DataGridView)
            _ucDataGridView = value
        End Set
    End Property
    Private Sub CheckAllButtonDG_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Dim lRow As Integer
        Dim lCol As Integer
        ' Stays 0 on a clear and becomes the grid's row count on a select; this value goes into
        ' the holding TextBox.
        Dim lCount As Integer = 0
        ' Column 0 holds each row's tick image.
        Dim lColRowCountCol As Integer = 0
        Dim lOrderIdx As Integer = 0
        Dim lOAElementCount As Integer = 0
        Dim txtParentHolding As New TextBox
        Dim dgv As DataGridView = _ucDataGridView
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        ResetRange(False)
        ' Looks up the sibling TextBox by name, compared without regard to case.
        For i As Integer = 0 To Parent.Controls.Count - 1
            If TypeOf (Parent.Controls(i)) Is TextBox And UCase(Parent.Controls(i).Name) = UCase("ParentHoldingTextBox") Then
                txtParentHolding = Parent.Controls(i)
                Exit For
            End If
        Next
        If Not IsNothing(txtParentHolding) AndAlso Not IsNothing(dgv) Then
            lColRowCountCol = 0
            For lRow = 0 To dgv.RowCount - 1
                ' Visits only the last column, which holds the marker cell.
                For lCol = dgv.Columns.Count - 1 To dgv.Columns.Count - 1
                    ' Rows marked "^" are left untouched in both modes.
                    If Not (dgv.Item(lCol, lRow).Value = "^") Then
                        ' A caption beginning with "clear" in any case clears the marks; any other
                        ' caption selects.
                        Select Case Strings.Left(UCase(Me.Text), 5)
                            Case Is = "CLEAR"
                                dgv.Item(lCol, lRow).Value = ""
                                ' Clearing copies the back colour of column 1 so the marker cell
                                ' matches its row.
                                dgv.Item(lCol, lRow).Style.SelectionBackColor = dgv.Item(1, lRow).Style.BackColor
                                dgv.Item(lCol, lRow).Style.SelectionForeColor = Color.Black
                                dgv.Item(lCol, lRow).Style.BackColor = dgv.Item(1, lRow).Style.BackColor
                                dgv.Item(lCol, lRow).Style.ForeColor = Color.Black
                                dgv.Item(lColRowCountCol, lRow).Value = My.Resources.BlankImage
                                maOrderedArray = Nothing
                            Case Else
                                lCount = dgv.RowCount
                                dgv.Item(lCol, lRow).Value = Chr(187)
                                dgv.Item(lCol, lRow).Style.BackColor = Color.Blue
                                dgv.Item(lCol, lRow).Style.ForeColor = Color.White
                                dgv.Item(lCol, lRow).Style.SelectionBackColor = Color.Blue
                                dgv.Item(lCol, lRow).Style.SelectionForeColor = Color.White
                                dgv.Item(lColRowCountCol, lRow).Value = My.Resources.CheckSmall
                                Dim lRecordID As Integer = 0
                                Dim bIDValid As Boolean = False
                                ' Column 1 holds the record ID; a row whose ID doesn't parse as an
                                ' Integer is still marked but is not added to the array.
                                bIDValid = Integer.TryParse(Convert.ToString(dgv.Item(1, lRow).Value), lRecordID)
                                If bIDValid Then
                                    ' GetLength(0) gives the current element count, which becomes
                                    ' the new index: with 3 entries the array grows to upper bound
                                    ' 3 and this row fills index 3.
                                    If Not IsNothing(maOrderedArray) Then lOAElementCount = maOrderedArray.GetLength(lOrderIdx)
                                    ReDim Preserve maOrderedArray(lOAElementCount)
                                    maOrderedArray(lOAElementCount).iRecordID = lRecordID
                                    maOrderedArray(lOAElementCount).sDescription = dgv.Item(dgv.Columns.Count - 2, lRow).Value.ToString
                                End If
                        End Select
                        'Write to dgv total rowcount to txtParentHolding value
                    End If
                Next
            Next
        End If
        ' Swaps the caption so the next click does the opposite; Replace matches the exact case of
        ' "Clear" or "Select".
        If Strings.Left(UCase(Me.Text), 5) = "CLEAR" Then
            Me.Text = Replace(Me.Text, "Clear", "Select")
        Else
            Me.Text = Replace(Me.Text, "Select", "Clear")
        End If
        txtParentHolding.Text = lCount
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CheckAllButtonDG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The font and a fixed 95 by 80 size are reapplied on every paint.
        Me.Font = My.Settings.buttonfont
        Me.Width = 95
        Me.Height = 80
    End Sub
End Class
