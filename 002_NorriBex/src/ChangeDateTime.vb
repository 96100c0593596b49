''' <summary>
''' Lets the user move mdConfirmationDateTime to another date and time, optionally kept within a
''' window of TimeAdjustmentHours either side of the current time. Load copies the value into a
''' calendar and three text boxes (12-hour hour, two-digit minutes, AM/PM) and sets the calendar's
''' range. The buttons then step those boxes, and a step is undone when IsHoursInLimit or
''' IsMinutesInLimit finds it outside the window. After changes that can jump further, CheckHours
''' and then CheckMinutes pull the time back to the window's edge. The text boxes are the only
''' working state: Accept parses them back into mdConfirmationDateTime, and Cancel writes nothing
''' more.
''' </summary>
Public Class ChangeDateTime
    'DEFAULT TIME
    Public zfCurHour As Integer = "8"
    ''' <summary>
    ''' The string literals are converted to Integer on assignment, so the defaults are 8 and 0.
    ''' </summary>
    Public zfCurMinute As Integer = "00"
    Public zfCurNotation As String = "AM"
    Public zfCurParent As Form = Confirmation

    ''' <summary>
    ''' Read from settings once, when the form instance is created, so a setting of "4" gives 240.
    ''' Zero or less turns off every limit check below and widens the calendar to ten years either
    ''' way. A non-numeric setting makes CInt throw here.
    ''' </summary>
    Dim iTotalMinutes As Integer = CInt(My.Settings.TimeAdjustmentHours.Trim) * 60

    Private Sub ChangeDateTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        'TIME BASED ON CONFIRMATION DATE
        txtHours.Text = CInt(Format(mdConfirmationDateTime, "hh"))
        ' Minutes keep their leading zero ("05"), the same two-digit form the minute buttons
        ' write.
        txtMinutes.Text = Format(mdConfirmationDateTime, "mm")
        ' AM or PM whatever the culture, as the buttons and the checks below compare with "AM".
        txtNotation.Text = mdConfirmationDateTime.ToString("tt", System.Globalization.CultureInfo.InvariantCulture)

        'CALENDAR DATE VALUES SET IN SETTINGS
        If iTotalMinutes <= 0 Then
            ' .Date drops the time of day, so the edge days are fully selectable. With a 4-hour
            ' limit at 10 PM, the next day is the maximum.
            ctrlCalendar.MaxDate = Now.AddYears(10).Date
            ctrlCalendar.MinDate = Now.AddYears(-10).Date
        Else
            ctrlCalendar.MaxDate = Now.AddMinutes(iTotalMinutes).Date
            ' At 2 AM with 240 minutes, the minimum is the previous day, so a time late yesterday
            ' can still be picked.
            ctrlCalendar.MinDate = Now.AddMinutes(iTotalMinutes * -1).Date
        End If

        ' SetDate must come after MinDate and MaxDate are set. The designer's fixed range could
        ' otherwise reject the date.
        ' A day chosen earlier that has since left the range gives way to today.
        If mdConfirmationDateTime.Date < ctrlCalendar.MinDate OrElse mdConfirmationDateTime.Date > ctrlCalendar.MaxDate Then mdConfirmationDateTime = Now.Date + mdConfirmationDateTime.TimeOfDay
        ctrlCalendar.SetDate(mdConfirmationDateTime.Date)

        MultiFormAdjustment(Me)

    End Sub

    ''' <summary>
    ''' Accept is the only path that writes the edited time. Cancel closes with the same two calls
    ''' and keeps mdConfirmationDateTime as Load left it, including any move to today made there.
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        ' Text like "12/17/2026 8:05 PM", written and parsed in the invariant culture.
        Dim zfDate As String = ctrlCalendar.SelectionStart.ToString("d", System.Globalization.CultureInfo.InvariantCulture) + " " + txtHours.Text + ":" + txtMinutes.Text + " " + txtNotation.Text
        mdConfirmationDateTime = Date.Parse(zfDate, System.Globalization.CultureInfo.InvariantCulture)

        ShowOwner(Me.Owner)
        ShowCloseForm(Me, Me.Owner)
    End Sub

    Private Sub btnAMPMMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAMPMMinus.Click
        AMPM()
    End Sub

    Private Sub btnAMPMPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAMPMPlus.Click
        AMPM()
    End Sub

    ''' <summary>
    ''' Flipping AM/PM moves the time by twelve hours, which can leave the window, so both clamps
    ''' run. With a 4-hour limit at 3:00 PM, 2:00 PM becomes 2:00 AM, 13 hours back, and CheckHours
    ''' brings it to 11:00 AM.
    ''' </summary>
    Private Sub AMPM()
        If txtNotation.Text = "AM" Then
            txtNotation.Text = "PM"
        Else
            txtNotation.Text = "AM"
        End If
        CheckHours()
        CheckMinutes()
    End Sub

    ''' <summary>
    ''' The step is tried and undone if it leaves the hour window, so a press at the edge leaves the
    ''' hour unchanged.
    ''' </summary>
    Private Sub btnHoursMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHoursMinus.Click
        SubtractHour()
        If IsHoursInLimit() = False Then
            AddHour()
        End If
        ' An hour step can leave the minutes past the limit within the edge hour, so the minutes
        ' are re-clamped. A time whole hours outside the window (kept while the screen stood open)
        ' is first brought back to the limit hour, as AMPM does, so the minutes stay 0 to 59.
        CheckHours()
        CheckMinutes()
    End Sub

    Private Sub btnHoursPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHoursPlus.Click
        AddHour()
        If IsHoursInLimit() = False Then
            SubtractHour()
        End If
        CheckHours()
        CheckMinutes()
    End Sub

    ''' <summary>
    ''' Minutes wrap from 59 to 00 without carrying into the hour, so 10:59 becomes 10:00. The
    ''' minute window check undoes any step that lands outside the window.
    ''' </summary>
    Private Sub btnMinutesPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinutesPlus.Click
        AddMinute()
        If IsMinutesInLimit() = False Then
            SubtractMinute()
        End If

    End Sub

    Private Sub btnMinutesMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinutesMinus.Click
        SubtractMinute()
        If IsMinutesInLimit() = False Then
            AddMinute()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ShowOwner(Me.Owner)
        ShowCloseForm(Me, Me.Owner)
    End Sub

    ''' <summary>
    ''' Clamps by whole hours only. The hour is lowered or raised by how far the hour difference
    ''' exceeds the setting, and the minutes are left for CheckMinutes. With a 4-hour limit at 9 AM,
    ''' 3 PM on today's date is 6 hours ahead and becomes 1 PM. Nothing happens when no limit is
    ''' set.
    ''' </summary>
    Private Sub CheckHours()
        If iTotalMinutes > 0 Then
            Dim zfDateConfirmation As DateTime
            Dim zfDateNow As DateTime
            Dim iDifference As Integer
            Dim iHour As Integer = txtHours.Text.Trim 'confirmation hour
            ' The 12-hour text is turned into a 24-hour hour: 12 AM is 0, 12 PM stays 12, and
            ' other PM hours add 12.
            zfDateConfirmation = New DateTime(ctrlCalendar.SelectionStart.Year, ctrlCalendar.SelectionStart.Month, ctrlCalendar.SelectionStart.Day, _
                                                    IIf(txtNotation.Text = "AM", IIf(iHour = 12, "0", iHour), IIf(iHour = 12, "12", iHour + 12)), txtMinutes.Text, 0)
            ' The clamp works on the 24-hour hour, so it can cross noon or midnight.
            iHour = zfDateConfirmation.Hour
            ' Now is taken with the confirmation's minutes and zero seconds, so the hour
            ' difference counts whole hours and the minutes are judged separately.
            zfDateNow = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, _
                                     Date.Now.Hour, txtMinutes.Text, 0)

            iDifference = DateDiff(DateInterval.Hour, zfDateNow, zfDateConfirmation)
            If iDifference > 0 Then
                If iDifference > CInt(My.Settings.TimeAdjustmentHours.Trim) Then
                    iHour = iHour - (iDifference - CInt(My.Settings.TimeAdjustmentHours.Trim))
                End If
            End If

            If iDifference < 0 Then
                If iDifference < (CInt(My.Settings.TimeAdjustmentHours.Trim) * -1) Then
                    iHour = iHour - (iDifference + CInt(My.Settings.TimeAdjustmentHours.Trim))
                End If
            End If

            ' After clamping, the 24-hour hour is shown back in 12-hour form (0 and 12 show 12) with
            ' its AM/PM.
            txtHours.Text = (iHour + 11) Mod 12 + 1
            txtNotation.Text = IIf(iHour < 12, "AM", "PM")

        End If
    End Sub

    ''' <summary>
    ''' The same clamp at minute precision, run after CheckHours, and it changes only the minute
    ''' box. With 240 minutes at 9:10, 1:25 PM is 255 minutes ahead, 15 too many, and becomes 1:10
    ''' PM.
    ''' </summary>
    Private Sub CheckMinutes()
        If iTotalMinutes > 0 Then
            Dim zfDateConfirmation As DateTime
            Dim zfDateNow As DateTime
            Dim iDifference As Integer
            Dim iHour As Integer = txtHours.Text.Trim 'confirmation hour
            Dim iMinutes As Integer = txtMinutes.Text.Trim 'confirmation minutes
            zfDateConfirmation = New DateTime(ctrlCalendar.SelectionStart.Year, ctrlCalendar.SelectionStart.Month, ctrlCalendar.SelectionStart.Day, _
                                                    IIf(txtNotation.Text = "AM", IIf(iHour = 12, "0", iHour), IIf(iHour = 12, "12", iHour + 12)), txtMinutes.Text, 0)
            ' Here now keeps its own minute and drops only the seconds, so the difference is exact
            ' to the minute.
            zfDateNow = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, _
                                     Date.Now.Hour, Date.Now.Minute, 0)

            iDifference = DateDiff(DateInterval.Minute, zfDateNow, zfDateConfirmation)

            If iDifference > 0 Then
                If iDifference > iTotalMinutes Then
                    iMinutes = iMinutes - (iDifference - iTotalMinutes)
                End If
            End If


            If iDifference < 0 Then
                If iDifference < (iTotalMinutes * -1) Then
                    iMinutes = iMinutes - (iDifference + iTotalMinutes)
                End If
            End If
            'run checking
            Select Case iMinutes
                ' The result is shown as two digits. A value above 59 is brought down by 60
                ' without changing the hour.
                Case Is = 0
                    txtMinutes.Text = "00"
                Case Is > 59
                    txtMinutes.Text = Format(iMinutes - 60, "00")
                Case Else
                    txtMinutes.Text = Format(iMinutes, "00")
            End Select

        End If

    End Sub

    ''' <summary>
    ''' A new day can move the time by a whole day. With a 4-hour limit at 10 PM, 9 PM moved to
    ''' tomorrow is 23 hours ahead, and CheckHours makes it 2 AM tomorrow.
    ''' </summary>
    Private Sub ctrlCalendar_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles ctrlCalendar.DateSelected
        CheckHours()
        CheckMinutes()
    End Sub


    ''' <summary>
    ''' Steps the 12-hour clock, and AM/PM flips going from 11 to 12, so 11 AM becomes 12 PM. The
    ''' calendar date is not advanced, so 11 PM becomes 12 AM of the same day, 23 hours earlier.
    ''' </summary>
    Private Sub AddHour()
        Select Case CInt(txtHours.Text)

            Case 11
                txtHours.Text = 12
                If txtNotation.Text = "AM" Then
                    txtNotation.Text = "PM"
                Else
                    txtNotation.Text = "AM"
                End If

            Case 12
                txtHours.Text = 1
            Case Else
                txtHours.Text = CInt(txtHours.Text) + 1
        End Select

    End Sub
    ''' <summary>
    ''' The reverse of AddHour: AM/PM flips going from 12 to 11, and 12 AM becomes 11 PM of the same
    ''' day.
    ''' </summary>
    Private Sub SubtractHour()
        Select Case CInt(txtHours.Text)
            Case 1
                txtHours.Text = 12
            Case 12
                txtHours.Text = 11
                If txtNotation.Text = "AM" Then
                    txtNotation.Text = "PM"
                Else
                    txtNotation.Text = "AM"
                End If
            Case Else
                txtHours.Text = CInt(txtHours.Text) - 1
        End Select

    End Sub

    ''' <summary>
    ''' Uses the same hour difference as CheckHours but only reports. It returns True when no limit
    ''' is set or when the difference is within plus or minus the setting, the edges included.
    ''' </summary>
    Private Function IsHoursInLimit() As Boolean
        'boolean flag: allowable
        Dim bAllow As Boolean = True

        If iTotalMinutes > 0 Then
            Dim zfDateConfirmation As DateTime
            Dim zfDateNow As DateTime
            Dim iDifference As Integer
            Dim iHour As Integer = txtHours.Text.Trim 'confirmation hour
            zfDateConfirmation = New DateTime(ctrlCalendar.SelectionStart.Year, ctrlCalendar.SelectionStart.Month, ctrlCalendar.SelectionStart.Day, _
                                                    IIf(txtNotation.Text = "AM", IIf(iHour = 12, "0", iHour), IIf(iHour = 12, "12", iHour + 12)), txtMinutes.Text, 0)
            zfDateNow = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, _
                                     Date.Now.Hour, txtMinutes.Text, 0)

            iDifference = DateDiff(DateInterval.Hour, zfDateNow, zfDateConfirmation)

            If iDifference > 0 Then
                If iDifference > CInt(My.Settings.TimeAdjustmentHours.Trim) Then
                    bAllow = False
                End If
            End If

            If iDifference < 0 Then
                If iDifference < (CInt(My.Settings.TimeAdjustmentHours.Trim) * -1) Then
                    bAllow = False
                End If
            End If
        End If

        Return bAllow

    End Function

    ''' <summary>
    ''' Wraps 59 to 00 within the same hour and re-pads the text to two digits.
    ''' </summary>
    Private Sub AddMinute()
        If txtMinutes.Text = "59" Then
            txtMinutes.Text = "00"
        Else
            txtMinutes.Text = Format(CInt(txtMinutes.Text) + 1, "00")
        End If
    End Sub

    Private Sub SubtractMinute()
        If CInt(txtMinutes.Text) = 0 Then
            txtMinutes.Text = "59"
        Else
            txtMinutes.Text = Format(CInt(txtMinutes.Text) - 1, "00")
        End If
    End Sub

    ''' <summary>
    ''' The minute-precision counterpart of IsHoursInLimit, in which a difference of exactly
    ''' iTotalMinutes either way is still allowed.
    ''' </summary>
    Private Function IsMinutesInLimit() As Boolean
        'boolean flag: allowable
        Dim bAllow As Boolean = True

        If iTotalMinutes > 0 Then
            Dim zfDateConfirmation As DateTime
            Dim zfDateNow As DateTime
            Dim iDifference As Integer
            Dim iHour As Integer = txtHours.Text.Trim 'confirmation hour
            Dim iMinutes As Integer = txtMinutes.Text.Trim 'confirmation minutes
            zfDateConfirmation = New DateTime(ctrlCalendar.SelectionStart.Year, ctrlCalendar.SelectionStart.Month, ctrlCalendar.SelectionStart.Day, _
                                                    IIf(txtNotation.Text = "AM", IIf(iHour = 12, "0", iHour), IIf(iHour = 12, "12", iHour + 12)), txtMinutes.Text, 0)
            zfDateNow = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, _
                                     Date.Now.Hour, Date.Now.Minute, 0)

            iDifference = DateDiff(DateInterval.Minute, zfDateNow, zfDateConfirmation)

            If iDifference > 0 Then
                If iDifference > iTotalMinutes Then
                    bAllow = False
                End If
            End If

            If iDifference < 0 Then
                If iDifference < (iTotalMinutes * -1) Then
                    bAllow = False
                End If
            End If
        End If

        Return bAllow

    End Function

End Class
