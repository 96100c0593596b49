' Lets the user pick cars for a train operation chosen by the internal event type: pick up, add
' cars, remove cars or set out. On load, the grid panel gets a title for that event, and if a
' trace-and-view event is active, cars whose IDs are in the shared data-ID array are marked as
' already selected. The selection count text box drives the action button's label and enabled
' state. The action button clears the shared ID and line arrays, calls LoadID_DataToArraysCARSDG
' on the grid and opens the next form for the event. The back button returns to the owner form.
Imports System.Math
Imports System.IO.Ports

Public Class SelectCarTrainDG

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ClosetoParentMenu(True)
    End Sub

    Private Sub SelectCarTrainDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Acts only while the form is not already disposing, recording this form in
        ' NextChildWindow before disposing and closing it.
        If Me.Disposing = False Then
            My.Settings.NextChildWindow = Me
            Me.Dispose()
            Me.Close()
        End If

    End Sub

    Private Sub BackButton1_Click(sender As System.Object, e As System.EventArgs) Handles BackButton1.Click
        ' An empty trace-and-view event type means no trace is active, and only then is
        ' EndUseOrderedListArray called before returning to the owner.
        If UCase(mclsRCMBFunction.GetTraceandViewCarEventType()) = "" Then
            EndUseOrderedListArray()
        End If
        My.Settings.NextChildWindow = Me
        ShowOwner(Owner)
        ShowCloseForm(Me, Nothing)
    End Sub

    Private Sub SelectCarTrainDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = String.Format("{0} Car Selection", My.Settings.AppName)

        Dim rowcount As Integer, dcount As Short, colcount As Short, colval As String

        With UcCarsforTrainDG1
            ' An event type matching none of the cases leaves the panel title unchanged. Set Out
            ' names the destination station, while the other three name the source station, and
            ' only Pick Up and Add Cars name a track.
            Select Case mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
                Case "PICK UP"
                    .ucPanelTitle = "Select Cars to Pick Up for Train " & mclsRCMBFunction.GetTrainID().ToString.Trim.ToUpper & " from Track " & mclsRCMBFunction.GetFromTrackID.ToString.Trim.ToUpper & " at Station " & mclsRCMBFunction.GetFromStationName.ToString.Trim.ToUpper
                Case "ADD CARS"
                    .ucPanelTitle = "Select Cars to Add to Train " & mclsRCMBFunction.GetTrainID().ToString.Trim.ToUpper & " from Track " & mclsRCMBFunction.GetFromTrackID.ToString.Trim.ToUpper & " at Station " & mclsRCMBFunction.GetFromStationName.ToString.Trim.ToUpper
                Case "REMOVE CARS"
                    .ucPanelTitle = "Select Cars to Remove from Train " & mclsRCMBFunction.GetTrainID().ToString.Trim.ToUpper & " at Station " & mclsRCMBFunction.GetFromStationName.ToString.Trim.ToUpper
                Case "SET OUT"
                    .ucPanelTitle = "Select Cars to Set Out from Train " & mclsRCMBFunction.GetTrainID().ToString.Trim.ToUpper & " at Station " & mclsRCMBFunction.GetToStationName.ToString.Trim.ToUpper
            End Select
        End With

        MultiFormAdjustment(Me)

        ' Pre-marking runs only during a trace-and-view event that has stored car IDs, so a normal
        ' entry shows an unmarked grid.
        If mclsRCMBFunction.GetTraceandViewCarEventType().Trim() <> "" AndAlso mclsRCMBFunction.GetDataIDArray().Count > 0 Then
            For dcount = 0 To mclsRCMBFunction.GetDataIDArray.Count - 1
                colval = mclsRCMBFunction.GetDataIDArray.Item(dcount).ToString
                rowcount = 0
                ' The marker and blue styling go in the grid's last column, with the check image
                ' in column 0.
                colcount = UcCarsforTrainDG1.dgvSelect.Columns.Count - 1
                With UcCarsforTrainDG1.dgvSelect
                    For rowcount = 0 To .Rows.Count - 1
                        ' Column 1 is compared with each stored ID, and Exit For stops at the
                        ' first matching row, so a duplicate car in the grid stays unmarked.
                        If colval = .Item(1, rowcount).Value Then
                            .Item(colcount, rowcount).Value = Chr(187)
                            .Item(0, rowcount).Value = My.Resources.CheckSmall
                            .Item(colcount, rowcount).Style.BackColor = Color.Blue
                            .Item(colcount, rowcount).Style.ForeColor = Color.White
                            .Item(colcount, rowcount).Style.SelectionBackColor = Color.Blue
                            .Item(colcount, rowcount).Style.SelectionForeColor = Color.White
                            ' Scrolling happens only past the visible count. For example, with
                            ' GridDisplayCount 10, a match at row 12 is selected and scrolled to,
                            ' while matches at row 5 or row 10 are not.
                            If rowcount > My.Settings.GridDisplayCount Then
                                .Rows(rowcount).Selected = True
                                ScrollGridTo(UcCarsforTrainDG1.dgvSelect, rowcount)
                            End If
                            Exit For
                        End If
                    Next
                End With
            Next
        End If

        With UcCarsforTrainDG1
            RedUNRows(.dgvSelect, "")
        End With

    End Sub

    Private Sub txtSelCount_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSelCount.TextChanged

        With btnAddSelCars
            ' This is an exact string comparison with "0", so any other text, including an empty
            ' box, enables the button. For example, "3" under PICK UP gives "Pick Up 3 Selected
            ' Cars". An unrecognised event type keeps the old label but still enables the button.
            If txtSelCount.Text <> "0" Then
                Select Case mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
                    Case "PICK UP"
                        .Text = "Pick Up " & txtSelCount.Text & " Selected Cars"
                    Case "ADD CARS"
                        .Text = "Add " & txtSelCount.Text & " Selected Cars"
                    Case "SET OUT"
                        .Text = "Set Out " & txtSelCount.Text & " Selected Cars"
                    Case "REMOVE CARS"
                        .Text = "Remove " & txtSelCount.Text & " Selected Cars"
                End Select
                .Enabled = True
            Else
                .Text = "No Cars Selected"
                .Enabled = False
            End If
        End With

    End Sub

    Private Sub btnAddSelCars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSelCars.Click
        Try

            With mclsRCMBFunction
                ' Clearing both shared arrays first keeps IDs from an earlier click from mixing
                ' with the current selection.
                .ClearDataIDArray()
                .ClearDataLineArray()
            End With

            Select Case mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
                Case "SET OUT"
                    LoadID_DataToArraysCARSDG(UcCarsforTrainDG1.dgvSelect, True)
                    Dim frmSelectTrackforTrain As New SelectTrackforTrain
                    My.Settings.NextChildWindow = PlaceCarsTrainDG
                    ShowNext(frmSelectTrackforTrain, Me)
                    ' After ShowNext returns, this form is shown and activated again, so the user
                    ' lands back on the selection grid.
                    Me.Show()
                    Me.Activate()
                    frmSelectTrackforTrain = Nothing
                Case "REMOVE CARS"
                    ' Remove Cars is the only branch that passes False to
                    ' LoadID_DataToArraysCARSDG, and it goes to a confirmation form titled through
                    ' the path title and description.
                    LoadID_DataToArraysCARSDG(UcCarsforTrainDG1.dgvSelect, False)
                    Dim frmConfirmation As New Confirmation
                    With frmConfirmation
                        mclsRCMBFunction.SetPathTitle("Remove from Pending Train Confirmation")
                        mclsRCMBFunction.SetPathDescription("Cars")
                        ShowNext(frmConfirmation, Me)
                        Me.Show()
                        Me.Activate()
                    End With
                    frmConfirmation = Nothing
                Case "ADD CARS"
                    LoadID_DataToArraysCARSDG(UcCarsforTrainDG1.dgvSelect, True)
                    Dim frmPlaceCarsTrainDG As New PlaceCarsTrainDG
                    My.Settings.NextChildWindow = PlaceCarsTrainDG
                    ShowNext(frmPlaceCarsTrainDG, Me)
                    Me.Show()
                    Me.Activate()
                    frmPlaceCarsTrainDG = Nothing
                Case "PICK UP"
                    LoadID_DataToArraysCARSDG(UcCarsforTrainDG1.dgvSelect, True)
                    Dim frmPlaceCarsTrainDG As New PlaceCarsTrainDG
                    My.Settings.NextChildWindow = PlaceCarsTrainDG
                    ShowNext(frmPlaceCarsTrainDG, Me)
                    Me.Show()
                    Me.Activate()
                    frmPlaceCarsTrainDG = Nothing
            End Select

        Catch ex As Exception
            ' Any exception in the branch is reported in a message box, unless the form has
            ' already been disposed by then.
            If Not Me.IsDisposed Then MessageBox.Show(ex.Message, My.Settings.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
