''' <summary>
''' A message box whose caller sets the text, title and button layout through setMsg, then reads the
''' user's choice from the shared miGenericMsgBoxReturn. Mode 0 shows OK, mode 1 shows Yes and No,
''' and modes 2 to 5 show Cancel plus a Load button relabelled for loading or updating inventory or
''' train inventory; any other mode makes no button visible here. Each button stores its code and
''' closes the form: OK stores 0, Yes and Load store 1, No and Cancel store 2. Closing any other way
''' stores nothing, so the variable keeps its earlier value.
''' </summary>
Public Class frmGenericMsgBox

    Public Sub setMsg(ByVal argMsg As String, ByVal argButton As Integer, ByVal argTitle As String)
        txtMsg.Text = argMsg
        Me.Text = argTitle
        Select Case argButton
            Case 0
                btnOK.Visible = True
            Case 1
                btnYes.Visible = True
                btnNo.Visible = True
            Case 2
                btnLoad.Text = "Load Inventory"
                btnLoad.Visible = True
                btnCancel.Visible = True
            Case 3
                btnLoad.Text = "Load Train Inventory"
                btnLoad.Visible = True
                btnCancel.Visible = True
            Case 4
                btnLoad.Text = "Update Inventory"
                btnLoad.Visible = True
                btnCancel.Visible = True
            Case 5
                btnLoad.Text = "Update Train Inventory"
                btnLoad.Visible = True
                btnCancel.Visible = True

        End Select
    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        miGenericMsgBoxReturn = 1
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        miGenericMsgBoxReturn = 0
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        miGenericMsgBoxReturn = 2
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmGenericMsgBox_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Not Me.Disposing Then
            Me.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        miGenericMsgBoxReturn = 1
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        miGenericMsgBoxReturn = 2
        Me.Close()
        Me.Dispose()
    End Sub

End Class
