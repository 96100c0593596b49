' Lets the user pick cars in a grid and store them on the current track at the current station. On
' load, the window and panel titles are built from the app name, track and station, and rows are
' marked through RedUNRows. Traced cars are located only when the event type is "TRACEINV". The
' selection count in txtSelCount drives the store button and the check-all caption, and the store
' button passes the grid on for confirmation and writing.
Imports System.Data.SqlServerCe

Public Class StoreInventory

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        Call ClosetoParentMenu(True)
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ' Records this form as the next child window before the owner is shown again and this form
        ' is closed.
        My.Settings.NextChildWindow = Me
        Call ShowOwner(Me.Owner)
        Call ShowCloseForm(Me, Me.Owner)
    End Sub

    Private Sub txtSelCount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged

        ' Any text other than exactly "0", including empty text, enables the store button and puts
        ' the count in its caption; for example, "3" gives "Store 3 Selected Cars".
        If Me.txtSelCount.Text <> "0" Then
            Me.CountCheckedButton1.Text = "Store " & Me.txtSelCount.Text & " Selected Cars"

            Me.CountCheckedButton1.Enabled = True

            Me.UcCarsForInventoryDG1.CheckAllButtonDG1.Text = "Clear All Cars"

        Else
            Me.CountCheckedButton1.Text = "Select Cars to Store"
            Me.CountCheckedButton1.Enabled = False
        End If

        ' This is the same "0" case as the Else branch, so the grid's check-all caption switches
        ' back to selecting.
        If Me.txtSelCount.Text = "0" Then
            Me.UcCarsForInventoryDG1.CheckAllButtonDG1.Text = "Select All Cars"
        End If


    End Sub

    Private Sub CountCheckedButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CountCheckedButton1.Click
        Call SimpleClearWriteConfirmationDG(Me, UcCarsForInventoryDG1.dgvSelect)

    End Sub

    Private Sub StoreInventory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The Dispose and Close calls run only when disposal is not already under way.
        If Not Me.Disposing Then
            My.Settings.NextChildWindow = Me
            Me.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub StoreInventory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = String.Format("{0} Store Cars", My.Settings.AppName)

        UcCarsForInventoryDG1.ucPanelTitle = "Select Cars to Store on Track " & mclsRCMBFunction.GetFromTrackID().ToString.Trim.ToUpper & " at Station " & mclsRCMBFunction.GetFromStationName().ToString.Trim.ToUpper

        Call MultiFormAdjustment(Me)

        With Me.UcCarsForInventoryDG1
            Call RedUNRows(.dgvSelect, "")

            ' Any event type other than "TRACEINV" skips the search for traced cars.
            Select Case mclsRCMBFunction.GetTraceandViewCarEventType()
                Case "TRACEINV"
                    Call FindTraced(.dgvSelect, .ParentHoldingTextBox)
            End Select

        End With

    End Sub
End Class
