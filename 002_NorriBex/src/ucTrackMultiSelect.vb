' Lets the user pick tracks from a grid that is loaded for the current from-station, and keeps a
' running count of the picks in ParentHoldingTextBox, which is copied into a text box the host
' supplies. A row counts as picked when its last column holds the Chr(187) marker; column 0 only
' shows a matching check or blank image. Clicking a row toggles it. Check Range arms a mode in
' which the next two row clicks are stored, after which the button handler runs again to check
' every row between them and recount the markers. A column header click re-applies the images from
' the markers and drops any half-chosen range.
Imports NorriBex.MobileIO

Public Class ucTrackMultiSelect


#Region " Properties "

    ''' <summary>
    ''' Only the ucGridTitle setter writes this into the label; the constructor shows _ucPanelTitle,
    ''' so this default is not displayed unless the property is set.
    ''' </summary>
    Private _ucGridTitle As String = "Select Track at Station X to Load Cars"

    Public Property ucGridTitle() As String
        Get
            Return _ucGridTitle
        End Get
        Set(ByVal value As String)
            _ucGridTitle = value
            lblGenericPanelLabel.Text = _ucGridTitle
        End Set
    End Property

#End Region


#Region "Form Styling/Background & Border"
    ''' <summary>
    ''' Both Paint handlers in this class run on every repaint and set the same values, keeping the
    ''' control at left 10, top 3, sized 765 by 472.
    ''' </summary>
    Private Sub ucTracksGridListDG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'Set the top, left & size.
        Me.Top = 3
        Me.Left = 10
        Me.Size = New System.Drawing.Size(765, 472)
    End Sub
#End Region

    ''' <summary>
    ''' Field initializers run before this body, so _ucPanelTitle already holds its default here.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblGenericPanelLabel.Text = _ucPanelTitle
    End Sub

#Region "Globals"
    ''' <summary>
    ''' blnChkRange is true while a range is being chosen; iSelRange1 and iSelRange2 hold the two
    ''' clicked rows as index plus one, so 0 means not yet chosen.
    ''' </summary>
    Dim blnChkRange As Boolean = False
    Dim iSelRange1 As Integer = 0
    Dim iSelRange2 As Integer = 0

    Private _ucPanelTitle As String = "Select Tracks(s)"
    Public Property ucPanelTitle() As String
        Get
            Return _ucPanelTitle
        End Get
        Set(ByVal value As String)
            _ucPanelTitle = value
            lblGenericPanelLabel.Text = _ucPanelTitle
        End Set
    End Property
#End Region


#Region "Track Grid Section"
    ''' <summary>
    ''' Optional host text box; when it is set, it receives every change to the selection count.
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

    Public Sub ucTrackMultiSelect_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Dim mIO As MobileIO = New MobileIO(My.Settings.DBConn)

        Try

            Cursor.Current = Cursors.WaitCursor
            'Fill the Tracknames Datagridview

            dgvSelectTracks.DataSource = mIO.GetTargetedTrackListWCarCount(mclsRCMBFunction.GetFromStationID().ToString().Trim(), True, False)
            ' The button states come from the row count, so a station with no tracks leaves Check
            ' All and Check Range disabled.
            SetAncillaryButtons(dgvSelectTracks.RowCount)

            If dgvSelectTracks.RowCount = 0 Then
                SetReorderVal(dgvSelectTracks, False, 0)
            Else
                SetReorderVal(dgvSelectTracks, True, 1)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If Not mIO Is Nothing Then mIO = Nothing
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Only enables the bottom and scroll-down buttons, when the rows exceed the GridDisplayCount
    ''' setting; it never disables them.
    ''' </summary>
    Private Sub SetAncillaryButtons(iCount As Integer)

        'Set Top/Bottom Buttons 
        If iCount > My.Settings.GridDisplayCount Then
            BottomButtonGrid.Enabled = True
            ScrollDownGridButton.Enabled = True
        End If
        'Set Check All/Range Buttons 
        If iCount = 0 Then
            CheckAllButtonDG1.Enabled = False
            CheckRangeButtonDG1.Enabled = False
        Else
            CheckAllButtonDG1.Enabled = True
            CheckRangeButtonDG1.Enabled = True
        End If

    End Sub

    Private Sub ucParentHoldingTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParentHoldingTextBox.TextChanged
        'Set the value of the original Control textbox to this one. This ensures that when the original textbox is
        'used later on that the correct value will exist in it.
        If Not IsNothing(ucParentHoldingTextBox) Then
            ucParentHoldingTextBox.Text = ParentHoldingTextBox.Text
        End If
    End Sub
#End Region


#Region "Form Styling/Background & Border"
    Private Sub ucStationMultiSelect_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'Set the top, left & size.
        Me.Top = 3
        Me.Left = 10
        Me.Size = New System.Drawing.Size(765, 472)
    End Sub
#End Region



