' Lets the user choose where moving cars go relative to a train or track: at the front, at the
' back, or after a car picked in the grid. Each choice writes a title, a location and the
' preceding car's initial and number into the shared mclsRCMBFunction object. It then opens a
' Confirmation form through ShowNext and brings this form back to the front. The internal event
' type held by that object ("PICK UP", "ADD CARS" or "SET OUT") selects the panel title, button
' captions and confirmation titles. A grid pick is signalled by txtSelCount changing to a value
' other than "0".
Imports System
Imports System.Data.SqlServerCe

Public Class PlaceCarsTrainDG

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ' Records this form as NextChildWindow before the owner is shown and the form closes, the
        ' same order FormClosing uses.
        My.Settings.NextChildWindow = Me
        ShowOwner(Owner)
        ShowCloseForm(Me, Nothing)
    End Sub

    Private Sub PlaceCarsTrainDG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Select Movement Location", My.Settings.AppName)
        Dim _UcCarsforTrainDG As UCCarsforTrainDG = Me.UcCarsforTrainDG1
        ' Bulk-selection buttons are hidden, since the txtSelCount handler only uses the first
        ' marked row.
        _UcCarsforTrainDG.CheckAllButtonDG1.Visible = False
        _UcCarsforTrainDG.CheckRangeButtonDG1.Visible = False
        ' Any other event type leaves the designer's default panel title and button captions in
        ' place; "REMOVE CARS" is not matched here, unlike in the menu handler.
        Select Case mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
            Case "PICK UP"
                _UcCarsforTrainDG.ucPanelTitle = "Select move to location for Train " & mclsRCMBFunction.GetTrainID.ToString.Trim.ToUpper & " at Station " & mclsRCMBFunction.GetFromStationName.ToString.Trim.ToUpper
                Me.btnFront.Text = "Pick Up on Front"
                Me.btnBack.Text = "Pick Up on Back"

            Case "ADD CARS"
                _UcCarsforTrainDG.ucPanelTitle = "Select move to location for Train " & mclsRCMBFunction.GetTrainID.ToString.Trim.ToUpper & " at Station " & mclsRCMBFunction.GetFromStationName.ToString.Trim.ToUpper
                Me.btnFront.Text = "Add to Front"
                Me.btnBack.Text = "Add to Back"

            Case "SET OUT"
                _UcCarsforTrainDG.ucPanelTitle = "Select move to location on Track " & mclsRCMBFunction.GetToTrackID.ToString.Trim.ToUpper & " at Station " & mclsRCMBFunction.GetToStationName.ToString.Trim.ToUpper
                Me.btnFront.Text = "Set Out to Front"
                Me.btnBack.Text = "Set Out to Back"
        End Select
        ' An empty grid has no last car to follow, so only front placement is offered.
        If _UcCarsforTrainDG.dgvSelect.RowCount = 0 Then Me.btnBack.Enabled = False
        MultiFormAdjustment(Me)
        RedUNRows(Me.UcCarsforTrainDG1.dgvSelect, "")
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        Dim currentactivity As String = String.Empty
        ' Maps the event type to the activity phrase given to StandardMenuBackButton; an unmatched
        ' type passes an empty string.
        Select Case mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
            Case "PICK UP"
                currentactivity = "Picking up Cars"
            Case "ADD CARS"
                currentactivity = "Adding Cars"
            Case "REMOVE CARS"
                currentactivity = "Removing Cars"
            Case "SET OUT"
                currentactivity = "Setting out Cars"
        End Select
        ' Only when StandardMenuBackButton returns True is the parent menu set to TrainMenu and
        ' the form closed back to it.
        If StandardMenuBackButton(currentactivity, Me) Then
            My.Settings.ParentMenu = "TrainMenu"
            ClosetoParentMenu(True)
        End If


    End Sub


    Private Sub txtSelCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        ' A failing statement is skipped and the next one runs. While the chosen row's cells are
        ' read, a failure instead ends the handler before the confirmation step opens.
        On Error Resume Next
        ' "0" means nothing is picked; any other text, including an empty string, carries on to
        ' confirmation.
        If txtSelCount.Text <> "0" Then
            Dim Confirmation As New Confirmation()
            Dim desc As String = ""
            Dim selectedcar As Integer = 0
            ' desc is still empty here, so the location briefly reads "After " until the same call
            ' is repeated once the loop has filled desc.
            mclsRCMBFunction.SetLocation("After " & desc.Trim)
            ' The last column marks the pick; the first row whose value there is a non-empty
            ' string is used.
            Dim j As Integer = UcCarsforTrainDG1.dgvSelect.Columns.Count - 1
            Dim i As Integer
            Dim currentRow As DataGridViewRow

            On Error GoTo SkipConfirmation
            For i = 0 To UcCarsforTrainDG1.dgvSelect.Rows.Count - 1
                currentRow = UcCarsforTrainDG1.dgvSelect.Rows.Item(i)
                If currentRow.Cells(j).Value IsNot Nothing AndAlso currentRow.Cells(j).Value.ToString <> "" Then
                    ' Column 1 holds the car ID, parsed with CInt; columns 3 and 4 hold the
                    ' initial and number. For example, "ABC " and " 123" give desc "ABC 123".
                    selectedcar = CInt(currentRow.Cells.Item(1).Value.ToString)
                    desc = currentRow.Cells.Item(3).Value.ToString.Trim & " " & currentRow.Cells.Item(4).Value.ToString.Trim
                    mclsRCMBFunction.SetAftercarinit(currentRow.Cells.Item(3).Value.ToString.Trim)
                    mclsRCMBFunction.SetAftercarnbr(currentRow.Cells.Item(4).Value.ToString.Trim)
                    Exit For
                End If
                currentRow = Nothing
            Next
            ' If no row was marked, selectedcar stays 0 and desc stays empty, so the location
            ' becomes "After " with car ID 0.
            On Error Resume Next

            Select Case mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
                Case "PICK UP"
                    mclsRCMBFunction.SetPathTitle(String.Format("{0} Pick Up Confirmation", My.Settings.AppName))
                Case "ADD CARS"
                    mclsRCMBFunction.SetPathTitle(String.Format("{0} Add to Pending Train Confirmation", My.Settings.AppName))
                Case "SET OUT"
                    mclsRCMBFunction.SetPathTitle(String.Format("{0} Set Out Confirmation", My.Settings.AppName))
            End Select

            mclsRCMBFunction.SetLocation("After " & desc.Trim)
            mclsRCMBFunction.SetSelectedCarID(selectedcar)

            mclsRCMBFunction.SetPathDescription("Cars")

            ' After the Confirmation form is shown, this form is re-shown and activated so it
            ' stays current behind the flow.
            ShowNext(Confirmation, Me)
            Me.Show()
            Me.Activate()


            Confirmation = Nothing
        End If

