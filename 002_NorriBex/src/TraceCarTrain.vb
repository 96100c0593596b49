''' <summary>
''' A form that takes a car initial and number, looks for the car first among train detail rows and
''' then in yard inventory, and opens a location form when it finds it. An on-screen keyboard is
''' relinked to whichever text box gains focus, and Enter in either box runs the same trace click.
''' The trace validates input, queries through MobileIO, and stores the found values through setters
''' on mclsRCMBFunction, plus My.Settings in the inventory case. It then creates
''' TraceCarTrainLocation with no arguments, so those values must be stored before the form is
''' shown.
''' </summary>
Public Class TraceCarTrain
    Private Sub btnClearCarInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearCarInit.Click
        txtCarInit.Text = ""
        txtCarInit.Focus()
    End Sub

    Private Sub btnClearCarNbr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearCarNbr.Click
        txtCarnbr.Text = ""
        txtCarnbr.Focus()

    End Sub

    Private Sub txtCarInit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCarInit.GotFocus
        ' Relinking on focus sends keyboard input to the box the user is in.
        UcKeyboard1.SetLinkedTextBox(txtCarInit)
    End Sub

    Private Sub txtCarnbr_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCarnbr.GotFocus
        UcKeyboard1.SetLinkedTextBox(txtCarnbr)
    End Sub

    Private Sub btnTraceSelCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTraceSelCar.Click
        Dim mobjMobileIO As New MobileIO(My.Settings.DBConn)
        Dim mDataset As System.Data.DataSet = Nothing
        Dim myCar As Integer
        Dim myCarInt As String
        Dim mssql As String = String.Empty
        Dim frmTraceLocation As TraceCarTrainLocation
        Dim blocated As Boolean


        If TraceSignIn() = False Then
            Exit Sub
        End If
        ' TryParse is stricter than the IsNumeric check in TraceSignIn. For example, "1.5" or
        ' "3000000000" passes sign-in but fails here because neither fits an Integer.
        If Not Integer.TryParse(txtCarnbr.Text.Trim, myCar) Then
            GenericMsgOK("Car Number should be Numeric", "Trace Cars")
            txtCarnbr.Focus()
            Exit Sub
        End If
        ' Apostrophes are doubled so that, for example, O'K becomes O''K inside the quoted SQL
        ' literal. The failure message reverses this for display.
        myCarInt = txtCarInit.Text.Trim.Replace("'", "''")
        EndUseOrderedListArray()


        Try
            ' Train-detail lookup: 'P' gives "Pending <location>", otherwise 'A' or 'D' gives
            ' "Arrived" or "Departed". Ordering by trainsequence makes row 0 the lowest sequence.
            mssql = "Select td.headerid as headerid, trainid,trainsequence,case activepending when 'P' then 'Pending' else case arrivedeparted when 'A' "
            mssql = mssql + " then 'Arrived' when 'D' then 'Departed' end  end  + ' ' +  location  as traininfo,th.traincontrolnbr from traindetail td,trainheader th where th.headerid = td.headerid and "
            mssql = mssql & " equipinit = '" & myCarInt & "' and "
            mssql = mssql & " equipnbr = " & myCar & " order by trainsequence"

            mDataset = mobjMobileIO.GetGenericDataSet(mssql)
            With mclsRCMBFunction
                If Not mDataset Is Nothing Then
                    ' Only the first row is used. The Item indexes 0 to 4 follow the select list
                    ' order, so changing the columns means changing these reads.
                    If mDataset.Tables(0).Rows.Count > 0 Then
                        .SetTraceEquipInit(myCarInt)
                        .SetTraceEquipNo(myCar)
                        .SetTraceandViewCarEventType("TRACE")
                        .SetTrainHeaderID(CInt(mDataset.Tables(0).Rows(0).Item(0).ToString.Trim))
                        .SetTrainID(mDataset.Tables(0).Rows(0).Item(1).ToString.Trim)
                        ' The trainsequence column is what gets stored as the trace inventory ID
                        ' in this branch.
                        .SetTraceInvID(CInt(mDataset.Tables(0).Rows(0).Item(2)))
                        .SetTraceTrainLastEvent(CStr(mDataset.Tables(0).Rows(0).Item(3)))
                        .SetTrainControlNo(CInt(mDataset.Tables(0).Rows(0).Item(4)))
                        blocated = True
                    Else
                        ' Fallback when the car is on no train. Left joins keep the inventory row
                        ' even when the station or track is missing, and DBNull.ToString then
                        ' yields empty names.
                        mssql = "Select inventory.stationid as stationid, stations.stationname, inventory.trackid as trackid, "
                        mssql += " tracks.trackname, inventory.InventoryID from "
                        mssql += " inventory left join stations on inventory.stationid = stations.stationid "
                        mssql += " left join tracks on inventory.trackid = tracks.trackid"
                        mssql = mssql & " where  inventory.equipinit = '" & myCarInt & "' and "
                        mssql = mssql & " equipnbr = " & myCar & " order by stationid, trackid, tracksequence"

                        mDataset = mobjMobileIO.GetGenericDataSet(mssql)
                        If Not mDataset Is Nothing AndAlso mDataset.Tables(0).Rows.Count > 0 Then
                            ' In this branch the train identity comes from saved settings rather
                            ' than the query, and the event type becomes TRACETRACK.
                            .SetTrainHeaderID(My.Settings.TrainHeaderID)
                            .SetTrainID(My.Settings.TrainID)
                            .SetTrainControlNo(My.Settings.TrainControlNo)
                            .SetTraceEquipInit(myCarInt)
                            .SetTraceEquipNo(myCar)
                            .SetTraceandViewCarEventType("TRACETRACK")
                            .SetFromStationID(mDataset.Tables(0).Rows(0).Item(0).ToString.Trim)
                            .SetFromStationName(mDataset.Tables(0).Rows(0).Item(1).ToString.Trim)
                            ' Station and track are also written to My.Settings, so they outlast
                            ' this call.
                            My.Settings.StationID = .GetFromStationID().ToString.Trim
                            My.Settings.StationName = .GetFromStationName().ToString.Trim

                            .SetFromTrackID(mDataset.Tables(0).Rows(0).Item(2).ToString.Trim)
                            .SetFromTrackName(mDataset.Tables(0).Rows(0).Item(3).ToString.Trim)
                            My.Settings.TrackID = .GetFromTrackID().ToString.Trim
                            My.Settings.TrackName = .GetFromTrackName().ToString.Trim

                            .SetTraceInvID(CInt(mDataset.Tables(0).Rows(0).Item(4)))
                            blocated = True
                        End If
                    End If
                End If
            End With
            ' Disposal happens here on success and again in Finally. Setting the variable to
            ' Nothing keeps Finally from disposing it twice.
            If Not mDataset Is Nothing Then mDataset.Dispose()
            mDataset = Nothing
            txtCarInit.Focus()
            ' Lets pending UI messages, such as the focus change, run before the next form
            ' appears.
            Application.DoEvents()

            ' blocated stays False whenever either query returned Nothing or no rows.
            If blocated = True Then
                frmTraceLocation = New TraceCarTrainLocation()
                ShowNext(frmTraceLocation, Me)
                frmTraceLocation = Nothing
            Else
                GenericMsgOK("Unable to locate car " & myCarInt.Replace("''", "'") & " " & CStr(myCar), "Trace Cars")
            End If
        Catch ex As Exception
            ' Any exception, including CInt or CStr failures on row values, is only shown as a
            ' message, and no location form opens.
            GenericMsgOK(ex.Message, "Trace Cars")
        Finally
            If Not (mDataset Is Nothing) Then
                mDataset.Dispose()
                mDataset = Nothing
            End If
            If Not mobjMobileIO Is Nothing Then
                mobjMobileIO = Nothing
            End If
        End Try
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ' Back marks this form as the next child window, shows the owner, then closes this form.
        My.Settings.NextChildWindow = Me
        ShowOwner(Owner)
        ShowCloseForm(Me, Nothing)
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ' Menu records "TrainMenu" as the parent menu instead of showing the owner.
        My.Settings.ParentMenu = "TrainMenu"
        My.Settings.NextChildWindow = Me
        ShowCloseForm(Me, Nothing)
    End Sub

    Private Sub TraceCarTrain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The flag is cleared after one use, so the boxes are emptied only on the first activation
        ' after it is set.
        If mbResetTrace = True Then
            mbResetTrace = False
            txtCarnbr.Text = ""
            txtCarInit.Text = ""
        End If
        txtCarInit.Focus()
    End Sub

    Private Sub TraceCarTrain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub TraceCarTrain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = String.Format("{0} Trace Car Selection", My.Settings.AppName)
        MultiFormAdjustment(Me)
    End Sub

    Private Function TraceSignIn() As Boolean
        Dim msg As String = ""

        ' The checks run in order, so both boxes being empty gives the combined message and
        ' focuses the initial box.
        If txtCarInit.Text.Trim = "" And txtCarnbr.Text.Trim = "" Then
            msg = "Car Initial and Car Number are Required."
            txtCarInit.Focus()
        ElseIf txtCarInit.Text.Trim = "" Then
            msg = "Car Initial is Required"
            txtCarInit.Focus()
        ElseIf txtCarnbr.Text.Trim = "" Then
            msg = "Car Number is Required"
            txtCarnbr.Focus()
        ElseIf IsNumeric(txtCarnbr.Text.Trim) = False Then
            msg = "Car Number should be Numeric"
            txtCarnbr.Focus()
        End If
        If msg <> "" Then
            GenericMsgOK(msg, "Trace Cars")
            Return False
        End If

        Return True
    End Function

    Private Sub txtCarInit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCarInit.KeyDown
        ' KeyValue 13 is Enter. PerformClick runs the full button path, including validation.
        If e.KeyValue = 13 Then
            btnTraceSelCar.PerformClick()
        End If
    End Sub

    Private Sub txtCarInit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCarInit.TextChanged
        ' More than three non-blank characters moves focus on, so "ABCD" jumps to the number box
        ' while "ABC" stays.
        If txtCarInit.Text.Trim.Length > 3 Then
            txtCarnbr.Focus()
        End If
    End Sub

    Private Sub txtCarnbr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCarnbr.KeyDown
        If e.KeyValue = 13 Then
            btnTraceSelCar.PerformClick()
        End If
    End Sub

End Class
