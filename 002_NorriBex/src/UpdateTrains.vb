''' <summary>
''' A form that lists trains from the local database in a grid and lets the user tick rows one at a
''' time, all at once or as a range. The ticked trains are then passed to GetTrainDetails. Each
''' row's ticked state is stored twice: an image in the first column and the » character in the last
''' column, and the code only ever tests the last column. txtCount holds the number of ticked rows.
''' Much of the form works indirectly: setting txtCount, lblInfo or lblConnectionStatus runs their
''' TextChanged handlers, which set button captions, enable buttons or reload the grid.
''' </summary>
Public Class UpdateTrains
    Private Sub MenuButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton.Click
        ' When FormNavigation is "SelectTrain", the flag is cleared and ParentMenu is set to
        ' "MainMenu" before returning to the parent menu. Otherwise the form simply closes.
        If My.Settings.FormNavigation = "SelectTrain" Then
            My.Settings.FormNavigation = ""
            My.Settings.ParentMenu = "MainMenu"
            ClosetoParentMenu(True)
        Else
            CloseMe()
        End If
    End Sub

    Private Sub BackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton.Click
        CloseMe()
    End Sub
    Private Sub UpdateTrains_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing runs on every close path, including CloseMe, so the owner always gets the
        ' message window back and is shown again.
        SetMessageWindow(Owner)
        ShowOwner(Owner)
    End Sub
    Private Sub UpdateTrains_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Update Train Consist Selection", My.Settings.AppName)
        SetMessageWindow(Me)

        ' Setting this label's text runs lblConnectionStatus_TextChanged, which enables or
        ' disables the list and update buttons and sets the label colour.
        If Comm Is Nothing OrElse Not Comm.Connected Then
            lblConnectionStatus.Text = "Disconnected"
        Else
            lblConnectionStatus.Text = "Connected"
        End If
        ' Setting "0" runs txtCount_TextChanged, which keeps the update button disabled until a
        ' row is ticked.
        txtCount.Text = "0"
        LoadTrains()
        MultiFormAdjustment(Me)
        Dim iRow As Integer
        Dim iColSelectedImage As Integer
        ' When the owner is UtilMenu, the refresh button is always shown. From any other owner it
        ' appears only if the grid came back empty.
        If Me.Owner.Name = "UtilMenu" Then
            cbUpdateList.Visible = True
        Else
            If dgvTrains.Rows.Count = 0 Then
                cbUpdateList.Visible = True
            Else
                cbUpdateList.Visible = False
            End If

            iRow = 0
            iColSelectedImage = dgvTrains.ColumnCount - 1
            For iRow = 0 To dgvTrains.Rows.Count - 1
                ' Column 1 holds the train header ID. Only the first row matching GetTrainHeaderID
                ' is pre-ticked, and the count is set to 1.
                If CInt(dgvTrains.Item(1, iRow).Value.ToString.Trim) = mclsRCMBFunction.GetTrainHeaderID Then
                    dgvTrains.Item(0, iRow).Value = My.Resources.CheckSmall
                    dgvTrains.Item(iColSelectedImage, iRow).Value = Chr(187)
                    txtCount.Text = "1"
                    'If the row is not in the top of grid view for current screen
                    If iRow <= My.Settings.GridDisplayCount Then Exit For

                    ' Rows up to GridDisplayCount are already on screen, so they are not selected
                    ' or scrolled to. For example, with GridDisplayCount 8, a match at row 5 exits
                    ' the loop, while a match at row 12 is selected and scrolled into view.
                    dgvTrains.Rows(iRow).Selected = True
                    ScrollGridTo(dgvTrains, iRow)
                    Exit For
                End If
            Next
        End If
    End Sub
    Private Sub LoadTrains()
        ' A new MobileIO is built from the connection string on each load, and the Finally block
        ' only drops the reference.
        Dim m_MobileIO As New MobileIO(My.Settings.DBConn)

        Try
            Cursor.Current = Cursors.WaitCursor
            Dim dt As DataTable = m_MobileIO.GetTrains()
            dgvTrains.DataSource = dt
            'Set Up Down Buttons
            SetAncillaryButtons(dgvTrains.RowCount)
            ' Clearing lblInfo fires lblInfo_TextChanged, which calls LoadTrains again. The nested
            ' call sets an already-empty text, so the chain stops after one extra load.
            lblInfo.Text = String.Empty
            dgvTrains.Enabled = True
            cbUpdateList.Enabled = True
        Catch ex As Exception
            ' The grid and refresh button are re-enabled even on failure, so the user can retry.
            lblInfo.Text = "Unable to load list of Trains. " & ex.Message
            dgvTrains.Enabled = True
            cbUpdateList.Enabled = True
        Finally
            If m_MobileIO IsNot Nothing Then
                m_MobileIO = Nothing
            End If
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Scroll buttons are enabled when there are more rows than GridDisplayCount, and disabled
    ''' otherwise. A count of 0 disables both selection buttons.
    ''' </summary>
    Private Sub SetAncillaryButtons(ByVal iCount As Integer)

        ' For example, with GridDisplayCount 8, a grid of 8 rows disables both scroll buttons and
        ' 9 rows enables them.
        If iCount > My.Settings.GridDisplayCount Then
            'Enable Up Down Buttons
            Me.BottomButtonGrid.Enabled = True
            Me.ScrollDownGridButton.Enabled = True
        Else
            Me.BottomButtonGrid.Enabled = False
            Me.ScrollDownGridButton.Enabled = False
        End If

        If iCount = 0 Then
            CheckAllButton.Enabled = False
            CheckRangeButton.Enabled = False
        Else
            CheckAllButton.Enabled = True
            CheckRangeButton.Enabled = True
        End If

    End Sub
    Private Sub CheckAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllButton.Click
        Dim c As Integer = 0
        Dim i As Integer = 0
        Dim iColSelectedImage As Integer = dgvTrains.ColumnCount - 1

        Cursor.Current = Cursors.WaitCursor
        ' Any half-finished range pick is cancelled before all rows change.
        ResetRangeVariables()
        For i = 0 To dgvTrains.RowCount - 1
            If dgvTrains.Enabled Then
                Select Case True
                    ' The current caption decides the action. A caption starting with CLEAR (any
                    ' case) blanks every row, and anything else ticks every row, so c ends at 0 or
                    ' at the row count.
                    Case CheckAllButton.Text.ToUpper.StartsWith("CLEAR")
                        dgvTrains.Item(0, i).Value = My.Resources.BlankImage
                        dgvTrains.Item(iColSelectedImage, i).Value = ""
                        c = 0
                    Case Else
                        dgvTrains.Item(0, i).Value = My.Resources.CheckSmall
                        dgvTrains.Item(iColSelectedImage, i).Value = Chr(187)
                        c += 1
                End Select

            End If

        Next i
        If CheckAllButton.Text.ToUpper.StartsWith("CLEAR") Then
            CheckAllButton.Text = "Select All Trains"
        Else
            CheckAllButton.Text = "Clear All Trains"
        End If

        ' c is converted to text implicitly. A value of 0 also makes txtCount_TextChanged reset
        ' the caption to "Select All Trains".
        txtCount.Text = c
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub txtCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCount.TextChanged
        If txtCount.Text = "0" Then
            cbUpdateTrain.Text = "Update Consist"
            cbUpdateTrain.Enabled = False
            cbUpdateList.Enabled = True
            CheckAllButton.Text = "Select All Trains"
        Else
            cbUpdateTrain.Text = "Update Consist for " & txtCount.Text & " Selected Train(s)"
            ' The update button is only enabled while connected. The refresh button is disabled
            ' whenever anything is ticked.
            If Comm IsNot Nothing AndAlso Comm.Connected Then
                cbUpdateTrain.Enabled = True
            End If
            cbUpdateList.Enabled = False
            CheckAllButton.Text = "Clear All Trains"
        End If
    End Sub
    Private Sub cbUpdateList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUpdateList.Click
        dgvTrains.Enabled = False
        ' The grid stays disabled until LoadTrains re-enables it, which happens once lblInfo is
        ' cleared again.
        txtCount.Text = "0"
        SetAncillaryButtons(0)
        cbUpdateList.Enabled = False
        lblInfo.Text = "Getting list of Trains. Please wait..."

        GetTrains(My.Settings.road)
    End Sub
    
    Private Sub cbUpdateTrain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUpdateTrain.Click
        Dim TrainNums As String = String.Empty
        Dim iColSelectedImage As Integer = dgvTrains.ColumnCount - 1

        Cursor.Current = Cursors.WaitCursor
        For i = 0 To dgvTrains.RowCount - 1
            ' Ticked rows contribute their trimmed column-2 value, joined with commas, for example
            ' "101,205".
            If dgvTrains.Item(iColSelectedImage, i).Value <> "" Then
                If TrainNums.Length = 0 Then
                    TrainNums = dgvTrains.Item(2, i).Value.ToString.Trim
                Else
                    TrainNums = String.Format("{0},{1}", TrainNums, dgvTrains.Item(2, i).Value.ToString.Trim)
                End If
            End If
        Next
        ' The train numbers have already been copied into TrainNums, so the grid is not read after
        ' the form is disposed.
        CloseMe()
        If TrainNums.Length > 0 Then
            GetTrainDetails(My.Settings.road, TrainNums)
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub dgvTrains_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTrains.CellClick, dgvTrains.CellDoubleClick
        Dim iRow As Integer = e.RowIndex
        Dim iColSelectedImage As Integer = dgvTrains.ColumnCount - 1

        ' Clicks on the column header arrive with RowIndex -1 and are ignored.
        If iRow < 0 Then Exit Sub

        If dgvTrains.Enabled Then
            ' A click toggles the row. The count uses implicit string and number conversion, so
            ' "2" becomes "3" on a tick and "1" on an untick.
            If dgvTrains.Item(iColSelectedImage, iRow).Value = "" Then
                dgvTrains.Item(0, iRow).Value = My.Resources.CheckSmall
                dgvTrains.Item(iColSelectedImage, iRow).Value = Chr(187)
                txtCount.Text += 1
            Else
                dgvTrains.Item(0, iRow).Value = My.Resources.BlankImage
                dgvTrains.Item(iColSelectedImage, iRow).Value = ""
                txtCount.Text -= 1
            End If
        End If

        'Range of Rows check
        If blnChkRange = True Then
            ' Range picks are stored 1-based, so 0 means unset. The first click fills iSelRange1,
            ' and every later click overwrites iSelRange2. Once both are set,
            ' CheckRangeButton_Click fills the range.
            If iSelRange1 = 0 Then
                iSelRange1 = iRow + 1
            Else
                iSelRange2 = iRow + 1
            End If
            If iSelRange1 > 0 And iSelRange2 > 0 Then
                CheckRangeButton_Click(Nothing, Nothing)
            End If
        End If

    End Sub

    Private Sub CloseMe()
        Me.Close()
        ' Close runs FormClosing first, and the form is then disposed.
        Me.Dispose()
    End Sub

    Private Sub dgvTrains_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvTrains.Scroll
        ShowHideGridBtns_FormLevel(Me)
    End Sub

    Private Sub dgvTrains_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvTrains.ColumnHeaderMouseClick
        Dim iColSelectedImage As Integer = dgvTrains.ColumnCount - 1

        For i = 0 To dgvTrains.Rows.Count - 1
            ' Every row whose last column still holds the mark gets its tick image redrawn, and
            ' any pending range pick is cancelled.
            If dgvTrains.Item(iColSelectedImage, i).Value <> "" Then
                dgvTrains.Item(0, i).Value = My.Resources.CheckSmall
            End If
        Next

        'Reset Range variables
        ResetRangeVariables()
    End Sub
    Private Sub lblInfo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInfo.TextChanged
        ' Only an empty info text triggers a reload, so error and progress messages stay on
        ' screen.
        If lblInfo.Text = String.Empty Then
            LoadTrains()
        End If
    End Sub
    Private Sub lblConnectionStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblConnectionStatus.TextChanged
        ' Any status text starting with "Dis" counts as disconnected.
        If lblConnectionStatus.Text.StartsWith("Dis") Then
            cbUpdateList.Enabled = False
            cbUpdateTrain.Enabled = False
            lblConnectionStatus.ForeColor = Color.Red
        Else
            cbUpdateList.Enabled = True
            If txtCount.Text <> "0" Then
                cbUpdateTrain.Enabled = True
            End If
            lblConnectionStatus.ForeColor = Color.Green
        End If
    End Sub
