''' <summary>
''' A user control that lists the cars for the current inventory event in a grid and lets the user
''' mark cars one at a time or by a clicked range. On load it picks the from or to station and track
''' by event type, binds the first returned table, and sets up the buttons and the reorder state.
''' Marked rows are tracked three ways: a marker in the last column, a check image in column 0, and
''' an entry in maOrderedArray. The count of marked rows goes to ParentHoldingTextBox, whose
''' TextChanged handler copies it to the parent's text box and relabels the check-all button.
''' </summary>
Public Class ucCarsForInventoryDG

    ''' <summary>
    ''' Passed to modAdmin.SetSelectionStyle on each row click.
    ''' </summary>
    Public _ucUpdateOrderListArray As Boolean = True
    Public Property ucUpdateOrderListArray As Boolean
        Get
            ucUpdateOrderListArray = _ucUpdateOrderListArray
        End Get
        Set(ByVal value As Boolean)
            _ucUpdateOrderListArray = value
        End Set
    End Property

    ''' <summary>
    ''' The setter writes the label at once, so a title set after construction shows without a
    ''' reload.
    ''' </summary>
    Private _ucPanelTitle As String = "Select Cars"
    Public Property ucPanelTitle As String
        Get
            ucPanelTitle = _ucPanelTitle
        End Get
        Set(ByVal value As String)
            _ucPanelTitle = value
            lblGenericPanelLabel.Text = _ucPanelTitle
        End Set
    End Property

    ''' <summary>
    ''' True shows column 0 and hides the last column; False does the reverse. Load and Button1 both
    ''' apply this rule.
    ''' </summary>
    Private _ucCheckImage As Boolean = True
    Public Property ucCheckImage As Boolean
        Get
            ucCheckImage = _ucCheckImage
        End Get
        Set(ByVal value As Boolean)
            _ucCheckImage = value
        End Set
    End Property

    ''' <summary>
    ''' Optional; when Nothing, the selected count stays only in this control's own
    ''' ParentHoldingTextBox.
    ''' </summary>
    Private _ucParentHoldingTextBox As TextBox
    Public Property ucParentHoldingTextBox As TextBox
        Get
            ucParentHoldingTextBox = _ucParentHoldingTextBox
        End Get
        Set(ByVal val As TextBox)
            _ucParentHoldingTextBox = val
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        ' The label exists only after InitializeComponent, so the default title is written here.
        lblGenericPanelLabel.Text = _ucPanelTitle
    End Sub

    Public Sub ucCarsForInventoryDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The event type is trimmed and upper-cased so it matches the Case strings whatever the
        ' stored casing.
        Dim sEvTypeID As String = modAdmin.mclsRCMBFunction.GetInternalEventType.ToString.Trim.ToUpper
        Dim mclsSQLCE As New MobileIO(My.Settings.DBConn)
        Try

            Cursor.Current = Cursors.WaitCursor

            Select Case sEvTypeID
                ' Pick-up and add/remove events list cars at the from station and track.
                Case "PICK UP", "ADD CARS", "REMOVE CARS"
                    dgvSelect.DataSource = mclsSQLCE.GetTargetedCarListINV(modAdmin.mclsRCMBFunction.GetFromStationID.ToString.Trim, modAdmin.mclsRCMBFunction.GetFromTrackID.ToString.Trim, sEvTypeID).Tables(0)
                ' Set-out and the two move events list cars at the to station and track; any other
                ' type falls back to the from location.
                Case "SET OUT", "MOVEINVTO", "FANINVTO"
                    dgvSelect.DataSource = mclsSQLCE.GetTargetedCarListINV(modAdmin.mclsRCMBFunction.GetToStationID.ToString.Trim, modAdmin.mclsRCMBFunction.GetToTrackID.ToString.Trim, sEvTypeID).Tables(0)
                Case Else
                    dgvSelect.DataSource = mclsSQLCE.GetTargetedCarListINV(modAdmin.mclsRCMBFunction.GetFromStationID.ToString.Trim, modAdmin.mclsRCMBFunction.GetFromTrackID.ToString.Trim, sEvTypeID).Tables(0)
            End Select

            If ucCheckImage = True Then
                dgvSelect.Columns(dgvSelect.Columns.Count - 1).Visible = False
                dgvSelect.Columns(0).Visible = True
            Else
                dgvSelect.Columns(dgvSelect.Columns.Count - 1).Visible = True
                dgvSelect.Columns(0).Visible = False
            End If

            ' Runs after binding, because the column setup and button state depend on the bound
            ' columns and row count.
            SetBlockSwitchCols(dgvSelect)

            SetAncillaryButtons(dgvSelect.RowCount)

            ' The reorder state is enabled only when the grid has at least one row.
            If dgvSelect.RowCount = 0 Then
                modAdmin.SetReorderVal(dgvSelect, False, 0)
            Else
                modAdmin.SetReorderVal(dgvSelect, True, 0)
            End If

        Catch ex As Exception
            ' Even after a failed load, the buttons follow whatever row count the grid now has;
            ' with zero rows, both check buttons are disabled.
            SetAncillaryButtons(dgvSelect.RowCount)
            MessageBox.Show(ex.Message)
        Finally
        End Try
        ' This only drops the local reference to the MobileIO instance.
        If Not mclsSQLCE Is Nothing Then mclsSQLCE = Nothing
        ' This still runs on failure, after the Catch reports the error, which may leave the grid
        ' unbound.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SetAncillaryButtons(ByVal iCount As Integer)
        ' The scroll buttons are only switched on here, never off. For example, with
        ' GridDisplayCount 10, twelve rows enable them, and five rows leave them as they were.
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

    ''' <summary>
    ''' Also fires when CheckRangeButtonDG1_Click writes the count, so every range selection is
    ''' mirrored to the parent's box.
    ''' </summary>
    Private Sub ucParentHoldingTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParentHoldingTextBox.TextChanged
        If Not IsNothing(ucParentHoldingTextBox) Then
            ucParentHoldingTextBox.Text = ParentHoldingTextBox.Text
        End If
        ' A count of "0" means nothing is marked, so the button offers to select all; any other
        ' text offers to clear.
        If ParentHoldingTextBox.Text.ToString.Trim = "0" Then
            CheckAllButtonDG1.Text = "Select All Cars"

        Else
            CheckAllButtonDG1.Text = "Clear All Cars"
        End If
    End Sub

    Private Sub ucCarsForInventoryDG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Each repaint forces the control back to a fixed position and size, overriding any layout
        ' the parent applies.
        Me.Top = 3
        Me.Left = 10
        Me.Size = New Size(765, 472)
    End Sub

    Private Sub dgvSelect_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        ' Clicks on the header row (index -1) are ignored.
        If e.RowIndex <> -1 Then
            'select range rows and deselect range rows depending upon click conditions
            If mbSelRange = True Then
                ' The first click in range mode stores the start row and the second stores the end
                ' row; later clicks leave both unchanged.
                If mbSel1 = False Then
                    mbSel1 = True
                    miSelRange1 = CShort(e.RowIndex)
                Else
                    If mbSel2 = False Then
                        mbSel2 = True
                        miSelRange2 = CShort(e.RowIndex)
                    End If
                End If
            End If

            'update orderlist when user clicks a row if showcars is checked true
            modAdmin.SetSelectionStyle(e.RowIndex, dgvSelect, ParentHoldingTextBox, ucUpdateOrderListArray)

        End If

        ' This check is outside the row test, so once both ends are set, any click applies the
        ' range.
        If mbSel2 = True Then
            CheckRangeButtonDG1_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub dgvSelect_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub
    End Sub

    Private Sub dgvSelect_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSelect.ColumnHeaderMouseClick
        ' A header click can re-sort the grid and move rows, so the stored range is reset and
        ' selections are re-applied to the rows' new positions.
        Call modAdmin.ResetRange(False)
        Call modAdmin.RecheckSelectedRows(dgvSelect)
    End Sub

    Private Sub dgvSelect_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelect.Scroll
        ' Called on each scroll so the grid buttons follow the current scroll position.
        modAddendum.ShowHideGridBtns_FormLevel(Me)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Flips the mode and then applies the same column visibility rule that Load uses.
        If ucCheckImage = True Then
            ucCheckImage = False
        Else
            ucCheckImage = True
        End If

        If ucCheckImage = True Then
            dgvSelect.Columns(dgvSelect.Columns.Count - 1).Visible = False
            dgvSelect.Columns(0).Visible = True
        Else
            dgvSelect.Columns(dgvSelect.Columns.Count - 1).Visible = True
            dgvSelect.Columns(0).Visible = False
        End If
    End Sub

    Private Sub CheckRangeButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRangeButtonDG1.Click
        ' Nothing happens until both range ends have been clicked.
        If mbSel2 = False Then Exit Sub

        Dim jj, k2, kk As Integer
        Dim iab, iabx, iIterator2 As Integer
        Dim iCount2 As Integer = 0
        Dim txtSelectedCount As TextBox = ParentHoldingTextBox
        Dim MyDGV As DataGridView = dgvSelect
        Dim iIndexCheck As Integer = 0

        ' An error on any row is skipped and the next statement runs, so one bad cell does not
        ' stop the range.
        On Error Resume Next 'no objections to overwrite

        Dim ll As Integer  'last position of range track counter
        ll = 0

        Cursor.Current = Cursors.WaitCursor

        ll = miSelRange2
        ' Reverses a backward range. For example, clicks on rows 7 then 3 give ll = 3, which is
        ' less than 7, so the loop runs from 3 to 7.
        If ll < miSelRange1 Then  'don't let user do right to left selection
            miSelRange2 = miSelRange1
            miSelRange1 = CShort(ll)
        End If

        kk = MyDGV.Columns.Count - 1
        k2 = 0  'interim value for carcnt
        For iab = miSelRange1 To miSelRange2

            'set selection symbol for appropriate record id
            MyDGV(kk, iab).Value = Chr(187)
            MyDGV(kk, iab).Style.BackColor = Color.Blue
            MyDGV(kk, iab).Style.ForeColor = Color.White
            MyDGV(kk, iab).Style.SelectionBackColor = Color.Blue
            MyDGV(kk, iab).Style.SelectionForeColor = Color.White

            'updates the image with a checkmark
            MyDGV(k2, iab).Value = My.Resources.CheckSmall

            'update ordered list
            For iabx = 0 To (maOrderedArray.GetLength(0) - 1)
                'update ordered list
                If maOrderedArray(iabx).sDescription = MyDGV.Item(dgvSelect.Columns.Count - 2, iab).Value.ToString Then
                    ' Array.Clear blanks a matching entry in place rather than removing it, so the
                    ' array never shrinks here.
                    Array.Clear(maOrderedArray, iabx, 1)
                End If
            Next

            If IsNothing(maOrderedArray) = False Then
                iIterator2 = maOrderedArray.GetLength(0)
            Else
                iIterator2 = 0
            End If

            ' The new slot index is the old length, so the array grows by one per row. For
            ' example, length 4 gives index 4 and a new length of 5.
            ReDim Preserve maOrderedArray(iIterator2)

            ' The record ID comes from column 1, and the description comes from the second-last
            ' column, the same column used for matching above.
            maOrderedArray(iIterator2).iRecordID = CInt(MyDGV(1, iab).Value.ToString)
            maOrderedArray(iIterator2).sDescription = MyDGV.Item(dgvSelect.Columns.Count - 2, iab).Value.ToString

        Next
        iCount2 = 0
        ' The count comes from a full scan of the last column, so rows marked by earlier ranges
        ' are included.
        For jj = 0 To (MyDGV.RowCount - 1)
            'update number of cars selected
            If MyDGV.Item(kk, jj).Value = "»" Then
                iCount2 += 1
            End If
        Next
        ResetRange(False)
        ' Writing here raises ParentHoldingTextBox.TextChanged, which updates the parent box and
        ' the check-all label.
        txtSelectedCount.Text = CStr(iCount2)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CheckAllButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllButtonDG1.Click
        ' Its only effect is ResetRange(False).
        ResetRange(False)
    End Sub
End Class
