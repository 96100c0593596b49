''' <summary>
''' The inventory tasks for a traced car (Inventory, "Trace", then "Action"). The trace state is
''' kept: the car's station and track are the from-location and the traced cars are reloaded
''' before each task, which opens on the car screen as InvMenu would open it after the track.
''' </summary>
Public Class InvTraceMenu

    ''' <summary>
    ''' Menu sets ParentMenu back to "MainMenu" before ClosetoParentMenu(True), so the close does
    ''' not start from the ParentMenu value that OpenFromTraceMenu uses while a task is open.
    ''' </summary>
    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        My.Settings.ParentMenu = "MainMenu"
        ClosetoParentMenu(True)
    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ShowOwner(Owner)
        ShowCloseForm(Me, Owner)
    End Sub

    ''' <summary>
    ''' Load overwrites the StationID, StationName, TrackID and TrackName settings with the trace's
    ''' from-location, replacing whatever location the settings held before this menu opened.
    ''' </summary>
    Private Sub InvTraceMenu_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Select an Action for the Traced Car", My.Settings.AppName)
        With mclsRCMBFunction
            .SetTraceandViewCarEventType("TRACEINV")
            .SetInternalEventType("TRACEINV")
            .SetInternalEventDescription("TRACEINV")
            My.Settings.StationID = .GetFromStationID.ToString.Trim
            My.Settings.StationName = .GetFromStationName.ToString.Trim
            My.Settings.TrackID = .GetFromTrackID.ToString.Trim
            My.Settings.TrackName = .GetFromTrackName.ToString.Trim
            ' The label reads, for example, init "XX", number "100", track "T1" and station name
            ' "S1" as "XX 100 on Track T1 at Station S1", with each part trimmed.
            lblstation.Text = .GetTraceEquipInit.ToString.Trim & " " & .GetTraceEquipNo.ToString.Trim & " on Track " & .GetFromTrackID.ToString.Trim & " at Station " & .GetFromStationName.ToString.Trim
        End With
        MultiFormAdjustment(Me)
        LoadButtons()
    End Sub

    ''' <summary>
    ''' Each bit of InventoryMenuAccess adds one row, in the order of the checks below. For example,
    ''' a level of &amp;H5 (&amp;H1 + &amp;H4) gives only the Move and Unload rows.
    ''' </summary>
    Private Sub LoadButtons()
        ' The tasks whose car screens handle TRACEINV, gated by the same bits as InvMenu.
        Dim iLevel = My.Settings.InventoryMenuAccess

        If (iLevel And &H1) = &H1 Then LoadInvButtons("Move")
        If (iLevel And &H2) = &H2 Then LoadInvButtons("Load")
        If (iLevel And &H4) = &H4 Then LoadInvButtons("Unload")
        If (iLevel And &H8) = &H8 Then LoadInvButtons("Resequence")
        If (iLevel And &H10) = &H10 Then LoadInvButtons("Fan")
        If (iLevel And &H20) = &H20 Then LoadInvButtons("Bad Order")
        If (iLevel And &H40) = &H40 Then LoadInvButtons("Constructive Placement")
        ' &H200 is tested before &H80, so Actual Placement is listed above Store even though its
        ' bit is higher.
        If (iLevel And &H200) = &H200 Then LoadInvButtons("Actual Placement")
        If (iLevel And &H80) = &H80 Then LoadInvButtons("Store")
        If (iLevel And &H400) = &H400 Then LoadInvButtons("Charge")
    End Sub

    ''' <summary>
    ''' Negative rows are ignored here as well as in dgvSelect_CellClick, because this method is
    ''' public and can be called from outside the grid handler.
    ''' </summary>
    Public Sub OnRowClick(ByVal iRow As Integer)
        If iRow < 0 Then Exit Sub
        ' The reset runs before every task, so each task starts from freshly reloaded traced cars
        ' and not from what the last task left.
        TraceArrayReset()
        ' The car screen marks the traced cars again from the ID array (FindTraced), so its
        ' ordered list starts empty.
        EndUseOrderedListArrayINV()
        ' A bad-order or charge code chosen in the task before is not kept for the next.
        mclsRCMBFunction.SetBadOrderCd("")
        mclsRCMBFunction.SetBadOrderCode("")
        ' The rows are matched on the caption that LoadInvButtons wrote, so each Case string must
        ' equal its caption exactly. Screens are shared: Load and Unload open
        ' SelectCarInventoryDG, Bad Order and Charge open SelectBadOrderInvDG, and both placements
        ' open ConstructivePlacementInventoryDG. Only the event type passed to SetTaskMenuVars
        ' tells them apart.
        Select Case dgvSelect(0, iRow).Value.ToString.Trim
            Case "Move"
                SetTaskMenuVars("CARS", My.Settings.AppName + " Move Cars", "MOVEINV", "Move")
                OpenFromTraceMenu(New SelectMoveCarInventoryDG)
            Case "Load"
                SetTaskMenuVars("CARS", My.Settings.AppName + " Load Cars", "LOADINV", "Load")
                OpenFromTraceMenu(New SelectCarInventoryDG)
            Case "Unload"
                SetTaskMenuVars("CARS", My.Settings.AppName + " Unload Cars", "UNLOADINV", "Unload")
                OpenFromTraceMenu(New SelectCarInventoryDG)
            Case "Resequence"
                SetTaskMenuVars("CARS", My.Settings.AppName + " Resequence Cars", "RESEQUENCEINV", "Resequence")
                OpenFromTraceMenu(New SelectResequenceCarInventoryDG)
            Case "Fan"
                SetTaskMenuVars("CARS", My.Settings.AppName + " Fan Cars", "FANINV", "Fan")
                OpenFromTraceMenu(New SelectFanInventoryDG)
            Case "Bad Order"
                SetTaskMenuVars("CARS", My.Settings.AppName + " Bad Order Cars", "BADORDERINV", "Bad Order")
                OpenFromTraceMenu(New SelectBadOrderInvDG)
            Case "Constructive Placement"
                SetTaskMenuVars("CARS", My.Settings.AppName + " Constructive Placement", "CONSTRUCTIVEINV", "Constructive Placement")
                OpenFromTraceMenu(New ConstructivePlacementInventoryDG)
            Case "Actual Placement"
                SetTaskMenuVars("CARS", My.Settings.AppName + " Actual Placement", "ACTUALINV", "Actual Placement")
                OpenFromTraceMenu(New ConstructivePlacementInventoryDG)
            Case "Store"
                SetTaskMenuVars("CARS", My.Settings.AppName + " Store Cars", "STOREINV", "Store")
                OpenFromTraceMenu(New StoreInventory)
            Case "Charge"
                SetTaskMenuVars("CARS", My.Settings.AppName + " Charge Cars", "CHARGEINV", "Charge")
                OpenFromTraceMenu(New SelectBadOrderInvDG)
        End Select
    End Sub

    ''' <summary>
    ''' NextChildWindow and ParentMenu are set before ShowNext so that it sees this menu as the
    ''' parent. Because of On Error Resume Next, a failure in any step is skipped and the later
    ''' steps still run, so ParentMenu still ends as "MainMenu" and this menu is shown and activated
    ''' again.
    ''' </summary>
    Private Sub OpenFromTraceMenu(ByVal oOpenForm As System.Windows.Forms.Form)
        On Error Resume Next
        My.Settings.NextChildWindow = oOpenForm
        My.Settings.ParentMenu = Me.Name
        ShowNext(oOpenForm, Me)
        Me.Show()
        Me.Activate()
        oOpenForm = Nothing
        My.Settings.ParentMenu = "MainMenu"
    End Sub

    ''' <summary>
    ''' A click on the header gives RowIndex -1, which is filtered out here.
    ''' </summary>
    Private Sub dgvSelect_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        If e.RowIndex < 0 Then Exit Sub
        OnRowClick(e.RowIndex)
    End Sub

    ''' <summary>
    ''' Column 0 holds the caption that OnRowClick matches on. Column 1 is set to an empty string.
    ''' </summary>
    Private Sub LoadInvButtons(ByVal sButtonCaption As String)
        Dim iRowIndex As Integer = dgvSelect.Rows.Add
        dgvSelect.Item(0, iRowIndex).Value = sButtonCaption
        dgvSelect.Item(1, iRowIndex).Value = ""
    End Sub

End Class
