''' <summary>
''' Lets the user mark cars on a grid and bad-order them as heavy or light, with mclsRCMBFunction
''' holding the selected car IDs, the path title and the description. Load restores earlier picks
''' from that ID array into the grid. Each bad order button rebuilds the arrays from the grid, reads
''' the bad order codes and opens SelectBadOdrCdsTrainDG, or opens Confirmation when no codes exist.
''' </summary>
Public Class BadOrderTrainDG

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click

        My.Settings.NextChildWindow = Me
        ShowOwner(Owner)
        ShowCloseForm(Me, Owner)

    End Sub

    Private Sub btnBadHeavy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBadHeavy.Click
        ' The trimmed button caption is the bad order type, so the caption's wording decides the
        ' path title built below.
        MoveBadOrderToNextPage(btnBadHeavy.Text.Trim())
    End Sub

    Private Sub MoveBadOrderToNextPage(ByVal strBadOrderType As String)
        Dim ds As New DataSet
        Dim mio As New MobileIO(My.Settings.DBConn)
        Try
            Dim strSQL As String
            Dim pgbadordercds As SelectBadOdrCdsTrainDG
            Dim frmConfirm As Confirmation


            With mclsRCMBFunction
                ' Both arrays are cleared before being reloaded from the grid, so the IDs reflect
                ' only the current selection and not earlier visits.
                .ClearDataIDArray()
                .ClearDataLineArray()
                LoadID_DataToArraysCARSDG(UcCarsforTrainDG1.dgvSelect, False)

                strSQL = "Select ltrim(rtrim(code)) as code,ltrim(rtrim(description)) as description from badordercodes order by code"
                ds = mio.GetGenericDataSet(strSQL)

                ' When the query returns Nothing, no title is set and no next form opens.
                If ds IsNot Nothing Then
                    ' Every " Heavy" or " Light" gets parentheses, so a caption "Bad Heavy"
                    ' becomes the title "Bad (Heavy)".
                    .SetPathTitle(Replace(Replace(strBadOrderType, " Heavy", " (Heavy)"), " Light", " (Light)"))
                    .SetPathDescription("Cars")
                    ' With no code rows, the code selection step is skipped and Confirmation opens
                    ' instead.
                    If ds.Tables(0).Rows.Count > 0 Then
                        pgbadordercds = New SelectBadOdrCdsTrainDG
                        ShowNext(pgbadordercds, Me)
                        Me.Show()
                        Me.Activate()
                    Else
                        frmConfirm = New Confirmation
                        ShowNext(frmConfirm, Me)
                        Me.Show()
                        Me.Activate()
                    End If
                End If
            End With

        Catch ex As Exception
            If Not Me.IsDisposed Then MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Finally
            ds = Nothing
            mio = Nothing
        End Try

    End Sub

    Private Sub btnBadLight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBadLight.Click
        MoveBadOrderToNextPage(btnBadLight.Text.Trim())

    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click

        ClosetoParentMenu(True)

    End Sub

    Private Sub BadOrderTrainDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Returns early while the form is being disposed, so the close helper runs only for a
        ' normal close.
        If Me.Disposing Then Exit Sub

        My.Settings.NextChildWindow = Me
        ShowCloseForm(Me, Nothing)
    End Sub

    Private Sub BadOrderTrainDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Text = String.Format("{0} Bad Order Train", My.Settings.AppName)

        ' Train ID and origin station are trimmed and upper-cased, so a train ID " ab12 " appears
        ' as "AB12".
        UcCarsforTrainDG1.ucPanelTitle = "Select Cars to Bad Order on " & mclsRCMBFunction.GetTrainID().ToString().Trim().ToUpper() & " at Station " & mclsRCMBFunction.GetoriginStationName().ToString().Trim().ToUpper()

        My.MySettings.Default.NextChildWindow = SelectBadOdrCdsTrainDG

        MultiFormAdjustment(Me)

        If mclsRCMBFunction.GetDataIDArray().Count > 0 Then
            Dim i As Short = 0
            Dim carid As String

            ' assign ids to the grid
            For i = 0 To CShort(mclsRCMBFunction.GetDataIDArray().Count - 1)
                'Load the PreSelected Items
                carid = mclsRCMBFunction.GetDataIDArray()(i).ToString
                Dim j As Integer = 0
                Dim lastColi As Short = CShort(UcCarsforTrainDG1.dgvSelect.Columns.Count - 1)
                ' Each stored ID is matched against column 1. The first matching row gets a check
                ' image in column 0 and a blue marker in the last column, and Exit For leaves
                ' later duplicates unmarked.
                For j = 0 To (UcCarsforTrainDG1.dgvSelect.Rows.Count - 1)
                    With UcCarsforTrainDG1.dgvSelect
                        If carid = .Item(1, j).Value Then

                            .Item(lastColi, j).Value = Chr(187)
                            .Item(0, j).Value = My.Resources.CheckSmall
                            .Item(lastColi, j).Style.BackColor = Color.Blue
                            .Item(lastColi, j).Style.ForeColor = Color.White
                            .Item(lastColi, j).Style.SelectionBackColor = Color.Blue
                            .Item(lastColi, j).Style.SelectionForeColor = Color.White

                            'If we have more cars than visible on the grid,
                            'then we will have to do a work around
                            If j > My.Settings.GridDisplayCount Then
                                .Rows(j).Selected = True
                                ScrollGridTo(UcCarsforTrainDG1.dgvSelect, j)
                            End If
                            Exit For

                        End If
                    End With
                Next j
            Next i

        End If

        'Place red stuff on the form
        RedUNRows(UcCarsforTrainDG1.dgvSelect, "")
    End Sub

    Private Sub txtSelCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        ' Each count change is handed to BadOrderButtons with both bad order buttons and the
        ' check-all button.
        BadOrderButtons(btnBadHeavy, btnBadLight, txtSelCount, UcCarsforTrainDG1.CheckAllButtonDG1)
    End Sub

End Class
