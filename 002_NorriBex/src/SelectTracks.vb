''' <summary>
''' Lets the user check tracks in a multi-select grid and sends the chosen rows on to the next child
''' window. The selected count shown in txtSelCount sets the print button's label and whether it is
''' enabled, and the check-all button's label. The print button does nothing when the count is "0".
''' Otherwise it loads the grid rows for the "PRINTINV" event type, opens the next window stored in
''' settings and resets the child window.
''' </summary>
Public Class SelectTracks
    'SS(ChildForm) to Home Page
    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ShowCloseForm(Me, Owner)
    End Sub

    'SS(ChildForm) to Menu Page
    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ClosetoParentMenu(True)
    End Sub

    ''' <summary>
    ''' A count such as "3" gives "Print 3 Selected Track(s)" and "Clear All Tracks". The button is
    ''' enabled only when Comm is set and connected; otherwise it keeps its earlier Enabled state.
    ''' </summary>
    Private Sub txtSelCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        Dim strPrint As String
        If txtSelCount.Text <> "0" Then
            strPrint = "Print " + txtSelCount.Text + " Selected Track(s)"
            CountCheckedButton1.Text = strPrint
            If Not Comm Is Nothing Then
                If Comm.Connected Then
                    Me.CountCheckedButton1.Enabled = True

                End If
            End If

            UcTrackMultiSelect1.CheckAllButtonDG1.Text = "Clear All Tracks"
        Else
            CountCheckedButton1.Text = "Select Tracks(s) to Print"
            CountCheckedButton1.Enabled = False
        End If
        ' This repeats the "0" test of the Else branch to set the check-all label back to "Select
        ' All Tracks".
        If txtSelCount.Text = "0" Then
            With UcTrackMultiSelect1
                .CheckAllButtonDG1.Text = "Select All Tracks"
            End With
        End If


    End Sub

    Private Sub CountCheckedButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountCheckedButton1.Click
        Dim frmNext As Form
        Dim strFunction As String
        If txtSelCount.Text = "0" Then
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The event type is uppercased before the comparison, and only "PRINTINV" loads the grid
        ' rows. Any other type goes straight to the next window.
        strFunction = mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
        Select Case strFunction
            Case "PRINTINV"
                LoadID_DataToArraysCARSDG(UcTrackMultiSelect1.dgvSelectTracks, False)

        End Select

        ' The next window opens only when one is stored in settings, but ResetChildWindow runs
        ' either way.
        If My.Settings.NextChildWindow IsNot Nothing Then
            frmNext = My.Settings.NextChildWindow
            ShowNext(frmNext, Me)
            frmNext = Nothing
        End If

        ResetChildWindow()
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub SelectTracks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = String.Format("{0} Track Selection", My.Settings.AppName)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        MultiFormAdjustment(Me)
    End Sub
End Class
