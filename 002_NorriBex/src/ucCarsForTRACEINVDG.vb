Public Class ucCarsForTRACEINVDG

    Private _ucPanelTitle As String = "Select Cars"
    Private _ucCheckImage As Boolean = True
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
            lblGenericPanelLabel.Text = _ucPanelTitle
        End Set
    End Property
    Public Property ucCheckImage() As Boolean
        Get
            Return _ucCheckImage
        End Get
        Set(ByVal value As Boolean)
            ' Changing this only records the choice; column visibility follows it at Load or on
            ' the next Button1 toggle.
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

        eventtype = mclsRCMBFunction.GetInternalEventType.ToString.Trim.ToUpper
        DBName = My.Settings.DBConn
        mIO = New MobileIO(DBName)

        Try
            Cursor.Current = Cursors.WaitCursor
            dgvSelect.DataSource = mIO.GetTargetedCarListINV(mclsRCMBFunction.GetFromStationID.ToString.Trim, mclsRCMBFunction.GetFromTrackID.ToString.Trim, eventtype).Tables(0)
            If ucCheckImage Then
                ' Count - 1 is the confirmation column only while it stays last in the designer's
                ' column list, and column 0 is the check-image column; exactly one of the two is
                ' shown.
                Me.dgvSelect.Columns(Me.dgvSelect.Columns.Count - 1).Visible = False
                Me.dgvSelect.Columns(0).Visible = True
            Else
                Me.dgvSelect.Columns(Me.dgvSelect.Columns.Count - 1).Visible = True
                Me.dgvSelect.Columns(0).Visible = False
            End If

            Call SetBlockSwitchCols(dgvSelect)

            SetAncillaryButtons(dgvSelect.RowCount)

            ' An empty list passes False so no reorder value is set on rows.
            If Me.dgvSelect.RowCount = 0 Then
                SetReorderVal(dgvSelect, False, 0)

            Else
                SetReorderVal(dgvSelect, True, 0)
            End If
            Cursor.Current = Cursors.Default
        Catch ex As Exception

        Finally

        End Try

        If Not mIO Is Nothing Then
            mIO = Nothing
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub SetAncillaryButtons(ByVal iCount As Integer)

        ' Bottom and scroll-down are only ever enabled here, never disabled, so they keep their
        ' designer state when the list fits.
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

        ' Each change is mirrored into the parent's text box when one has been assigned.
        If Not IsNothing(ucParentHoldingTextBox) Then
            ucParentHoldingTextBox.Text = ParentHoldingTextBox.Text
        End If
        ' A count of "0" offers select-all; any other text, including empty, offers clear-all.
        If ParentHoldingTextBox.Text.ToString.Trim = "0" Then
            CheckAllButtonDG1.Text = "Select All Cars"
        Else
            CheckAllButtonDG1.Text = "Clear All Cars"
        End If

    End Sub

    ''' <summary>
    ''' Position and size are forced back on every repaint, so layout set by a parent or the
    ''' designer does not last.
    ''' </summary>
    Private Sub ucCarsForTRACEINVDG_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Top = 3
        Me.Left = 10
        Me.Size = New Size(765, 472)
    End Sub

    Private Sub dgvSelect_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Flips between showing the check-image column and the confirmation column.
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

End Class
