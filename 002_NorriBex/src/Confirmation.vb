' Confirms one yard or train event picked on earlier screens and commits it to the local SQL
' Server Compact database. Callers fill the form through its set and disable methods, and
' LoadConfirmationForm fills the rest. Accept hands the event type read from mclsRCMBFunction to
' SimpleUpdateAccept, and to TrainSpecificUpdateAccept when SimpleUpdateAccept reports the type
' unhandled. Each handled event runs in a fixed order: a table change (direct SQL, a clsmobileio
' call or a StepThrough helper), WriteFunctionHeader, detail rows through WriteFunctionDetails*,
' then an XML message passed to SendMessage, a notice and navigation. Multi-group moves and
' resequences read their car groups from maRCMBDataHold.
Imports System.Data.SqlServerCe

''' <summary>
''' Set the fields through setTrainHeaderID, setCount and setAfterCarID before Accept is pressed,
''' because the accept handlers read them and nothing else assigns them.
''' </summary>
Public Class Confirmation

    ''' <summary>
    ''' Assigned only by setTrainHeaderID. The clsmobileio train calls and the train resequence SQL
    ''' use this value, while the function header rows take mclsRCMBFunction.GetTrainHeaderID
    ''' instead.
    ''' </summary>
    Dim trainheaderid As Integer
    Dim StationID As String
    Dim TrackID As String
    ''' <summary>
    ''' Assigned only through setCount. It is the car count shown for move, fan, resequence and
    ''' train car events, and it is also passed into the clsmobileio train calls.
    ''' </summary>
    Dim fiCount As Integer = 0
    ''' <summary>
    ''' Assigned only through setAfterCarID and passed to the pickup, add and set-out calls as the
    ''' car the new cars follow.
    ''' </summary>
    Dim InsertAfterCarID As Integer
    ''' <summary>
    ''' Created when the form is constructed, on the DBConn setting. It serves the simple train SQL,
    ''' the train car calls and the dataset round trip in ResequenceCurFromInventory.
    ''' </summary>
    Dim clsmobileio As New MobileIO(My.MySettings.Default.DBConn)

    Private Sub Confirmation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Skips the whole handler while the form is already being disposed, so the Dispose and
        ' Close calls below do not run a second time for the same form.
        If Not Me.Disposing Then
            ' Closing with the window's close box runs the same navigation as the Cancel button,
            ' so the owning screens are shown again before this form goes away.
            If e.CloseReason = CloseReason.UserClosing Then ' if user hits the red X
                CancelMe()
                Me.Dispose()
                Me.Close()
            Else ' else window closed by some other method
                ' Any other close reason leaves navigation alone and only disposes and closes this
                ' form.
                Me.Dispose()
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Confirmation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor

        ' Short date and short time of the current culture. The accept methods later parse these
        ' same text boxes with CDate, so whatever text is displayed here is the time that gets
        ' recorded.
        txtDate.Text = Format(Now(), "d")
        txtTime.Text = Format(Now(), "t")

        ' Disable the date button if time adjustment is disabled
        If My.MySettings.Default.TimeAdjustmentHours.Trim = "-1" Then
            ' A TimeAdjustmentHours setting of "-1" hides the date button, and with it the only
            ' path to UpdateDateTime.
            Me.btnDate.Visible = False
        End If
        ' Load all the fields with the appropriate data
        LoadConfirmationForm(Me)

        ' For arrivals, the destination name from mclsRCMBFunction (trimmed and upper-cased)
        ' replaces whatever LoadConfirmationForm placed in txtToStation, which is why this runs
        ' after that call.
        If txtAction.Text.Trim = "Arrive Train" Then
            Me.txtToStation.Text = mclsRCMBFunction.GetToStationName.ToString.Trim.ToUpper
        End If

        ' Runs after every field is filled, so any layout change it makes sees the final contents.
        MultiFormAdjustment(Me)

        Cursor.Current = Cursors.Default
    End Sub

#Region " Button Methods "
    ' This method is the same for all train dispatch screens
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Cursor.Current = Cursors.WaitCursor

        ' SimpleUpdateAccept returns False when the event type matches none of its cases, or when
        ' it throws before a case sets its flag. The train car events (PICK UP, ADD CARS, REMOVE
        ' CARS, SET OUT) therefore reach TrainSpecificUpdateAccept.
        If Not SimpleUpdateAccept() Then
            TrainSpecificUpdateAccept()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Same navigation as closing the window with its close box.
        CancelMe()
    End Sub

    Private Sub btnDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDate.Click
        ' Opens the date/time editor and refreshes both text boxes afterwards.
        UpdateDateTime()
    End Sub
#End Region

#Region "Updates"

    ''' <summary>
    ''' Returns True once a case has claimed the event type, even if a later step throws, so the
    ''' train path never runs twice for one event. In each case, WriteFunctionHeader returns the id
    ''' that the detail writers store with every car line. The detail writers also return the
    ''' &lt;car&gt; fragments that go inside the XML &lt;cars&gt; element.
    ''' </summary>
    Private Function SimpleUpdateAccept() As Boolean
        Dim lsSQL As String = String.Empty
        Dim lsUpdateX As String = String.Empty
        Dim lsXml As String = String.Empty

        Dim lbProcessed As Boolean = False
        Dim liFunctionHeaderId As Integer = 0

        Dim lsInternalEventTypeString As String = String.Empty
        Dim lsInternalEventDesc As String
        Dim lsDateTime As String

        Try
            ' Trimmed and upper-cased so the uppercase case labels below match whatever casing
            ' mclsRCMBFunction returns.
            lsInternalEventTypeString = mclsRCMBFunction.GetInternalEventType.ToString.Trim.ToUpper
            lsInternalEventDesc = mclsRCMBFunction.GetInternalEventDescription.ToString
            ' Builds the event time as "yyyy-MM-dd HH:mm" in 24-hour form, with seconds dropped.
            ' Text that CDate cannot parse throws here, before any lbProcessed assignment, so the
            ' method returns False.
            lsDateTime = String.Format("{0} {1}", CDate(txtDate.Text.Trim).ToString("yyyy-MM-dd"), CDate(txtTime.Text.Trim).ToString("HH:mm"))

            With My.MySettings.Default
                Select Case lsInternalEventTypeString
                    ' The three header events share the SQL-then-message flow below. The inner
                    ' choice goes by the displayed action text, not the event type, so that text
                    ' must read exactly "Depart Train", "Arrive Train" or "Finalize Train", or
                    ' lsSQL stays empty.
                    Case "DEPART TRAIN", "ARRIVE TRAIN", "FINALIZE TRAIN"
                        Dim liTrainHeaderID As Integer

                        liTrainHeaderID = mclsRCMBFunction.GetTrainHeaderID
                        ' Set before any work, so an exception in the steps below still reports
                        ' the event as handled.
                        lbProcessed = True

                        Select Case txtAction.Text.Trim
                            Case "Depart Train"
                                ' Marks the header departed ('D') and sets activepending to 'A'.
                                ' The header id is an Integer and is concatenated without quotes.
                                lsSQL = "Update trainheader set arrivedeparted = 'D',activepending='A' where headerid = " & liTrainHeaderID
                                lsUpdateX = "Train Departed"
                                ' Departure records only the from-station, with event code DEPT,
                                ' and keeps the train header id so the event can be traced to its
                                ' train.
                                liFunctionHeaderId = WriteFunctionHeader(mclsRCMBFunction.GetFromStationID.Trim, String.Empty, String.Empty, String.Empty, "DEPT", String.Empty, mclsRCMBFunction.GetTrainHeaderID(), String.Empty, 0, lsDateTime)
                                lsXml = String.Format("<traindeparture road='{0}'> " & _
                                                        "<event date='{1}'/> " & _
                                                        "<train id='{2}' cntrl='{3}'/> " & _
                                                        "<station id='{4}'/> " & _
                                                        "<employees id1='{5}' id2='{6}' id3='{7}'/> " & _
                                                        "</traindeparture>", My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetTrainID().Trim), mclsRCMBFunction.GetTrainControlNo(), EncodeForXml(mclsRCMBFunction.GetFromStationID.Trim), EmployeeId1, EmployeeId2, EmployeeId3)
                            Case "Arrive Train"
                                Dim lsLocation As String

                                lsLocation = mclsRCMBFunction.GetToStationID.ToString.Trim
                                ' The destination becomes the train's location. Embedded single
                                ' quotes are doubled so a station id containing a quote stays
                                ' inside the string literal.
                                lsSQL = "Update trainheader set arrivedeparted = 'A', location = '" & lsLocation.Replace("'", "''") & "' where headerid = " & liTrainHeaderID
                                lsUpdateX = "Train Arrived"
                                ' Arrival stores the station as the header's to-station, the
                                ' reverse of departure, and the XML reports that same station.
                                liFunctionHeaderId = WriteFunctionHeader(String.Empty, String.Empty, lsLocation, String.Empty, "ARRI", String.Empty, mclsRCMBFunction.GetTrainHeaderID(), String.Empty, 0, lsDateTime)
                                lsXml = String.Format("<trainarrival road='{0}'> " & _
                                                        "<event date='{1}'/> " & _
                                                        "<train id='{2}' cntrl='{3}'/> " & _
                                                        "<station id='{4}'/> " & _
                                                        "<employees id1='{5}' id2='{6}' id3='{7}'/> " & _
                                                        "</trainarrival>", My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetTrainID().Trim), mclsRCMBFunction.GetTrainControlNo(), EncodeForXml(lsLocation), EmployeeId1, EmployeeId2, EmployeeId3)
                            Case "Finalize Train"
                                lsSQL = "Delete From trainheader where headerid = " & liTrainHeaderID   ' This will cascade delete all traindetail related records
                                lsUpdateX = "Train Finalized"
                                ' Finalize records the to-station under event code FNLT. The
                                ' header row is written before the delete below runs.
                                liFunctionHeaderId = WriteFunctionHeader(String.Empty, String.Empty, mclsRCMBFunction.GetToStationID.Trim(), String.Empty, "FNLT", String.Empty, mclsRCMBFunction.GetTrainHeaderID, String.Empty, 0, lsDateTime)
                                lsXml = String.Format("<trainfinalize road='{0}'> " & _
                                                        "<event date='{1}'/> " & _
                                                        "<train id='{2}' cntrl='{3}'/> " & _
                                                        "<station id='{4}'/> " & _
                                                        "<employees id1='{5}' id2='{6}' id3='{7}'/> " & _
                                                        "</trainfinalize>", My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetTrainID().Trim), mclsRCMBFunction.GetTrainControlNo(), EncodeForXml(mclsRCMBFunction.GetToStationID.Trim), EmployeeId1, EmployeeId2, EmployeeId3)
                        End Select

                        ' WriteFunctionHeader has already run inside the chosen case, so its row
                        ' exists even if this update reports failure. Only the message, the notice
                        ' and the navigation depend on the result.
                        If clsmobileio.ExecuteGenericSQL(lsSQL) Then
                            SendMessage(lsXml)
                            GenericMsgOK(lsUpdateX, txtAction.Text.Trim & " Confirmation")
                            mbSpecialBackTrain = True
                            ' A finalized train's header row is gone, so control returns to
                            ' SelectTrain; depart and arrive return to TrainMenu. IIf evaluates
                            ' both form arguments before choosing.
                            .NextChildWindow = CType(IIf(txtAction.Text.Trim = "Finalize Train", SelectTrain, TrainMenu), Form)
                            ClosetoParentMenu(True)
                        Else ' it failed
                            ' On failure the owning screen is shown again and this form closes,
                            ' leaving the confirmation undone.
                            ShowOwner(Me.Owner)
                            ShowCloseForm(Me, Me.Owner)
                        End If
                    Case "LOADINVUPDATE", "UNLOADINVUPDATE"
                        lbProcessed = True
                        ' The load/empty flags must be committed first. If that fails, nothing is
                        ' written to the function tables, and navigation goes back to the car
                        ' selection grid.
                        If StepThroughLuLUpdate() Then
                            ' "LOADINVUPDATE" starts with LOAD and gives code LOAD and element
                            ' loadcars. "UNLOADINVUPDATE" does not, so it gives UNLD and
                            ' unloadcars.
                            liFunctionHeaderId = WriteFunctionHeader(mclsRCMBFunction.GetFromStationID.Trim, mclsRCMBFunction.GetFromTrackID.Trim, _
                                                                       String.Empty, String.Empty, IIf(lsInternalEventTypeString.StartsWith("LOAD"), "LOAD", "UNLD"), _
                                                                       String.Empty, 0, String.Empty, 0, lsDateTime)
                            ' The XML is assembled in three steps: the opening element with
                            ' station and track, then <cars> plus the detail fragments, then the
                            ' closing tags. Every multi-car case follows this pattern.
                            lsXml = String.Format("<{0} road='{1}'> " & _
                                                      "<event date='{2}'/> " & _
                                                      "<station id='{3}'/> " & _
                                                      "<track id='{4}'/>", IIf(lsInternalEventTypeString.StartsWith("LOAD"), "loadcars", "unloadcars"), _
                                                      My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetFromStationID.Trim), _
                                                      EncodeForXml(mclsRCMBFunction.GetFromTrackID.Trim))
                            lsXml = String.Format("{0} <cars>", lsXml)
                            ' Each line from GetDataLineArray is a fixed-width car record, which
                            ' WriteFunctionDetailsArrayList splits into its id, init and number
                            ' columns.
                            lsXml += WriteFunctionDetailsArrayList(liFunctionHeaderId, mclsRCMBFunction.GetDataLineArray())
                            lsXml = String.Format("{0} </cars> </{1}>", lsXml, IIf(lsInternalEventTypeString.StartsWith("LOAD"), "loadcars", "unloadcars"))
                            SendMessage(lsXml)
                            ' The count comes from GetDataIDArray and "ed" is appended to the
                            ' action. An action of "Load" with three cars reads "3 Car(s) Loaded".
                            GenericMsgOK(String.Format("{0} Car(s) {1}ed", mclsRCMBFunction.GetDataIDArray.Count, txtAction.Text.Trim), txtAction.Text.Trim & " Confirmation")
                            ClosetoParentMenu(True)
                        Else
                            .NextChildWindow = SelectCarInventoryDG
                            ShowOwner(Me.Owner)
                            ShowCloseForm(Me, Me.Owner)
                        End If
                    ' No inventory table is changed in this case. The bad order exists only as
                    ' function header and detail rows and the outgoing message.
                    Case "BADORDERINVUPDATE"
                        lbProcessed = True
                        ' Any "light" in the lower-cased action text selects BLGT and type light.
                        ' Every other action text is recorded as BHVY and heavy.
                        liFunctionHeaderId = WriteFunctionHeader(mclsRCMBFunction.GetFromStationID.Trim, mclsRCMBFunction.GetFromTrackID.Trim, String.Empty, String.Empty, _
                                                                       IIf(txtAction.Text.Trim.ToLower.Contains("light"), "BLGT", "BHVY"), mclsRCMBFunction.GetBadOrderCode.Trim, _
                                                                       0, String.Empty, 0, lsDateTime)
                        lsXml = String.Format("<badordercars road='{0}'> " & _
                                                    "<event date='{1}'/> " & _
                                                    "<station id='{2}'/> " & _
                                                    "<track id='{3}'/> " & _
                                                    "<badorder code='{4}' type='{5}'/>", _
                                                My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetFromStationID.Trim), _
                                                EncodeForXml(mclsRCMBFunction.GetFromTrackID.Trim), EncodeForXml(mclsRCMBFunction.GetBadOrderCode.Trim), _
                                                IIf(txtAction.Text.Trim.ToLower.Contains("light"), "light", "heavy"))
                        lsXml = String.Format("{0} <cars>", lsXml)
                        lsXml += WriteFunctionDetailsArrayList(liFunctionHeaderId, mclsRCMBFunction.GetDataLineArray())
                        lsXml = String.Format("{0} </cars> </badordercars>", lsXml)
                        SendMessage(lsXml)
                        ' Only the text " Order " with its surrounding spaces is replaced, so "Bad
                        ' Order Light" with four cars reads "4 Car(s) Bad Ordered Light".
                        GenericMsgOK(String.Format("{0} Car(s) {1}", mclsRCMBFunction.GetDataIDArray.Count.ToString, Replace(txtAction.Text.Trim, " Order ", " Ordered ")), txtAction.Text.Trim & " Confirmation")
                        .NextChildWindow = InvMenu
                        ClosetoParentMenu(True)
                    Case "BAD ORDER TRAIN"
                        lbProcessed = True

                        ' Train status "D" fills only the from-station and "A" only the
                        ' to-station. Any other status leaves both empty in the header, though the
                        ' header still carries the train header id.
                        liFunctionHeaderId = WriteFunctionHeader(IIf(mclsRCMBFunction.GetTrainStatus.ToUpper.Trim = "D", mclsRCMBFunction.GetFromStationID, String.Empty), _
                                                                 String.Empty, _
                                                                 IIf(mclsRCMBFunction.GetTrainStatus.ToUpper.Trim = "A", mclsRCMBFunction.GetToStationID, String.Empty), _
                                                                 String.Empty, _
                                                                 IIf(txtAction.Text.Trim.ToLower.Contains("light"), "BLGT", "BHVY"), _
                                                                 mclsRCMBFunction.GetBadOrderCode.Trim, _
                                                                 mclsRCMBFunction.GetTrainHeaderID, _
                                                                 String.Empty, _
                                                                 0, _
                                                                 lsDateTime)
                        ' The station attribute uses the to-station for status "A" and the
                        ' from-station for every other status, so it is never blank as the header
                        ' columns can be.
                        lsXml = String.Format("<trainbadorder road='{0}'> " & _
                                                    "<event date='{1}'/> " & _
                                                    "<station id='{2}'/> " & _
                                                    "<train id='{3}' cntrl='{4}'/> " & _
                                                    "<badorder code='{5}' type='{6}'/>", _
                                                My.MySettings.Default.road, _
                                                lsDateTime, _
                                                EncodeForXml(IIf(mclsRCMBFunction.GetTrainStatus.ToUpper.Trim = "A", mclsRCMBFunction.GetToStationID, mclsRCMBFunction.GetFromStationID)), _
                                                EncodeForXml(mclsRCMBFunction.GetTrainID.Trim), _
                                                mclsRCMBFunction.GetTrainControlNo, _
                                                EncodeForXml(mclsRCMBFunction.GetBadOrderCode.Trim), _
                                                IIf(txtAction.Text.Trim.ToLower.Contains("light"), "light", "heavy"))
                        lsXml = String.Format("{0} <cars>", lsXml)
                        lsXml += WriteFunctionDetailsArrayList(liFunctionHeaderId, mclsRCMBFunction.GetDataLineArray())
                        lsXml = String.Format("{0} </cars> </trainbadorder>", lsXml)
                        SendMessage(lsXml)
                        GenericMsgOK(String.Format("{0} Car(s) {1}", mclsRCMBFunction.GetDataIDArray.Count.ToString, Replace(txtAction.Text.Trim, " Order ", " Ordered ")), txtAction.Text.Trim & " Confirmation")
                        .NextChildWindow = TrainMenu
                        ClosetoParentMenu(True)
                    ' StepThroughCU returns True on every call, so this case always writes a PCON
                    ' header, its details and a placecars message.
                    Case "CONSTRUCTIVEINVUPDATE"
                        lbProcessed = True
                        If StepThroughCU() Then
                            liFunctionHeaderId = WriteFunctionHeader(mclsRCMBFunction.GetFromStationID.Trim, mclsRCMBFunction.GetFromTrackID.Trim, _
                                                                       String.Empty, String.Empty, "PCON", _
                                                                       String.Empty, 0, String.Empty, 0, lsDateTime)
                            lsXml = String.Format("<placecars road='{0}'> " & _
                                                      "<event date='{1}'/> " & _
                                                      "<station id='{2}'/> " & _
                                                      "<track id='{3}'/>", _
                                                      My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetFromStationID.Trim), _
                                                      EncodeForXml(mclsRCMBFunction.GetFromTrackID.Trim))
                            lsXml = String.Format("{0} <cars>", lsXml)
                            lsXml += WriteFunctionDetailsArrayList(liFunctionHeaderId, mclsRCMBFunction.GetDataLineArray())
                            lsXml = String.Format("{0} </cars> </placecars>", lsXml)
                            SendMessage(lsXml)
                            GenericMsgOK(String.Format("{0} Car(s) {1}", mclsRCMBFunction.GetDataIDArray.Count.ToString, txtAction.Text.Trim), txtAction.Text.Trim & " Confirmation")
                            .NextChildWindow = InvMenu
                            ClosetoParentMenu(True)
                        Else
                            .NextChildWindow = SelectCarInventoryDG
                            ShowOwner(Me.Owner)
                            ShowCloseForm(Me, Me.Owner)
                        End If
                    ' Uses the same StepThroughCU check as the constructive case but records code
                    ' PACT and element actualplacecars.
                    Case "ACTUALINVUPDATE"
                        lbProcessed = True
                        If StepThroughCU() Then
                            liFunctionHeaderId = WriteFunctionHeader(mclsRCMBFunction.GetFromStationID.Trim, mclsRCMBFunction.GetFromTrackID.Trim, _
                                                                       String.Empty, String.Empty, "PACT", _
                                                                       String.Empty, 0, String.Empty, 0, lsDateTime)
                            lsXml = String.Format("<actualplacecars road='{0}'> " & _
                                                      "<event date='{1}'/> " & _
                                                      "<station id='{2}'/> " & _
                                                      "<track id='{3}'/>", _
                                                      My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetFromStationID.Trim), _
                                                      EncodeForXml(mclsRCMBFunction.GetFromTrackID.Trim))
                            lsXml = String.Format("{0} <cars>", lsXml)
                            lsXml += WriteFunctionDetailsArrayList(liFunctionHeaderId, mclsRCMBFunction.GetDataLineArray())
                            lsXml = String.Format("{0} </cars> </actualplacecars>", lsXml)
                            SendMessage(lsXml)
                            GenericMsgOK(String.Format("{0} Car(s) {1}", mclsRCMBFunction.GetDataIDArray.Count.ToString, txtAction.Text.Trim), txtAction.Text.Trim & " Confirmation")
                            .NextChildWindow = InvMenu
                            ClosetoParentMenu(True)
                        Else
                            .NextChildWindow = SelectCarInventoryDG
                            ShowOwner(Me.Owner)
                            ShowCloseForm(Me, Me.Owner)
                        End If
                    ' StepThroughFan has already moved the cars of every group in maRCMBDataHold.
                    ' One header with mclsRCMBFunction's from and to values then covers the detail
                    ' lines of all groups.
                    Case "MOVEINVUPDATE"
                        lbProcessed = True
                        If StepThroughFan() Then
                            liFunctionHeaderId = WriteFunctionHeader(mclsRCMBFunction.GetFromStationID.Trim, mclsRCMBFunction.GetFromTrackID.Trim, _
                                                                       mclsRCMBFunction.GetToStationID.Trim, mclsRCMBFunction.GetToTrackID.Trim, "MOVE", _
                                                                       String.Empty, 0, mclsRCMBFunction.GetAftercarinit.Trim, _
                                                                       CInt(IIf(mclsRCMBFunction.GetAftercarnbr = -1, 0, mclsRCMBFunction.GetAftercarnbr)), lsDateTime)
                            lsXml = String.Format("<movecars road='{0}'> " & _
                                                  "<event date='{1}'/> " & _
                                                  "<fromstation id='{2}'/> " & _
                                                  "<fromtrack id='{3}'/> " & _
                                                  "<tostation id='{4}'/> " & _
                                                  "<totrack id='{5}'/> " & _
                                                  "<moveafter init='{6}' nbr='{7}'/>", _
                                                  My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetFromStationID.Trim), _
                                                  EncodeForXml(mclsRCMBFunction.GetFromTrackID.Trim), EncodeForXml(mclsRCMBFunction.GetToStationID.Trim), _
                                                  EncodeForXml(mclsRCMBFunction.GetToTrackID.Trim), mclsRCMBFunction.GetAftercarinit.Trim, _
                                                  IIf(mclsRCMBFunction.GetAftercarnbr = -1, String.Empty, mclsRCMBFunction.GetAftercarnbr))
                            lsXml = String.Format("{0} <cars>", lsXml)
                            ' With an empty maRCMBDataHold the upper bound is -1, the loop body
                            ' never runs, and the message carries an empty <cars> element.
                            For iCountx As Integer = 0 To maRCMBDataHold.GetUpperBound(0)
                                lsXml += WriteFunctionDetailsArray(liFunctionHeaderId, maRCMBDataHold(iCountx).staDataLine)
                            Next
                            lsXml = String.Format("{0} </cars> </movecars>", lsXml)
                            SendMessage(lsXml)
                            ' Uses fiCount rather than a count of detail lines, and appends "d" to
                            ' the action, so "Move" with five cars reads "5 Car(s) Moved".
                            GenericMsgOK(String.Format("{0} Car(s) {1}d", fiCount, txtAction.Text.Trim), txtAction.Text.Trim & " Confirmation")
                            .NextChildWindow = InvMenu
                            ClosetoParentMenu(True)
                        Else
                            .NextChildWindow = SelectMoveTrackInventoryDG
                            ShowOwner(Me.Owner)
                            ShowCloseForm(Me, Me.Owner)
                        End If
                    Case "RESEQUENCEINVUPDATE"
                        lbProcessed = True
                        ' New track positions are committed in one transaction first. On failure,
                        ' control returns to the resequence selection grid.
                        If StepThroughResequenceInvUpdate() Then
                            liFunctionHeaderId = WriteFunctionHeader(mclsRCMBFunction.GetFromStationID.Trim, mclsRCMBFunction.GetFromTrackID.Trim, String.Empty, String.Empty, "RTRK", _
                                                                     String.Empty, 0, String.Empty, 0, lsDateTime)
                            lsXml = String.Format("<resequencecars road='{0}'> " & _
                                                  "<event date='{1}'/> " & _
                                                  "<station id='{2}'/> " & _
                                                  "<track id='{3}'/>", _
                                                  My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetFromStationID.Trim), _
                                                  EncodeForXml(mclsRCMBFunction.GetFromTrackID.Trim))
                            lsXml = String.Format("{0} <cars>", lsXml)
                            For iCountx As Integer = 0 To maRCMBDataHold.GetUpperBound(0)
                                lsXml += WriteFunctionDetailsArray(liFunctionHeaderId, maRCMBDataHold(iCountx).staDataLine)
                            Next
                            lsXml = String.Format("{0} </cars> </resequencecars>", lsXml)
                            SendMessage(lsXml)
                            GenericMsgOK(String.Format("{0} Car(s) {1}d", fiCount, txtAction.Text.Trim), txtAction.Text.Trim & " Confirmation")
                            .NextChildWindow = InvMenu
                            ' The only success branch that also calls ShowOwner before
                            ' ClosetoParentMenu.
                            ShowOwner(Me.Owner)
                            ClosetoParentMenu(True)
                        Else
                            .NextChildWindow = SelectResequenceCarInventoryDG
                            ShowOwner(Me.Owner)
                            ShowCloseForm(Me, Me.Owner)
                        End If
                    Case "RESEQUENCETRAINUPDATE"
                        lbProcessed = True
                        ' Renumbers the train's detail rows. The header that follows carries only
                        ' the train header id, with every station and track column empty.
                        If StepThroughResequenceTrainUpdate() Then
                            liFunctionHeaderId = WriteFunctionHeader(String.Empty, String.Empty, String.Empty, String.Empty, "RTRN", _
                                                                     String.Empty, mclsRCMBFunction.GetTrainHeaderID, String.Empty, 0, lsDateTime)
                            lsXml = String.Format("<trainresequence road='{0}'> " & _
                                                  "<event date='{1}'/> " & _
                                                  "<train id='{2}' cntrl='{3}'/>", _
                                                  My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetTrainID), EncodeForXml(mclsRCMBFunction.GetTrainControlNo))
                            lsXml = String.Format("{0} <cars>", lsXml)
                            For iCountx As Integer = 0 To maRCMBDataHold.GetUpperBound(0)
                                lsXml += WriteFunctionDetailsArray(liFunctionHeaderId, maRCMBDataHold(iCountx).staDataLine)
                            Next
                            lsXml = String.Format("{0} </cars> </trainresequence>", lsXml)
                            SendMessage(lsXml)
                            GenericMsgOK(String.Format("{0} Car(s) {1}d", fiCount, txtAction.Text.Trim), txtAction.Text.Trim & " Confirmation")
                            .NextChildWindow = TrainMenu
                            ClosetoParentMenu(True)
                        Else
                            .NextChildWindow = ResequenceTrainDG
                            ShowOwner(Me.Owner)
                            ShowCloseForm(Me, Me.Owner)
                        End If
                    ' Cars move through the same StepThroughFan as MOVEINVUPDATE. Here each group
                    ' gets its own header with its own from, to and anchor values, and its own
                    ' movecars message sent inside the loop.
                    Case "FANINVUPDATE"
                        lbProcessed = True
                        If StepThroughFan() Then
                            For iCountx As Integer = 0 To maRCMBDataHold.GetUpperBound(0)
                                liFunctionHeaderId = WriteFunctionHeader(maRCMBDataHold(iCountx).stsFromStation.Trim, maRCMBDataHold(iCountx).stsFromTrack.Trim, _
                                                                         maRCMBDataHold(iCountx).stsToStation.Trim, maRCMBDataHold(iCountx).stsToTrack.Trim, "MOVE", _
                                                                         String.Empty, 0, maRCMBDataHold(iCountx).stsAftercarinit.Trim, _
                                                                         CInt(IIf(maRCMBDataHold(iCountx).stiAftercarnbr = -1, 0, maRCMBDataHold(iCountx).stiAftercarnbr)), lsDateTime)
                                lsXml = String.Format("<movecars road='{0}'> " & _
                                                      "<event date='{1}'/> " & _
                                                      "<fromstation id='{2}'/> " & _
                                                      "<fromtrack id='{3}'/> " & _
                                                      "<tostation id='{4}'/> " & _
                                                      "<totrack id='{5}'/> " & _
                                                      "<moveafter init='{6}' nbr='{7}'/>", _
                                                      My.MySettings.Default.road, lsDateTime, EncodeForXml(maRCMBDataHold(iCountx).stsFromStation.Trim), _
                                                      EncodeForXml(maRCMBDataHold(iCountx).stsFromTrack.Trim), EncodeForXml(maRCMBDataHold(iCountx).stsToStation.Trim), _
                                                      EncodeForXml(maRCMBDataHold(iCountx).stsToTrack.Trim), maRCMBDataHold(iCountx).stsAftercarinit.Trim, _
                                                      IIf(maRCMBDataHold(iCountx).stiAftercarnbr = -1, String.Empty, maRCMBDataHold(iCountx).stiAftercarnbr))
                                lsXml = String.Format("{0} <cars>", lsXml)
                                lsXml += WriteFunctionDetailsArray(liFunctionHeaderId, maRCMBDataHold(iCountx).staDataLine)
                                lsXml = String.Format("{0} </cars> </movecars>", lsXml)
                                SendMessage(lsXml)
                            Next
                            ' "ned" is appended to the action, so "Fan" with six cars reads "6
                            ' Car(s) Fanned".
                            GenericMsgOK(String.Format("{0} Car(s) {1}ned", fiCount, txtAction.Text.Trim), txtAction.Text.Trim & " Confirmation")
                            .NextChildWindow = InvMenu
                            ClosetoParentMenu(True)
                        Else
                            .NextChildWindow = SelectFanInventoryDG
                            ShowOwner(Me.Owner)
                            ShowCloseForm(Me, Me.Owner)
                        End If
                    Case "STOREINVUPDATE"
                        lbProcessed = True
                        ' StepThroughStore returns True on every call, so this case always records
                        ' STEA and sends a storecars message.
                        If StepThroughStore() Then
                            liFunctionHeaderId = WriteFunctionHeader(mclsRCMBFunction.GetFromStationID.Trim, mclsRCMBFunction.GetFromTrackID.Trim, _
                                                                       String.Empty, String.Empty, "STEA", _
                                                                       String.Empty, 0, String.Empty, 0, lsDateTime)
                            lsXml = String.Format("<storecars road='{0}'> " & _
                                                      "<event date='{1}'/> " & _
                                                      "<station id='{2}'/> " & _
                                                      "<track id='{3}'/>", _
                                                      My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetFromStationID.Trim), _
                                                      EncodeForXml(mclsRCMBFunction.GetFromTrackID.Trim))
                            lsXml = String.Format("{0} <cars>", lsXml)
                            lsXml += WriteFunctionDetailsArrayList(liFunctionHeaderId, mclsRCMBFunction.GetDataLineArray())
                            lsXml = String.Format("{0} </cars> </storecars>", lsXml)
                            SendMessage(lsXml)
                            GenericMsgOK(String.Format("{0} Car(s) Placed In Storage", mclsRCMBFunction.GetDataIDArray.Count.ToString), txtAction.Text.Trim & " Confirmation")
                            .NextChildWindow = InvMenu
                            ClosetoParentMenu(True)
                        Else
                            .NextChildWindow = SelectCarInventoryDG
                            ShowOwner(Me.Owner)
                            ShowCloseForm(Me, Me.Owner)
                        End If
                    ' No inventory table is changed. The value from GetBadOrderCode is stored as
                    ' the charge code in both the header and the XML.
                    Case "CHARGEINVUPDATE"
                        lbProcessed = True
                        liFunctionHeaderId = WriteFunctionHeader(mclsRCMBFunction.GetFromStationID.Trim, mclsRCMBFunction.GetFromTrackID.Trim, _
                                                                 String.Empty, String.Empty, "CHRG", _
                                                                 mclsRCMBFunction.GetBadOrderCode.Trim, 0, String.Empty, 0, lsDateTime)
                        lsXml = String.Format("<chargecars road='{0}'> " & _
                                                  "<event date='{1}'/> " & _
                                                  "<station id='{2}'/> " & _
                                                  "<track id='{3}'/> " & _
                                                  "<charge code='{4}'/>", _
                                                  My.MySettings.Default.road, lsDateTime, EncodeForXml(mclsRCMBFunction.GetFromStationID.Trim), _
                                                  EncodeForXml(mclsRCMBFunction.GetFromTrackID.Trim), EncodeForXml(mclsRCMBFunction.GetBadOrderCode.Trim))
                        lsXml = String.Format("{0} <cars>", lsXml)
                        lsXml += WriteFunctionDetailsArrayList(liFunctionHeaderId, mclsRCMBFunction.GetDataLineArray())
                        lsXml = String.Format("{0} </cars> </chargecars>", lsXml)
                        SendMessage(lsXml)
                        GenericMsgOK(String.Format("{0} Car(s) Charged", mclsRCMBFunction.GetDataIDArray.Count.ToString), txtAction.Text.Trim & " Confirmation")
                        .NextChildWindow = InvMenu
                        ClosetoParentMenu(True)
                End Select
            End With
        Catch ex As Exception
            ' Shows the full exception text. lbProcessed keeps the value it had, so a failure
            ' after a case began still stops the train path from running.
            MessageBox.Show(String.Format("The following error occured while performing {0}. Please contact CALROREX Support.{1}{2}.", txtAction.Text.Trim, Chr(13) & Chr(10), ex.ToString), My.MySettings.Default.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lbProcessed
    End Function

    ''' <summary>
    ''' Handles the train car events. Each clsmobileio call returns an empty string on success or an
    ''' error text, and only an empty return leads to header, detail and XML writing. The notice and
    ''' navigation after the Select run either way.
    ''' </summary>
    Private Sub TrainSpecificUpdateAccept()
        Dim liFunctionHeaderId As Integer = 0
        Dim lsInternalEventTypeString As String = String.Empty
        Dim liCountx As Integer
        Dim lsDataIDList As String = String.Empty
        Dim lsReturnStatus As String
        Dim lsStationID As String = String.Empty
        Dim lsTrackID As String = String.Empty
        Dim lsUpdateType As String = String.Empty
        Dim lsXml As String = String.Empty
        Dim lsUpdateText As String

        lsReturnStatus = String.Empty
        lsUpdateType = String.Empty

        Try
            With mclsRCMBFunction
                ' Upper-cased but not trimmed here, unlike SimpleUpdateAccept, so surrounding
                ' spaces would stop every case below from matching.
                lsInternalEventTypeString = .GetInternalEventType.ToString.ToUpper

                ' Put all the cars that were checked into a comma delimited string
                For liCountx = 0 To .GetDataIDArray.Count - 1
                    ' Joins the selected ids with commas and no leading comma: ids 12, 15 and 20
                    ' give "12,15,20", and an empty id array leaves an empty string.
                    If lsDataIDList = "" Then
                        lsDataIDList = .GetDataIDArray.Item(liCountx).ToString
                    Else
                        lsDataIDList = lsDataIDList & "," & .GetDataIDArray.Item(liCountx).ToString
                    End If
                Next

                ' Same "yyyy-MM-dd HH:mm" event time that SimpleUpdateAccept builds from the two
                ' text boxes.
                lsUpdateText = String.Format("{0} {1}", CDate(txtDate.Text.Trim).ToString("yyyy-MM-dd"), CDate(txtTime.Text.Trim).ToString("HH:mm"))

                Select Case lsInternalEventTypeString
                    Case "PICK UP"
                        lsStationID = .GetFromStationID.Trim.ToUpper
                        lsTrackID = .GetFromTrackID.Trim.ToUpper
                        ' Pickup takes cars from the from-station and from-track. It passes the
                        ' form's trainheaderid, fiCount and InsertAfterCarID, the displayed
                        ' location and maOrderedArray to clsmobileio.
                        lsReturnStatus = clsmobileio.PickupCarsForTrain(txtLocation.Text.Trim, lsStationID, lsTrackID, trainheaderid, fiCount, InsertAfterCarID, lsDataIDList, maOrderedArray)

                        If lsReturnStatus = "" Then
                            ' Recorded as PICK with the after-car anchor. A -1 anchor number is
                            ' stored as 0 and sent as an empty nbr attribute.
                            liFunctionHeaderId = WriteFunctionHeader(lsStationID, lsTrackID, String.Empty, String.Empty, "PICK", _
                                                                        String.Empty, .GetTrainHeaderID, .GetAftercarinit.Trim, _
                                                                        CInt(IIf(.GetAftercarnbr = -1, 0, .GetAftercarnbr)), lsUpdateText)
                            lsXml = String.Format("<trainpickup road='{0}'> " & _
                                                  "<event date='{1}'/> " & _
                                                  "<train id='{2}' cntrl='{3}'/> " & _
                                                  "<pickupafter init='{4}' nbr='{5}'/>", _
                                                  My.MySettings.Default.road, lsUpdateText, EncodeForXml(.GetTrainID.Trim), .GetTrainControlNo, .GetAftercarinit.Trim, _
                                                  IIf(.GetAftercarnbr = -1, String.Empty, .GetAftercarnbr))
                            lsXml = String.Format("{0} <cars>", lsXml)
                            lsXml += WriteFunctionDetailsArrayList(liFunctionHeaderId, .GetDataLineArray())
                            lsXml = String.Format("{0} </cars> </trainpickup>", lsXml)
                            lsUpdateType = " Car(s) Picked Up"
                        Else
                            MsgBox(lsReturnStatus)
                        End If
                    ' Adding cars is recorded exactly like a pickup, with event PICK and element
                    ' trainpickup; only the clsmobileio call and the notice text differ.
                    Case "ADD CARS"
                        lsStationID = .GetFromStationID.Trim.ToUpper
                        lsTrackID = .GetFromTrackID.Trim.ToUpper
                        lsReturnStatus = clsmobileio.AddCarsForTrain(txtLocation.Text.Trim, lsStationID, lsTrackID, trainheaderid, fiCount, InsertAfterCarID, lsDataIDList, maOrderedArray)

                        If lsReturnStatus = "" Then
                            liFunctionHeaderId = WriteFunctionHeader(lsStationID, lsTrackID, String.Empty, String.Empty, "PICK", _
                                                                    String.Empty, .GetTrainHeaderID, .GetAftercarinit.Trim, _
                                                                    CInt(IIf(.GetAftercarnbr = -1, 0, .GetAftercarnbr)), lsUpdateText)
                            lsXml = String.Format("<trainpickup road='{0}'> " & _
                                                  "<event date='{1}'/> " & _
                                                  "<train id='{2}' cntrl='{3}'/> " & _
                                                  "<pickupafter init='{4}' nbr='{5}'/>", _
                                                  My.MySettings.Default.road, lsUpdateText, EncodeForXml(.GetTrainID.Trim), .GetTrainControlNo, .GetAftercarinit.Trim, _
                                                  IIf(.GetAftercarnbr = -1, String.Empty, .GetAftercarnbr))
                            lsXml = String.Format("{0} <cars>", lsXml)
                            lsXml += WriteFunctionDetailsArrayList(liFunctionHeaderId, .GetDataLineArray())
                            lsXml = String.Format("{0} </cars> </trainpickup>", lsXml)
                            lsUpdateType = " Car(s) Added to Train"
                        Else
                            MsgBox(lsReturnStatus)
                        End If
                    Case "REMOVE CARS"
                        ' Removal needs only the train header id and the id list. Its header
                        ' carries no station or track and uses event SET with element trainsetout.
                        lsReturnStatus = clsmobileio.RemoveCarsForTrain(trainheaderid, lsDataIDList)

                        If lsReturnStatus = "" Then
                            liFunctionHeaderId = WriteFunctionHeader(String.Empty, String.Empty, String.Empty, String.Empty, "SET", _
                                                                    String.Empty, .GetTrainHeaderID, String.Empty, _
                                                                    0, lsUpdateText)
                            lsXml = String.Format("<trainsetout road='{0}'> " & _
                                                  "<event date='{1}'/> " & _
                                                  "<train id='{2}' cntrl='{3}'/>", _
                                                  My.MySettings.Default.road, lsUpdateText, EncodeForXml(.GetTrainID.Trim), .GetTrainControlNo)
                            lsXml = String.Format("{0} <cars>", lsXml)
                            lsXml += WriteFunctionDetailsArrayList(liFunctionHeaderId, .GetDataLineArray())
                            lsXml = String.Format("{0} </cars> </trainsetout>", lsXml)
                            lsUpdateType = " Car(s) Removed"
                        Else
                            MsgBox(lsReturnStatus)
                        End If
                    Case "SET OUT"
                        ' Set-out takes its station and track from the destination side, the
                        ' opposite of pickup.
                        lsStationID = .GetToStationID.Trim.ToUpper
                        lsTrackID = .GetToTrackID.Trim.ToUpper
                        lsReturnStatus = clsmobileio.SetoutCarsForTrain(txtLocation.Text.Trim, lsStationID, lsTrackID, trainheaderid, fiCount, InsertAfterCarID, lsDataIDList, maOrderedArray)

                        If lsReturnStatus = "" Then
                            liFunctionHeaderId = WriteFunctionHeader(String.Empty, String.Empty, lsStationID, lsTrackID, "SET", _
                                                                    String.Empty, .GetTrainHeaderID, .GetAftercarinit.Trim, _
                                                                    CInt(IIf(.GetAftercarnbr = -1, 0, .GetAftercarnbr)), lsUpdateText)

                            lsXml = String.Format("<trainsetout road='{0}'> " & _
                                                              "<event date='{1}'/> " & _
                                                              "<train id='{2}' cntrl='{3}'/> " & _
                                                              "<station id='{4}'/> " & _
                                                              "<track id='{5}'/> " & _
                                                              "<setoutafter init='{6}' nbr='{7}'/>", _
                                                              My.MySettings.Default.road, lsUpdateText, EncodeForXml(.GetTrainID.Trim), .GetTrainControlNo, EncodeForXml(lsStationID), EncodeForXml(lsTrackID), .GetAftercarinit.Trim, _
                                                              IIf(.GetAftercarnbr = -1, String.Empty, .GetAftercarnbr))
                            lsXml = String.Format("{0} <cars>", lsXml)
                            lsXml += WriteFunctionDetailsArrayList(liFunctionHeaderId, .GetDataLineArray())
                            lsXml = String.Format("{0} </cars> </trainsetout>", lsXml)
                            lsUpdateType = " Car(s) Set out"
                        Else
                            MsgBox(lsReturnStatus)
                        End If
                End Select
            End With

            ' lsXml is non-empty only when one of the cases above succeeded, so a failed call
            ' sends no message.
            If lsXml.Trim.Length > 0 Then
                SendMessage(lsXml)
            End If

            ' Runs even after a failed call, when lsUpdateType is still empty, so the notice then
            ' shows only the count, for example "3".
            GenericMsgOK(String.Format("{0}{1}", fiCount, lsUpdateType), txtAction.Text.Trim & " Confirmation")

            With My.MySettings.Default
                .NextChildWindow = TrainMenu

                ' Navigation to TrainMenu and the mbSpecialBackTrain flag are set whether or not
                ' the train update succeeded.
                mbSpecialBackTrain = True

                ClosetoParentMenu(True)
            End With

        Catch ex As Exception
            MessageBox.Show(String.Format("The following error occured while performing {0}. Please contact CALROREX Support.{1}{2}.", txtAction.Text.Trim, Chr(13) & Chr(10), ex.ToString), My.MySettings.Default.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lets another form replace the displayed event time, using the same short formats as Load;
    ''' the accept methods parse this text later.
    ''' </summary>
    Public Sub SetDateTime(ByVal argdatetime As Date)
        txtDate.Text = Format(argdatetime, "d")
        txtTime.Text = Format(argdatetime, "t")
    End Sub

#Region "Train Resequence"
    Private Function StepThroughResequenceTrainUpdate() As Boolean
        Dim iCountx As Integer
        Dim iy As Integer
        Dim lSqlCon As SqlCeConnection
        Dim lSqlCMD As SqlCeCommand
        Dim lSqlParamater As SqlCeParameter
        Dim liMaxTrainSeq As Integer
        Dim tSqlTran As SqlCeTransaction

        tSqlTran = Nothing

        lSqlCon = New SqlCeConnection(My.MySettings.Default.DBConn)
        lSqlCMD = New SqlCeCommand
        lSqlParamater = Nothing
        ' The offset must exceed every real train sequence, so lifted rows can never collide with
        ' rows not yet renumbered.
        liMaxTrainSeq = 999999

        Try
            ' Open the database connection for transactions
            lSqlCon.Open()

            tSqlTran = lSqlCon.BeginTransaction()
            With lSqlCMD
                .Connection = lSqlCon
                .Transaction = tSqlTran
                For iCountx = 0 To maRCMBDataHold.GetUpperBound(0)
                    ' The command text is reset and re-prepared for each group, because the
                    ' shift-back statement below replaces it.
                    .CommandText = "Update traindetail set trainsequence = @newSeq where headerid = " & trainheaderid & " and trainsequence = @trainSeq"
                    .Parameters.Clear()
                    lSqlParamater = New SqlCeParameter("@newSeq", SqlDbType.Int)
                    .Parameters.Add(lSqlParamater)
                    lSqlParamater = New SqlCeParameter("@trainSeq", SqlDbType.Int)
                    .Parameters.Add(lSqlParamater)
                    .Prepare()

                    For iy = 0 To maRCMBDataHold(iCountx).staDataID.GetUpperBound(0)
                        ' With staDataID {3,1,2}, row 3 becomes 1000000, row 1 becomes 1000001 and
                        ' row 2 becomes 1000002. The shift back then makes them 1, 2 and 3.
                        .Parameters(0).Value = (iy + 1) + liMaxTrainSeq
                        .Parameters(1).Value = maRCMBDataHold(iCountx).staDataID(iy).ToString.Trim
                        .ExecuteNonQuery()
                    Next

                    ' The shift back subtracts the offset from every row of the train, so every
                    ' car of the train must have been lifted in the loop above. It runs whenever
                    ' the group holds at least one entry.
                    If maRCMBDataHold(iCountx).staDataID.GetUpperBound(0) >= 0 Then
                        .CommandText = "Update traindetail set trainsequence = trainsequence - " & liMaxTrainSeq & " where headerid = " & trainheaderid
                        .ExecuteNonQuery()
                    End If
                Next
            End With
            ' Commits only after every group. Any exception rolls back all groups together and
            ' returns False.
            tSqlTran.Commit()
            Return True

        Catch ex As Exception
            If tSqlTran IsNot Nothing Then tSqlTran.Rollback()
            Return False

        Finally
            lSqlParamater = Nothing
            lSqlCMD.Dispose()
            lSqlCMD = Nothing
            tSqlTran = Nothing
            lSqlCon.Close()
            lSqlCon = Nothing
        End Try
    End Function
#End Region

#Region "Resequence the Inventory (Inventroy Resequence)"

    ''' <summary>
    ''' Matches rows by InventoryID rather than by sequence, so no temporary offset is needed. Each
    ''' group in maRCMBDataHold is numbered from 1, and all writes share one transaction that is
    ''' rolled back as a whole on any exception.
    ''' </summary>
    Private Function StepThroughResequenceInvUpdate() As Boolean
        Dim iCountx As Integer
        Dim iy As Integer
        Dim lSqlCon As SqlCeConnection
        Dim lSqlCMD As SqlCeCommand
        Dim lSqlParamater As SqlCeParameter
        Dim tSqlTran As SqlCeTransaction

        tSqlTran = Nothing

        lSqlCon = New SqlCeConnection(My.MySettings.Default.DBConn)
        lSqlCMD = New SqlCeCommand
        lSqlParamater = Nothing

        Try
            ' Open the database connection for transactions
            lSqlCon.Open()

            tSqlTran = lSqlCon.BeginTransaction()
            lSqlCMD.Connection = lSqlCon
            lSqlCMD.Transaction = tSqlTran
            lSqlCMD.CommandText = "Update Inventory set tracksequence = @newSeq where InventoryID = @invId"
            lSqlParamater = New SqlCeParameter("@newSeq", SqlDbType.Int)
            lSqlCMD.Parameters.Add(lSqlParamater)
            lSqlParamater = New SqlCeParameter("@invId", SqlDbType.Int)
            lSqlCMD.Parameters.Add(lSqlParamater)
            lSqlCMD.Prepare()

            For iCountx = 0 To maRCMBDataHold.GetUpperBound(0)
                With maRCMBDataHold(iCountx)
                    For iy = 0 To .staDataID.GetUpperBound(0)
                        ' Ids listed as {305, 301, 309} receive track sequences 1, 2 and 3 in that
                        ' order.
                        lSqlCMD.Parameters(0).Value = (iy + 1)
                        lSqlCMD.Parameters(1).Value = .staDataID(iy).ToString.Trim
                        lSqlCMD.ExecuteNonQuery()
                    Next
                End With
            Next

            tSqlTran.Commit()
            Return True
        Catch ex As Exception
            If tSqlTran IsNot Nothing Then tSqlTran.Rollback()
            Return False
        Finally
            lSqlParamater = Nothing
            lSqlCMD.Dispose()
            lSqlCMD = Nothing
            tSqlTran = Nothing
            lSqlCon.Close()
            lSqlCon = Nothing
        End Try

    End Function
#End Region

#Region "Resequence the Inventory (Final)"
    ''' <summary>
    ''' First step of a move. It relocates group iRec's cars to the group's destination station and
    ''' track and parks them at 990000 plus consecutive positions after iStart. That range lies
    ''' outside the shift done by ResequenceCurToInventory.
    ''' </summary>
    Private Sub MoveResequenceTemp(ByVal iRec As Integer, ByVal iStart As Integer, ByVal thiscmd As SqlCeCommand)
        Dim iCountx As Integer

        ' Repaints the form while the transaction runs.
        Me.Refresh()

        With thiscmd
            ' Destination station and track are embedded as literals with single quotes doubled.
            ' Sequence and id go in as parameters, so one prepared statement serves every car.
            .CommandText = "Update Inventory set tracksequence = @trackSeq, stationid = '" & _
                            maRCMBDataHold(iRec).stsToStation.Replace("'", "''") & "', trackid = '" & _
                            maRCMBDataHold(iRec).stsToTrack.Replace("'", "''") & "' where InventoryID = @invId"
            .Parameters.Add(New SqlCeParameter("@trackSeq", SqlDbType.Int))
            .Parameters.Add(New SqlCeParameter("@invId", SqlDbType.Int))
            .Prepare()

            For iCountx = 0 To maRCMBDataHold(iRec).staDataID.GetUpperBound(0)
                iStart += 1
                ' With iStart 4 and three cars, the parked sequences are 990005, 990006 and
                ' 990007. iStart is passed ByVal, so the caller's value is unchanged.
                .Parameters(0).Value = 990000 + iStart
                .Parameters(1).Value = maRCMBDataHold(iRec).staDataID(iCountx)
                .ExecuteNonQuery()
            Next
        End With
    End Sub

    ''' <summary>
    ''' Second step of a move. On the destination track, cars from position iStart up to 990000 move
    ''' up by iRecCount, opening a gap for the parked cars.
    ''' </summary>
    Private Sub ResequenceCurToInventory(ByVal iRec As Integer, ByVal iRecCount As Integer, ByVal iStart As Integer, ByVal thiscmd As SqlCeCommand)
        Dim lssql As String
        Dim iCountx As Integer

        iCountx = iRec

        lssql = "Update Inventory set tracksequence = tracksequence + " & iRecCount
        lssql = lssql & " where stationid = '" & maRCMBDataHold(iCountx).stsToStation.ToString.Trim.Replace("'", "''") & "' and "
        lssql = lssql & " trackid = '" & maRCMBDataHold(iCountx).stsToTrack.ToString.Trim.Replace("'", "''") & "' " & " and tracksequence "
        ' BETWEEN is inclusive on both ends. Parked cars sit above 990000, so this shift never
        ' touches them.
        lssql = lssql & " between " & iStart & " and 990000"
        With thiscmd
            .CommandText = lssql
            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Renumbers the source track 1..n in its current order after cars have left it. Only group 0's
    ''' from-station and from-track are used, through a DataSet round trip outside any transaction.
    ''' </summary>
    Private Function ResequenceCurFromInventory() As Boolean
        Dim lolDataSet As DataSet
        Dim lsSQL As String
        Dim iCountx As Integer
        Dim lodadapter As SqlCeDataAdapter

        Try
            lolDataSet = New DataSet
            lodadapter = New SqlCeDataAdapter
            lsSQL = "select InventoryID, tracksequence,StationID, TrackID from Inventory where stationid = '"
            lsSQL = lsSQL & maRCMBDataHold(0).stsFromStation.ToString.Trim.Replace("'", "''")
            lsSQL = lsSQL & "' and trackid = '" & maRCMBDataHold(0).stsFromTrack.ToString.Trim.Replace("'", "''")
            lsSQL = lsSQL & "' order by tracksequence"

            If clsmobileio.SetupGenericDynamicDS(lolDataSet, lodadapter, lsSQL, "Inventory") Then
                Me.Refresh()
                With lolDataSet
                    For iCountx = 0 To .Tables(0).Rows.Count - 1
                        .Tables(0).Rows(iCountx).BeginEdit()
                        ' A source track left with sequences 1, 3, 5 and 6 after a move becomes 1,
                        ' 2, 3 and 4.
                        .Tables(0).Rows(iCountx).Item("tracksequence") = iCountx + 1
                        .Tables(0).Rows(iCountx).EndEdit()
                    Next
                End With
                clsmobileio.WriteBackGenericDynamicDS(lodadapter, lolDataSet)
            End If
            lolDataSet.Dispose()
            lodadapter.Dispose()
            ' Returns True whenever no exception was raised, including when SetupGenericDynamicDS
            ' reports False.
            Return True
        Catch ex As Exception
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Final step of a move. It subtracts 990000 from every Inventory row above 990000 on any
    ''' track, dropping the parked cars into the gap. Cars parked at 990005-990007 land on 5, 6 and
    ''' 7, while the shifted cars now start at 8.
    ''' </summary>
    Private Sub ResequenceFinal(ByVal thiscmd As SqlCeCommand)
        Dim lssql As String

        lssql = "Update Inventory set tracksequence = tracksequence - 990000 "
        lssql = lssql & " where tracksequence > 990000"
        With thiscmd
            .CommandText = lssql
            .ExecuteNonQuery()
        End With
    End Sub
#End Region

#Region "Move the Inventory"
    ''' <summary>
    ''' Moves each group of maRCMBDataHold in its own connection and transaction: park, open the
    ''' gap, then drop the cars in. The source track is renumbered once at the end.
    ''' </summary>
    Private Function StepThroughFan() As Boolean
        Dim iCountx As Integer
        Dim ln As Integer
        Dim liStartRecid As Integer
        Dim iStartSeq As Integer

        For iCountx = 0 To maRCMBDataHold.GetUpperBound(0)
            ' Number of cars in the group, which is the width of the gap to open on the
            ' destination track.
            ln = maRCMBDataHold(iCountx).staDataID.GetUpperBound(0) + 1
            ' Sequence of the selected destination car. Moved cars occupy the positions right
            ' after it, and cars from the next position onward are shifted.
            iStartSeq = maRCMBDataHold(iCountx).stiSelectCarSeq
            liStartRecid = maRCMBDataHold(iCountx).stiSelectCarID

            Dim mlconn As SqlCeConnection
            Dim mltran As SqlCeTransaction
            Dim mlcmd As SqlCeCommand
            'Enlist the connection with a transaction so we 
            'don't upset the sequence
            mlconn = New SqlCeConnection(My.MySettings.Default.DBConn)
            ' Starts as Nothing so the Catch can tell whether a transaction was ever begun before
            ' it rolls back.
            mltran = Nothing
            mlcmd = mlconn.CreateCommand

            Try
                mlconn.Open()
                ' CreateCommand already binds the connection, so only the transaction needs
                ' attaching once it exists.
                mltran = mlconn.BeginTransaction()
                mlcmd.Transaction = mltran
                'MoveResequence
                MoveResequenceTemp(iCountx, iStartSeq, mlcmd)
                'ResequenceCurToInventory 
                ResequenceCurToInventory(iCountx, ln, iStartSeq + 1, mlcmd)
                ' Runs inside the same transaction, so a failure in any of the three steps rolls
                ' back the whole group.
                ResequenceFinal(mlcmd)
                ' Each group commits on its own before the next starts.
                mltran.Commit()
            Catch ex As Exception
                ' A failing group is rolled back, but groups already committed stay moved. Later
                ' groups and the source-track renumbering are skipped, and False sends the user
                ' back to the selection grid.
                If mltran IsNot Nothing Then mltran.Rollback()
                mltran = Nothing
                mlcmd = Nothing

                mlconn.Close()
                mlconn = Nothing
                Return False
            Finally
                mltran = Nothing
                mlcmd = Nothing
                If mlconn IsNot Nothing Then mlconn.Close()
                mlconn = Nothing
            End Try
        Next

        ' Runs once after all groups; its return value is not checked.
        ResequenceCurFromInventory()

        Return True
    End Function
#End Region

#Region "Inventory Related Updates (Load/Unload)"
    ''' <summary>
    ''' Sets loadempty for every selected InventoryID in one transaction, and returns True only
    ''' after the commit.
    ''' </summary>
    Private Function StepThroughLuLUpdate() As Boolean
        Dim liCount As Integer
        Dim lcon As SqlCeConnection = Nothing
        Dim lcmd As New SqlCeCommand
        Dim lsSQL As String
        Dim ltran As SqlCeTransaction = Nothing
        Dim lsLoadEmpty As String
        Dim lsStationID As String
        Dim lsTrackID As String

        With mclsRCMBFunction
            ' Only an exact "LOADINVUPDATE" (neither trimmed nor upper-cased here) gives 'L';
            ' every other event type writes 'E'.
            lsLoadEmpty = CType(IIf(.GetInternalEventType() = "LOADINVUPDATE", "L", "E"), String)
            lsStationID = .GetFromStationID.ToString.Trim
            lsTrackID = .GetFromTrackID.ToString.Trim
        End With

        ' A blank connection string returns False before any connection is opened.
        If Trim(My.Settings.DBConn) = "" Then Return False
        Try
            Cursor.Current = Cursors.WaitCursor

            lcon = New SqlCeConnection(My.Settings.DBConn)
            lcon.Open()

            ltran = lcon.BeginTransaction
            lcmd = lcon.CreateCommand()
            With lcmd
                .Transaction = ltran
                For liCount = 0 To mclsRCMBFunction.GetDataIDArray.Count - 1
                    lsSQL = "Update Inventory set loadempty = '"
                    ' The id from GetDataIDArray is concatenated as text. An id list of 7 and 9
                    ' runs two updates inside the same transaction.
                    lsSQL = lsSQL & lsLoadEmpty & "' where InventoryID = " & mclsRCMBFunction.GetDataIDArray().Item(liCount).ToString.Trim
                    .CommandText = lsSQL
                    .ExecuteNonQuery()
                Next
            End With
            ltran.Commit()
            Return True
        Catch ex As Exception
            ' After a rollback the function returns without a Return, which yields False, the
            ' Boolean default.
            If ltran IsNot Nothing Then ltran.Rollback()
        Finally
            lcmd.Dispose()
            lcmd = Nothing
            If ltran IsNot Nothing Then ltran.Dispose()
            ltran = Nothing
            lcon.Close()
            lcon.Dispose()
            lcon = Nothing
            Cursor.Current = Cursors.Default
        End Try
    End Function
#End Region

#Region "Inventory Related Updates (Construction/Actual/Storage)"
    ''' <summary>
    ''' Returns True on every call; it only shows the wait cursor around the assignment.
    ''' </summary>
    Private Function StepThroughCU() As Boolean
        Dim lbResult As Boolean

        Cursor.Current = Cursors.WaitCursor

        lbResult = True

        Cursor.Current = Cursors.Default
        Return lbResult
    End Function
#End Region

#Region "Inventory Related Updates (Storage)"
    ''' <summary>
    ''' Returns True on every call, with the same cursor handling as StepThroughCU.
    ''' </summary>
    Private Function StepThroughStore() As Boolean
        Dim lbResult As Boolean

        Cursor.Current = Cursors.WaitCursor

        lbResult = True

        Cursor.Current = Cursors.Default
        Return lbResult
    End Function
#End Region

#End Region

#Region "DateTime Adjustments"
    ''' <summary>
    ''' Stores the displayed time in mdConfirmationDateTime, opens ChangeDateTime, and then
    ''' redisplays whatever mdConfirmationDateTime holds afterwards.
    ''' </summary>
    Private Sub UpdateDateTime()
        Dim goChangeDateTime As New ChangeDateTime

        ' Any failing line is skipped and execution continues, so text that CDate cannot parse
        ' leaves mdConfirmationDateTime at its previous value.
        On Error Resume Next

        ' Seeds the shared date/time with the displayed date and time.
        mdConfirmationDateTime = CDate(txtDate.Text & " " & txtTime.Text)

        ' The text boxes are refilled from mdConfirmationDateTime after this returns, so a change
        ' made to it by then shows on this form.
        ShowNext(goChangeDateTime, Me)

        ' Brings this form back to the front after the editor.
        Me.Show()
        Me.Activate()

        txtDate.Text = Format(mdConfirmationDateTime, "d")
        txtTime.Text = Format(mdConfirmationDateTime, "t")
    End Sub
#End Region

#Region "Menu Navigation"
    ''' <summary>
    ''' Unwinds the screen chain according to the event type. Each case shows the screen to return
    ''' to, sets NextChildWindow, and closes the forms opened after it.
    ''' </summary>
    Private Sub CancelMe()

        Dim lsEventType As String

        lsEventType = mclsRCMBFunction.GetInternalEventType.ToString.ToUpper

        With My.MySettings.Default
            Select Case lsEventType
                ' Depart and arrive also set ParentMenu to "TrainMenu". Finalize Train is not
                ' listed and falls to Case Else.
                Case "DEPART TRAIN", "ARRIVE TRAIN"
                    .ParentMenu = "TrainMenu"
                    .NextChildWindow = Me.Owner
                    ShowOwner(Me.Owner)
                    ShowCloseForm(Me, Me.Owner)
                Case "REMOVE CARS", "RESEQUENCETRAINUPDATE", "BAD ORDER TRAIN"
                    .NextChildWindow = Me.Owner
                    ShowOwner(Me.Owner)
                    ShowCloseForm(Me, Me.Owner)
                ' Add and pickup confirmations sit two forms deep: the owner's owner is shown
                ' again, and the intermediate owner and this form are both closed.
                Case "ADD CARS", "PICK UP"
                    .NextChildWindow = Me.Owner.Owner
                    ShowOwner(Me.Owner.Owner)
                    ShowCloseForm(Me.Owner, Nothing)
                    ShowCloseForm(Me, Nothing)
                ' Set-out sits three forms deep, so the two intermediate forms and this one are
                ' closed.
                Case "SET OUT"
                    .NextChildWindow = Me.Owner.Owner.Owner
                    ShowOwner(Me.Owner.Owner.Owner)
                    ShowCloseForm(Me.Owner.Owner, Nothing)
                    ShowCloseForm(Me.Owner, Nothing)
                    ShowCloseForm(Me, Nothing)
                ' Moves return by name to SelectMoveCarInventoryDG rather than through the owner
                ' chain.
                Case "MOVEINVUPDATE"
                    .NextChildWindow = SelectMoveCarInventoryDG
                    CloseToSpecificForm("SelectMoveCarInventoryDG")
                Case Else
                    ShowOwner(Me.Owner)
                    ShowCloseForm(Me, Me.Owner)
            End Select
        End With
    End Sub
#End Region

#Region "Function Detail Methods"
    ''' <summary>
    ''' Appends one FunctionHeader row and returns its new id, or -1 if anything fails, because the
    ''' empty Catch hides the exception. Callers pass that id to the detail writers unchecked, so
    ''' after a failure the detail rows go under -1.
    ''' </summary>
    Private Function WriteFunctionHeader(ByVal psFromStation As String, _
                                         ByVal psFromTrack As String, _
                                         ByVal psToStation As String, _
                                         ByVal psToTrack As String, _
                                         ByVal psEventType As String, _
                                         ByVal psBadOrderCode As String, _
                                         ByVal piTrainHeaderid As Integer, _
                                         ByVal psAfterCarInit As String, _
                                         ByVal piAfterCarNbr As Integer, _
                                         ByVal psEventDateTime As String) As Integer
        Dim lcon As SqlCeConnection = Nothing
        Dim lcmd As New SqlCeCommand
        Dim lrower As SqlCeUpdatableRecord
        Dim lrs As SqlCeResultSet = Nothing
        Dim liFunctionHeaderId As Integer = -1

        Try
            lcon = New SqlCeConnection(My.MySettings.Default.DBConn)
            lcon.Open()

            With lcmd
                .CommandText = "FunctionHeader"
                .CommandType = CommandType.TableDirect
                .Connection = lcon
                ' TableDirect opens the table itself without SQL. Updatable with Sensitive lets
                ' the insert below leave the cursor on the new row, which the id read depends on.
                lrs = .ExecuteResultSet(ResultSetOptions.Updatable Or ResultSetOptions.Sensitive)
            End With

            lrower = lrs.CreateRecord

            With lrower
                ' Ordinals 1 to 11 follow the table's column order. Ordinal 0 is left unset and
                ' read back after the insert as the row id.
                .SetString(1, psFromStation)
                .SetString(2, psFromTrack)
                .SetString(3, psToStation)
                .SetString(4, psToTrack)
                .SetString(5, psEventType)
                .SetString(6, psBadOrderCode)
                .SetInt32(7, piTrainHeaderid)
                .SetString(8, psAfterCarInit)
                .SetInt32(9, piAfterCarNbr)
                ' The event time string is parsed again with CDate, so it must be in a form CDate
                ' accepts, such as "yyyy-MM-dd HH:mm".
                .SetSqlDateTime(10, CDate(psEventDateTime))
                ' Records when the row was written. Formatting through "yyyy-MM-dd HH:mm:ss" and
                ' back drops fractions of a second.
                .SetSqlDateTime(11, CDate(Format(Date.Now, "yyyy-MM-dd HH:mm:ss")))
            End With

            lrs.Insert(lrower, DbInsertOptions.PositionOnInsertedRow)

            ' Readable only because PositionOnInsertedRow left the cursor on the inserted row.
            liFunctionHeaderId = lrs.GetInt32(0)
            lrower = Nothing

            lrs.Close()
            lrs.Dispose()
            lrs = Nothing
        Catch
        Finally
            lrower = Nothing
            lrs = Nothing
            lcmd.Dispose()
            lcmd = Nothing
            lcon.Close()
            lcon.Dispose()
            lcon = Nothing
        End Try

        Return liFunctionHeaderId
    End Function

    ''' <summary>
    ''' Stores one FunctionDetail row per fixed-width car line and returns the matching &lt;car&gt;
    ''' fragments for the caller's XML.
    ''' </summary>
    Private Function WriteFunctionDetailsArrayList(ByVal piFunctionId As Integer, ByVal psDataList As ArrayList) As String
        Dim lcon As SqlCeConnection = Nothing
        Dim lcmd As New SqlCeCommand
        Dim lrs As SqlCeResultSet = Nothing
        Dim lrower As SqlCeUpdatableRecord
        Dim lsXml As String = String.Empty
        Dim lsTempDataLine As String = String.Empty

        Try
            lcon = New SqlCeConnection(My.MySettings.Default.DBConn)
            lcon.Open()

            With lcmd
                .CommandText = "FunctionDetail"
                .CommandType = CommandType.TableDirect
                .Connection = lcon
                lrs = .ExecuteResultSet(ResultSetOptions.Updatable)
            End With

            ' One record object is reused, and its fields are overwritten for each line before
            ' each insert.
            lrower = lrs.CreateRecord

            With lrower
                For Each Item As Object In psDataList
                    lsTempDataLine = CType(Item, String)
                    .SetInt32(0, piFunctionId)
                    ' Columns: chars 0-4 are the integer in column 1, chars 5-9 the init, chars
                    ' 10-16 the number. "   42ABCD   12345" stores 42, "ABCD" and 12345.
                    .SetInt32(1, CInt(lsTempDataLine.Substring(0, 5).Trim))
                    .SetString(2, lsTempDataLine.Substring(5, 5).Trim)
                    .SetInt32(3, CInt(lsTempDataLine.Substring(10, 7).Trim))
                    lrs.Insert(lrower)
                    ' The same line yields " <car init='ABCD' nbr='12345'/>". Fragments pile up in
                    ' input order, each with a leading space.
                    lsXml = String.Format("{0} <car init='{1}' nbr='{2}'/>", lsXml, lsTempDataLine.Substring(5, 5).Trim, lsTempDataLine.Substring(10, 7).Trim)
                Next
            End With
            lrower = Nothing
            lrs.Close()
            lrs.Dispose()
            lrs = Nothing
        Catch
        Finally
            lrower = Nothing
            lrs = Nothing
            lcmd.Dispose()
            lcmd = Nothing
            lcon.Close()
            lcon.Dispose()
            lcon = Nothing
        End Try

        ' The empty Catch above means a failure partway through returns only the fragments built
        ' so far, so the sent message can list fewer cars.
        Return lsXml
    End Function

    ''' <summary>
    ''' Same fixed-width parsing, inserts and returned fragments as WriteFunctionDetailsArrayList,
    ''' but it takes a plain Array such as a group's staDataLine.
    ''' </summary>
    Private Function WriteFunctionDetailsArray(ByVal piFunctionId As Integer, ByVal psDataList As Array) As String
        Dim lcon As SqlCeConnection = Nothing
        Dim lcmd As New SqlCeCommand
        Dim lrs As SqlCeResultSet = Nothing
        Dim lrower As SqlCeUpdatableRecord
        Dim lsXml As String = String.Empty
        Dim lsTempDataLine As String = String.Empty

        Try
            lcon = New SqlCeConnection(My.MySettings.Default.DBConn)
            lcon.Open()

            With lcmd
                .CommandText = "FunctionDetail"
                .CommandType = CommandType.TableDirect
                .Connection = lcon
                lrs = .ExecuteResultSet(ResultSetOptions.Updatable)
            End With

            lrower = lrs.CreateRecord

            With lrower
                For Each Item As Object In psDataList
                    lsTempDataLine = CType(Item, String)
                    .SetInt32(0, piFunctionId)
                    ' A line shorter than 17 characters throws in Substring; the exception lands
                    ' in the empty Catch and ends the loop.
                    .SetInt32(1, CInt(lsTempDataLine.Substring(0, 5).Trim))
                    .SetString(2, lsTempDataLine.Substring(5, 5).Trim)
                    .SetInt32(3, CInt(lsTempDataLine.Substring(10, 7).Trim))
                    lrs.Insert(lrower)
                    lsXml = String.Format("{0} <car init='{1}' nbr='{2}'/>", lsXml, lsTempDataLine.Substring(5, 5).Trim, lsTempDataLine.Substring(10, 7).Trim)
                Next
            End With
            lrower = Nothing
            lrs.Close()
            lrs.Dispose()
            lrs = Nothing
        Catch
        Finally
            lrower = Nothing
            lrs = Nothing
            lcmd.Dispose()
            lcmd = Nothing
            lcon.Close()
            lcon.Dispose()
            lcon = Nothing
        End Try

        Return lsXml
    End Function
#End Region

#Region "MenuAdjustments"
    'Sets the title of the form
    Public Sub SetTitle(ByVal argtitle As String)
        ' Sets the window caption only; the accept logic reads txtAction, not this title.
        Me.Text = argtitle
    End Sub

    'Sets the action text
    Public Sub SetAction(ByVal argaction As String)
        ' The accept methods select their work by this exact text, such as "Depart Train", and
        ' also build their notices from it.
        txtAction.Text = argaction
    End Sub
    Public Sub setCount(ByVal argfrom As Integer)
        ' Stored as the car count shown in notices and passed into the train calls.
        fiCount = argfrom
    End Sub

    Public Sub setFromStation(ByVal argfrom As String)
        txtFromStation.Text = argfrom
    End Sub
    Public Sub setBadorderCode(ByVal argfrom As String)
        ' Blank or whitespace-only text hides both the box and its label, and any other text shows
        ' them.
        txtBadOrderCd.Text = argfrom
        If argfrom.Trim = "" Then
            txtBadOrderCd.Visible = False
            lblBadOrderCd.Visible = False
        Else
            txtBadOrderCd.Visible = True
            lblBadOrderCd.Visible = True
        End If
    End Sub


    'Disables the label, blanks and disables the text field
    Public Sub disablefromstation()
        Me.lblfromstation.Enabled = False
        Me.txtFromStation.Text = ""
        Me.txtFromStation.Enabled = False
    End Sub

    Public Sub setToStation(ByVal argToStation As String)
        ' Shows and enables the field and its label, which undoes disabletostation.
        txtToStation.Text = argToStation
        Me.txtToStation.Visible = True
        Me.lblToStation.Visible = True
        Me.txtToStation.Enabled = True
        Me.lblToStation.Enabled = True
    End Sub


    'Disables the label, blanks and disables the text field
    Public Sub disabletostation()
        Me.lblToStation.Enabled = False
        Me.txtToStation.Text = ""
        Me.txtToStation.Enabled = False
    End Sub
    Public Sub setfromtrack(ByVal argfromtrack As String)
        ' Shows and enables the field and its label, which undoes disablefromtrack.
        txtFromTrack.Text = argfromtrack
        Me.txtFromTrack.Visible = True
        Me.lblFromTrack.Visible = True
        Me.txtFromTrack.Enabled = True
        Me.lblFromTrack.Enabled = True
    End Sub

    'Assigns the value to the text field, then makes
    'the label and text field visible and enabled
    Public Sub setToTrack(ByVal argtotrack As String)
        txtToTrack.Text = argtotrack
        Me.txtToTrack.Visible = True
        Me.lblToTrack.Visible = True
        Me.txtToTrack.Enabled = True
        Me.lblToTrack.Enabled = True
    End Sub

    'Disables the label, blanks and disables the text field
    Public Sub disabletotrack()
        Me.lblToTrack.Enabled = False
        Me.txtToTrack.Text = ""
        Me.txtToTrack.Enabled = False
    End Sub
    Public Sub disablefromtrack()
        ' Disables and blanks the field but leaves it visible, unlike the set methods, which
        ' change visibility.
        Me.lblFromTrack.Enabled = False
        Me.txtFromTrack.Text = ""
        Me.txtFromTrack.Enabled = False
    End Sub
    Public Sub setLocation(ByVal arglocation As String)
        ' The pickup, add and set-out calls read this text and pass it to clsmobileio, trimmed.
        txtLocation.Text = arglocation
        Me.txtLocation.Visible = True
        Me.lblLocation.Visible = True
        Me.txtLocation.Enabled = True
        Me.lblLocation.Enabled = True
    End Sub

    'Disables the label, blanks and disables the text field
    Public Sub disablelocation()
        Me.lblLocation.Enabled = False
        Me.txtLocation.Text = ""
        Me.txtLocation.Enabled = False
    End Sub

    Public Sub setTrain(ByVal argtrain As String)
        ' Display only; the accept methods take the train id from mclsRCMBFunction.
        txttrainid.Text = argtrain
        Me.txttrainid.Visible = True
        Me.lbltrain.Visible = True
        Me.txttrainid.Enabled = True
        Me.lbltrain.Enabled = True
    End Sub
#End Region


    Public Sub disableTrain()
        ' Clears and disables only the train text and label; the trainheaderid field is left
        ' unchanged.
        txttrainid.Text = ""
        txttrainid.Enabled = False
        lbltrain.Enabled = False
    End Sub

    Public Sub setTrainHeaderID(ByVal argTrainHeaderID As Integer)
        ' Value used by the clsmobileio train calls and by the train resequence SQL.
        trainheaderid = argTrainHeaderID
    End Sub

    Public Sub disableTrainHeaderID()
        ' Despite its name, this clears only the displayed train text; the trainheaderid value
        ' stays as set.
        txttrainid.Text = ""
        lbltrain.Enabled = False
        txttrainid.Enabled = False
    End Sub

    Public Sub setCars(ByVal argCars As String)
        ' Shows the label with the given text; disablecars blanks and hides it again.
        lblCars.Text = argCars
        Me.lblCars.Visible = True
    End Sub

    'Blanks and hides the label
    Public Sub disablecars()
        lblCars.Text = ""
        Me.lblCars.Visible = False
    End Sub

    Public Sub setAfterCarID(ByVal argCarid As Integer)
        ' Stored as the anchor car passed to the pickup, add and set-out calls.
        InsertAfterCarID = argCarid
    End Sub

End Class
