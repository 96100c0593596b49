''' <summary>
''' This form lets the user pick cars on one track and fan them to tracks at a destination station.
''' Its text boxes act as triggers whose TextChanged handlers do the work: disabling track rows when
''' the selected count is "0", opening the move-track form when a track count arrives, and loading
''' the chosen cars into an array. Each child form is opened with ShowNext after the shared internal
''' event type is swapped, and the saved value is put back afterwards. Back, Menu and closing ask
''' StandardMenuBackButton first whenever maRCMBDataHold holds data.
''' </summary>
Public Class SelectFanInventoryDG

    Private Sub txtSelCount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSelCount.Click
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        modAdmin.ResetRange(False)

        ' When held data exists, a False answer from StandardMenuBackButton keeps the form open
        ' and also skips the station reset below.
        If Not (IsNothing(maRCMBDataHold)) Then
            If Not StandardMenuBackButton("Fanning cars", Nothing) Then
                Exit Sub
            End If
        End If

        'Set back to orig from location
        mclsRCMBFunction.SetToStationID(mclsRCMBFunction.GetFromStationID())
        ' The station ID and name are both copied from the from-station, so the destination
        ' returns to where the fan started.
        mclsRCMBFunction.SetToStationName(mclsRCMBFunction.GetFromStationName())

        ShowOwner(Me.Owner)
        ShowCloseForm(Me, Me.Owner)
    End Sub

    Private Sub txtSelCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        'If Count = 0 then disable Rows in selCAr Scrid
        If txtSelCount.Text = "0" Then
            ' The match is an exact string compare, so only the text "0" disables the track rows.
            UcTracksListHALFDG1.DisableSelectedRows(True)
        Else
            UcTracksListHALFDG1.DisableSelectedRows(False)
        End If
    End Sub

    Private Sub txtTrackCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTrackCount.TextChanged
        On Error Resume Next
        ' A trimmed count of "0" means no track is picked, so no form opens. On Error Resume Next
        ' makes any later failure skip silently to the next line.
        If txtTrackCount.Text.Trim = "0" Then Exit Sub
        Dim NextForm As New SelectFanMoveTrackCarInventoryDG
        Dim temp As String = mclsRCMBFunction.GetInternalEventType().ToString.Trim
        ' "FANINVTO" is set before ShowNext so the opened form sees this event type. The saved
        ' value goes back at the end.
        mclsRCMBFunction.SetInternalEventType("FANINVTO")
        ShowNext(NextForm, Me)
        Me.Show()
        Me.Activate()
        NextForm = Nothing
        My.MySettings.Default.NextChildWindow = Me
        Cursor.Current = Cursors.WaitCursor

        'Load the arrays unless Apply = 0
        If txtApply.Text <> "0" Then
            ' This block runs only when txtApply is not "0". It loads the selected cars, disables
            ' their rows, enables Apply and resets both holding boxes to "0".
            Load_MultiDimArray_Inv_CARSHALFDG(UcCarsForInventoryHALFDG1.dgvSelect)
            UcCarsForInventoryHALFDG1.DisableSelectedRows()
            btnApplyMoves.Enabled = True
            UcCarsForInventoryHALFDG1.ParentHoldingTextBox.Text = "0"
            UcTracksListHALFDG1.ParentHoldingTextBox.Text = "0"
        End If
        ' Setting "1" means the next track pick loads cars again. txtApply_TextChanged reacts only
        ' to "0", so this assignment has no side effect there.
        txtApply.Text = "1"
        Cursor.Current = Cursors.Default
        mclsRCMBFunction.SetInternalEventType(temp)
    End Sub

    Private Sub SelectFanInventoryDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        modAdmin.ResetRange(False)

        ' A close with CloseReason.None, or with no active control, skips the prompt. The
        ' activecontrol lookup is late-bound on sender.
        If Not (e.CloseReason = CloseReason.None) And Not (sender.activecontrol Is Nothing) Then
            If Not (IsNothing(maRCMBDataHold)) Then
                If Not StandardMenuBackButton("Fanning cars", Me) Then
                    ' Setting e.Cancel stops the close and leaves the form and its stations
                    ' unchanged.
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        'Set back to orig from location
        mclsRCMBFunction.SetToStationID(mclsRCMBFunction.GetFromStationID())
        mclsRCMBFunction.SetToStationName(mclsRCMBFunction.GetFromStationName())

        ' Dispose and Close run only when the form is not already disposing.
        If Me.Disposing = False Then
            Me.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub SelectFanInventoryDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Fan Cars", My.Settings.AppName)
        ' This text is rebuilt in btnChangeToStation_Click after the destination station changes.
        Me.lblGenericGridLabel.Text = "Fan Cars from Track " & mclsRCMBFunction.GetFromTrackID().ToString.Trim.ToUpper & " to a New Track Location at Station " & mclsRCMBFunction.GetToStationName().ToString.Trim.ToUpper
        Me.UcCarsForInventoryHALFDG1.CheckAllButtonDG1.Text = "Select All Cars"

        'Disable change Station btn if no selCars
        If UcCarsForInventoryHALFDG1.dgvSelect.RowCount = 0 Then
            ' With no rows in the car grid, the station can't be changed.
            btnChangeToStation.Enabled = False
        End If
        modAdmin.MultiFormAdjustment(Me)

        modAdmin.RedUNRows(UcCarsForInventoryHALFDG1.dgvSelect, "")

        'Disable at form load only
        txtSelCount.Text = "0"

        ' Check for trace car
        Dim strEventType As String = modAdmin.mclsRCMBFunction.GetTraceandViewCarEventType()
        ' The traced car is located only for the "TRACEINV" event type.
        If strEventType = "TRACEINV" Then modAdmin.FindTraced(UcCarsForInventoryHALFDG1.dgvSelect, UcCarsForInventoryHALFDG1.ParentHoldingTextBox)
    End Sub

    Private Sub btnChangeToStation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeToStation.Click
        On Error Resume Next
        Dim NextForm As New SelectStationGenericInventoryDG
        Dim temp As String = mclsRCMBFunction.GetInternalEventType().ToString

        My.MySettings.Default.NextChildWindow = Me
        mclsRCMBFunction.SetInternalEventType("FANINVTO")
        ShowNext(NextForm, Me)
        Me.Show()
        Me.Activate()
        NextForm = Nothing
        Me.lblGenericGridLabel.Text = "Fan Cars from Track " & mclsRCMBFunction.GetFromTrackID().ToString.Trim.ToUpper & " to a New Track Location at Station " & mclsRCMBFunction.GetToStationName().ToString.Trim.ToUpper
        Cursor.Current = Cursors.WaitCursor

        ' The event type is restored before the track list reloads, so the reload sees the
        ' original value.
        mclsRCMBFunction.SetInternalEventType(temp)
        ' The track list reloads for the new station. Re-running the count handler then reapplies
        ' the row-disabling to the fresh rows.
        UcTracksListHALFDG1.ucTracksListHALFDG_Load(sender, e)
        txtSelCount_TextChanged(sender, e)
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub lblGenericGridLabel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lblGenericGridLabel.KeyPress
        ' Replacing the key with ChrW(0) swallows every key press on the label.
        e.KeyChar = ChrW(0)
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        modAdmin.ResetRange(False)

        If Not (IsNothing(maRCMBDataHold)) Then
            If Not StandardMenuBackButton("Fanning cars", Nothing) Then
                Exit Sub
            End If
        End If
        ClosetoParentMenu(True)
    End Sub

    Private Sub btnApplyMoves_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyMoves.Click
        On Error Resume Next
        Dim NextForm As New Confirmation
        Dim temp As String = mclsRCMBFunction.GetInternalEventType().ToString.Trim

        modAdmin.ResetRange(False)

        ' "FANINVUPDATE" tells the Confirmation form which update to confirm. The previous type is
        ' restored once it returns.
        mclsRCMBFunction.SetInternalEventType("FANINVUPDATE")
        ShowNext(NextForm, Me)
        Me.Show()
        Me.Activate()
        NextForm = Nothing
        mclsRCMBFunction.SetInternalEventType(temp)
    End Sub

    Private Sub txtApply_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtApply.TextChanged
        If txtApply.Text = "0" Then
            UcTracksListHALFDG1.ParentHoldingTextBox.Text = "0"
        End If
    End Sub


    Private Sub UcCarsForInventoryHALFDG1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UcCarsForInventoryHALFDG1.Load

    End Sub
End Class
