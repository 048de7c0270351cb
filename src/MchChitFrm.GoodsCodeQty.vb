' Handles entry of a three-part goods code and a quantity on this form. Each code field accepts a
' plain number, a search text or a scanned barcode. Focus events snapshot the field value, and the
' LostFocus handlers use that snapshot to restore the field when a lookup fails or to skip the
' name lookup when nothing changed. The on-screen keyboard buttons put their result through the
' same parse, search and barcode steps. A changed quantity triggers the chain of recompute
' routines in ftDisplayGdsSu.
Imports System.Data.SqlServerCe

Partial Public Class MchChitFrm
	Inherits System.Windows.Forms.Form

	Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus

		Dim wSq As String
		Dim wBcCtlKey As Decimal
		Dim wStr As String

		' The trimmed text is written back so that every later branch, and the value restored on
		' failure, works on the same string.
		wSq = Trim(ChtGdsNo0Txt.Text)
		ChtGdsNo0Txt.Text = wSq
		ChtGdsNo0Txt.BackColor = System.Drawing.Color.White

		' A non-empty result from GsTextToSeekString is treated as a search request, and it takes
		' priority over the barcode and numeric checks below.
		wStr = GsTextToSeekString(ChtGdsNo0Txt.Text)
		If wStr <> "" Then

			ChtGdsNo0Txt.Text = wSq
			' The flag is cleared before the help call, so only a value of 1 set by ftGdsHelpRtn
			' counts as a successful pick and a stale 1 from an earlier search is ignored.
			GiGdsHelpFlg = 0
			Call ftGdsHelpRtn(wStr)

			If GiGdsHelpFlg = 1 Then
				ChtGdsSuTxt.Focus()
			Else
				ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
				ChtGdsNo0Txt.Focus()
			End If
			Exit Sub
		End If

		' Text of five or more characters is tried as a barcode first. Shorter text falls through
		' to the numeric code path at the end.
		If GoLen(wSq) >= 5 Then

			'GC BAR
			Me.Enabled = False
			' The form is disabled and the wait cursor shown, and GtDoEvents lets pending UI
			' messages run before the lookup blocks.
			Call GtMouseWait(1)
			Call GtDoEvents()


			wBcCtlKey = GcGetGdsBarcode(wSq)

			Call GtMouseWait(0)
			Me.Enabled = True

			If wBcCtlKey <> 0 Then

				' A nonzero key is split by position into the three fields: characters 1-3, 4-6
				' and 7-10. For example, "0120340056" gives 12, 34 and 56, because Val drops the
				' leading zeros.
				wStr = GsNos10(wBcCtlKey, 0)
				ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(wStr, 1, 3)), 1)
				ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(wStr, 4, 3)), 1)
				ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(wStr, 7, 4)), 1)

				' The backups are set to the values just filled in, so a later revert in any of
				' the three fields restores these values and not the older ones.
				fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
				fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
				fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

				Me.Enabled = False
				Call GtMouseWait(1)
				Call GtDoEvents()

				Call ftDisplayGdsName()

				Call GtMouseWait(0)
				Me.Enabled = True

				ChtGdsSuTxt.Focus()
				Call GtDoEvents()
				Exit Sub
			End If

			ChtGdsNo0Txt.Text = wSq

			' An unmatched code shorter than 13 characters is passed to the help search as typed.
			' For example, 8 characters opens the search, while 13 characters simply restores the
			' previous value.
			If GoLen(wSq) < 13 Then
				GiGdsHelpFlg = 0
				Call ftGdsHelpRtn(wSq)

				If GiGdsHelpFlg = 1 Then
					ChtGdsSuTxt.Focus()
				Else
					ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
					ChtGdsNo0Txt.Focus()
				End If

			Else
				ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
				ChtGdsNo0Txt.Focus()
			End If

			Exit Sub
		End If


		Dim wGdsNo0 As Decimal

		' For the short numeric path, the text is normalised through GiStrToInteger3. The name
		' lookup runs only when the result differs from the snapshot, so leaving an unchanged
		' field costs nothing.
		wGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
		ChtGdsNo0Txt.Text = GsCstr(wGdsNo0, 1)

		If fiBakGdsNo0 <> wGdsNo0 Then

			Me.Enabled = False
			Call GtMouseWait(1)
			Call GtDoEvents()

			Call ftDisplayGdsName()

			Call GtMouseWait(0)
			Me.Enabled = True

			' When a goods key is resolved, focus jumps straight to quantity. Otherwise it moves
			' on to the next code field.
			If fcMcgGdsKey <> 0 Then
				ChtGdsSuTxt.Focus()
			Else
				ChtGdsNo1Txt.Focus()
			End If

			Call GtDoEvents()
		End If

	End Sub


	Private Sub ChtGdsNo1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Cmd.Click

		Dim wBcCtlKey As Decimal
		Dim wSq As String
		Dim wStr As String

		wSq = Trim(ChtGdsNo1Txt.Text)

		' The current text is passed to the keyboard dialog through the shared GsKeyBoardStr, and
		' the edited result comes back through the same variable.
		GsKeyBoardStr = Trim(ChtGdsNo1Txt.Text)

		' GiRunKeyBoard stops the dialog from opening again while it is already marked as running.
		' In that case GiKeyBoardFlg is forced to 0, so the input is handled as cancelled and
		' focus just returns to the field.
		If GiRunKeyBoard = 0 Then
			GiRunKeyBoard = 1
			KeyBoardFrm.ShowDialog()
		Else
			GiKeyBoardFlg = 0
		End If

		If GiKeyBoardFlg = 1 Then

			' GtGetStringToNum334 fills GiGetGdsNo0/1/2. A nonzero first part means the keyboard
			' text held a complete three-part code, which fills all three fields at once.
			Call GtGetStringToNum334(GsKeyBoardStr, 0)

			If GiGetGdsNo0 <> 0 Then
				ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
				ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
				ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
			Else
				' Otherwise the text is trimmed to 30 and handled like manual entry: search text
				' first, then a barcode attempt for five or more characters.
				ChtGdsNo1Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)

				wStr = GsTextToSeekString(ChtGdsNo1Txt.Text)
				If wStr <> "" Then
					ChtGdsNo1Txt.Text = wSq
					Call ftGdsHelpRtn(wStr)
					Exit Sub
				End If

				If GoLen(ChtGdsNo1Txt.Text) >= 5 Then

					' Unlike the LostFocus path, this barcode lookup runs without disabling the
					' form, and it does not update the fiBak snapshots.
					wBcCtlKey = GcGetGdsBarcode(ChtGdsNo1Txt.Text)
					If wBcCtlKey <> 0 Then
						wStr = GsNos10(wBcCtlKey, 0)
						ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(wStr, 1, 3)), 1)
						ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(wStr, 4, 3)), 1)
						ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(wStr, 7, 4)), 1)
					Else
						wStr = ChtGdsNo1Txt.Text
						ChtGdsNo1Txt.Text = wSq

						' An unmatched value shorter than 13 characters goes to the help search. A
						' longer one leaves the original text restored and the field focused.
						If GoLen(wStr) < 13 Then
							Call ftGdsHelpRtn(wStr)
						Else
							ChtGdsNo1Txt.Focus()
						End If
						Exit Sub

					End If
				End If

			End If

			Me.Enabled = False
			Call GtMouseWait(1)
			Call GtDoEvents()

			Call ftDisplayGdsName()

			Call GtMouseWait(0)
			Me.Enabled = True

			' A full code from the keyboard goes straight to quantity. Otherwise the resolved
			' goods key decides between quantity and the next code field.
			If GiGetGdsNo0 <> 0 Then
				ChtGdsSuTxt.Focus()
			Else
				If fcMcgGdsKey <> 0 Then
					ChtGdsSuTxt.Focus()
				Else
					ChtGdsNo2Txt.Focus()
				End If
			End If
		Else
			ChtGdsNo1Txt.Focus()
		End If

	End Sub


	Private Sub ChtGdsNo1Txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.GotFocus

		' Resetting fiSw arms the replace-on-first-key behaviour in KeyDown, and the snapshot
		' taken here is the value that LostFocus compares against or restores.
		fiSw = 0
		ChtGdsNo1Txt.BackColor = System.Drawing.Color.Yellow
		fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)

	End Sub


	Private Sub ChtGdsNo1Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown


		' On the first key after focus, a digit, sign or period clears the field, so typing
		' replaces the old value instead of appending to it. Navigation keys disarm the switch
		' without clearing.
		If fiSw = 0 Then
			If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
				ChtGdsNo1Txt.Text = ""
			End If
			fiSw = 1
		End If

		' Each key is checked independently. Escape goes to the exit button, Up to the previous
		' field, Enter to the next field, Down to quantity, and F1 opens the help search with an
		' empty string.
		If e.KeyCode = Keys.Escape Then
			ChtGdsExitCmd.Focus()
		End If

		If e.KeyCode = Keys.Up Then
			ChtGdsNo0Txt.Focus()
		End If

		If e.KeyCode = Keys.Enter Then
			ChtGdsNo2Txt.Focus()
		End If

		If e.KeyCode = Keys.Down Then
			ChtGdsSuTxt.Focus()
		End If

		If e.KeyCode = Keys.F1 Then
			Call ftGdsHelpRtn("")
		End If

	End Sub


	''' <summary>
	''' Mirrors the first code field's LostFocus, using the middle part's snapshot for restores. On
	''' an unresolved change, focus advances to the third field.
	''' </summary>
	Private Sub ChtGdsNo1Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus

		Dim wSq As String
		Dim wBcCtlKey As Decimal
		Dim wStr As String

		wSq = Trim(ChtGdsNo1Txt.Text)
		ChtGdsNo1Txt.Text = wSq
		ChtGdsNo1Txt.BackColor = System.Drawing.Color.White

		wStr = GsTextToSeekString(ChtGdsNo1Txt.Text)
		If wStr <> "" Then

			ChtGdsNo1Txt.Text = wSq
			GiGdsHelpFlg = 0
			Call ftGdsHelpRtn(wStr)

			If GiGdsHelpFlg = 1 Then
				ChtGdsSuTxt.Focus()
			Else
				ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
				ChtGdsNo1Txt.Focus()
			End If
			Exit Sub
		End If

		If GoLen(wSq) >= 5 Then

			'GC BAR
			Me.Enabled = False
			Call GtMouseWait(1)
			Call GtDoEvents()

			wBcCtlKey = GcGetGdsBarcode(wSq)

			Call GtMouseWait(0)
			Me.Enabled = True

			If wBcCtlKey <> 0 Then

				wStr = GsNos10(wBcCtlKey, 0)
				ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(wStr, 1, 3)), 1)
				ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(wStr, 4, 3)), 1)
				ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(wStr, 7, 4)), 1)

				fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
				fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
				fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

				Me.Enabled = False
				Call GtMouseWait(1)
				Call GtDoEvents()

				Call ftDisplayGdsName()

				Call GtMouseWait(0)
				Me.Enabled = True

				ChtGdsSuTxt.Focus()
				Call GtDoEvents()
				Exit Sub
			End If

			ChtGdsNo1Txt.Text = wSq

			If GoLen(wSq) < 13 Then
				GiGdsHelpFlg = 0
				Call ftGdsHelpRtn(wSq)

				If GiGdsHelpFlg = 1 Then
					ChtGdsSuTxt.Focus()
				Else
					ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
					ChtGdsNo1Txt.Focus()
				End If

			Else
				ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
				ChtGdsNo1Txt.Focus()
			End If

			Exit Sub
		End If


		Dim wGdsNo1 As Decimal

		wGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
		ChtGdsNo1Txt.Text = GsCstr(wGdsNo1, 1)

		If fiBakGdsNo1 <> wGdsNo1 Then

			Me.Enabled = False
			Call GtMouseWait(1)
			Call GtDoEvents()

			Call ftDisplayGdsName()

			Call GtMouseWait(0)
			Me.Enabled = True

			If fcMcgGdsKey <> 0 Then
				ChtGdsSuTxt.Focus()
			Else
				ChtGdsNo2Txt.Focus()
			End If

			Call GtDoEvents()
		End If

	End Sub


	''' <summary>
	''' Same keyboard flow as the middle-part button, applied to the third part. After a successful
	''' lookup focus always ends on the quantity field.
	''' </summary>
	Private Sub ChtGdsNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Cmd.Click

		Dim wBcCtlKey As Decimal
		Dim wSq As String
		Dim wStr As String

		wSq = Trim(ChtGdsNo2Txt.Text)

		GsKeyBoardStr = Trim(ChtGdsNo2Txt.Text)

		If GiRunKeyBoard = 0 Then
			GiRunKeyBoard = 1
			KeyBoardFrm.ShowDialog()
		Else
			GiKeyBoardFlg = 0
		End If

		If GiKeyBoardFlg = 1 Then

			Call GtGetStringToNum334(GsKeyBoardStr, 0)

			If GiGetGdsNo0 <> 0 Then
				ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
				ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
				ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
			Else
				ChtGdsNo2Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)

				wStr = GsTextToSeekString(ChtGdsNo2Txt.Text)
				If wStr <> "" Then
					ChtGdsNo2Txt.Text = wSq
					Call ftGdsHelpRtn(wStr)
					Exit Sub
				End If

				If GoLen(ChtGdsNo2Txt.Text) >= 5 Then

					wBcCtlKey = GcGetGdsBarcode(ChtGdsNo2Txt.Text)
					If wBcCtlKey <> 0 Then
						wStr = GsNos10(wBcCtlKey, 0)
						ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(wStr, 1, 3)), 1)
						ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(wStr, 4, 3)), 1)
						ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(wStr, 7, 4)), 1)
					Else
						wStr = ChtGdsNo2Txt.Text
						ChtGdsNo2Txt.Text = wSq

						If GoLen(wStr) < 13 Then
							Call ftGdsHelpRtn(wStr)
						Else
							ChtGdsNo2Txt.Focus()
						End If
						Exit Sub

					End If
				End If

			End If

			Me.Enabled = False
			Call GtMouseWait(1)
			Call GtDoEvents()

			Call ftDisplayGdsName()

			Call GtMouseWait(0)
			Me.Enabled = True

			If GiGetGdsNo0 <> 0 Then
				ChtGdsSuTxt.Focus()
			Else
				If fcMcgGdsKey <> 0 Then
					ChtGdsSuTxt.Focus()
				Else
					ChtGdsSuTxt.Focus()
				End If
			End If
		Else
			ChtGdsNo2Txt.Focus()
		End If

	End Sub


	Private Sub ChtGdsNo2Txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.GotFocus

		fiSw = 0
		ChtGdsNo2Txt.BackColor = System.Drawing.Color.Yellow
		' The third part is parsed with GiStrToInteger4, matching the four characters it takes
		' from a barcode key.
		fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

	End Sub


	Private Sub ChtGdsNo2Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown


		If fiSw = 0 Then
			If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
				ChtGdsNo2Txt.Text = ""
			End If
			fiSw = 1
		End If

		If e.KeyCode = Keys.Escape Then
			ChtGdsExitCmd.Focus()
		End If

		If e.KeyCode = Keys.Up Then
			ChtGdsNo1Txt.Focus()
		End If

		If e.KeyCode = Keys.Enter Then
			ChtGdsSuTxt.Focus()
		End If

		If e.KeyCode = Keys.Down Then
			ChtGdsSuTxt.Focus()
		End If

		If e.KeyCode = Keys.F1 Then
			Call ftGdsHelpRtn("")
		End If

	End Sub


	''' <summary>
	''' Mirrors the other LostFocus handlers, but an unresolved change sends focus back to the first
	''' code field, closing the loop No0, No1, No2.
	''' </summary>
	Private Sub ChtGdsNo2Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus

		Dim wSq As String
		Dim wBcCtlKey As Decimal
		Dim wStr As String

		wSq = Trim(ChtGdsNo2Txt.Text)
		ChtGdsNo2Txt.Text = wSq
		ChtGdsNo2Txt.BackColor = System.Drawing.Color.White

		wStr = GsTextToSeekString(ChtGdsNo2Txt.Text)
		If wStr <> "" Then

			ChtGdsNo2Txt.Text = wSq
			GiGdsHelpFlg = 0
			Call ftGdsHelpRtn(wStr)

			If GiGdsHelpFlg = 1 Then
				ChtGdsSuTxt.Focus()
			Else
				ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
				ChtGdsNo2Txt.Focus()
			End If
			Exit Sub
		End If

		If GoLen(wSq) >= 5 Then

			'GC BAR
			Me.Enabled = False
			Call GtMouseWait(1)
			Call GtDoEvents()


			wBcCtlKey = GcGetGdsBarcode(wSq)

			Call GtMouseWait(0)
			Me.Enabled = True

			If wBcCtlKey <> 0 Then

				wStr = GsNos10(wBcCtlKey, 0)
				ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(wStr, 1, 3)), 1)
				ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(wStr, 4, 3)), 1)
				ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(wStr, 7, 4)), 1)

				fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
				fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
				fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

				Me.Enabled = False
				Call GtMouseWait(1)
				Call GtDoEvents()

				Call ftDisplayGdsName()

				Call GtMouseWait(0)
				Me.Enabled = True

				ChtGdsSuTxt.Focus()
				Call GtDoEvents()
				Exit Sub
			End If

			ChtGdsNo2Txt.Text = wSq

			If GoLen(wSq) < 13 Then
				GiGdsHelpFlg = 0
				Call ftGdsHelpRtn(wSq)

				If GiGdsHelpFlg = 1 Then
					ChtGdsSuTxt.Focus()
				Else
					ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
					ChtGdsNo2Txt.Focus()
				End If

			Else
				ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
				ChtGdsNo2Txt.Focus()
			End If

			Exit Sub
		End If


		Dim wGdsNo2 As Decimal

		wGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
		ChtGdsNo2Txt.Text = GsCstr(wGdsNo2, 1)

		If fiBakGdsNo2 <> wGdsNo2 Then

			Me.Enabled = False
			Call GtMouseWait(1)
			Call GtDoEvents()

			Call ftDisplayGdsName()

			Call GtMouseWait(0)
			Me.Enabled = True

			If fcMcgGdsKey <> 0 Then
				ChtGdsSuTxt.Focus()
			Else
				ChtGdsNo0Txt.Focus()
			End If

			Call GtDoEvents()
		End If

	End Sub


	''' <summary>
	''' The numeric keyboard result is parsed into fcMcgSu after the old value is saved.
	''' ftDisplayGdsSu(1) can then compare the two and recompute only on a real change.
	''' </summary>
	Private Sub ChtGdsSuCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSuCmd.Click

		GsKeyBoardStr = Trim(ChtGdsSuTxt.Text)

		If GiRunKeyBoard = 0 Then
			GiRunKeyBoard = 1
			KeyBoardNumFrm.ShowDialog()
		Else
			GiKeyBoardFlg = 0
		End If

		' On acceptance focus moves to the unit price field. On cancel it stays on quantity.
		If GiKeyBoardFlg = 1 Then
			ChtGdsSuTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)

			fcBakMcgSu = fcMcgSu
			fcMcgSu = GcStrToCurrency(ChtGdsSuTxt.Text)
			Call ftDisplayGdsSu(1)

			ChtGdsDangaTxt.Focus()
		Else
			ChtGdsSuTxt.Focus()
		End If
	End Sub


	Private Sub ChtGdsSuTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSuTxt.GotFocus

		fiSw = 0
		ChtGdsSuTxt.BackColor = System.Drawing.Color.Yellow
	End Sub


	''' <summary>
	''' Uses the same replace-on-first-key rule as the code fields. Here Enter and Down both lead to
	''' the unit price field, and there is no F1 help.
	''' </summary>
	Private Sub ChtGdsSuTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsSuTxt.KeyDown


		If fiSw = 0 Then
			If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
				ChtGdsSuTxt.Text = ""
			End If
			fiSw = 1
		End If

		If e.KeyCode = Keys.Escape Then
			ChtGdsExitCmd.Focus()
		End If

		If e.KeyCode = Keys.Up Then
			ChtGdsNo0Txt.Focus()
		End If

		If e.KeyCode = Keys.Enter Then
			ChtGdsDangaTxt.Focus()
		End If

		If e.KeyCode = Keys.Down Then
			ChtGdsDangaTxt.Focus()
		End If

	End Sub


	Private Sub ChtGdsSuTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSuTxt.LostFocus


		ChtGdsSuTxt.BackColor = System.Drawing.Color.White
		' The previous quantity is saved before parsing, so the recompute runs only when the value
		' really changed. For example, changing 3 to 5 recomputes, while leaving 5 as 5 only
		' reformats the text.
		fcBakMcgSu = fcMcgSu
		fcMcgSu = GcStrToCurrency(ChtGdsSuTxt.Text)
		Call ftDisplayGdsSu(1)
	End Sub


	''' <summary>
	''' Always reformats the quantity text from fcMcgSu. With iSel = 1 and a changed value it runs
	''' the four compute routines in this fixed order; the default of 0 only redisplays.
	''' </summary>
	Private Sub ftDisplayGdsSu(Optional ByVal iSel As Integer = 0)

		ChtGdsSuTxt.Text = GsCurToString122int(fcMcgSu, 1)
		If iSel = 1 Then
			If fcMcgSu <> fcBakMcgSu Then
				Call ftComputeBoxEaRtn(0)
				Call ftComputeHabRtn(0)
				Call ftComputeGtaxRtn(0)
				Call ftComputeIikRtn(0)
			End If
		End If

	End Sub


End Class
