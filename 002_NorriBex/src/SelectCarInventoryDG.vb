' Lets the user select cars in an inventory grid for the current internal event and passes the
' checked rows on through SimpleClearWriteConfirmationDG. The count box drives the caption and
' enabled state of the confirm button. Back, Menu and FormClosing all hand navigation back through
' shared helpers and the NextChildWindow setting.
Option Explicit On


Public Class SelectCarInventoryDG

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ''   store any variables in settings and show next screen
        My.Settings.NextChildWindow = Me
        ShowOwner(Me.Owner)

        ShowCloseForm(Me, Me.Owner)
    End Sub


    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ClosetoParentMenu(True)
    End Sub

    Private Sub txtSelCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        ' Any count other than the exact text "0" enables the button; for example "2" gives
        ' "<description> 2 Selected Car(s)".
        If txtSelCount.Text <> "0" Then
            btnCheckedCount.Text = mclsRCMBFunction.GetInternalEventDescription & " " & _
                                   txtSelCount.Text & " Selected Car(s)"
            btnCheckedCount.Enabled = True
        Else
            ' When the count returns to "0", the prompt and disabled state are applied only if the
            ' button already has text. Load guarantees this by filling an empty caption.
            If Not btnCheckedCount.Text = "" Then
                btnCheckedCount.Text = "Select Cars to " & mclsRCMBFunction.GetInternalEventDescription
                btnCheckedCount.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnCheckCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckedCount.Click
        ' The form and its grid are passed together, so the checked rows are read directly from
        ' this screen.
        SimpleClearWriteConfirmationDG(Me, UcCarsForInventoryDG1.dgvSelect)
    End Sub

    Private Sub SelectCarInventoryDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Skipped while the form is already disposing, so Dispose and Close inside this handler do
        ' not run twice.
        If Not Me.Disposing Then
            My.Settings.NextChildWindow = Me
            Me.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub SelectCarInventoryDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = String.Format("{0} Select Cars", My.Settings.AppName)
        If btnCheckedCount.Text = "" Then
            ' The capital "To" in this startup text differs from the "to" written after a count
            ' returns to "0".
            btnCheckedCount.Text = "Select Cars To " & mclsRCMBFunction.GetInternalEventDescription
        End If
        UcCarsForInventoryDG1.ucPanelTitle = "Select Cars to " & _
                                             mclsRCMBFunction.GetInternalEventDescription() & _
                                            " on Track " & mclsRCMBFunction.GetFromTrackID().ToString.Trim.ToUpper & _
                                            " at Station " & mclsRCMBFunction.GetFromStationName().ToString.Trim.ToUpper
        ''==========================================================================
        MultiFormAdjustment(Me)
        ''==========================================================================
        With UcCarsForInventoryDG1
            RedUNRows(.dgvSelect, "")
            Select Case mclsRCMBFunction.GetTraceandViewCarEventType()
                Case "TRACEINV" : FindTraced(.dgvSelect, .ParentHoldingTextBox)
            End Select
        End With
        ''==========================================================================

    End Sub
End Class
