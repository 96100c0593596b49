''' <summary>
''' Shows a grid of cars fetched for a station, track and event type, and lets the user mark cars
''' one at a time or as a range picked with two clicks. Each row's last column holds a marker: empty
''' for unmarked, Chr(187) for marked and "^" for disabled. Column 0 shows the matching image, and
''' the shared maOrderedArray collects the record ID from column 1 and the description from the
''' next-to-last column. The marked count lives in ParentHoldingTextBox, whose change handler copies
''' it to an optional outside text box and relabels the select-all button. Range selection uses the
''' shared mbSelRange, mbSel1, mbSel2, miSelRange1 and miSelRange2 values: cell clicks fill them and
''' the second endpoint runs the range handler.
''' </summary>
Public Class ucCarsForInventoryHALFDG

    ' Public flags to determine use in forms
    Public _ucUpdateOrderListArray As Boolean = True
    ''' <summary>
    ''' Read in Load: True shows the image column 0 and hides the marker column, False does the
    ''' reverse.
    ''' </summary>
    Private _ucCheckImage As Boolean = True
    ''' <summary>
    ''' Optional outside text box that receives a copy of the marked-row count; it is left untouched
    ''' while Nothing.
    ''' </summary>
    Private _ucParentHoldingTextBox As TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property ucUpdateOrderListArray() As Boolean
        Get
            Return _ucUpdateOrderListArray
        End Get
        Set(ByVal value As Boolean)
            _ucUpdateOrderListArray = value
        End Set
    End Property

    Public Property ucCheckImage() As Boolean
        Get
            Return _ucCheckImage
        End Get
        Set(ByVal value As Boolean)
            _ucCheckImage = value
        End Set
    End Property

    Public Property ucParentHoldingTextBox() As TextBox
        Get
            Return _ucParentHoldingTextBox
        End Get
        Set(ByVal value As TextBox)
            _ucParentHoldingTextBox = value
        End Set
    End Property

    Public Sub ucCarsForInventoryHALFDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim mclsMobileIO As New MobileIO(My.Settings.DBConn)
        Dim strEventType As String

        ' The event type is trimmed and upper-cased before it is passed as the third filter for
        ' the car list.
        strEventType = mclsRCMBFunction.GetInternalEventType.ToString.Trim.ToUpper

        Try
            Cursor.Current = Cursors.WaitCursor

            ResetRange(False)

            ' Only the first table of the returned data set is bound, so the grid's first column,
            ' column 1, next-to-last and last columns must match the positions the selection code
            ' indexes.
            dgvSelect.DataSource = mclsMobileIO.GetTargetedCarListINV(mclsRCMBFunction.GetFromStationID.ToString.Trim, mclsRCMBFunction.GetFromTrackID.ToString.Trim, strEventType).Tables(0)

            If ucCheckImage = True Then
                dgvSelect.Columns(dgvSelect.Columns.Count - 1).Visible = False
                dgvSelect.Columns(0).Visible = True
            Else
                dgvSelect.Columns(dgvSelect.Columns.Count - 1).Visible = True
                dgvSelect.Columns(0).Visible = False
            End If
            SetBlockSwitchCols(dgvSelect)
            ' The row count is taken after binding, so the buttons reflect the rows just loaded.
            SetAncillaryButtons(dgvSelect.RowCount)
        Catch ex As Exception
            ' Any failure while loading or binding is only shown to the user, and the cursor is
            ' still reset below.
            MessageBox.Show(ex.Message)
        Finally

        End Try

        If Not mclsMobileIO Is Nothing Then

            mclsMobileIO = Nothing

        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ucParentHoldingTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParentHoldingTextBox.TextChanged

        ' The count is copied out on every change, including changes made by the selection code
        ' and the range handler.
        If Not IsNothing(ucParentHoldingTextBox) Then

            ucParentHoldingTextBox.Text = ParentHoldingTextBox.Text

        End If

        ' The caption reads "Select All Cars" only while the count is exactly "0"; any other text,
        ' even a blank, gives "Clear All Cars".
        If ParentHoldingTextBox.Text.ToString.Trim = "0" Then

            CheckAllButtonDG1.Text = "Select All Cars"

        Else

            CheckAllButtonDG1.Text = "Clear All Cars"

        End If

    End Sub

    Private Sub ucCarsForInventoryHALFDG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' Position and size are reset on every paint, so values set elsewhere are overwritten the
        ' next time the control repaints.
        Me.Top = 43

        Me.Left = 10

        Me.Size = New System.Drawing.Size(379, 429)

    End Sub
    ''' <summary>
    ''' Enables the paging buttons when there are more rows than My.Settings.GridDisplayCount; this
    ''' method never disables them, so their earlier state stays when the count is lower.
    ''' </summary>
    Private Sub SetAncillaryButtons(ByVal iCount As Integer)

        ' Set initial button images
        If iCount > My.Settings.GridDisplayCount Then

            BottomButtonGrid1.Enabled = True
            ScrollDownGridButton1.Enabled = True

        End If

        ' Check to see if Orders exist; if not, turn off functions
        If iCount = 0 Then

            ' With no rows, the all and range selection buttons are turned off, since there is
            ' nothing for them to mark.
            CheckAllButtonDG1.Enabled = False
            CheckRangeButtonDG1.Enabled = False
        Else
            CheckAllButtonDG1.Enabled = True
            CheckRangeButtonDG1.Enabled = True
        End If

    End Sub
    Private Sub dgvSelect_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick

        Dim iCheck As Integer = dgvSelect.Columns.Count - 1
        '  Blow this click off if not row selection is selected.

        If e.RowIndex <> -1 Then

            '  mbSelRange set when button is pushed to start a Range select.
            '  First click turn the pointer to orange followed by 
            '  a downward angle bracket.  The type of select is CheckSpecific
            '  which has no values stored in that variable.
            '  Orange up angle is a range selected.  The value stored is the 
            '  rowindex for the row that was clicked.  It would have been changed
            '  in the CheckRange event handler.  That value in mbSelRange1 is the 
            '  starting point for the range.

            If mbSelRange = True Then

                ' The first click in range mode stores the start row and the next click stores the
                ' end row; later clicks change neither until the flags are cleared.
                If mbSel1 = False Then

                    mbSel1 = True
                    miSelRange1 = e.RowIndex

                ElseIf mbSel2 = False Then

                    mbSel2 = True
                    miSelRange2 = e.RowIndex

                End If

            End If

            ' This event checks to see if the row has been disabled.
            ' If so, it exits.
            If dgvSelect.Item(iCheck, e.RowIndex).Value = "^" Then

                Exit Sub

            End If

            ' The clicked row is toggled even in range mode, so the end row is flipped here before
            ' the range handler marks it again.
            SetSpecialSelectionStyle(e.RowIndex)

        End If


        If mbSel2 = True Then

            ' The range handler is called directly with Nothing arguments once both endpoints
            ' exist; it does not use sender or e.
            CheckRangeButtonDG1_Click(Nothing, Nothing)

        End If

    End Sub
    ''' <summary>
    ''' Toggles one row between unmarked and marked, keeping the marker, image, colours, count text
    ''' and maOrderedArray in step; rows marked "^" fall through both branches unchanged.
    ''' </summary>
    Private Sub SetSpecialSelectionStyle(ByVal iWhich As Integer)
        Dim iAddition As Integer = 0
        Dim iDeletion As Integer = 0
        Dim iArray As Integer = 0
        Dim iCheck As Integer = dgvSelect.Columns.Count - 1

        If dgvSelect.Item(iCheck, iWhich).Value = "" Then

            dgvSelect.Item(iCheck, iWhich).Value = Chr(187)
            dgvSelect.Item(iArray, iWhich).Value = My.Resources.CheckSmall
            dgvSelect.Item(iCheck, iWhich).Style.BackColor = Color.Blue
            dgvSelect.Item(iCheck, iWhich).Style.ForeColor = Color.White
            dgvSelect.Item(iCheck, iWhich).Style.SelectionBackColor = Color.Blue
            dgvSelect.Item(iCheck, iWhich).Style.SelectionForeColor = Color.White

            ' Adding one to the text raises TextChanged, which copies the new count out and
            ' updates the button caption.
            ParentHoldingTextBox.Text = CInt(ParentHoldingTextBox.Text) + 1

            If Not IsNothing(maOrderedArray) Then

                iAddition = maOrderedArray.GetLength(iArray)
            End If

            ' Grows the array by one and writes at the new last index; for example, a length of 3
            ' gives ReDim Preserve(3), four elements, and the new entry at index 3, while an array
            ' that is Nothing gives one element at 0.
            ReDim Preserve maOrderedArray(iAddition)

            maOrderedArray(iAddition).iRecordID = dgvSelect.Item(1, iWhich).Value.ToString
            maOrderedArray(iAddition).sDescription = dgvSelect.Item(dgvSelect.Columns.Count - 2, iWhich).Value.ToString

        ElseIf dgvSelect.Item(iCheck, iWhich).Value <> "^" Then

            dgvSelect.Item(iCheck, iWhich).Value = ""
            dgvSelect.Item(iArray, iWhich).Value = My.Resources.BlankImage

            ' Unmarking copies the colours back from column 1 so the marker cell matches the rest
            ' of the row.
            dgvSelect.Item(iCheck, iWhich).Style.BackColor = dgvSelect.Item(1, iWhich).Style.BackColor
            dgvSelect.Item(iCheck, iWhich).Style.ForeColor = Color.Black
            dgvSelect.Item(iCheck, iWhich).Style.SelectionBackColor = dgvSelect.Item(1, iWhich).Style.SelectionBackColor
            dgvSelect.Item(iCheck, iWhich).Style.SelectionForeColor = Color.Black

            ParentHoldingTextBox.Text = CInt(ParentHoldingTextBox.Text) - 1

            For iDeletion = 0 To maOrderedArray.GetLength(iArray) - 1

                If maOrderedArray(iDeletion).sDescription = dgvSelect.Item(dgvSelect.Columns.Count - 2, iWhich).Value.ToString Then

                    ' Only the first entry whose description matches is removed, by shifting the
                    ' later entries down one place; for example, a length of 4 with a match at
                    ' index 1 copies 2 elements from index 2 to index 1, then shrinks to index 2,
                    ' leaving three elements.
                    Array.Copy(maOrderedArray, iDeletion + 1, maOrderedArray, iDeletion, maOrderedArray.GetLength(iArray) - iDeletion - 1)
                    ReDim Preserve maOrderedArray(maOrderedArray.GetLength(iArray) - 2)
                    Exit Sub

                End If

            Next

        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the check image and blue styling from the marker text alone, treating any value
    ''' other than "" or "^" as marked.
    ''' </summary>
    Private Sub RecheckSpecialSelectedRows()

        Dim icx As Integer = dgvSelect.Columns.Count - 1

        For iX As Integer = 0 To dgvSelect.RowCount - 1

            If dgvSelect.Item(icx, iX).Value <> "" And dgvSelect.Item(icx, iX).Value <> "^" Then

                dgvSelect.Item(0, iX).Value = My.Resources.CheckSmall
                dgvSelect.Item(icx, iX).Style.BackColor = Color.Blue
                dgvSelect.Item(icx, iX).Style.ForeColor = Color.White
                dgvSelect.Item(icx, iX).Style.SelectionBackColor = Color.Blue
                dgvSelect.Item(icx, iX).Style.SelectionForeColor = Color.White

            End If

        Next

    End Sub
    ''' <summary>
    ''' Turns every marked row into a disabled one, but leaves maOrderedArray and the count text as
    ''' they are.
    ''' </summary>
    Public Sub DisableSelectedRows()

        Dim icx As Integer = dgvSelect.Columns.Count - 1

        For iX As Integer = 0 To dgvSelect.RowCount - 1

            If dgvSelect.Item(icx, iX).Value = Chr(187) Then

                dgvSelect.Item(icx, iX).Value = "^"
                dgvSelect.Item(0, iX).Value = My.Resources.BlankImage

                ' The column passed is the description column, the next-to-last one.
                DisableSpecificDGRow(iX, dgvSelect.Columns.Count - 2, dgvSelect)

            End If

        Next

    End Sub
    Public Sub ReDisableSelectedRows()

        ' Checks for disabled rows and disables them again
        Dim icx As Integer = dgvSelect.Columns.Count - 1

        For iX As Integer = 0 To dgvSelect.RowCount - 1

            If dgvSelect.Item(icx, iX).Value = "^" Then

                dgvSelect.Item(0, iX).Value = My.Resources.BlankImage
                ' icx - 1 is the same next-to-last column that DisableSelectedRows passes.
                DisableSpecificDGRow(iX, icx - 1, dgvSelect)

            End If

        Next

    End Sub
    Private Sub dgvSelect_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellDoubleClick

        If e.RowIndex = -1 Then

            Exit Sub

        End If

    End Sub
    ''' <summary>
    ''' After a header click, the marked styling is restored first and the disabled styling second;
    ''' the two sets never overlap because each row has a single marker value.
    ''' </summary>
    Private Sub dgvSelect_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSelect.ColumnHeaderMouseClick

        RecheckSpecialSelectedRows()
        ReDisableSelectedRows()
        ResetRange(False)

    End Sub

    ''' <summary>
    ''' Paging-button visibility is recomputed from the whole control each time the grid scrolls.
    ''' </summary>
    Private Sub dgvSelect_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelect.Scroll

        Call ShowHideGridBtns_FormLevel(Me)

    End Sub
    ''' <summary>
    ''' Marks every row between the two stored endpoints, inclusive, and then sets the count by
    ''' recounting the grid rather than adding to it.
    ''' </summary>
    Private Sub CheckRangeButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRangeButtonDG1.Click

        If mbSel2 = True Then

            Dim iCount As Integer
            Dim iX, iAddition, iSelNum, iCol As Integer
            Dim iDeletion As Integer = 0
            Dim iArray As Integer = 0
            Dim tmpTextBox As TextBox = ParentHoldingTextBox
            Dim tmpDataGridView As DataGridView = dgvSelect
            Dim iTmp As Integer = 0

            ' From here on, any runtime error moves on to the next statement instead of leaving
            ' the handler.
            On Error Resume Next
            Cursor.Current = Cursors.WaitCursor

            'Get to know how high or low the selected row is.
            iSelNum = miSelRange2

            ' Puts the endpoints in ascending order; for example, clicking row 7 and then row 3
            ' leaves miSelRange1 = 3 and miSelRange2 = 7.
            If iSelNum < miSelRange1 Then

                miSelRange2 = miSelRange1
                miSelRange1 = iSelNum

            End If

            iCol = tmpDataGridView.Columns.Count - 1


            iCount = 0

            ' Start the range selection, paint the rows blue, and store their descriptions in "maOrderedArray"
            For iX = miSelRange1 To miSelRange2

                ' Disabled rows inside the range are skipped and keep their "^" marker.
                If tmpDataGridView.Item(iCol, iX).Value = "^" Then Continue For

                tmpDataGridView.Item(iCol, iX).Value = Chr(187)

                tmpDataGridView.Item(iCol, iX).Style.BackColor = Color.Blue
                tmpDataGridView.Item(iCol, iX).Style.ForeColor = Color.White
                tmpDataGridView.Item(iCol, iX).Style.SelectionBackColor = Color.Blue
                tmpDataGridView.Item(iCol, iX).Style.SelectionForeColor = Color.White

                ' iCount is 0 here, so the check image goes into column 0.
                tmpDataGridView.Item(iCount, iX).Value = My.Resources.CheckSmall

                For iDeletion = 0 To maOrderedArray.GetLength(iArray) - 1

                    If maOrderedArray(iDeletion).sDescription = tmpDataGridView.Item(tmpDataGridView.Columns.Count - 2, iX).Value.ToString Then

                        ' A row that is already in the array has that element reset in place to
                        ' its default value rather than removed, so the array keeps its length
                        ' before the new entry is added.
                        Array.Clear(maOrderedArray, iDeletion, 1)

                    End If

                Next

                If Not IsNothing(maOrderedArray) Then

                    iAddition = maOrderedArray.GetLength(iArray)

                End If

                ReDim Preserve maOrderedArray(iAddition)

                maOrderedArray(iAddition).iRecordID = tmpDataGridView.Item(1, iX).Value.ToString

                maOrderedArray(iAddition).sDescription = tmpDataGridView.Item(tmpDataGridView.Columns.Count - 2, iX).Value.ToString

            Next

            ' Recounting covers marks made outside the range and the end row toggled by the click;
            ' for example, rows 3 to 7 with row 5 disabled, plus row 1 marked earlier, give 5.
            iCount = 0
            For iTmp = 0 To tmpDataGridView.RowCount - 1

                If tmpDataGridView.Item(iCol, iTmp).Value = Chr(187) Then

                    iCount += 1

                End If

            Next

            ResetRange(False)

            ' Setting the text raises TextChanged, which copies the count out and updates the
            ' select-all caption.
            tmpTextBox.Text = iCount

            Cursor.Current = Cursors.Default

        End If

    End Sub
End Class
