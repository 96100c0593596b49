''' <summary>
''' Lets the user print a switch list or a train list, depending on the upper-cased event type read
''' from mclsRCMBFunction. On load, the form titles itself and fills the printer and report-type
''' combo boxes from MobileIO. It also sets the hazmat checkbox from the report defaults. Accept
''' checks that neither combo is on its "-1" prompt row, then builds XML request strings and passes
''' each one to SendMessage. Each method reads the event type again, so all of them rely on it
''' staying the same while the form is open.
''' </summary>
Public Class PrintReport

    ''' <summary>
    ''' Built from the DBConn setting when the form is created; every list and defaults lookup on
    ''' this form goes through it.
    ''' </summary>
    Private clsmobileio As New MobileIO(My.Settings.DBConn)
    Private Sub PrintReport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If clsmobileio IsNot Nothing Then
            clsmobileio = Nothing
        End If
    End Sub
    Private Sub PrintReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Print Report", My.Settings.AppName)
        With mclsRCMBFunction
            ' Only "PRINTINV" and "PRINTTRAIN" are handled; any other event type leaves the
            ' designer's header text unchanged.
            Select Case mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
                Case "PRINTINV"
                    ' If there is exactly one data ID, the header names it as the track; any other
                    ' count shows "* Multiple".
                    lblHeader.Text = String.Format("Print Switch List Report for Station {0} Track {1}", .GetFromStationName.Trim, IIf(.GetDataIDArray.Count = 1, .GetDataIDArray(0).ToString.Trim, "* Multiple"))
                Case "PRINTTRAIN"
                    lblHeader.Text = String.Format("Print Train List Report for Train {0}", .GetTrainID.Trim)
            End Select
        End With
        ' Each loader can disable btnAccept and none of them re-enables it, so one empty list is
        ' enough to block printing.
        GetPrinterList()
        GetReportList()
        GetRoadDefaults()
        MultiFormAdjustment(Me)
    End Sub

    Private Sub GetPrinterList()
        Dim dt As DataTable
        dt = clsmobileio.GetPrinterList
        ' With no printer rows nothing can be sent, so Accept is disabled and the combo is left
        ' unbound.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            btnAccept.Enabled = False
        Else
            ' A prompt row with -1 in its first column goes first only when there is a real
            ' choice, so rows A and B become prompt, A, B. A single printer is bound alone and is
            ' selected straight away.
            If dt.Rows.Count > 1 Then
                Dim dr As DataRow
                dr = dt.NewRow
                dr(0) = -1
                dr(1) = "Please select a printer"
                dt.Rows.InsertAt(dr, 0)
            End If
            With cbPrinter
                .DataSource = dt
                .DisplayMember = "Description"
                .ValueMember = "Queue"
            End With
        End If
    End Sub
    Private Sub GetReportList()
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing
        ' Any other event type leaves dt as Nothing, which disables Accept below.
        Select Case mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
            Case "PRINTINV"
                dt = clsmobileio.GetReportList(ReportType.SwitchList)
            Case "PRINTTRAIN"
                dt = clsmobileio.GetReportList(ReportType.TrainList)
        End Select
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            btnAccept.Enabled = False
        Else
            ' Same prompt rule as the printer list: a lone report type is selected directly, and
            ' two or more get the "-1" prompt row first.
            If dt.Rows.Count > 1 Then
                dr = dt.NewRow
                dr(0) = -1
                dr(1) = "Please select a report type"
                dt.Rows.InsertAt(dr, 0)
            End If
            With cbReportType
                .DataSource = dt
                .DisplayMember = "Description"
                .ValueMember = "ReportId"
            End With
        End If
    End Sub
    Private Sub GetRoadDefaults()
        Dim dt As DataTable = Nothing
        Select Case mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
            Case "PRINTINV"
                dt = clsmobileio.GetReportDefaults(ReportType.SwitchList)
            Case "PRINTTRAIN"
                dt = clsmobileio.GetReportDefaults(ReportType.TrainList)
        End Select
        ' Only the first defaults row counts. PrintHazmat sets the initial tick, and
        ' PrintHazmatOverrule decides whether the user may change it. With no defaults, the box
        ' starts unticked and editable.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            chkHazmat.Checked = CBool(dt.Rows(0).Item("PrintHazmat"))
            chkHazmat.Enabled = CBool(dt.Rows(0).Item("PrintHazmatOverrule"))
        Else
            chkHazmat.Checked = False
            chkHazmat.Enabled = True
        End If
    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Dim strResult As String = String.Empty
        Dim message As String = String.Empty
        Dim i As Integer = 0
        ' These "-1" checks catch the prompt rows inserted by the loaders and leave the form open
        ' so the user can choose again.
        If cbPrinter.SelectedValue = "-1" Then
            MessageBox.Show("Please select a printer from the list.", My.Settings.AppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        ElseIf cbReportType.SelectedValue = "-1" Then
            MessageBox.Show("Please select a report type from the list.", My.Settings.AppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            With mclsRCMBFunction
                Select Case .GetInternalEventType.ToString.ToUpper
                    Case "PRINTINV"
                        message = String.Format("Request to print switch list has been sent.{0}Please check your printer.", vbCrLf)
                        ' One yardreport is sent for each data ID, and all of them share the
                        ' station, report type, hazmat flag and queue. For example, three tracks
                        ' produce three SendMessage calls.
                        For i = 0 To .GetDataIDArray.Count - 1
                            ' The hazmat attribute is "Y" when the box is ticked and empty
                            ' otherwise.
                            strResult = String.Format("<yardreport road='{0}' type='{1}'><station id='{2}'/><track id='{3}'/><print hazmat='{4}' queue='{5}'/></yardreport>", My.Settings.road, cbReportType.SelectedValue, EncodeForXml(.GetFromStationID.Trim), EncodeForXml(.GetDataIDArray(i).ToString.Trim), IIf(chkHazmat.Checked, "Y", ""), EncodeForXml(CStr(cbPrinter.SelectedValue)))
                            SendMessage(strResult)
                        Next
                    Case "PRINTTRAIN"
                        mbSpecialBackTrain = False
                        message = String.Format("Request to print train list has been sent.{0}Please check your printer.", vbCrLf)
                        ' A single trainreport carries the trimmed train ID together with the
                        ' value from GetTrainControlNo.
                        strResult = String.Format("<trainreport road='{0}' type='{1}'><train id='{2}' cntrl='{3}'/><print hazmat='{4}' queue='{5}'/></trainreport>", My.Settings.road, cbReportType.SelectedValue, EncodeForXml(.GetTrainID.Trim), .GetTrainControlNo, IIf(chkHazmat.Checked, "Y", ""), EncodeForXml(CStr(cbPrinter.SelectedValue)))
                        SendMessage(strResult)
                End Select
            End With
            ' The message is the one set by the matching case; for an unmatched event type it
            ' stays empty.
            GenericMsgOK(message, "Print Confirmation")
        End If
        ' Validation failures exit earlier, so the form only returns to the parent menu after the
        ' requests have been sent.
        ClosetoParentMenu(True)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The data IDs are cleared before control returns to the owner, so this request's track
        ' selection is not kept in mclsRCMBFunction.
        mclsRCMBFunction.ClearDataIDArray()
        ShowOwner(Owner)
        ShowCloseForm(Me, Owner)
    End Sub
End Class
