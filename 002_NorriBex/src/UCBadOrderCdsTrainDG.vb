''' <summary>
''' Lists either bad-order codes or charge codes from the database, chosen by the internal event
''' type, and passes on the user's choice. On load, dgvSelect is filled, and its scroll buttons are
''' enabled when there are more rows than the display count. A row click stores the "code -
''' description" text and the bare code in mclsRCMBFunction, then adds one to a counter held in
''' ParentHoldingTextBox. That text change is copied into the text box the host form assigned
''' through ucParentHoldingTextBox, so the host is signalled on each pick.
''' </summary>
Public Class UCBadOrderCdsTrainDG

    ''' <summary>
    ''' Assigned by the host form; while it is Nothing, picks are not passed outward.
    ''' </summary>
    Private _ucParentHoldingTextBox As TextBox

    Public Property ucParentHoldingTextBox() As TextBox
        Get
            Return _ucParentHoldingTextBox
        End Get
        Set(ByVal value As TextBox)
            _ucParentHoldingTextBox = value
        End Set
    End Property

    ''' <summary>
    ''' This only ever enables the buttons and never disables them; with GridDisplayCount 10, 12
    ''' rows enable them and 10 rows leave them unchanged.
    ''' </summary>
    Private Sub SetAncillaryButtons(ByVal iCount As Integer)
        If iCount > My.Settings.GridDisplayCount Then
            BottomButtonGrid1.Enabled = True
            ScrollDownGridButton1.Enabled = True
        End If
    End Sub

    Private Sub ucParentHoldingTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParentHoldingTextBox.TextChanged
        If Not IsNothing(ucParentHoldingTextBox) Then
            ucParentHoldingTextBox.Text = ParentHoldingTextBox.Text
        End If
    End Sub


    Private Sub UCBadOrderCdsTrainDG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ucMobile As MobileIO
        Dim strInternalEventType As String = mclsRCMBFunction.GetInternalEventType().ToString.Trim.ToUpper

        ucMobile = New MobileIO(My.Settings.DBConn)
        Dim sSQL As String = ""
        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Any other event type leaves sSQL as an empty string.
            Select Case strInternalEventType
                Case "BAD ORDER TRAIN", "BADORDERINV"
                    sSQL = "Select ltrim(rtrim(code)) as code,ltrim(rtrim(description)) " & _
                           "as description from badordercodes order by code"
                Case "CHARGEINV"
                    sSQL = "Select ltrim(rtrim(code)) as code,ltrim(rtrim(description)) " & _
                           "as description from ChargeCodes order by code"
            End Select

            dgvSelect.DataSource = ucMobile.GetGenericDataSet(sSQL).Tables(0)
            SetAncillaryButtons(dgvSelect.RowCount)
            ' An empty grid gets the same SetReorderVal call as a failed load in the Catch block.
            If dgvSelect.RowCount = 0 Then
                SetReorderVal(dgvSelect, False, 0)
            Else
                SetReorderVal(dgvSelect, True, 0)
            End If

            Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            SetReorderVal(dgvSelect, False, 0)
            MessageBox.Show(ex.Message)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub UCBadOrderCdsTrainDG_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Every repaint pins the control back to this position and size.
        Me.Top = 3
        Me.Left = 10
        Me.Size = New Drawing.Size(765, 472)

        ' Errors raised inside FindTraced are ignored, so painting still completes.
        On Error Resume Next
        Call FindTraced(dgvSelect, ParentHoldingTextBox)
    End Sub

    Private Sub dgvSelect_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        If e.RowIndex <> -1 Then
            mclsRCMBFunction.SetBadOrderCd(dgvSelect.Item(0, e.RowIndex).Value + " - " + dgvSelect.Item(1, e.RowIndex).Value)
            mclsRCMBFunction.SetBadOrderCode(dgvSelect.Item(0, e.RowIndex).Value)
            ' The text must parse as an integer, so "3" becomes "4"; every click, even on the same
            ' row, changes the text and fires TextChanged.
            ParentHoldingTextBox.Text = CInt(ParentHoldingTextBox.Text) + 1
        End If
    End Sub

    Private Sub dgvSelect_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvSelect.Scroll
        modAddendum.ShowHideGridBtns_FormLevel(Me)
    End Sub
End Class
