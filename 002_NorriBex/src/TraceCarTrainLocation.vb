''' <summary>
''' Shows where a traced car is, either on a track at a station or on a train with its last event,
''' in a grid where that car's row is highlighted and scrolled into view on load. The title and the
''' highlight both come from trace values read from the shared mclsRCMBFunction object, so those
''' values must be set before the form loads. The buttons go back to the owner form, go to the train
''' menu, start a trace of another car, or open TrainMenuAction for the selected cars. All four
''' button handlers call ResetRange(False) first.
''' </summary>
Public Class TraceCarTrainLocation

    Private Sub BackButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ResetRange(False)
        EndUseOrderedListArray()
        My.Settings.NextChildWindow = Me
        ShowOwner(Me.Owner)
        ShowCloseForm(Me, Me.Owner)
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ResetRange(False)
        My.Settings.ParentMenu = "TrainMenu"
        ClosetoParentMenu(True)
    End Sub

    Private Sub TraceCarTrainLocation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '' this to to set title of form and grid
        ResetRange(False)
        Me.Text = String.Format("{0} Trace Car Location", My.Settings.AppName)
        Dim iIx As Integer = 0
        Dim iColIX As Short = 0
        Dim sTrainPos As String

        ' The event type is uppercased before matching, so the case of the stored value does not
        ' matter. Values other than TRACETRACK and TRACE leave the panel title unchanged.
        sTrainPos = mclsRCMBFunction.GetTraceandViewCarEventType.ToString.ToUpper
        Select Case sTrainPos
            Case "TRACETRACK"
                With UcCarsforTraceDG1
                    .ucPanelTitle = mclsRCMBFunction.GetTraceEquipInit.ToString.Trim.ToUpper & " " & mclsRCMBFunction.GetTraceEquipNo.ToString.Trim.ToUpper & " is located on Track " & mclsRCMBFunction.GetFromTrackID.ToString.Trim.ToUpper & " at Station " & mclsRCMBFunction.GetFromStationName.ToString.Trim.ToUpper
                End With
            Case "TRACE"
                With UcCarsforTraceDG1
                    .ucPanelTitle = mclsRCMBFunction.GetTraceEquipInit.ToString.Trim.ToUpper & " " & mclsRCMBFunction.GetTraceEquipNo.ToString.Trim.ToUpper & " is located on Train " & mclsRCMBFunction.GetTrainID & ", Last Event - " & mclsRCMBFunction.GetTraceTrainLastEvent.ToString.Trim
                End With
        End Select

        MultiFormAdjustment(Me)
        iIx = 0
        iColIX = CShort(UcCarsforTraceDG1.dgvSelect.Columns.Count - 1)

        For iIx = 0 To UcCarsforTraceDG1.dgvSelect.Rows.Count - 1
            ' A row matches when column 3 equals the equipment initial and column 4 equals the
            ' number, both trimmed and uppercased. The loop stops at the first match.
            If UcCarsforTraceDG1.dgvSelect.Item(3, iIx).Value.ToString.Trim.ToUpper = mclsRCMBFunction.GetTraceEquipInit.ToString.Trim.ToUpper And UcCarsforTraceDG1.dgvSelect.Item(4, iIx).Value.ToString.Trim.ToUpper = mclsRCMBFunction.GetTraceEquipNo.ToString.Trim.ToUpper Then
                SetSelectionStyle(iIx, UcCarsforTraceDG1.dgvSelect, UcCarsforTraceDG1.ParentHoldingTextBox, True)
                ' Scrolling happens only when the index is larger than GridDisplayCount. With a
                ' count of 10, a match at row 12 is scrolled to, but a match at row 10 is only
                ' highlighted.
                If iIx > My.Settings.GridDisplayCount Then
                    UcCarsforTraceDG1.dgvSelect.Rows(iIx).Selected = True
                    ScrollGridTo(UcCarsforTraceDG1.dgvSelect, iIx)
                End If
                Exit For
            End If
        Next
        RedUNRows(UcCarsforTraceDG1.dgvSelect, "")
    End Sub

    Private Sub btnTraceAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTraceAction.Click
        ' Any failing step is skipped and the next one runs, so UpdateOrderedArray at the end
        ' still runs.
        On Error Resume Next
        ResetRange(False)
        ' The trace ordering is saved before the shared data arrays are cleared and reloaded for
        ' the action form.
        UpdateOrderedTraceArray(maOrderedArrayViewTrace)

        maRCMBDataHold = Nothing
        mclsRCMBFunction.ClearDataIDArray()
        mclsRCMBFunction.ClearDataLineArray()
        LoadID_DataToArraysCARSDG(Nothing, True)

        Dim frm As New TrainMenuAction
        ShowNext(frm, Me)
        Me.Show()
        Me.Activate()

        frm = Nothing
        UpdateOrderedArray(maOrderedArray)

    End Sub

    Private Sub btnTraceOthercar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTraceOthercar.Click
        ResetRange(False)
        My.Settings.NextChildWindow = Me
        mbResetTrace = True
        ' Unlike Back, this passes the form itself rather than its owner, with mbResetTrace set
        ' beforehand.
        ShowOwner(Me)
        ShowCloseForm(Me, Me.Owner)
    End Sub

    Private Sub txtSelCount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        ' Any text other than "0" enables the action, including empty text.
        If txtSelCount.Text <> "0" Then
            btnTraceAction.Enabled = True
        Else
            btnTraceAction.Enabled = False
        End If
    End Sub

End Class
