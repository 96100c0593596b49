''' <summary>
''' Station selection for inventory that checks on load whether the configured road has any
''' inventory. If it has none, the user is offered a load-inventory form. LoadInventory asks
''' MobileIO.CheckInventory; on False and a True answer from the prompt, it disables the grid
''' through EnableMe(False) and opens the load form through OpenNewForLoad, passing this form.
''' lblInfo serves as a signal: clearing its text reruns the inventory check and rebinds the full
''' station list through EnableMe(True). Activation stores InvMenu and "MainMenu" as the next child
''' window and parent menu settings.
''' </summary>
Public Class SelectStationPARENTDG

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton.Click
        On Error Resume Next
        Call ClosetoParentMenu(True)

    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton.Click
        On Error Resume Next

        ShowOwner(Me.Owner)

        ShowCloseForm(Me, Nothing)

    End Sub

    Private Sub SelectStationPARENTDG_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Set on every activation, so the settings point back here whenever this form regains
        ' focus.
        My.Settings.NextChildWindow = InvMenu
        My.Settings.ParentMenu = "MainMenu"
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        UcStationGrid.ucShowAllStations = False

    End Sub

    Private Sub SelectStationPARENTDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, before the Disposing check.
        Call SetMessageWindow(Nothing)
        If Me.Disposing = False Then
            ShowOwner(Me.Owner)
            ShowCloseForm(Me, Nothing)
        End If
    End Sub


    Private Sub SelectStationPARENTDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Select Station to Work with Inventory", My.Settings.AppName)

        Call MultiFormAdjustment(Me)

        Call LoadInventory()
    End Sub

    Private Sub lblInfo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInfo.TextChanged
        If lblInfo.Text = String.Empty Then
            Call LoadInventory()
            Call EnableMe(True)
        Else
            ' Any non-empty text keeps a wait cursor until the label is cleared again.
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    Private Sub LoadInventory()
        Dim bReturn As Boolean

        With New MobileIO(My.Settings.DBConn)
            bReturn = .CheckInventory
        End With

        ' A True result from CheckInventory leaves the form as loaded with no prompt.
        If bReturn = False Then
            ' Only a True answer from the prompt disables the grid and opens the load form;
            ' otherwise the cursor returns to default.
            If GenericMsgLoads("Road " & My.Settings.road & " does not have any inventory loaded" & _
                        ". Select Load Inventory to continue.", "Load Inventory", 2) = True Then
                EnableMe(False)
                OpenNewForLoad("SelectStationPARENTDG", UpdateInventory, Me)
            Else
                Cursor.Current = Cursors.Default
            End If

        End If
    End Sub

    Public Sub EnableMe(ByVal bWhich As Boolean)
        ' Any exception from MobileIO or the grid binding is caught and ignored, so callers get no
        ' sign of failure.
        Try
            With New MobileIO(My.Settings.DBConn)
                If bWhich = False Then
                    ' This will disable the usercontrol except for the label that tell the user there is no inventory loaded.
                    UcStationGrid.dgvSelectStation.DataSource = .GetStationsES
                    Cursor.Current = Cursors.WaitCursor
                Else
                    ' GetStations spells its names unlike the grid's own list, and Mono sorts by the
                    ' name as the data spells it.
                    Dim dtStations As DataTable = .GetStations
                    ' DataColumnCollection.Contains matches names case-insensitively, so a grid
                    ' column bound to "StationName" whose table column is "STATIONNAME" is rebound
                    ' to "STATIONNAME"; columns absent from the table keep their binding.
                    For Each oColumn As DataGridViewColumn In UcStationGrid.dgvSelectStation.Columns
                        If dtStations.Columns.Contains(oColumn.DataPropertyName) Then oColumn.DataPropertyName = dtStations.Columns(oColumn.DataPropertyName).ColumnName
                    Next
                    UcStationGrid.dgvSelectStation.DataSource = dtStations
                    Cursor.Current = Cursors.Default

                End If

            End With

            ' Sets the cursor again after the MobileIO block, matching the branch taken.
            If bWhich = False Then
                Cursor.Current = Cursors.WaitCursor
            Else
                Cursor.Current = Cursors.Default
            End If

        Catch ex As Exception

        End Try
    End Sub


End Class
