''' <summary>
''' Purpose:   The Application Options.
''' 
''' Created:   10/09/2007
''' </summary>
Public Class ApplicationOptions

    ''' <summary>
    ''' Row index of the language and mode choice in dgvOptions, or -1 while no row has been
    ''' clicked; Load resets it to -1 and cbOK_Click maps rows 0 to 3 onto Culture and bargeind.
    ''' </summary>
    Private clickedrow As Integer 'handles storage of click events
    ''' <summary>
    ''' Same role for dgvview: -1 means no view was picked, and rows 0 to 2 map onto BlockSwitch
    ''' values K, S and B in cbOK_Click.
    ''' </summary>
    Private viewclickedrow As Integer

    Private Sub cbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCancel.Click
        Me.CloseMe()
    End Sub

    ''' <summary>
    ''' Writes the clicked choices into My.Settings, saves them, sends the full current set to
    ''' modMain.SendMessage, then closes.
    ''' </summary>
    Private Sub cbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOK.Click
        'save the options
        If clickedrow = -1 AndAlso viewclickedrow = -1 Then
            'the user did not make any changes...close 
            Me.CloseMe()
            ' Leaving here skips both Save and SendMessage, so nothing is written or sent unless
            ' at least one grid was clicked.
            Exit Sub
        End If

        ' The case numbers follow the order in which Load adds rows to dgvOptions: English Barge,
        ' English Railroad, Spanish Barge, Spanish Railroad. Changing one order without the other
        ' pairs a label with the wrong stored values.
        Select Case clickedrow
            Case 0
                My.Settings.Culture = "EN"
                My.Settings.bargeind = "Y"
            Case 1
                My.Settings.Culture = "EN"
                My.Settings.bargeind = "N"
            Case 2
                My.Settings.Culture = "SP"
                My.Settings.bargeind = "Y"
            Case 3
                My.Settings.Culture = "SP"
                My.Settings.bargeind = "N"
            Case Else
                'keep existing values
        End Select

        'if the user selected a view, save that too
        Select Case viewclickedrow
            ' Cases follow the dgvview row order from Load: Block To, Switch To, both.
            Case 0
                My.Settings.BlockSwitch = "K"
            Case 1
                My.Settings.BlockSwitch = "S"
            Case 2
                My.Settings.BlockSwitch = "B"
            Case Else
            'keep existing
        End Select
        ' Saving runs even when only one grid was clicked; the other setting keeps its earlier
        ' value, and that value is still sent below.
        My.Settings.Save()
        ' The placeholders take road, Culture, bargeind and BlockSwitch, each trimmed. For
        ' example, clicked row 3 and view row 2 send language SP, bargeind N and blockswitch B.
        Dim commandstring As String = "<updateuserroadsettings road='{0}'> <language>{1}</language> <bargeind>{2}</bargeind> <blockswitch>{3}</blockswitch> </updateuserroadsettings>"
        modMain.SendMessage(String.Format(commandstring, My.Settings.road.Trim, My.Settings.Culture.Trim, My.Settings.bargeind.Trim, My.Settings.BlockSwitch.Trim))
        'close
        Me.CloseMe()
    End Sub

    Private Sub ApplicationOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Rows are added in a fixed order that the Select Case indices in cbOK_Click rely on. Each
        ' row gets the check image when it matches the saved settings, and the blank image
        ' otherwise.
        Dim rowindex As Integer = dgvOptions.Rows.Add 'create empty record 0
        Me.Text = String.Format("{0} Application Options", My.Settings.AppName)
        If My.Settings.Culture = "EN" And My.Settings.bargeind = "Y" Then
            dgvOptions.Rows(rowindex).SetValues(My.Resources.CheckSmall, "English - Barge")
        Else
            dgvOptions.Rows(rowindex).SetValues(My.Resources.BlankImage, "English - Barge")
        End If
        rowindex = dgvOptions.Rows.Add
        ' Any bargeind other than "Y" counts as railroad here, so this row is checked whenever
        ' Culture is "EN" and bargeind is not "Y".
        If My.Settings.Culture = "EN" And My.Settings.bargeind <> "Y" Then
            dgvOptions.Rows(rowindex).SetValues(My.Resources.CheckSmall, "English - Railroad")
        Else
            dgvOptions.Rows(rowindex).SetValues(My.Resources.BlankImage, "English - Railroad")
        End If
        rowindex = dgvOptions.Rows.Add
        If My.Settings.Culture = "SP" And My.Settings.bargeind = "Y" Then
            dgvOptions.Rows(rowindex).SetValues(My.Resources.CheckSmall, "Spanish - Barge")
        Else
            dgvOptions.Rows(rowindex).SetValues(My.Resources.BlankImage, "Spanish - Barge")
        End If
        rowindex = dgvOptions.Rows.Add
        If My.Settings.Culture = "SP" And My.Settings.bargeind <> "Y" Then
            dgvOptions.Rows(rowindex).SetValues(My.Resources.CheckSmall, "Spanish - Railroad")
        Else
            dgvOptions.Rows(rowindex).SetValues(My.Resources.BlankImage, "Spanish - Railroad")
        End If

        'set click event to "no click selected"
        clickedrow = -1

        'VIEWS 
        'Set the View Options
        rowindex = dgvview.Rows.Add
        ' A BlockSwitch value other than K, S or B leaves every view row blank.
        If My.Settings.BlockSwitch = "K" Then
            dgvview.Rows(rowindex).SetValues(My.Resources.CheckSmall, "Show Block To Only")
        Else
            dgvview.Rows(rowindex).SetValues(My.Resources.BlankImage, "Show Block To Only")
        End If
        rowindex = dgvview.Rows.Add
        If My.Settings.BlockSwitch = "S" Then
            dgvview.Rows(rowindex).SetValues(My.Resources.CheckSmall, "Show Switch To Only")
        Else
            dgvview.Rows(rowindex).SetValues(My.Resources.BlankImage, "Show Switch To Only")
        End If
        rowindex = dgvview.Rows.Add
        If My.Settings.BlockSwitch = "B" Then
            dgvview.Rows(rowindex).SetValues(My.Resources.CheckSmall, "Show Block To and Switch To")
        Else
            dgvview.Rows(rowindex).SetValues(My.Resources.BlankImage, "Show Block To and Switch To")
        End If

        'Set the Road Settings
        '0: Inventory Refresh
        rowindex = dgvRoadSettings.Rows.Add
        ' Only an InventoryRefreshInd of exactly "Y" shows Yes; any other value shows No.
        dgvRoadSettings.Rows(rowindex).SetValues("Automatically Download Inventory if None Present", IIf(My.Settings.InventoryRefreshInd = "Y", "Yes", "No"))
        '1 Inventory Hours
        rowindex = dgvRoadSettings.Rows.Add
        dgvRoadSettings.Rows(rowindex).SetValues("Number of Hours until Inventory should be updated", String.Format("{0} Hrs", My.Settings.InventoryUpdateHours))

        '2 TimeAdjustment
        rowindex = dgvRoadSettings.Rows.Add
        ' The string "-1" is shown as Restricted; any other value gets an Hrs suffix, so "4" shows
        ' as "4 Hrs".
        dgvRoadSettings.Rows(rowindex).SetValues("Number of Hours user may change Time", IIf(My.Settings.TimeAdjustmentHours = "-1", "Restricted", String.Format("{0} Hrs", My.Settings.TimeAdjustmentHours)))


        'initialize view
        viewclickedrow = -1

        modAdmin.MultiFormAdjustment(Me)
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click

        Me.CloseMe()
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        'close form
        Me.CloseMe()
    End Sub

    ''' <summary>
    ''' Every exit path (OK, Cancel, menu and back) comes through here, so the owner form is shown
    ''' again before this form closes and is disposed.
    ''' </summary>
    Private Sub CloseMe()
        modAdmin.ShowOwner(Owner)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub dgvOptions_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOptions.CellClick
        Dim rowClicked As Integer = e.RowIndex
        Dim i As Integer
        ' A click on the column header gives a negative row index, so it is ignored and the stored
        ' choice stays as it was.
        If rowClicked < 0 Then Exit Sub
        'clear all records
        For i = 0 To (dgvOptions.Rows.Count - 1)
            dgvOptions(0, i).Value = My.Resources.BlankImage
        Next
        'set the select value of the selected range listing to the checkimage
        dgvOptions(0, rowClicked).Value = My.Resources.CheckSmall
        ' Only the index is kept here; settings change only when cbOK_Click runs, so Cancel
        ' discards the choice.
        clickedrow = rowClicked
    End Sub

    ''' <summary>
    ''' Works like dgvOptions_CellClick, but for the view grid, and records the index in
    ''' viewclickedrow.
    ''' </summary>
    Private Sub dgvview_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvview.CellClick
        Dim rowClicked As Integer = e.RowIndex
        Dim i As Integer
        If rowClicked < 0 Then Exit Sub
        'clear all records
        For i = 0 To (dgvview.Rows.Count - 1)
            dgvview(0, i).Value = My.Resources.BlankImage
        Next
        'set the select value of the selected range listing to the checkimage
        dgvview(0, rowClicked).Value = My.Resources.CheckSmall
        viewclickedrow = rowClicked
    End Sub
End Class
