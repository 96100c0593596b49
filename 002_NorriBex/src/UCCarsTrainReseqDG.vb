''' <summary>
''' A Windows Forms user control that shows the rows of a supplied DataView in a grid so the user
''' can pick cars, either one at a time or as a range of rows. The host sets ucDataview, and can set
''' ucParentHoldingTextBox, before the control loads. Clicks feed the module-level range flags and
''' row indexes. Once a second row is recorded, the range handler marks every row between the two,
''' records each car in maOrderedArray and writes the selected count into ParentHoldingTextBox. Each
''' change to that count is copied to the host's text box and decides the caption of the select-all
''' button.
''' </summary>
Public Class UCCarsTrainReseqDG

    Private _ucPanelTitle As String = "Select Cars"
    Private _ucCheckImage As Boolean = True
    Private _ucParentHoldingTextBox As TextBox
    Private _ucDataview As DataView

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.lblGenericPanelLabel.Text = _ucPanelTitle
    End Sub


    Public Property ucPanelTitle() As String
        Get
            Return _ucPanelTitle
        End Get
        Set(ByVal value As String)
            _ucPanelTitle = value
            Me.lblGenericPanelLabel.Text = _ucPanelTitle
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

    Public Property ucParentHoldingTextBox() As System.Windows.Forms.TextBox
        Get
            Return _ucParentHoldingTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _ucParentHoldingTextBox = value
        End Set
    End Property

    Public Property ucDataview() As System.Data.DataView
        Get
            Return _ucDataview
        End Get
        Set(ByVal value As System.Data.DataView)
            _ucDataview = value
        End Set
    End Property
    Private Sub ucParentHoldingTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParentHoldingTextBox.TextChanged

        ' Mirrors the count to the host's text box only when one was assigned. A count of "0"
        ' means nothing is selected, so the button offers to select all; any other value offers to
        ' clear.
        If Not IsNothing(ucParentHoldingTextBox) Then ucParentHoldingTextBox.Text = ParentHoldingTextBox.Text
        If ParentHoldingTextBox.Text.ToString.Trim = "0" Then
            CheckAllButtonDG1.Text = "Select All Cars"
        Else
            CheckAllButtonDG1.Text = "Clear All Cars"
        End If
    End Sub

    ''' <summary>
    ''' The DataView must be assigned before Load. Without it the grid has no columns, Columns(-1)
    ''' throws, and the error is shown in a message box instead of stopping the host.
    ''' </summary>
    Public Sub UCCarsTrainReseqDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            ResetRange(False)
            With dgvSelect
                .DataSource = Me.ucDataview
                ' The two modes are exclusive: the image column 0 is shown with the marker column
                ' hidden, or the reverse. Range selection writes to both columns, so the choice
                ' here only changes which one the user sees.
                If ucCheckImage = True Then
                    .Columns(.Columns.Count - 1).Visible = False
                    .Columns(0).Visible = True
                Else
                    .Columns(.Columns.Count - 1).Visible = True
                    .Columns(0).Visible = False
                End If
                SetBlockSwitchCols(dgvSelect)
                SetAncillaryButtons(.RowCount)
                RecheckSelectedRows(dgvSelect)
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, _ucPanelTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub SetAncillaryButtons(ByVal iCount As Integer)
        ' The scroll buttons are only ever enabled here, once the rows exceed the configured
        ' visible count. A later call with fewer rows leaves them enabled.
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
            CheckAllButtonDG1.Text = "Select All Cars"
        End If
    End Sub


    '*****************************************************************************************************
    '   GRID TEMPLATE EVENTS
    '*****************************************************************************************************
    Private Sub UCCarsTrainReseqDG_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Every repaint forces the control back to this fixed position and size, overriding any
        ' layout set by the host.
        Me.Top = 3
        Me.Left = 10
        Me.Size = New System.Drawing.Size(765, 472)
    End Sub
    Private Sub dgvSelect_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If e.RowIndex = -1 Then Return
    End Sub
    Private Sub dgvSelect_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        ' Header clicks (row -1) record nothing. In range mode the first click stores the start
        ' row and the second stores the end row; later clicks are ignored until the flags are
        ' reset.
        If Not e.RowIndex = -1 Then
            If mbSelRange Then
                If mbSel1 = False Then
                    mbSel1 = True
                    miSelRange1 = e.RowIndex
                ElseIf mbSel2 = False Then
                    mbSel2 = True
                    miSelRange2 = e.RowIndex
                End If
            End If
            SetSelectionStyle(e.RowIndex, dgvSelect, ParentHoldingTextBox, False)
        End If

        ' This check runs even for header clicks, so a completed range is applied on whatever
        ' click follows the second row.
        If mbSel2 = True Then '   Add all of the Car #'s in the range 
            CheckRangeButtonDG1_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub dgvSelect_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelect.Scroll
        ShowHideGridBtns_FormLevel(Me)
    End Sub

    Private Sub CheckRangeButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRangeButtonDG1.Click
        If mbSel2 = False Then Exit Sub

        Dim i, k As Integer, iCounter As Integer, iIDNo As Integer, iRange As Integer = 0
        Dim iCnt As Integer = 0, iRecCnt As Integer = 0
        Dim tb As TextBox = ParentHoldingTextBox
        Dim dgv As DataGridView = dgvSelect

        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        iRange = miSelRange2
        ' In a single-line If, both assignments after Then are conditional. A range clicked from
        ' row 7 back to row 3 becomes 3 to 7, so the loop marks five rows.
        If iRange < miSelRange1 Then miSelRange2 = miSelRange1 : miSelRange1 = iRange
        Dim iCol As Integer = dgv.Columns.Count - 1
        iCounter = 0
        ' Add values to the Selected column for cars in the Range
        For k = miSelRange1 To miSelRange2
            dgv.Item(iCol, k).Value = Chr(187)
            dgv.Item(iCol, k).Style.BackColor = Color.Blue
            dgv.Item(iCol, k).Style.ForeColor = Color.White
            dgv.Item(iCol, k).Style.SelectionBackColor = Color.Blue
            dgv.Item(iCol, k).Style.SelectionForeColor = Color.White
            dgv.Item(0, k).Value = My.Resources.CheckSmall
            ' Any existing entry with the same description is cleared before the car is appended,
            ' so selecting a car again does not list it twice. Cleared entries stay behind as
            ' empty elements.
            For i = 0 To maOrderedArray.GetLength(iCounter) - 1             '   Find the record that matches the selected row and remove it 
                If maOrderedArray(i).sDescription = dgv.Item(dgv.Columns.Count - 2, k).Value.ToString Then
                    Array.Clear(maOrderedArray, i, 1)
                End If
            Next
            If Not IsNothing(maOrderedArray) Then iRecCnt = maOrderedArray.GetLength(iCounter)

            ' Redimensioning to the old length adds exactly one slot. With 4 entries, iRecCnt is 4
            ' and the new car goes into index 4 of a 5-element array.
            ReDim Preserve maOrderedArray(iRecCnt)     '   Increase the size of the array to accommodate the new selection
            maOrderedArray(iRecCnt).iRecordID = dgv.Item(1, k).Value.ToString
            maOrderedArray(iRecCnt).sDescription = dgv.Item(dgv.Columns.Count - 2, k).Value.ToString
        Next
        iCnt = 0
        ' The count covers every marked row in the grid, including rows marked by earlier ranges,
        ' not only the range just applied.
        For i = 0 To dgv.RowCount - 1
            If dgv.Item(iCol, i).Value = "»" Then iCnt += 1
        Next
        ResetRange(False)
        tb.Text = iCnt
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub CheckAllButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllButtonDG1.Click
        ' Only the range state is reset here; no rows are marked or unmarked.
        ResetRange(False)
    End Sub
End Class
