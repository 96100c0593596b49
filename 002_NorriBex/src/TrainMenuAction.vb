''' <summary>
''' Shows a menu of actions for one train, picked by the header id held in the shared
''' mclsRCMBFunction state. Load reads that train header, shows the train id and its last event,
''' keeps the location and the arrived/departed status in the two fields, and then fills the grid
''' with action rows chosen by access bits and the current event type. Clicking a row does several
''' steps in order: it records the event type, clears the shared station values, fills them from the
''' train's location according to that event type, and then opens the next form. Back and the form
''' closing both hand control back to the owner form, while Menu returns to the main menu.
''' </summary>
Public Class TrainMenuAction
    Private _myOrigin As String
    Private _myStatus As String
    Private ReadOnly Property MyOrigin() As String
        Get
            Return _myOrigin
        End Get
    End Property

    'Handled on all_closing to control movement of forms
    Private Sub TrainMenuAction_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The hand-back runs only while the form is not being disposed, and it is the same
        ' hand-back that BackButton1_Click does.
        If Me.Disposing = False Then
            My.Settings.NextChildWindow = Me
            ShowOwner(Me.Owner)
            Call ShowCloseForm(Me, Me.Owner)
        End If
    End Sub


    Private Sub TrainMenuAction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim intTrainHeaderID As Integer
        ' The header id comes from the shared state. This form reads it but does not set it.
        intTrainHeaderID = mclsRCMBFunction.GetTrainHeaderID
        Dim dstData As New DataSet
        Dim cls As New MobileIO(My.Settings.DBConn)
        Dim sSQL As String

        Me.Text = String.Format("{0} Select Action to work with " & "Train", My.Settings.AppName)
        Try
            ' The columns are used by position: 0 trainid, 1 traininfo, 2 activepending, 3
            ' arrivedeparted, 4 location. For example, activepending 'N' with arrivedeparted 'A'
            ' gives traininfo "Arrived " followed by the location, while activepending 'P' gives
            ' "Pending " followed by the location.
            sSQL = "select trainid,case activepending when 'P' then 'Pending' else case arrivedeparted when 'A'  then 'Arrived' when 'D' then 'Departed' end  end  + ' ' +  location  as traininfo,activepending,arrivedeparted,location from trainheader where headerid = " & intTrainHeaderID

            dstData = cls.GetGenericDataSet(sSQL)
            If Not dstData Is Nothing Then
                ' Only the first row is read. With no rows the labels and fields stay unset and no
                ' buttons are added.
                If dstData.Tables(0).Rows.Count > 0 Then
                    lblSelectAction.Text = "Select an Action for " & dstData.Tables(0).Rows(0).Item(0)
                    lblLastEvent.Text = "Last Event - " & dstData.Tables(0).Rows(0).Item(1)
                    'set traindid for train details screen
                    mclsRCMBFunction.SetTrainID(dstData.Tables(0).Rows(0).Item(0))
                    _myOrigin = dstData.Tables(0).Rows(0).Item(4)
                    ' The status is stored trimmed and upper-cased so that it compares equal to
                    ' "A" in GetStationNameByOrigin.
                    _myStatus = dstData.Tables(0).Rows(0).Item(3).ToString.ToUpper.Trim
                    LoadButtons(dstData)
                End If
            End If
        Catch ex As Exception
            ' Any failure is shown and swallowed, and MultiFormAdjustment still runs after the Try
            ' block.
            MessageBox.Show(ex.Message, My.Settings.AppName)
        Finally
            dstData = Nothing
            cls = Nothing
        End Try

        Call MultiFormAdjustment(Me)
    End Sub

    Private Sub LoadButtons(ByVal dstdata As DataSet)
        Dim sEventType As String
        Dim iAccess As Integer
        sEventType = UCase(mclsRCMBFunction.GetTraceandViewCarEventType)
        ' TrainMenuAccess is tested as bit flags: 4 adds Add Cars or Pick Up, 8 adds Remove Cars
        ' or Set Out, and 16 adds Bad Order. For example, a value of 12 sets bits 4 and 8 but not
        ' 16, so no Bad Order row is added. Rows appear in the order of these tests.
        iAccess = My.Settings.TrainMenuAccess

        ' This is a substring test on the fixed text. An event type of "TRACE" is found in it, so
        ' no row is added. "TRACETRACK" is not found in it, so the row is added.
        If (iAccess And 4) = 4 _
         AndAlso "VIEW CARS IN TRAIN, TRACE".Contains(sEventType) = False Then
            If dstdata.Tables(0).Rows(0).Item(2).ToString.ToUpper = "P" Then
                'pending
                LoadTMAButtons("Add Cars")
            Else
                'arrived
                LoadTMAButtons("Pick Up")
            End If
        End If

        ' This test is the opposite of the first one: the event type must be found in the fixed
        ' text, it must not contain TRACETRACK, and the train must not be departed.
        If (iAccess And 8) = 8 _
        AndAlso sEventType.Contains("TRACETRACK") = False _
        AndAlso "VIEW CARS IN TRAIN, TRACE".Contains(sEventType) _
        AndAlso dstdata.Tables(0).Rows(0).Item(3).ToString.ToUpper <> "D" Then
            If dstdata.Tables(0).Rows(0).Item(2).ToString.ToUpper = "P" Then
                'pending
                LoadTMAButtons("Remove Cars")
            Else
                'arrived
                LoadTMAButtons("Set Out")
            End If
        End If

        If (iAccess And 16) = 16 _
        AndAlso sEventType.Contains("TRACETRACK") = False Then
            LoadTMAButtons("Bad Order")
        End If
    End Sub
    ''' <summary>
    ''' Column 1 holds the "next" value. OnGridRowClick acts on a row only when that column is
    ''' empty, and every call in this class leaves it at its default.
    ''' </summary>
    Private Sub LoadTMAButtons(ByVal sButtonCaption As String, Optional ByVal sNext As String = "")
        Dim intRow As Integer
        'Adds Button Title and next overwrite
        intRow = dgvSelect.Rows.Add()

        dgvSelect.Item(0, intRow).Value = sButtonCaption
        dgvSelect.Item(1, intRow).Value = sNext

    End Sub
    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        My.Settings.NextChildWindow = Me
        ShowOwner(Me.Owner)
        Call ShowCloseForm(Me, Me.Owner)

    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        My.Settings.ParentMenu = "MainMenu"
        ClosetoParentMenu(True)
    End Sub
    Public Sub GetStationNameByOrigin()
        Dim cls As New MobileIO(My.Settings.DBConn)
        Dim dstData As New DataSet

        Try
            ' If Load found no train, _myOrigin is Nothing and Trim throws, and the error goes
            ' to the caller.
            dstData = cls.GetStationInfoByOrigin(_myOrigin.Trim)
            If Not dstData Is Nothing AndAlso dstData.Tables(0).Rows.Count > 0 Then
                ' The event type is the one OnGridRowClick has just set, compared in upper case.
                ' So "Pick Up" matches "PICK UP", and "Bad Order TRAIN" matches "BAD ORDER TRAIN".
                Select Case mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
                    ' Events that take cars from the train's location set it as the From station.
                    ' Set Out sets it as the To station, and the view and resequence events set it
                    ' as the Origin station.
                    Case "PICK UP", "ADD CARS", "DEPART TRAIN", "REMOVE CARS"
                        mclsRCMBFunction.SetFromStationID(_myOrigin.Trim)
                        mclsRCMBFunction.SetFromStationName(dstData.Tables(0).Rows(0).Item(0))
                    Case "SET OUT"
                        mclsRCMBFunction.SetToStationID(_myOrigin)
                        mclsRCMBFunction.SetToStationName(dstData.Tables(0).Rows(0).Item(0))
                    Case "VIEW CARS IN TRAIN", "RESEQUENCE TRAIN"
                        mclsRCMBFunction.SetOriginStationID(_myOrigin)
                        mclsRCMBFunction.SetOriginStationName(dstData.Tables(0).Rows(0).Item(0))
                    Case "BAD ORDER TRAIN"
                        mclsRCMBFunction.SetOriginStationID(_myOrigin)
                        mclsRCMBFunction.SetOriginStationName(dstData.Tables(0).Rows(0).Item(0))
                        ' As on the train menu, the train status is kept, and the location becomes
                        ' the To station of an arrived train, else the From station.
                        mclsRCMBFunction.SetTrainStatus(_myStatus)
                        If _myStatus = "A" Then
                            mclsRCMBFunction.SetToStationID(_myOrigin)
                            mclsRCMBFunction.SetToStationName(dstData.Tables(0).Rows(0).Item(0))
                        Else
                            mclsRCMBFunction.SetFromStationID(_myOrigin)
                            mclsRCMBFunction.SetFromStationName(dstData.Tables(0).Rows(0).Item(0))
                        End If
                End Select
            End If

        Finally
            dstData = Nothing
            cls = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The train id, train status and From track are left as they are. Every station and To track
    ''' value is cleared to empty, and the selected car is set to 0.
    ''' </summary>
    Private Sub ResetRCMBValues()
        With mclsRCMBFunction
            .SetPathTitle("")
            .SetPathDescription("")

            .SetBadOrderCd("")
            .SetLocation("")
            .SetSelectedCarID(0)

            .SetToStationID("")
            .SetToStationName("")
            .SetToTrackID("")
            .SetToTrackName("")
            .SetFromStationID("")
            .SetFromStationName("")

            .SetOriginStationID("")
            .SetOriginStationName("")
        End With
    End Sub

    Public Sub OnGridRowClick(ByVal intRowNo As Int32)
        ' Any error in the handler jumps to ErrHandler. There the message is shown only if the
        ' form still exists.
        On Error GoTo ErrHandler
        ' This resets the trace array whenever the trace/view event type contains "TRACE", and
        ' that includes "TRACETRACK".
        If UCase(InStr(mclsRCMBFunction.GetTraceandViewCarEventType.ToString, "TRACE")) <> 0 Then
            Call TraceArrayReset()
        End If

        ' The caption text in column 0 picks the branch, so it must match exactly the captions
        ' that LoadButtons passes.
        Select Case dgvSelect.Item(0, intRowNo).Value.ToString.Trim
            Case "Pick Up", "Add Cars"
                If dgvSelect.Item(1, intRowNo).Value = "" Then
                    mclsRCMBFunction.SetInternalEventType(dgvSelect.Item(0, intRowNo).Value.ToString.Trim)
                    mclsRCMBFunction.SetInternalEventDescription(dgvSelect.Item(0, intRowNo).Value.ToString.Trim)
                    ' The event type must be set before GetStationNameByOrigin, which reads it.
                    ' The reset must come before it too, or the station values just set would be
                    ' cleared. It keeps the From track, where a track trace found the car.
                    ResetRCMBValues()
                    GetStationNameByOrigin()
                    Dim frm As New PlaceCarsTrainDG
                    My.Settings.NextChildWindow = PlaceCarsTrainDG
                    ' Only this branch records this form as the parent menu for the next form.
                    My.Settings.ParentMenu = Me.Name
                    ShowNext(frm, Me)
                    ' After ShowNext returns, this form is shown and activated again so the user
                    ' comes back to the action list.
                    Me.Show()
                    Me.Activate()
                    frm = Nothing
                End If
            Case "Set Out", "Remove Cars"
                If dgvSelect.Item(1, intRowNo).Value = "" Then
                    mclsRCMBFunction.SetInternalEventType(dgvSelect.Item(0, intRowNo).Value.ToString.Trim)
                    mclsRCMBFunction.SetInternalEventDescription(dgvSelect.Item(0, intRowNo).Value.ToString.Trim)
                    ResetRCMBValues()
                    GetStationNameByOrigin()
                    Dim frm As New SelectCarTrainDG
                    My.Settings.NextChildWindow = SelectCarTrainDG
                    ShowNext(frm, Me)
                    Me.Show()
                    Me.Activate()
                    frm = Nothing
                End If
            Case "Bad Order"
                If dgvSelect.Item(1, intRowNo).Value = "" Then
                    ' The " TRAIN" suffix makes the event type match the "BAD ORDER TRAIN" case in
                    ' GetStationNameByOrigin. That case also stores the train status and places
                    ' the location by arrival.
                    mclsRCMBFunction.SetInternalEventType(dgvSelect.Item(0, intRowNo).Value.ToString.Trim & " TRAIN")
                    mclsRCMBFunction.SetInternalEventDescription(dgvSelect.Item(0, intRowNo).Value.ToString.Trim & " TRAIN")
                    ResetRCMBValues()
                    GetStationNameByOrigin()
                    Dim frm As New BadOrderTrainDG
                    My.Settings.NextChildWindow = BadOrderTrainDG
                    ShowNext(frm, Me)
                    Me.Show()
                    Me.Activate()
                    frm = Nothing
                End If
        End Select
        Exit Sub
ErrHandler:
        If Not Me.IsDisposed Then MessageBox.Show(Err.Description, My.Settings.AppName)
    End Sub

    Private Sub dgvSelect_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        ' Row index -1 is the column header row, which is not an action.
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        OnGridRowClick(e.RowIndex)
    End Sub

End Class
