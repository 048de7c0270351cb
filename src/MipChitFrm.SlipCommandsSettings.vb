' Manages a chit entry form: opening it, inserting, updating and deleting chits, and a settings
' panel that stores a default person number and bank number for each user. A shared mode field,
' fiChitInput, drives the flow: 0 when no chit is being edited, 1 for a new chit to insert, 2 for
' an existing chit read for update. Each mode change is followed by ftChtButtonSets. When the form
' opens with a nonzero GoMipChitChtNo, it works on that one chit and closes after a save, delete
' or cancel; otherwise it stays open and goes on to the next new chit. Long operations disable the
' form under the wait cursor, and global running flags stop the keypad and print dialogs from
' opening twice.
Partial Public Class MipChitFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

	Private Sub MipChitFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)	   'Mouse Wait
        ' Marks the form as running; the Closed handler sets this back to 0.
        GiRunMipChit = 1

		fiGdsHelpRun = 0
		Call ftReadSettingRtn()

		' Places the settings panel at a fixed spot; ChtSetsCmd and ChtCloseCmd show and hide it.
		ChtSetsFme.Left = 12
		ChtSetsFme.Top = 56

		' Input stays blocked until the chit and the date are set up below.
		Me.Enabled = False

        ' A zero chit number starts the form in mode 0 on the global GiYear/GiMon/GiDay date;
        ' otherwise the given chit is opened in update mode (2).
        If GoMipChitChtNo = 0 Then
			foMipChitChtNo = 0
			fiYear = GiYear
			fiMon = GiMon
			fiDay = GiDay
			fiChitInput = 0
			Call ftChtButtonSets()
			Call ftMipChitClear()
		Else
            Call GtMouseWait(1)	   'Mouse Wait
            Call GtDoEvents()

            foMipChitChtNo = GoMipChitChtNo
            ' GsMipChitDate is read as eight digits: characters 1–4 give the year, 5–6 the month
            ' and 7–8 the day, and Val turns each slice into a number.
            fiYear = Val(GsMid(GsMipChitDate, 1, 4))
            fiMon = Val(GsMid(GsMipChitDate, 5, 2))
            fiDay = Val(GsMid(GsMipChitDate, 7, 2))
            fiChitInput = 2
            Call ftChtButtonSets()
            ChtNoTxt.Text = GsCstr(foMipChitChtNo, 0)
            Call ftReadMipChit()
            Call ftDisplayMipChit()
            Call GtMouseWait(0)	   'Mouse Wait
            ' If the read left Mip.GoMctChtNo at 0, there is no stored chit, so the form switches
            ' to new-entry mode (1) and calls ftChtSetPsnBank, as the other new-entry paths do.
            If Mip.GoMctChtNo = 0 Then
                fiChitInput = 1
                Call ftChtButtonSets()
                Call ftChtSetPsnBank()
            End If
        End If

		DateTimePicker1.Value = "#" & fiYear & "/" & fiMon & "/" & fiDay & "#"

		Me.Enabled = True

	End Sub
	Private Sub MipChitFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
		' Saves the form settings before clearing the running flag that Load set.
		Call ftWriteSettingRtn()
        GiRunMipChit = 0
	End Sub
	Private Sub ChtInputCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtInputCmd.Click
		Me.Enabled = False
		Call GtMouseWait(1)	   'Mouse Wait
		Call GtDoEvents()

		' Mode 1 makes ChtWriteCmd insert; the number shown is the one GoGetMipChitLast returns
		' for the working date.
		fiChitInput = 1
		Call ftChtButtonSets()
		ChtNoTxt.Text = "자동"
        ChtNoTxt.Text = GoGetMipChitLast(GsDate8(fiYear, fiMon, fiDay, 0, 0))

		Call ftMipChitClear()
		Call ftDisplayMipChit()
		Call ftChtSetPsnBank()

		Call GtMouseWait(0)	   'Mouse Wait
		Me.Enabled = True
		ChtPsnNoTxt.Focus()

	End Sub
	Private Sub ChtNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtNoCmd.Click
		Dim loChtNo As Long
		GsKeyBoardStr = ""
        ' The running flag stops a second keypad from opening; if one is already open, the result
        ' flag is forced to 0 so nothing is applied.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ' A result of 0 or below leaves the form unchanged.
            loChtNo = GoStrToInteger6(GsGetStringTrim(GsKeyBoardStr, 30))
			If loChtNo > 0 Then
				ChtNoTxt.Text = GsCstr(loChtNo, 0)
				' The lookup picks the mode: an unused number opens a blank chit for insert (1),
				' and an existing one is read for update (2).
				If GoGetMipChitExist(loChtNo, GsDate8(fiYear, fiMon, fiDay, 0, 0)) = 0 Then		   '전표번호에 전표기록있는지 조회 (0:NO EXIST  1:EXIST)
					Me.Enabled = False
					Call GtMouseWait(1)	   'Mouse Wait
					Call GtDoEvents()

					fiChitInput = 1
					Call ftChtButtonSets()
					Call ftMipChitClear()
					Call ftDisplayMipChit()
					Call ftChtSetPsnBank()
					Call GtMouseWait(0)	   'Mouse Wait
					Me.Enabled = True
					ChtPsnNoTxt.Focus()
				Else
					Me.Enabled = False
					Call GtMouseWait(1)	   'Mouse Wait
					Call GtDoEvents()
					fiChitInput = 2
					Call ftChtButtonSets()
					Call ftReadMipChit()
					Call ftDisplayMipChit()
					Call GtMouseWait(0)	   'Mouse Wait
					Me.Enabled = True
					ChtPsnNoTxt.Focus()
				End If
			End If
		End If
	End Sub
	Private Sub ChtCancelCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCancelCmd.Click
		' A standalone form goes back to mode 0; a form opened for one chit closes.
		If foMipChitChtNo = 0 Then
			fiChitInput = 0
			Call ftChtButtonSets()
		Else
			Close()
		End If
	End Sub
	Private Sub ChtDeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtDeltCmd.Click
		Dim lsMsgStr As String
		lsMsgStr = ""

		' Nothing is deleted unless GiDelChtYes(0) returns 1.
		If GiDelChtYes(0) = 1 Then
			Me.Enabled = False
			Call GtMouseWait(1)	   'Mouse Wait
			Call GtDoEvents()
			' The delete routine takes no arguments, so the chit is recomputed and moved into the
			' Mip fields first, in the same order ChtWriteCmd uses.
			Call ftComputeChitRtn()
			Call ftMoveMipToMct()
            lsMsgStr = GtMipChitDelete()
			Call GtMouseWait(0)	   'Mouse Wait
			Me.Enabled = True

			' A nonempty GsWrtChtErr means the operation failed; the form then stays on the
			' current chit.
			If GsWrtChtErr <> "" Then
				MsgBox("삭제오류발생 " & GsWrtChtErr & " !")
			Else
				If foMipChitChtNo = 0 Then
					fiChitInput = 0
					Call ftChtButtonSets()
				Else
					Me.Close()
				End If
			End If
		End If
	End Sub
	Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
		' Hiding the panel also redraws the goods text when that box is enabled, just as
		' ChtCloseCmd does.
		If ChtSetsFme.Visible = False Then
			ChtSetsFme.Visible = True
		Else
			ChtSetsFme.Visible = False
			If ChtGdsTextTxt.Enabled = True Then
				Call ftDisplayGdsText()
			End If
		End If
	End Sub
	Private Sub ChtChitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtChitCmd.Click
		' The button stays disabled while the print-setup dialog is open, so a second click cannot
		' reopen it.
		ChtChitCmd.Enabled = False

		If GiRunPrnConfig2 = 0 Then
			GiRunPrnConfig2 = 1
            PrnConfig2Frm.ShowDialog()
		Else
			GiPrnConfig2Flg = 0
		End If

		ChtChitCmd.Enabled = True
		If GiPrnConfig2Flg = 1 Then
		End If
	End Sub
	Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
		ChtSetsFme.Visible = False
		If ChtGdsTextTxt.Enabled = True Then
			Call ftDisplayGdsText()
		End If
	End Sub
	Private Sub ChtSetPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetPsnNoCmd.Click
        ' The current text seeds the keypad. On confirm, the value is validated and focus moves to
        ' the bank field; otherwise focus returns here.
        GsKeyBoardStr = Trim(ChtSetPsnNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtSetPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplaySetPsnNo()
            ChtSetBnkNoTxt.Focus()
        Else
            ChtSetPsnNoTxt.Focus()
        End If
	End Sub
	Private Sub ChtSetPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetPsnNoTxt.GotFocus
		' Resetting fiSw marks that no key has been pressed since focus arrived; KeyDown relies on
		' this.
		fiSw = 0
		ChtSetPsnNoTxt.BackColor = System.Drawing.Color.Yellow
	End Sub
	Private Sub ChtSetPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtSetPsnNoTxt.KeyDown
		' The first digit, decimal point, plus or minus key after focus clears the box, so typing
		' replaces the old value. Later keys edit normally. Shift with a digit row key is
		' excluded, and Shift with = counts as plus.
		If fiSw = 0 Then
			If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
			   Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
			   Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
				ChtSetPsnNoTxt.Text = ""
			End If
			fiSw = 1
		End If

		' Esc moves to the close button, Up stays on this first field, and Enter or Down go to the
		' bank field.
		If e.KeyCode = Keys.Escape Then   'esc
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.Up Then   'UP
			ChtSetPsnNoTxt.Focus()
		End If
		If e.KeyCode = Keys.Enter Then   'Enter
			ChtSetBnkNoTxt.Focus()
		End If
		If e.KeyCode = Keys.Down Then   'Down
			ChtSetBnkNoTxt.Focus()
		End If
	End Sub
	Private Sub ChtSetPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetPsnNoTxt.LostFocus
		ChtSetPsnNoTxt.BackColor = System.Drawing.Color.White
		' Leaving the box validates whatever was typed.
		Call ftDisplaySetPsnNo()
	End Sub
	''' <summary>
	''' For the text "12", liPsnNo is 12. If GcPSnoToPSkey(12) is nonzero, 12 is saved for this user
	''' under MipChitPsn, the box is reformatted and GsCdeName is shown as the name. A zero key
	''' clears both boxes and saves 0. GoSetMipChitPsn always ends equal to foSetPsnNo.
	''' </summary>
	Private Sub ftDisplaySetPsnNo()
		Dim lcPsnKey As Decimal
		Dim liPsnNo As Int64

		liPsnNo = GoStrToInteger6(ChtSetPsnNoTxt.Text)

		lcPsnKey = GcPSnoToPSkey(liPsnNo)
		If lcPsnKey <> 0 Then
			Call GiUpdateEnvironment(GsUserID, "MipChitPsn", liPsnNo, 1)
			ChtSetPsnNoTxt.Text = GsCstr(liPsnNo, 1)
			ChtSetPsnNameTxt.Text = GsCdeName
			foSetPsnNo = liPsnNo
		Else
			Call GiUpdateEnvironment(GsUserID, "MipChitPsn", 0, 1)
			ChtSetPsnNoTxt.Text = ""
			ChtSetPsnNameTxt.Text = ""
			foSetPsnNo = 0
		End If
		GoSetMipChitPsn = foSetPsnNo
	End Sub
	Private Sub ChtSetBnkNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetBnkNoCmd.Click
        GsKeyBoardStr = Trim(ChtSetBnkNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtSetBnkNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplaySetBnkNo()
            ChtCloseCmd.Focus()
        Else
            ChtSetBnkNoTxt.Focus()
        End If
	End Sub
	Private Sub ChtSetBnkNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetBnkNoTxt.GotFocus
		fiSw = 0
		ChtSetBnkNoTxt.BackColor = System.Drawing.Color.Yellow
	End Sub
	Private Sub ChtSetBnkNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtSetBnkNoTxt.KeyDown
		' Uses the same first-key clearing rule as the person box.
		If fiSw = 0 Then
			If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
			   Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
			   Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
				ChtSetBnkNoTxt.Text = ""
			End If
			fiSw = 1
		End If

		If e.KeyCode = Keys.Escape Then   'esc
			ChtCloseCmd.Focus()
		End If

		' Up goes back to the person field; Esc, Enter and Down go to the close button.
		If e.KeyCode = Keys.Up Then   'UP
			ChtSetPsnNoTxt.Focus()
		End If
		If e.KeyCode = Keys.Enter Then   'Enter
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.Down Then   'Down
			ChtCloseCmd.Focus()
		End If
	End Sub
	Private Sub ChtSetBnkNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetBnkNoTxt.LostFocus
		ChtSetBnkNoTxt.BackColor = System.Drawing.Color.White
		Call ftDisplaySetBnkNo()
	End Sub
	''' <summary>
	''' Works like ftDisplaySetPsnNo, but checks through GcESnoToESkey with 107 and stores the
	''' result under the MipChitBank setting.
	''' </summary>
	Private Sub ftDisplaySetBnkNo()
		Dim lcBnkKey As Decimal
		Dim liBnkNo As Int64

		liBnkNo = GoStrToInteger6(ChtSetBnkNoTxt.Text)

		lcBnkKey = GcESnoToESkey(liBnkNo, 107)
		If lcBnkKey <> 0 Then
			Call GiUpdateEnvironment(GsUserID, "MipChitBank", liBnkNo, 1)
			ChtSetBnkNoTxt.Text = GsCstr(liBnkNo, 1)
			ChtSetBnkNameTxt.Text = GsCdeName
			foSetBnkNo = liBnkNo
		Else
			Call GiUpdateEnvironment(GsUserID, "MipChitBank", 0, 1)
			ChtSetBnkNoTxt.Text = ""
			ChtSetBnkNameTxt.Text = ""
			foSetBnkNo = 0
		End If
		GoSetMipChitBank = foSetBnkNo
	End Sub
	Private Sub ChtWriteCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtWriteCmd.Click
		Dim lsMsgStr As String
		lsMsgStr = ""

		' The checks stop at the first missing key and move focus to its field. The third key is
		' required only when the MipBankSet registry value is 1.
		If Mip.GcMctPsnKey = 0 Then
			MsgBox("* 매입자를 입력 하세요 !")
			ChtPsnNoTxt.Focus()
		ElseIf Mip.GcMctTrsKey = 0 Then
			MsgBox("* 매입처를 입력 하세요 !")
            ChtTrsNoTxt.Focus()
        ElseIf Mip.GcMctBankKey = 0 And GiGetRegistry("MipBankSet", 0) = 1 Then
            MsgBox("* 창고를 입력 하세요 !")
			ChtBnkNoTxt.Focus()
		Else
			Me.Enabled = False
			Call GtMouseWait(1)	   'Mouse Wait
			Call GtDoEvents()
			' The insert and update routines take no arguments, so the chit is computed and moved
			' into the Mip fields first. Mode 1 inserts and mode 2 updates.
			Call ftComputeChitRtn()
			Call ftMoveMipToMct()
			If fiChitInput = 1 Then
                lsMsgStr = GtMipChitInsert()
            End If
			If fiChitInput = 2 Then
                lsMsgStr = GtMipChitUpdate()
            End If
			Call GtMouseWait(0)	   'Mouse Wait
			Me.Enabled = True

			If GsWrtChtErr <> "" Then
				MsgBox("* 저장오류발생 " & GsWrtChtErr & " !")
			Else
				' After a successful save, the saved person and bank become the defaults for the
				' next chit.
				foSetPsnNo = foPsnNo
				foSetBnkNo = foBnkNo
				If ChtPrt1Opt.Checked = True Then
					Call ftLinePrint1Chit()
				End If
				' A standalone form in new-entry mode moves straight to another blank chit with a
				' fresh number, and a standalone update returns to mode 0. A form opened for one
				' chit closes.
				If foMipChitChtNo = 0 Then
					If fiChitInput = 1 Then
						Me.Enabled = False
						Call GtMouseWait(1)	   'Mouse Wait
						Call GtDoEvents()
						fiChitInput = 1
						Call ftChtButtonSets()
						ChtNoTxt.Text = "자동"
                        ChtNoTxt.Text = GoGetMipChitLast(GsDate8(fiYear, fiMon, fiDay, 0, 0))

						Call ftMipChitClear()
						Call ftDisplayMipChit()
						Call ftChtSetPsnBank()
						Call GtMouseWait(0)	   'Mouse Wait
						Me.Enabled = True
                        ChtPsnNoTxt.Focus()
					Else
						fiChitInput = 0
						Call ftChtButtonSets()
						ChtInputCmd.Focus()
					End If
				Else
					Me.Close()
				End If
			End If
		End If
	End Sub
End Class
