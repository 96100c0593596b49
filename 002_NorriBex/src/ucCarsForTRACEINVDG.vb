''' <summary>
''' Loads the cars for an inventory trace event into a grid, lets the user tick them one at a time
''' or by range, and reports how many are ticked through ParentHoldingTextBox. On load it queries
''' MobileIO with the from-station, from-track and event type read from mclsRCMBFunction. It shows
''' one of two marker columns according to ucCheckImage and enables buttons by row count. Range taps
''' share the flags mbSelRange, mbSel1 and mbSel2 and the rows miSelRange1 and miSelRange2 with the
''' range handler. Picked cars are appended to maOrderedArray in pick order.
''' </summary>
Public Class ucCarsForTRACEINVDG

    Private _ucPanelTitle As String = "Select Cars"
    ''' <summary>
    ''' True shows column 0 and hides the last column; False shows the last column and hides column
    ''' 0.
    ''' </summary>
    Private _ucCheckImage As Boolean = True
    ''' <summary>
    ''' An outside text box that receives a copy of every change to ParentHoldingTextBox; nothing is
    ''' copied while it is Nothing.
    ''' </summary>
    Private _ucParentHoldingTextBox As TextBox

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.lblGenericPanelLabel.Text = _ucPanelTitle
    End Sub
#Region "Properties"
    Public Property ucPanelTitle() As String
        Get
            Return _ucPanelTitle
        End Get
        Set(ByVal value As String)
            _ucPanelTitle = value
            ' The label is updated as well, so a title set after construction shows at once.
            lblGenericPanelLabel.Text = _ucPanelTitle
        End Set
    End Property
    Public Property ucCheckImage() As Boolean
        Get
            Return _ucCheckImage
        End Get
        Set(ByVal value As Boolean)
            ' The column visibility is not applied here; it is read only on load and in
            ' Button1_Click.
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

