''' <summary>
''' Lets the user trace a rail car by its initial and number. The car is looked up first in
''' inventory and, if not found there, in train detail. The first matching row is copied into the
''' shared mclsRCMBFunction object and My.Settings, and then the matching location form is opened.
''' TraceSignIn validates the input before any query runs, and ResetTrace clears the shared trace
''' state on each activation and after any error. The on-screen keyboard follows whichever textbox
''' has focus, and Enter in either textbox runs the trace.
''' </summary>
Public Class SelectTraceInv

    ''' <summary>
    ''' These values are read once, when the form is created, so later changes made by a trace or by
    ''' ResetTrace do not update them.
    ''' </summary>
    Private myFromStation As String = mclsRCMBFunction.GetFromStationID
    Private myFromStationName As String = mclsRCMBFunction.GetFromStationName

    Private Sub btnClearCarInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearCarInit.Click
        'Clear Car Initial Text
        txtCarInit.Text = ""
        txtCarInit.Focus()
    End Sub

    Private Sub btnClearCarNbr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearCarNbr.Click
        'Clear Car Number Text
        txtCarnbr.Text = ""
        txtCarnbr.Focus()
    End Sub

    Private Sub txtCarInit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCarInit.GotFocus
        UcKeyboard1.SetLinkedTextBox(txtCarInit) ' Car Init Textbox is in focus set keyboard to that textbox
    End Sub

    Private Sub txtCarnbr_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCarnbr.GotFocus
        UcKeyboard1.SetLinkedTextBox(txtCarnbr) 'Car Number Textbox is in focus set keyboard to that textbox
    End Sub

    ''' <summary>
    ''' Runs the trace. At most one of the two flags is set, because the train-detail query only
    ''' runs when the inventory query returns no rows. That flag decides which follow-up form opens,
    ''' and the not-found message shows only when neither flag is set.
    ''' </summary>
    Private Sub btnTraceSelCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTraceSelCar.Click
        Dim lblnSetFromInv As Boolean
        Dim lblnSetFromTrainDetail As Boolean
        Dim mobjMobileIO As New MobileIO(My.Settings.DBConn)
        Dim mdsMobile As New DataSet
        Dim lstrSql As String
        Dim lstrCarInit As String
        Dim llngCarNbr As Integer
        Dim loFrmTraceCarTrainLocation As TraceCarTrainLocation
        Dim loFrmSelectTraceInvLocation As SelectTraceInvLocation

        ' SignIn Values
        If TraceSignIn() = False Then Exit Sub

        ' TraceSignIn already passed IsNumeric, but that accepts text such as "12.5" or numbers
        ' too large for Integer. TryParse rejects both before the value reaches the SQL.
        If Not Integer.TryParse(txtCarnbr.Text.Trim, llngCarNbr) Then
            GenericMsgOK("Car Number should be Numeric", "Trace Cars")
            txtCarnbr.Focus()
            Exit Sub
        End If
        lstrCarInit = txtCarInit.Text
        EndUseOrderedListArrayINV() ' Call Function to clear any Ordered Item List Array information
        Try

            ' For a Standard Car Check for Car in Inventory by Car and Init
            lstrSql = "Select inventory.stationid as stationid, stations.stationname, inventory.trackid as trackid, "
            lstrSql = lstrSql & " tracks.trackname, inventory.InventoryID from "
            lstrSql = lstrSql & " inventory left join stations on inventory.stationid = stations.stationid "
            lstrSql = lstrSql & " left join tracks on inventory.stationid = tracks.stationid and inventory.trackid = tracks.trackid"
            ' Single quotes are doubled so an initial like O'B stays inside the SQL literal. The
            ' car number is inserted as the parsed integer, so it cannot carry text.
            lstrSql = lstrSql & " where  inventory.equipinit = '" & lstrCarInit.Replace("'", "''") & "' and "
            lstrSql = lstrSql & " equipnbr = " & CStr(llngCarNbr) & " order by stationid, trackid, tracksequence"
            mdsMobile = mobjMobileIO.GetGenericDataSet(lstrSql)
            With mclsRCMBFunction
                If Not mdsMobile Is Nothing Then
                    ' Only row 0 is used, which is the first match in the station, track and
                    ' tracksequence order.
                    If mdsMobile.Tables(0).Rows.Count > 0 Then
                        'Set Trace
                        .SetTraceEquipInit(lstrCarInit)
                        .SetTraceEquipNo(llngCarNbr)
                        .SetInternalEventType("TRACEINV")
                        .SetInternalEventDescription("TRACEINV")
                        .SetTraceandViewCarEventType("TRACEINV")
                        '--- Get Station ,Track, Detail and Set to RCMBClass objects
                        .SetFromStationID(mdsMobile.Tables(0).Rows(0).Item(0).ToString.Trim)
                        .SetFromStationName(mdsMobile.Tables(0).Rows(0).Item(1).ToString.Trim)
                        ' Station and track are also copied into My.Settings so that they persist
                        ' outside the shared object.
                        My.Settings.StationID = .GetFromStationID.ToString.Trim
                        My.Settings.StationName = .GetFromStationName.ToString.Trim

                        .SetFromTrackID(mdsMobile.Tables(0).Rows(0).Item(2).ToString.Trim)
                        .SetFromTrackName(mdsMobile.Tables(0).Rows(0).Item(3).ToString.Trim)
                        My.Settings.TrackID = .GetFromTrackID.ToString.Trim
                        My.Settings.TrackName = .GetFromTrackName.ToString.Trim

                        ' InventoryID is converted with CInt, so a null value throws and lands in
                        ' the Catch block, where ResetTrace undoes the partial settings made
                        ' above.
                        .SetTraceInvID(CInt(mdsMobile.Tables(0).Rows(0).Item(4)))
                        lblnSetFromInv = True
                    Else
                        'Check Train Detail if Not found in the Inventory
                        lstrSql = "Select td.headerid as headerid, trainid,trainsequence,case activepending when 'P' then 'Pending' else case arrivedeparted when 'A' "
                        lstrSql = lstrSql & " then 'Arrived' when 'D' then 'Departed' end  end  + ' ' +  location  as traininfo from traindetail td,trainheader th where th.headerid = td.headerid and "
                        lstrSql = lstrSql & " equipinit = '" & lstrCarInit.Replace("'", "''") & "' and "
                        lstrSql = lstrSql & " equipnbr = " & CStr(llngCarNbr) & " order by trainsequence"
                        mdsMobile = mobjMobileIO.GetGenericDataSet(lstrSql)
                        If Not mdsMobile Is Nothing Then
                            If mdsMobile.Tables(0).Rows.Count > 0 Then
                                'Set Trace
                                .SetTraceEquipInit(lstrCarInit)
                                .SetTraceEquipNo(llngCarNbr)
                                .SetTraceandViewCarEventType("TRACE")
                                .SetTrainHeaderID(CInt(mdsMobile.Tables(0).Rows(0).Item(0).ToString.Trim))
                                .SetTrainID(mdsMobile.Tables(0).Rows(0).Item(1).ToString.Trim)
                                ' In this branch the trace id receives the train sequence from
                                ' column 2, not an inventory id.
                                .SetTraceInvID(CInt(mdsMobile.Tables(0).Rows(0).Item(2)))
                                .SetTraceTrainLastEvent(CStr(mdsMobile.Tables(0).Rows(0).Item(3)))
                                lblnSetFromTrainDetail = True
                            End If
                        End If
                    End If
                End If

            End With
            ' Disposing here and setting the reference to Nothing means the Finally block's
            ' Nothing check does not dispose the dataset a second time.
            If Not mdsMobile Is Nothing Then mdsMobile.Dispose()
            mdsMobile = Nothing
            txtCarInit.Focus()
            ' Lets pending focus and paint messages run before the next form is shown.
            Application.DoEvents()
            If lblnSetFromTrainDetail = True Then
                loFrmTraceCarTrainLocation = New TraceCarTrainLocation
                ShowNext(loFrmTraceCarTrainLocation, Me)
                ' Activating this form again can run SelectTraceInv_Activated, which calls
                ' ResetTrace and clears the values stored above.
                Me.Show()
                Me.Activate()
                loFrmTraceCarTrainLocation = Nothing
                ' Exit Try skips the remaining branches and the not-found message. The Finally
                ' block still runs.
                Exit Try
            End If

            If lblnSetFromInv = True Then
                loFrmSelectTraceInvLocation = New SelectTraceInvLocation
                ShowNext(loFrmSelectTraceInvLocation, Me)
                Me.Show()
                Me.Activate()
                loFrmSelectTraceInvLocation = Nothing
                Exit Try
            End If

            ' Arrive here if Car is Neither in Inventory or in Train
            GenericMsgOK("Unable to locate car " & lstrCarInit & " " & CStr(llngCarNbr), "Trace Cars")
            txtCarInit.Focus()
            Exit Try

        Catch ex As System.Exception
            ' The form may already be closed by this point, so the reset and message are skipped
            ' rather than touching disposed controls.
            If Me.IsDisposed Then Exit Try
            ResetTrace()
            GenericMsgOK(ex.Message, "Trace Cars")
            Exit Try
        Finally
            If Not mdsMobile Is Nothing Then
                mdsMobile.Dispose()
                mdsMobile = Nothing
            End If
            If Not mobjMobileIO Is Nothing Then mobjMobileIO = Nothing
        End Try
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ClosetoParentMenu(True)
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ClosetoParentMenu(True)
    End Sub

    ''' <summary>
    ''' Runs each time the form becomes active, so the trace state set by an earlier trace is
    ''' cleared on return.
    ''' </summary>
    Private Sub SelectTraceInv_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        My.Settings.ParentMenu = "InvMenu"
        ResetTrace()
        ' The flag is cleared once it is used, so the textboxes are emptied only once for each
        ' time it is raised. Otherwise the typed car stays in place for another trace.
        If mbResetTrace = True Then
            mbResetTrace = False
            txtCarnbr.Text = ""
            txtCarInit.Text = ""
        End If
        txtCarInit.Focus()
    End Sub

    Private Sub SelectTraceInv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Trace Car Selection", My.Settings.AppName)
        txtCarInit.Focus()
        MultiFormAdjustment(Me)
    End Sub

    ''' <summary>
    ''' The checks run in order and only the first failing one reports. For example, "ABC" with an
    ''' empty number shows "Car Number is Required" and moves focus to the number. Both fields empty
    ''' gives the combined message with focus on the initial.
    ''' </summary>
    Private Function TraceSignIn() As Boolean
        Dim lstrMessage As String = ""
        If txtCarInit.Text.Trim = "" And txtCarnbr.Text.Trim = "" Then
            lstrMessage = "Car Initial and Car Number are Required."
            txtCarInit.Focus()
        ElseIf txtCarInit.Text.Trim = "" Then
            lstrMessage = "Car Initial is Required"
            txtCarInit.Focus()
        ElseIf txtCarnbr.Text.Trim = "" Then
            lstrMessage = "Car Number is Required"
            txtCarnbr.Focus()
        ElseIf IsNumeric(txtCarnbr.Text.Trim) = False Then
            lstrMessage = "Car Number should be Numeric"
            txtCarnbr.Focus()
        End If
        If lstrMessage <> "" Then
            GenericMsgOK(lstrMessage, "Trace Cars")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Clears the trace, train, station, track, to-track and inventory id in both the shared object
    ''' and My.Settings, and empties both data arrays.
    ''' </summary>
    Private Sub ResetTrace()
        mclsRCMBFunction.SetTraceEquipInit("")
        mclsRCMBFunction.SetTraceEquipNo(0)
        mclsRCMBFunction.SetTrainHeaderID(0)
        mclsRCMBFunction.SetTrainID("")
        My.Settings.TrainHeaderID = 0
        My.Settings.TrainID = ""
        ' IDs are cleared with Nothing while names are cleared with "". Both settings are still
        ' written as "".
        mclsRCMBFunction.SetFromStationID(Nothing)
        mclsRCMBFunction.SetFromStationName("")
        My.Settings.StationID = ""
        My.Settings.StationName = ""
        mclsRCMBFunction.SetFromTrackID(Nothing)
        mclsRCMBFunction.SetFromTrackName("")
        My.Settings.TrackID = ""
        My.Settings.TrackName = ""
        mclsRCMBFunction.SetToTrackID(Nothing)
        mclsRCMBFunction.SetToTrackName("")
        mclsRCMBFunction.SetTraceInvID(0)
        mclsRCMBFunction.ClearDataIDArray()
        mclsRCMBFunction.ClearDataLineArray()
        txtCarInit.Focus()
    End Sub

    Private Sub txtCarInit_KeyDown(ByVal sender As Object, ByVal e As Windows.Forms.KeyEventArgs) Handles txtCarInit.KeyDown
        ' KeyValue 13 is the Enter key, so pressing Enter runs the same path as the trace button.
        If e.KeyValue = 13 Then btnTraceSelCar.PerformClick()
    End Sub

    Private Sub txtCarInit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCarInit.TextChanged
        ' Once the initial exceeds three characters, focus jumps to the car number. For example,
        ' typing "ABCD" moves on the fourth keystroke, and the GotFocus handler then relinks the
        ' keyboard. Setting the text in code also triggers this.
        If txtCarInit.Text.Length > 3 Then txtCarnbr.Focus()
    End Sub

    Private Sub txtCarnbr_KeyDown(ByVal sender As Object, ByVal e As Windows.Forms.KeyEventArgs) Handles txtCarnbr.KeyDown
        ' Enter in the number box also runs the trace, matching the initial box.
        If e.KeyValue = 13 Then btnTraceSelCar.PerformClick()
    End Sub
End Class
