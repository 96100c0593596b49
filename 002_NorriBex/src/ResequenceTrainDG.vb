Option Explicit On
Imports System.Data.SqlServerCe

Public Class ResequenceTrainDG


#Region "Class level declarations"

    ' Class level declarations
    Dim dstDataWorking As DataSet = New DataSet             ' Working dataset, DataAdapters, DataTables, etc
    Dim dstDataDisplay As DataView = New DataView           ' Data Display on form1 for selecting tanks
    Dim sqlAdptrWorking As SqlCeDataAdapter                 ' Selected Cars DataAdapter
    Dim sqlAdptrHolding As SqlCeDataAdapter
    Private clsmobileio As MobileIO = New MobileIO(My.Settings.DBConn)
    Dim bTop As Boolean, bBottom As Boolean     ' Implement buttons whereby a click every second clicks

    ''' <summary>
    ''' One row of an undo snapshot; UpdateUndoArray fills every field but iUndoID.
    ''' </summary>
    Structure ResequenceArrayStruct
        Dim iUndoID As Long         'covers colUndoID
        Dim inHeaderid As Object 'covers colTrainHeaderID
        Dim trainsequence As Object
        Dim equipinit As Object 'colEquipInit
        Dim equipnbr As Object 'covers colEquipNbr
    End Structure

    ''' <summary>
    ''' Nothing means there are no moves to undo, and that also suppresses the leave prompts on
    ''' Menu, Back and closing.
    ''' </summary>
    Dim UndoResequenceHolder() As ResequenceArrayStruct


#End Region

#Region "Form Closing & Loading & Buttons"
    Private Sub MenuButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ' Asks for confirmation only while a move is on the undo stack.
        If Not IsNothing(UndoResequenceHolder) Then
            If Not StandardMenuBackButton("Resequencing cars", Nothing) Then Exit Sub
        End If

        My.Settings.ParentMenu = "TrainMenu"
        ClosetoParentMenu(True)
    End Sub

    Private Sub txtSelCount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        ' Handling class level txtSelcount
        ' Handling buttons here
        HandleButtonsMe()

    End Sub

    Public Sub HandleButtonsMe()

        Dim dgvWorking As DataGridView = Me.UcCarsTrainReseqDG1.dgvSelect
        Dim i As Integer, iiSelectStart As Integer
        Dim iSelectCount As Integer, bStartSelect As Boolean
        Dim iSelectEnd As Integer, iSelectUp As Integer
        btnFlip.Enabled = False
        btnUp.Enabled = False
        btnDown.Enabled = False
        ' Logic for enabling and disabling buttons
        Dim icount As Integer = CInt(Me.txtSelCount.Text)     ' Get icount once
        If icount = 1 Then ' One and only one tank selected
            btnFlip.Enabled = False   ' Can't flip only one
            UcCarsTrainReseqDG1.CheckAllButtonDG1.Text = "Clear All Cars"
            ' The last grid column is the checked marker; an empty string means unchecked.
            If dgvWorking.Item(dgvWorking.Columns.Count - 1, 0).Value <> "" Then ' First row checked
                btnUp.Enabled = False
            Else
                btnUp.Enabled = True
            End If

            If dgvWorking.Item(dgvWorking.Columns.Count - 1, dgvWorking.Rows.Count - 1).Value <> "" Then ' Last row checked
                btnDown.Enabled = False
            Else
                btnDown.Enabled = True
            End If

        ElseIf icount >= 2 Then ' Two or more cars selected
            btnUp.Enabled = True    ' Enable buttons
            btnDown.Enabled = True
            btnFlip.Enabled = True
            UcCarsTrainReseqDG1.CheckAllButtonDG1.Text = "Clear All Cars"


            ' Loop through and check
            ' for non-contiguous selection
            For i = 0 To dgvWorking.Rows.Count - 1
                If dgvWorking.Item(dgvWorking.Columns.Count - 1, i).Value <> "" = True Then
                    If iiSelectStart = 0 Then iiSelectStart = i
                    If i = 0 Then btnUp.Enabled = False
                    If bStartSelect = True And iSelectEnd = 0 Then iSelectEnd = i
                    If bStartSelect = False Then
                        bStartSelect = True : iSelectUp = i
                    End If
                    ' iiSelectStart = 0 also means "not set yet", so a gap after a checked row 0
                    ' is missed by the check below; this test catches it.
                    If iSelectUp = 0 And iSelectEnd > 1 Then
                        btnUp.Enabled = False : btnDown.Enabled = False
                        btnFlip.Enabled = False : Exit For
                    End If

                    ' A gap between checked rows disables all three moves, because Up, Down and
                    ' Flip only handle one contiguous block.
                    If i - iiSelectStart > 1 Then
                        btnUp.Enabled = False : btnDown.Enabled = False
                        btnFlip.Enabled = False : Exit For
                    End If
                    iiSelectStart = i
                    If iiSelectStart = dgvWorking.Rows.Count - 1 Then
                        btnDown.Enabled = False
                    End If
                End If

            Next

        ElseIf icount = 0 Then  ' Nothing selected disallow sort buttons
            btnUp.Enabled = False
            btnDown.Enabled = False
            btnFlip.Enabled = False
            UcCarsTrainReseqDG1.CheckAllButtonDG1.Text = "Select All Cars"
        End If
        dgvWorking = Nothing
    End Sub

    Private Sub ResequenceTrainDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If e.CloseReason <> CloseReason.None And sender.activecontrol IsNot Nothing Then ' Give the user a chance to get out...via X or exit button and bypass done button
            ' Cancelling here keeps the form open with its moves intact.
            If Not IsNothing(UndoResequenceHolder) Then
                If Not StandardMenuBackButton("Resequencing cars", Nothing) Then e.Cancel = True : Exit Sub
            End If
        End If
        dstDataWorking = Nothing
        dstDataDisplay = Nothing
        sqlAdptrWorking = Nothing
        clsmobileio = Nothing
        bTop = False : bBottom = False
        UndoResequenceHolder = Nothing
        If Me.Disposing = False Then
            Me.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub ResequenceTrainDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sSQL As String = String.Empty ' To extract SQL statements

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.Text = String.Format("{0} Resequence Train", My.Settings.AppName)

        Select Case mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
            Case "RESEQUENCE TRAIN"
                UcCarsTrainReseqDG1.ucPanelTitle = "Select Cars From " & mclsRCMBFunction.GetTrainID.ToString.Trim.ToUpper & " at Station " & mclsRCMBFunction.GetoriginStationName.ToString.Trim.ToUpper & " to Resequence "
        End Select

        '      Initial loading of dataset & tables
        ' build sSQL coming from locoinputdb
        sSQL = "select trainsequence as seqID,trainsequence as seqNo, equipinit, equipnbr, "
        sSQL += " loadempty, cartype,  blockto + ' ' +  blocktoaddr as blockto, switchto + ' ' + switchtoaddr as switchto, "
        sSQL += " substring(stccdesc, 1, 12) as stccdesc,  UNNAnbr, "
        ' create a column of text
        sSQL += " " & " Space(5 - len(" & SetNVC("trainsequence") & "))" & "  + " & SetNVC("trainsequence")
        sSQL += " + " & "' ' +  "
        sSQL += " " & "case when equipinit is null or equipinit = " & "''" & " then  space(4) else "
        sSQL += " " & SetNVC("equipinit") & " + space(4-len(" & SetNVC("equipinit") & ")) end  "
        sSQL += " + " & "' ' +  "
        sSQL += " " & "case when equipnbr is null or equipnbr = " & "''" & " then  space(6) else "
        sSQL += " " & " Space(6-len(" & SetNVC("equipnbr") & ")) + " & SetNVC("equipnbr") & "  end  "
        sSQL += " +  " & "' ' +  "
        sSQL += " " & "case when loadempty is null or loadempty = " & "''" & " then  space(3) else "
        sSQL += " " & SetNVC("loadempty") & " + Space(3-len(" & SetNVC("loadempty") & ")) end  "
        sSQL += " +  "
        sSQL += " " & "case when cartype is null or cartype = " & "''" & " then  space(4) else "
        sSQL += " " & SetNVC("cartype") & " + space(4-len(" & SetNVC("cartype") & ")) end  "
        sSQL += " +  "
        sSQL += " " & "case when stccdesc is null or stccdesc = " & "''" & " then  space(13) else "
        sSQL += " " & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & " "
        sSQL += " + space(13-len(" & SetNVC("substring(" & SetNVC("stccdesc") & ", 1, 12)") & ")) end  "
        sSQL += " +  "
        sSQL += " " & "case when UNNANbr is null or UNNANbr = " & "''" & " then space(8) else "
        sSQL += " " & SetNVC("UNNANbr") & " + space(8-len(" & SetNVC("UNNANbr") & ")) end  "
        sSQL += " as confirmation ,"
        ' Every row starts unchecked.
        sSQL += " " & "'' as checked "


        sSQL += " from traindetail where headerid = " & mclsRCMBFunction.GetTrainHeaderID() & ""

        sSQL += "  order by trainsequence, equipinit, equipnbr"

        If clsmobileio.SetupGenericDynamicDS(dstDataWorking, sqlAdptrWorking, sSQL, "TrainDetails") = True Then
            If dstDataWorking.Tables(0).Rows.Count > 0 Then
                dstDataDisplay.Table = dstDataWorking.Tables(0)
                ' Sorting on seqNo means every seqNo edit reorders the view, and the move routines
                ' rely on this ordering.
                dstDataDisplay.Sort = dstDataWorking.Tables(0).Columns(1).ToString
                Application.DoEvents()
            End If

            Me.UcCarsTrainReseqDG1.ucDataview = dstDataDisplay

            Me.UcCarsTrainReseqDG1.UCCarsTrainReseqDG_Load(sender, e)
            clsmobileio = Nothing
        End If
        MultiFormAdjustment(Me)
        RedUNRows(Me.UcCarsTrainReseqDG1.dgvSelect, "")
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Function SetNVC(ByVal sStr As String) As String
        ' Added to handle mclsSQL translation
        ' Typically used
        ' ltrim(rtrim(Convert(nvarchar, <column name))) Added
        ' e.g. sSQL += "ltrim(rtrim(Convert(nvarchar, substring(stccdesc, 1, 12))))"
        Dim sString As String
        ' Trimming after the conversion makes len() the visible length, which the padding
        ' arithmetic depends on.
        sString = "ltrim(rtrim(Convert(nvarchar, " & sStr & ")))"
        SetNVC = sString
        Return SetNVC
    End Function

#End Region

#Region "Button up and down Clickes"

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' Move the row up one if checked
        ' Supply the sequence number of the row down below checked one by -1
        ' If more than one is checked row will not move if at start (row 0)
        ' hold the dataview state: holds the top row before sorting
        ' so it can be reselected after the sort
        '''''''  This variable is not used where the use starts at dgvSelect(0, 0)
        '''''''  I would want them to remain at the row exposed
        Dim i As Integer, j As Integer, k As Integer, I1 As Integer, I2 As Integer
        Dim iTopVisible As Integer
        With Me.UcCarsTrainReseqDG1.dgvSelect
            iTopVisible = Me.UcCarsTrainReseqDG1.dgvSelect.FirstDisplayedScrollingRowIndex
            Dim irows As Integer, iColumns As Integer

            iColumns = .Columns.Count - 1
            irows = .Rows.Count
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            dstDataWorking.AcceptChanges()
            If UCase(btnUp.Text) = "UP" Then
                Try
                    UpdateUndoArray()

                    ' Up mode assumes seqNo equals view position + 1, so row i - 1 takes i + 1 and
                    ' row i takes i; the view is sorted on seqNo, so each EndEdit reorders it at
                    ' once. Walking from the top moves a checked block up as a unit, each checked
                    ' row swapping with the unchecked row pushed down to sit just above it.
                    For i = 0 To irows - 1
                        If .Item(iColumns, i).Value <> "" Then
                            dstDataDisplay(i - 1).BeginEdit()
                            dstDataDisplay(i).BeginEdit()
                            dstDataDisplay(i - 1).Item(1) = i + 1
                            dstDataDisplay(i).Item(1) = i
                            dstDataDisplay(i).EndEdit()
                            dstDataDisplay(i - 1).EndEdit()
                            If i - 1 < iTopVisible Then
                                iTopVisible -= 9
                            End If
                        End If
                    Next i
                    If iTopVisible < 0 Then
                        iTopVisible = 0
                    End If
                    GoTo bypassAll
                Catch ex As Exception
                    GoTo bypassAll
                Finally

                End Try

            Else
                iTopVisible = 0
            End If
            ' if selected item was on top (row 0) and not first selected then move rows below up
            Try
                UpdateUndoArray()
                ' Finds the first checked row I2 and the length J of the checked run that starts
                ' there; only that run goes to the top.
                For i = 0 To irows - 1
                    If .Item(iColumns, i).Value <> "" Then
                        I2 = i
                        If I2 = irows - 1 Then
                            J = 1 : Exit For
                        End If
                        For k = I2 To irows - 1
                            If .Item(iColumns, k).Value = "" Then
                                Exit For
                            End If
                            J += 1
                        Next k
                        Exit For
                    End If
                Next i

                ' Worked example, 10 cars with seq 4 and 5 checked: seq 1 to 3 park as 999001 to
                ' 999003, the checked cars become 1 and 2, the parked rows return as 3 to 5
                ' (999001 - 999000 + 2), and cars 6 to 10 keep their numbers.
                For i = 0 To irows - 1

                    If i < I2 Then
                        For k = 0 To irows - 1

                            If CInt(dstDataDisplay(k).Item(1).ToString) = i + 1 Then
                                dstDataDisplay(k).BeginEdit()
                                ' Parks each row above the selection at 999001 upward, so the
                                ' sorted view moves it behind every real sequence number; this
                                ' holds only while the train has fewer than 999000 cars.
                                dstDataDisplay(k).Item(1) = i + 999001
                                dstDataDisplay(k).EndEdit()
                                I1 += 1 ' I1 counts the moved rows
                                Exit For
                            End If
                        Next k

                    End If

                Next i

                ' After parking, the checked run sits at view positions 0 to J - 1 and takes
                ' sequences 1 to J.
                For i = 0 To J - 1
                    dstDataDisplay(i).BeginEdit()
                    dstDataDisplay(i).Item(1) = i + 1
                    dstDataDisplay(i).EndEdit()
                Next i

                ' The last I1 view rows are the parked ones; removing the offset and adding J
                ' places them straight after the moved block.
                For i = irows - I1 To irows - 1

                    dstDataDisplay(i).BeginEdit()


                    dstDataDisplay(i).Item(1) = CInt(dstDataDisplay(i).Item(1).ToString) - 999000 + J
                    dstDataDisplay(i).EndEdit()
                Next
            Catch ex As Exception
                GoTo bypassAll
            Finally
            End Try
bypassAll:
            dstDataWorking.AcceptChanges()
        End With

        btnUp.Text = "Up"
        ButtonClickedHandling(iTopVisible, sender, e)
    End Sub

    Private Sub ButtonClickedHandling(ByVal iTopRow As Integer, ByVal sender As Object, ByVal e As System.EventArgs)
        ' Stops the hold timer so a late tick cannot switch a button to Top or Bottom after the
        ' move.
        tUpDown.Enabled = False
        Me.UcCarsTrainReseqDG1.ucDataview = dstDataDisplay
        Me.UcCarsTrainReseqDG1.UCCarsTrainReseqDG_Load(sender, e)
        btnUndo.Enabled = True : btnApply.Enabled = True
        HandleButtonsMe()
        ' Restores the scroll position worked out by the move, which must be a valid row index.
        ScrollGridTo(Me.UcCarsTrainReseqDG1.dgvSelect, iTopRow)
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub UpdateUndoArray()
        ' prior to Moving rows store the data in an array for use with undo
        Dim I As Integer, irows As Integer, iColumns As Integer, i1 As Integer
        iColumns = Me.UcCarsTrainReseqDG1.dgvSelect.Columns.Count - 1
        irows = Me.UcCarsTrainReseqDG1.dgvSelect.Rows.Count

        Try
            For I = 0 To irows - 1
                ' Each move appends a full snapshot of every row to the end of the array, so it
                ' grows by the row count per move and acts as a stack. i1 is never assigned, so
                ' GetUpperBound reads dimension 0.
                If IsNothing(UndoResequenceHolder) = False Then ' Creating a new dimension
                    ReDim Preserve UndoResequenceHolder(UndoResequenceHolder.GetUpperBound(i1) + 1)
                Else
                    ReDim Preserve UndoResequenceHolder(I)
                End If
                ' Storing related columns
                With UndoResequenceHolder(UndoResequenceHolder.GetUpperBound(i1))
                    ' inHeaderid holds column 0 (seqID), the load-time sequence that no move
                    ' changes; UpdateDataFromArray matches rows on it.
                    .inHeaderid = dstDataDisplay(I).Item(0).ToString
                    .trainsequence = dstDataDisplay(I).Item(1).ToString
                    .equipinit = dstDataDisplay(I).Item(2).ToString
                    .equipnbr = dstDataDisplay(I).Item(3).ToString
                End With
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UpdateDataFromArray(ByVal sender As Object, ByVal e As System.EventArgs)
        ' restore the data from the array kept for undo
        Dim I1 As Integer, i2 As Integer, i1Diff As Integer, iDimension As Integer
        Try
            If IsNothing(UndoResequenceHolder) = False Then
                ' i1Diff is the start of the newest snapshot. With 10 rows and two moves the upper
                ' bound is 19, so entries 10 to 19 are restored and the array is cut back to 0 to
                ' 9. This relies on the row count being unchanged since the snapshot.
                i1Diff = UndoResequenceHolder.GetUpperBound(iDimension) - (Me.dstDataDisplay.Table.Rows.Count - 1)
            Else
                Exit Sub
            End If

            For I1 = i1Diff To UndoResequenceHolder.GetUpperBound(iDimension)
                ' walk the dataset looking for the inHeaderID
                ' assign the sequencial id

                For i2 = 0 To dstDataDisplay.Table.Rows.Count
                    If dstDataDisplay(i2).Item(0).ToString = UndoResequenceHolder(I1).inHeaderid Then
                        dstDataDisplay(i2).BeginEdit()
                        dstDataDisplay(i2).Item(1) = UndoResequenceHolder(I1).trainsequence
                        ' Restored rows are also unchecked.
                        dstDataDisplay(i2).Item(Me.dstDataDisplay.Table.Columns.Count - 1) = ""
                        dstDataDisplay(i2).EndEdit()
                        Exit For
                    End If
                Next
            Next

            ' When the last snapshot is consumed the holder becomes Nothing, which disables Undo
            ' and Apply and turns off the leave prompts.
            If i1Diff = 0 Then
                UndoResequenceHolder = Nothing
            Else
                ReDim Preserve UndoResequenceHolder(i1Diff - 1)
            End If

            dstDataWorking.AcceptChanges()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' The Apply is to submit the work to sync  
        On Error Resume Next

        Dim sAction As String

        ' Collect the information for submission 
        ' and updating of traindetail.seq, which
        ' will ultimately update the XML file
        Cursor.Current = Cursors.WaitCursor

        dstDataWorking.AcceptChanges()
        maRCMBDataHold = Nothing            ' Reset the caution message array.

        ' The internal event type is switched for the Confirmation form and restored afterwards,
        ' so this form still reads as a resequence.
        sAction = mclsRCMBFunction.GetInternalEventType.ToString.Trim

        Load_MultiDimArray_FromResequence()        ' get data selected for resequence

        Dim oFormC As New Confirmation
        mclsRCMBFunction.SetPathDescription("CARS")
        mclsRCMBFunction.SetPathTitle(String.Format("{0} Resequence Confirmation", My.Settings.AppName))
        mclsRCMBFunction.SetInternalEventType("RESEQUENCETRAINUPDATE")
        Cursor.Current = Cursors.Default

        ShowNext(oFormC, Me)

        Me.Show() : Me.Activate()
        oFormC = Nothing

        mclsRCMBFunction.SetInternalEventType(sAction)  ' Set it back
        RecheckSelectedRows(Me.UcCarsTrainReseqDG1.dgvSelect)
    End Sub

    Private Sub Load_MultiDimArray_FromResequence()
        ' Extract data from dgvSelect
        ' Extract data from Mobile Data Structure Table then populate multidim

        With Me.UcCarsTrainReseqDG1.dgvSelect ' Reference grid on form
            Dim iCount As Integer   ' Counter variable
            Dim icount2 As Integer  ' Counter variable

            Try
                ' Set up the Trains for submission
                ReDim maRCMBDataHold(0)

                ' A single holder entry carries the whole train: header fields here, one data line
                ' per row below.
                With maRCMBDataHold(maRCMBDataHold.GetUpperBound(icount2))
                    ' Do a HOLD for multi
                    .stsFunctionType = CInt(mclsRCMBFunction.GetFunctionType)
                    .stsEventType = mclsRCMBFunction.GetEventType()
                    .stsInternalEventType = mclsRCMBFunction.GetInternalEventType()
                    .stsInternalEventDescription = mclsRCMBFunction.GetInternalEventDescription()
                    .stsPathDescription = mclsRCMBFunction.GetPathDescription()
                    .stsPathTitle = mclsRCMBFunction.GetPathTitle()
                    .stsFromStation = mclsRCMBFunction.GetFromStationID().ToString.Trim()
                    .stsFromStationName = mclsRCMBFunction.GetFromStationName().ToString.Trim()
                    .stsFromTrack = mclsRCMBFunction.GetFromTrackID().ToString.Trim()
                    .stsFromTrackName = mclsRCMBFunction.GetFromTrackName().ToString.Trim()

                    .stsLocation = mclsRCMBFunction.GetLocation.ToString.Trim()
                    .stitrainheaderid = mclsRCMBFunction.GetTrainHeaderID()
                    .ststrainID = mclsRCMBFunction.GetTrainID.ToString.Trim()
                    .stiTrainControlNo = mclsRCMBFunction.GetTrainControlNo

                End With


                ' Create Multi-Dim Arrays to hold values
                For iCount = 0 To .Rows.Count - 1

                    ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(icount2)).staDataID(iCount)
                    ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(icount2)).staDataLine(iCount)
                    ' Sends seqNo and the confirmation text in current grid order; Columns.Count -
                    ' 2 is the column just before the checked marker.
                    maRCMBDataHold(icount2).staDataID(iCount) = .Item(1, iCount).Value.ToString
                    maRCMBDataHold(icount2).staDataLine(iCount) = .Item(.Columns.Count - 2, iCount).Value.ToString

                Next
            Catch ex As Exception

                MsgBox(ex.Message)
            End Try
        End With

    End Sub
    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        ' Move the row down one if checked
        ' Supply the sequence number of the row down below checked one by -1
        ' If more than one is checked row will not move if at start (row 0)

        ' hold the dataview state: holds the top row before sorting
        ' so it can be reselected after the sort
        '''''''  This variable is not used where the use starts at dgvSelect(0, 0)
        '''''''  I would want them to remain at the row exposed


        Dim i As Integer, j As Integer, iSmallChecked As Integer, iFirstRowMoveDown As Integer
        Dim iInsertPoint As Integer, iNumberNotInsert As Integer, iLastNotInsert As Integer
        Dim iTopVisible As Integer
        With Me.UcCarsTrainReseqDG1.dgvSelect
            iTopVisible = .FirstDisplayedScrollingRowIndex
            Dim irows As Integer, iColumns As Integer

            iColumns = .Columns.Count - 1
            irows = .Rows.Count
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            dstDataWorking.AcceptChanges()

            If UCase(btnDown.Text) = "DOWN" Then
                ' If the last row then this will throw the error
                Try
                    ' move down starting at the last row if it previously was 2, change to 3
                    UpdateUndoArray()
                    ' Walks from the bottom so a checked block moves down as a unit instead of its
                    ' top row swapping into its own checked neighbour. HandleButtonsMe disables
                    ' Down when the last row is checked, so i + 1 stays inside the view.
                    For i = irows - 1 To 0 Step -1
                        If .Item(iColumns, i).Value <> "" Then
                            dstDataDisplay(i + 1).BeginEdit()
                            dstDataDisplay(i).BeginEdit()
                            dstDataDisplay(i + 1).Item(1) = i + 1
                            dstDataDisplay(i).Item(1) = i + 2
                            dstDataDisplay(i).EndEdit()
                            dstDataDisplay(i + 1).EndEdit()
                            'Following should only descrement the iTopVisible variable *if* the
                            'dataset is longer than the number of rows on the grid (usually 9)
                            'and the row that was swapped was before the iTopVisible

                            If i + 2 > iTopVisible + My.Settings.GridDisplayCount Then
                                ' +2 as two rows are being displayed in this
                                ' procedure: i, i + 1
                                iTopVisible = i
                            End If
                        End If
                    Next i
                    GoTo bypassAll1
                Catch ex As Exception
                    GoTo bypassAll1
                Finally

                End Try
            Else
                Try
                    ' Algorithm assumes that data is sorted, checked rows are contiguous
                    UpdateUndoArray()
                    For i = 0 To irows - 1
                        If .Item(iColumns, i).Value <> "" Then

                            ' seq has to be scanned upward
                            ' but for first, distance first to last (or end) is same distance
                            ' as last + 1 to end. These are sequence numbers, not rows.
                            iSmallChecked = i
                            ' Defaults to the last row, so a checked run that reaches the end of
                            ' the grid is parked whole.
                            iLastNotInsert = irows - 1
                            For iInsertPoint = iSmallChecked To irows - 1
                                If .Item(iColumns, iInsertPoint).Value = "" Then
                                    iLastNotInsert = iInsertPoint - 1
                                    Exit For
                                End If
                            Next iInsertPoint

                            Exit For
                        End If
                    Next i
                    If iLastNotInsert <> 0 Then
                        iNumberNotInsert = iLastNotInsert - iSmallChecked + 1
                    Else
                        iNumberNotInsert = 1
                    End If
                    For iFirstRowMoveDown = iLastNotInsert To iSmallChecked Step -1
                        dstDataDisplay(iFirstRowMoveDown).BeginEdit()
                        ' Parks the checked run past every real sequence while keeping its order.
                        ' Example, 10 cars with rows 3 and 4 checked: they park as 999009 and
                        ' 999010, rows now at positions 3 to 7 become 4 to 8, and the parked rows
                        ' return as 9 and 10.
                        dstDataDisplay(iFirstRowMoveDown).Item(1) = 999000 + iFirstRowMoveDown + (irows - iLastNotInsert)
                        dstDataDisplay(iFirstRowMoveDown).EndEdit()
                        j = j + 1
                    Next iFirstRowMoveDown
                    ' j is the number of parked rows, so this renumbers everything between the old
                    ' block start and the parked tail.
                    For i = iSmallChecked To irows - 1 - j
                        dstDataDisplay(i).BeginEdit()
                        dstDataDisplay(i).Item(1) = i + 1
                        dstDataDisplay(i).EndEdit()
                    Next i

                    For i = irows - j To irows - 1

                        dstDataDisplay(i).BeginEdit()
                        dstDataDisplay(i).Item(1) = CInt(dstDataDisplay(i).Item(1).ToString) - 999000
                        dstDataDisplay(i).EndEdit()
                    Next
                    ' Bottom always leaves the grid scrolled to its last row.
                    iTopVisible = Me.UcCarsTrainReseqDG1.dgvSelect.Rows.Count - 1
                Catch ex As Exception
                Finally

                End Try
            End If
bypassAll1:
            dstDataWorking.AcceptChanges()
        End With

        btnDown.Text = "Down"
        ButtonClickedHandling(iTopVisible, sender, e)

    End Sub
    Private Sub btnFlip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFlip.Click
        ' This is for swapping two rows
        Dim i As Integer, iTopVisible As Integer
        Dim irows As Integer, iColumns As Integer, bFirstFound As Boolean, iFirst As Integer
        Dim iFirstTopRow As Integer, iLast As Integer, iLastTopRow As Integer
        With Me.UcCarsTrainReseqDG1.dgvSelect
            iTopVisible = .FirstDisplayedScrollingRowIndex
            iColumns = .Columns.Count - 1
            irows = .Rows.Count
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            dstDataWorking.AcceptChanges()
            Try
                ' So, let's try settling the array
                UpdateUndoArray()

                For i = 0 To irows - 1
                    If .Item(iColumns, i).Value <> "" Then
                        If bFirstFound = False Then
                            iFirst = i : iFirstTopRow = iFirst + 1
                            bFirstFound = True
                        Else
                            iLast = i : iLastTopRow = iLast + 1
                        End If
                    End If
                Next

                ' need to get the initial two and swap them and then branch in from
                ' the outside. Set the values as strings and swap them.

                Dim siLast As String = "", siFirst As String = ""
                Dim iiLast As Integer = iLast, iiFirst As Integer = iFirst

                ' Reverses the block between the first and last checked rows by swapping seqNo
                ' pairwise toward the middle. For seq 3 to 6 checked, 3 swaps with 6, then 4 with
                ' 5. Each swap only exchanges two view positions, so the inner indexes stay valid.
                Do While iiLast >= iiFirst ' INLINE LOGIC TO WALK TOWARD THE HIGH SLOT
                    ' By changing the value by 999000 I can swap them with ease (and no dups)

                    If iiLast < iiFirst Then Exit Do
                    dstDataDisplay(iiLast).BeginEdit()
                    dstDataDisplay(iiFirst).BeginEdit()

                    ' The 999000 offset is taken off again before EndEdit, so the net effect is a
                    ' plain exchange of the two values.
                    siLast = CStr(CInt(dstDataDisplay(iiLast).Item(1)) + 999000)
                    siFirst = CStr(CInt(dstDataDisplay(iiFirst).Item(1)) + 999000)
                    dstDataDisplay(iiFirst).Item(1) = siLast
                    dstDataDisplay(iiLast).Item(1) = siFirst
                    dstDataDisplay(iiFirst).Item(1) = CInt(siLast) - 999000 ' Reset Values Back
                    dstDataDisplay(iiLast).Item(1) = CInt(siFirst) - 999000

                    dstDataDisplay(iiFirst).EndEdit()
                    dstDataDisplay(iiLast).EndEdit()
                    dstDataWorking.AcceptChanges()
                    iiLast = iiLast - 1 ' Walking to the low slot
                    iiFirst = iiFirst + 1 ' Walking to the high slot
                Loop

                dstDataWorking.AcceptChanges()

            Catch ex As Exception

            End Try
        End With
        ButtonClickedHandling(iTopVisible, sender, e)
    End Sub

    ''' <summary>
    ''' Each click pops one snapshot, so repeated clicks walk back through every move. Undo and
    ''' Apply stay enabled until the stack is empty.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        ' This is undoing a single flip, up, down but no multiples

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        UpdateDataFromArray(sender, e)
        Me.UcCarsTrainReseqDG1.ucDataview = dstDataDisplay
        Me.UcCarsTrainReseqDG1.UCCarsTrainReseqDG_Load(sender, e)
        ScrollGridTo(Me.UcCarsTrainReseqDG1.dgvSelect, 0)

        ' disable buttons as this is the last step allowed without a hit or miss.
        btnUp.Enabled = False : btnDown.Enabled = False : btnFlip.Enabled = False
        If IsNothing(UndoResequenceHolder) Then
            btnUndo.Enabled = False : btnApply.Enabled = False

        End If


        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Holding the button for one timer interval (1000 ms) switches its text to Top; btnUp_Click
    ''' chooses the move by this text.
    ''' </summary>
    Private Sub btnUp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUp.MouseDown
        bTop = True
        tUpDown.Enabled = True
    End Sub

    Private Sub btnUp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUp.MouseUp
        bTop = False
        btnUp.Text = "Up"
        btnUp.Image = My.Resources.up_arrow
    End Sub

    Private Sub tUpDown_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tUpDown.Tick
        If bTop Then
            btnUp.Text = "Top"
            btnUp.Image = My.Resources.dblup_arrow
        End If
        If bBottom Then
            btnDown.Text = "Bottom"
            btnDown.Image = My.Resources.dbldown_arrow
        End If
        tUpDown.Enabled = False
    End Sub

    Private Sub btnDown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseDown
        bBottom = True
        tUpDown.Enabled = True
    End Sub

    Private Sub btnDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseUp
        bBottom = False
        btnDown.Text = "Down"
        btnDown.Image = My.Resources.down_arrow
    End Sub

    Private Sub BackButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        If Not IsNothing(UndoResequenceHolder) Then
            If Not StandardMenuBackButton("Resequencing cars", Me) Then Exit Sub
        End If

        ShowOwner(Owner)
        ShowCloseForm(Me, Nothing)
    End Sub

#End Region


End Class
