''' <summary>
''' A user control that lists the target tracks for the current destination station in a grid and
''' passes the user's choice back to a parent form. On load it queries the database for the track
''' list, binds it to the grid, enables the scroll buttons when there are more rows than the display
''' count, and sets the reorder values. Clicking a row stores its first two cells as the chosen
''' track ID and name, then writes "1" to an inner text box, which is copied into the parent text
''' box supplied through ucParentHoldingTextBox. Rows whose last cell holds "^" count as disabled:
''' clicks on them are ignored, and they are disabled again after any column header click.
''' </summary>
Public Class ucTracksListHALFDG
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
    ''' Optional; while it is Nothing, a selection is recorded only in the inner text box.
    ''' </summary>
    Private _ucParentHoldingTextBox As System.Windows.Forms.TextBox
    Public Property ucParentHoldingTextBox() As System.Windows.Forms.TextBox
        Get
            Return _ucParentHoldingTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            _ucParentHoldingTextBox = value
        End Set
    End Property

    ''' <summary>
    ''' Resetting position and size on every paint keeps the control at a fixed spot in its parent,
    ''' whatever layout was applied before.
    ''' </summary>
    Private Sub ucTracksListHALFDG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Top = 43
        Me.Left = 395
        Me.Size = New System.Drawing.Size(379, 429)
    End Sub

    Public Sub ucTracksListHALFDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim db As New MobileIO(My.Settings.DBConn)
        ' Every value falls through to Case Else below, so all event types load the targeted track
        ' list.
        Dim strTypeEvent As String = modAdmin.mclsRCMBFunction.GetInternalEventType.ToString().ToUpper()

        Cursor.Current = Cursors.WaitCursor

        ' From here on, errors are skipped, except a failed track query, which is reported and
        ' stops the load before the row setup.
        On Error Resume Next
        dgvSelect.Rows.Clear()

        Select Case strTypeEvent
            'Working with target tracks
            'Must find out what is the select Destination/Track Block to populate show
            Case Else
                ' Clearing Err first means only a failure of the track query itself is caught
                ' below; on that failure the cursor is restored before returning.
                Err.Clear()
                dgvSelect.DataSource = db.GetTargetedTrackList(modAdmin.mclsRCMBFunction.GetToStationID.ToString().Trim, True)
                If Err.Number <> 0 Then
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(Err.Description)
                    Exit Sub
                End If
                SetAncillaryButtons(dgvSelect.RowCount)
                If dgvSelect.RowCount = 0 Then
                    modAdmin.SetReorderVal(dgvSelect, False, 0)
                Else
                    modAdmin.SetReorderVal(dgvSelect, True, 0)
                End If

                db = Nothing

        End Select

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub SetAncillaryButtons(ByVal iCount As Integer)
        ' The buttons are only ever enabled here; with a display count of 10, 11 rows enable them,
        ' and 10 rows leave them as they were.
        If iCount > My.Settings.GridDisplayCount Then
            BottomButtonGrid1.Enabled = True
            ScrollDownGridButton1.Enabled = True
        End If
    End Sub

    Public Sub New()
        ' This call is required by the Win Form Designer.
        InitializeComponent()
    End Sub

    Private Sub ucParentHoldingTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParentHoldingTextBox.TextChanged
        If Not IsNothing(ucParentHoldingTextBox) Then
            ucParentHoldingTextBox.Text = ParentHoldingTextBox.Text
        End If
    End Sub
    'Thought is to DISABLE when this layout is up
    'BUT to ENABLE if clicked on. Then, will
    'Disable again
    Public Sub DisableSelectedRows(ByVal bWhich As Boolean)
        ' False clears the marker column and enables each row; True writes "^" into the last
        ' column and disables the row up to the column before it (with 5 columns, the marker is
        ' index 4 and index 3 is passed).
        Dim i As Integer
        Dim iCountMax = dgvSelect.Columns.Count - 1
        Dim bWhichCheck As Boolean = True 'default as DISABLE

        For i = 0 To dgvSelect.Rows.Count - 1
            If bWhich = False Then
                dgvSelect.Item(iCountMax, i).Value = ""
                modAddendum.EnableSpecificDGRow(i, iCountMax, dgvSelect)
            ElseIf bWhich = bWhichCheck Then
                dgvSelect.Item(iCountMax, i).Value = "^"
                modAddendum.DisableSpecificDGRow(i, iCountMax - 1, dgvSelect)
            End If
        Next
    End Sub
    Public Sub ReDisableSelectedRows()
        Dim i As Integer
        Dim iCountMax = dgvSelect.Columns.Count - 1

        For i = 0 To dgvSelect.Rows.Count - 1
            ' The "^" marker is the only record of which rows were disabled, so the disabled state
            ' is rebuilt from it.
            If dgvSelect.Item(iCountMax, i).Value = "^" Then
                modAddendum.DisableSpecificDGRow(i, iCountMax - 1, dgvSelect) 'default as DISABLE
            End If
        Next
    End Sub

    Private Sub dgvSelect_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        Dim row As Integer = e.RowIndex
        Dim lastIndex As Integer = dgvSelect.Columns.Count - 1
        If row = -1 Then
            Return
        End If

        ' Disabled rows return before any selection is stored.
        If dgvSelect.Item(lastIndex, row).Value = "^" Then
            Exit Sub
        End If
        With dgvSelect
            modAdmin.mclsRCMBFunction.SetToTrackID(.Item(0, row).Value)
            modAdmin.mclsRCMBFunction.SetToTrackName(.Item(1, row).Value)
            ' TextChanged is raised only when the text actually changes, so a later click while it
            ' already holds "1" does not copy anything to the parent again.
            ParentHoldingTextBox.Text = "1"
        End With
    End Sub

    Private Sub dgvSelect_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellDoubleClick
        If e.RowIndex = -1 Then
            Exit Sub
        End If
    End Sub

    Private Sub dgvSelect_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSelect.ColumnHeaderMouseClick
        ' After a header click, the disabled state is reapplied to every row that still carries
        ' the "^" marker.
        ReDisableSelectedRows()
    End Sub

    Private Sub dgvSelect_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelect.Scroll
        modAddendum.ShowHideGridBtns_FormLevel(Me)
    End Sub


    Private Sub dgvSelect_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellContentClick

    End Sub
End Class
