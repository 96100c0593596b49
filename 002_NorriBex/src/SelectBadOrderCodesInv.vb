''' <summary>
''' Code-selection form shared by the bad-order and charging inventory flows; the active flow is
''' read from the internal event type and description held by mclsRCMBFunction. That shared value
''' sets the caption and code label and decides which menu prompt is shown.
''' </summary>
Public Class SelectBadOrderCodesInv

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        My.Settings.NextChildWindow = Me
        ShowOwner(Owner)
        ShowCloseForm(Me, Owner)
    End Sub
    Private Sub txtSelCount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        On Error Resume Next
        If txtSelCount.Text <> "0" Then
            Dim frmConfirm As New Confirmation
            ' The current type is saved and restored after confirmation; while Confirmation runs
            ' it sees "UPDATE" appended, so "BADORDERINV" becomes "BADORDERINVUPDATE".
            Dim cur As String = mclsRCMBFunction.GetInternalEventType.ToString.Trim
            mclsRCMBFunction.SetInternalEventType(String.Format("{0}UPDATE", cur))
            ShowNext(frmConfirm, Me)
            Me.Show()
            Me.Activate()
            frmConfirm = Nothing
            mclsRCMBFunction.SetInternalEventType(cur)
        End If
    End Sub
    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ' Any event type other than these two leaves the menu button without effect.
        Select Case mclsRCMBFunction.GetInternalEventType.ToString.Trim
            Case "BADORDERINV"
                If StandardMenuBackButton("Bad Ordering cars", Me) = True Then
                    ClosetoParentMenu(True)
                End If
            Case "CHARGEINV"
                If StandardMenuBackButton("Charging cars", Me) = True Then
                    ClosetoParentMenu(True)
                End If
        End Select
    End Sub
    Private Sub SelectBadOrderCodesInv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} {1} Codes", My.Settings.AppName, mclsRCMBFunction.GetInternalEventDescription.ToString.Trim)
        UcBadOrderCdsTrainDG1.lblbadordercds.Text = String.Format("Select {0} Code", mclsRCMBFunction.GetInternalEventDescription.ToString.Trim)
        MultiFormAdjustment(Me)
    End Sub
End Class