#Region "Check All/Check Range Button Sections"
    Private Sub dgvSelectTracks_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelectTracks.CellClick
        Dim iArrayRowIndex As Integer, iSeqColIndex As Integer = 0, iArrayColIndex As Integer = 0

        iArrayRowIndex = e.RowIndex
        ' Header clicks arrive with RowIndex -1, which the item lookups below cannot use.
        If iArrayRowIndex < 0 Then Exit Sub

        iArrayColIndex = 0 'Track ID
        iSeqColIndex = dgvSelectTracks.ColumnCount - 1

        ' An empty marker means the row is not picked, so this branch picks it; either branch
        ' changes the count by one.
        If dgvSelectTracks.Item(iSeqColIndex, iArrayRowIndex).Value = "" Then
            dgvSelectTracks.Item(0, iArrayRowIndex).Value = My.Resources.CheckSmall
            dgvSelectTracks.Item(iSeqColIndex, iArrayRowIndex).Value = Chr(187)
            ' With loose typing the text is converted to a number before adding, so "2" becomes 3;
            ' the count depends on the text always holding a number.
            ParentHoldingTextBox.Text = ParentHoldingTextBox.Text + 1
        Else
            dgvSelectTracks.Item(0, iArrayRowIndex).Value = My.Resources.BlankImage
            dgvSelectTracks.Item(iSeqColIndex, iArrayRowIndex).Value = ""
            ParentHoldingTextBox.Text = ParentHoldingTextBox.Text - 1
        End If

        If blnChkRange Then
            If iSelRange1 = 0 Then
                ' Storing index plus one keeps 0 free as the not-set value: clicks on rows 4 and 1
                ' store 5 and 2.
                iSelRange1 = iArrayRowIndex + 1
            Else
                iSelRange2 = iArrayRowIndex + 1
            End If

            If iSelRange1 > 0 And iSelRange2 > 0 Then
                ' The handler ignores its arguments, so Nothing is enough; blnChkRange is still
                ' true, so it goes straight to filling the range.
                CheckRangeButtonDG1_Click(Nothing, Nothing)
            End If
        End If
    End Sub


    Private Sub dgvSelectTracks_ColumnHeaderMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSelectTracks.ColumnHeaderMouseClick
        Dim iSeqColIndex As Integer, i As Integer
        iSeqColIndex = dgvSelectTracks.Columns.Count - 1

        For i = 0 To dgvSelectTracks.Rows.Count - 1
            If dgvSelectTracks.Item(iSeqColIndex, i).Value <> "" Then
                dgvSelectTracks.Item(0, i).Value = My.Resources.CheckSmall
            End If
        Next
        ' Any range that was only half-chosen before the header click is discarded.
        ResetRangeVariables()
    End Sub

    Private Sub dgvSelectTracks_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelectTracks.Scroll
        ShowHideGridBtns_FormLevel(Me)
    End Sub


    Private Sub CheckRangeButtonDG1_Click(sender As Object, e As System.EventArgs) Handles CheckRangeButtonDG1.Click
        Dim iSelectedCount As Integer, iSeqColIndex As Integer
        Dim iR1 As Integer = 0, iR2 As Integer = 0, i As Integer

        ' The first press only arms range mode; the two ends come from the next two cell clicks.
        If Not blnChkRange Then
            blnChkRange = True
            Exit Sub
        End If

        If iSelRange1 > 0 And iSelRange2 > 0 And blnChkRange Then
            blnChkRange = False
            Cursor.Current = Cursors.WaitCursor
            iSelectedCount = 0
            iSeqColIndex = dgvSelectTracks.ColumnCount - 1


            If dgvSelectTracks.Enabled = True Then
                'Check the track range between row 1 & row 2
                If iSelRange1 > iSelRange2 Then
                    iR1 = iSelRange2 - 1
                    iR2 = iSelRange1 - 1
                Else
                    iR1 = iSelRange1 - 1
                    iR2 = iSelRange2 - 1
                End If

                ' These are cleared before the loop so the next range starts fresh.
                iSelRange1 = 0
                iSelRange2 = 0

                ' Every row in the range is set as picked, even if the click that ended the range
                ' had just unpicked it.
                For i = iR1 To iR2
                    dgvSelectTracks.Item(0, i).Value = My.Resources.CheckSmall
                    dgvSelectTracks.Item(iSeqColIndex, i).Value = Chr(187)
                Next


                ' The count is rebuilt from the markers rather than adjusted, because some rows in
                ' the range may already have been picked.
                For i = 0 To dgvSelectTracks.RowCount - 1
                    If dgvSelectTracks.Item(iSeqColIndex, i).Value = Chr(187) Then
                        iSelectedCount += 1
                    End If
                Next
                Cursor.Current = Cursors.Default
                ParentHoldingTextBox.Text = iSelectedCount
            End If

        End If


    End Sub
#End Region

    ''' <summary>
    ''' Called after header clicks to leave range mode and forget both chosen rows.
    ''' </summary>
    Private Sub ResetRangeVariables()
        blnChkRange = False
        iSelRange1 = 0
        iSelRange2 = 0
    End Sub

End Class