#Region "Range CheckBox Implementation"
    ''' <summary>
    ''' blnChkRange is armed by the first CheckRangeButton click. iSelRange1 and iSelRange2 hold
    ''' 1-based rows picked by grid clicks, with 0 meaning not yet chosen.
    ''' </summary>
    Dim blnChkRange As Boolean = False
    Dim iSelRange1 As Integer = 0
    Dim iSelRange2 As Integer = 0

    Private Sub CheckRangeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRangeButton.Click
        ' The first call only arms range mode. A later call does the fill only once both ends are
        ' picked; without both, the mode stays armed.
        If blnChkRange = False Then
            blnChkRange = True
        Else
            If iSelRange1 > 0 And iSelRange2 > 0 And blnChkRange = True Then
                blnChkRange = False
                Cursor.Current = Cursors.WaitCursor
                Dim c As Integer = 0
                Dim i As Integer = 0
                Dim iColSelectedImage As Integer = dgvTrains.ColumnCount - 1
                Dim FromR As Integer = 0
                Dim ToR As Integer = 0
                Dim LastR As Integer

                If dgvTrains.Enabled Then
                    LastR = dgvTrains.RowCount - 1
                    ' The two ends are put in order and converted to 0-based indexes. For example,
                    ' picks 7 and 3 tick rows 2 through 6.
                    If iSelRange1 > iSelRange2 Then
                        FromR = iSelRange2 - 1
                        ToR = iSelRange1 - 1
                    Else
                        FromR = iSelRange1 - 1
                        ToR = iSelRange2 - 1
                    End If
                    iSelRange1 = 0
                    iSelRange2 = 0

                    For i = FromR To ToR
                        dgvTrains.Item(0, i).Value = My.Resources.CheckSmall
                        dgvTrains.Item(iColSelectedImage, i).Value = Chr(187)
                    Next
                    ' The count is rebuilt over all rows instead of adding the range size, so rows
                    ' that were already ticked are not counted twice.
                    For i = 0 To LastR
                        If dgvTrains.Item(iColSelectedImage, i).Value = Chr(187) Then
                            c += 1
                        End If
                    Next
                    Cursor.Current = Cursors.Default
                    txtCount.Text = c
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears range mode and both picks. Called by select-all and by column-header clicks.
    ''' </summary>
    Private Sub ResetRangeVariables()
        blnChkRange = False
        iSelRange1 = 0
        iSelRange2 = 0
    End Sub
#End Region

End Class
