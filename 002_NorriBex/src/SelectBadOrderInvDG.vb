' Runs the car-selection step for inventory bad-order and charge events, then routes to the next
' screen. On load, the internal event type read from mclsRCMBFunction decides whether the
' Heavy/Light buttons or the count button is shown. When the user confirms, the checked grid rows
' are loaded into mclsRCMBFunction's ID and line arrays and a code table is queried.
' SelectBadOrderCodesInv opens when that table has rows; otherwise the event type is switched to
' its UPDATE form and Confirmation opens.
Option Explicit On


Public Class SelectBadOrderInvDG

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        ' The NextChildWindow assignment comes after ResetRange and before the owner is shown and
        ' this form is closed.
        ResetRange(False)
        ''   store any variables in settings and show next screen
        My.Settings.NextChildWindow = Me
        ShowOwner(Me.Owner)

        ShowCloseForm(Me, Me.Owner)
    End Sub

    Private Sub txtSelCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelCount.TextChanged
        ' BadOrderButtons runs first on every count change and receives both bad-order buttons,
        ' the count box and the grid's check-all button.
        BadOrderButtons(btnBadHeavy, btnBadLight, txtSelCount, UcCarsForInventoryDG1.CheckAllButtonDG1)
        '
        'Note that we change the default CountButtonText property value only for this component, i.e. CountCheckedButton1.Text - not for
        '   the entire control itself.
        ''============================================================
        With CountCheckedButton1
            ' Only the exact text "0" disables the button. Any other text, including empty,
            ' enables it; for example "3" gives "<description> 3 Selected Car(s)".
            If txtSelCount.Text = "0" Then
                .Text = String.Format("Select Cars to {0}", mclsRCMBFunction.GetInternalEventDescription().ToString.Trim)
                .Enabled = False
            Else
                .Text = String.Format("{0} {1} Selected Car(s)", mclsRCMBFunction.GetInternalEventDescription().ToString.Trim, txtSelCount.Text)
                .Enabled = True
            End If
        End With
    End Sub

    Private Sub btnBadHeavy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBadHeavy.Click
        ResetRange(False)
        ' The trimmed button caption becomes the bad-order type, so the Heavy and Light handlers
        ' differ only in that text.
        MoveBadOrderToNextPage(btnBadHeavy.Text.Trim)
    End Sub
    ''' <summary>
    ''' Fills the shared selection arrays from the grid, reads the bad-order codes, sets the path
    ''' title and then opens the code-selection or confirmation screen. Both arrays are cleared
    ''' first so earlier selections do not carry over.
    ''' </summary>
    Private Sub MoveBadOrderToNextPage(ByVal strBadOrderType As String)
        ''=======================================================================================
        Dim objMobileIO As MobileIO
        Dim dsBadOrderCode As New DataSet
        ' The connection string comes from application settings.
        objMobileIO = New MobileIO(My.Settings.DBConn)
        ResetRange(False)
        Dim strCommand As String
        ''==================================
        'Populate Bad Order Codes DG
        ''=======================================================================================
        Try
            With mclsRCMBFunction
                .ClearDataIDArray()
                .ClearDataLineArray()
                ' Must run before the next screen opens, because the selected car IDs and lines
                ' are passed through the shared arrays.
                LoadID_DataToArraysCARSDG(UcCarsForInventoryDG1.dgvSelect, False)
                strCommand = "Select ltrim(rtrim(code)) as code,ltrim(rtrim(description)) as description from badordercodes order by code"
                dsBadOrderCode = objMobileIO.GetGenericDataSet(strCommand)
                ' If the query returns Nothing, the path is left unset and no screen opens; the
                ' user stays on this form.
                If Not dsBadOrderCode Is Nothing Then
                    ' Inserts brackets around the weight word. For example, "Bad Order Heavy"
                    ' becomes "Bad Order (Heavy)".
                    .SetPathTitle(Replace(Replace(strBadOrderType, " Heavy", " (Heavy)"), " Light", " (Light)"))
                    .SetPathDescription("Cars")
                    'If Bad Order Codes are present, display them in a datagridview and move to Bad Order Code Selection screen
                    If dsBadOrderCode.Tables(0).Rows.Count > 0 Then
                        Dim SelectBadOrderCodesObj As New SelectBadOrderCodesInv
                        ' The internal event type is left unchanged, so the code-selection screen
                        ' still sees BADORDERINV.
                        ShowNext(SelectBadOrderCodesObj, Me)
                        ' Re-shows and activates this form once ShowNext returns.
                        Me.Show() : Me.Activate()

                    Else
                        ' skip Bad Order Code Selection screen and go straight to confirmation screen
                        .SetInternalEventType("BADORDERINVUPDATE")
                        Dim ConfirmationObj As New Confirmation
                        ShowNext(ConfirmationObj, Me)
                        Me.Show() : Me.Activate()

                    End If
                End If
            End With
        Catch ex As Exception
            ' The message is skipped if navigation has already disposed this form.
            If Not Me.IsDisposed Then MessageBox.Show(ex.Message)
        Finally
            ' Releases references only; neither object is explicitly disposed here.
            dsBadOrderCode = Nothing
            objMobileIO = Nothing
        End Try
    End Sub

    Private Sub btnBadLight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBadLight.Click
        ResetRange(False)
        MoveBadOrderToNextPage(btnBadLight.Text.Trim)
    End Sub

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ResetRange(False)
        ' Returns to the parent menu instead of stepping back one screen.
        ClosetoParentMenu(True)
    End Sub

    Private Sub SelectBadOrderInvDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ResetRange(False)
        ''   set form caption
        Me.Text = String.Format("{0} {1} Cars", My.Settings.AppName, mclsRCMBFunction.GetInternalEventDescription().ToString.Trim)

        'prepare controls
        CountCheckedButton1.Text = "Select Cars to " & mclsRCMBFunction.GetInternalEventDescription().ToString.Trim
        With UcCarsForInventoryDG1
            .ucPanelTitle = "Select Cars to " & mclsRCMBFunction.GetInternalEventDescription().ToString.Trim & _
                           " on Track " & mclsRCMBFunction.GetFromTrackID().ToString.Trim & _
                            " at Station " & mclsRCMBFunction.GetFromStationName().ToString.Trim

            ' Assigns the default form instance of SelectBadOrderCodesInv, not a new instance.
            My.Settings.NextChildWindow = SelectBadOrderCodesInv

            ''==========================================================================
            MultiFormAdjustment(Me)
            ''==========================================================================

            RedUNRows(.dgvSelect, "")
            ' The traced-car lookup runs only when the trace-and-view event type is TRACEINV.
            Select Case mclsRCMBFunction.GetTraceandViewCarEventType()
                Case "TRACEINV" : FindTraced(.dgvSelect, .ParentHoldingTextBox)
            End Select
        End With
        ''==========================================================================
        Select Case mclsRCMBFunction.GetInternalEventType.ToString.Trim
            Case "BADORDERINV"
                btnBadHeavy.Visible = True
                btnBadLight.Visible = True
                CountCheckedButton1.Visible = False
            Case "CHARGEINV"
                btnBadHeavy.Visible = False
                btnBadLight.Visible = False
                CountCheckedButton1.Visible = True
        End Select

    End Sub

    Private Sub CountCheckedButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountCheckedButton1.Click
        ResetRange(False)
        MoveChargeToNextPage()
    End Sub
    ''' <summary>
    ''' Follows the same flow as MoveBadOrderToNextPage but reads ChargeCodes and reuses the
    ''' bad-order code selection screen.
    ''' </summary>
    Private Sub MoveChargeToNextPage()
        ''=======================================================================================
        Dim objMobileIO As New MobileIO(My.Settings.DBConn)
        Dim dsChargeCode As New DataSet
        Dim strCommand As String
        ''==================================
        'Populate Charge Codes DG
        ''=======================================================================================
        Try
            With mclsRCMBFunction
                .ClearDataIDArray()
                .ClearDataLineArray()
                LoadID_DataToArraysCARSDG(UcCarsForInventoryDG1.dgvSelect, False)
                strCommand = "Select ltrim(rtrim(code)) as code,ltrim(rtrim(description)) as description from ChargeCodes order by code"
                dsChargeCode = objMobileIO.GetGenericDataSet(strCommand)
                If Not dsChargeCode Is Nothing Then
                    ' Unlike the bad-order path, the title here comes from the application name,
                    ' not from a button caption.
                    .SetPathTitle(String.Format("{0} Charge Cars Confirmation", My.Settings.AppName))
                    .SetPathDescription("Cars")
                    'If charge Codes are present, display them in a datagridview and move to Bad Order Code Selection screen - repurposed as the Charge code selection screen
                    If dsChargeCode.Tables(0).Rows.Count > 0 Then
                        Dim SelectBadOrderCodesObj As New SelectBadOrderCodesInv
                        ShowNext(SelectBadOrderCodesObj, Me)
                        Me.Show() : Me.Activate()
                    Else
                        ' skip charge Code Selection screen and go straight to confirmation screen
                        .SetInternalEventType("CHARGEINVUPDATE")
                        Dim ConfirmationObj As New Confirmation
                        ShowNext(ConfirmationObj, Me)
                        Me.Show() : Me.Activate()

                    End If
                End If
            End With
        Catch ex As Exception
            If Not Me.IsDisposed Then MessageBox.Show(ex.Message)
        Finally
            dsChargeCode = Nothing
            objMobileIO = Nothing
        End Try
    End Sub

End Class
