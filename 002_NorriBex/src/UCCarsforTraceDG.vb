''' <summary>
''' A grid of cars that the user ticks one row at a time, or as a range between two clicked rows. On
''' load it fills the grid from one of two queries, chosen by the current event type. Cell clicks
''' feed the shared range flags (mbSelRange, mbSel1, mbSel2) and row indices (miSelRange1,
''' miSelRange2). The second end of a range runs the range handler, which marks the rows, records
''' them in maOrderedArray and writes the marked count into ParentHoldingTextBox. Each change to
''' that box is copied into the caller's TextBox and sets the check-all caption.
''' </summary>
Public Class UCCarsforTraceDG

#Region "Variables"


#End Region

#Region "New/Property Setter"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblGenericPanelLabel.Text = _ucPanelTitle
    End Sub

    ''' <summary>
    ''' The label shows this default unless ucPanelTitle is set, because the constructor copies it
    ''' into the label.
    ''' </summary>
    Private _ucPanelTitle As String = "Select Cars"
    Public Property ucPanelTitle() As String
        Get
            Return _ucPanelTitle
        End Get
        Set(ByVal value As String)
            _ucPanelTitle = value
            ' The label is updated at once, so the title can be set after construction.
            lblGenericPanelLabel.Text = _ucPanelTitle
        End Set
    End Property

    ''' <summary>
    ''' This is read only in Load, so it must be set before the control loads to choose which of the
    ''' first and last columns stays visible.
    ''' </summary>
    Private _ucCheckImage As Boolean = True
    Public Property ucCheckImage() As Boolean
        Get
            Return _ucCheckImage
        End Get
        Set(ByVal value As Boolean)
            _ucCheckImage = value

        End Set
    End Property

    ''' <summary>
    ''' This is optional: while it is Nothing, the marked count is not copied out.
    ''' </summary>
    Private _ucParentHoldingTextBox As TextBox
    Public Property ucParentHoldingTextBox() As TextBox
        Get
            Return _ucParentHoldingTextBox
        End Get
        Set(ByVal value As TextBox)
            _ucParentHoldingTextBox = value
        End Set

    End Property

    Private Sub SetAncillaryButtons(ByVal iCount As Integer)
        ' The scroll buttons are only ever enabled here, never disabled. For example, with
        ' GridDisplayCount 10, 12 rows enable them, while 5 rows leave their earlier state.
        If iCount > My.Settings.GridDisplayCount Then
            BottomButtonGrid1.Enabled = True
            ScrollDownGridButton1.Enabled = True
        End If
        If iCount = 0 Then
            CheckAllButtonDG1.Enabled = False
            CheckRangeButtonDG1.Enabled = False
        Else
            CheckAllButtonDG1.Enabled = True
            CheckRangeButtonDG1.Enabled = True
        End If

    End Sub

    Private Sub ucParentHoldingTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParentHoldingTextBox.TextChanged

        If Not IsNothing(ucParentHoldingTextBox) Then
            ucParentHoldingTextBox.Text = ParentHoldingTextBox.Text
        End If

        ' Only the exact trimmed text "0" gives "Select All Cars", and any other count gives
        ' "Clear All Cars".
        If ParentHoldingTextBox.Text.ToString.Trim = "0" Then
            CheckAllButtonDG1.Text = "Select All Cars"
        Else
            CheckAllButtonDG1.Text = "Clear All Cars"
        End If
    End Sub

#End Region

    Private Sub UCCarsforTraceDG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sTraceandViewCarEventType As String
        Dim mclsDB As MobileIO

        ' Trimming and upper-casing let the cases below match. Any other event type leaves the
        ' DataSource unset.
        sTraceandViewCarEventType = mclsRCMBFunction.GetTraceandViewCarEventType.ToString.Trim.ToUpper
        ' The connection is created outside the Try, so a failure here is not caught by the
        ' handler below.
        mclsDB = New MobileIO(My.Settings.DBConn)

        Try

            Cursor.Current = Cursors.WaitCursor

            ResetRange(False)
            ' Assigning 1 becomes the text "1", which raises TextChanged and sets the caption to
            ' "Clear All Cars".
            ParentHoldingTextBox.Text = 1

            Select Case sTraceandViewCarEventType
                Case "TRACETRACK"
                    'this work is differ since this function will be call from Trace in progress and Cars in Train , so we need to check eventtype
                    dgvSelect.DataSource = mclsDB.GetInventoryCarsByStationIDandTrackIDTRAIN(mclsRCMBFunction.GetFromStationID.ToString.Trim, mclsRCMBFunction.GetFromTrackID.ToString.Trim, sTraceandViewCarEventType, mclsRCMBFunction.GetTrainHeaderID).Tables(0)


                Case "TRACE"

                    dgvSelect.DataSource = mclsDB.GetTrainCarsByHeaderID(mclsRCMBFunction.GetTrainHeaderID).Tables(0)

            End Select

            'Hide Image checkbox column when select from MD and View car
            If mclsRCMBFunction.GetDataIDArray.Count <= 0 Then
                ' This runs only when GetDataIDArray is empty. Otherwise both columns keep their
                ' default visibility.
                If ucCheckImage Then
                    dgvSelect.Columns(dgvSelect.Columns.Count - 1).Visible = False
                    dgvSelect.Columns(0).Visible = True
                Else
                    dgvSelect.Columns(dgvSelect.Columns.Count - 1).Visible = True
                    dgvSelect.Columns(0).Visible = False
                End If
            End If

            modAddendum.SetBlockSwitchCols(dgvSelect)

            SetAncillaryButtons(dgvSelect.RowCount)

            If dgvSelect.RowCount = 0 Then
                Call SetReorderVal(dgvSelect, False, 0)
            Else
                Call SetReorderVal(dgvSelect, True, 0)
            End If

            Cursor.Current = Cursors.Default

        Catch ex As Exception
            ' On failure the buttons still reflect whatever rows did load.
            SetAncillaryButtons(dgvSelect.RowCount)
            MessageBox.Show(ex.Message)

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    Private Sub UCCarsforTraceDG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Position and size are forced on every repaint, which overrides any layout set by the
        ' parent.
        Me.Top = 3
        Me.Left = 10

        Me.Size = New Size(765, 472)

    End Sub


    Private Sub dgvSelect_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        ' Row index -1 is the header, so header clicks record no range end.
        If e.RowIndex <> -1 Then
            If mbSelRange Then
                ' The first click sets the start and the second sets the end. Later clicks leave
                ' both indices unchanged until the range is reset.
                If mbSel1 = False Then
                    mbSel1 = True
                    miSelRange1 = e.RowIndex
                Else
                    If mbSel2 = False Then
                        mbSel2 = True
                        miSelRange2 = e.RowIndex
                    End If
                End If
            End If
            SetSelectionStyle(e.RowIndex, dgvSelect, ParentHoldingTextBox, True)
        End If

        ' This sits outside the row test, so while the end flag is still set, even a header click
        ' applies the range.
        If mbSel2 Then
            CheckRangeButtonDG1_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub dgvSelect_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellDoubleClick
        If e.RowIndex = -1 Then
            Exit Sub
        End If
    End Sub

    Private Sub dgvSelect_ColumnHeaderMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSelect.ColumnHeaderMouseClick
        ' Sorting moves rows, so any pending range indices would point at the wrong cars. The
        ' range is reset before the ticks are reapplied.
        ResetRange(False)
        RecheckSelectedRows(dgvSelect)


    End Sub

    Private Sub dgvSelect_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelect.Scroll
        ShowHideGridBtns_FormLevel(Me)
    End Sub

    Private Sub CheckAllButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllButtonDG1.Click
        ResetRange(False)
    End Sub

    Private Sub CheckRangeButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRangeButtonDG1.Click
        Dim iCtr As Integer
        Dim iStart As Integer
        Dim iEnd As Integer
        Dim ictr2 As Integer = 0
        Dim iCount As Integer = 0
        Dim sTagvalue As Integer = 0
        Dim j As Integer = 0, cidx As Integer, idx As Integer
        Dim txtholding As TextBox = ParentHoldingTextBox
        Dim dgvTemp As DataGridView = dgvSelect

        ' Any failing step stops the range and the message is shown.
        On Error GoTo RangeError

        If mbSel2 = False Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        iStart = miSelRange2

        ' The ends are swapped so the loop runs upward. For example, clicks on rows 7 then 3 give
        ' iStart 3 < 7, so the loop covers rows 3 to 7, which is five rows.
        If iStart < miSelRange1 Then
            miSelRange2 = miSelRange1
            miSelRange1 = iStart
        End If

        ' The last column holds the mark, and the second-to-last holds the description matched
        ' against maOrderedArray.
        cidx = dgvTemp.Columns.Count - 1
        ictr2 = 0
        For iCtr = miSelRange1 To miSelRange2
            dgvTemp.Item(cidx, iCtr).Value = Chr(187)
            dgvTemp.Item(cidx, iCtr).Style.BackColor = Color.Blue
            dgvTemp.Item(cidx, iCtr).Style.ForeColor = Color.White
            dgvTemp.Item(cidx, iCtr).Style.SelectionBackColor = Color.Blue
            dgvTemp.Item(cidx, iCtr).Style.SelectionForeColor = Color.White
            dgvTemp.Item(0, iCtr).Value = My.Resources.CheckSmall

            If Not IsNothing(maOrderedArray) Then
                For idx = 0 To maOrderedArray.GetLength(0) - 1
                    If maOrderedArray(idx).sDescription = dgvTemp.Item(dgvTemp.Columns.Count - 2, iCtr).Value.ToString Then
                        ' Array.Clear blanks a matching entry in place without shrinking the
                        ' array, so the new entry below is always appended after it.
                        Array.Clear(maOrderedArray, idx, 1)

                    End If
                Next
            End If
            If Not IsNothing(maOrderedArray) Then
                iCount = maOrderedArray.GetLength(0)
            End If
            ' This grows the array by one. A length of 2 becomes indices 0 to 2, and the new car
            ' goes at index 2. With no array yet, iCount is 0 and one slot is made.
            ReDim Preserve maOrderedArray(iCount)
            ' A non-numeric value in column 1 raises an error and jumps to RangeError. Rows
            ' already marked stay marked.
            maOrderedArray(iCount).iRecordID = CInt(dgvTemp.Item(1, iCtr).Value.ToString)
            maOrderedArray(iCount).sDescription = dgvTemp.Item(dgvTemp.Columns.Count - 2, iCtr).Value.ToString

        Next

        sTagvalue = 0
        ' The whole grid is counted, not just this range, so rows marked earlier are included.
        For j = 0 To dgvTemp.RowCount - 1
            If dgvTemp.Item(cidx, j).Value = "»" Then
                sTagvalue += 1
            End If
        Next

        ResetRange(False)
        ' Writing the count raises TextChanged, which updates the caption and the caller's box.
        txtholding.Text = sTagvalue

        Cursor.Current = Cursors.Default
        Exit Sub
' The error path also resets the range, so the next click starts a fresh selection.
RangeError:
        Cursor.Current = Cursors.Default
        ResetRange(False)
        MessageBox.Show(Err.Description)
    End Sub


End Class
