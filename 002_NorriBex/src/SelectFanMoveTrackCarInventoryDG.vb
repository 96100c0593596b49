''' <summary>
''' Lets the user choose where on the destination track the cars being fanned or moved should go:
''' after a selected car, at the front, or at the back. Each choice writes a location text, a
''' selected car ID and sequence, and an after-car initial and number into the shared
''' mclsRCMBFunction object. The handlers then branch on its internal event type. For FANINVTO they
''' switch it to FANINVUPDATE and return to the owner form; for MOVEINVTO they clear and reload
''' maRCMBDataHold, switch to MOVEINVUPDATE and open a Confirmation form. The event type must be set
''' before the form loads, because Load, the buttons and the grid handler all read it.
''' </summary>
Public Class SelectFanMoveTrackCarInventoryDG

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        Dim intLoop As Integer
        Dim myTextBox As System.Windows.Forms.TextBox

        ' Only a SelectFanInventoryDG owner gets its txtApply box reset to "0", and only the
        ' owner's top-level controls are searched; the first box with that name ends the search.
        If Me.Owner.Name = "SelectFanInventoryDG" Then
            For intLoop = 0 To Me.Owner.Controls.Count - 1
                If Me.Owner.Controls(intLoop).Name = "txtApply" Then
                    myTextBox = Me.Owner.Controls(intLoop)
                    myTextBox.Text = "0"
                    myTextBox = Nothing
                    Exit For
                End If
            Next
        End If

        ShowOwner(Me.Owner)
        ShowCloseForm(Me, Me.Owner)

    End Sub

    ''' <summary>
    ''' Fires when the user control's selection count changes; the count going back to "0" is
    ''' ignored, so clearing a selection does nothing here.
    ''' </summary>
    Private Sub txtSelCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged

        Dim dgTrack As DataGridView
        Dim rowx As Integer
        Dim intEvtSeq As Integer
        Dim strEvt As String
        Dim strEquipID As String 'these are need because of update ref above

        ' Any error in the loop below sets Err instead of raising, which the Err.Number check
        ' after the setters relies on.
        On Error Resume Next 'handle clearing a GridDV
        If txtSelCount.Text <> "0" Then
            dgTrack = Me.ucCarsForInventoryDG1.dgvSelect
            strEquipID = ""
            strEvt = mclsRCMBFunction.GetInternalEventType.ToString.Trim.ToUpper

            Cursor.Current = Cursors.WaitCursor
            For rowx = 0 To dgTrack.RowCount - 1
                ' A row whose last column is blank counts as not selected and is skipped; the
                ' first selected row decides the location.
                If dgTrack.Item(dgTrack.Columns.Count - 1, rowx).Value = "" Then
                Else
                    'Load up My class mclsRCMBFunction with data
                    Err.Clear()
                    ' The car label is read from characters 6 to 16 of the second-to-last column;
                    ' a shorter value raises an error, and the Err check below then stops the
                    ' loop.
                    mclsRCMBFunction.SetLocation("After " & dgTrack.Item(dgTrack.Columns.Count - 2, rowx).Value.ToString.Substring(6, 11).Trim)
                    mclsRCMBFunction.SetSelectedCarID(CInt(dgTrack.Item(1, rowx).Value.ToString))
                    mclsRCMBFunction.SetSelectedCarSeq(CInt(dgTrack.Item(2, rowx).Value.ToString))
                    mclsRCMBFunction.SetAftercarinit(dgTrack.Item(3, rowx).Value.ToString)
                    mclsRCMBFunction.SetAftercarnbr(CInt(dgTrack.Item(4, rowx).Value.ToString))
                    ' If any of the five setters failed, the loop is left and the original event
                    ' type is put back below, so no half-filled location is acted on.
                    If Err.Number <> 0 Then Exit For

                    ' With an event type other than the two handled, every selected row overwrites
                    ' the values in turn and the loop runs to the end.
                    Select Case strEvt
                        Case "FANINVTO"
                            mclsRCMBFunction.SetInternalEventType("FANINVUPDATE") ' So FanInventory Sequences the Fan Information In the track
                            ShowOwner(Me.Owner)
                            ' Passing Nothing rather than the owner here differs from the two
                            ' button handlers.
                            ShowCloseForm(Me, Nothing)
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        Case "MOVEINVTO"
                            maRCMBDataHold = Nothing ' clean out the array
                            Call Load_MultiDimArray_FromFunction() 'Reload the Movements Made
                            Dim cf As New Confirmation
                            mclsRCMBFunction.SetInternalEventType("MOVEINVUPDATE")
                            ShowNext(cf, Me)
                            cf = Nothing
                            Cursor.Current = Cursors.Default
                            Exit Sub
                    End Select
                End If
            Next
            ' Reached only when no selected row led to a switch, so the event type read at entry
            ' is restored unchanged.
            mclsRCMBFunction.SetInternalEventType(strEvt)
            Exit Sub
        End If

    End Sub

    Private Sub btnFront_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFront.Click
        'Set all the values to enter the 1st postion
        Dim intEvtSeq As Integer
        Dim strEvt As String
        Dim strEquipID As String 'these are need because of update ref above

        On Error Resume Next

        strEquipID = ""
        strEvt = mclsRCMBFunction.GetInternalEventType.ToString.Trim.ToUpper

        'Load up My class mclsRCMBFunction with data
        mclsRCMBFunction.SetLocation("Front of Track")
        ' Car ID 0, sequence 0, an empty initial and car number -1 together mark "no car before
        ' this one", the same values btnBack uses for an empty track.
        mclsRCMBFunction.SetSelectedCarID(0)
        mclsRCMBFunction.SetSelectedCarSeq(0)
        mclsRCMBFunction.SetAftercarinit(String.Empty)
        mclsRCMBFunction.SetAftercarnbr(-1)

        Select Case strEvt
            Case "FANINVTO"
                mclsRCMBFunction.SetInternalEventType("FANINVUPDATE")
                ShowOwner(Me.Owner)
                ShowCloseForm(Me, Me.Owner)
            ' The move path closes and disposes this form itself after ShowNext, while the fan
            ' path leaves that to ShowCloseForm.
            Case "MOVEINVTO"
                maRCMBDataHold = Nothing ' clean out the array
                Call Load_MultiDimArray_FromFunction() 'Reload the Movements Made
                Dim cf As New Confirmation
                mclsRCMBFunction.SetInternalEventType("MOVEINVUPDATE")
                ShowNext(cf, Me)
                cf = Nothing
                Me.Close()
                Me.Dispose()

        End Select

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim intEvtSeq As Integer
        Dim strEvt As String
        Dim strEquipID As String 'these are need because of update ref above
        Dim intCarID As Integer
        Dim intCarSeq As Integer
        Dim intRowLoop As Integer

        'Setup the LastRecord for Table AftercarInit and after CarNbr CarSeq
        strEvt = mclsRCMBFunction.GetInternalEventType.ToString.Trim.ToUpper

        Try
            Select Case strEvt
                Case "MOVEINVTO", "FANINVTO"
                    'Load up My class mclsRCMBFunction with data
                    mclsRCMBFunction.SetLocation("Back of Track")
                    ' The last grid row is the car at the back, so it becomes the after-car. For
                    ' example, with 5 rows the values come from index 4.
                    If Me.ucCarsForInventoryDG1.dgvSelect.Rows.Count > 0 Then
                        intRowLoop = Me.ucCarsForInventoryDG1.dgvSelect.Rows.Count - 1
                        mclsRCMBFunction.SetAftercarinit(Me.ucCarsForInventoryDG1.dgvSelect.Rows(intRowLoop).Cells(3).Value.ToString.Trim) 'CarInit
                        mclsRCMBFunction.SetAftercarnbr(CInt(Me.ucCarsForInventoryDG1.dgvSelect.Rows(intRowLoop).Cells(4).Value.ToString.Trim)) 'CarNbr
                    Else 'Have to do something when there are no cars in thereentire in
                        mclsRCMBFunction.SetAftercarinit(String.Empty)
                        mclsRCMBFunction.SetAftercarnbr(-1)
                    End If


                    intCarSeq = 0
                    intCarID = 0
                    intRowLoop = 0
                    ' The row count is read again; any nonzero count converts to True in the If,
                    ' so an empty grid keeps ID and sequence at 0.
                    intRowLoop = Me.ucCarsForInventoryDG1.dgvSelect.Rows.Count
                    If intRowLoop Then
                        ' Columns 1 and 2 hold the car ID and sequence, the same columns the grid
                        ' handler reads; the strings convert to Integer implicitly.
                        intCarID = Me.ucCarsForInventoryDG1.dgvSelect.Item(1, intRowLoop - 1).Value.ToString
                        intCarSeq = Me.ucCarsForInventoryDG1.dgvSelect.Item(2, intRowLoop - 1).Value.ToString
                    End If
                    mclsRCMBFunction.SetSelectedCarID(intCarID)
                    mclsRCMBFunction.SetSelectedCarSeq(intCarSeq)

            End Select

            ' The event type is read again rather than reusing strEvt, but nothing in the block
            ' above changes it, so both switches see the same value.
            Select Case mclsRCMBFunction.GetInternalEventType.ToString.Trim.ToUpper
                Case "FANINVTO"
                    mclsRCMBFunction.SetInternalEventType("FANINVUPDATE") ' So FanInventory Sequences the Fan Information In the track
                    ShowOwner(Me.Owner)
                    ShowCloseForm(Me, Me.Owner)
                Case "MOVEINVTO"
                    maRCMBDataHold = Nothing ' clean out the array
                    Call Load_MultiDimArray_FromFunction() 'Reload the Movements Made
                    Dim cf As New Confirmation
                    mclsRCMBFunction.SetInternalEventType("MOVEINVUPDATE")
                    ShowNext(cf, Me)
                    cf = Nothing
            End Select

        Catch Ex As Exception
            ' Inside the Catch, Err also holds the exception, so its description is what is shown.
            MsgBox(Err.Description)
        End Try


    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        Dim strEvt As String

        ' Unlike the other handlers this value is not trimmed, so padded event types match no case
        ' and go straight to the menu.
        strEvt = mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
        Select Case strEvt
            ' A fan flow asks for confirmation only when maRCMBDataHold already holds data, while
            ' a move flow always asks; a False answer keeps the user on this form.
            Case "FANINV", "FANINVTO"
                If Not IsNothing(maRCMBDataHold) Then
                    If Not StandardMenuBackButton("Fanning cars", Nothing) Then
                        Exit Sub 'Do not do anything
                    End If

                End If
            Case "MOVEINVTO"
                If Not StandardMenuBackButton("Moving cars", Nothing) Then Exit Sub

        End Select
        ' Leaving goes to the inventory menu: the next child window and parent menu name are set
        ' before the reset and close calls that read them.
        My.Settings.NextChildWindow = My.Forms.InvMenu
        My.Settings.ParentMenu = "InvMenu"
        Call ResetChildWindow()
        Call ClosetoParentMenu(True)
    End Sub

    Private Sub SelectFanMoveTrackCarInventoryDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim intLoop As Integer
        Dim myTextBox As System.Windows.Forms.TextBox

        ' The owner's txtApply reset runs only when the form is not already being disposed, as it
        ' is after btnFront's move path; errors such as a missing owner are ignored.
        If Not Me.Disposing Then
            On Error Resume Next

            If Me.Owner.Name = "SelectFanInventoryDG" Then
                For intLoop = 0 To Me.Owner.Controls.Count - 1
                    If Me.Owner.Controls(intLoop).Name = "txtApply" Then
                        myTextBox = Me.Owner.Controls(intLoop)
                        myTextBox.Text = "0"
                        myTextBox = Nothing
                        Exit For
                    End If
                Next
            End If

        End If

    End Sub


    Private Sub SelectFanMoveTrackCarInventoryDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strEvt As String

        strEvt = mclsRCMBFunction.GetInternalEventType.ToString.ToUpper

        Me.Text = String.Format("{0} Select Move To Location", My.Settings.AppName)

        Select Case strEvt
            Case "FANINVTO", "MOVEINVTO"
                ' Check-all and check-range are hidden because only one position can be picked.
                Me.ucCarsForInventoryDG1.CheckAllButtonDG1.Visible = False
                Me.ucCarsForInventoryDG1.CheckRangeButtonDG1.Visible = False

                Me.ucCarsForInventoryDG1.ucPanelTitle = "Select Move To Location on Track " & mclsRCMBFunction.GetToTrackID.ToString.Trim.ToUpper & " at Station " & mclsRCMBFunction.GetToStationName.ToString.Trim.ToUpper
                ' The user control's load is called here, after its title is set, so the grid is
                ' filled before its row count is tested below.
                Me.ucCarsForInventoryDG1.ucCarsForInventoryDG_Load(sender, e)

                Me.btnFront.Text = "Move to Front"
                Me.btnBack.Text = "Move to Back"
                ' With no cars on the track there is no back car to follow, so Move to Back is
                ' disabled and only Move to Front remains.
                If Me.ucCarsForInventoryDG1.dgvSelect.RowCount = 0 Then Me.btnBack.Enabled = False
        End Select

        'Centers Button and Next and back buttons if any
        MultiFormAdjustment(Me)

        RedUNRows(Me.ucCarsForInventoryDG1.dgvSelect, "")

    End Sub

End Class
