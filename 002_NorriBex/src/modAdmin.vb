Imports System.Windows.Forms
Imports System.Windows.Forms.Control
Imports System.Data.SqlServerCe


Module modAdmin
    ''' <summary>
    ''' Single shared instance that holds the current workflow state; every screen reads and writes
    ''' it.
    ''' </summary>
    Public mclsRCMBFunction As New RCMBFunction
    Public mdConfirmationDateTime As Date
    ''' <summary>
    ''' Set by frmGenericMsgBox; 1 is read as a yes.
    ''' </summary>
    Public miGenericMsgBoxReturn As Integer = 0
    Public mbTrainDataRefresh As Boolean = False
    ''' <summary>
    ''' One snapshot per captured step, each with parallel ID and description-line arrays.
    ''' </summary>
    Public maRCMBDataHold() As RCMBFunction.RCMBFunctionArrayStruct
    ''' <summary>
    ''' Selection order of records; blanked entries have an empty description and are skipped.
    ''' </summary>
    Public maOrderedArray() As MobileIO.OrderedArray
    Public maOrderedArrayViewTrace() As MobileIO.OrderedArrayTrace
    Public mbSpecialBackTrain As Boolean = False
    Public mbResetTrace As Boolean = False

    Public miUserRoadsCount As Integer = 0
    Public msInvStationList As String = String.Empty

    Public mbSelRange As Boolean = False   ''** Indicates Selection Range is Active
    Public mbSel1 As Boolean = False       ''** 1st Row has been selected
    Public miSelRange1 As Int16 = 0        ''** Row Select 1
    Public mbSel2 As Boolean = False       ''** 2nd Row has been selected
    Public miSelRange2 As Int16 = 0        ''** Row Select 2

    Public bOrderedArray As Boolean = False
    Public EmployeeId1 As String = String.Empty
    Public EmployeeId2 As String = String.Empty
    Public EmployeeId3 As String = String.Empty

    ''** This routine resets the Range Selection variables FROM frmSelectTypes
    Public Sub ResetRange(ByVal bWhich As Object)
        ' Starting or ending range mode always clears both range ends.
        mbSelRange = CBool(bWhich)
        mbSel1 = False
        miSelRange1 = 0
        mbSel2 = False
        miSelRange2 = 0
    End Sub

    ''** This routine sets the Selection Style from frmSelectTypes
    Public Sub SetSelectionStyle(ByVal iWhich As Integer, ByRef cControl As DataGridView, ByVal cTxtControl As TextBox, Optional ByVal bOrderlyList As Boolean = False)
        ''
        Dim bAlreadyFnd As Boolean
        Dim iCnt As Integer = 0
        Dim iArraySize As Integer = 0
        bAlreadyFnd = False

        Dim iRecID As Integer = 0
        Dim sDesc As String = ""
        Dim iBTNColumn As Integer = 0
        Dim iLastColumn As Integer = cControl.Columns.Count - 1

        Dim cTmpCell As DataGridViewCell = cControl.Item(iLastColumn, iWhich)

        ' The last column is the selection marker: any non-empty value means selected. A marker
        ' left as Nothing also compares equal to "" here under late binding, so it counts as
        ' unselected. Column 0 holds the check image, column 1 the record ID and the
        ' second-to-last column the description line.
        If cTmpCell.Value = "" Then
            ''** Set Checkbox Value
            cControl.Item(iBTNColumn, iWhich).Value = My.Resources.CheckSmall
            cTmpCell.Value = Chr(187)
            cTmpCell.Style.BackColor = Color.Blue
            cTmpCell.Style.ForeColor = Color.White
            cTmpCell.Style.SelectionBackColor = Color.Blue
            cTmpCell.Style.SelectionForeColor = Color.White
            ''** Set Orderly List
            If bOrderlyList = True Then
                If Not IsNothing(maOrderedArray) Then
                    iArraySize = maOrderedArray.GetLength(iCnt)
                End If
                ' The ordered list grows by one slot on each selection, and the new slot's index
                ' is the old length. For example, 3 entries give index 3 and a 4-slot array. When
                ' the value is already present, the new slot keeps an empty description, and every
                ' loader skips entries with an empty description.
                ReDim Preserve maOrderedArray(iArraySize)

                iRecID = CType(cControl.Item(1, iWhich).Value.ToString, Integer)
                sDesc = cControl.Item(cControl.Columns.Count - 2, iWhich).Value.ToString

                bAlreadyFnd = False

                ''** Check if value already exists
                If maOrderedArray(0).iRecordID = iRecID And maOrderedArray(0).sDescription = sDesc Then
                    bAlreadyFnd = True
                End If

                ''** Put Away Ordered Value
                If Not bAlreadyFnd Then
                    maOrderedArray(iArraySize).iRecordID = iRecID
                    maOrderedArray(iArraySize).sDescription = sDesc
                End If
            End If

            ' The text box holds the running count of selected rows and must contain a whole
            ' number for CInt. It is raised even when the ordered list already held the value.
            cTxtControl.Text = CStr(CInt(cTxtControl.Text) + 1)
        Else
            ''** When the cars aren't Selected by Range
            If Not mbSelRange Then
                ''** Set Checkbox Value
                cControl.Item(iBTNColumn, iWhich).Value = My.Resources.BlankImage
                cTmpCell.Value = ""
                ' The marker cell takes its colours from column 1, so it matches whatever
                ' highlighting the row already has, such as the UN rows coloured by RedUNRows.
                cTmpCell.Style.BackColor = cControl.Item(1, iWhich).Style.BackColor
                cTmpCell.Style.ForeColor = Color.Black
                cTmpCell.Style.SelectionBackColor = cControl.Item(1, iWhich).Style.SelectionBackColor
                cTmpCell.Style.SelectionForeColor = Color.Black

                cTxtControl.Text = CStr(CInt(cTxtControl.Text) - 1)

                ''** Resort the Orderly Array
                If bOrderlyList Then
                    If Not IsNothing(maOrderedArray) Then
                        For iArraySize = 0 To maOrderedArray.GetLength(iCnt) - 1
                            If maOrderedArray(iArraySize).sDescription = cControl.Item(cControl.Columns.Count - 2, iWhich).Value.ToString Then
                                ' Array.Clear blanks the entry instead of removing it, so the
                                ' remaining entries keep their selection order. Only the first
                                ' entry whose description matches is cleared.
                                Array.Clear(maOrderedArray, iArraySize, 1)
                                Exit Sub
                            End If
                        Next
                    End If
                End If
            End If
        End If
        ''
        cTmpCell = Nothing
        Exit Sub
        ''---
    End Sub

    ''** This procedure swaps variables on the form for the Bad Order buttons
    Public Sub BadOrderButtons(ByRef oHBtn As Button, ByRef oLBtn As Button, ByRef oTxtBox As TextBox, ByVal oCtrl As Control)
        ''** Deal with the Bad Order Button
        If oTxtBox.Text <> "0" Then
            oHBtn.Enabled = True
            oLBtn.Enabled = True
            oCtrl.Text = Replace(oCtrl.Text, "Select", "Clear")
        Else
            oHBtn.Enabled = False
            oLBtn.Enabled = False
            oCtrl.Text = Replace(oCtrl.Text, "Clear", "Select")
            ''***
        End If
    End Sub

    ''** Routine adjusts the label for Resequence Selections
    Public Sub SetReorderVal(ByRef oDG As DataGridView, ByVal bWhich As Boolean, Optional ByVal iStartCol As Integer = 0)
        ''** This procedure will set column properties for sorting
        With oDG
            ' Columns before iStartCol keep their sort mode. A column not bound to the data (the
            ' "Sel" image) is never sorted: .NET ignores a tap on it, Mono's sort of it throws.
            For iCnt As Integer = iStartCol To .Columns.Count - 1
                If bWhich And .Columns(iCnt).IsDataBound Then
                    .Columns(iCnt).SortMode = DataGridViewColumnSortMode.Automatic
                Else
                    .Columns(iCnt).SortMode = DataGridViewColumnSortMode.NotSortable
                End If
            Next
        End With    ''** odg
    End Sub

    ''** Routine sends new variables to confirmation form and resets vars
    Public Sub SimpleClearWriteConfirmationDG(ByVal fCurForm As System.Windows.Forms.Form, ByVal cControl As Control)
        ''When an error is encountered
        ''do nothing and go to the next line of code
        On Error Resume Next
        Dim fConfForm As New Confirmation
        Dim sTmpText As String = ""
        ' The current event type is saved so it can be put back after the confirmation.
        sTmpText = mclsRCMBFunction.GetInternalEventType.ToString
        mclsRCMBFunction.ClearDataIDArray()
        mclsRCMBFunction.ClearDataLineArray()
        ' Trace inventory takes its cars from maOrderedArray in selection order and passes no
        ' grid. Every other event type reads the marked rows of cControl in grid order.
        If mclsRCMBFunction.GetTraceandViewCarEventType.ToString <> "TRACEINV" Then
            LoadID_DataToArraysCARSDG(CType(cControl, DataGridView))
        Else
            LoadID_DataToArraysCARSDG(Nothing, True)
        End If
        ''
        mclsRCMBFunction.SetInternalEventType(sTmpText & "UPDATE")
        ShowNext(fConfForm, fCurForm)
        fCurForm.Show()
        fCurForm.Activate()
        ''
        mclsRCMBFunction.SetInternalEventType(sTmpText)
        fConfForm = Nothing
        Exit Sub
        ''---
    End Sub

    ''** Routine resets the last child window for the back button
    Public Sub ResetChildWindow()
        Dim sTmpForm As String = My.Settings.NextChildWindow.Name
        If Not IsNothing(My.Settings.NextChildWindow.Name) Then
            ' The stored window is matched by name, ignoring case, and rebound to the default
            ' instance of that form. An unknown name falls back to MainMenu.
            Select Case sTmpForm.ToLower
                Case "applicationoptions" : My.Settings.NextChildWindow = ApplicationOptions
                Case "badordertraindg" : My.Settings.NextChildWindow = BadOrderTrainDG
                Case "changedatetime" : My.Settings.NextChildWindow = ChangeDateTime
                Case "confirmation" : My.Settings.NextChildWindow = Confirmation
                Case "constructiveplacementinventorydg" : My.Settings.NextChildWindow = ConstructivePlacementInventoryDG
                Case "invmenu" : My.Settings.NextChildWindow = InvMenu
                Case "invtracemenu" : My.Settings.NextChildWindow = InvTraceMenu
                Case "login" : My.Settings.NextChildWindow = Login
                Case "mainmenu" : My.Settings.NextChildWindow = MainMenu
                Case "placecarstraindg" : My.Settings.NextChildWindow = PlaceCarsTrainDG
                Case "resequencetraindg" : My.Settings.NextChildWindow = ResequenceTrainDG
                Case "selectbadodrcdstraindg" : My.Settings.NextChildWindow = SelectBadOdrCdsTrainDG
                Case "selectbadordercodesinv" : My.Settings.NextChildWindow = SelectBadOrderCodesInv
                Case "selectbadorderinvdg" : My.Settings.NextChildWindow = SelectBadOrderInvDG
                Case "selectcarinventorydg" : My.Settings.NextChildWindow = SelectCarInventoryDG
                Case "selectcartraindg" : My.Settings.NextChildWindow = SelectCarTrainDG
                Case "selectfaninventorydg" : My.Settings.NextChildWindow = SelectFanInventoryDG
                Case "selectfanmovetrackcarinventorydg" : My.Settings.NextChildWindow = SelectFanMoveTrackCarInventoryDG
                Case "selectmovecarinventorydg" : My.Settings.NextChildWindow = SelectMoveCarInventoryDG
                Case "selectmovetrackinventorydg" : My.Settings.NextChildWindow = SelectMoveTrackInventoryDG
                Case "selectresequencecarinventorydg" : My.Settings.NextChildWindow = SelectResequenceCarInventoryDG
                Case "selectroad" : My.Settings.NextChildWindow = SelectRoad
                Case "selectstationdg" : My.Settings.NextChildWindow = SelectStationDG
                Case "selectstationgenericinventorydg" : My.Settings.NextChildWindow = SelectStationGenericInventoryDG
                Case "selectstationparentdg" : My.Settings.NextChildWindow = SelectStationPARENTDG
                Case "selecttraceinv" : My.Settings.NextChildWindow = SelectTraceInv
                Case "selecttraceinvlocation" : My.Settings.NextChildWindow = SelectTraceInvLocation
                Case "selecttrack" : My.Settings.NextChildWindow = SelectTrack
                Case "selecttrackfortrain" : My.Settings.NextChildWindow = SelectTrackforTrain
                Case "selecttrain" : My.Settings.NextChildWindow = SelectTrain
                Case "storeinventory" : My.Settings.NextChildWindow = StoreInventory
                Case "tracecartrain" : My.Settings.NextChildWindow = TraceCarTrain
                Case "tracecartrainlocation" : My.Settings.NextChildWindow = TraceCarTrainLocation
                Case "trainmenu" : My.Settings.NextChildWindow = TrainMenu
                Case "trainmenuaction" : My.Settings.NextChildWindow = TrainMenuAction
                Case "updateinventory" : My.Settings.NextChildWindow = UpdateInventory
                Case "updatemasterfiles" : My.Settings.NextChildWindow = UpdateMasterFiles
                Case "updatetrains" : My.Settings.NextChildWindow = UpdateTrains
                Case "utilmenu" : My.Settings.NextChildWindow = UtilMenu
                Case "viewcarstraindg" : My.Settings.NextChildWindow = ViewCarsTrainDG
                Case "printreport" : My.Settings.NextChildWindow = PrintReport
                Case "selectemployees" : My.Settings.NextChildWindow = SelectEmployees
                Case Else : My.Settings.NextChildWindow = MainMenu
            End Select
            ''
        End If
        Exit Sub
        ''---
    End Sub

    Public Enum ReportType
        SwitchList = 1
        TrainList = 2
    End Enum

    ''** Routine puts the MainArray into the RCMBDataHoldArray
    Public Sub Load_MultiDimArray_Inv_CARSHALFDG(ByVal cControl As DataGridView)
        Dim idx As Integer
        Dim iCnt As Integer

        Try
            ''** Move Basic Function to Array
            If IsNothing(maRCMBDataHold) Then
                ReDim maRCMBDataHold(0)
            Else
                ' Each call appends one snapshot, so earlier entries of a multi-step operation are
                ' kept. Clearing maRCMBDataHold to Nothing starts over at index 0.
                ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx) + 1)
            End If

            iCnt = maRCMBDataHold.GetUpperBound(idx)
            maRCMBDataHold(iCnt).stsFromStation = mclsRCMBFunction.GetFromStationID.ToString.Trim
            maRCMBDataHold(iCnt).stsFromStationName = mclsRCMBFunction.GetFromStationName.ToString.Trim
            maRCMBDataHold(iCnt).stsFromTrack = mclsRCMBFunction.GetFromTrackID.ToString.Trim
            maRCMBDataHold(iCnt).stsFromTrackName = mclsRCMBFunction.GetFromTrackName.ToString.Trim
            maRCMBDataHold(iCnt).stsToStation = mclsRCMBFunction.GetToStationID.ToString.Trim
            maRCMBDataHold(iCnt).stsToStationName = mclsRCMBFunction.GetToStationName.ToString.Trim
            maRCMBDataHold(iCnt).stsToTrack = mclsRCMBFunction.GetToTrackID.ToString.Trim
            maRCMBDataHold(iCnt).stsLocation = mclsRCMBFunction.GetLocation.ToString.Trim
            maRCMBDataHold(iCnt).stsAftercarinit = mclsRCMBFunction.GetAftercarinit.Trim

            maRCMBDataHold(iCnt).stiAftercarnbr = mclsRCMBFunction.GetAftercarnbr()

            maRCMBDataHold(iCnt).stsToTrackName = mclsRCMBFunction.GetToTrackName.ToString.Trim
            ' CInt raises on an empty or non-numeric value. The catch only shows the message,
            ' leaving the new snapshot partly filled.
            maRCMBDataHold(iCnt).stiSelectCarID = CInt(mclsRCMBFunction.GetSelectedCarID.ToString.Trim)
            maRCMBDataHold(iCnt).stiSelectCarSeq = CInt(mclsRCMBFunction.GetSelectedCarSeq.ToString.Trim)
            maRCMBDataHold(iCnt).stiTraceInvID = CInt(mclsRCMBFunction.GetTraceInvID.ToString.Trim)
            maRCMBDataHold(iCnt).stsTraceEquipInit = mclsRCMBFunction.GetTraceEquipInit.ToString.Trim
            maRCMBDataHold(iCnt).stiTraceEquipNo = CInt(mclsRCMBFunction.GetTraceEquipNo.ToString.Trim)

            ' The ordered list is copied into this snapshot and then dropped, so the next screen
            ' starts a fresh selection order.
            Call LoadID_DataToMultiDimArray_Inv_CARSHALFDG(cControl, True)
            maOrderedArray = Nothing

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Exit Sub
        ''---
    End Sub

    ''** Routine Loads Arrays from the Selected DG Controls
    Private Sub LoadID_DataToMultiDimArray_Inv_CARSHALFDG(ByVal cControl As DataGridView, Optional ByVal bOrderedList As Boolean = False)
        Dim I, iNext, idx As Integer
        Dim iCnt As Int32
        Dim sTmpEventType As String = mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        iCnt = 0
        iNext = cControl.Columns.Count - 1
        If Not bOrderedList Then
            For I = 0 To cControl.RowCount - 1
                With cControl.Rows(I)
                    ' Rows marked "^" are skipped along with unmarked rows. Only the newest
                    ' snapshot, at the upper bound, receives these lines.
                    If Not .Cells(iNext).Value.ToString = "" And Not .Cells(iNext).Value.ToString = "^" Then
                        ''** Load DATA from DG to ID_Data arrays
                        ''** 0 - Position, 1 - Cars List, 2 - DataID, 3 - DataLine
                        ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx)).staDataID(iCnt)
                        ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx)).staDataLine(iCnt)
                        maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx)).staDataID(iCnt) = .Cells(1).Value.ToString
                        maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx)).staDataLine(iCnt) = .Cells(iNext - 1).Value.ToString
                        iCnt += 1
                    End If
                End With    ''' odgDataSet ***
            Next
        Else
            For I = 0 To maOrderedArray.GetUpperBound(idx)
                If maOrderedArray(I).sDescription <> "" Then
                    ''** Load DATA from DG to ID_Data arrays
                    ''** 0 - Position, 1 - Cars List, 2 - DataID, 3 - DataLine
                    ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx)).staDataID(iCnt)
                    ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx)).staDataLine(iCnt)
                    maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx)).staDataID(iCnt) = maOrderedArray(I).iRecordID
                    maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx)).staDataLine(iCnt) = maOrderedArray(I).sDescription
                    iCnt += 1
                End If
            Next
        End If
    End Sub

    ''** This procedure sets the labels on the Confirmation form
    Public Sub LoadConfirmationForm(ByVal fConfForm As Confirmation)
        Dim iCnt As Integer
        Dim sTempText As String = ""
        Dim sEventType As String = mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
        With fConfForm
            Call WriteTitleAndAction(fConfForm)
            ''** Set the Station, Track etc.
            Select Case sEventType
                ' Fan and resequence confirmations hide the single destination fields even when
                ' values are set. For fan moves each car line already carries its own to-station,
                ' track and location.
                Case "FANINVUPDATE", "RESEQUENCEINVUPDATE"
                    fConfForm.disabletostation()
                    fConfForm.disabletotrack()
                    fConfForm.disablelocation()
                Case Else
                    ' IDs are checked for Nothing before Trim so an unset ID disables the field
                    ' instead of raising. The name is shown only when an ID is present.
                    If mclsRCMBFunction.GetToStationID Is Nothing Then
                        fConfForm.disabletostation()
                    Else
                        If mclsRCMBFunction.GetToStationID.ToString.Trim = "" Then
                            fConfForm.disabletostation()
                        Else
                            fConfForm.setToStation(mclsRCMBFunction.GetToStationName.ToString.Trim)
                        End If
                    End If
                    If mclsRCMBFunction.GetToTrackID Is Nothing Then
                        fConfForm.disabletotrack()
                    Else
                        If mclsRCMBFunction.GetToTrackID.ToString.Trim = "" Then
                            fConfForm.disabletotrack()
                        Else
                            fConfForm.setToTrack(mclsRCMBFunction.GetToTrackName.ToString.Trim)
                        End If
                    End If
                    If mclsRCMBFunction.GetLocation.ToString.Trim = "" Then
                        fConfForm.disablelocation()
                    Else
                        fConfForm.setLocation(mclsRCMBFunction.GetLocation.ToString.Trim)
                    End If

                    ''** Load AfterCar Info
                    If mclsRCMBFunction.GetSelectedCarID = 0 Then
                        fConfForm.setAfterCarID(0)
                    Else
                        fConfForm.setAfterCarID(mclsRCMBFunction.GetSelectedCarID)
                    End If
            End Select

            ''** Set the Operator, Badorder Code and FromTrack
            fConfForm.setBadorderCode(mclsRCMBFunction.GetBadOrderCd.ToString.Trim)
            fConfForm.setFromStation(mclsRCMBFunction.GetFromStationName.ToString.Trim)
            fConfForm.setfromtrack(mclsRCMBFunction.GetFromTrackName.ToString.Trim)

            ''** Set the Station, Track and Location
            If mclsRCMBFunction.GetFromStationID Is Nothing Then
                fConfForm.disablefromstation()
            Else
                If mclsRCMBFunction.GetFromStationID.ToString.Trim = "" Then
                    fConfForm.disablefromstation()
                Else
                    fConfForm.setFromStation(mclsRCMBFunction.GetFromStationName.ToString.Trim)
                End If
            End If
            If mclsRCMBFunction.GetFromTrackID Is Nothing Then
                fConfForm.disablefromtrack()
            Else
                If mclsRCMBFunction.GetFromTrackID.ToString.Trim = "" Then
                    fConfForm.disablefromtrack()
                Else
                    fConfForm.setfromtrack(mclsRCMBFunction.GetFromTrackName.ToString.Trim)
                End If
            End If

            ''** TrainHeader ID
            If mclsRCMBFunction.GetTrainHeaderID.ToString.Trim = "" Then
                fConfForm.disableTrainHeaderID()
            Else
                fConfForm.setTrainHeaderID(CInt(mclsRCMBFunction.GetTrainHeaderID.ToString.Trim))
            End If

            ''** TrainID
            If mclsRCMBFunction.GetTrainID.ToString.Trim = "" Then
                fConfForm.disableTrain()
            Else
                fConfForm.setTrain(mclsRCMBFunction.GetTrainID.ToString.Trim)
            End If

            ' iCnt enters as 0 because WriteBackList adds to it.
            Call WriteBackList(iCnt, sTempText)
            fConfForm.setCount(iCnt)
            fConfForm.txtcars.AppendText(sTempText)

            ''** Set the Selected Cars (Number)
            If mclsRCMBFunction.GetPathDescription.ToString.Trim = "" Then
                fConfForm.disablecars()
            Else
                ' The cars label shows the path description with the count. For example, "Move
                ' Cars" with 4 cars gives "Move Cars (4)".
                fConfForm.setCars(mclsRCMBFunction.GetPathDescription.ToString.Trim & " (" & iCnt & ")")
            End If

        End With    ''** fConfForm
        Exit Sub
        ''---
    End Sub

    ''** Routine Updates Ordered Trace Array from the Selected DG Controls
    Public Sub UpdateID_DataToTraceArraysCARSDG(ByVal cControl As DataGridView)
        Dim I, iNext, idx As Integer
        Dim ilastOrder As Integer

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            iNext = cControl.Columns.Count - 1
            For I = 0 To cControl.RowCount - 1
                With cControl.Rows(I)
                    If Not .Cells(iNext).Value.ToString = "" Then
                        ''** Load DATA from DG to ID_Data arrays
                        ''** 0 - Position, 1 - Cars List, 2 - DataID, 3 - DataLine
                        If Not IsNothing(maOrderedArray) Then
                            ilastOrder = maOrderedArray.GetLength(idx)
                        End If

                        ' Each marked row is appended after any entries already in maOrderedArray,
                        ' in grid order. ilastOrder stays 0 while the array is Nothing.
                        ReDim Preserve maOrderedArray(ilastOrder)
                        maOrderedArray(ilastOrder).iRecordID = CInt(cControl.Item(1, I).Value.ToString)
                        maOrderedArray(ilastOrder).sDescription = cControl.Item(cControl.Columns.Count - 2, I).Value.ToString
                    End If
                End With    ''' odgDataSet ***
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''** Routine Loads Arrays from the Selected DG Controls
    Public Sub LoadID_DataToArraysCARSDG(ByVal cControl As DataGridView, Optional ByVal bOrderedList As Boolean = False)
        Dim I, iNext, idx As Int32

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            If Not bOrderedList Then
                iNext = cControl.Columns.Count - 1
                For I = 0 To cControl.RowCount - 1
                    With cControl.Rows(I)
                        If Not .Cells(iNext).Value.ToString = "" Then
                            ''** Load DATA from DG to ID_Data arrays
                            ''** 0 - Position, 1 - Cars List, 2 - DataID, 3 - DataLine
                            mclsRCMBFunction.SetDataArray(.Cells(1).Value.ToString, .Cells(iNext - 1).Value.ToString)
                        End If
                    End With    ''' .cControl.Rows(I) ***
                Next
            Else
                ' This branch ignores cControl, which may be Nothing. If maOrderedArray is
                ' Nothing, GetUpperBound raises and the catch reports it.
                For I = 0 To maOrderedArray.GetUpperBound(idx)
                    If maOrderedArray(I).sDescription <> "" Then
                        ''** Load DATA from DG to ID_Data arrays
                        ''** 0 - Position, 1 - Cars List, 2 - DataID, 3 - DataLine
                        mclsRCMBFunction.SetDataArray(maOrderedArray(I).iRecordID, maOrderedArray(I).sDescription)
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''** Routine Loads MultiDimArray from the Selected DG Controls
    Public Sub LoadID_DataToArraysTRACEDG(ByVal cControl As DataGridView)
        Dim I, iNext As Int32

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            iNext = cControl.Columns.Count - 1
            For I = 0 To cControl.RowCount - 1
                ' Pending window messages are processed between rows so the screen keeps
                ' repainting during long lists.
                Application.DoEvents()
                With cControl.Rows(I)
                    If Not .Cells(iNext).Value.ToString = "" Then
                        ''** Load DATA from DG to ID_Data arrays
                        ''** 0 - Position, 1 - Cars List, 2 - DataID, 3 - DataLine
                        mclsRCMBFunction.SetDataArray(.Cells(1).Value.ToString, .Cells(iNext - 1).Value.ToString)
                    End If
                End With    ''' .cControl.Rows(I) ***
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''** Routine to show forms when closed from with parent
    Public Sub ShowCloseForm(ByRef oForm As Form, Optional ByRef oShowForm As Form = Nothing)
        ''When an error is encountered
        ''do nothing and go to the next line of code
        On Error Resume Next
        ''
        oForm.Dispose()
        oForm.Close()

        If Not oShowForm Is Nothing Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            oShowForm.Show()
            oShowForm.Activate()
            Application.DoEvents()
        End If
        Exit Sub
        ''---
    End Sub

    ''** Routine to show forms from with parent
    Public Sub ShowOwner(ByRef oParentForm As Form)
        ''When an error is encountered
        ''do nothing and go to the next line of code
        On Error Resume Next
        If Not oParentForm.Visible Then
            oParentForm.Show()
            Application.DoEvents()
        End If
        Exit Sub
        ''---
    End Sub

    ''** Routine to show forms from with parent
    Public Sub ShowNext(ByVal oNewform As Form, Optional ByRef oFormParent As Form = Nothing)
        ''When an error is encountered
        ''do nothing and go to the next line of code
        On Error Resume Next

        If Not oFormParent Is Nothing Then
            ' Blocks until the new form is closed, hidden or disposed. Passing the parent makes it
            ' the owner, so the form stays above it. Not ShowDialog: under Mono a dialog disposed
            ' by another form's code (ClosetoParentMenu, ShowCloseForm) never returns from it.
            ' The parent is then repainted, since under Mono it may otherwise stop painting its
            ' own background.
            oNewform.Show(oFormParent)
            Do While Not oNewform.IsDisposed AndAlso oNewform.Visible
                Application.DoEvents()
                System.Threading.Thread.Sleep(10)
            Loop
            oFormParent.Refresh()
        Else
            oNewform.ShowDialog()
        End If
        oNewform = Nothing
        Exit Sub
        ''
    End Sub

    ''** Routine to show parent forms from with child
    Public Sub ShowParentForm()
        ''When an error is encountered
        ''do nothing and go to the next line of code
        On Error Resume Next
        ''** Variables
        Dim iTmp As Integer
        Dim sTmpFormName As String = ""
        sTmpFormName = My.MySettings.Default.ParentMenu.ToString.ToUpper
        ''
        For iTmp = 0 To Application.OpenForms.Count
            With Application.OpenForms.Item(iTmp)
                ' The first open form whose upper-cased name equals the ParentMenu setting is
                ' shown.
                If .Name.ToUpper = sTmpFormName Then
                    .Show()
                    .Activate()
                    Exit Sub
                End If
            End With    ''' Application.OpenForms.Item(iTmp) ***
        Next    ''** iTmp
    End Sub

    ''** Routine to Hide parent form of the Child
    Public Sub HideParentForm()
        Dim iTmp As Integer
        Dim sTmpFormName As String = ""
        sTmpFormName = My.MySettings.Default.ParentMenu.ToString.ToUpper
        ''
        For iTmp = 0 To Application.OpenForms.Count - 1
            With Application.OpenForms.Item(iTmp)
                ' Every open form with the parent menu's name is hidden, not only the first.
                If .Name.ToUpper = sTmpFormName Then
                    .Hide()
                End If
            End With    ''' Application.OpenForms.Item(iTmp) ***
        Next    ''** iTmp
    End Sub

    ''** Routine to Hide All Forms but the Active Form
    Public Sub HideAllButActive()
        Dim iTmp As Integer
        Dim sTmpFormName As String = ""
        sTmpFormName = Form.ActiveForm.Name.ToUpper
        ''
        For iTmp = 0 To Application.OpenForms.Count - 1
            With Application.OpenForms.Item(iTmp)
                ' Forms that share the active form's name stay visible too.
                If .Name.ToUpper <> sTmpFormName Then
                    .Hide()
                End If
            End With    ''' Application.OpenForms.Item(iTmp) ***
        Next    ''** iTmp
    End Sub

    ''** Routine to Close back to a parent Menu where I find out the parent menu. (mclsRCMBFunction.GetPathTitle)
    Public Sub ClosetoParentMenu(Optional ByVal bShowNow As Boolean = True)
        Dim iCnt As Integer
        Dim sTmpFormName As String = My.MySettings.Default.ParentMenu.ToString.ToUpper
        ''
        ''When an error is encountered
        ''do nothing and go to the next line of code
        On Error Resume Next

        If bShowNow Then
            ''Back up until we hit a form name we want to go to
            For iCnt = 0 To Application.OpenForms.Count - 1
                With Application.OpenForms.Item(iCnt)
                    If .Name.ToUpper = sTmpFormName Then
                        .Show()
                        .Activate()
                        Exit For
                    End If
                End With
            Next
        End If
        ''
        For iCnt = System.Windows.Forms.Application.OpenForms.Count - 1 To 0 Step -1
            With Application.OpenForms.Item(iCnt)
                Select Case .Name.ToUpper
                    Case sTmpFormName, "MAINMENU"
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    Case Else
                        .Dispose()
                        .Close()
                End Select
            End With
        Next

        If bShowNow Then
            ''Back up until we find a form name we want to go to
            For iCnt = 0 To Application.OpenForms.Count
                With Application.OpenForms.Item(iCnt)
                    If .Name.ToUpper = sTmpFormName Then
                        .Show()
                        .Activate()
                        Exit For
                    End If
                End With
            Next
        End If

    End Sub

    ''** Routine to Close back to a parent Menu where I find out the parent menu. (mclsRCMBFunction.GetPathTitle)
    Public Sub ClosetoParentMenuTrain(Optional ByVal bShowNow As Boolean = True)
        Dim iCnt As Integer
        Dim sTmpFormName As String = My.MySettings.Default.ParentMenu.ToString.ToUpper
        ''
        ''When an error is encountered
        ''do nothing and go to the next line of code
        On Error Resume Next

        If bShowNow Then
            ''Back up until we hit a form name we want to go to
            For iCnt = 0 To Application.OpenForms.Count - 1
                With Application.OpenForms.Item(iCnt)
                    If .Name.ToUpper = sTmpFormName Then
                        .Show()
                        .Activate()
                        Exit For
                    End If
                End With
            Next
        End If
        ''
        For iCnt = System.Windows.Forms.Application.OpenForms.Count - 1 To 0 Step -1
            With Application.OpenForms.Item(iCnt)
                Select Case .Name.ToUpper
                    Case sTmpFormName, "MAINMENU"
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    Case Else
                        .Dispose()
                        .Close()
                End Select
            End With
        Next
    End Sub

    ''** Routine to Hide All Forms but the Current Form and the sActiveFormName
    Public Sub HideAllButCurrent(Optional ByVal sActiveFormName As String = "")
        Dim iCnt As Integer
        ''
        For iCnt = 0 To Application.OpenForms.Count - 1
            With Application.OpenForms.Item(iCnt)
                Select Case .Name.ToUpper
                    ' The form name is compared upper-cased, so sActiveFormName must be passed in
                    ' upper case to be kept visible.
                    Case sActiveFormName
                        ''** Do Nothing
                    Case Else
                        ''** Hide On Thread
                        If .Visible Then
                            .Hide()
                        End If
                End Select
            End With    ''** Application.OpenForms.Item(iCnt)
        Next
    End Sub

    ''** Routine to Close All Forms to a specific form
    Public Sub CloseToSpecificForm(ByVal sName As String)
        Dim iCnt As Integer
        ''
        ''When an error is encountered
        ''do nothing and go to the next line of code
        On Error Resume Next

        ''Back up until we find a form name we want to go to
        For iCnt = 0 To Application.OpenForms.Count - 1
            With Application.OpenForms.Item(iCnt)
                ' Names are matched ignoring case; the first match is shown before the others
                ' close.
                If .Name.ToUpper = sName.ToUpper Then
                    .Show()
                    .Activate()
                    Exit For
                End If
            End With
        Next

        ''Close all forms until the named form is reached
        ''includes all the previews forms
        ''
        For iCnt = System.Windows.Forms.Application.OpenForms.Count - 1 To 0 Step -1
            With Application.OpenForms.Item(iCnt)
                ''
                Select Case .Name.ToUpper
                    Case UCase(sName)
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    Case Else
                        .Dispose()
                        .Close()
                End Select
            End With    ''** Application.OpenForms.Item(iCnt)
        Next
        ''
        Exit Sub
        ''
    End Sub

    ''** Routine to adjust for multiple parent form
    Public Sub MultiFormAdjustment(ByRef fCurform As Form)
        ''When an error is encountered
        ''do nothing and go to the next line of code
        On Error Resume Next
        ''** Variables
        Dim OwnerForm As System.Windows.Forms.Form = MainMenu
        Dim X As Integer
        Dim Y As Integer

        ' Forms without an owner are placed over MainMenu.
        If fCurform.Owner IsNot Nothing Then
            OwnerForm = fCurform.Owner
        End If

        Y = OwnerForm.Top
        X = OwnerForm.Left

        fCurform.Top = Y
        fCurform.Left = X

        Application.DoEvents()
        fCurform.Show()
        fCurform.Activate()
        ' The owner is hidden only after the new form is shown, so a visible form always remains.
        ' Activate runs again because hiding the owner can move the focus.
        If OwnerForm.Visible = True Then
            OwnerForm.Hide()
            fCurform.Activate()
        End If
        Exit Sub
        ''---
    End Sub

    ''** Routine resets the function when a user touches a back button and cancels the procedure
    Public Sub EndUseRCMBFunction()
        ' Cancelling drops all snapshots and resets the shared function.
        maRCMBDataHold = Nothing
        mclsRCMBFunction.ResetAll()
    End Sub


    ''** Routine resets the function when a user touches a back button and cancels the procedure
    Public Sub EndUseOrderedListArray()
        ' The trace copy is cleared too, unlike EndUseOrderedListArrayINV.
        maOrderedArray = Nothing
        maOrderedArrayViewTrace = Nothing
    End Sub

    ''** Routine resets the function when a user touches a back button and calls a new inventory menu
    Public Sub EndUseOrderedListArrayINV()
        maOrderedArray = Nothing
    End Sub

    ''** Routine to set variables when entering a workflow from the Task Menu
    Public Sub SetTaskMenuVars(Optional ByVal sPathDesc As String = "", Optional ByVal sPathTitle As String = "", _
                                Optional ByVal sInternalEvent As String = "", Optional ByVal sInternalDescription As String = "")
        mclsRCMBFunction.SetPathDescription(sPathDesc)
        mclsRCMBFunction.SetInternalEventType(sInternalEvent)
        mclsRCMBFunction.SetPathTitle(sPathTitle)
        mclsRCMBFunction.SetInternalEventDescription(sInternalDescription)
        Call SetParentStation()

        ' Fan and move work stay in the current station, so the to-station starts equal to the
        ' from-station.
        If sInternalDescription.ToUpper = "FAN" Or sInternalDescription.ToUpper = "MOVE" Then
            mclsRCMBFunction.SetToStationID(My.Settings.StationID)
            mclsRCMBFunction.SetToStationName(My.Settings.StationName)
        End If

        If mclsRCMBFunction.GetTraceandViewCarEventType.ToString.Trim <> "" Then
            SetParentTrack()
        End If
    End Sub

    ''** Routine to Set the Parent Station from the settings
    Private Sub SetParentStation()
        ' The from-station always starts from the saved settings.
        mclsRCMBFunction.SetFromStationID(My.Settings.StationID)
        mclsRCMBFunction.SetFromStationName(My.Settings.StationName)
    End Sub

    ''** Routine to Set the Parent Track from the settings
    Private Sub SetParentTrack()
        mclsRCMBFunction.SetFromTrackID(My.Settings.TrackID)
        mclsRCMBFunction.SetFromTrackName(My.Settings.TrackName)
        ''** Get Track Connections
        mclsRCMBFunction.SetToTrackID(My.Settings.TrackID)
        mclsRCMBFunction.SetToTrackName(My.Settings.TrackName)
    End Sub

    ''** Routine Show GenericMsg box
    Public Function GenericMsgYesNo(ByVal sMsg As String, ByVal sTitle As String) As Boolean
        Dim fGenericBox As New frmGenericMsgBox
        ' Style 1 is the yes/no box, 0 below is OK only, and GenericMsgLoads passes its own style.
        fGenericBox.setMsg(sMsg, 1, sTitle)
        fGenericBox.ShowDialog()
        fGenericBox = Nothing

        ' The result comes from the shared miGenericMsgBoxReturn, which this function does not
        ' reset. Only 1 returns True; any other value falls through to False.
        If miGenericMsgBoxReturn = 1 Then
            Return True
        End If
    End Function

    ''** Routine Show GenericMsg Loads box
    Public Function GenericMsgLoads(ByVal sMsg As String, ByVal sTitle As String, ByVal iWhich As Integer) As Boolean
        Dim fGenericBox As New frmGenericMsgBox
        fGenericBox.setMsg(sMsg, iWhich, sTitle)
        fGenericBox.ShowDialog()
        fGenericBox = Nothing

        If miGenericMsgBoxReturn = 1 Then
            Return True
        End If
    End Function

    ''** Routine Show GenericMsg box
    Public Sub GenericMsgOK(ByVal sMsg As String, ByVal sTitle As String)
        Dim fGenericBox As New frmGenericMsgBox
        fGenericBox.setMsg(sMsg, 0, sTitle)
        fGenericBox.BringToFront()
        fGenericBox.ShowDialog()
        fGenericBox = Nothing
    End Sub

    ''** Routine to set variables to write confirmation box CARS LIST
    Private Sub WriteBackList(ByRef k As Integer, ByRef sText As String)
        ''** Variables
        Dim sEventType As String = mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
        Dim i, j, iMainPosition, iSubPosition As Integer
        Try
            sText = ""
            ''** Get Counts
            If Not IsNothing(maRCMBDataHold) Then
                For i = 0 To maRCMBDataHold.GetUpperBound(iMainPosition)
                    For j = 0 To maRCMBDataHold(i).staDataID.GetUpperBound(iSubPosition)
                        Select Case sEventType
                            Case "FANINVUPDATE"
                                ' Fan moves get a fixed-width line: the first 17 characters of the
                                ' car line, the to-station padded to 7 and the to-track padded to
                                ' 10. For example, station "NYD" becomes "NYD" followed by 4
                                ' spaces. The padding lines columns up only for values within
                                ' those widths.
                                sText &= Strings.Left(maRCMBDataHold(i).staDataLine(j).ToString, 17)
                                sText &= " to " & maRCMBDataHold(i).stsToStation.ToString.Trim & Space(Math.Max(0, 7 - maRCMBDataHold(i).stsToStation.ToString.Trim.Length))
                                sText &= " " & maRCMBDataHold(i).stsToTrack.ToString.Trim & Space(Math.Max(0, 10 - maRCMBDataHold(i).stsToTrack.ToString.Trim.Length))
                                sText &= " " & maRCMBDataHold(i).stsLocation.ToString.Trim
                            Case Else
                                sText &= maRCMBDataHold(i).staDataLine(j).ToString
                        End Select
                        sText &= vbCrLf
                        ' k is added to, not set, so the caller must pass 0. Each ID in each
                        ' snapshot adds one line and one to the count.
                        k += 1
                    Next
                Next
            Else
                If Not IsNothing(mclsRCMBFunction.GetDataIDArray) Then
                    Select Case sEventType
                        Case Else
                            For i = 0 To mclsRCMBFunction.GetDataLineArray.Count - 1
                                sText &= mclsRCMBFunction.GetDataLineArray(i).ToString & vbCrLf
                            Next
                    End Select
                End If
                ' Without snapshots, the count comes from the function's ID array and the text
                ' from its line array; the two are parallel by index.
                k = mclsRCMBFunction.GetDataIDArray.Count
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''** Routine to set variables to write confirmation box TITLE and ACTION
    Public Sub WriteTitleAndAction(ByVal fConfForm As Confirmation)
        Dim strEventType As String = mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
        With fConfForm
            Select Case strEventType
                Case "ADD CARS"
                    .SetAction("Add to Pending Train")
                    .SetTitle(mclsRCMBFunction.GetPathTitle.ToString.Trim)
                Case "REMOVE CARS"
                    .SetAction("Remove from Pending")
                    .SetTitle(mclsRCMBFunction.GetPathTitle.ToString.Trim)
                ' Bad order screens use the path title as the action and add " Confirmation" to
                ' the title.
                Case "BAD ORDER TRAIN", "BADORDERINVUPDATE"
                    .SetAction(mclsRCMBFunction.GetPathTitle.ToString.Trim)
                    .SetTitle(mclsRCMBFunction.GetPathTitle.ToString.Trim & " Confirmation")
                Case "CHARGEINVUPDATE"
                    .SetAction(mclsRCMBFunction.GetInternalEventDescription.ToString.Trim)
                    .SetTitle(mclsRCMBFunction.GetPathTitle.ToString.Trim)
                    ' Charge updates reuse the bad order code field, relabelled for the charge
                    ' code.
                    .lblBadOrderCd.Text = "Charge Code"
                    .lblBadOrderCd.TextAlign = ContentAlignment.BottomRight
                Case Else
                    .SetAction(mclsRCMBFunction.GetInternalEventDescription.ToString.Trim)
                    .SetTitle(mclsRCMBFunction.GetPathTitle.ToString.Trim)
            End Select
        End With
        Exit Sub
        ''
    End Sub

    ''** Routine loads MultiDimAray from the current function
    Public Sub Load_MultiDimArray_FromFunction()
        Dim idx As Integer
        Dim iCnt As Int32

        Try
            ''** Move Basic Function to Array
            If IsNothing(maRCMBDataHold) Then
                ReDim maRCMBDataHold(0)
            Else
                ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx) + 1)
            End If

            iCnt = maRCMBDataHold.GetUpperBound(idx)
            maRCMBDataHold(iCnt).stsFunctionType = CInt(mclsRCMBFunction.GetFunctionType)
            maRCMBDataHold(iCnt).stsEventType = mclsRCMBFunction.GetEventType
            maRCMBDataHold(iCnt).stsInternalEventType = mclsRCMBFunction.GetInternalEventType
            maRCMBDataHold(iCnt).stsInternalEventDescription = mclsRCMBFunction.GetInternalEventDescription
            maRCMBDataHold(iCnt).stsPathDescription = mclsRCMBFunction.GetPathDescription
            maRCMBDataHold(iCnt).stsPathTitle = mclsRCMBFunction.GetPathTitle
            maRCMBDataHold(iCnt).stsOrigin = mclsRCMBFunction.GetOriginStationID
            maRCMBDataHold(iCnt).stsOriginStationName = mclsRCMBFunction.GetoriginStationName()
            maRCMBDataHold(iCnt).stitrainheaderid = mclsRCMBFunction.GetTrainHeaderID()
            maRCMBDataHold(iCnt).ststrainID = mclsRCMBFunction.GetTrainID()
            maRCMBDataHold(iCnt).stsTraceandViewCarEventType = mclsRCMBFunction.GetTraceandViewCarEventType.ToString.Trim
            maRCMBDataHold(iCnt).stiTraceInvID = CInt(mclsRCMBFunction.GetTraceInvID.ToString.Trim)
            maRCMBDataHold(iCnt).stsTraceEquipInit = mclsRCMBFunction.GetTraceEquipInit.ToString.Trim
            maRCMBDataHold(iCnt).stiTraceEquipNo = CInt(mclsRCMBFunction.GetTraceEquipNo.ToString.Trim)
            maRCMBDataHold(iCnt).stsBadordercode = mclsRCMBFunction.GetBadOrderCd
            maRCMBDataHold(iCnt).stsAftercarinit = mclsRCMBFunction.GetAftercarinit
            maRCMBDataHold(iCnt).stiAftercarnbr = mclsRCMBFunction.GetAftercarnbr()
            ' The snapshot is stamped with the local time at capture, not the time of
            ' confirmation.
            maRCMBDataHold(iCnt).stdtEventdatetime = Now
            maRCMBDataHold(iCnt).stsFromStation = mclsRCMBFunction.GetFromStationID.ToString.Trim
            maRCMBDataHold(iCnt).stsFromStationName = mclsRCMBFunction.GetFromStationName.ToString.Trim
            maRCMBDataHold(iCnt).stsFromTrack = mclsRCMBFunction.GetFromTrackID.ToString.Trim
            maRCMBDataHold(iCnt).stsFromTrackName = mclsRCMBFunction.GetFromTrackName.ToString.Trim
            maRCMBDataHold(iCnt).stsToStation = mclsRCMBFunction.GetToStationID.ToString.Trim
            maRCMBDataHold(iCnt).stsToStationName = mclsRCMBFunction.GetToStationName.ToString.Trim
            maRCMBDataHold(iCnt).stsToTrack = mclsRCMBFunction.GetToTrackID.ToString.Trim
            maRCMBDataHold(iCnt).stsToTrackName = mclsRCMBFunction.GetToTrackName.ToString.Trim

            maRCMBDataHold(iCnt).stsLocation = mclsRCMBFunction.GetLocation.ToString.Trim
            maRCMBDataHold(iCnt).stiSelectCarID = CInt(mclsRCMBFunction.GetSelectedCarID.ToString.Trim)
            maRCMBDataHold(iCnt).stiSelectCarSeq = CInt(mclsRCMBFunction.GetSelectedCarSeq.ToString.Trim)
            maRCMBDataHold(iCnt).stsTraceTrainLastEvent = mclsRCMBFunction.GetTraceTrainLastEvent.ToString.Trim

            ' The data arrays are copied slot by slot, one slot per ID. IDs are trimmed and lines
            ' are copied as they are.
            For j As Integer = 0 To mclsRCMBFunction.GetDataIDArray.Count - 1
                ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx)).staDataID(j)
                ReDim Preserve maRCMBDataHold(maRCMBDataHold.GetUpperBound(idx)).staDataLine(j)
                maRCMBDataHold(iCnt).staDataID(j) = mclsRCMBFunction.GetDataIDArray(j).ToString.Trim
                maRCMBDataHold(iCnt).staDataLine(j) = mclsRCMBFunction.GetDataLineArray(j).ToString
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''** Routine puts function back to main menu in returned
    Public Function StandardMenuBackButton(ByRef sCurMsg As String, Optional ByRef cChildForm As Form = Nothing) As Boolean
        ''** Test to see GenericBox Answers
        If Not GenericMsgYesNo("You are currently " & sCurMsg & ".  Do you want to cancel?", _
                               "Cancel Confirmation") Then
            ' Declining leaves every shared value untouched.
            Return False
        End If

        ''** Reset MultiDimArray
        maRCMBDataHold = Nothing

        If Not IsNothing(cChildForm) Then
            My.Settings.NextChildWindow = cChildForm
        End If

        Return True
    End Function

    ''** Routine Find and Trace Cars in SELCAR
    Public Sub FindTraced(ByRef cControl As DataGridView, ByRef cTxtControl As TextBox)
        cTxtControl.Text = "0"
        Dim i, iRowNbr, j As Int32
        Dim sCarID As String
        If Not IsNothing(mclsRCMBFunction.GetDataIDArray) Then
            For i = 0 To mclsRCMBFunction.GetDataIDArray.Count - 1
                sCarID = mclsRCMBFunction.GetDataIDArray(i).ToString.Trim.ToUpper
                For j = 0 To cControl.RowCount - 1
                    If sCarID = cControl.Item(1, j).Value.ToString.Trim.ToUpper Then
                        ' Each row is passed to SetSelectionStyle while its marker is expected to
                        ' be empty. A row that is already marked would be unmarked here when range
                        ' mode is off. The ordered flag rebuilds maOrderedArray in the order of
                        ' the stored IDs.
                        SetSelectionStyle(j, cControl, cTxtControl, True)
                        iRowNbr = j
                        Exit For
                    End If
                Next
            Next
        End If
        ' A match found only on row 0 leaves the grid where it is, because of the
        ' greater-than-zero test.
        If iRowNbr > 0 Then
            cControl.Rows(iRowNbr).Selected = True
            ScrollGridTo(cControl, iRowNbr)
        End If
    End Sub

    ''** Routine shows a row at the top of a grid, keeping the ticked and selected rows
    Public Sub ScrollGridTo(ByVal oDG As DataGridView, ByVal iRow As Integer)
        ' Mono only stores FirstDisplayedScrollingRowIndex (the buttons and the grids' Scroll
        ' handlers read it back), so it is given the row that will be shown first; moving the
        ' current cell scrolls just far enough to show it, so it moves to the last row (a grid not
        ' yet scrolled adds its horizontal scroll bar then, and shows a row less), to the first row,
        ' then to the row that ends the page starting at iRow. The selection it moves is put back.
        Dim oRows As DataGridViewSelectedRowCollection = oDG.SelectedRows
        Dim oCells As DataGridViewSelectedCellCollection = oDG.SelectedCells
        oDG.CurrentCell = oDG.Item(0, oDG.RowCount - 1)
        oDG.FirstDisplayedScrollingRowIndex = Math.Min(iRow, oDG.RowCount - oDG.DisplayedRowCount(False))
        oDG.CurrentCell = oDG.Item(0, 0)
        oDG.CurrentCell = oDG.Item(0, Math.Min(iRow + oDG.DisplayedRowCount(False) - 1, oDG.RowCount - 1))
        oDG.ClearSelection()
        For Each oRow As DataGridViewRow In oRows
            oRow.Selected = True
        Next
        For Each oCell As DataGridViewCell In oCells
            oCell.Selected = True
        Next
    End Sub

    ''** Routine to Recheck Selected Rows
    Public Sub RecheckSelectedRows(ByRef cControl As DataGridView)
        Dim I, iNext As Integer
        iNext = cControl.Columns.Count - 1

        ' Restores the check image and blue marker for every row whose marker is set, then lets
        ' RedUNRows repaint UN rows over it.
        For I = 0 To cControl.RowCount - 1
            If cControl.Item(iNext, I).Value <> "" Then
                ''** Set Checkbox Value
                cControl.Item(0, I).Value = My.Resources.CheckSmall
                cControl.Item(iNext, I).Style.BackColor = Color.Blue
                cControl.Item(iNext, I).Style.ForeColor = Color.White
                cControl.Item(iNext, I).Style.SelectionBackColor = Color.Blue
                cControl.Item(iNext, I).Style.SelectionForeColor = Color.White

            End If
        Next
        ''** Red out UN Number Rows
        Call RedUNRows(cControl)
    End Sub

    ''** Routine to Hilight UN Number Rows of unspotted cars
    Public Sub RedUNRows(ByRef cCtrl As DataGridView, Optional ByVal xCheckString As String = "")
        Dim I, J, iUNColOrd As Integer
        Dim bTB As Boolean
        Dim sTmpStr As String = ""
        iUNColOrd = 0

        bTB = False
        If cCtrl.RowCount = 0 Then Exit Sub
        ''** Find UNNUMBER Column
        With cCtrl
            For I = 0 To .Columns.Count - 1
                sTmpStr = Replace(.Columns(I).HeaderCell.Value.ToString.ToUpper, " ", "")
                ' Headers are compared upper-cased with all spaces removed, so "UN Number" and
                ' "UNNUMBER" both match.
                If UCase(sTmpStr) = UCase("UNNANbr") Or UCase(sTmpStr) = UCase("UNNUMBER") Then
                    iUNColOrd = I
                    Exit For
                End If
            Next
        End With
        ' Index 0 doubles as "no UN column found", so a UN column placed first in the grid is
        ' never coloured.
        If iUNColOrd = 0 Then Exit Sub

        ''** Process Spotted Red and Selected Yellow Rows
        For I = 0 To cCtrl.RowCount - 1
            With cCtrl
                bTB = False
                sTmpStr = .Item(iUNColOrd, I).Value.ToString
                ' With no check string, any non-empty UN value colours the row. With a check
                ' string, only values containing it do.
                If xCheckString = "" And Not sTmpStr = "" Then
                    bTB = True
                ElseIf xCheckString <> "" And Not sTmpStr = "" Then
                    If InStr(sTmpStr, xCheckString) <> 0 Then
                        bTB = True
                    End If
                End If

                ''** Row Process
                If bTB Then
                    For J = 0 To .Columns.Count - 1
                        ' The whole row is recoloured, including the marker cell. Because
                        ' RecheckSelectedRows calls this last, UN rows show red even in the blue
                        ' marker cell.
                        cCtrl.Item(J, I).Style.BackColor = Color.Firebrick
                        cCtrl.Item(J, I).Style.ForeColor = Color.White
                        cCtrl.Item(J, I).Style.SelectionBackColor = Color.Firebrick
                        cCtrl.Item(J, I).Style.SelectionForeColor = Color.White
                    Next
                End If
            End With    ''' cCtrl ***
        Next
        Exit Sub
        ''---
    End Sub

    ''** Routine resets the TraceArray when a user clicks "View All"
    Public Sub TraceArrayReset()
        Dim i, idx As Integer

        ' ReDim Preserve to index i on each pass leaves maOrderedArray exactly as long as the
        ' trace array, dropping any extra entries.
        For i = 0 To maOrderedArrayViewTrace.GetUpperBound(idx)
            ReDim Preserve maOrderedArray(i)
            maOrderedArray(i).iRecordID = maOrderedArrayViewTrace(i).iRecordID
            maOrderedArray(i).sDescription = maOrderedArrayViewTrace(i).sDescription
        Next

        ' Snapshots and the function's arrays are cleared before reloading, so the confirmation
        ' lists only the restored trace entries.
        maRCMBDataHold = Nothing

        mclsRCMBFunction.ClearDataIDArray()
        mclsRCMBFunction.ClearDataLineArray()
        ''
        LoadID_DataToArraysCARSDG(Nothing, True)
    End Sub

    ''** Updates Correct Tracing Array when View All is Selected
    Public Sub UpdateOrderedTraceArray(ByRef aCurArray() As MobileIO.OrderedArrayTrace)
        Dim i, idx As Integer

        For i = 0 To maOrderedArray.GetUpperBound(idx)
            ' aCurArray is ByRef because ReDim replaces the array; the caller's variable ends up
            ' the same length as maOrderedArray.
            ReDim Preserve aCurArray(i)
            aCurArray(i).iRecordID = maOrderedArray(i).iRecordID
            aCurArray(i).sDescription = maOrderedArray(i).sDescription
        Next
    End Sub

    ''** Updates Correct Array when View All is Selected
    Public Sub UpdateOrderedArray(ByRef aCurArray() As MobileIO.OrderedArray)
        Dim i, idx As Integer

        For i = 0 To maOrderedArrayViewTrace.GetUpperBound(idx)
            ReDim Preserve aCurArray(i)
            aCurArray(i).iRecordID = maOrderedArrayViewTrace(i).iRecordID
            aCurArray(i).sDescription = maOrderedArrayViewTrace(i).sDescription
        Next
    End Sub

    ''** setter routine for EmployeeId1
    Public Sub setEmployeeID1(ByVal argEmpId As String)
        EmployeeId1 = argEmpId
    End Sub

    ''** setter routine for EmployeeId2
    Public Sub setEmployeeID2(ByVal argEmpId As String)
        EmployeeId2 = argEmpId
    End Sub

    ''** setter routine for EmployeeId3
    Public Sub setEmployeeID3(ByVal argEmpId As String)
        EmployeeId3 = argEmpId
    End Sub

    ''** sets the Text with the escaped values
    ''** so the Nod Parsing can handle.
    Public Function EncodeForXml(ByVal psData As String) As String
        ' The ampersand is escaped first so the entities added by the later replacements are not
        ' escaped again. For example, "A&B<C" becomes "A&amp;B&lt;C".
        Return psData.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "&quot;").Replace("'", "&apos;")
    End Function

End Module
