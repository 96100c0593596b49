''' <summary>
''' Builds and runs the action menu for the train whose header id is held in mclsRCMBFunction. On
''' load, a short timer defers the database read. LoadTrainMenu then reads the trainheader row and
''' keeps its location, status, destination and type in form fields, and LoadButtons fills the
''' dgvSelect grid with one row per action allowed by train state, car count and the TrainMenuAccess
''' bit mask. Clicking a row resets shared mclsRCMBFunction state, records the event type and
''' station fields the chosen action needs, and opens the next form through StartTrainMenu. When
''' mbSpecialBackTrain is set on return, the timer reloads the menu.
''' </summary>
Public Class TrainMenu
    Friend WithEvents tWait As New Timer
    Dim TrainLocation As String = String.Empty
    Dim TrainStatus As String = String.Empty
    Dim TrainDestination As String = String.Empty
    Dim TrainType As String = String.Empty
    Dim TrainAction As String = String.Empty

    Private Sub TrainMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Select an Action to work with Train", My.Settings.AppName)
        Me.lblSelectAction.Text = "Please wait..."
        mbSpecialBackTrain = False
        ' The data load is not done inside Load. It runs on the first timer tick, about 200 ms
        ' later, after this handler has returned and the "Please wait..." caption is set.
        tWait.Interval = 200
        tWait.Enabled = True
    End Sub

    Private Sub tWait_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tWait.Tick
        ' Disabling first makes each enable produce exactly one LoadTrainMenu call. StartTrainMenu
        ' re-enables the timer to force a reload.
        tWait.Enabled = False
        LoadTrainMenu()
    End Sub

    Private Sub TrainMenu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing is skipped while the form is already being disposed.
        If Me.Disposing = False Then
            Me.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ' On Error Resume Next keeps the remaining steps running when an earlier one throws, so
        ' the owner is still shown and this form still closed.
        On Error Resume Next
        My.Settings.NextChildWindow = MainMenu
        EndUseOrderedListArray()
        ShowOwner(Owner)
        ShowCloseForm(Me, Owner)
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        My.Settings.ParentMenu = "MainMenu"
        mbSpecialBackTrain = False
        EndUseOrderedListArray()
        ClosetoParentMenuTrain(True)
    End Sub

    Private Sub LoadTrainMenu()
        Dim liTrainHeaderId As Integer = mclsRCMBFunction.GetTrainHeaderID
        Dim dstdata As New DataSet
        Dim mio As New MobileIO(My.Settings.DBConn)
        Try
            Dim nsql As String
            ' The result columns are 0 trainid, 1 traininfo, 2 activepending, 3 arrivedeparted, 4
            ' location, 5 destination and 6 type. LoadButtons reads them by these positions. For
            ' example, activepending 'P' with location 'YARD' gives traininfo "Pending YARD". A
            ' non-pending 'D' row gives "Departed YARD".
            nsql = "select trainid,case activepending when 'P' then 'Pending' else case arrivedeparted when 'A'  then 'Arrived' when 'D' then 'Departed' end  end  + ' ' +  location  as traininfo,activepending,arrivedeparted,location,destination,type from trainheader where headerid = " & liTrainHeaderID
            dstdata = mio.GetGenericDataSet(nsql)
            ' When no row matches, the labels, fields and grid keep their previous contents and no
            ' message is shown.
            If (Not (dstdata Is Nothing)) AndAlso (dstdata.Tables(0).Rows.Count > 0) Then
                Me.lblSelectAction.Text = "Select an Action for " & dstdata.Tables(0).Rows(0).Item(0)
                Me.lblLastEvent.Text = "Last Event - " & dstdata.Tables(0).Rows(0).Item(1)
                mclsRCMBFunction.SetTrainID(dstdata.Tables(0).Rows(0).Item(0))
                ' The train id is also saved to settings because ClearRCMBFunction restores it
                ' from there before each action.
                My.Settings.TrainID = dstdata.Tables(0).Rows(0).Item(0)
                TrainLocation = dstdata.Tables(0).Rows(0).Item(4).ToString.Trim
                ' Only the first letter codes A and D matter downstream. TrainStatus picks the
                ' station side for bad-order events, and TrainType is compared with "L" for
                ' finalizing.
                TrainStatus = dstdata.Tables(0).Rows(0).Item(3).ToString.ToUpper.Trim
                TrainDestination = dstdata.Tables(0).Rows(0).Item(5).ToString.Trim
                TrainType = dstdata.Tables(0).Rows(0).Item(6).ToString.ToUpper.Trim

                LoadButtons(dstdata)
            End If
        Catch ex As Exception
            ' If the form was disposed while the query ran, the error is dropped rather than
            ' touching disposed controls.
            If Me.IsDisposed Then Exit Try
            Me.lblSelectAction.Text = "Unable to load train"
            MessageBox.Show("Unable to load train: " & ex.Message)
        Finally
            dstdata = Nothing
            mio = Nothing
        End Try
        ' The layout adjustment runs whether or not the load succeeded.
        MultiFormAdjustment(Me)
    End Sub

    ''' <summary>
    ''' Adds rows in a fixed order. Each row needs a matching TrainMenuAccess bit: 1 Depart, 2
    ''' Arrive, 4 Add Cars/Pick Up, 8 Remove Cars/Set Out, 16 Bad Order, 32 Resequence, 64 Print,
    ''' 128 Finalize. View Cars and Trace are always added. For example, access 5 on a pending train
    ''' with location set and no cars gives Depart Train, View Cars in Train, Add Cars and Trace.
    ''' </summary>
    Private Sub LoadButtons(ByVal dstdata As DataSet)
        Dim dstdata2 As New DataSet
        Dim liTrainHeaderId As Integer = mclsRCMBFunction.GetTrainHeaderID
        Dim needtoload As Integer = 0

        Dim mio As New MobileIO(My.Settings.DBConn)
        Dim TrainCarCount As Integer = 0
        Dim TrainMenuAccess As Integer = My.Settings.TrainMenuAccess
        Try
            Dim nsql As String
            ' The count query gives the number of cars attached to this header.
            nsql = "select count(isnull(headerid,0)) from traindetail where headerid = " & liTrainHeaderID
            dstdata2 = mio.GetGenericDataSet(nsql)
            If (Not (dstdata2 Is Nothing)) AndAlso (dstdata2.Tables(0).Rows.Count > 0) Then
                TrainCarCount = dstdata2.Tables(0).Rows(0).Item(0)
            End If
        Catch ex As Exception
        Finally
            dstdata2 = Nothing
            mio = Nothing
        End Try
        ' The grid is cleared before rows are added, so a reload never duplicates buttons.
        dgvSelect.Rows.Clear()
        ' Departing needs a train that is not already departed and that has a non-blank location.
        If dstdata.Tables(0).Rows(0).Item(3).ToString.ToUpper <> "D" AndAlso dstdata.Tables(0).Rows(0).Item(4) IsNot DBNull.Value AndAlso dstdata.Tables(0).Rows(0).Item(4).ToString.Trim <> "" Then
            ' The And result is an integer, and VB treats any nonzero result as True, so each test
            ' checks a single access bit.
            If TrainMenuAccess And 1 Then
                LoadTMButtons("Depart Train")
            End If
        End If
        If dstdata.Tables(0).Rows(0).Item(3).ToString.ToUpper <> "A" Then
            If TrainMenuAccess And 2 Then
                LoadTMButtons("Arrive Train")
            End If
        End If
        If (TrainMenuAccess And 128) Then
            ' Finalize needs all of these: the train has arrived, it is empty, its type is L, and
            ' its trimmed location equals its destination. The location comparison is an exact
            ' string match.
            If dstdata.Tables(0).Rows(0).Item(3).ToString.ToUpper = "A" AndAlso TrainCarCount = 0 AndAlso TrainType = "L" AndAlso TrainLocation.Equals(TrainDestination) Then
                LoadTMButtons("Finalize Train")
            End If
        End If
        LoadTMButtons("View Cars in Train")
        If (TrainMenuAccess And 4) Then
            ' Pending trains get the Add Cars wording. Active trains that have arrived get Pick
            ' Up. Active trains that have not arrived get neither.
            If dstdata.Tables(0).Rows(0).Item(2).ToString.ToUpper = "P" Then
                LoadTMButtons("Add Cars")
            ElseIf dstdata.Tables(0).Rows(0).Item(2).ToString.ToUpper = "A" AndAlso dstdata.Tables(0).Rows(0).Item(3).ToString.ToUpper = "A" Then
                LoadTMButtons("Pick Up")
            End If
        End If
        If TrainCarCount > 0 Then
            If (TrainMenuAccess And 8) Then
                If dstdata.Tables(0).Rows(0).Item(2).ToString.ToUpper = "P" Then
                    LoadTMButtons("Remove Cars")
                ElseIf dstdata.Tables(0).Rows(0).Item(2).ToString.ToUpper = "A" AndAlso dstdata.Tables(0).Rows(0).Item(3).ToString.ToUpper = "A" Then
                    LoadTMButtons("Set Out")
                End If
            End If
        End If

        If TrainCarCount > 0 Then
            If (TrainMenuAccess And 16) Then
                LoadTMButtons("Bad Order")
            End If
        End If
        If TrainCarCount > 0 Then
            If (TrainMenuAccess And 32) Then
                LoadTMButtons("Resequence Train")
            End If
        End If
        LoadTMButtons("Trace")
        If TrainCarCount > 0 Then
            If (TrainMenuAccess And 64) Then
                LoadTMButtons("Print")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Column 1 holds an optional target. dgvSelect_CellClick acts only on rows where that column
    ''' is empty, which is true of every row added in this class.
    ''' </summary>
    Private Sub LoadTMButtons(ByVal sButtonCaption As String, Optional ByVal sNext As String = "")
        Dim iRowNo As Integer = dgvSelect.Rows.Add
        dgvSelect.Item(0, iRowNo).Value = sButtonCaption
        dgvSelect.Item(1, iRowNo).Value = sNext
    End Sub
    ''' <summary>
    ''' Collects station id and name for selected train origin location and the proper transaction page fields.
    ''' </summary>
    Public Sub GetStationNameByOrigin()
        Dim mio As New MobileIO(My.Settings.DBConn)
        Dim dstdata As New DataSet
        Try
            ' Returns without setting anything when the lookup finds no station row. Column 0 of
            ' the first row is taken as the station name.
            dstdata = mio.GetStationInfoByOrigin(Me.TrainLocation)
            If (Not (dstdata Is Nothing)) AndAlso (dstdata.Tables(0).Rows.Count > 0) Then
                ' The comparison uses the upper-cased event type, so "Depart Train" set by
                ' OnGridRowClick matches "DEPART TRAIN". Bad Order matches only because
                ' OnGridRowClick appends " TRAIN" to it. "PRINTTRAIN", "Arrive Train" and "Trace"
                ' match no case, so no station field is set for them.
                Dim sIntEventType As String = mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
                Select Case sIntEventType
                    Case "PICK UP", "ADD CARS", "DEPART TRAIN", "REMOVE CARS"
                        mclsRCMBFunction.SetFromStationID(Me.TrainLocation)
                        mclsRCMBFunction.SetFromStationName(dstdata.Tables(0).Rows(0).Item(0))
                    ' For these events, the train's current location is the destination side of
                    ' the move.
                    Case "SET OUT", "FINALIZE TRAIN"
                        mclsRCMBFunction.SetToStationID(Me.TrainLocation)
                        mclsRCMBFunction.SetToStationName(dstdata.Tables(0).Rows(0).Item(0))
                    Case "BAD ORDER TRAIN"
                        mclsRCMBFunction.SetOriginStationID(Me.TrainLocation)
                        mclsRCMBFunction.SetOriginStationName(dstdata.Tables(0).Rows(0).Item(0))
                        mclsRCMBFunction.SetTrainStatus(TrainStatus)
                        ' For a bad order on an arrived train, the location fills the To fields.
                        ' For any other status it fills the From fields.
                        If TrainStatus = "A" Then
                            mclsRCMBFunction.SetToStationID(Me.TrainLocation)
                            mclsRCMBFunction.SetToStationName(dstdata.Tables(0).Rows(0).Item(0))
                        Else
                            mclsRCMBFunction.SetFromStationID(Me.TrainLocation)
                            mclsRCMBFunction.SetFromStationName(dstdata.Tables(0).Rows(0).Item(0))
                        End If
                    Case "VIEW CARS IN TRAIN", "RESEQUENCE TRAIN"
                        mclsRCMBFunction.SetOriginStationID(Me.TrainLocation)
                        mclsRCMBFunction.SetOriginStationName(dstdata.Tables(0).Rows(0).Item(0))
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to look up station " & Me.TrainLocation & ": " & ex.Message)
        Finally
            dstdata = Nothing
            mio = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Clear only a subset of internal function identifying information
    ''' for branch events from the train menu.
    ''' </summary>
    Public Sub ClearRCMBFunction()
        ' Wipes the shared function state, then restores the three train identity values from
        ' settings. Each action therefore starts with only the train identity carried over from a
        ' previous action.
        EndUseRCMBFunction()
        mclsRCMBFunction.SetTrainHeaderID(My.Settings.TrainHeaderID)
        mclsRCMBFunction.SetTrainID(My.Settings.TrainID)
        mclsRCMBFunction.SetTrainControlNo(My.Settings.TrainControlNo)
    End Sub
    Private Sub dgvSelect_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        ' RowIndex -1 is the header row and is ignored.
        If Not (e.RowIndex = -1) Then
            If (dgvSelect.Item(1, e.RowIndex).Value = "") Then
                OnGridRowClick(e.RowIndex)
            End If
        End If
    End Sub
    Public Sub OnGridRowClick(ByVal intRowNo As Integer)
        TrainAction = dgvSelect.Item(0, intRowNo).Value.ToString.Trim
        EndUseOrderedListArray()
        ' Most branches follow one order: clear state, set event type and description, resolve
        ' stations (which reads the event type just set), name the next form, then open it.
        Select Case TrainAction
            Case "Depart Train"
                ClearRCMBFunction()
                mclsRCMBFunction.SetInternalEventType(TrainAction)
                mclsRCMBFunction.SetInternalEventDescription(TrainAction)
                GetStationNameByOrigin()
                mclsRCMBFunction.SetPathTitle(String.Format("{0} Depart Train Confirmation", My.Settings.AppName))
                Dim vFrmNext As Form = New Confirmation
                My.Settings.NextChildWindow = Confirmation
                StartTrainMenu(vFrmNext)
            Case "Arrive Train"
                ClearRCMBFunction()
                mclsRCMBFunction.SetInternalEventType(TrainAction)
                mclsRCMBFunction.SetInternalEventDescription(TrainAction)
                GetStationNameByOrigin()
                mclsRCMBFunction.SetPathTitle(String.Format("{0} Arrive Train Confirmation", My.Settings.AppName))
                Dim vFrmNext As New SelectStationDG
                My.Settings.NextChildWindow = SelectStationDG
                StartTrainMenu(vFrmNext)
            Case "View Cars in Train"
                ClearRCMBFunction()
                mclsRCMBFunction.SetInternalEventType(TrainAction)
                mclsRCMBFunction.SetInternalEventDescription(TrainAction)
                mclsRCMBFunction.SetTraceandViewCarEventType(TrainAction)
                GetStationNameByOrigin()
                Dim vFrmNext As New ViewCarsTrainDG
                My.Settings.NextChildWindow = ViewCarsTrainDG
                StartTrainMenu(vFrmNext)
            Case "Pick Up", "Add Cars"
                ClearRCMBFunction()
                mclsRCMBFunction.SetInternalEventType(TrainAction)
                mclsRCMBFunction.SetInternalEventDescription(TrainAction)
                GetStationNameByOrigin()
                ' GetStationNameByOrigin has just set the From station to the train location, so
                ' inventory is checked at that station. When the check fails, the next form is not
                ' opened.
                If CheckForInventory(mclsRCMBFunction.GetFromStationID) Then
                    Dim vFrmNext As New SelectTrackforTrain
                    My.Settings.NextChildWindow = SelectCarTrainDG
                    StartTrainMenu(vFrmNext)
                End If
            Case "Set Out", "Remove Cars"
                ClearRCMBFunction()
                mclsRCMBFunction.SetInternalEventType(TrainAction)
                mclsRCMBFunction.SetInternalEventDescription(TrainAction)
                GetStationNameByOrigin()
                If mclsRCMBFunction.GetInternalEventType.ToString.ToUpper = "SET OUT" Then
                    ' For Set Out, GetStationNameByOrigin filled the To station, and that station
                    ' is the one checked. From is copied from To and then emptied again before the
                    ' next form opens.
                    mclsRCMBFunction.SetFromStationID(mclsRCMBFunction.GetToStationID)
                    If CheckForInventory(mclsRCMBFunction.GetToStationID) Then
                        mclsRCMBFunction.SetFromStationID(String.Empty)
                        Dim vFrmNext As New SelectCarTrainDG
                        My.Settings.NextChildWindow = SelectCarTrainDG
                        StartTrainMenu(vFrmNext)
                    End If
                Else
                    Dim vFrmNext As New SelectCarTrainDG
                    My.Settings.NextChildWindow = SelectCarTrainDG
                    StartTrainMenu(vFrmNext)
                End If
            Case "Bad Order"
                ClearRCMBFunction()
                ' The " TRAIN" suffix lets GetStationNameByOrigin match its "BAD ORDER TRAIN"
                ' case.
                mclsRCMBFunction.SetInternalEventType(TrainAction & " TRAIN")
                mclsRCMBFunction.SetInternalEventDescription(TrainAction & " TRAIN")
                GetStationNameByOrigin()
                Dim vFrmNext As New BadOrderTrainDG
                My.Settings.NextChildWindow = BadOrderTrainDG
                StartTrainMenu(vFrmNext)
            Case "Resequence Train"
                ClearRCMBFunction()
                mclsRCMBFunction.SetInternalEventType(TrainAction)
                mclsRCMBFunction.SetInternalEventDescription("Resequence")
                GetStationNameByOrigin()
                Dim vFrmNext As New ResequenceTrainDG
                My.Settings.NextChildWindow = ResequenceTrainDG
                StartTrainMenu(vFrmNext)
            Case "Trace"
                ClearRCMBFunction()
                mclsRCMBFunction.SetInternalEventType(TrainAction)
                mclsRCMBFunction.SetInternalEventDescription(TrainAction)
                mclsRCMBFunction.SetTraceandViewCarEventType(TrainAction)

                Dim vFrmNext As New TraceCarTrain
                My.Settings.NextChildWindow = TraceCarTrain
                StartTrainMenu(vFrmNext)
            Case "Print"
                ClearRCMBFunction()
                mclsRCMBFunction.SetInternalEventType("PRINTTRAIN")
                mclsRCMBFunction.SetInternalEventDescription("PRINT")
                Dim vFrmNext As New PrintReport
                My.Settings.NextChildWindow = PrintReport
                StartTrainMenu(vFrmNext)
            Case "Finalize Train"
                ClearRCMBFunction()
                mclsRCMBFunction.SetInternalEventType(TrainAction)
                mclsRCMBFunction.SetInternalEventDescription(TrainAction)
                GetStationNameByOrigin()
                mclsRCMBFunction.SetPathTitle(String.Format("{0} Finalize Train Confirmation", My.Settings.AppName))
                Dim vFrmNext As Form = New Confirmation
                My.Settings.NextChildWindow = Confirmation
                StartTrainMenu(vFrmNext)
        End Select
    End Sub

    ''' <summary>
    ''' ParentMenu names the menu the child form returns to. Finalize points it at SelectTrain and
    ''' all other actions at this form. It is reset to MainMenu once ShowNext returns.
    ''' </summary>
    Public Sub StartTrainMenu(ByRef myForm As Form)
        On Error Resume Next
        If TrainAction = "Finalize Train" Then
            My.Settings.ParentMenu = "SelectTrain"
        Else
            My.Settings.ParentMenu = Me.Name
        End If
        ShowNext(myForm, Me)
        Me.Show()
        Activate()
        myForm = Nothing
        My.Settings.ParentMenu = "MainMenu"
        ' mbSpecialBackTrain is shared, so the child form can request a rebuild of this menu. The
        ' flag is cleared, mbTrainDataRefresh is raised, and the timer reruns LoadTrainMenu.
        If mbSpecialBackTrain Then
            mbSpecialBackTrain = False
            mbTrainDataRefresh = True
            Me.lblSelectAction.Text = "Please wait..."
            tWait.Interval = 200
            tWait.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True when inventory is loaded and fresh, and also when it is stale and the user
    ''' declines the update. Returns False when no inventory is loaded and the user declines. When
    ''' the user chooses the update form, the result depends on the wait loop below.
    ''' </summary>
    Private Function CheckForInventory(ByVal psStationId As String)
        Dim mio As New MobileIO(My.Settings.DBConn)
        Dim bContinueToFunction = True
        Dim bUpdateInventory As Boolean = False

        If mio.CheckInventory Then
            ' Freshness is judged for the given station against the configured number of hours.
            If Not mio.IsInventoryDataFresh(psStationId, My.Settings.InventoryUpdateHours.Trim) Then
                If GenericMsgLoads(String.Format("Inventory for station {0} is missing or more than {1} hours old. Select Update Inventory to refresh the current inventory", psStationId, My.Settings.InventoryUpdateHours), "Update Inventory", 4) Then
                    bUpdateInventory = True
                    OpenNewForLoad("TrainMenu", UpdateInventory, Me)
                End If
            End If
        Else
            bContinueToFunction = False
            If GenericMsgLoads("Road " & My.Settings.road & " does not have any inventory loaded. Select Load Inventory to continue.", "Load Inventory", 2) Then
                bUpdateInventory = True
                OpenNewForLoad("TrainMenu", UpdateInventory, Me)
            End If
        End If

        If bUpdateInventory Then
            Cursor.Current = Cursors.WaitCursor
            bContinueToFunction = False
            ' Spins, pumping messages, while lblInfo shows text. The result becomes True only if
            ' the label had text at least once. An empty label at entry gives False.
            While lblInfo.Text.Trim.Length > 0
                bContinueToFunction = True
                Application.DoEvents()
            End While
            Cursor.Current = Cursors.Default
        End If
        Return bContinueToFunction
    End Function

End Class
