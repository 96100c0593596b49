' Lists the tracks at a station in a grid and records the track the user clicks for the current
' internal event. On load, the event type chooses the query: tracks with car counts at the from
' station, or tracks at the to station for SET OUT and MOVEINVTO. Clicking a row stores that
' track's ID and name as either the to track or the from track, then opens the form held in
' My.Settings.NextChildWindow. The public properties only store and return values for the host
' form.
Imports NorriBex.modAdmin
Imports NorriBex.MobileIO
Public Class ucTracksGridListDG
    ''' <summary>
    ''' Default title; the constructor copies it to the label so the label shows it before any host
    ''' sets ucGridTitle.
    ''' </summary>
    Private _ucGridTitle As String = "Select Track at Station X to Load Cars"
    Dim _mycarsData As String = ""
    Dim _myTrainSeqs As String = ""
    Dim _myTraincount As Integer = 0
    Dim _myHeaderID As Integer = 0
    Dim _myTrainID As String = ""
    Dim _myProcessFlow As String = ""

    Public Property ucGridTitle() As String
        Get
            Return _ucGridTitle
        End Get
        Set(ByVal Value As String)
            _ucGridTitle = Value
            ' The label is updated in the setter, so a title set after construction shows at once.
            lblGenericGridLabel.Text = _ucGridTitle

        End Set
    End Property
    Private Sub ucTracksGridListDG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Each repaint puts the control back at (10,3) with size 765x472, overriding any layout
        ' the host applied.
        Me.Top = 3
        Me.Left = 10
        Me.Size = New Size(765, 472)
    End Sub

    ''' <summary>
    ''' HeaderID, TrainID, ProcessFlow, myTraincount, myTrainSeqs and mycarsData are plain stored
    ''' values; no code in this class reads them.
    ''' </summary>
    Public Property HeaderID() As Integer
        Get
            Return _myHeaderID
        End Get
        Set(ByVal Value As Integer)
            _myHeaderID = Value

        End Set

    End Property
    Public Property TrainID() As String
        Get
            Return _myTrainID
        End Get
        Set(ByVal Value As String)
            _myTrainID = Value

        End Set

    End Property
    Public Property ProcessFlow() As String
        Get
            Return _myProcessFlow
        End Get
        Set(ByVal Value As String)
            _myProcessFlow = Value

        End Set

    End Property
    Public Property myTraincount() As Integer
        Get
            Return _myTraincount
        End Get
        Set(ByVal Value As Integer)
            _myTraincount = Value

        End Set

    End Property
    Public Property myTrainSeqs() As String
        Get
            Return _myTrainSeqs
        End Get
        Set(ByVal Value As String)
            _myTrainSeqs = Value

        End Set

    End Property
    Public Property mycarsData() As String
        Get
            Return _mycarsData
        End Get
        Set(ByVal Value As String)
            _mycarsData = Value

        End Set

    End Property

    Sub ucTracksGridListDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sEventType As String = mclsRCMBFunction.GetInternalEventType.ToString.ToUpper ' potential problem if the gui is changed while the pick up truck is on the routeview screen 
        Dim m_MobileIO As New MobileIO(My.Settings.DBConn)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Any error from clearing the rows is discarded by Err.Clear, so only a failure in the
        ' track query below reaches the message box.
        On Error Resume Next
        dgvSelectTracks.Rows.Clear()
        Err.Clear()

        ' The event text is uppercased, so "Set Out" becomes "SET OUT" and lists to-station
        ' tracks. ACTUALINV calls the same query as the default case but passes True as the third
        ' argument.
        Select Case sEventType
            Case "PICK UP", "ADD CARS", "REMOVE CARS"
                dgvSelectTracks.DataSource = m_MobileIO.GetTargetedTrackListWCarCount(mclsRCMBFunction.GetFromStationID.ToString.Trim, True, False)
            Case "SET OUT"
                dgvSelectTracks.DataSource = m_MobileIO.GetTargetedTrackList(mclsRCMBFunction.GetToStationID.ToString.Trim, True)
            Case "MOVEINVTO"
                dgvSelectTracks.DataSource = m_MobileIO.GetTargetedTrackList(mclsRCMBFunction.GetToStationID.ToString.Trim, True)
            Case "ACTUALINV"
                dgvSelectTracks.DataSource = m_MobileIO.GetTargetedTrackListWCarCount(mclsRCMBFunction.GetFromStationID.ToString.Trim, True, True)
            Case Else
                dgvSelectTracks.DataSource = m_MobileIO.GetTargetedTrackListWCarCount(mclsRCMBFunction.GetFromStationID.ToString.Trim, True, False)
        End Select
        ' Under Resume Next, a failing query leaves the grid's DataSource as it was and execution
        ' continues here. The cursor is reset before the message box is shown.
        If Err.Number <> 0 Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox("Unable to load the track list: " & Err.Description, MsgBoxStyle.Exclamation)
            Err.Clear()
        End If

        ' This runs even after a failed load, so the buttons follow whatever rows the grid holds.
        SetAncillaryButtons(dgvSelectTracks.RowCount)
        If dgvSelectTracks.RowCount = 0 Then
            modAdmin.SetReorderVal(dgvSelectTracks, False, 0)
        Else
            modAdmin.SetReorderVal(dgvSelectTracks, True, 0)
        End If

        m_MobileIO = Nothing
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub SetAncillaryButtons(ByVal iCount As Integer)
        ' Buttons are only enabled here, never disabled. With GridDisplayCount 10, twelve rows
        ' enable both buttons, and ten rows leave them as they were.
        If iCount > My.Settings.GridDisplayCount Then
            BottomButtonGrid1.Enabled = True
            ScrollDownGridButton1.Enabled = True
        End If
    End Sub
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblGenericGridLabel.Text = _ucGridTitle
    End Sub
    Public Sub OpenChildWindow()
        ' Any error in resetting or showing the next form is ignored. If NextChildWindow is
        ' Nothing, nothing is shown.
        On Error Resume Next
        modAdmin.ResetChildWindow()
        If My.Settings.NextChildWindow IsNot Nothing Then
            Dim LoadForm As Form = My.Settings.NextChildWindow
            modAdmin.ShowNext(LoadForm, Me.ParentForm)
            If Not Me.ParentForm Is Nothing Then
                Me.ParentForm.Show()
                Me.ParentForm.Activate()
            End If

            LoadForm = Nothing
        End If
    End Sub


    Private Sub dgvSelectTracks_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelectTracks.CellClick
        Dim sEventType As String = mclsRCMBFunction.GetInternalEventType.ToString.ToUpper
        Dim iRow As Integer
        On Error Resume Next
        iRow = e.RowIndex

        ' A RowIndex of -1 is a header click, so no track is recorded.
        If iRow = -1 Then Exit Sub
        With dgvSelectTracks 'Columns: 0 trackID, 1 trackName
            ' SET OUT and MOVEINVTO loaded to-station tracks, so the click sets the to track.
            ' Every other event loaded from-station tracks and sets the from track.
            Select Case sEventType

                Case "SET OUT", "MOVEINVTO"
                    mclsRCMBFunction.SetToTrackID(CStr(.Item(0, iRow).Value))
                    mclsRCMBFunction.SetToTrackName(CStr(.Item(1, iRow).Value))
                Case Else
                    mclsRCMBFunction.SetFromTrackID(CStr(.Item(0, iRow).Value))
                    mclsRCMBFunction.SetFromTrackName(CStr(.Item(1, iRow).Value))
            End Select

        End With

        OpenChildWindow()
        ' ResetChildWindow runs again here, after OpenChildWindow has already called it once
        ' before showing the next form.
        modAdmin.ResetChildWindow()
        System.Windows.Forms.Application.DoEvents()    'display for pause
        ' A hidden parent container is shown again once the next form has been opened.
        If Not Me.Parent Is Nothing Then
            If Me.Parent.Visible = False Then Me.Parent.Show()
        End If

    End Sub

    Private Sub dgvSelectTracks_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelectTracks.Scroll
        ' On each scroll, the shared routine decides which grid navigation buttons to show for
        ' this control.
        modAddendum.ShowHideGridBtns_FormLevel(Me)
    End Sub

End Class
