' Lets the user reorder the cars on one station track. The form loads the track's inventory rows
' into a DataSet and exposes them through a DataView sorted on column 1. It hands that view to a
' grid user control whose last column marks the selected rows. Up, Down and Flip rewrite column 1
' by view position, then ButtonClickedHandling rebinds and reloads the grid and recomputes which
' buttons are enabled. Each move first appends a snapshot of every row to UndoResequenceHolder;
' Undo pops that snapshot, and the back, menu and closing paths check it before leaving. Apply
' copies the final grid order into maRCMBDataHold and opens a confirmation form.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports ICSharpCode

Imports System.Data.SqlServerCe
Public Class SelectResequenceCarInventoryDG

#Region "Global data"
    ''' <summary>
    ''' Filled once in Load from the inventory query; AcceptChanges is called before and after each
    ''' move so row states carry no pending edits into the next step.
    ''' </summary>
    Private dstDataWorking As DataSet = New DataSet
    ''' <summary>
    ''' Every move, undo and apply step addresses rows by their position in this view, which is
    ''' sorted on column 1. Rewriting column 1 therefore re-sorts the view and changes which row
    ''' sits at each index.
    ''' </summary>
    Private dstDataDisplay As DataView = New DataView
    Private sqlAdptrWorking As New SqlCeDataAdapter
    ''' <summary>
    ''' Released in Load as soon as the dataset is set up, and again on closing.
    ''' </summary>
    Private clsmobileio As New MobileIO(My.Settings.DBConn)
    ''' <summary>
    ''' Set while Up (bTop) or Down (bBottom) is held down; the hold timer reads these to switch
    ''' that button into Top or Bottom mode.
    ''' </summary>
    Private bTop As Boolean
    Private bBottom As Boolean
    ''' <summary>
    ''' Stack of whole-grid snapshots: each move appends one entry per row, and Nothing means there
    ''' is nothing to undo.
    ''' </summary>
    Public UndoResequenceHolder() As ResequenceArrayStruct
    ''' <summary>
    ''' One snapshot entry; undo reads back only inventoryid and tracksequence.
    ''' </summary>
    Public Structure ResequenceArrayStruct
        Dim iUndoID As Long
        Dim inventoryid As Object
        Dim tracksequence As Object
        Dim equipinit As Object
        Dim equipnbr As Object
    End Structure

#End Region

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ' A non-empty undo stack means there are unapplied moves, so the user is asked first; a
        ' False answer keeps the form open.
        If Not IsNothing(UndoResequenceHolder) Then
            If Not StandardMenuBackButton("Resequencing cars", Nothing) Then Exit Sub
        End If
        ShowOwner(Owner)
        ShowCloseForm(Me, Owner)
    End Sub

#Region "HandleButtons and Click Events"

    Private Sub txtSelCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        HandleButtonsMe()
    End Sub

    ''' <summary>
    ''' Every button starts disabled and each case re-enables only what its selection allows, so no
    ''' earlier state survives a recount.
    ''' </summary>
    Sub HandleButtonsMe()
        With UcCarsForInvResequenceDG1.dgvSelect
            Dim iCounter As Integer           'this is the number of rows selected on grid

            btnFlip.Enabled = False
            btnUP.Enabled = False
            btnDown.Enabled = False

            ' The selection count is taken from the text box and converted implicitly from its
            ' text.
            Dim iTopScrollCount As Integer = txtSelCount.Text
            Select Case iTopScrollCount

                ' One selected row: Up is allowed unless that row is the first, and Down unless it
                ' is the last. A non-empty last cell marks a selected row.
                Case Is = 1
                    btnFlip.Enabled = False
                    UcCarsForInvResequenceDG1.CheckAllButtonDG1.Text = "Clear All Cars"
                    If .Item(.Columns.Count - 1, 0).Value <> "" Then
                        btnUP.Enabled = False
                    Else
                        btnUP.Enabled = True
                    End If
                    If .Item(.Columns.Count - 1, .Rows.Count - 1).Value <> "" Then
                        btnDown.Enabled = False
                    Else
                        btnDown.Enabled = True
                    End If


                ' Two or more rows: start with everything enabled, then scan for a gap. A
                ' non-contiguous selection disables all three buttons, since Flip and the
                ' Top/Bottom moves act on a single span.
                Case Is >= 2
                    btnUP.Enabled = True
                    btnDown.Enabled = True
                    btnFlip.Enabled = True
                    UcCarsForInvResequenceDG1.CheckAllButtonDG1.Text = "Clear All Cars"
                    Dim i As Integer
                    Dim iButtStart As Integer
                    Dim bHitSel As Boolean
                    Dim iStartLine As Integer
                    Dim iEndLine As Integer

                    For i = 0 To .Rows.Count - 1
                        If .Item(.Columns.Count - 1, i).Value <> "" = True Then
                            ' iButtStart holds the previous selected row, with 0 doubling as not
                            ' yet set.
                            If iButtStart = 0 Then
                                iButtStart = i
                            End If
                            If i = 0 Then
                                btnUP.Enabled = False
                            End If
                            If bHitSel = True And iEndLine = 0 Then
                                iEndLine = i
                            End If
                            If Not bHitSel Then
                                bHitSel = True
                                iStartLine = i
                            End If

                            ' Because 0 doubles as unset, a selection starting at row 0 has
                            ' iButtStart overwritten by the next selected row, so the gap test
                            ' below cannot see a gap. This check covers that case: with rows 0 and
                            ' 2 selected, iEndLine becomes 2 and all buttons are disabled.
                            If iStartLine = 0 And iEndLine > 1 Then
                                btnUP.Enabled = False
                                btnDown.Enabled = False
                                btnFlip.Enabled = False
                                Exit For
                            End If

                            ' Gap test: with rows 3 and 5 selected, 5 - 3 = 2 disables everything;
                            ' adjacent rows just advance iButtStart.
                            If i - iButtStart > 1 Then
                                btnUP.Enabled = False
                                btnDown.Enabled = False
                                btnFlip.Enabled = False
                                Exit For
                            Else
                                iButtStart = i
                            End If

                            ' Down is not allowed once the selection reaches the last grid row.
                            If iButtStart = .Rows.Count - 1 Then btnDown.Enabled = False
                        End If
                    Next
                ' No selection: nothing can move, and the check-all button offers to select every
                ' car.
                Case Is = 0
                    btnUP.Enabled = False
                    btnDown.Enabled = False
                    btnFlip.Enabled = False
                    UcCarsForInvResequenceDG1.CheckAllButtonDG1.Text = "Select All Cars"
            End Select
        End With
    End Sub

#End Region


    Private Sub SelectResequenceCarInventoryDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Prompts only when the close has a known reason and the form has an active control.
        ' Declining cancels the close before any state is cleared.
        If e.CloseReason <> CloseReason.None And sender.activecontrol Is Nothing = False Then
            If Not IsNothing(UndoResequenceHolder) Then
                If Not StandardMenuBackButton("Resequencing cars", Nothing) Then e.Cancel = True : Exit Sub
            End If
        End If
        ' The data objects and the undo stack are cleared only once the close is going ahead.
        dstDataWorking = Nothing
        dstDataDisplay = Nothing
        sqlAdptrWorking = Nothing
        clsmobileio = Nothing
        bTop = Nothing
        bBottom = Nothing
        UndoResequenceHolder = Nothing

        If Not Me.Disposing Then
            Me.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub SelectResequenceCarInventoryDG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sSelect As String = String.Empty
        Cursor.Current = Cursors.WaitCursor

        'setup titles of the page
        Me.Text = String.Format("{0} Resequence Cars", My.Settings.AppName)
        UcCarsForInvResequenceDG1.ucPanelTitle = "Select Cars to Resequence for Track " & mclsRCMBFunction.GetFromTrackID().ToString.Trim & ", Station " & mclsRCMBFunction.GetFromStationName.ToString.Trim

        'setup data to initialize
        sSelect = clsmobileio.RetrieveSQL_InvCars(mclsRCMBFunction.GetFromStationID().ToString.Trim, mclsRCMBFunction.GetFromTrackID().ToString.Trim)
        ' Track sequence leads the ordering and the equipment fields break ties, so the grid opens
        ' in track order.
        sSelect = sSelect + "  order by tracksequence, equipinit, equipnbr"

        ' The view gets a table and a sort only when the track has rows; the control is bound and
        ' loaded either way.
        If clsmobileio.SetupGenericDynamicDS(dstDataWorking, sqlAdptrWorking, sSelect, "Inventory") Then
            If dstDataWorking.Tables(0).Rows.Count > 0 Then
                dstDataDisplay.Table = dstDataWorking.Tables(0)
                ' Sorts on column index 1, the column every move handler rewrites; the moves
                ' write, and look up, values equal to view position plus one.
                dstDataDisplay.Sort = dstDataWorking.Tables(0).Columns(1).ToString
                Application.DoEvents()
            End If
            UcCarsForInvResequenceDG1.ucDataview = dstDataDisplay
            UcCarsForInvResequenceDG1.ucCarsForInvResequenceDG_Load(sender, e)
            ' The IO helper is needed only to build the dataset.
            clsmobileio = Nothing
        End If
        MultiFormAdjustment(Me)

        With UcCarsForInvResequenceDG1
            RedUNRows(.dgvSelect, "")
        End With

        ' When the form was reached by tracing a car, the traced car is located in the grid.
        Select Case mclsRCMBFunction.GetTraceandViewCarEventType()
            Case "TRACEINV"
                With UcCarsForInvResequenceDG1
                    FindTraced(.dgvSelect, .ParentHoldingTextBox)
                End With
        End Select
        Cursor.Current = Cursors.Default
    End Sub

#Region "Clicking Up and Down"

    ''' <summary>
    ''' Moves the selected rows up one place, or to the very top when the button text reads Top
    ''' after a held press.
    ''' </summary>
    Private Sub btnUP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUP.Click
        Dim iTestRow As Integer
        Dim iButtChecked As Integer
        Dim iRowCount As Integer
        Dim iCloseUP As Integer
        Dim iMovedCount As Integer

        With UcCarsForInvResequenceDG1.dgvSelect
            ' Remembered so the grid can be scrolled back near the same place after the reload.
            Dim iTopRow As Integer = UcCarsForInvResequenceDG1.dgvSelect.FirstDisplayedScrollingRowIndex
            Dim iButtCol As Integer = .Columns.Count - 1
            Dim iButtRow As Integer = .Rows.Count

            Cursor.Current = Cursors.WaitCursor
            dstDataWorking.AcceptChanges() ' Commit changes to dstWorkingCompare

            ' The hold timer sets this text; any text other than Up selects the move-to-top
            ' branch.
            If UCase(btnUP.Text) = "UP" Then
                Try
                    UpdateUndoArray()

                    'lets get the to loop to put the others on a good sequence again
                    For iTestRow = 0 To iButtRow - 1
                        ' Walking top-down, each selected row trades values with the row above,
                        ' which ends up below the whole block. With rows 3 and 4 selected, row 2
                        ' (value 3) gets 4 and row 3 gets 3. After the re-sort the displaced row
                        ' sits at index 3 and gets 5, and row 4 takes 4, giving 3, 4, 5.
                        If .Item(iButtCol, iTestRow).Value <> "" Then
                            dstDataDisplay.Item(iTestRow - 1).BeginEdit()
                            dstDataDisplay.Item(iTestRow).BeginEdit()
                            dstDataDisplay.Item(iTestRow - 1)(1) = iTestRow + 1
                            dstDataDisplay.Item(iTestRow)(1) = iTestRow
                            dstDataDisplay.Item(iTestRow).EndEdit()
                            dstDataDisplay.Item(iTestRow - 1).EndEdit()

                            ' If the row moved into lies above the visible area, scroll back nine
                            ' rows, clamped at 0 below.
                            If iTestRow - 1 < iTopRow Then iTopRow = iTopRow - 9
                        End If
                    Next

                    If iTopRow < 0 Then iTopRow = 0
                Catch ex As Exception

                End Try
            Else
                ' Top mode always scrolls the grid to the first row.
                iTopRow = 0

                Try

                    UpdateUndoArray()

                    'sets the checked row to the top of the page
                    For iTestRow = 0 To iButtRow - 1
                        ' Finds the first selected row and counts the consecutive selected rows
                        ' from it into iCloseUP; a selection on the last row counts as one.
                        If .Item(iButtCol, iTestRow).Value <> "" Then
                            iButtChecked = iTestRow
                            If iButtChecked = iButtRow - 1 Then
                                iCloseUP = 1
                                Exit For
                            Else
                                For iRowCount = iButtChecked To iButtRow - 1
                                    If .Item(iButtCol, iRowCount).Value <> "" = False Then
                                        Exit For
                                    Else
                                        iCloseUP = iCloseUP + 1
                                    End If
                                Next
                            End If
                            Exit For
                        End If
                    Next
                    ' Park every row above the block by giving it 999001 onward, which sorts it
                    ' after all others; iMovedCount counts them. Example: six rows with rows 2 and
                    ' 3 selected, so values 1 and 2 become 999001 and 999002.
                    For iTestRow = 0 To iButtRow - 1
                        If iTestRow < iButtChecked Then
                            For iRowCount = 0 To iButtRow - 1
                                If CInt(dstDataDisplay.Item(iRowCount).Item(1).ToString) = iTestRow + 1 Then


                                    dstDataDisplay.Item(iRowCount).BeginEdit()
                                    dstDataDisplay.Item(iRowCount)(1) = iTestRow + 999001
                                    dstDataDisplay.Item(iRowCount).EndEdit()
                                    iMovedCount = iMovedCount + 1

                                    Exit For
                                End If
                            Next
                        End If
                    Next
                    'SETTING UP OTHER ROWS
                    For iTestRow = 0 To iCloseUP - 1
                        ' After the re-sort the block occupies the first iCloseUP positions, so it
                        ' takes values 1 to iCloseUP; in the example, the rows valued 3 and 4
                        ' become 1 and 2.
                        dstDataDisplay.Item(iTestRow).BeginEdit()
                        dstDataDisplay.Item(iTestRow)(1) = iTestRow + 1
                        dstDataDisplay.Item(iTestRow).EndEdit()
                    Next
                    'SETTING UP CHECKED ROWS
                    For iTestRow = iButtRow - iMovedCount To iButtRow - 1
                        ' The parked rows sit at the tail. Removing the offset and adding the
                        ' block size places them right after the block: 999001 becomes 1 + 2 = 3
                        ' and 999002 becomes 4. Ascending order works because each restored row
                        ' sorts ahead of the remaining parked ones, leaving their indices
                        ' unchanged.
                        dstDataDisplay.Item(iTestRow).BeginEdit()
                        dstDataDisplay.Item(iTestRow)(1) = CInt(dstDataDisplay.Item(iTestRow).Item(1).ToString) - 999000 + iCloseUP
                        dstDataDisplay.Item(iTestRow).EndEdit()
                    Next
                Catch ex As Exception

                End Try
            End If

            dstDataWorking.AcceptChanges()
            ' Puts the button back into normal mode before the shared refresh.
            btnUP.Text = "Up"
            ButtonClickedHandling(iTopRow, sender, e)
        End With
    End Sub

    ''' <summary>
    ''' Shared tail of every move: stops the hold timer, rebinds the edited view so the grid shows
    ''' the new order, enables Undo and Apply, recomputes the move buttons and restores the scroll
    ''' position.
    ''' </summary>
    Private Sub ButtonClickedHandling(ByVal iTopRow As Integer, ByVal sender As Object, ByVal e As System.EventArgs)
        tUpDown.Enabled = False
        UcCarsForInvResequenceDG1.ucDataview = dstDataDisplay
        UcCarsForInvResequenceDG1.ucCarsForInvResequenceDG_Load(sender, e)
        btnUndo.Enabled = True
        btnApply.Enabled = True
        HandleButtonsMe()

        'reseting the toprow
        ScrollGridTo(UcCarsForInvResequenceDG1.dgvSelect, iTopRow)

        ShowHideGridBtns_FormLevel(UcCarsForInvResequenceDG1)

        Cursor.Current = Cursors.Default
    End Sub

