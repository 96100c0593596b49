''' <summary>
''' An on-screen keyboard control that types into one TextBox, which is attached through
''' SetLinkedTextBox. Letter and digit buttons pass a lowercase literal to keyclick. keyclick
''' replaces any selected text, picks the letter's case from the shift state, inserts the character
''' at the caret, and then returns shift to its resting state. Two flags, capslock and shiftkey, are
''' shared by every handler, and paintbuttons re-cases the 26 letter captions whenever they change.
''' keyclick and btnbksp_Click use linkedfield directly, so SetLinkedTextBox must be called before
''' any button is clicked.
''' </summary>
Public Class UCKeyboard

    ' Keyboard keys are identified by a virtual key code.
    ' VBKey consts must be used to ID these keystrokes. 
    ' eg 65 is VK_A, but 20 is VK_CAPITAL

    Private Declare Function GetKeyState Lib "user32" Alias "GetKeyState" (ByVal nVirtKey As Integer) As Integer

    ''' <summary>
    ''' WithEvents ties TextBoxKeyUp to whichever box is assigned here, and assigning a new box
    ''' moves the handler to it. Every key handler edits this box's Text and selection.
    ''' </summary>
    Private WithEvents linkedfield As TextBox
    ''' <summary>
    ''' shiftkey is the flag that actually decides letter case. capslock only sets the state that
    ''' shiftkey returns to after each key. SetLinkedTextBox overwrites both starting values.
    ''' </summary>
    Private capslock As Boolean = True
    Private shiftkey As Boolean = True

    Public Sub SetLinkedTextBox(ByVal argtextbox As TextBox)
        linkedfield = argtextbox
        Try
            Dim X As Integer
            ' Asks Windows for the current Caps Lock state. Only a return of exactly 1 sets
            ' capslock, and any other value leaves it False.
            X = GetKeyState(20)
            If X = 1 Then
                capslock = True
            Else
                capslock = False
            End If
            ' Starting shiftkey equal to capslock makes the buttons show uppercase when Caps Lock
            ' is on and lowercase when it is off.
            shiftkey = capslock
            ' linkedfield is assigned before the Try, so an exception from GetKeyState or painting
            ' is swallowed and the box stays linked with whatever flags were set so far.
            paintbuttons()
        Catch ex As Exception
            ' Do Nothing
        End Try
    End Sub

    ''' <summary>
    ''' When the physical Caps Lock key is released in the linked box, the local flag is toggled
    ''' instead of re-read from Windows, which keeps the button captions in step with the real key.
    ''' Every released key is marked handled, not only Caps Lock.
    ''' </summary>
    Private Sub TextBoxKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles linkedfield.KeyUp
        If e.KeyCode = Keys.CapsLock Then
            capslock = Not capslock
            shiftkey = capslock
            paintbuttons()
        End If
        e.Handled = True
    End Sub

    Private Sub keyclick(ByVal key As Char)
        '----------------------------------------------------------------------------------------------
        'Description: Updates TextBox to contain the appropriate character.
        '             with respect to CapsLock and Shift keys.  Replaces any text selected
        '             on the TextBox with the entered key.
        '
        'Arguments:   key - the character entered from a button on the UCKey
        '
        'Returns:     none
        '
        'Calls:       capslock - boolean flags shiftkey and capslock keep track of the 
        'shiftkey     status of the Captials Lock and Shift keys. 
        '----------------------------------------------------------------------------------------------

        If linkedfield.SelectionLength > 0 Then
            ' Delete selected text
            Dim selstart As Integer = linkedfield.SelectionStart
            ' The selection is removed first so the new character takes its place. Setting Text
            ' moves the caret, so the next line restores it. For example, "hello" with start 1 and
            ' length 3 becomes "ho", with the caret at 1.
            linkedfield.Text = linkedfield.Text.Remove(selstart, linkedfield.SelectionLength)
            linkedfield.SelectionStart = selstart
        End If

        ' Both halves of this test require shiftkey, so the case depends on shiftkey alone. Digits
        ' pass through UCase and LCase unchanged.
        If (capslock AndAlso shiftkey) OrElse (Not (capslock) AndAlso (shiftkey)) Then
            key = UCase(key) ' represents buton face to be uppercase
        Else
            key = LCase(key)
        End If

        Dim curselst As Integer = linkedfield.SelectionStart
        ' At the end of the text, AppendText leaves the caret after the new character. In the
        ' middle, Text is rebuilt, so the caret is placed explicitly. For example, "ho" with the
        ' caret at 1 and key "e" becomes "heo", with the caret at 2.
        If curselst = linkedfield.TextLength Then
            linkedfield.AppendText(key)
        Else
            linkedfield.Text = linkedfield.Text.Insert(curselst, key)
            linkedfield.SelectionStart = curselst + 1
        End If
        ' Give focus to the textbox and reset the shiftkey.
        linkedfield.Focus()
        ' Shift acts for one key only. With Caps Lock off, it falls back to False, and with Caps
        ' Lock on, it returns to True. Pressing Shift while Caps Lock is on therefore types one
        ' lowercase letter. paintbuttons is called only when the flag actually changes.
        If Not capslock Then
            If shiftkey Then
                shiftkey = False
                paintbuttons()
            End If
        Else
            If Not shiftkey Then
                shiftkey = True
                paintbuttons()
            End If
        End If
    End Sub

    Private Sub paintbuttons()
        ' Uses the same test as keyclick, so the captions always show the case that the next
        ' letter will be typed in. Only the 26 letter buttons are re-cased. Captions never decide
        ' the typed character, which comes from each handler's literal.
        If (capslock AndAlso shiftkey) OrElse (Not (capslock) AndAlso (shiftkey)) Then
            ' change to uppercase
            btnq.Text = UCase(btnq.Text)
            btnW.Text = UCase(btnW.Text)
            btnE.Text = UCase(btnE.Text)
            btnR.Text = UCase(btnR.Text)
            btnT.Text = UCase(btnT.Text)
            btnY.Text = UCase(btnY.Text)
            btnU.Text = UCase(btnU.Text)
            btnI.Text = UCase(btnI.Text)
            btnO.Text = UCase(btnO.Text)
            btnP.Text = UCase(btnP.Text)
            btna.Text = UCase(btna.Text)
            btnS.Text = UCase(btnS.Text)
            btnD.Text = UCase(btnD.Text)
            btnF.Text = UCase(btnF.Text)
            btnG.Text = UCase(btnG.Text)
            btnH.Text = UCase(btnH.Text)
            btnJ.Text = UCase(btnJ.Text)
            btnK.Text = UCase(btnK.Text)
            btnL.Text = UCase(btnL.Text)
            btnZ.Text = UCase(btnZ.Text)
            btnX.Text = UCase(btnX.Text)
            btnC.Text = UCase(btnC.Text)
            btnV.Text = UCase(btnV.Text)
            btnB.Text = UCase(btnB.Text)
            btnN.Text = UCase(btnN.Text)
            btnM.Text = UCase(btnM.Text)
        Else
            'change to lowercase
            btnq.Text = LCase(btnq.Text)
            btnW.Text = LCase(btnW.Text)
            btnE.Text = LCase(btnE.Text)
            btnR.Text = LCase(btnR.Text)
            btnT.Text = LCase(btnT.Text)
            btnY.Text = LCase(btnY.Text)
            btnU.Text = LCase(btnU.Text)
            btnI.Text = LCase(btnI.Text)
            btnO.Text = LCase(btnO.Text)
            btnP.Text = LCase(btnP.Text)
            btna.Text = LCase(btna.Text)
            btnS.Text = LCase(btnS.Text)
            btnD.Text = LCase(btnD.Text)
            btnF.Text = LCase(btnF.Text)
            btnG.Text = LCase(btnG.Text)
            btnH.Text = LCase(btnH.Text)
            btnJ.Text = LCase(btnJ.Text)
            btnK.Text = LCase(btnK.Text)
            btnL.Text = LCase(btnL.Text)
            btnZ.Text = LCase(btnZ.Text)
            btnX.Text = LCase(btnX.Text)
            btnC.Text = LCase(btnC.Text)
            btnV.Text = LCase(btnV.Text)
            btnB.Text = LCase(btnB.Text)
            btnN.Text = LCase(btnN.Text)
            btnM.Text = LCase(btnM.Text)
        End If
    End Sub

    ''' <summary>
    ''' Each letter handler passes a lowercase literal, and keyclick alone decides its case.
    ''' </summary>
    Private Sub btnq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnq.Click
        keyclick("q"c)
    End Sub

    ''' <summary>
    ''' This and btnshift2_Click toggle the same flag, so pressing either Shift button twice cancels
    ''' the first press.
    ''' </summary>
    Private Sub btnShift_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShift.Click
        shiftkey = Not shiftkey
        paintbuttons()
    End Sub

    Private Sub btnshift2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnshift2.Click
        shiftkey = Not shiftkey
        paintbuttons()
    End Sub

    ''' <summary>
    ''' Toggles only this control's flag and does not change the system Caps Lock state. Resetting
    ''' shiftkey to match drops any pending one-key shift.
    ''' </summary>
    Private Sub btnCapsLock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCapsLock.Click
        capslock = Not capslock
        shiftkey = capslock
        paintbuttons()
    End Sub

    Private Sub btnW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnW.Click
        keyclick("w"c)
    End Sub

    Private Sub btnE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnE.Click
        keyclick("e"c)
    End Sub

    Private Sub btnR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnR.Click
        keyclick("r"c)
    End Sub

    Private Sub btnT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnT.Click
        keyclick("t"c)
    End Sub

    Private Sub btnY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnY.Click
        keyclick("y"c)
    End Sub

    Private Sub btnU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnU.Click
        keyclick("u"c)
    End Sub

    Private Sub btnI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnI.Click
        keyclick("i"c)
    End Sub

    Private Sub btnO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnO.Click
        keyclick("o"c)
    End Sub

    Private Sub btnP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnP.Click
        keyclick("p"c)
    End Sub

    Private Sub btna_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btna.Click
        keyclick("a"c)
    End Sub

    Private Sub btnS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnS.Click
        keyclick("s"c)
    End Sub

    Private Sub btnD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnD.Click
        keyclick("d"c)
    End Sub

    Private Sub btnF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF.Click
        keyclick("f"c)
    End Sub

    Private Sub btnG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnG.Click
        keyclick("g"c)
    End Sub

    Private Sub btnH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnH.Click
        keyclick("h"c)
    End Sub

    Private Sub btnJ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJ.Click
        keyclick("j"c)
    End Sub

    Private Sub btnK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnK.Click
        keyclick("k"c)
    End Sub

    Private Sub btnL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnL.Click
        keyclick("l"c)
    End Sub

    Private Sub btnZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnZ.Click
        keyclick("z"c)
    End Sub

    Private Sub btnX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnX.Click
        keyclick("x"c)
    End Sub

    Private Sub btnC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnC.Click
        keyclick("c"c)
    End Sub

    Private Sub btnV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnV.Click
        keyclick("v"c)
    End Sub

    Private Sub btnB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnB.Click
        keyclick("b"c)
    End Sub

    Private Sub btnN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnN.Click
        keyclick("n"c)
    End Sub

    Private Sub btnM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnM.Click
        keyclick("m"c)
    End Sub

    ''' <summary>
    ''' Digit keys are typed as they are but still go through keyclick's shift reset, so a pending
    ''' Shift is used up by a digit.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn1.Click
        keyclick("1"c)
    End Sub

    Private Sub btn2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn2.Click
        keyclick("2"c)
    End Sub

    Private Sub btn3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn3.Click
        keyclick("3"c)
    End Sub

    Private Sub btn4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn4.Click
        keyclick("4"c)
    End Sub

    Private Sub btn5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn5.Click
        keyclick("5"c)
    End Sub

    Private Sub btn6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn6.Click
        keyclick("6"c)
    End Sub


    ''' <summary>
    ''' Like the other digit handlers, this depends on keyclick for insertion at the caret and for
    ''' focus.
    ''' </summary>
    Private Sub btn7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn7.Click
        keyclick("7"c)
    End Sub

    Private Sub btn8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn8.Click
        keyclick("8"c)
    End Sub

    Private Sub btn9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn9.Click
        keyclick("9"c)
    End Sub

    Private Sub btn0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn0.Click
        keyclick("0"c)
    End Sub

    ''' <summary>
    ''' If text is selected, the whole selection is deleted. Otherwise the character before the
    ''' caret is deleted. A caret at 0, or an empty box, leaves the text unchanged. For example,
    ''' "abc" with the caret at 2 becomes "ac", with the caret at 1. The shift and Caps Lock flags
    ''' are not touched.
    ''' </summary>
    Private Sub btnbksp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnbksp.Click
        Dim startpos As Integer = 0
        If linkedfield.TextLength > 0 Then
            If linkedfield.SelectionLength > 0 Then
                startpos = linkedfield.SelectionStart
                linkedfield.Text = linkedfield.Text.Remove(startpos, linkedfield.SelectionLength)
                linkedfield.SelectionStart = startpos
            Else
                startpos = linkedfield.SelectionStart
                If startpos > 0 Then
                    linkedfield.Text = linkedfield.Text.Remove(startpos - 1, 1)
                    linkedfield.SelectionStart = startpos - 1
                End If
            End If
        End If
        ' Focus goes back to the box even when nothing was deleted, so typing on the physical
        ' keyboard can continue there.
        linkedfield.Focus()
    End Sub

End Class
