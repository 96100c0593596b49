''' <summary>
''' A user control that lists rail cars for a train event in a grid, counts the cars the user marks
''' and reports that count to its host. On Load it chooses the grid's source from the internal event
''' type and from which child form is next, then sets column visibility and button states. Clicks on
''' cells feed shared range flags: the first click records a start row and the second an end row,
''' after which the range routine marks every row between them, updates the ordered array and counts
''' all marked rows. That count is written into ParentHoldingTextBox, whose TextChanged handler
''' copies it to the optional host textbox and switches the check-all caption.
''' </summary>
Public Class UCCarsforTrainDG

    ''' <summary>
    ''' Defaults to True and is passed to SetSelectionStyle on every non-header cell click as its
    ''' last argument.
    ''' </summary>
    Public _ucUpdateOrderListArray As Boolean = True
    Private _ucPanelTitle As String = "Select Cars"
    ''' <summary>
    ''' True shows the first column and hides the last, False does the reverse; Load applies it only
    ''' when no data IDs are preloaded, and Button1_Click toggles it.
    ''' </summary>
    Private _ucCheckImage As Boolean = True
    ''' <summary>
    ''' Optional textbox on the host that receives a copy of the count; when it is Nothing the copy
    ''' is skipped.
    ''' </summary>
    Private _ucParentHoldingTextBox As TextBox

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblGenericPanelLabel.Text = _ucPanelTitle
    End Sub

    Public Property ucUpdateOrderListArray() As Boolean
        Get
            Return _ucUpdateOrderListArray
        End Get
        Set(ByVal Value As Boolean)
            _ucUpdateOrderListArray = Value
        End Set
    End Property
    Public Property ucPanelTitle() As String
        Get
            Return _ucPanelTitle
        End Get
        Set(ByVal Value As String)
            _ucPanelTitle = Value
            ' The label is updated at once, so the title can change after construction, not only
            ' at its default.
            lblGenericPanelLabel.Text = _ucPanelTitle
        End Set
    End Property
    Public Property ucCheckImage() As Boolean
        Get
            Return _ucCheckImage
        End Get
        Set(ByVal Value As Boolean)
            _ucCheckImage = Value
        End Set
    End Property
    Public Property ucParentHoldingTextBox() As TextBox
        Get
            Return _ucParentHoldingTextBox
        End Get
        Set(ByVal Value As TextBox)
            _ucParentHoldingTextBox = Value
        End Set
    End Property
    Private Sub SetAncillaryButtons(ByVal iCount As Integer)

        ' Scroll buttons are only ever enabled here, never disabled; with GridDisplayCount 10, 12
        ' rows enable them and 8 rows leave them as they were.
        If iCount > My.Settings.GridDisplayCount Then
            BottomButtonGrid1.Enabled = True
            ScrollDownGridButton1.Enabled = True
        End If

        ' The check buttons are usable exactly when there is at least one row.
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

        ' Trimming lets " 0" count as zero; empty text, or any other value, gives the "Clear All
        ' Cars" caption.
        If ParentHoldingTextBox.Text.ToString.Trim = "0" Then
            CheckAllButtonDG1.Text = "Select All Cars"
        Else
            CheckAllButtonDG1.Text = "Clear All Cars"
        End If

    End Sub
    Private Sub UCCarsforTrainDG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Trimmed and upper-cased so the Select Case below matches regardless of case or padding.
        Dim strEventType = mclsRCMBFunction.GetInternalEventType.ToString.Trim.ToUpper
        Dim mobApp As New MobileIO(My.Settings.DBConn)
        Try
            Cursor.Current = Cursors.WaitCursor

            ResetRange(False)

            With dgvSelect
                Select Case strEventType
                    ' With the select-car form next, inventory at the from station and track is
                    ' listed along with the train header ID; otherwise the cars already in the
                    ' train are shown.
                    Case "PICK UP", "ADD CARS"
                        If My.Settings.NextChildWindow Is My.Forms.m_SelectCarTrainDG Then
                            .DataSource = mobApp.GetInventoryCarsByStationIDandTrackIDTRAIN(mclsRCMBFunction.GetFromStationID.ToString.Trim, mclsRCMBFunction.GetFromTrackID.ToString.Trim, strEventType, mclsRCMBFunction.GetTrainHeaderID).Tables(0)
                        Else
                            .DataSource = mobApp.GetTrainCarsByHeaderID(mclsRCMBFunction.GetTrainHeaderID).Tables(0)
                        End If
                    ' With the place-cars form next, inventory at the to station and track is
                    ' listed with header 0; otherwise the train's cars are shown.
                    Case "SET OUT", "REMOVE CARS"
                        If My.Settings.NextChildWindow Is My.Forms.m_PlaceCarsTrainDG Then
                            .DataSource = mobApp.GetInventoryCarsByStationIDandTrackIDTRAIN(mclsRCMBFunction.GetToStationID.ToString.Trim, mclsRCMBFunction.GetToTrackID.ToString.Trim, strEventType, 0).Tables(0)
                        Else
                            .DataSource = mobApp.GetTrainCarsByHeaderID(mclsRCMBFunction.GetTrainHeaderID).Tables(0)
                        End If
                    ' Event types not listed in any case leave DataSource unchanged.
                    Case "BAD ORDER TRAIN", "VIEW CARS IN TRAIN", "RESEQUENCE TRAIN", "TRACE"
                        .DataSource = mobApp.GetTrainCarsByHeaderID(mclsRCMBFunction.GetTrainHeaderID).Tables(0)
                End Select

                'Setup Parent Textbox Car Count
                If (Me.Parent.Name = "SelectCarTrainDG" Or Me.Parent.Name = "BadOrderTrainDG" Or Me.Parent.Name = "TraceCarTrainLocation") _
                   And (UCase(mclsRCMBFunction.GetTraceandViewCarEventType) = "VIEW CARS IN TRAIN" Or UCase(mclsRCMBFunction.GetTraceandViewCarEventType) = "TRACE" Or UCase(mclsRCMBFunction.GetTraceandViewCarEventType) = "TRACETRACK") Then
                    ' Writing the count fires TextChanged, which copies it to the host textbox and
                    ' sets the check-all caption.
                    If mclsRCMBFunction.GetDataIDArray.Count > 0 Then
                        ParentHoldingTextBox.Text = mclsRCMBFunction.GetDataIDArray.Count
                    End If
                End If

                ' Column visibility is only chosen when no IDs are preloaded; otherwise the
                ' columns stay as they were.
                If mclsRCMBFunction.GetDataIDArray.Count <= 0 Then
                    If ucCheckImage Then
                        .Columns(.Columns.Count - 1).Visible = False
                        .Columns(0).Visible = True
                    Else
                        .Columns(.Columns.Count - 1).Visible = True
                        .Columns(0).Visible = False
                    End If
                End If

                'Call function to setup which fields to hide/show based on type of event and block-switch-level
                Call SetBlockSwitchCols(dgvSelect)

                Call SetAncillaryButtons(.RowCount)
                If .RowCount = 0 Then
                    ' The flag passed is True only when the grid has rows.
                    SetReorderVal(dgvSelect, False, 0)
                Else
                    SetReorderVal(dgvSelect, True, 0)
                End If
            End With

        Catch ex As Exception
            ' Any failure while loading is shown to the user; Finally restores the cursor on both
            ' paths.
            MessageBox.Show(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub


    Private Sub ucCarsforTrainDG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' Position and size are forced on every repaint, so a layout set elsewhere is overridden
        ' by top 3, left 10 and a 765 by 472 size.
        Me.Top = 3
        Me.Left = 10
        Me.Size = New System.Drawing.Size(765, 472)

    End Sub

    Private Sub dgvSelect_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        If Not e.RowIndex = -1 Then 'header row was clicked; let command pass thru and sort
            ' In range mode the first click sets the start row and the second the end row; further
            ' clicks change neither while both are set.
            If mbSelRange = True Then ' for range select, set the beginning or ending row
                If mbSel1 = False Then
                    mbSel1 = True
                    miSelRange1 = e.RowIndex
                ElseIf mbSel2 = False Then
                    mbSel2 = True
                    miSelRange2 = e.RowIndex
                End If
            End If
            SetSelectionStyle(e.RowIndex, dgvSelect, ParentHoldingTextBox, ucUpdateOrderListArray)
        End If

        ' Checked outside the header test, so once an end row is set the range is applied straight
        ' away, even after a header click.
        If mbSel2 = True Then
            CheckRangeButtonDG1_Click(Nothing, Nothing)
        End If

    End Sub
    Private Sub dgvSelect_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub 'this is just to disable the double click on the header row

    End Sub
    Private Sub dgvSelect_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSelect.ColumnHeaderMouseClick

        'When user clicks on header, dataGridView Sort creates new order reset range change column names
        'disable everything, then recheck all selected
        ResetRange(False)
        RecheckSelectedRows(dgvSelect)

    End Sub
    ''' <summary>
    ''' Not bound by a Handles clause here; it toggles ucCheckImage and swaps the first and last
    ''' columns the same way Load does.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ResetRange(False)
        If ucCheckImage Then ucCheckImage = False Else ucCheckImage = True
        With dgvSelect
            If ucCheckImage Then
                .Columns(.Columns.Count - 1).Visible = False
                .Columns(0).Visible = True
            Else
                .Columns(.Columns.Count - 1).Visible = True
                .Columns(0).Visible = False
            End If
        End With

    End Sub
    Private Sub dgvSelect_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelect.Scroll

        ShowHideGridBtns_FormLevel(Me)

    End Sub

    Private Sub CheckAllButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllButtonDG1.Click

        ResetRange(False)

    End Sub
    Private Sub CheckRangeButtonDG1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckRangeButtonDG1.Click
        ' Runs only once both ends of the range have been picked.
        If Not mbSel2 = True Then Exit Sub
        Dim i, t As Integer
        Dim k As Integer = 0
        Dim SelCount As Integer
        Dim l As Integer = 0
        Dim p As Integer = 0
        With dgvSelect
            Try

                Cursor.Current = Cursors.WaitCursor

                Dim IntTmp As Integer
                IntTmp = miSelRange2
                ' Swapping keeps the loop ascending: picking row 7 then row 3 marks rows 3 through
                ' 7.
                If IntTmp < miSelRange1 Then
                    'swap
                    miSelRange2 = miSelRange1
                    miSelRange1 = IntTmp
                End If

                t = .Columns.Count - 1
                SelCount = 0
                For i = miSelRange1 To miSelRange2
                    ' The last column holds the mark text and blue styling; SelCount is still 0
                    ' here, so the check image goes into column 0.
                    .Item(t, i).Value = Chr(187)
                    'check box in first column
                    .Item(t, i).Style.BackColor = Color.Blue
                    .Item(t, i).Style.ForeColor = Color.White
                    .Item(t, i).Style.SelectionBackColor = Color.Blue
                    .Item(t, i).Style.SelectionForeColor = Color.White
                    .Item(SelCount, i).Value = My.Resources.CheckSmall

                    ' Entries whose description matches the row's second-to-last column are
                    ' cleared in place with Array.Clear, so the array keeps its length and the
                    ' slot is left at its default.
                    If Not IsNothing(maOrderedArray) Then
                        For l = 0 To maOrderedArray.GetLength(k) - 1
                            If maOrderedArray(l).sDescription = .Item(.Columns.Count - 2, i).Value.ToString Then
                                System.Array.Clear(maOrderedArray, l, 1)
                            End If
                        Next
                    End If
                    ' The new entry goes at index p, the current length, and ReDim Preserve grows
                    ' the array by one; when the array is Nothing, p stays 0 and a one-element
                    ' array is made.
                    p = 0
                    If Not IsNothing(maOrderedArray) Then
                        p = maOrderedArray.GetLength(k)
                    End If
                    ReDim Preserve maOrderedArray(p)
                    ' The record ID comes from column 1 and the description from the
                    ' second-to-last column.
                    maOrderedArray(p).iRecordID = CInt(.Item(1, i).Value.ToString)
                    maOrderedArray(p).sDescription = .Item(.Columns.Count - 2, i).Value.ToString
                Next
                SelCount = 0
                ' Counting covers every row, not just the range, so earlier marks are included: 2
                ' marked before plus 5 new, non-overlapping rows gives 7.
                For l = 0 To .RowCount - 1
                    If .Item(t, l).Value = "»" Then SelCount += 1
                Next
                ResetRange(False)
                ' Setting the count fires TextChanged, which forwards it to the host textbox.
                ParentHoldingTextBox.Text = SelCount

                Cursor.Current = Cursors.Default
            Catch ex As Exception
                ' The range is reset on failure as well, so the next click starts a fresh range.
                ResetRange(False)
                Cursor.Current = Cursors.Default
                MessageBox.Show(ex.Message)
            End Try
        End With

    End Sub


End Class