#End Region

    ''' <summary>
    ''' Packs the current grid order into maRCMBDataHold and shows the confirmation form. The
    ''' internal event type is set to RESEQUENCEINVUPDATE before showing that form and put back
    ''' afterwards.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor

        dstDataWorking.AcceptChanges() ' Commit changes to dstWorkingCompare
        ' Cleared so Load_MultiDimArray_FromResequence starts a fresh single-entry array.
        maRCMBDataHold = Nothing
        Dim frmConfirm As Confirmation
        Dim sInternalType As String = mclsRCMBFunction.GetInternalEventType.ToString.Trim

        Load_MultiDimArray_FromResequence()

        frmConfirm = New Confirmation
        mclsRCMBFunction.SetPathTitle(String.Format("{0} Resequence Confirmation", My.Settings.AppName))
        mclsRCMBFunction.SetInternalEventType("RESEQUENCEINVUPDATE")

        Cursor.Current = Cursors.Default
        ShowNext(frmConfirm, Me)
        Me.Show()
        Me.Activate()
        frmConfirm = Nothing

        mclsRCMBFunction.SetInternalEventType(sInternalType)

        With UcCarsForInvResequenceDG1
            RecheckSelectedRows(.dgvSelect)
        End With
    End Sub

    ''' <summary>
    ''' Mirror of Up: moves the selected rows down one place, or to the very bottom in Bottom mode.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim iTestRow As Integer
        Dim iStartRow As Integer
        Dim iRowCount As Integer
        Dim iEndRow As Integer
        Dim iRowMovedDown As Integer
        Dim iBCId As Integer
        Dim iBCRow As Integer
        Dim iInvID As Integer
        Dim iTCID As Integer
        Dim iTCIRow As Integer
        Dim iTCSWID As Integer
        Dim iTCSWRow As Integer
        Dim iDCSGID As Integer
        Dim iDCSGRow As Integer
        Dim iTopRow As Integer

        With UcCarsForInvResequenceDG1.dgvSelect
            iTopRow = .FirstDisplayedScrollingRowIndex

            Dim iButtCol As Integer = .Columns.Count - 1
            Dim iButtRow As Integer = .Rows.Count

            Cursor.Current = Cursors.WaitCursor

            dstDataWorking.AcceptChanges() 'Commit changes to dstWorkingCompare

            If UCase(btnDown.Text) = "DOWN" Then
                Try
                    UpdateUndoArray()

                    ' Walking bottom-up, each selected row trades values with the row below, so a
                    ' contiguous block moves down as one and the displaced row ends above it. With
                    ' row 4 selected, row 5 (value 6) gets 5 and row 4 gets 6.
                    For iTestRow = iButtRow - 1 To 0 Step -1
                        If .Item(iButtCol, iTestRow).Value <> "" Then
                            dstDataDisplay.Item(iTestRow + 1).BeginEdit()
                            dstDataDisplay.Item(iTestRow).BeginEdit()
                            dstDataDisplay.Item(iTestRow + 1)(1) = iTestRow + 1
                            dstDataDisplay.Item(iTestRow)(1) = iTestRow + 2
                            dstDataDisplay.Item(iTestRow).EndEdit()
                            dstDataDisplay.Item(iTestRow + 1).EndEdit()
                            ' If the row's new 1-based position runs past the visible window of
                            ' GridDisplayCount rows, scroll so that row's old index is at the top.
                            If CInt(iTestRow + 2) > CInt(iTopRow) + My.Settings.GridDisplayCount Then
                                iTopRow = iTestRow
                            End If
                        End If
                    Next
                    If iTopRow < 0 Then iTopRow = 0
                Catch ex As Exception

                End Try
            Else
                Try
                    UpdateUndoArray()

                    ' Finds the first selected row and the end of its contiguous run; a run
                    ' reaching the grid end leaves iEndRow at the last row.
                    For iTestRow = 0 To iButtRow - 1
                        If .Item(iButtCol, iTestRow).Value <> "" Then
                            iStartRow = iTestRow
                            iEndRow = iButtRow - 1
                            For iRowCount = iStartRow To iButtRow - 1
                                If .Item(iButtCol, iRowCount).Value = "" = True Then
                                    iEndRow = iRowCount - 1
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                    If iEndRow <> 0 Then
                        iRowMovedDown = (iEndRow - iStartRow) + 1
                    Else
                        iRowMovedDown = 1
                    End If
                    iBCId = iButtRow
                    ' Park the block at the tail with values past 999000 that keep its order.
                    ' Editing from iEndRow upward works because moving a row to the tail shifts
                    ' only the rows after it. Example: six rows with rows 1 and 2 selected, so row
                    ' 2 gets 999000 + 2 + 4 = 999006, row 1 gets 999005, and iTCID ends at 2.
                    For iBCRow = iEndRow To iStartRow Step -1
                        dstDataDisplay.Item(iBCRow).BeginEdit()
                        dstDataDisplay.Item(iBCRow)(1) = 999000 + iBCRow + (iBCId - iEndRow)
                        dstDataDisplay.Item(iBCRow).EndEdit()
                        iTCID = iTCID + 1
                    Next

                    ' The rows that were below the block have moved up into iStartRow onward, so
                    ' they are renumbered by position; in the example, positions 1 to 3 take 2, 3
                    ' and 4.
                    For iInvID = iStartRow To iBCId - 1 - iTCID
                        dstDataDisplay.Item(iInvID).BeginEdit()
                        dstDataDisplay.Item(iInvID)(1) = iInvID + 1
                        dstDataDisplay.Item(iInvID).EndEdit()
                    Next

                    ' The last iTCID positions hold the parked block; removing the offset gives 5
                    ' and 6, placing the block at the bottom in its original order.
                    For iTCIRow = iBCId - iTCID To iBCId - 1
                        dstDataDisplay.Item(iTCIRow).BeginEdit()
                        dstDataDisplay.Item(iTCIRow)(1) = CInt(dstDataDisplay.Item(iTCIRow).Item(1).ToString) - 999000
                        dstDataDisplay.Item(iTCIRow).EndEdit()
                    Next
                    ' Bottom mode scrolls to the last row.
                    iTopRow = UcCarsForInvResequenceDG1.dgvSelect.Rows.Count - 1
                Catch ex As Exception

                End Try
            End If

            dstDataWorking.AcceptChanges()
            btnDown.Text = "Down"
            ButtonClickedHandling(iTopRow, sender, e)
        End With
    End Sub

    ''' <summary>
    ''' Reverses the span from the first to the last selected row by swapping column 1 values from
    ''' the outside in.
    ''' </summary>
    Private Sub btnFlip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFlip.Click
        Dim bFirstLine As Boolean
        Dim iFirstLine As Integer
        Dim iSecondLine As Integer
        Dim iLastLine As Integer
        Dim iFirstSwap As Integer
        Dim iiidcnt As Integer
        Dim iRowCount As Integer
        Dim iSavey As String
        Dim iSecondSavey As String
        Dim iLastrow As Integer
        Dim iLastSecondRow As Integer
        Dim iTopRow As Integer

        With UcCarsForInvResequenceDG1.dgvSelect
            iTopRow = .FirstDisplayedScrollingRowIndex
            Dim iButtCol As Integer = .Columns.Count - 1
            Dim iButtRow As Integer = .RowCount

            Cursor.Current = Cursors.WaitCursor

            dstDataWorking.AcceptChanges() ' Commit changes to dstWorkingCompare

            Try
                UpdateUndoArray()

                'lets get the to loop to put the others on a good sequence again
                For iRowCount = 0 To iButtRow - 1
                    ' Records the first selected row, and in iLastrow the last one.
                    If .Item(iButtCol, iRowCount).Value <> "" Then
                        If bFirstLine = False Then
                            iFirstLine = iRowCount
                            iSecondLine = iFirstLine + 1
                            bFirstLine = True
                        Else
                            iLastrow = iRowCount
                            iLastSecondRow = iLastrow + 1
                        End If
                    End If
                Next

                iLastLine = iLastrow
                iFirstSwap = iFirstLine
                iSavey = ""
                iSecondSavey = ""
                ' Example: rows 2 to 5 with values 3 to 6 become 6, 5, 4, 3. With an odd span the
                ' middle row is swapped with itself before the indices cross.
                Do While iLastLine >= iFirstSwap
                    If iLastLine < iFirstSwap Then Exit Do
                    dstDataDisplay.Item(iLastLine).BeginEdit()
                    dstDataDisplay.Item(iFirstSwap).BeginEdit()
                    iSavey = CStr(CInt(dstDataDisplay.Item(iLastLine)(1)))
                    iSecondSavey = CStr(CInt(dstDataDisplay.Item(iFirstSwap)(1)))
                    dstDataDisplay.Item(iFirstSwap)(1) = iSavey
                    dstDataDisplay.Item(iLastLine)(1) = iSecondSavey
                    dstDataDisplay.Item(iFirstSwap).EndEdit()
                    dstDataDisplay.Item(iLastLine).EndEdit()
                    dstDataWorking.AcceptChanges()

                    iLastLine = iLastLine - 1
                    iFirstSwap = iFirstSwap + 1
                Loop
                dstDataWorking.AcceptChanges()
            Catch ex As Exception

            End Try

            ButtonClickedHandling(iTopRow, sender, e)
        End With
    End Sub

