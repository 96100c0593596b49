''' <summary>
''' The arrival station for "Arrive Train": the station grid's ARRIVE TRAIN case stores the tapped
''' station as the to-station and opens Confirmation.
''' </summary>
Public Class SelectStationDG

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        On Error Resume Next
        ClosetoParentMenu(True)
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        On Error Resume Next

        ShowOwner(Me.Owner)

        ShowCloseForm(Me, Me.Owner)

    End Sub

    Private Sub SelectStationDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.Disposing = False Then
            ShowOwner(Me.Owner)
            Me.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub SelectStationDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Select Arrival Station", My.Settings.AppName)

        Call MultiFormAdjustment(Me)

        Me.Visible = True

        Owner.Hide()

    End Sub
End Class
