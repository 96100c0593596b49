Option Explicit On
Imports System.Windows.Forms
Public Class SelectTrain

    Private bLoadingTrainData As Boolean = False
    Friend WithEvents tWait As New System.Windows.Forms.Timer

#Region "Form Level Functions and Events"


    Private Sub btnMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton.Click

        ShowOwner(Me.Owner)
        ShowCloseForm(Me, Me.Owner)

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton.Click

        ShowOwner(Me.Owner)
        ShowCloseForm(Me, Me.Owner)

    End Sub

    'Closing, make sure to do it this way so the back/next buttons work okay
    Private Sub SelectTrain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        modMain.SetMessageWindow(Nothing)

        ' While the form is not being disposed, it is recorded as the next child window before it
        ' is closed.
        If Not Me.Disposing Then
            My.Settings.NextChildWindow = Me
            ShowCloseForm(Me, Nothing)
        End If

    End Sub

    Private Sub SelectTrain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        My.Settings.NextChildWindow = TrainMenu
        My.Settings.ParentMenu = "MainMenu"
    End Sub

    Private Sub SelectTrain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = My.Settings.AppName & " " & "Select Train to Work with"
        LoadTrains()
        MultiFormAdjustment(Me)

    End Sub


    Private Sub tWait_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tWait.Tick
        ' The timer is stopped first so the reload runs only once per refresh.
        tWait.Enabled = False
        bLoadingTrainData = False
        LoadTrains()

        dgvSelectTrainBtn.Visible = True
        lblHeader.Text = "Select Train"
        MultiFormAdjustment(Me)


    End Sub

    Private Sub SetAncillaryButtons(ByVal iCount As Integer)

        ' Buttons are enabled when there are more rows than GridDisplayCount, and disabled otherwise.
        If iCount > My.Settings.GridDisplayCount Then
            btnBottom.Enabled = True
            ScrollDownGridButton1.Enabled = True
        Else
            btnBottom.Enabled = False
            ScrollDownGridButton1.Enabled = False
        End If

    End Sub

#End Region

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub dgvSelectTrainBtn_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelectTrainBtn.CellClick

        ' Ensure the user has clicked on a row with actual data and did not select a column heading.
        If e.RowIndex <> -1 Then
            ' Update clsRCMBFunctions object with the selected train Header ID and Train Control Number
            Dim iHeaderID As Integer = 0
            Dim iTrainControlNbr As Integer = 0

            ' Cells 0 and 1 are the headerid and TrainControlNbr columns in designer order, so
            ' reordering the grid columns changes what is read here.
            iHeaderID = dgvSelectTrainBtn.Rows(e.RowIndex).Cells(0).Value
            iTrainControlNbr = dgvSelectTrainBtn.Rows(e.RowIndex).Cells(1).Value
            modAdmin.mclsRCMBFunction.SetTrainHeaderID(iHeaderID)
            modAdmin.mclsRCMBFunction.SetTrainControlNo(iTrainControlNbr)

            bLoadingTrainData = False

            ' Find out if the train inventory needs to be updated. If it does not then, go to the train menu
            If Not IsTrainDataFresh(iHeaderID) Then
                ' True only when the crew confirms the load; the train menu is then opened later
                ' from lblInfo_TextChanged instead of below.
                If UpdateTrainData("Train Inventory for " & (dgvSelectTrainBtn.Rows(e.RowIndex).Cells(2).Value.ToString) & " is missing or more than " & My.Settings.InventoryUpdateHours & " hours old. Select Update Train Inventory to refresh the current train inventory.", "Update Train Inventory", 5, "SelectTrain") Then
                    ' User did not cancel screen so continue
                    bLoadingTrainData = True
                End If
            End If
            ' These settings are saved whether or not a load was started, so the menu opened later
            ' still sees the chosen train.
            My.Settings.TrainHeaderID = iHeaderID
            My.Settings.TrainControlNo = iTrainControlNbr
            My.Settings.ArriveDepartTrainChk = False

            ' Opens the menu now only when no inventory load is pending.
            If Not bLoadingTrainData Then
                ShowTrainMenu()
            End If

        End If

    End Sub

    Private Sub dgvSelectTrainBtn_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelectTrainBtn.Scroll

        ShowHideGridBtns_FormLevel(Me)

    End Sub

