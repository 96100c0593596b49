''' <summary>
''' Shows the cars on a train in a grid user control so the user can pick cars and open an action
''' menu for them. On load it sets the form title, titles the panel with the train ID for the "VIEW
''' CARS IN TRAIN" event type, and calls RedUNRows on the grid. A selection-count text box controls
''' the action button's caption and enabled state and the check-all button caption. The action
''' button loads grid data into arrays for the trace-ordered array before showing TrainMenuAction,
''' then reloads them into maOrderedArray afterwards.
''' </summary>
Public Class ViewCarsTrainDG

    Private Sub ViewCarsTrainDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a form that is not already disposing is recorded as NextChildWindow and passed to
        ' ShowCloseForm.
        If Me.Disposing Then
        Else
            My.Settings.NextChildWindow = Me
            ShowCloseForm(Me)
        End If
    End Sub
    Private Sub ViewCarsTrainDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} View Cars on Train", My.Settings.AppName)
        Dim sInternalType As String = mclsRCMBFunction.GetInternalEventType().ToString.ToUpper
        ' The event type is upper-cased first, so the match ignores case; other types keep the
        ' panel's existing title.
        Select Case sInternalType
            Case ("VIEW CARS IN TRAIN")
                UcCarsforTrainDG1.ucPanelTitle = "Select Cars From " & mclsRCMBFunction.GetTrainID.ToString.Trim.ToUpper

        End Select
        MultiFormAdjustment(Me)

        With UcCarsforTrainDG1
            RedUNRows(.dgvSelect)
        End With

    End Sub
    Private Sub BackButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        EndUseOrderedListArrayINV()
        My.Settings.NextChildWindow = Me
        ShowOwner(Me.Owner)
        ShowCloseForm(Me)
    End Sub
    Private Sub txtSelCount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        With btnSelectAction
            ' Any text other than "0", even empty, enables the button, and the count goes into its
            ' caption, so "3" gives "Select Action for 3 Selected Cars".
            If txtSelCount.Text <> "0" Then
                .Text = "Select Action for " & txtSelCount.Text & " Selected Cars"
                .Enabled = True
                UcCarsforTrainDG1.CheckAllButtonDG1.Text = "Clear All Cars"
            Else
                .Enabled = False
                maOrderedArray = Nothing
            End If
        End With
        If txtSelCount.Text = "0" Then
            UcCarsforTrainDG1.CheckAllButtonDG1.Text = "Select All Cars"
        End If

    End Sub
    Private Sub btnSelectAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAction.Click
        ' Any failing step is skipped and the remaining steps still run.
        On Error Resume Next
        With mclsRCMBFunction
            .ClearDataIDArray()
            .ClearDataLineArray()
            LoadID_DataToArraysTRACEDG(UcCarsforTrainDG1.dgvSelect)
            UpdateOrderedTraceArray(maOrderedArrayViewTrace)
            Dim newMenu As TrainMenuAction = New TrainMenuAction

            ShowNext(newMenu, Me)
            Me.Show()
            Me.Activate()
            newMenu = Nothing
            ' The arrays are rebuilt after the menu returns, this time feeding maOrderedArray
            ' rather than the trace array.
            .ClearDataIDArray()
            .ClearDataLineArray()
            LoadID_DataToArraysTRACEDG(UcCarsforTrainDG1.dgvSelect)
            UpdateOrderedArray(maOrderedArray)
        End With
    End Sub
    Private Sub MenuButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        My.Settings.ParentMenu = "TrainMenu"
        ClosetoParentMenu(True)
    End Sub
End Class