#End Region

    Public Sub ucCarsForTRACEINVDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim eventtype As String
        Dim DBName As String
        Dim mIO As MobileIO

        ' The event type is trimmed and uppercased before it is passed to the car query.
        eventtype = mclsRCMBFunction.GetInternalEventType.ToString.Trim.ToUpper
        DBName = My.Settings.DBConn
        mIO = New MobileIO(DBName)

        Try
            Cursor.Current = Cursors.WaitCursor
            ' Only the designer's columns are shown, so the selection marker stays the last column.
            dgvSelect.AutoGenerateColumns = False
            dgvSelect.DataSource = mIO.GetTargetedCarListINV(mclsRCMBFunction.GetFromStationID.ToString.Trim, mclsRCMBFunction.GetFromTrackID.ToString.Trim, eventtype).Tables(0)
            If ucCheckImage Then
                ' The column at index Count - 1 is the last one, so this works whatever the number
                ' of designer columns.
                Me.dgvSelect.Columns(Me.dgvSelect.Columns.Count - 1).Visible = False
                Me.dgvSelect.Columns(0).Visible = True
            Else
                Me.dgvSelect.Columns(Me.dgvSelect.Columns.Count - 1).Visible = True
                Me.dgvSelect.Columns(0).Visible = False
            End If

            Call SetBlockSwitchCols(dgvSelect)

            ' The row count decides which scroll and select buttons can be used.
            SetAncillaryButtons(dgvSelect.RowCount)

            If Me.dgvSelect.RowCount = 0 Then
                SetReorderVal(dgvSelect, False, 0)

            Else
                SetReorderVal(dgvSelect, True, 0)
            End If
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' Errors are only shown to the user; the cursor reset after the Try block still runs.
            MessageBox.Show(ex.Message)

        Finally

        End Try

        If Not mIO Is Nothing Then
            mIO = Nothing
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub SetAncillaryButtons(ByVal iCount As Integer)

        ' These buttons are only ever enabled here, never disabled; for example, with a
        ' GridDisplayCount of 10, a load of 12 rows enables them.
        If iCount > My.Settings.GridDisplayCount Then
            Me.BottomButtonGrid1.Enabled = True
            Me.ScrollDownGridButton1.Enabled = True
        End If

        If iCount = 0 Then

            Me.CheckAllButtonDG1.Enabled = False
            Me.CheckRangeButtonDG1.Enabled = False
        Else
            Me.CheckAllButtonDG1.Enabled = True
            Me.CheckRangeButtonDG1.Enabled = True
        End If

    End Sub

    Private Sub ucParentHoldingTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParentHoldingTextBox.TextChanged

        If Not IsNothing(ucParentHoldingTextBox) Then
            ucParentHoldingTextBox.Text = ParentHoldingTextBox.Text
        End If
        ' "0" means no car is ticked, so the button offers to select all; any other count makes it
        ' offer to clear.
        If ParentHoldingTextBox.Text.ToString.Trim = "0" Then
            CheckAllButtonDG1.Text = "Select All Cars"
        Else
            CheckAllButtonDG1.Text = "Clear All Cars"
        End If

    End Sub

    Private Sub ucCarsForTRACEINVDG_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Every repaint pins the control back to this position and size.
        Me.Top = 3
        Me.Left = 10
        Me.Size = New Size(765, 472)
    End Sub

    Private Sub dgvSelect_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellDoubleClick
        ' A double-click on the header row is ignored, and nothing else happens for other rows.
        If e.RowIndex = -1 Then Exit Sub


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The flag is flipped, then the same column swap as on load is applied.
        If ucCheckImage = True Then
            ucCheckImage = False
        Else
            ucCheckImage = True
        End If

        If ucCheckImage Then
            Me.dgvSelect.Columns(Me.dgvSelect.Columns.Count - 1).Visible = False
            Me.dgvSelect.Columns(0).Visible = True
        Else
            Me.dgvSelect.Columns(Me.dgvSelect.Columns.Count - 1).Visible = True
            Me.dgvSelect.Columns(0).Visible = False
        End If

    End Sub

    Private Sub dgvSelect_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSelect.ColumnHeaderMouseClick

        RecheckSelectedRows(dgvSelect)

    End Sub

    Private Sub dgvSelect_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelect.Scroll

        ShowHideGridBtns_FormLevel(Me)

    End Sub

    ''' <summary>
    ''' As on the train trace grid (UCCarsforTraceDG): a tap ticks or unticks a car, and in range mode
    ''' also marks an end of the range, which is applied once both ends are tapped.
    ''' </summary>
    Private Sub dgvSelect_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        If e.RowIndex <> -1 Then
            ' In range mode the first tap records miSelRange1 and the second records miSelRange2;
            ' further taps record nothing until the flags are reset.
            If mbSelRange Then
                If mbSel1 = False Then
                    mbSel1 = True
                    miSelRange1 = e.RowIndex
                ElseIf mbSel2 = False Then
                    mbSel2 = True
                    miSelRange2 = e.RowIndex
                End If
            End If
            SetSelectionStyle(e.RowIndex, dgvSelect, ParentHoldingTextBox, True)
        End If
        ' This is checked outside the row test, so once both ends are set the range is applied on
        ' any click.
        If mbSel2 Then CheckRangeButtonDG1_Click(Nothing, Nothing)
    End Sub

    Private Sub CheckRangeButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRangeButtonDG1.Click
        Dim iCtr, iStart, idx, j As Integer
        Dim iCount As Integer = 0
        Dim sTagvalue As Integer = 0
        Dim cidx As Integer = dgvSelect.Columns.Count - 1

        ' A failing cell access simply moves on to the next statement.
        On Error Resume Next
        ' The handler does nothing until the second end of the range has been tapped.
        If mbSel2 = False Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        ' The ends are swapped when tapped bottom first, so the loop runs from the lower row.
        iStart = miSelRange2
        ' For example, taps on row 7 and then row 3 give iStart = 3, which is less than 7, so the
        ' loop runs from 3 to 7.
        If iStart < miSelRange1 Then
            miSelRange2 = miSelRange1
            miSelRange1 = iStart
        End If

        For iCtr = miSelRange1 To miSelRange2
            ' This Chr(187) marker in the last column is what the count loop below looks for.
            dgvSelect.Item(cidx, iCtr).Value = Chr(187)
            dgvSelect.Item(cidx, iCtr).Style.BackColor = Color.Blue
            dgvSelect.Item(cidx, iCtr).Style.ForeColor = Color.White
            dgvSelect.Item(cidx, iCtr).Style.SelectionBackColor = Color.Blue
            dgvSelect.Item(cidx, iCtr).Style.SelectionForeColor = Color.White
            dgvSelect.Item(0, iCtr).Value = My.Resources.CheckSmall

            ' A car picked again has its earlier entry blanked before it is added at the end.
            For idx = 0 To maOrderedArray.GetLength(0) - 1
                ' Cars are matched by the description held in the column just before the last one.
                If maOrderedArray(idx).sDescription = dgvSelect.Item(cidx - 1, iCtr).Value.ToString Then
                    Array.Clear(maOrderedArray, idx, 1)
                End If
            Next
            If Not IsNothing(maOrderedArray) Then iCount = maOrderedArray.GetLength(0)
            ' The array grows by one and the new entry goes at the old length; with 4 entries,
            ' ReDim(4) makes 5 and the car is stored at index 4.
            ReDim Preserve maOrderedArray(iCount)
            maOrderedArray(iCount).iRecordID = CInt(dgvSelect.Item(1, iCtr).Value.ToString)
            maOrderedArray(iCount).sDescription = dgvSelect.Item(cidx - 1, iCtr).Value.ToString
        Next

        For j = 0 To dgvSelect.RowCount - 1
            ' Every marked row in the grid is counted, not only the rows in this range.
            If dgvSelect.Item(cidx, j).Value = Chr(187) Then sTagvalue += 1
        Next

        ResetRange(False)
        ' Writing the count raises TextChanged, which copies it to the outside text box and
        ' updates the check-all caption.
        ParentHoldingTextBox.Text = sTagvalue
        Cursor.Current = Cursors.Default
    End Sub

End Class
