''' <summary>
''' Runs a login screen. On load it sets the captions from settings, shows a version, pre-fills the
''' remembered user id and links the on-screen keyboard control to the box to be typed next. In each
''' text box a KeyDown filter sets a flag shared by both boxes, and the matching KeyPress handler
''' reads it to block rejected characters, so KeyDown must run before KeyPress for each key. Login
''' checks both fields, stores the trimmed credentials in UserName and UserPWD, then either calls
''' LoginUsingPrevInstance or sends an XML login message over the open Comm connection. A user close
''' first shows the pending-messages dialog and may end the whole application.
''' </summary>
Public Class Login
    ''' <summary>
    ''' Set by whichever KeyDown handler ran last and read by the KeyPress handler that follows it;
    ''' both boxes share this one flag.
    ''' </summary>
    Dim isValidCharacter As Boolean = True
    ''' <summary>
    ''' Last KeyValue seen in either box, used to tell whether Shift came just before a digit; reset
    ''' to 0 whenever the form is shown or hidden.
    ''' </summary>
    Dim iPreviousKeyValue As Integer
    ''' <summary>
    ''' Starts True and changes only when Login is clicked, so Exit clears the saved user only if
    ''' the box was unchecked at the last login attempt.
    ''' </summary>
    Dim bRemember As Boolean = True

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} Login", My.Settings.AppName)
        Me.btnLogin.Text = String.Format("Login to {0}", My.Settings.AppName)
        ' Reading CurrentDeployment throws when the app is not network deployed, so the assembly
        ' product version is used in that case.
        If System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed Then
            Me.lblAppVersion.Text = System.Deployment.Application.ApplicationDeployment.CurrentDeployment.CurrentVersion.ToString
        Else
            Me.lblAppVersion.Text = System.Windows.Forms.Application.ProductVersion
        End If
        Me.txtuserid.Text = My.Settings.user.Trim
        ' With a saved user id the password box takes TabIndex 0 and the keyboard targets it, so
        ' typing starts with the password.
        If Me.txtuserid.Text.Length > 0 Then
            Me.txtpassword.TabIndex = 0
            Me.chkRemember.Checked = True
            Me.UcKeyboard1.SetLinkedTextBox(Me.txtpassword)
        Else
            Me.chkRemember.Checked = False
            Me.UcKeyboard1.SetLinkedTextBox(Me.txtuserid)
        End If
    End Sub
    Private Sub Login_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Cancel keeps the login form open; any other result disconnects, lets pending
                ' window messages run, then exits the application.
                Dim result As DialogResult = frmPendingMsgs.ShowDialog(Me)
                If result = DialogResult.Cancel Then
                    'Cancel closing of login form
                    e.Cancel = True
                Else
                    'Sender ok with premature closing of login form
                    'Close the form and Teminate the App
                    DisconnectFromServer()
                    System.Windows.Forms.Application.DoEvents()
                    System.Windows.Forms.Application.Exit()
                End If
            ' Other close reasons fall through with nothing done, so the close goes ahead.
            Case CloseReason.TaskManagerClosing

            Case CloseReason.FormOwnerClosing

            Case CloseReason.ApplicationExitCall

        End Select
    End Sub

    Private Sub Login_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Stops a Shift press from before the form was hidden from blocking the first digit after
        ' it is shown.
        Me.iPreviousKeyValue = 0
    End Sub


    Private Sub txtuserid_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtuserid.GotFocus
        Me.UcKeyboard1.SetLinkedTextBox(txtuserid)
    End Sub

    Private Sub txtuserid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtuserid.KeyDown
        Me.isValidCharacter = True
        ' Example: pressing Shift then 1 leaves iPreviousKeyValue at ShiftKey, so the digit is
        ' rejected and "!" never appears. Pressing A then 1 lets the 1 through.
        Select Case e.KeyValue
            Case Keys.D0 To Keys.D9, Keys.NumPad0 To Keys.NumPad9
                If Me.iPreviousKeyValue = Keys.ShiftKey Then
                    Me.isValidCharacter = False
                Else
                    Me.isValidCharacter = True
                End If
            Case Keys.A To Keys.Z
                Me.isValidCharacter = True
            Case Keys.CapsLock
                Me.isValidCharacter = True
            Case Keys.ShiftKey
                Me.iPreviousKeyValue = e.KeyValue
                Me.isValidCharacter = True
            Case Keys.Tab, Keys.Back
                Me.isValidCharacter = True
            ' Oem1 through Oemtilde and OemOpenBrackets through OemBackslash are the punctuation
            ' keys. Case Else also rejects space and every other key not listed.
            Case Keys.[Oem1] To Keys.Oemtilde
                Me.isValidCharacter = False
            Case Keys.OemOpenBrackets To Keys.OemBackslash
                Me.isValidCharacter = False
            ' Enter leaves the flag True from the reset above and submits through the Login
            ' button.
            Case Keys.Enter
                Me.btnLogin().PerformClick()
            Case Else
                Me.isValidCharacter = False
        End Select

        Me.iPreviousKeyValue = e.KeyValue
    End Sub

    Private Sub txtuserid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtuserid.KeyPress
        If Not Me.isValidCharacter Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtpassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpassword.GotFocus
        Me.UcKeyboard1.SetLinkedTextBox(Me.txtpassword)
        ' Once the password box has been focused, the original tab order is restored with the user
        ' id first.
        If txtpassword.TabIndex = 0 Then
            txtpassword.TabIndex = 1
            txtuserid.TabIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the user id box, and it updates the same shared flag and previous-key value.
    ''' </summary>
    Private Sub txtpassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtpassword.KeyDown
        Me.isValidCharacter = True
        Select Case e.KeyValue
            Case Keys.D0 To Keys.D9, Keys.NumPad0 To Keys.NumPad9
                If Me.iPreviousKeyValue = Keys.ShiftKey Then
                    Me.isValidCharacter = False
                Else
                    Me.isValidCharacter = True
                End If
            Case Keys.A To Keys.Z
                Me.isValidCharacter = True
            Case Keys.CapsLock
                Me.isValidCharacter = True
            Case Keys.ShiftKey
                Me.iPreviousKeyValue = e.KeyValue
                Me.isValidCharacter = True
            Case Keys.Tab, Keys.Back
                Me.isValidCharacter = True
            Case Keys.[Oem1] To Keys.Oemtilde
                Me.isValidCharacter = False
            Case Keys.OemOpenBrackets To Keys.OemBackslash
                Me.isValidCharacter = False
            Case Keys.Enter
                Me.btnLogin().PerformClick()
            Case Else
                Me.isValidCharacter = False
        End Select

        Me.iPreviousKeyValue = e.KeyValue
    End Sub

    Private Sub txtpassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpassword.KeyPress
        If Not Me.isValidCharacter Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnclearuserid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclearuserid.Click
        Me.txtuserid.Text = ""
        Me.txtuserid.Focus()
    End Sub

    Private Sub btnclearpass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclearpass.Click
        Me.txtpassword.Text = ""
        Me.txtpassword.Focus()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click

        ' The check runs on untrimmed text, so an id of only spaces passes and is then stored as
        ' empty after Trim.
        If Me.txtuserid.Text = "" Then
            MessageBox.Show("User ID is required", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf Me.txtpassword.Text = "" Then
            MessageBox.Show("Password is required", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            ' A disabled button ignores PerformClick, so pressing Enter in either box cannot
            ' submit again while this attempt is running.
            Me.btnLogin.Enabled = False
            bRemember = chkRemember.Checked

            ' The user id is stored whether or not Remember is checked; Exit clears it later if it
            ' was unchecked.
            My.Settings.user = Me.txtuserid.Text.Trim
            UserName = Me.txtuserid.Text.Trim
            UserPWD = Me.txtpassword.Text.Trim
            bInitialLogin = True
            lblInfo.Text = String.Format("Logging into {0}. Please wait...", My.Settings.AppName)
            ' Lets lblInfo repaint before the login work that may block the UI thread.
            System.Windows.Forms.Application.DoEvents()

            'check if previously logined then we can attempt to obtained Comm object
            'via Application object state. this way we will able to handle a situation
            'in which user interrupted an ongoing message either to brought down by 
            'recent crashed or accidental shut-down of the app while previous login was
            'in progress. in both scenarios this application will remain active although
            'main form is hidden and the previous connection to the server remains active
            'thus when user next login upon restarting this application will be able 
            'retrieved lost Comm object to resume communicating with the server

            If (Comm Is Nothing OrElse Not Comm.Connected) Then
                LoginUsingPrevInstance()
            Else
                ' The id and password go through EncodeForXml because they sit inside
                ' single-quoted attributes.
                Dim msg As String = "<login uid='{0}' pwd='{1}' ver='{2}' host='{3}' />"
                SendMessage(String.Format(msg, _
                     EncodeForXml(Me.txtuserid.Text.Trim), _
                     EncodeForXml(Me.txtpassword.Text.Trim), _
                    System.Windows.Forms.Application.ProductVersion.Trim, HostName))
            End If

        End If
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Uses the checkbox state captured at the last login click, not the current one.
        If bRemember = False Then
            My.Settings.user = ""
            My.Settings.Save()
        End If
        Me.Close()
    End Sub
End Class