#Region "Train Functions"

    Private Sub LoadTrains()

        Dim clsMO As New MobileIO(My.Settings.DBConn)
        ' The grid stays hidden while it is rebound and is shown again at the end.
        dgvSelectTrainBtn.Visible = False
        dgvSelectTrainBtn.DataSource = clsMO.GetTrainsDG()
        clsMO = Nothing

        ' If user has not hit cancel button then check to see if they have members of their road. If
        ' not then automatically force a load of the train inventory.
        If Me.Focused Then
            If dgvSelectTrainBtn.RowCount = 0 Then
                UpdateTrainData("Road " & My.Settings.road.Trim & " does not have any train inventory loaded. Select Load Train Inventory to continue.", "Load Train Inventory", 3, "MainMenu")
            End If
        End If

        SetAncillaryButtons(dgvSelectTrainBtn.RowCount)
        dgvSelectTrainBtn.Visible = True

    End Sub

    Private Sub lblInfo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInfo.TextChanged

        ' When the info text becomes empty, a pending load opens the train menu; otherwise the
        ' train list is reloaded.
        If lblInfo.Text = String.Empty Then
            If bLoadingTrainData Then
                bLoadingTrainData = False
                ShowTrainMenu()
            Else
                LoadTrains()
            End If
        End If


    End Sub


    Private Function IsTrainDataFresh(ByVal piHeaderId As Integer) As Boolean

        Dim bIsFresh As Boolean = True
        ' A setting of 0 turns the age check off, so every train counts as fresh.
        If CInt(My.Settings.InventoryUpdateHours.Trim) = 0 Then
            bIsFresh = True
        Else
            Dim clsMO As New MobileIO(My.Settings.DBConn)
            Dim ds As DataSet = clsMO.GetGenericDataSet("Select lastupdate From TrainHeader Where HeaderId = " & piHeaderId.ToString)
            Dim sLastUpdate As String = String.Empty

            If Not ds Is Nothing Then
                If ds.Tables(0).Rows.Count > 0 Then
                    If Not ds.Tables(0).Rows(0).Item(0) Is DBNull.Value Then
                        sLastUpdate = ds.Tables(0).Rows(0).Item(0)
                    End If
                End If
            End If

            ' If last update is empty return false to indicate the train data is not fresh/current.
            If sLastUpdate = String.Empty Then
                bIsFresh = False
            Else
                Dim DateDifference As Long = DateDiff(DateInterval.Hour, CDate(sLastUpdate), System.DateTime.Now)
                ' The inventory counts as stale once the hour difference reaches the setting: with
                ' InventoryUpdateHours of 4, a difference of 4 is already stale.
                If DateDifference >= CDbl(My.Settings.InventoryUpdateHours) Then
                    bIsFresh = False
                Else
                    bIsFresh = True
                End If
            End If
        End If

        Return bIsFresh

    End Function


    Private Function UpdateTrainData(ByVal psMessage As String, ByVal psTitle As String, ByVal piwhich As Integer, ByVal psParentMenu As String) As Boolean

        If modAdmin.GenericMsgLoads(psMessage, psTitle, piwhich) Then
            OpenNewForLoad("SelectTrain", UpdateTrains, Me)
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub ShowTrainMenu()

        On Error Resume Next
        Dim f As New TrainMenu
        ShowNext(f, Me)
        f = Nothing
        ' When a refresh was flagged, the grid is hidden and the reload is left to one timer tick
        ' 100 ms later.
        If mbTrainDataRefresh Then
            mbTrainDataRefresh = False
            dgvSelectTrainBtn.Visible = False
            lblHeader.Text = "Pleae wait while refreshing Train list..."
            tWait.Interval = 100
            tWait.Enabled = True
        End If


    End Sub

#End Region

End Class
