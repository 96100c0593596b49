''' <summary>
''' Lets the user pick a station for inventory work. The menu button's exit path depends on the
''' internal event type. For FANINVTO and MOVEINVTO it passes a progress message to
''' StandardMenuBackButton and returns to the parent menu only when that call returns True; any
''' other type goes straight back. The back button and form closing both re-show the owner. Load
''' sets the title and layout, shows the form, then hides the owner.
''' </summary>
Public Class SelectStationGenericInventoryDG

    Private Sub MenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton1.Click
        ' With On Error Resume Next, a failing step is skipped and the next line runs.
        On Error Resume Next
        Dim strMsg As String
        Dim frmForm As Form

        Select Case mclsRCMBFunction.GetInternalEventType()
            Case "FANINVTO"
                ' FANINVTO with no maRCMBDataHold goes straight back to the parent menu with no
                ' message.
                If Not IsNothing(maRCMBDataHold) Then
                    strMsg = "Fanning cars"
                Else
                    ClosetoParentMenu(True)
                    Exit Sub
                End If
                frmForm = Nothing
                ' On False the handler ends without calling ClosetoParentMenu.
                If Not StandardMenuBackButton(strMsg, frmForm) Then
                    Exit Sub
                End If
                ClosetoParentMenu(True)
            Case "MOVEINVTO"
                strMsg = "Moving cars"

                frmForm = Nothing
                If Not StandardMenuBackButton(strMsg, frmForm) Then
                    Exit Sub
                End If
                ClosetoParentMenu(True)
            Case Else
                ClosetoParentMenu(True)
        End Select

    End Sub

    Private Sub BackButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton1.Click
        On Error Resume Next

        ShowOwner(Me.Owner)

        ShowCloseForm(Me, Me.Owner)

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        UcStationGrid.ucShowAllStations = False
    End Sub

    Private Sub SelectStationGenericInventoryDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs only while the form is not already disposing, re-showing the owner before disposing
        ' and closing.
        If Me.Disposing = False Then
            ShowOwner(Me.Owner)
            Me.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub SelectStationGenericInventoryDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Select Station to Work with Inventory", My.Settings.AppName)

        Call MultiFormAdjustment(Me)

        Me.Visible = True

        ' The owner is hidden only after this form is visible, and Owner must already be set when
        ' Load runs.
        Owner.Hide()

    End Sub
End Class