SkipConfirmation:
    End Sub
    Private Sub btnFront_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFront.Click
        Dim Confirmation As New Confirmation()
        On Error Resume Next
        mclsRCMBFunction.SetAftercarinit(String.Empty)
        ' An empty initial paired with -1 as the number marks that no car precedes the moved cars.
        mclsRCMBFunction.SetAftercarnbr(-1)
        Select Case mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
            Case "PICK UP"
                mclsRCMBFunction.SetPathTitle(String.Format("{0} Pick Up Confirmation", My.Settings.AppName))
                mclsRCMBFunction.SetLocation("Front of Train")
            Case "ADD CARS"
                mclsRCMBFunction.SetPathTitle(String.Format("{0} Add to Pending Train Confirmation", My.Settings.AppName))
                mclsRCMBFunction.SetLocation("Front of Train")
            Case "SET OUT"
                mclsRCMBFunction.SetPathTitle(String.Format("{0} Set Out Confirmation", My.Settings.AppName))
                mclsRCMBFunction.SetLocation("Front of Track")
        End Select
        mclsRCMBFunction.SetPathDescription("Cars")


        ShowNext(Confirmation, Me)
        Me.Show()
        Me.Activate()


        Confirmation = Nothing
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        Dim Confirmation As New Confirmation()
        On Error Resume Next
        Dim j As Integer
        ' Back placement follows the last grid row: with 5 rows, j is 4 and that row's initial and
        ' number become the preceding car.
        If UcCarsforTrainDG1.dgvSelect.Rows.Count > 0 Then
            j = UcCarsforTrainDG1.dgvSelect.Rows.Count - 1
            mclsRCMBFunction.SetAftercarinit(UcCarsforTrainDG1.dgvSelect.Rows(j).Cells(3).Value.ToString.Trim)
            mclsRCMBFunction.SetAftercarnbr(UcCarsforTrainDG1.dgvSelect.Rows(j).Cells(4).Value.ToString.Trim)
        Else
            mclsRCMBFunction.SetAftercarinit(String.Empty)
            mclsRCMBFunction.SetAftercarnbr(-1)
        End If

        Select Case mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
            Case "PICK UP"
                mclsRCMBFunction.SetPathTitle(String.Format("{0} Pick Up Confirmation", My.Settings.AppName))
                mclsRCMBFunction.SetLocation("Back of Train")
            Case "ADD CARS"
                mclsRCMBFunction.SetPathTitle(String.Format("{0} Add to Pending Train Confirmation", My.Settings.AppName))
                mclsRCMBFunction.SetLocation("Back of Train")
            Case "SET OUT"
                mclsRCMBFunction.SetPathTitle(String.Format("{0} Set Out Confirmation", My.Settings.AppName))
                mclsRCMBFunction.SetLocation("Back of Track")
        End Select
        mclsRCMBFunction.SetPathDescription("Cars")


        ShowNext(Confirmation, Me)
        Me.Show()
        Me.Activate()


        Confirmation = Nothing
    End Sub
    Private Sub PlaceCarsTrainDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Skipped while the form is already being disposed, so the close bookkeeping does not run
        ' during teardown.
        If Not Disposing Then
            My.Settings.NextChildWindow = Me
            ShowCloseForm(Me, Nothing)
        End If
    End Sub
End Class
