''' <summary>
''' Lets the user tick cars in the grid on UcCarsForInventoryDG1, then hands that selection to
''' SelectMoveTrackInventoryDG to pick a destination. The count in txtSelCount drives the caption
''' and enabled state of CountCheckedButton1 and the caption of the grid's check-all button.
''' Clicking CountCheckedButton1 clears the shared ID and data-line arrays on mclsRCMBFunction and
''' refills them from the grid. It then sets the internal event type to "MOVEINVTO" while the track
''' form is shown and puts the saved type back afterwards. Closing releases the ordered inventory
''' list and returns to the owner form.
''' </summary>
Public Class SelectMoveCarInventoryDG

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        modAdmin.EndUseOrderedListArrayINV()
        ' This form is recorded as NextChildWindow before the owner is shown and this form is
        ' closed.
        My.Settings.NextChildWindow = Me
        modAdmin.ShowOwner(Me.Owner)
        modAdmin.ShowCloseForm(Me, Me.Owner)
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        modAdmin.ClosetoParentMenu(True)
    End Sub

    Private Sub txtSelCount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        ' Any text other than "0" counts as a selection. For example, "3" gives "<event
        ' description> 3 Selected Car(s)" and enables the button.
        If txtSelCount.Text <> "0" Then
            CountCheckedButton1.Text = modAdmin.mclsRCMBFunction.GetInternalEventDescription + " " + txtSelCount.Text + " Selected Car(s)"
            CountCheckedButton1.Enabled = True
            UcCarsForInventoryDG1.CheckAllButtonDG1.Text = "Clear All Cars"
        ElseIf CountCheckedButton1.Text <> "" Then
            CountCheckedButton1.Text = modAdmin.mclsRCMBFunction.GetInternalEventDescription + " Selected Car(s)"
            CountCheckedButton1.Enabled = False
        End If
        ' This check is separate from the branch above, so the check-all caption goes back to
        ' "Select All Cars" whenever the count is "0".
        If txtSelCount.Text = "0" Then
            UcCarsForInventoryDG1.CheckAllButtonDG1.Text = "Select All Cars"
        End If

    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub CountCheckedButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountCheckedButton1.Click
        ' Any failing step is skipped rather than raised, so the event type is still restored at
        ' the end.
        On Error Resume Next
        Dim newfrm As New SelectMoveTrackInventoryDG

        ' clear the array
        modAdmin.mclsRCMBFunction.ClearDataIDArray()
        modAdmin.mclsRCMBFunction.ClearDataLineArray()

        modAdmin.LoadID_DataToArraysCARSDG(UcCarsForInventoryDG1.dgvSelect, True)
        ' The current event type is saved so it can be restored once the track form returns.
        Dim OldEventType As String = modAdmin.mclsRCMBFunction.GetInternalEventType().ToString

        modAdmin.mclsRCMBFunction.SetInternalEventType("MOVEINVTO")


        modAdmin.ShowNext(newfrm, Me)
        Me.Show()
        Me.Activate()
        newfrm = Nothing
        ' The event type is restored only after ShowNext returns and this form is shown again.
        modAdmin.mclsRCMBFunction.SetInternalEventType(OldEventType)

    End Sub

    Private Sub SelectMoveCarInventoryDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose runs only when the form is not already disposing.
        If Not Me.Disposing Then
            Me.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub SelectMoveCarInventoryDG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = String.Format("{0} Move Cars", My.Settings.AppName)

        If txtSelCount.Text = "0" Then
            CountCheckedButton1.Enabled = False
        End If

        If CountCheckedButton1.Text = "" Then
            CountCheckedButton1.Text = "Select Cars for " + modAdmin.mclsRCMBFunction.GetInternalEventDescription
        End If

        ' The from-track ID and station name are trimmed and upper-cased for the panel title.
        UcCarsForInventoryDG1.ucPanelTitle = "Select Cars to " + modAdmin.mclsRCMBFunction.GetInternalEventDescription + " " + "from " + "Track " + modAdmin.mclsRCMBFunction.GetFromTrackID.ToString.Trim.ToUpper + " at Station " + modAdmin.mclsRCMBFunction.GetFromStationName.ToString.Trim.ToUpper

        modAdmin.MultiFormAdjustment(Me)
        modAdmin.RedUNRows(UcCarsForInventoryDG1.dgvSelect, "")

        Dim newEventType As String = modAdmin.mclsRCMBFunction.GetTraceandViewCarEventType()
        ' The traced car is looked up in the grid only for the "TRACEINV" event type.
        If newEventType = "TRACEINV" Then
            ' find the Traced car and red it
            modAdmin.FindTraced(UcCarsForInventoryDG1.dgvSelect, UcCarsForInventoryDG1.ParentHoldingTextBox)
        End If

    End Sub
End Class
