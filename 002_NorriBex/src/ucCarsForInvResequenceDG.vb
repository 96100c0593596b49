' Lets the user pick cars in a grid, singly or as a contiguous range, and keeps a running count of
' the picks. Load binds ucDataview to dgvSelect, sets which end column shows, and sets up the
' buttons. Clicks and ranges are tracked in flags and an ordered array held outside this class.
' Each count is written to ParentHoldingTextBox, whose TextChanged handler copies it to any
' caller-supplied box and relabels the select-all button.
Option Explicit On
Option Infer Off

Imports System
Imports System.Data

Public Class ucCarsForInvResequenceDG
    Private bForceTrace As Boolean = False
    ''' <summary>
    ''' The constructor shows this default in the panel label until ucPanelTitle is assigned.
    ''' </summary>
    Private _ucPanelTitle As String = "Select Cars"
    Private _ucCheckImage As Boolean = True
    Private _ucParentHoldingTextBox As TextBox
    ''' <summary>
    ''' Must be assigned before Load runs, because Load binds it as the grid's data source.
    ''' </summary>
    Private _ucDataview As DataView

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        lblGenericPanelLabel.Text = _ucPanelTitle
    End Sub

    Public Property ucPanelTitle() As String
        Get
            Return _ucPanelTitle
        End Get
        Set(ByVal value As String)
            _ucPanelTitle = value
            ' The label is updated in the setter too, so the title can change after the control is
            ' built.
            lblGenericPanelLabel.Text = _ucPanelTitle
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

    Public Property ucDataview() As DataView
        Get
            Return _ucDataview
        End Get
        Set(ByVal value As DataView)
            _ucDataview = value
        End Set
    End Property

    ''' <summary>
    ''' Every count change is copied to the caller's box when one was given, so the parent form sees
    ''' the same total.
    ''' </summary>
    Private Sub ucParentHoldingTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParentHoldingTextBox.TextChanged
        If Not IsNothing(ucParentHoldingTextBox) Then
            ucParentHoldingTextBox.Text = ParentHoldingTextBox.Text
        End If

        ' A trimmed count of "0" means nothing is picked, so the button offers Select All; any
        ' other text offers Clear All.
        If ParentHoldingTextBox.Text.ToString.Trim = "0" Then
            Me.CheckAllButtonDG1.Text = "Select All Cars"
        Else
            Me.CheckAllButtonDG1.Text = "Clear All Cars"
        End If
    End Sub

    Public Sub ucCarsForInvResequenceDG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Exceptions are caught and reported; the cursor is still restored after the block.
        Try
            Cursor.Current = Cursors.WaitCursor
            ResetRange(False)

            dgvSelect.DataSource = Me.ucDataview

            ' With ucCheckImage True, the first column is shown and the last is hidden; with it
            ' False, the reverse.
            If Me.ucCheckImage Then
                dgvSelect.Columns(dgvSelect.Columns.Count - 1).Visible = False
                dgvSelect.Columns(0).Visible = True
            Else
                dgvSelect.Columns(dgvSelect.Columns.Count - 1).Visible = True
                dgvSelect.Columns(0).Visible = False
            End If

            SetBlockSwitchCols(dgvSelect)
            SetAncillaryButtons(dgvSelect.RowCount)

            RecheckSelectedRows(dgvSelect)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
        End Try

        ' The Finally block is empty, so the cursor is restored here after the Try, whether or not
        ' an exception was caught.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SetAncillaryButtons(ByVal iCount As Integer)
        ' Paging buttons are only enabled here when rows exceed the configured display count,
        ' never disabled.
        If iCount > My.Settings.GridDisplayCount Then
            'column proc and page handling
            Me.BottomButtonGrid1.Enabled = True
            Me.ScrollDownGridButton1.Enabled = True
        End If

        'ad-lib proc handling
        If iCount = 0 Then
            Me.CheckAllButtonDG1.Enabled = False
            Me.CheckRangeButtonDG1.Enabled = False
        Else
            Me.CheckAllButtonDG1.Enabled = True
            Me.CheckRangeButtonDG1.Enabled = True
            Me.CheckAllButtonDG1.Text = "Select All Cars"
        End If
    End Sub

    Private Sub ucCarsForInvResequenceDG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Each repaint puts the control back at position (10, 3) with size 765 x 472.
        Me.Top = 3
        Me.Left = 10
        Me.Size = New System.Drawing.Size(765, 472)
    End Sub

    Private Sub dgvSelect_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellDoubleClick
        If e.RowIndex = -1 Then
            Exit Sub
        End If
    End Sub

    Private Sub dgvSelect_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        If e.RowIndex <> -1 Then
            ' In range mode, the first data-row click sets the start row and the second sets the
            ' end row; more clicks leave both as they are.
            If mbSelRange Then
                If Not mbSel1 Then
                    mbSel1 = True
                    miSelRange1 = e.RowIndex
                ElseIf Not mbSel2 Then
                    mbSel2 = True
                    miSelRange2 = e.RowIndex
                End If
            End If

            SetSelectionStyle(e.RowIndex, dgvSelect, Me.ParentHoldingTextBox, True)
        End If

        ' Once an end row exists, the range is applied at once, with no button press needed.
        If mbSel2 Then
            CheckRangeButtonDG1_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub dgvSelect_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelect.Scroll
        ShowHideGridBtns_FormLevel(Me)
    End Sub

    ''' <summary>
    ''' Marks every row from miSelRange1 to miSelRange2 with the » marker, blue styling and the
    ''' check image, and appends each row to maOrderedArray. It then recounts all marked rows and
    ''' stores the count in the holding box.
    ''' </summary>
    Private Sub CheckRangeButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRangeButtonDG1.Click
        Dim x, c, v As Integer
        Dim e1 As Integer = 0
        Dim t As Integer
        Dim l As Integer = 0
        Dim z As Integer = 0
        Dim iLevel As Integer = 0
        Dim pHoldingTextbox As TextBox = Me.ParentHoldingTextBox
        Dim dgv As DataGridView = Me.dgvSelect

        If Not mbSel2 Then
            Exit Sub
        End If

        ' From here on, any runtime error skips the failing statement and carries on with the next
        ' one.
        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor

        ' Puts the bounds in order: clicking row 7 and then row 3 swaps them to 3 and 7, so rows 3
        ' to 7, five rows, are marked.
        t = miSelRange2
        If t < miSelRange1 Then
            miSelRange2 = miSelRange1
            miSelRange1 = t
        End If

        c = dgv.Columns.Count - 1
        v = 0

        'Check all items in range for selection 
        For x = miSelRange1 To miSelRange2
            'Allow Range Selection
            dgv.Item(c, x).Value = Chr(187)

            dgv.Item(c, x).Style.BackColor = Color.Blue
            dgv.Item(c, x).Style.ForeColor = Color.White
            dgv.Item(c, x).Style.SelectionBackColor = Color.Blue
            dgv.Item(c, x).Style.SelectionForeColor = Color.White
            'Checked column
            dgv.Item(v, x).Value = My.Resources.CheckSmall
            'add to array of objects


            'remove dupes before making an ordered array out of it!!!!!!!!!!!!!!
            For z = 0 To maOrderedArray.GetLength(iLevel) - 1
                ' Matches on the text in the second-to-last column; Array.Clear resets a matching
                ' entry to its default but keeps the array's length.
                If maOrderedArray(z).sDescription = dgv.Item((dgv.Columns.Count - 2), x).Value.ToString Then
                    Array.Clear(maOrderedArray, z, 1)
                End If

            Next


            If Not IsNothing(maOrderedArray) Then
                e1 = maOrderedArray.GetLength(iLevel)
            End If

            ' e1 is the current length, so the array grows by one and the new entry takes the last
            ' slot; when the array is Nothing, e1 keeps its earlier value, starting at 0.
            ReDim Preserve maOrderedArray(e1)

            maOrderedArray(e1).iRecordID = dgv.Item(1, x).Value.ToString
            maOrderedArray(e1).sDescription = dgv.Item((dgv.Columns.Count - 2), x).Value.ToString

        Next x

        'Count total selected for display
        l = 0

        ' The total counts every marked row in the grid, not only the new range, so rows marked
        ' earlier are included.
        For z = 0 To dgv.RowCount - 1
            If CBool(dgv.Item(c, z).Value = "»") Then
                l = l + 1
            End If
        Next

        'reset selection range
        ResetRange(False)

        ' Setting this raises TextChanged, which passes the count to the caller's box and updates
        ' the select-all button text.
        pHoldingTextbox.Text = l
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub CheckAllButtonDG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllButtonDG1.Click
        ResetRange(False)

    End Sub
End Class
