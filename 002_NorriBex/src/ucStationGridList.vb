''' <summary>
''' A user control that lists stations in a grid and turns a row click into a station choice for the
''' current event. On load it fills the grid from the database, using ucShowAllStations, so hosts
''' set that before load. A click copies the row's ID and name into settings and mclsRCMBFunction,
''' as the to-station or from-station depending on the event type. In the SelectStationPARENTDG
''' host, stale inventory can start an update, and the click then waits while ucParentHoldingLabel
''' has text. The click then shows the next child window, or returns to the owner form.
''' </summary>
Public Class ucStationGridList

    ''' <summary>
    ''' Label owned by the host form; a non-empty Text means an inventory update is still running,
    ''' so it must be set before a click reaches that wait.
    ''' </summary>
    Private _ucParentHoldingLabel As Label
    Private _ucShowAllStations As Boolean = True

    Private Sub ucStationGridList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objMobileIO As MobileIO
        objMobileIO = New MobileIO(My.Settings.DBConn)
        Cursor.Current = Cursors.WaitCursor
        dgvSelectStation.DataSource = objMobileIO.GetStationList(_ucShowAllStations)
        ' Scroll buttons are only ever enabled, never disabled; for example, 30 rows against a
        ' GridDisplayCount of 12 enables both.
        Call SetAncillaryButtons(dgvSelectStation.RowCount)
        objMobileIO = Nothing
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SetAncillaryButtons(ByVal iCount As Integer)
        If iCount > My.Settings.GridDisplayCount Then
            BottomButtonGrid1.Enabled = True
            ScrollDownGridButton1.Enabled = True
        End If
    End Sub

    Private Sub dgvSelectStation_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelectStation.CellClick
        ' Any error stops the selection, restores the control and reports the error, so no later
        ' step runs on stale or missing data.
        On Error GoTo CellClickError
        Dim iIndex As Integer
        Dim sEvent As String
        Dim frmNext As Form
        Dim objMobileIO As MobileIO
        Dim bReturn As Boolean

        ' The event type is upper-cased so the Case labels below match whatever case it was stored
        ' in.
        sEvent = mclsRCMBFunction.GetInternalEventType().ToString.ToUpper()
        iIndex = e.RowIndex
        ' A header click gives a RowIndex of -1 and selects nothing.
        If Not (iIndex >= 0) Then Exit Sub

        With dgvSelectStation
            Select Case sEvent
                Case "ARRIVE TRAIN"
                    ' Only arrivals fix the next window here; the other events rely on whatever
                    ' NextChildWindow already holds.
                    My.Settings.NextChildWindow = My.Forms.Confirmation
                    mclsRCMBFunction.SetToStationID(.Item(0, iIndex).Value)
                    mclsRCMBFunction.SetToStationName(.Item(1, iIndex).Value)
                ' Column 0 holds the station ID and column 1 its name.
                Case "FANINVTO", "MOVEINVTO"
                    My.Settings.ToStationID = .Item(0, iIndex).Value
                    My.Settings.ToStationName = .Item(1, iIndex).Value
                    mclsRCMBFunction.SetToStationID(.Item(0, iIndex).Value)
                    mclsRCMBFunction.SetToStationName(.Item(1, iIndex).Value)
                Case Else
                    My.Settings.StationID = .Item(0, iIndex).Value
                    My.Settings.StationName = .Item(1, iIndex).Value
                    mclsRCMBFunction.SetFromStationID(.Item(0, iIndex).Value)
                    mclsRCMBFunction.SetFromStationName(.Item(1, iIndex).Value)
                    If Me.ParentForm.Name = "SelectStationPARENTDG" Then
                        objMobileIO = New MobileIO(My.Settings.DBConn)
                        ' InventoryUpdateHours is text, trimmed and converted to Long; a
                        ' non-numeric value raises an error that jumps to the handler below.
                        If Not objMobileIO.IsInventoryDataFresh(mclsRCMBFunction.GetFromStationID(), CLng(My.Settings.InventoryUpdateHours.Trim)) Then
                            If GenericMsgLoads(String.Format("Inventory for station {0} is missing or more than {1} hours old. Select Update Inventory to refresh the current inventory", mclsRCMBFunction.GetFromStationID().Trim, My.Settings.InventoryUpdateHours), "Update Inventory", 4) Then
                                bReturn = False
                                OpenNewForLoad("SelectStationPARENTDG", My.Forms.UpdateInventory, Me.ParentForm)

                                Cursor.Current = Cursors.WaitCursor
                                Me.Enabled = False
                                ' Messages are pumped while the label has text; bReturn turns True
                                ' only if the loop ran at least once. If the label is already
                                ' empty, the selection is abandoned.
                                Do While (ucParentHoldingLabel.Text.Trim.Length > 0)
                                    bReturn = True
                                    Application.DoEvents()
                                Loop
                                Me.Enabled = True
                                Cursor.Current = Cursors.Default
                                If Not bReturn Then Exit Sub
                            End If
                        End If
                    End If
            End Select
        End With
        ResetChildWindow()
        Call Application.DoEvents()

        If Not (My.Settings.NextChildWindow Is Nothing) Then
            Select Case sEvent
                ' To-station events go back to the owner form and close this parent instead of
                ' opening a new form.
                Case "FANINVTO", "MOVEINVTO"
                    ShowOwner(Me.ParentForm.Owner)
                    ShowCloseForm(Me.ParentForm, Me.ParentForm.Owner)
                Case Else
                    frmNext = My.Settings.NextChildWindow
                    ShowNext(frmNext, Me.ParentForm)
                    ResetChildWindow()
                    Call Application.DoEvents()
                    ' The parent is shown again after the next form returns, so the user lands
                    ' back on the station list.
                    If Not (Me.ParentForm Is Nothing) Then
                        Me.ParentForm.Show()
                        Me.ParentForm.Activate()
                    End If
                    frmNext = Nothing
            End Select
        End If
        Exit Sub
CellClickError:
        ' The parent form may already be closed, leaving nothing to restore.
        If Me.IsDisposed Then Exit Sub
        Me.Enabled = True
        Cursor.Current = Cursors.Default
        MessageBox.Show(Err.Description)
    End Sub

    Public Sub New()
        InitializeComponent()
        lblGenericGridLabel.Text = _ucGridTitle
    End Sub

    Private Sub ucStationGridList_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Location and size are re-applied on every paint, so any layout set by a host is
        ' overridden.
        Me.Top = 3
        Me.Left = 10
        Me.Size = New Size(765, 472)
    End Sub

    Private Sub dgvSelectStation_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelectStation.Scroll
        ' Scrolling refreshes which grid navigation buttons are visible on the form.
        ShowHideGridBtns_FormLevel(Me)
    End Sub

    Public Property ucParentHoldingLabel() As Label
        Get
            Return _ucParentHoldingLabel
        End Get
        Set(ByVal value As Label)
            _ucParentHoldingLabel = value
        End Set
    End Property

    Public Property ucShowAllStations() As Boolean
        Get
            Return _ucShowAllStations
        End Get
        Set(ByVal value As Boolean)
            _ucShowAllStations = value
        End Set
    End Property

End Class