#Region "TicToc Section"

    ''' <summary>
    ''' Holding Up starts the timer; if it ticks before release, the button switches to Top.
    ''' </summary>
    Private Sub btnUP_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseDown
        bTop = True
        tUpDown.Enabled = True
    End Sub

    ''' <summary>
    ''' Release puts the button back into Up mode with its single-arrow image.
    ''' </summary>
    Private Sub btnUP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUP.MouseUp
        bTop = False
        btnUP.Text = "Up"
        btnUP.Image = My.Resources.up_arrow
    End Sub

    ''' <summary>
    ''' Switches whichever button is held to its Top or Bottom text and double-arrow image, which
    ''' the click handlers treat as a jump to the end, then stops itself so this happens once per
    ''' press.
    ''' </summary>
    Private Sub tUpDown_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tUpDown.Tick
        If bTop = True Then
            btnUP.Text = "Top"
            btnUP.Image = My.Resources.dblup_arrow
        End If
        If bBottom = True Then
            btnDown.Text = "Bottom"
            btnDown.Image = My.Resources.dbldown_arrow
        End If
        tUpDown.Enabled = False
    End Sub

    ''' <summary>
    ''' Holding Down starts the same timer for Bottom mode.
    ''' </summary>
    Private Sub btnDown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseDown
        bBottom = True
        tUpDown.Enabled = True
    End Sub

    Private Sub btnDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp
        bBottom = False
        btnDown.Text = "Down"
        btnDown.Image = My.Resources.down_arrow
    End Sub

