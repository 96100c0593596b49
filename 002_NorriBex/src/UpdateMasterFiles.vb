' Presents four master file types in a grid, each toggled on or off, and starts a master file
' update for the ones left on. Load fills the grid rows, each with a check image, a name and a Y/N
' flag. Clicking a cell flips a row's image and flag together. OK turns the Y rows into one
' combined indicator value, closes the form, then calls the update. The connection label's text
' decides whether OK can be pressed.
Option Strict Off
Option Explicit On

Public Class UpdateMasterFiles

    ''' <summary>
    ''' Points the generic message window back at the owner, undoing the redirect made in Load.
    ''' </summary>
    Private Sub UpdateMasterFiles_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' refresh generic message window before closing
        SetMessageWindow(Me.Owner)
    End Sub

    Private Sub UpdateMasterFiles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim selectframe As DataGridViewRow
        Dim selectvalues(2) As Object
        Dim gridRowNum As Integer

        'setup form
        Me.Text = String.Format("{0} Update Master Files", My.MySettings.Default.appName)

        ' set generic message window call to this window
        SetMessageWindow(Me)

        ' Setting this text raises TextChanged, which enables or disables OK and colors the label.
        If Comm Is Nothing OrElse Not Comm.Connected Then
            lblConnectionStatus.Text = "Disconnected"
        Else
            lblConnectionStatus.Text = "Connected"
        End If

        ' Rows.Add returns the new row's index. The row order set here (Stations, Tracks, Bad
        ' Order Codes, Charge Codes) is what cbOK_Click relies on to map index to indicator.
        gridRowNum = dgvOptions.Rows.Add

        selectframe = dgvOptions.Rows(gridRowNum)

        ' Columns are image, display name, then the Y/N flag, which is the value actually read
        ' later. Every row starts selected.
        selectvalues(0) = My.Resources.CheckSmall
        selectvalues(1) = "Stations"
        selectvalues(2) = "Y"

        selectframe.SetValues(selectvalues)

        gridRowNum = dgvOptions.Rows.Add

        selectframe = dgvOptions.Rows(gridRowNum)

        selectvalues(0) = My.Resources.CheckSmall
        selectvalues(1) = "Tracks"
        selectvalues(2) = "Y"

        selectframe.SetValues(selectvalues)

        gridRowNum = dgvOptions.Rows.Add

        selectframe = dgvOptions.Rows(gridRowNum)

        selectvalues(0) = My.Resources.CheckSmall
        selectvalues(1) = "Bad Order Codes"
        selectvalues(2) = "Y"

        selectframe.SetValues(selectvalues)

        gridRowNum = dgvOptions.Rows.Add

        selectframe = dgvOptions.Rows(gridRowNum)

        selectvalues(0) = My.Resources.CheckSmall
        selectvalues(1) = "Charge Codes"
        selectvalues(2) = "Y"

        selectframe.SetValues(selectvalues)
        ' Runs after all rows exist, once the form's own layout is complete.
        MultiFormAdjustment(Me)
    End Sub

    Private Sub cbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCancel.Click
        CloseMe()
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        CloseMe()
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        CloseMe()
    End Sub

    Private Sub cbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOK.Click
        Dim rownum As Integer
        Dim iMasterFiles As Integer = 0

        ' Each Y row adds its own indicator once. For example, with only the first two rows at Y,
        ' the result is Stations + Tracks.
        For rownum = 0 To (dgvOptions.Rows.Count - 1)
            ' Value is an Object, so this comparison relies on Option Strict Off for late binding.
            If dgvOptions.Item(2, rownum).Value = "Y" Then
                Select Case rownum
                    Case 0 'Route/Stations
                        iMasterFiles = iMasterFiles + MasterFileIndicator.Stations

                    Case 1 'Tracks
                        iMasterFiles = iMasterFiles + MasterFileIndicator.Tracks

                    Case 2 'Bad Ordered Codes
                        iMasterFiles = iMasterFiles + MasterFileIndicator.BadOrderCodes

                    Case 3 'Charge Codes
                        iMasterFiles = iMasterFiles + MasterFileIndicator.ChargeCodes
                End Select
            End If
        Next rownum

        ' Masks out each bit, so the note shows if either Stations or Tracks was chosen, alone or
        ' with others.
        If ((iMasterFiles And MasterFileIndicator.Stations) = MasterFileIndicator.Stations OrElse (iMasterFiles And MasterFileIndicator.Tracks) = MasterFileIndicator.Tracks) Then
            GenericMsgOK("NOTE: You must update Inventory when station/tracks are updated.", My.MySettings.Default.AppName)
        End If

        ' The form is closed and disposed first. The update call that follows uses only the local
        ' total and settings, not any control.
        CloseMe()

        modMain.UpdateMasterFiles(My.MySettings.Default.road, iMasterFiles, False)
    End Sub

    ''' <summary>
    ''' Shows the owner before closing, so a window stays visible.
    ''' </summary>
    Private Sub CloseMe()
        ShowOwner(Me.Owner)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub dgvOptions_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOptions.CellClick
        Dim iRow As Integer

        iRow = e.RowIndex
        ' Clicking a column header gives a RowIndex of -1, which has no row to toggle.
        If iRow < 0 Then Exit Sub

        Dim selcell As DataGridViewCell

        ' Any cell in the row toggles it. The image and the flag are always switched together, so
        ' they stay in step.
        If dgvOptions.Item(2, iRow).Value.ToString = "Y" Then
            selcell = dgvOptions.Item(0, iRow)
            selcell.Value = My.Resources.BlankImage
            selcell = dgvOptions.Item(2, iRow)
            selcell.Value = "N"
        Else
            selcell = dgvOptions.Item(0, iRow)
            selcell.Value = My.Resources.CheckSmall
            selcell = dgvOptions.Item(2, iRow)
            selcell.Value = "Y"
        End If
    End Sub

    Private Sub lblConnectionStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblConnectionStatus.TextChanged
        ' Matches "Disconnected" from Load. Any other text enables OK.
        If lblConnectionStatus.Text.StartsWith("Dis") Then
            cbOK.Enabled = False
            lblConnectionStatus.ForeColor = Color.Red
        Else
            cbOK.Enabled = True
            lblConnectionStatus.ForeColor = Color.Green
        End If
    End Sub
End Class
