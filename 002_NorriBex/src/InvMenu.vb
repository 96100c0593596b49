''' <summary>
''' Presents an inventory task menu as a two-column grid with one row per task allowed by the user's
''' access bit mask. A click on a row whose second column is empty dispatches on the caption in the
''' first column. Each task sets its task variables and opens a track selection form, storing the
''' form to open after it in My.Settings.NextChildWindow and this form's name in
''' My.Settings.ParentMenu. When the selection form returns, the menu shows itself again, calls
''' EndUseRCMBFunction and EndUseOrderedListArrayINV, and sets ParentMenu back to "MainMenu", which
''' is the same reset Activated performs. Row captions must match the Select Case strings in
''' OnRowClick exactly, or a row does nothing.
''' </summary>
Public Class InvMenu

    ''' <summary>
    ''' For defining menu navigation
    ''' </summary>
    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ' Main menu form
        My.Settings.ParentMenu = "MainMenu"
        ' ParentMenu is written before the call so ClosetoParentMenu runs with "MainMenu" as the
        ' recorded parent.
        ClosetoParentMenu(True)
    End Sub

    ''' <summary>
    ''' Runs every time the menu regains focus, including through the Me.Activate call after a task
    ''' form returns, so NextChildWindow points back at this menu whenever it is active.
    ''' </summary>
    Private Sub InvMenu_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        My.Settings.NextChildWindow = Me ' This is the form that gets opened next
        My.Settings.ParentMenu = "MainMenu"
        ResetChildWindow()
        EndUseRCMBFunction()    ' Reinitialize NIF data when moving between tasks
        EndUseOrderedListArrayINV()
    End Sub
    Private Sub InvMenu_FormClosing(sender As System.Object, e As _
            System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not (Me.Disposing) Then
            Me.Dispose()
            Me.Close()
        End If
    End Sub
    Private Sub InvMenu_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' With an AppName of "Yard", the title reads "Yard Select an Action to Work with
        ' Inventory".
        Me.Text = String.Format("{0} Select an Action to Work with Inventory", My.Settings.AppName)   ' append form title to application name
        ' Replace substitutes every " X" in the designer text, so "Station X" with a station name
        ' of " North " becomes "Station North". Once replaced, the text no longer contains " X".
        lblstation.Text = Replace(lblstation.Text, " X", " " + mclsRCMBFunction.GetFromStationName.ToString.Trim)
        MultiFormAdjustment(Me) ' for the tablet's resolution
        LoadButtons()
    End Sub
    Private Sub LoadButtons()

        ' Each bit enables one row. For example, &H205 (1 + 4 + &H200) gives Move, Unload, Actual
        ' Placement and then Trace, and 0 gives only Trace. Rows appear in call order, not bit
        ' order: &H200 is tested before &H80.
        Dim iLevel = My.Settings.InventoryMenuAccess

        'load the options specific to inventory.
        If (iLevel And &H1) = &H1 Then
            LoadInvButtons("Move")
        End If
        If (iLevel And &H2) = &H2 Then
            LoadInvButtons("Load")
        End If
        If (iLevel And &H4) = &H4 Then
            LoadInvButtons("Unload")
        End If
        If (iLevel And &H8) = &H8 Then
            LoadInvButtons("Resequence")
        End If
        If (iLevel And &H10) = &H10 Then
            LoadInvButtons("Fan")
        End If
        If (iLevel And &H20) = &H20 Then
            LoadInvButtons("Bad Order")
        End If
        If (iLevel And &H40) = &H40 Then
            LoadInvButtons("Constructive Placement")
        End If
        If (iLevel And &H200) = &H200 Then
            LoadInvButtons("Actual Placement")
        End If
        If (iLevel And &H80) = &H80 Then
            LoadInvButtons("Store")
        End If
        ' Trace is always available
        LoadInvButtons("Trace")
        If (iLevel And &H100) = &H100 Then
            LoadInvButtons("Print")
        End If
        If (iLevel And &H400) = &H400 Then
            LoadInvButtons("Charge")
        End If
    End Sub


    Public Sub OnRowClick(ByVal iRow As Integer)
        ' A negative index means no data row was chosen, so nothing is opened.
        If iRow < 0 Then Exit Sub
        EndUseOrderedListArrayINV()
        ' Column 0 holds the caption written by LoadInvButtons, which is the key for the Select
        ' Case below.
        Dim sTaskName As String = dgvSelect(0, iRow).Value.ToString.Trim
        Select Case sTaskName
            Case "Move"
                Dim oSelectTrack As New SelectTrack
                SetTaskMenuVars("CARS", My.Settings.AppName + " Move Cars", "MOVEINV", "Move")
                OpenFromInvMenu(oSelectTrack, SelectMoveCarInventoryDG, oSelectTrack.UcTracksGridListDG1, " for Car Movement")
                oSelectTrack = Nothing
            Case "Load"
                Dim oSelectTrack As New SelectTrack
                SetTaskMenuVars("CARS", My.Settings.AppName + " Load Cars", "LOADINV", "Load")
                OpenFromInvMenu(oSelectTrack, SelectCarInventoryDG, oSelectTrack.UcTracksGridListDG1, " to Load Cars")
                oSelectTrack = Nothing
            Case "Unload"
                Dim oSelectTrack As New SelectTrack
                SetTaskMenuVars("CARS", My.Settings.AppName + " Unload Cars", "UNLOADINV", "Unload")
                OpenFromInvMenu(oSelectTrack, SelectCarInventoryDG, oSelectTrack.UcTracksGridListDG1, " to Unload Cars")
                oSelectTrack = Nothing
            Case "Resequence"
                Dim oSelectTrack As New SelectTrack
                SetTaskMenuVars("CARS", My.Settings.AppName + " Resequence Cars", "RESEQUENCEINV", "Resequence")
                OpenFromInvMenu(oSelectTrack, SelectResequenceCarInventoryDG, oSelectTrack.UcTracksGridListDG1, " to Resequence")
                oSelectTrack = Nothing
            Case "Fan"
                Dim oSelectTrack As New SelectTrack
                SetTaskMenuVars("CARS", My.Settings.AppName + " Fan Cars", "FANINV", "Fan")
                OpenFromInvMenu(oSelectTrack, SelectFanInventoryDG, oSelectTrack.UcTracksGridListDG1, " to Fan")
                oSelectTrack = Nothing
            Case "Bad Order"
                Dim oSelectTrack As New SelectTrack
                SetTaskMenuVars("CARS", My.Settings.AppName + " Bad Order Cars", "BADORDERINV", "Bad Order")
                OpenFromInvMenu(oSelectTrack, SelectBadOrderInvDG, oSelectTrack.UcTracksGridListDG1, " to Bad Order Cars")
                oSelectTrack = Nothing
            Case "Constructive Placement"
                Dim oSelectTrack As New SelectTrack
                SetTaskMenuVars("CARS", My.Settings.AppName + " Constructive Placement", "CONSTRUCTIVEINV", "Constructive Placement")
                OpenFromInvMenu(oSelectTrack, ConstructivePlacementInventoryDG, oSelectTrack.UcTracksGridListDG1, " for Constructive Placement")
                oSelectTrack = Nothing
            Case "Actual Placement"
                Dim oSelectTrack As New SelectTrack
                SetTaskMenuVars("CARS", My.Settings.AppName + " Actual Placement", "ACTUALINV", "Actual Placement")
                ' Shares its next-child form with Constructive Placement; the two differ here only
                ' in the values passed to SetTaskMenuVars and in the grid title.
                OpenFromInvMenu(oSelectTrack, ConstructivePlacementInventoryDG, oSelectTrack.UcTracksGridListDG1, " for Actual Placement")
                oSelectTrack = Nothing
            Case "Store"
                Dim oSelectTrack As New SelectTrack
                SetTaskMenuVars("CARS", My.Settings.AppName + " Store Cars", "STOREINV", "Store")
                OpenFromInvMenu(oSelectTrack, StoreInventory, oSelectTrack.UcTracksGridListDG1, " to Store Cars")
                oSelectTrack = Nothing
            Case "Trace"
                ' Station ID and name are saved before the trace forms open and written back
                ' afterwards, so any station change made while tracing is undone on return to the
                ' menu.
                Dim sStationID = My.Settings.StationID
                Dim sStationName = My.Settings.StationName
                Dim oSelectTrack As New SelectTraceInv
                SetTaskMenuVars("CARS", My.Settings.AppName + " Trace Cars", "TRACEINV", "Trace")
                ' Passing Nothing as the grid skips the title step in OpenFromInvMenu.
                OpenFromInvMenu(oSelectTrack, SelectTraceInv, Nothing, " for Car Movement")
                oSelectTrack = Nothing
                My.Settings.StationID = sStationID
                My.Settings.StationName = sStationName
            Case "Print"
                Dim oSelectTrack As New SelectTracks
                SetTaskMenuVars("CARS", My.Settings.AppName + " Print Cars", "PRINTINV", "Print")
                ' Print is the only task that uses the multi-select control, so the user can pick
                ' several tracks.
                OpenMultiTrackFromInvMenu(oSelectTrack, PrintReport, oSelectTrack.UcTrackMultiSelect1, " to Print Cars")
                oSelectTrack = Nothing
            Case "Charge"
                Dim oSelectTrack As New SelectTrack
                SetTaskMenuVars("CARS", My.Settings.AppName + " Charge Cars", "CHARGEINV", "Charge")
                ' Uses the same next-child form as Bad Order and differs only in the task
                ' variables and the grid title.
                OpenFromInvMenu(oSelectTrack, SelectBadOrderInvDG, oSelectTrack.UcTracksGridListDG1, " to Charge Cars")
                oSelectTrack = Nothing
        End Select
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ShowOwner(Owner)
        ShowCloseForm(Me, Owner)
    End Sub
    Private Sub OpenFromInvMenu(ByVal oOpenForm As System.Windows.Forms.Form, ByVal oNextChild As System.Windows.Forms.Form, _
                                ByVal cGrid As ucTracksGridListDG, ByVal sTitle As String)
        'To resolve Acceptance Issues with Memory Usage and Performance
        'fix for an exception. It seems we are trying to open a new menu before ShowList could release the bindings. Hence invalid cast exception.
        On Error Resume Next
        If Not IsNothing(cGrid) Then
            ' With station name " North " and sTitle " to Load Cars", the title becomes "Select
            ' Track at Station North to Load Cars". sTitle must therefore begin with a space.
            cGrid.ucGridTitle = "Select Track at Station " + mclsRCMBFunction.GetFromStationName.ToString().Trim + sTitle
        End If

        My.Settings.NextChildWindow = oNextChild ' This is the form that gets opened next
        My.Settings.ParentMenu = Me.Name
        ShowNext(oOpenForm, Me)
        Me.Show()   ' Display form even if it was closed by previous action
        ' If the menu is not already active, this raises Activated, which again sets
        ' NextChildWindow to this menu.
        Me.Activate()
        oOpenForm = Nothing
        oNextChild = Nothing
        cGrid = Nothing
        EndUseRCMBFunction()    ' Reinitialize NIF data when moving between tasks
        EndUseOrderedListArrayINV()
        ' Restores the parent to "MainMenu" after it was temporarily set to this form's name for
        ' the task.
        My.Settings.ParentMenu = "MainMenu"

    End Sub
    ''' <summary>
    ''' Repeats the sequence in OpenFromInvMenu for a ucTrackMultiSelect control, with a plural
    ''' "Track(s)" title.
    ''' </summary>
    Private Sub OpenMultiTrackFromInvMenu(ByVal oOpenForm As System.Windows.Forms.Form, ByVal oNextChild As System.Windows.Forms.Form, _
                               ByVal cGrid As ucTrackMultiSelect, ByVal sTitle As String)
        'To resolve Acceptance Issues with Memory Usage and Performance
        'fix for an exception. It seems we are trying to open a new menu before ShowList could release the bindings. Hence invalid cast exception.
        On Error Resume Next
        If Not IsNothing(cGrid) Then
            cGrid.ucGridTitle = "Select Track(s) at Station " + mclsRCMBFunction.GetFromStationName.ToString().Trim + sTitle
        End If

        My.Settings.NextChildWindow = oNextChild ' This is the form that gets opened next
        My.Settings.ParentMenu = Me.Name
        ShowNext(oOpenForm, Me)
        Me.Show()   ' Display form even if it was closed by previous action
        Me.Activate()
        oOpenForm = Nothing
        oNextChild = Nothing
        cGrid = Nothing
        EndUseRCMBFunction()    ' Reinitialize NIF data when moving between tasks
        EndUseOrderedListArrayINV()
        My.Settings.ParentMenu = "MainMenu"

    End Sub
    Private Sub dgvSelect_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        'Below column is used to denote if the item should open dropdown
        If dgvSelect(1, e.RowIndex).Value = "" Then
            OnRowClick(e.RowIndex)
        End If
    End Sub

    Private Sub LoadInvButtons(ByVal sButtonCaption As String, Optional ByVal sNext As String = "")
        ' Rows.Add returns the index of the new row, which is used to fill both columns: the
        ' caption in 0 and the sNext marker in 1.
        Dim iRowIndex As Integer = dgvSelect.Rows.Add

        dgvSelect.Item(0, iRowIndex).Value = sButtonCaption
        dgvSelect.Item(1, iRowIndex).Value = sNext
    End Sub

End Class
