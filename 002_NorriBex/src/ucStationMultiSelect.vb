''' <summary>
''' A user control that loads stations into a grid and lets the user toggle rows as selected,
''' keeping a running count in an internal textbox that is copied to a parent's textbox when one is
''' set. Clicking a row flips the image in column 0 and a marker character in the last column, and
''' that marker is the real selection flag. Range selection is a two-step mode: the range button
''' arms it, the next two row clicks record their rows, and the second of those clicks calls the
''' button handler again to mark every row between them and recount. A column header click redraws
''' checkmarks from the marker column and cancels any pending range.
''' </summary>
Public Class ucStationMultiSelect
    Dim blnChkRange As Boolean = False
    Dim iSelRange1 As Integer = 0
    ''' <summary>
    ''' Both range ends are stored as 1-based row numbers so that 0 can mean "not chosen yet";
    ''' clicking row index 4 stores 5.
    ''' </summary>
    Dim iSelRange2 As Integer = 0
    Private _ucPanelTitle As String = "Select Station(s)"

    Public Property ucPanelTitle() As String                   'The text display for the panel at the top.
        Get
            Return _ucPanelTitle
        End Get
        Set(ByVal value As String)
            ' The setter updates the label at once, so the title can be changed after the control
            ' is shown.
            _ucPanelTitle = value
            lblGenericPanelLabel.Text = _ucPanelTitle
        End Set
    End Property
    Private _ucParentHoldingTextBox As TextBox
    Public Property ucParentHoldingTextBox() As TextBox             'Control to hold the count for number of stations selected
        Get
            Return _ucParentHoldingTextBox
        End Get
        Set(ByVal value As TextBox)
            _ucParentHoldingTextBox = value
        End Set
    End Property
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblGenericPanelLabel.Text = _ucPanelTitle
    End Sub
    Public Sub ucStationMultiSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oDB As MobileIO = New MobileIO(My.Settings.DBConn)
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The grid's column layout comes from whatever GetStations returns, and the click
            ' handlers use its last column as the selection marker.
            dgvStations.DataSource = oDB.GetStations()

            Call SetAncillaryButtons(dgvStations.RowCount)

            If dgvStations.RowCount = 0 Then
                SetReorderVal(dgvStations, False, 0)
            Else
                SetReorderVal(dgvStations, True, 1)
            End If

        Catch ex As Exception
            ' On failure the error is shown and loading goes on, so the grid may be left empty.
            MessageBox.Show(ex.Message)
        Finally
            If Not oDB Is Nothing Then
                oDB = Nothing
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub SetAncillaryButtons(ByVal iCount As Integer)
        ' The scroll buttons are only ever enabled here, never disabled, and only when there are
        ' more rows than GridDisplayCount.
        If iCount > My.Settings.GridDisplayCount Then
            BottomButtonGrid.Enabled = True
            ScrollDownGridButton.Enabled = True
        End If
        If iCount = 0 Then
            Me.CheckAllButtonDG1.Enabled = False
            CheckRangeButtonDG1.Enabled = False
        Else
            Me.CheckAllButtonDG1.Enabled = True
            CheckRangeButtonDG1.Enabled = True
        End If
    End Sub
    Private Sub ucParentHoldingTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParentHoldingTextBox.TextChanged
        ' The parent textbox is optional; with none set, the count is kept only in the internal
        ' textbox.
        If Not IsNothing(ucParentHoldingTextBox) Then                        'If the parent has a textbox that will be text changed, update the parent container
            ucParentHoldingTextBox.Text = ParentHoldingTextBox.Text
        End If
    End Sub
    Private Sub ucStationMultiSelect_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' This runs on every repaint, so any other position or size given to the control is
        ' overwritten.
        Me.Top = 3                                                           'Set the top and left if the control/container
        Me.Left = 10                                                         'The functionality of the Form.Location along with Me.StartPosition = FormStartPosition.CenterScreen doesn't work
        Me.Size = New Size(765, 472)
    End Sub
    Private Sub dgvStations_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvStations.CellClick
        Dim iRow As Integer = e.RowIndex                                     'Get data for the selected row
        Dim iCol As Integer = 0
        If iRow < 0 Then Exit Sub
        iCol = dgvStations.ColumnCount - 1                                   'Selection working column is the last header column
        ' An empty marker cell means the row is unselected, and Chr(187) means selected.
        If dgvStations.Item(iCol, iRow).Value = "" Then                      'Row is not selected yet
            dgvStations.Item(0, iRow).Value = My.Resources.CheckSmall        'Update to the checkmark
            dgvStations.Item(iCol, iRow).Value = Chr(187)
            ' This relies on late-bound conversion of the text, so "3" becomes 4 and is stored
            ' back as "4".
            ParentHoldingTextBox.Text += 1                                   'Increment the number of stations selected
        Else
            dgvStations.Item(0, iRow).Value = My.Resources.BlankImage        'Clear the checkmark
            dgvStations.Item(iCol, iRow).Value = ""
            ParentHoldingTextBox.Text -= 1                                   'Decrement the number of stations selected
        End If

        ' In range mode the click still toggles the row as usual; the first click sets the start
        ' and any later click sets the end.
        If blnChkRange = True Then
            If iSelRange1 = 0 Then
                iSelRange1 = iRow + 1
            Else
                iSelRange2 = iRow + 1
            End If

            If iSelRange1 > 0 And iSelRange2 > 0 Then
                ' Passing Nothing is enough because the handler only checks the range fields and
                ' the mode flag.
                CheckRangeButtonDG1_Click(Nothing, Nothing)
            End If


        End If

    End Sub
    Private Sub dgvStations_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvStations.ColumnHeaderMouseClick
        Dim iCol As Integer = dgvStations.Columns.Count - 1                  'Selection working column is the last header column
        For iRow As Integer = 0 To dgvStations.Rows.Count - 1
            ' Column 0 is rebuilt from the marker column, which keeps its values.
            If dgvStations.Item(iCol, iRow).Value <> "" Then                 'Restore the checkmark of the selected stations
                dgvStations.Item(0, iRow).Value = My.Resources.CheckSmall    'Update to the checkmark
            End If
        Next
        ' Any recorded range ends are dropped, since row positions may have changed.
        ResetRangeVariables()
    End Sub
    Private Sub dgvStations_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvStations.Scroll
        modAddendum.ShowHideGridBtns_FormLevel(Me)
    End Sub
    Private Sub CheckRangeButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRangeButtonDG1.Click
        If blnChkRange = False Then
            blnChkRange = True
        Else
            ' If the button is pressed again before both ends are chosen, nothing happens and the
            ' mode stays armed.
            If iSelRange1 > 0 And iSelRange2 > 0 And blnChkRange = True Then
                blnChkRange = False
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Dim iCol As Integer = 0
                iCol = dgvStations.ColumnCount - 1
                Dim iCount As Integer = 0
                Dim iStart As Integer = 0
                Dim iEnd As Integer = 0

                If dgvStations.Enabled = False Then
                    Exit Sub
                End If
                Dim iEndRow As Integer = dgvStations.RowCount - 1
                ' The two ends may come in either order: clicks on row indexes 7 then 2 store 8
                ' and 3, which gives iStart 2 and iEnd 7.
                If iSelRange1 > iSelRange2 Then
                    iStart = iSelRange2 - 1
                    iEnd = iSelRange1 - 1
                Else
                    iStart = iSelRange1 - 1
                    iEnd = iSelRange2 - 1
                End If
                iSelRange1 = 0
                iSelRange2 = 0
                For i As Integer = iStart To iEnd
                    dgvStations.Item(0, i).Value = My.Resources.CheckSmall    'Update to the checkmark
                    dgvStations.Item(iCol, i).Value = Chr(187)                'Mark the row as checked
                Next

                ' The count is rebuilt over the whole grid rather than adding the range length,
                ' because rows inside the range may already be selected; for example, a six-row
                ' range holding two selected rows adds four.
                For i As Integer = 0 To iEndRow
                    If dgvStations.Item(iCol, i).Value = Chr(187) Then
                        iCount += 1
                    End If
                Next

                Cursor.Current = Cursors.Default
                ParentHoldingTextBox.Text = iCount
            End If
        End If
    End Sub
    ''' <summary>
    ''' This disarms range mode and clears both ends so that the next range starts fresh.
    ''' </summary>
    Private Sub ResetRangeVariables()
        blnChkRange = False
        iSelRange1 = 0
        iSelRange2 = 0
    End Sub

End Class