#End Region

#Region "Array handling"

    ''' <summary>
    ''' Builds the single confirmation record: first the header fields from mclsRCMBFunction, then,
    ''' for each grid row in display order, grid column 1 as staDataID and the second-to-last column
    ''' as staDataLine.
    ''' </summary>
    Private Sub Load_MultiDimArray_FromResequence()
        With UcCarsForInvResequenceDG1.dgvSelect

            Dim iCheckCount As Integer

            Try
                ReDim maRCMBDataHold(0)
                ' iCheckCount is still 0 here, so this addresses the only element.
                With maRCMBDataHold(maRCMBDataHold.GetUpperBound(iCheckCount))

                    .stsFunctionType = CInt(mclsRCMBFunction.GetFunctionType)
                    .stsEventType = mclsRCMBFunction.GetEventType
                    .stsInternalEventType = mclsRCMBFunction.GetInternalEventType
                    .stsInternalEventDescription = mclsRCMBFunction.GetInternalEventDescription
                    .stsPathDescription = mclsRCMBFunction.GetPathDescription
                    .stsPathTitle = mclsRCMBFunction.GetPathTitle
                    .stsFromStation = mclsRCMBFunction.GetFromStationID.ToString.Trim
                    .stsFromStationName = mclsRCMBFunction.GetFromStationName.ToString.Trim
                    .stsFromTrack = mclsRCMBFunction.GetFromTrackID.ToString.Trim
                    .stsFromTrackName = mclsRCMBFunction.GetFromTrackName.ToString.Trim
                    .stsLocation = mclsRCMBFunction.GetLocation.ToString.Trim
                End With

                    For iCheckCount = 0 To .Rows.Count - 1
                        ' Each row grows both per-row arrays by one and keeps the earlier entries,
                        ' so both end with one entry per grid row.
                        ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(0)).staDataID(iCheckCount)
                        ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(0)).staDataLine(iCheckCount)
                        maRCMBDataHold(0).staDataID(iCheckCount) = .Item(1, iCheckCount).Value.ToString
                        maRCMBDataHold(0).staDataLine(iCheckCount) = .Item(.Columns.Count - 2, iCheckCount).Value.ToString
                    Next

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Appends one snapshot entry per grid row, in view order, before a move edits anything. The
    ''' first entry creates the array at index 0, and each later entry grows it by one.
    ''' </summary>
    Private Sub UpdateUndoArray()
        Dim iRowCount As Integer

        With UcCarsForInvResequenceDG1.dgvSelect
            Dim iCheckCol As Integer = .Columns.Count - 1
            Dim iCheckRow As Integer
            iCheckRow = .RowCount

            Try
                For iRowCount = 0 To iCheckRow - 1
                    If Not IsNothing(UndoResequenceHolder) Then
                        ReDim Preserve UndoResequenceHolder(UndoResequenceHolder.GetUpperBound(0) + 1)
                    Else
                        ReDim Preserve UndoResequenceHolder(iRowCount)
                    End If
                    With UndoResequenceHolder(UndoResequenceHolder.GetUpperBound(0))
                        ' Values are stored as strings; undo matches rows on inventoryid and
                        ' restores tracksequence.
                        .inventoryid = dstDataDisplay.Item(iRowCount)(0).ToString
                        .tracksequence = dstDataDisplay.Item(iRowCount)(1).ToString
                        .equipinit = dstDataDisplay.Item(iRowCount)(2).ToString
                        .equipnbr = dstDataDisplay.Item(iRowCount)(3).ToString
                    End With
                Next
            Catch ex As Exception

            End Try
        End With
    End Sub

    ''' <summary>
    ''' Pops the most recent snapshot, which is the last row-count entries of UndoResequenceHolder.
    ''' </summary>
    Private Sub UpdateDataFromArray(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim iInv As Integer
        Dim iNewUndoId As Integer
        Dim iTestRow As Integer

        Try
            If IsNothing(UndoResequenceHolder) = False Then
                ' Index of the first entry of the last snapshot: with 6 rows and two snapshots
                ' (upper bound 11), 11 - 5 = 6.
                iNewUndoId = (UndoResequenceHolder.GetUpperBound(0)) - (dstDataDisplay.Table.Rows.Count - 1)
            Else
                Exit Sub
            End If

            For iInv = iNewUndoId To UndoResequenceHolder.GetUpperBound(0)
                For iTestRow = 0 To dstDataDisplay.Table.Rows.Count
                    ' Matches each snapshot entry to its row by inventory id, restores the saved
                    ' sequence and blanks the table's last column.
                    If dstDataDisplay.Item(iTestRow)(0).ToString = UndoResequenceHolder(iInv).inventoryid Then
                        dstDataDisplay.Item(iTestRow).BeginEdit()
                        dstDataDisplay.Item(iTestRow)(1) = UndoResequenceHolder(iInv).tracksequence
                        dstDataDisplay.Item(iTestRow)(dstDataDisplay.Table.Columns.Count - 1) = ""
                        dstDataDisplay.Item(iTestRow).EndEdit()
                        Exit For
                    End If
                Next
            Next

            ' Shrinks the stack by one snapshot. Removing the only snapshot sets it to Nothing,
            ' which disables Undo and Apply and stops the leave prompts.
            If iNewUndoId = 0 Then
                UndoResequenceHolder = Nothing
            Else
                ReDim Preserve UndoResequenceHolder(iNewUndoId - 1)
            End If
            dstDataWorking.AcceptChanges()
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Restores the previous snapshot, reloads the grid from the view and scrolls to the top. The
    ''' move buttons stay disabled until the selection count changes.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Cursor.Current = Cursors.WaitCursor

        UpdateDataFromArray(sender, e)

        UcCarsForInvResequenceDG1.ucDataview = dstDataDisplay
        UcCarsForInvResequenceDG1.ucCarsForInvResequenceDG_Load(sender, e)

        ScrollGridTo(UcCarsForInvResequenceDG1.dgvSelect, 0)

        btnUP.Enabled = False
        btnDown.Enabled = False
        btnFlip.Enabled = False
        If IsNothing(UndoResequenceHolder) Then
            btnUndo.Enabled = False
            btnApply.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same unapplied-moves prompt as Back, before returning to the parent menu.
    ''' </summary>
    Private Sub MenuButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        If Not IsNothing(UndoResequenceHolder) Then
            If Not StandardMenuBackButton("Resequencing cars", Nothing) Then Exit Sub
        End If
        ClosetoParentMenu(True)
    End Sub

    ''' <summary>
    ''' Wraps an SQL expression so it is converted to nvarchar and trimmed on both sides; for
    ''' example, col becomes ltrim(rtrim(Convert(nvarchar, col))).
    ''' </summary>
    Private Function SetNVC(ByVal sStr As String) As String
        Dim sNew As String
        sNew = "ltrim(rtrim(Convert(nvarchar, " & sStr & ")))"
        Return sNew
    End Function

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
