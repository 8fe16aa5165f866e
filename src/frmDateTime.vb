''' <summary>
''' Edits the shared date and time filter held in DateTimeFilter. On load, FillForm copies the year
''' range, the month, weekday and hour flags, the day/night choice and the site coordinates into
''' check boxes and text boxes. btnOk_Click reads them back, checks them, stores them, calls
''' UpdateElements and closes the form. Months, weekdays and hours are fixed runs of 12, 7 and 24
''' numbered check boxes, and each box's suffix is its index in bMonths, bDays or bHours. The
''' All/None buttons keep their toggle state in their own caption, and the apply and day/night check
''' boxes decide which frames and text boxes are enabled.
''' </summary>
Public Class frmDateTime
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Filling the controls on every load means the form always opens showing DateTimeFilter as it
	''' stands at that moment.
	''' </summary>
	Private Sub frmDateTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		FillForm()
	End Sub

	''' <summary>
	''' Because this method is public, it can be run again to reload every control from
	''' DateTimeFilter and the EPW header. The whole body sits in one Try. An exception at any step
	''' skips all the steps after it, so those controls keep their designer values, and the error is
	''' reported through IssueErrorMessage.
	''' </summary>
	Public Sub FillForm()
		Try
			' A new ToolTip is created on each call and attached to the two buttons only.
			Dim infoTips As ToolTip = New ToolTip()

			infoTips.SetToolTip(btnOk, "Save & exit")
			infoTips.SetToolTip(btnExit, "Exit without save")
			infoTips.Active = True

			' Assigning Checked raises chkApplyFilter_CheckedChanged only when the value really
			' changes, and that handler runs SetFrames at this point. SetFrames is called again at
			' the end, so it runs at least once either way.
			chkApplyFilter.Checked = DateTimeFilter.bApply
			' The "0000" pattern pads to four digits, so 2023 shows as "2023" and 95 shows as
			' "0095". btnOk_Click reads both forms back to the same Short.
			txtYearFrom.Text = Format(DateTimeFilter.iYearMin, "0000")
			txtYearTo.Text = Format(DateTimeFilter.iYearMax, "0000")

			' Energy Plus weather files processing
			If bEPW Then
				' SetFrames runs at the end of this method and sets both year boxes again from
				' chkApplyFilter, so the state it sets is the one left on screen.
				Call EnableTxt(txtYearFrom)
				Call EnableTxt(txtYearTo)
			Else
				Call DisableTxt(txtYearFrom)
				Call DisableTxt(txtYearTo)
			End If

			' Each of these three calls sets its check boxes from the matching flag array and sets
			' its All/None caption from how many boxes are ticked.
			SetHoursInitialState()
			SetMonthsInitialState()
			SetDaysInitialState()

			' Setting CheckState raises chkDayNight_CheckedChanged only when the state differs
			' from the current one. That handler is the only code that sets btnAllHours.Enabled.
			' The assignments below repeat the frame and option states for the case where no event
			' fires.
			If DateTimeFilter.bDayNight Then
				chkDayNight.CheckState = System.Windows.Forms.CheckState.Checked
				Call EnableTxt(txtLongitude)
				Call EnableTxt(txtLatitude)
				Call EnableTxt(txtTimeZone)
			Else
				chkDayNight.CheckState = System.Windows.Forms.CheckState.Unchecked
				Call DisableTxt(txtLongitude)
				Call DisableTxt(txtLatitude)
				Call DisableTxt(txtTimeZone)
			End If

			' The day and night options can be chosen only while day/night filtering is on. The
			' hour grid is disabled while it is on.
			optDay.Enabled = DateTimeFilter.bDayNight
			optNight.Enabled = DateTimeFilter.bDayNight
			frameHours.Enabled = Not DateTimeFilter.bDayNight

			' Both options are assigned explicitly so that exactly one of them reflects bDay,
			' whatever their state was before.
			optDay.Checked = DateTimeFilter.bDay
			optNight.Checked = Not DateTimeFilter.bDay

			' These values are replaced just below when bEPW is set.
			txtLongitude.Text = DateTimeFilter.dLongitude.ToString
			txtLatitude.Text = DateTimeFilter.dLatitude.ToString
			txtTimeZone.Text = DateTimeFilter.dTimeZone.ToString

			' Energy Plus weather files processing
			If bEPW Then
				' The header strings go into the boxes unchanged. On OK they are parsed as Doubles
				' and range checked, so they must read as numbers in the current culture for the
				' save to succeed.
				txtLongitude.Text = EPW_Header.sLongitude
				txtLatitude.Text = EPW_Header.sLatitude
				txtTimeZone.Text = EPW_Header.sTimeZone
			End If

			' This runs last so that its enabled states for the frames and year boxes are the ones
			' left on screen, after everything set above.
			Call SetFrames()

		Catch ex As Exception
			' The message combines a fixed heading with the exception text. FillForm then returns
			' and the form stays open.
			Call IssueErrorMessage("Error initialising Date & Time form." & vbNewLine & ex.Message)
		End Try
	End Sub

	Private Sub btnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
		' This closes the form without writing anything to DateTimeFilter.
		Me.Close()
	End Sub

	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
		' sErr gathers the messages from the three group setters below. Each message ends with a
		' new line, so several messages stack one per line.
		Dim sErr As String = String.Empty

		' The apply flag is stored before any check runs, so it stays saved even when a later
		' check exits without closing the form.
		DateTimeFilter.bApply = chkApplyFilter.Checked

		Try
			' Converting a String to Short throws on empty or non-numeric text, and on values
			' outside -32768 to 32767; the Catch below handles it. The two entries are written one
			' at a time, so if the second conversion fails, iYears(0) already holds the new From
			' value.
			DateTimeFilter.iYears(0) = CType(txtYearFrom.Text, Short)
			DateTimeFilter.iYears(1) = CType(txtYearTo.Text, Short)
		Catch ex As Exception
			Call IssueErrorMessage("Error applying date/time filters." & vbNewLine & "Years must be whole numbers." & vbNewLine & ex.Message)
			Exit Sub
		End Try

		' Check values
		If DateTimeFilter.iYears(0) > DateTimeFilter.iYears(1) Then
			' Equal years pass this test, so 2000 to 2000 is accepted. 2005 to 2000 is rejected.
			sErr = "Error applying date/time filters." & vbNewLine & "Year From must preceed year To."
			Call IssueErrorMessage(sErr)
			Exit Sub
		End If

		'Year filter
		DateTimeFilter.iYearMin = CShort(DateTimeFilter.iYears(0))
		' iYearMin and iYearMax change only after the order check passes, so a rejected pair
		' leaves them as they were, even though iYears already holds the new pair.
		DateTimeFilter.iYearMax = CShort(DateTimeFilter.iYears(1))

		' Months
		sErr = sSetMonths()
		' Days of the week
		sErr = sErr & sSetDays()
		' Hours
		sErr = sErr & sSetHours()

		' All three setters always run before this test, and each one has already rewritten its
		' flag array. So when no months and no hours are ticked, both messages appear together,
		' and the flags stay stored even though the form stays open.
		If sErr <> String.Empty Then
			Call IssueErrorMessage("Error applying date/time filters." & vbNewLine & sErr)
			Exit Sub
		End If

		' These parse with the current culture, as ToString did in FillForm. A value shown with a
		' comma decimal separator therefore reads back unchanged on the same machine. They are
		' parsed even when day/night is off, so the boxes must still hold numbers, within their
		' ranges.
		Try
			' bCheckInput converts the same text itself and throws on non-numeric input. Because
			' it is called inside this Try, such input ends in the Catch message below. A False
			' result means bCheckInput has already shown its own message box, so this line only
			' exits.
			If bCheckInput() = False Then Exit Sub
			' Each value is converted again here, after the range checks have passed.
			DateTimeFilter.dLongitude = CType(txtLongitude.Text, Double)
			DateTimeFilter.dLatitude = CType(txtLatitude.Text, Double)
			DateTimeFilter.dTimeZone = CType(txtTimeZone.Text, Double)
		Catch ex As Exception
			Call IssueErrorMessage("Error applying date/time filters." & vbNewLine & "Longitude, latitude and time zone must be numbers." & vbNewLine & ex.Message)
			Exit Sub
		End Try

		' bDayNight and bDay are stored only after the coordinates have been accepted, so a
		' rejected coordinate leaves the previous day/night choice in place.
		If chkDayNight.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bDayNight = True
		Else
			DateTimeFilter.bDayNight = False
		End If

		' Only the day option is stored; False stands for night.
		DateTimeFilter.bDay = optDay.Checked

		' UpdateElements is called only after every DateTimeFilter field for this dialog has been
		' written.
		Call UpdateElements()
		Me.Close()
	End Sub

	Private Sub btnAllDays_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAllDays.Click
		' The caption is the toggle state. "All" means this click ticks all seven boxes, and
		' "None" means it clears them. For example, if the form loaded with two days ticked, the
		' caption reads "None", so the first click clears all seven.
		If btnAllDays.Text = "All" Then
			btnAllDays.Text = "None"
			chkDays_0.CheckState = System.Windows.Forms.CheckState.Checked
			chkDays_1.CheckState = System.Windows.Forms.CheckState.Checked
			chkDays_2.CheckState = System.Windows.Forms.CheckState.Checked
			chkDays_3.CheckState = System.Windows.Forms.CheckState.Checked
			chkDays_4.CheckState = System.Windows.Forms.CheckState.Checked
			chkDays_5.CheckState = System.Windows.Forms.CheckState.Checked
			chkDays_6.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			btnAllDays.Text = "All"
			chkDays_0.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkDays_1.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkDays_2.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkDays_3.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkDays_4.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkDays_5.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkDays_6.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub

	Private Sub btnAllHours_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAllHours.Click
		' This is the same caption toggle as for days, applied to the 24 hour boxes. It has no
		' effect while btnAllHours is disabled by day/night mode.
		If btnAllHours.Text = "All" Then
			btnAllHours.Text = "None"
			chkHours_0.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_1.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_2.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_3.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_4.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_5.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_6.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_7.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_8.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_9.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_10.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_11.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_12.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_13.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_14.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_15.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_16.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_17.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_18.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_19.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_20.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_21.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_22.CheckState = System.Windows.Forms.CheckState.Checked
			chkHours_23.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			btnAllHours.Text = "All"
			chkHours_0.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_1.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_2.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_3.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_4.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_5.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_6.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_7.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_8.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_9.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_10.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_11.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_12.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_13.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_14.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_15.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_16.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_17.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_18.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_19.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_20.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_21.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_22.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHours_23.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub

	Private Sub btnAllMonths_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAllMonths.Click
		' This is the same caption toggle, applied to the 12 month boxes.
		If btnAllMonths.Text = "All" Then
			btnAllMonths.Text = "None"
			chkMonths_0.CheckState = System.Windows.Forms.CheckState.Checked
			chkMonths_1.CheckState = System.Windows.Forms.CheckState.Checked
			chkMonths_2.CheckState = System.Windows.Forms.CheckState.Checked
			chkMonths_3.CheckState = System.Windows.Forms.CheckState.Checked
			chkMonths_4.CheckState = System.Windows.Forms.CheckState.Checked
			chkMonths_5.CheckState = System.Windows.Forms.CheckState.Checked
			chkMonths_6.CheckState = System.Windows.Forms.CheckState.Checked
			chkMonths_7.CheckState = System.Windows.Forms.CheckState.Checked
			chkMonths_8.CheckState = System.Windows.Forms.CheckState.Checked
			chkMonths_9.CheckState = System.Windows.Forms.CheckState.Checked
			chkMonths_10.CheckState = System.Windows.Forms.CheckState.Checked
			chkMonths_11.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			btnAllMonths.Text = "All"
			chkMonths_0.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkMonths_1.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkMonths_2.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkMonths_3.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkMonths_4.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkMonths_5.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkMonths_6.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkMonths_7.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkMonths_8.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkMonths_9.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkMonths_10.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkMonths_11.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub


	''' <summary>
	''' The function checks the three coordinate boxes against inclusive ranges, then checks that
	''' each group has at least one box ticked. The ElseIf chain reports only the first failure.
	''' With longitude 200 and latitude 95, only the longitude message appears, and the latitude
	''' message shows on the next OK. The result stays False unless the final Else is reached.
	''' </summary>
	Private Function bCheckInput() As Boolean
		bCheckInput = False

		' Or evaluates both sides, so the text is converted twice. Any conversion failure throws
		' to the caller instead of returning False. The limits are inclusive, so 180 and -180 both
		' pass.
		If CType(txtLongitude.Text, Double) > 180 Or CType(txtLongitude.Text, Double) < -180 Then
			System.Windows.Forms.MessageBox.Show("Longitude must be within the interval [-180,+180]." & vbNewLine & "It is positive toward West.", "WindRose PRO", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
		ElseIf CType(txtLatitude.Text, Double) > 90 Or CType(txtLatitude.Text, Double) < -90 Then
			System.Windows.Forms.MessageBox.Show("Latitude must be within the interval [-90,+90]." & vbNewLine & "It is positive toward North.", "WindRose PRO", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
		ElseIf CType(txtTimeZone.Text, Double) > 12 Or CType(txtTimeZone.Text, Double) < -12 Then
			System.Windows.Forms.MessageBox.Show("Time zone must be within the interval [-12,+12].", "WindRose PRO", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
		ElseIf iMonthsChecked() = 0 Or iDaysChecked() = 0 Or iHoursChecked() = 0 Then
			Dim sErr As String = "At least one filtering option must be specified for"

			If iMonthsChecked() = 0 Then
				sErr = sErr & vbNewLine & "- months"
			End If

			If iDaysChecked() = 0 Then
				sErr = sErr & vbNewLine & "- days"
			End If

			If iHoursChecked() = 0 Then
				sErr = sErr & vbNewLine & "- hours"
			End If

			System.Windows.Forms.MessageBox.Show(sErr, "WindRose PRO", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
		Else
			bCheckInput = True
		End If

	End Function

	''' <summary>
	''' The count ranges from 0 to 12. Only the Checked state counts, so an Indeterminate box counts
	''' as not ticked.
	''' </summary>
	Private Function iMonthsChecked() As Integer
		iMonthsChecked = 0
		If chkMonths_0.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
		If chkMonths_1.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
		If chkMonths_2.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
		If chkMonths_3.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
		If chkMonths_4.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
		If chkMonths_5.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
		If chkMonths_6.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
		If chkMonths_7.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
		If chkMonths_8.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
		If chkMonths_9.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
		If chkMonths_10.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
		If chkMonths_11.CheckState = System.Windows.Forms.CheckState.Checked Then iMonthsChecked = iMonthsChecked + 1
	End Function

	Private Function sSetMonths() As String
		' A Byte counter is enough because the largest index reached is 12.
		Dim iCount As Byte = 0
		' All 12 flags, indices 0 to 11, are cleared first, so a month unticked since the last
		' save does not stay True.
		Do
			DateTimeFilter.bMonths(iCount) = False
			iCount = CByte(iCount + 1)
		Loop Until iCount > 11

		If chkMonths_0.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(0) = True
		End If
		If chkMonths_1.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(1) = True
		End If
		If chkMonths_2.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(2) = True
		End If
		If chkMonths_3.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(3) = True
		End If
		If chkMonths_4.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(4) = True
		End If
		If chkMonths_5.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(5) = True
		End If
		If chkMonths_6.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(6) = True
		End If
		If chkMonths_7.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(7) = True
		End If
		If chkMonths_8.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(8) = True
		End If
		If chkMonths_9.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(9) = True
		End If
		If chkMonths_10.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(10) = True
		End If
		If chkMonths_11.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bMonths(11) = True
		End If

		' The result starts as the error text and is cleared when any flag is True. For example,
		' with only chkMonths_5 ticked, bMonths(5) is True and the result is empty. The trailing
		' new line lets btnOk_Click join several messages.
		sSetMonths = "Specify at least one month." & vbNewLine
		iCount = 0
		Do
			If DateTimeFilter.bMonths(iCount) = True Then
				sSetMonths = String.Empty
			End If
			iCount = CByte(iCount + 1)
		Loop Until iCount > 11
	End Function

	''' <summary>
	''' The count ranges from 0 to 7 and includes only boxes in the Checked state.
	''' </summary>
	Private Function iDaysChecked() As Integer
		iDaysChecked = 0
		If chkDays_0.CheckState = System.Windows.Forms.CheckState.Checked Then iDaysChecked = iDaysChecked + 1
		If chkDays_1.CheckState = System.Windows.Forms.CheckState.Checked Then iDaysChecked = iDaysChecked + 1
		If chkDays_2.CheckState = System.Windows.Forms.CheckState.Checked Then iDaysChecked = iDaysChecked + 1
		If chkDays_3.CheckState = System.Windows.Forms.CheckState.Checked Then iDaysChecked = iDaysChecked + 1
		If chkDays_4.CheckState = System.Windows.Forms.CheckState.Checked Then iDaysChecked = iDaysChecked + 1
		If chkDays_5.CheckState = System.Windows.Forms.CheckState.Checked Then iDaysChecked = iDaysChecked + 1
		If chkDays_6.CheckState = System.Windows.Forms.CheckState.Checked Then iDaysChecked = iDaysChecked + 1
	End Function

	Private Function sSetDays() As String
		' As with months, all seven day flags are cleared before the ticked boxes are copied, so
		' the array mirrors the boxes exactly.
		Dim iCount As Byte = 0
		Do
			DateTimeFilter.bDays(iCount) = False
			iCount = CByte(iCount + 1)
		Loop Until iCount > 6

		If chkDays_0.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bDays(0) = True
		End If
		If chkDays_1.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bDays(1) = True
		End If
		If chkDays_2.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bDays(2) = True
		End If
		If chkDays_3.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bDays(3) = True
		End If
		If chkDays_4.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bDays(4) = True
		End If
		If chkDays_5.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bDays(5) = True
		End If
		If chkDays_6.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bDays(6) = True
		End If

		' The result is empty when at least one day flag is True; otherwise it is this line with
		' its trailing new line.
		sSetDays = "Specify at least one day." & vbNewLine
		iCount = 0
		Do
			If DateTimeFilter.bDays(iCount) = True Then
				sSetDays = String.Empty
			End If
			iCount = CByte(iCount + 1)
		Loop Until iCount > 6
	End Function

	''' <summary>
	''' The count ranges from 0 to 24 and includes only boxes in the Checked state.
	''' </summary>
	Private Function iHoursChecked() As Integer
		iHoursChecked = 0
		If chkHours_0.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_1.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_2.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_3.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_4.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_5.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_6.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_7.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_8.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_9.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_10.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_11.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_12.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_13.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_14.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_15.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_16.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_17.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_18.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_19.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_20.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_21.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_22.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
		If chkHours_23.CheckState = System.Windows.Forms.CheckState.Checked Then iHoursChecked = iHoursChecked + 1
	End Function

	Private Function sSetHours() As String
		Dim iCount As Byte = 0

		' This loop runs for indices 0 to 23, clearing all 24 hour flags before the ticked boxes
		' are copied.
		Do
			DateTimeFilter.bHours(iCount) = False
			iCount = CByte(iCount + 1)
		Loop Until iCount > 23

		If chkHours_0.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(0) = True
		End If
		If chkHours_1.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(1) = True
		End If
		If chkHours_2.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(2) = True
		End If
		If chkHours_3.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(3) = True
		End If
		If chkHours_4.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(4) = True
		End If
		If chkHours_5.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(5) = True
		End If
		If chkHours_6.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(6) = True
		End If
		If chkHours_7.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(7) = True
		End If
		If chkHours_8.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(8) = True
		End If
		If chkHours_9.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(9) = True
		End If
		If chkHours_10.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(10) = True
		End If
		If chkHours_11.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(11) = True
		End If
		If chkHours_12.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(12) = True
		End If
		If chkHours_13.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(13) = True
		End If
		If chkHours_14.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(14) = True
		End If
		If chkHours_15.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(15) = True
		End If
		If chkHours_16.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(16) = True
		End If
		If chkHours_17.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(17) = True
		End If
		If chkHours_18.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(18) = True
		End If
		If chkHours_19.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(19) = True
		End If
		If chkHours_20.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(20) = True
		End If
		If chkHours_21.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(21) = True
		End If
		If chkHours_22.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(22) = True
		End If
		If chkHours_23.CheckState = System.Windows.Forms.CheckState.Checked Then
			DateTimeFilter.bHours(23) = True
		End If

		' This works the same way as for months and days. The hour flags are saved and checked
		' even while day/night mode has the hour grid disabled.
		sSetHours = "Specify at least one hour." & vbNewLine
		iCount = 0
		Do
			If DateTimeFilter.bHours(iCount) = True Then
				sSetHours = String.Empty
			End If
			iCount = CByte(iCount + 1)
		Loop Until iCount > 23
	End Function

	''' <summary>
	''' When day/night is on, the hour grid and its All/None button are disabled, and the day/night
	''' options and coordinate boxes are enabled; when it is off, the reverse applies. The hour
	''' ticks themselves are left unchanged, so they reappear when the mode is turned off.
	''' </summary>
	Private Sub chkDayNight_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDayNight.CheckedChanged
		Dim bValue As Boolean
		If chkDayNight.CheckState = System.Windows.Forms.CheckState.Checked Then
			bValue = True
			Call EnableTxt(txtLongitude)
			Call EnableTxt(txtLatitude)
			Call EnableTxt(txtTimeZone)
		Else
			bValue = False
			Call DisableTxt(txtLongitude)
			Call DisableTxt(txtLatitude)
			Call DisableTxt(txtTimeZone)
		End If

		' Disable all hour filters
		frameHours.Enabled = Not bValue
		btnAllHours.Enabled = Not bValue
		optDay.Enabled = bValue
		optNight.Enabled = bValue
	End Sub

	Private Sub txtLatitude_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLatitude.KeyPress
		' Asc gives the character code of the typed key, stored as a Short for the call below.
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

		Call AccettaSoloNumeri(KeyAscii, txtLatitude, True, True)
		' The code left in KeyAscii after AccettaSoloNumeri replaces the typed character. When it
		' is 0, the key is marked handled, so the text box never receives it.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtLongitude_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLongitude.KeyPress
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

		Call AccettaSoloNumeri(KeyAscii, txtLongitude, True, True)
		' This applies the same key filtering as for latitude.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtTimeZone_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeZone.KeyPress
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

		Call AccettaSoloNumeri(KeyAscii, txtTimeZone, True, True)
		' This applies the same key filtering as for latitude.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub SetHoursInitialState()

		' bTime0023 changes only the captions. Box n always maps to bHours(n), so in 01-24 mode
		' chkHours_0 reads "01" but still stands for bHours(0).
		If DateTimeFilter.bTime0023 Then
			' 00-23
			chkHours_0.Text = "00"
			chkHours_1.Text = "01"
			chkHours_2.Text = "02"
			chkHours_3.Text = "03"
			chkHours_4.Text = "04"
			chkHours_5.Text = "05"
			chkHours_6.Text = "06"
			chkHours_7.Text = "07"
			chkHours_8.Text = "08"
			chkHours_9.Text = "09"
			chkHours_10.Text = "10"
			chkHours_11.Text = "11"
			chkHours_12.Text = "12"
			chkHours_13.Text = "13"
			chkHours_14.Text = "14"
			chkHours_15.Text = "15"
			chkHours_16.Text = "16"
			chkHours_17.Text = "17"
			chkHours_18.Text = "18"
			chkHours_19.Text = "19"
			chkHours_20.Text = "20"
			chkHours_21.Text = "21"
			chkHours_22.Text = "22"
			chkHours_23.Text = "23"
		Else
			' 01-24
			chkHours_0.Text = "01"
			chkHours_1.Text = "02"
			chkHours_2.Text = "03"
			chkHours_3.Text = "04"
			chkHours_4.Text = "05"
			chkHours_5.Text = "06"
			chkHours_6.Text = "07"
			chkHours_7.Text = "08"
			chkHours_8.Text = "09"
			chkHours_9.Text = "10"
			chkHours_10.Text = "11"
			chkHours_11.Text = "12"
			chkHours_12.Text = "13"
			chkHours_13.Text = "14"
			chkHours_14.Text = "15"
			chkHours_15.Text = "16"
			chkHours_16.Text = "17"
			chkHours_17.Text = "18"
			chkHours_18.Text = "19"
			chkHours_19.Text = "20"
			chkHours_20.Text = "21"
			chkHours_21.Text = "22"
			chkHours_22.Text = "23"
			chkHours_23.Text = "24"
		End If

		' Check hour condition (All/None)
		Dim bCounter As Byte = 0

		' bCounter counts the ticked hours, and only whether it is above zero is used below.
		If DateTimeFilter.bHours(0) Then
			chkHours_0.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_0.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(1) Then
			chkHours_1.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_1.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(2) Then
			chkHours_2.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_2.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(3) Then
			chkHours_3.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_3.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(4) Then
			chkHours_4.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_4.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(5) Then
			chkHours_5.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_5.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(6) Then
			chkHours_6.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_6.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(7) Then
			chkHours_7.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_7.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(8) Then
			chkHours_8.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_8.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(9) Then
			chkHours_9.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_9.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(10) Then
			chkHours_10.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_10.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(11) Then
			chkHours_11.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_11.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(12) Then
			chkHours_12.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_12.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(13) Then
			chkHours_13.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_13.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(14) Then
			chkHours_14.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_14.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(15) Then
			chkHours_15.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_15.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(16) Then
			chkHours_16.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_16.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(17) Then
			chkHours_17.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_17.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(18) Then
			chkHours_18.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_18.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(19) Then
			chkHours_19.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_19.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(20) Then
			chkHours_20.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_20.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(21) Then
			chkHours_21.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_21.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(22) Then
			chkHours_22.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_22.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bHours(23) Then
			chkHours_23.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkHours_23.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		' Any tick, even one hour out of 24, sets the caption to "None", so the first click on the
		' button clears the whole grid.
		If bCounter > 0 Then
			btnAllHours.Text = "None"
		Else
			btnAllHours.Text = "All"
		End If
	End Sub

	''' <summary>
	''' The month boxes are ticked from bMonths(0) to bMonths(11). The caption becomes "None" when
	''' at least one month is ticked.
	''' </summary>
	Private Sub SetMonthsInitialState()
		Dim bCounter As Byte = 0

		If DateTimeFilter.bMonths(0) Then
			chkMonths_0.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_0.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bMonths(1) Then
			chkMonths_1.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_1.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bMonths(2) Then
			chkMonths_2.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_2.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bMonths(3) Then
			chkMonths_3.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_3.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bMonths(4) Then
			chkMonths_4.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_4.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bMonths(5) Then
			chkMonths_5.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_5.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bMonths(6) Then
			chkMonths_6.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_6.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bMonths(7) Then
			chkMonths_7.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_7.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bMonths(8) Then
			chkMonths_8.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_8.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bMonths(9) Then
			chkMonths_9.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_9.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bMonths(10) Then
			chkMonths_10.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_10.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bMonths(11) Then
			chkMonths_11.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkMonths_11.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If bCounter > 0 Then
			btnAllMonths.Text = "None"
		Else
			btnAllMonths.Text = "All"
		End If
	End Sub

	''' <summary>
	''' The day boxes are ticked from bDays(0) to bDays(6). The caption follows the same rule as for
	''' months and hours.
	''' </summary>
	Private Sub SetDaysInitialState()
		Dim bCounter As Byte = 0

		If DateTimeFilter.bDays(0) Then
			chkDays_0.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkDays_0.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bDays(1) Then
			chkDays_1.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkDays_1.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bDays(2) Then
			chkDays_2.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkDays_2.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bDays(3) Then
			chkDays_3.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkDays_3.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bDays(4) Then
			chkDays_4.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkDays_4.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bDays(5) Then
			chkDays_5.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkDays_5.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If DateTimeFilter.bDays(6) Then
			chkDays_6.CheckState = System.Windows.Forms.CheckState.Checked
			bCounter = CByte(bCounter + 1)
		Else
			chkDays_6.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If

		If bCounter > 0 Then
			btnAllDays.Text = "None"
		Else
			btnAllDays.Text = "All"
		End If
	End Sub

	Private Sub chkApplyFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkApplyFilter.CheckedChanged
		' This also runs when FillForm assigns Checked, but only if the value changes.
		Call SetFrames()
	End Sub

	''' <summary>
	''' All five frames and both year boxes follow chkApplyFilter together. With the filter off, the
	''' frames only stop taking input. Their values stay as they are, and btnOk_Click still reads
	''' and checks them all.
	''' </summary>
	Private Sub SetFrames()
		If chkApplyFilter.Checked = True Then
			frameYears.Enabled = True
			frameMonths.Enabled = True
			frameDays.Enabled = True
			frameDayNight.Enabled = True
			frameHours.Enabled = True

			Call EnableTxt(txtYearFrom)
			Call EnableTxt(txtYearTo)
		Else
			frameYears.Enabled = False
			frameMonths.Enabled = False
			frameDays.Enabled = False
			frameDayNight.Enabled = False
			frameHours.Enabled = False

			Call DisableTxt(txtYearFrom)
			Call DisableTxt(txtYearTo)
		End If
	End Sub

End Class
