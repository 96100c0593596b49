''' <summary>
''' A modal dialog that holds the user until no MsgQueue row with Received = 0 remains. Load counts
''' those rows; with none it closes at once with OK. Otherwise it shows the count and starts a
''' background thread that re-queries every five seconds, updates the status text and closes with OK
''' when the count reaches zero. Return closes with Cancel, and OK first marks every pending row
''' received. CloseMe signals _stopPolling so the poller exits, and both UI calls from the poller go
''' through Invoke.
''' </summary>
Public Class frmPendingMsgs
    Dim clsmobileio As New MobileIO(My.Settings.DBConn)
    Private Delegate Sub DisplayMessage(ByVal piCount As Integer)
    Private Delegate Sub CloseForm(ByVal result As DialogResult)
    ''' <summary>
    ''' Manual-reset, so once set it stays signalled and every later WaitOne returns True. It serves
    ''' as both the stop flag and the poll delay.
    ''' </summary>
    Private _stopPolling As New System.Threading.ManualResetEvent(False)


    Private Sub frmPendingMsgs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim count As Integer = GetPendingMessagesCount()

        If count > 0 Then
            UpdateStatus(count)
            Dim _thrdMain As System.Threading.Thread

            'Runs a thread to check for pending messages every 5 seconds
            _thrdMain = New System.Threading.Thread(New Threading.ThreadStart(AddressOf CheckforPendingMessages))
            _thrdMain.IsBackground = True
            _thrdMain.Start()

        Else
            ' No thread is started on this path, and the modal dialog closes with OK straight
            ' away.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        End If


    End Sub

    ''' <summary>
    ''' Runs on its own thread, polling until no message is pending, then closes the dialog with OK;
    ''' it stops without closing once the dialog has been closed by a button.
    ''' </summary>
    Private Sub CheckforPendingMessages()
        Dim ilastCount As Integer = 0

        Do
            ilastCount = GetPendingMessagesCount()
            ' Checked after the query, which may be slow, so a dialog closed meanwhile is not
            ' updated or closed a second time.
            If _stopPolling.WaitOne(0) Then Return

            If ilastCount > 0 Then
                UpdateStatus(ilastCount)

                ' Returns early as soon as CloseMe sets the event, instead of sleeping out the
                ' full five seconds.
                If _stopPolling.WaitOne(5000) Then Return
            End If
        Loop While ilastCount <> 0 AndAlso Not Me.IsDisposed

        ' Reached once a query returns zero. For example, counts 3, 3, 0 give two status updates
        ' and then an OK close.
        If Not Me.IsDisposed Then CloseMe(Windows.Forms.DialogResult.OK)

    End Sub

    Private Function GetPendingMessagesCount() As Integer
        Dim totalCount As Integer = 0
        Dim sql As String = "Select msgId from MsgQueue Where Received = 0"
        Dim tmpDS As DataSet = clsmobileio.GetGenericDataSet(sql)

        ' A missing dataset counts as zero pending, which makes the poller close the dialog with
        ' OK.
        If Not tmpDS Is Nothing Then
            If tmpDS.Tables(0).Rows.Count > 0 Then
                totalCount = tmpDS.Tables(0).Rows.Count
            End If
        End If

        Return totalCount

    End Function

    Private Sub UpdateStatus(ByVal piCount As Integer)
        ' Called from the UI thread on Load and from the poller. Invoke blocks the poller until
        ' the text is set.
        If Me.txtStatus.InvokeRequired Then
            Dim d As New DisplayMessage(AddressOf UpdateStatus)
            Me.txtStatus.Invoke(d, New Object() {piCount})
        Else
            Try
                Me.txtStatus.Text = String.Format("Pending messages count: {0}", piCount.ToString())

            Catch ex As InvalidOperationException
                Dim d As New DisplayMessage(AddressOf UpdateStatus)
                Me.txtStatus.Invoke(d, New Object() {piCount})
            End Try
        End If
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        CloseMe(Windows.Forms.DialogResult.Cancel)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        'Set all messages to received and allow user to continue.
        clsmobileio.ExecuteGenericSQL("Update MsgQueue Set Received = 1 Where Received = 0")
        CloseMe(Windows.Forms.DialogResult.OK)
    End Sub

    Private Sub CloseMe(ByVal result As DialogResult)
        If Me.InvokeRequired Then
            Dim d As New CloseForm(AddressOf CloseMe)
            Me.Invoke(d, New Object() {result})
        Else
            Try
                ' The event is set before Close and Dispose, so the poller stops rather than
                ' touching a disposed form.
                _stopPolling.Set()
                Me.DialogResult = result
                Me.Close()
                Me.Dispose()
            Catch ex As InvalidOperationException
                Dim d As New CloseForm(AddressOf CloseMe)
                Me.Invoke(d, New Object() {result})
            End Try
        End If
    End Sub
End Class
