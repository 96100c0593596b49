''' <summary>
''' Code-selection form for bad order codes in the train flow, wired to shared navigation helpers
''' for back, menu, close and confirmation. Every exit path stores the form in
''' My.Settings.NextChildWindow before calling ShowCloseForm.
''' </summary>
Public Class SelectBadOdrCdsTrainDG
    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        My.Settings.NextChildWindow = Me
        ShowOwner(Owner)
        ShowCloseForm(Me, Owner)
    End Sub
    Private Sub txtSelCount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        On Error Resume Next
        ' Any count other than "0" opens a Confirmation form; afterwards this form is shown and
        ' activated again so it regains focus.
        If txtSelCount.Text <> "0" Then
            Dim frmConfirm As New Confirmation
            ShowNext(frmConfirm, Me)
            Me.Show()
            Me.Activate()
            frmConfirm = Nothing
        End If
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ' Only when StandardMenuBackButton returns True is the train menu set as parent and the
        ' form closed to it.
        If StandardMenuBackButton("Bad Ordering cars", Me) = True Then
            My.Settings.ParentMenu = "TrainMenu"
            ClosetoParentMenu(True)
        End If
    End Sub
    Private Sub SelectBadOdrCdsTrainDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Me.Disposing Then
            My.Settings.NextChildWindow = Me
            ShowCloseForm(Me, Nothing)
        End If
    End Sub
    Private Sub SelectBadOdrCdsTrainDG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = String.Format("{0} Bad Order Codes", My.Settings.AppName)
        MultiFormAdjustment(Me)
    End Sub
End Class
