' Shows the unit price and date stored for each goods and trading partner pair in the local SQL
' Server Compact tables GdsLmip or GdsLmch, lists them in DataGrid1 and can print them as a slip.
' The user picks a trading partner and optionally a goods code through the text boxes, a pop-up
' keyboard or help dialogs. ftDisplayTrsName and ftDisplayGdsName resolve those entries into
' fcSetTrsKey and fcSetGdsKey. ChtEnterCmd takes a snapshot of the print fields and calls
' ftDisplayGdsCode, which builds one of four queries, binds the result, styles the columns and
' marks discontinued or inactive rows. foMaxRow, set by that query, bounds grid navigation and the
' print loop, so nothing moves or prints until a query has run. Other screens are driven through
' shared global flags and strings, and the order and filter choices are loaded at Load and saved
' at Closed for each user.
Imports System.Data.SqlServerCe

Public Class ChtPrisFrm
	''' <summary>
	''' Set to 0 when a code box gains focus and to 1 after its first key. KeyDown uses it so that
	''' only the first number-like key clears the old text: a fresh entry replaces the value, and
	''' later keys edit normally.
	''' </summary>
	Dim fiSw As Integer
	''' <summary>
	''' Extra SQL condition text from the goods selection dialog, appended after GcdNo&gt;0 in the
	''' partner-based queries; it is empty when no selection is in force.
	''' </summary>
	Dim fsSeltSQL As String
	''' <summary>
	''' Row count of the last query, or 0 when none ran or it failed. Navigation, the title frame
	''' and printing treat foMaxRow-1 as the last valid row index.
	''' </summary>
	Dim foMaxRow As Long
	''' <summary>
	''' Set to 13 after each query, the number of columns every SELECT returns. ftInitColsRtn builds
	''' that many styles, and ftDisplayNotDisp finds the two status columns at foMaxCol-3 and
	''' foMaxCol-2.
	''' </summary>
	Dim foMaxCol As Long

	''' <summary>
	''' Key and number of the resolved trading partner and goods. Each pair is either set together
	''' by a successful lookup or zeroed together. fcSetGdsKey decides whether ftDisplayGdsCode
	''' lists goods for a partner or partners for a goods.
	''' </summary>
	Dim fcSetTrsKey As Decimal
	Dim foSetTrsNo As Long
	Dim fcSetGdsKey As Decimal
	Dim fcSetGdsNos As Decimal

	''' <summary>
	''' Printer object, opened and closed around each print run in ftLinePrint0List.
	''' </summary>
	Dim BbPrt As New Bluebird.BIP.Printer.Printer
	''' <summary>
	''' The first four fields are a snapshot of the query inputs taken in ChtEnterCmd, so a later
	''' print matches the grid even if the boxes are edited afterwards. The rest hold one grid row
	''' at a time while it is printed.
	''' </summary>
	Dim fcPrtGdsKey As Decimal
	Dim foPrtTrsNo As Long
	Dim fsPrtTrsName As String
	Dim fiPrtIO As Integer
	Dim fcPrtGdsNo As Decimal
	Dim fsPrtGdsName As String
	Dim fsPrtGdsKyg As String
	Dim fsPrtGdsTax As String
	Dim fcPrtGdsBox As Decimal
	Dim fsPrtGdsBarcode As String
	Dim fcPrtGdsPrice As Decimal
	Dim fsPrtGdsDate As String
	Dim fsPrtPda As String
	Dim fsPrtDate As String
	Dim fsPrtTime As String

	Private Sub ChtPrisFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		GtMouseWait(0)
		' GiRunChtPris marks this screen as open and is cleared in Closed. The settings are read
		' here, before any query, because they set the order and filter check boxes that the query
		' reads.
		GiRunChtPris = 1
		ftReadSettingRtn()

		' Everything starts empty, so nothing can be navigated or printed until ChtEnterCmd runs a
		' query.
		fsSeltSQL = ""
		foMaxRow = 0
		foMaxCol = 0

		fcSetTrsKey = 0
		foSetTrsNo = 0
		fcSetGdsKey = 0
		fcSetGdsNos = 0

	End Sub
	Private Sub ChtPrisFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
		' Saves the order and filter choices for the current user before the open marker is
		' cleared.
		ftWriteSettingRtn()
		GiRunChtPris = 0
	End Sub

	Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
		' 출력을 위한...
		fcPrtGdsKey = fcSetGdsKey
		' Val gives 0 for empty or non-numeric text, and a 0 here leaves the trading partner line
		' off the slip.
		foPrtTrsNo = Val(ChtTrsNoTxt.Text)
		fsPrtTrsName = Trim(ChtTrsNameTxt.Text)
		' fiPrtIO becomes 0 when the first price-source option is checked and 1 otherwise.
		' ftLinePrint0List prints only when it is 1.
		fiPrtIO = IIf(ChtIO1Opt.Checked = True, 0, 1)

		' Hiding the frame and disabling the button keeps the query from starting twice.
		' GtDoEvents lets the wait cursor appear before the query blocks.
		ChtSetsFme.Visible = False
		ChtEnterCmd.Enabled = False

		GtMouseWait(1)
		GtDoEvents()

		ftDisplayGdsCode()

		GtMouseWait(0)
		ChtEnterCmd.Enabled = True
	End Sub
	Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
		If ChtSetsFme.Visible = False Then
			ChtSetsFme.Visible = True
		Else
			ChtSetsFme.Visible = False
		End If
	End Sub
	Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
		ChtSeltCmd.Enabled = False
		' GiRunGdsSelt stops the selection dialog from opening a second time while it runs. In
		' that case GiGdsSeltFlg is forced to 0, so no result is taken.
		If GiRunGdsSelt = 0 Then
			GiRunGdsSelt = 1
			GdsSeltFrm.ShowDialog()
		Else
			GiGdsSeltFlg = 0
		End If
		If GiGdsSeltFlg = 1 Then
			' The A. prefixes are stripped because these queries use bare column names with no
			' alias A. The condition takes effect only on the next ChtEnterCmd, and only in the
			' partner-based queries.
			fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
		Else
			fsSeltSQL = ""
		End If
		ChtSeltCmd.Enabled = True
	End Sub
	Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
	End Sub
	Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
		ChtPrintCmd.Enabled = False

		' The print options dialog reads these shared globals. All of them are reset here so that
		' values left by another screen do not carry over.
		GsPrnConfigForm = "ChtPris"
		GsPrnConfigTitle0 = "조회현황"
		GsPrnConfigTitle1 = ""
		GsPrnConfigTitle2 = ""
		GsPrnConfigTitle3 = ""
		GsPrnConfigTitle4 = ""
		GsPrnConfigTitle5 = ""
		GsPrnConfigStNo = ""
		GsPrnConfigEdNo = ""

		GsPrnConfigOpt10 = ""
		GsPrnConfigOpt11 = ""
		GsPrnConfigOpt12 = ""
		GsPrnConfigOpt20 = ""
		GsPrnConfigOpt21 = ""
		GsPrnConfigOpt22 = ""
		GsPrnConfigOpt30 = ""
		GsPrnConfigOpt31 = ""
		GsPrnConfigOpt32 = ""
		GsPsnHelpStr = ""
		' Same guard as the other dialogs: if the options dialog is already running, the result
		' flag is forced to 0 and nothing prints.
		If GiRunPrnConfig = 0 Then
			GiRunPrnConfig = 1
			PrnConfigFrm.ShowDialog()
		Else
			GiPrnConfigFlg = 0
		End If
		ChtPrintCmd.Enabled = True

		' Printing happens only when the dialog was confirmed and title style 0 was chosen; any
		' other title choice does nothing on this screen.
		If GiPrnConfigFlg = 1 Then
			ChtPrintCmd.Enabled = False
			GtMouseWait(1)
			GtDoEvents()

			If GiPrnConfigTitle = 0 Then
				ftLinePrint0List()
			End If

			GtMouseWait(0)
			ChtPrintCmd.Enabled = True
		End If
	End Sub
	Private Sub ftLinePrint0List()
		Dim iyPrnStatus As Integer
		Dim ioNo As Long

		' Nothing is printed when the grid shows no rows.
		If DataGrid1.VisibleRowCount = 0 Then Exit Sub
		' A slip is printed only when the query used the second price source (fiPrtIO 1), was
		' partner-based (no goods key at query time) and GiPrtYes(0) is 1. In every other case the
		' routine returns silently.
		If fiPrtIO = 1 Then
			If fcPrtGdsKey = 0 Then
				If GiPrtYes(0) <> 1 Then Exit Sub
				' Any session still open is closed first. Density and line spacing are then set,
				' and the printer is opened for this run.
				If BbPrt.IsOpened() Then BbPrt.Close()
				BbPrt.SetDensity(3)
				BbPrt.SetLineSpacing(24)
				BbPrt.Open(0)

				' Puts 00 in front of the device number and keeps two characters through GsRight.
				' The footer also gets the current date and time.
				fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
				fsPrtDate = GsNowDate8(1)
				fsPrtTime = GsNowTime6(1)

				BbPrt.PrintText("    상품최종가격" & Chr(13) + Chr(10), 24)
				BbPrt.PrintText(" " & Chr(13) + Chr(10), 0)

				' The partner line appears only when a partner number was entered. The number is
				' right-aligned in six places.
				If foPrtTrsNo <> 0 Then
					BbPrt.PrintText("[거래처] " & GsRight(Space(6) & foPrtTrsNo, 6) & ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & Chr(13) + Chr(10), 0)
				End If
				BbPrt.PrintText("========================================" & Chr(13) + Chr(10), 0)
				BbPrt.PrintText("상품명              규격       구분 입수" & Chr(13) + Chr(10), 0)
				BbPrt.PrintText("바코드             최종가격   일자      " & Chr(13) + Chr(10), 0)
				BbPrt.PrintText("========================================" & Chr(13) + Chr(10), 0)

				' Cells are read by position, so the grid column order must match the SELECT list:
				' 0 number, 1 name, 2 spec, 5 price, 6 date, 7 barcode, 8 tax kind, 9 box
				' quantity.
				For ioNo = 0 To foMaxRow - 1
					fcPrtGdsNo = CDec(Val(DataGrid1.Item(ioNo, 0).ToString()))
					fsPrtGdsName = Trim(DataGrid1.Item(ioNo, 1).ToString())
					fsPrtGdsKyg = Trim(DataGrid1.Item(ioNo, 2).ToString())
					fsPrtGdsTax = Trim(DataGrid1.Item(ioNo, 8).ToString())
					fcPrtGdsBox = CDec(Val(DataGrid1.Item(ioNo, 9).ToString()))

					fsPrtGdsBarcode = Trim(DataGrid1.Item(ioNo, 7).ToString())
					fcPrtGdsPrice = CDec(Val(DataGrid1.Item(ioNo, 5).ToString()))
					fsPrtGdsDate = Trim(DataGrid1.Item(ioNo, 6).ToString())

					' A row is skipped when Val of GsRight(number, 4) is 0. Every other row prints
					' two lines that match the two header lines.
					If Val(GsRight(fcPrtGdsNo, 4)) <> 0 Then
						' GsGetDbLeftHanSpace fits the name to 20, the spec to 10 and the tax kind
						' to 4. The box quantity is right-aligned in 5 by adding five spaces in
						' front and keeping the rightmost five; for example, 12 becomes three
						' spaces followed by 12.
						BbPrt.PrintText(GsGetDbLeftHanSpace(fsPrtGdsName, 20) & GsGetDbLeftHanSpace(fsPrtGdsKyg, 10) & " " & GsGetDbLeftHanSpace(fsPrtGdsTax, 4) & GsRight(Space(5) & fcPrtGdsBox, 5) & Chr(13) & Chr(10), 0)
						' The barcode is fitted to 13. The price is formatted by GsCurToString122,
						' has any .00 removed and is right-aligned in 13. The date text is cut
						' into characters 1–4, 5–6 and 7–8 and passed to GsDateFormat8 as year,
						' month and day.
						BbPrt.PrintText(GsGetDbLeftHanSpace(fsPrtGdsBarcode, 13) & " " & GsRight(Space(13) & Replace(GsCurToString122(fcPrtGdsPrice, 0), ".00", ""), 13) & "   " & GsDateFormat8(CInt(Val(Mid(fsPrtGdsDate, 1, 4))), CInt(Val(Mid(fsPrtGdsDate, 5, 2))), CInt(Val(Mid(fsPrtGdsDate, 7, 2))), 1) & Chr(13) & Chr(10), 0)
					End If
				Next

				BbPrt.PrintText("========================================" & Chr(13) + Chr(10), 0)
				BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & Chr(13) + Chr(10), 0)
				BbPrt.PrintText(" " & Chr(13) + Chr(10), 0)
				BbPrt.PrintText(" " & Chr(13) + Chr(10), 0)
				BbPrt.PrintText(" " & Chr(13) + Chr(10), 0)
				BbPrt.PrintText(" " & Chr(13) + Chr(10), 0)
				BbPrt.PrintText(" " & Chr(13) + Chr(10), 0)

				' WaitUntilPrintEnd blocks until the job ends, and its status is kept before
				' Close. Statuses 0, 1 and 3 each show a message; any other value shows none.
				iyPrnStatus = BbPrt.WaitUntilPrintEnd()
				BbPrt.Close()

				If iyPrnStatus = 0 Then
					MsgBox("* 출력완료 !")
				End If
				If iyPrnStatus = 1 Then
					MsgBox("* 용지부족 !")
				End If
				If iyPrnStatus = 3 Then
					MsgBox("* 과열대기 !")
				End If

				' A log entry is written after every print run, whatever the status. Its CR/LF
				' pairs become <BR> before GtChtLogsInsert stores it.
				GsClgText = "상품최종가격" & Chr(13) + Chr(10)
				GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & Chr(13) + Chr(10)
				GsClgText = GsClgText & "거 래 처: " & fsPrtTrsName & Chr(13) + Chr(10)

				GtChtLogsInsert(5, GiNowYear, GiNowMon, GiNowDay, 90, 0, 9000, Replace(GsClgText, Chr(13) & Chr(10), "<BR>"))
			End If
		End If
	End Sub
	Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
		Me.Close()
	End Sub

	Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
		ChtSetsFme.Visible = False
	End Sub
	Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
		ftChtEnterRtn()
	End Sub
	Private Sub ftChtEnterRtn()
		Dim coGdsCodeNos As Decimal
		If DataGrid1.VisibleRowCount = 0 Then Exit Sub
		' Column 0 holds the goods number. A 0, which is also what Val gives for empty text, opens
		' nothing. Otherwise the number goes to the goods screen through the shared GcGdsCodeNos.
		coGdsCodeNos = CDec(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString()))
		If coGdsCodeNos = 0 Then Exit Sub
		GcGdsCodeNos = coGdsCodeNos
		mdiMain.GtRunGdsCode(0)
	End Sub
	Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
		ftChtEnter2Rtn()
	End Sub
	Private Sub ftChtEnter2Rtn()
		Dim coTrsCodeNos As Decimal
		If DataGrid1.VisibleRowCount = 0 Then Exit Sub
		' Column 3 holds the trading partner number. It is passed through GcTrsCodeNos to the
		' partner screen in the same way.
		coTrsCodeNos = CDec(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString()))
		If coTrsCodeNos = 0 Then Exit Sub
		GcTrsCodeNos = coTrsCodeNos
		mdiMain.GtRunTrsCode(0)
	End Sub
	Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
		' The current cell is read before the empty check. Each move unselects the old row, sets
		' the new cell in the same column, selects it and refreshes the title frame.
		Dim ioCol As Long = DataGrid1.CurrentCell.ColumnNumber
		Dim ioRow As Long = DataGrid1.CurrentCell.RowNumber
		If foMaxRow = 0 Then Exit Sub
		DataGrid1.UnSelect(ioRow)
		ioRow = 0
		DataGrid1.CurrentCell = New DataGridCell(ioRow, ioCol)
		DataGrid1.Select(ioRow)
		ftGridSeltTitle()
	End Sub
	Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
		Dim ioCol As Long = DataGrid1.CurrentCell.ColumnNumber
		Dim ioRow As Long = DataGrid1.CurrentCell.RowNumber
		If foMaxRow = 0 Then Exit Sub
		DataGrid1.UnSelect(ioRow)
		' The page step is 10 rows, clamped at row 0; for example, from row 4 it lands on row 0.
		ioRow = ioRow - 10
		If ioRow < 0 Then
			ioRow = 0
		End If
		DataGrid1.CurrentCell = New DataGridCell(ioRow, ioCol)
		DataGrid1.Select(ioRow)
		ftGridSeltTitle()
	End Sub
	Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
		Dim ioCol As Long = DataGrid1.CurrentCell.ColumnNumber
		Dim ioRow As Long = DataGrid1.CurrentCell.RowNumber
		If foMaxRow = 0 Then Exit Sub
		DataGrid1.UnSelect(ioRow)
		ioRow = ioRow - 1
		If ioRow < 0 Then
			ioRow = 0
		End If
		DataGrid1.CurrentCell = New DataGridCell(ioRow, ioCol)
		DataGrid1.Select(ioRow)
		ftGridSeltTitle()
	End Sub
	Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
		Dim ioCol As Long = DataGrid1.CurrentCell.ColumnNumber
		Dim ioRow As Long = DataGrid1.CurrentCell.RowNumber
		If foMaxRow = 0 Then Exit Sub
		DataGrid1.UnSelect(ioRow)
		ioRow = ioRow + 1
		' Clamped to the last row; with 5 rows, a step down from row 4 stays on row 4.
		If ioRow > foMaxRow - 1 Then
			ioRow = foMaxRow - 1
		End If
		DataGrid1.CurrentCell = New DataGridCell(ioRow, ioCol)
		DataGrid1.Select(ioRow)
		ftGridSeltTitle()
	End Sub
	Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
		Dim ioCol As Long = DataGrid1.CurrentCell.ColumnNumber
		Dim ioRow As Long = DataGrid1.CurrentCell.RowNumber
		If foMaxRow = 0 Then Exit Sub
		DataGrid1.UnSelect(ioRow)
		' With 25 rows, paging down from row 20 gives 30, which is clamped to 24.
		ioRow = ioRow + 10
		If ioRow > foMaxRow - 1 Then
			ioRow = foMaxRow - 1
		End If
		DataGrid1.CurrentCell = New DataGridCell(ioRow, ioCol)
		DataGrid1.Select(ioRow)
		ftGridSeltTitle()
	End Sub
	Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
		Dim ioCol As Long = DataGrid1.CurrentCell.ColumnNumber
		Dim ioRow As Long = DataGrid1.CurrentCell.RowNumber
		If foMaxRow = 0 Then Exit Sub
		DataGrid1.UnSelect(ioRow)
		ioRow = foMaxRow - 1
		DataGrid1.CurrentCell = New DataGridCell(ioRow, ioCol)
		DataGrid1.Select(ioRow)
		ftGridSeltTitle()
	End Sub
	Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
		ftTrsHelpRtn()
	End Sub
	Private Sub ftTrsHelpRtn()
		' Resets the inputs of the partner help dialog so it opens with no preset search.
		GiTrsHelpSel = 0
		GiTrsHelpPsn = 0
		GcTrsHelpPsn = 0
		GsTrsHelpStr = ""
		If GiRunTrsHelp = 0 Then
			GiRunTrsHelp = 1
			TrsHelpFrm.ShowDialog()
		Else
			GiTrsHelpFlg = 0
		End If
		' A picked number is resolved at once, so the name and key update without waiting for
		' LostFocus.
		If GiTrsHelpFlg = 1 Then
			ChtTrsNoTxt.Text = GcTrsHelpNos
			ftDisplayTrsName()
			ChtTrsNoTxt.Focus()
		End If
	End Sub
	Private Sub ftDisplayTrsName()
		' GoStrToInteger6 parses the text and GcTSnoToTSkey maps it to a key; a nonzero key means
		' the partner was found. In that case the box is rewritten from GsCstr and the name is
		' taken from the shared GsCdeName. If nothing is found, the number, the key and both boxes
		' are cleared, so no stale partner stays selected.
		foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
		fcSetTrsKey = GcTSnoToTSkey(foSetTrsNo)
		If fcSetTrsKey <> 0 Then
			ChtTrsNoTxt.Text = GsCstr(foSetTrsNo, 1)
			ChtTrsNameTxt.Text = GsCdeName
		Else
			foSetTrsNo = 0
			fcSetTrsKey = 0
			ChtTrsNoTxt.Text = ""
			ChtTrsNameTxt.Text = ""
		End If
	End Sub
	Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click
		GsKeyBoardStr = Trim(ChtTrsNoTxt.Text)
		If GiRunKeyBoard = 0 Then
			GiRunKeyBoard = 1
			KeyBoardFrm.ShowDialog()
		Else
			GiKeyBoardFlg = 0
		End If
		If GiKeyBoardFlg = 1 Then
			' The keyboard result is trimmed to 30 by GsGetStringTrim before it is resolved. If
			' the keyboard was cancelled, the box is left as it was and gets focus back.
			ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
			ftDisplayTrsName()
			ChtGdsNo0Txt.Focus()
		Else
			ChtTrsNoTxt.Focus()
		End If
	End Sub
	Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
		' Resetting fiSw arms the first-key replace in KeyDown. Yellow marks the active box, and
		' LostFocus turns it white again.
		fiSw = 0
		ChtTrsNoTxt.BackColor = Color.Yellow
	End Sub
	Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
		' The key code is tested, so digit, point and sign keys count from both the main row and
		' the number pad.
		If fiSw = 0 Then
			If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
				Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
				Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
				ChtTrsNoTxt.Text = ""
			End If
			fiSw = 1
		End If
		' Escape moves to the close button, Enter and Down move to the first goods box, and F1
		' opens the partner help.
		If e.KeyCode = Keys.Escape Then
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.Up Then
			ChtTrsNoTxt.Focus()
		End If
		If e.KeyCode = Keys.Enter Then
			ChtGdsNo0Txt.Focus()
		End If
		If e.KeyCode = Keys.Down Then
			ChtGdsNo0Txt.Focus()
		End If
		If e.KeyCode = Keys.F1 Then
			ftTrsHelpRtn()
		End If
	End Sub
	Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
		ChtTrsNoTxt.BackColor = Color.White
		' Every focus loss resolves the entry, so any edit is checked and the key updated before a
		' query reads it.
		ftDisplayTrsName()
	End Sub

	Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click
		ftGdsHelpRtn()
	End Sub
	Private Sub ftGdsHelpRtn()
		' Clears the help dialog's partner and search inputs so the goods help is not limited by
		' earlier values.
		GiGdsHelpTrs = 0
		GcGdsHelpTrs = 0
		GsGdsHelpStr = ""
		If GiRunGdsHelp = 0 Then
			GiRunGdsHelp = 1
			GdsHelpFrm.ShowDialog()
		Else
			GiGdsHelpFlg = 0
		End If
		If GiGdsHelpFlg = 1 Then
			ChtGdsNo0Txt.Text = GiGdsHelpNo0
			ChtGdsNo1Txt.Text = GiGdsHelpNo1
			ChtGdsNo2Txt.Text = GiGdsHelpNo2
			ftDisplayGdsName()
			ChtGdsNo0Txt.Focus()
		End If
	End Sub
	Private Sub ftDisplayGdsName()
		' The three parts are parsed by the 3-, 3- and 4-digit converters and joined by GsNos3t
		' into one number. The boxes are rewritten from the parsed values, so bad text is
		' normalised. When GcGSnoToGSkey gives 0, the number, the key and the name and spec boxes
		' are cleared, which sends ftDisplayGdsCode back to the partner-based list.
		Dim ioNo0 As Integer = GiStrToInteger3(ChtGdsNo0Txt.Text)
		Dim ioNo1 As Integer = GiStrToInteger3(ChtGdsNo1Txt.Text)
		Dim ioNo2 As Integer = GiStrToInteger4(ChtGdsNo2Txt.Text)
		fcSetGdsNos = CDec(Val(GsNos3t(ioNo0, ioNo1, ioNo2, 0)))
		ChtGdsNo0Txt.Text = GsCstr(ioNo0, 1)
		ChtGdsNo1Txt.Text = GsCstr(ioNo1, 1)
		ChtGdsNo2Txt.Text = GsCstr(ioNo2, 1)
		fcSetGdsKey = GcGSnoToGSkey(fcSetGdsNos)
		If fcSetGdsKey <> 0 Then
			ChtGdsNameTxt.Text = GsCdeName
			ChtGdsKygTxt.Text = GsCdeKyg
		Else
			fcSetGdsNos = 0
			fcSetGdsKey = 0
			ChtGdsNameTxt.Text = ""
			ChtGdsKygTxt.Text = ""
		End If
	End Sub
	Private Sub ChtGdsNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Cmd.Click
		GsKeyBoardStr = Trim(ChtGdsNo0Txt.Text)
		If GiRunKeyBoard = 0 Then
			GiRunKeyBoard = 1
			KeyBoardFrm.ShowDialog()
		Else
			GiKeyBoardFlg = 0
		End If
		If GiKeyBoardFlg = 1 Then
			' GtGetStringToNum334 tries to read the entry as a full code into GiGetGdsNo0..2. A
			' nonzero first part means a full code was found, so all three boxes are filled and
			' focus jumps to close. Otherwise the entry is taken as this part alone, and focus
			' moves on to the next part.
			GtGetStringToNum334(GsKeyBoardStr, 0)
			If GiGetGdsNo0 <> 0 Then
				ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
				ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
				ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
				ftDisplayGdsName()
				ChtCloseCmd.Focus()
			Else
				ChtGdsNo0Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
				ftDisplayGdsName()
				ChtGdsNo1Txt.Focus()
			End If
		Else
			ChtGdsNo0Txt.Focus()
		End If
	End Sub
	Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus
		fiSw = 0
		ChtGdsNo0Txt.BackColor = Color.Yellow
	End Sub
	Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown
		If fiSw = 0 Then
			If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
				Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
				Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
				ChtGdsNo0Txt.Text = ""
			End If
			fiSw = 1
		End If
		If e.KeyCode = Keys.Escape Then
			ChtCloseCmd.Focus()
		End If
		' Up returns to the partner box, Enter moves to the second part, Down goes to close and F1
		' opens the goods help.
		If e.KeyCode = Keys.Up Then
			ChtTrsNoTxt.Focus()
		End If
		If e.KeyCode = Keys.Enter Then
			ChtGdsNo1Txt.Focus()
		End If
		If e.KeyCode = Keys.Down Then
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.F1 Then
			ftGdsHelpRtn()
		End If
	End Sub
	Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus
		ChtGdsNo0Txt.BackColor = Color.White
		ftDisplayGdsName()
	End Sub


	Private Sub ChtGdsNo1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Cmd.Click
		GsKeyBoardStr = Trim(ChtGdsNo1Txt.Text)
		If GiRunKeyBoard = 0 Then
			GiRunKeyBoard = 1
			KeyBoardFrm.ShowDialog()
		Else
			GiKeyBoardFlg = 0
		End If
		If GiKeyBoardFlg = 1 Then
			GtGetStringToNum334(GsKeyBoardStr, 0)
			If GiGetGdsNo0 <> 0 Then
				ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
				ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
				ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
				ftDisplayGdsName()
				ChtCloseCmd.Focus()
			Else
				ChtGdsNo1Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
				ftDisplayGdsName()
				ChtGdsNo2Txt.Focus()
			End If
		Else
			ChtGdsNo1Txt.Focus()
		End If
	End Sub
	Private Sub ChtGdsNo1Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.GotFocus
		fiSw = 0
		ChtGdsNo1Txt.BackColor = Color.Yellow
	End Sub
	Private Sub ChtGdsNo1Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown
		If fiSw = 0 Then
			If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
				Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
				Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
				ChtGdsNo1Txt.Text = ""
			End If
			fiSw = 1
		End If
		If e.KeyCode = Keys.Escape Then
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.Up Then
			' Up returns to the first part, Enter moves to the third part and Down goes to close.
			ChtGdsNo0Txt.Focus()
		End If
		If e.KeyCode = Keys.Enter Then
			ChtGdsNo2Txt.Focus()
		End If
		If e.KeyCode = Keys.Down Then
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.F1 Then
			ftGdsHelpRtn()
		End If
	End Sub
	Private Sub ChtGdsNo1Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus
		ChtGdsNo1Txt.BackColor = Color.White
		ftDisplayGdsName()
	End Sub

	Private Sub ChtGdsNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Cmd.Click
		GsKeyBoardStr = Trim(ChtGdsNo2Txt.Text)
		If GiRunKeyBoard = 0 Then
			GiRunKeyBoard = 1
			KeyBoardFrm.ShowDialog()
		Else
			GiKeyBoardFlg = 0
		End If
		If GiKeyBoardFlg = 1 Then
			GtGetStringToNum334(GsKeyBoardStr, 0)
			If GiGetGdsNo0 <> 0 Then
				ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
				ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
				ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
				ftDisplayGdsName()
				ChtCloseCmd.Focus()
			Else
				' The last part uses the 4-digit converter, which matches the three-three-four
				' layout of the goods code.
				ChtGdsNo2Txt.Text = GsCstr(GiStrToInteger4(GsKeyBoardStr), 1)
				ftDisplayGdsName()
				ChtCloseCmd.Focus()
			End If
		Else
			ChtGdsNo2Txt.Focus()
		End If

	End Sub
	Private Sub ChtGdsNo2Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.GotFocus
		fiSw = 0
		ChtGdsNo2Txt.BackColor = Color.Yellow
	End Sub
	Private Sub ChtGdsNo2Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown
		If fiSw = 0 Then
			If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
				Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
				Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
				ChtGdsNo2Txt.Text = ""
			End If
			fiSw = 1
		End If
		If e.KeyCode = Keys.Escape Then
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.Up Then
			ChtGdsNo1Txt.Focus()
		End If
		If e.KeyCode = Keys.Enter Then
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.Down Then
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.F1 Then
			ftGdsHelpRtn()
		End If
	End Sub
	Private Sub ChtGdsNo2Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus
		ChtGdsNo2Txt.BackColor = Color.White
		ftDisplayGdsName()
	End Sub

	''' <summary>
	''' Both a click and a double click only refresh the title frame for the current row.
	''' </summary>
	Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
		ftGridSeltTitle()
	End Sub
	Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
		ftGridSeltTitle()
	End Sub

	Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
		ChtTitleFme.Visible = False
		DataGrid1.Focus()
	End Sub
	Private Sub ftGridSeltTitle()
		Dim zNos3 As String
		Dim zTitle As String
		zTitle = ""
		If foMaxRow > 0 Then
			' The number is formatted by GsNos10 and cut 3-3-4, with Val dropping leading zeros;
			' for example, 0010020003 gives 1-2-3. Spaces are then removed from the name and the
			' spec.
			zNos3 = GsNos10(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString()), 0)
			zTitle = zTitle & Val(Mid(zNos3, 1, 3)) & "-" & Val(Mid(zNos3, 4, 3)) & "-" & Val(Mid(zNos3, 7, 4))
			zTitle = zTitle & " "
			zTitle = zTitle & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString()), " ", "")
			zTitle = zTitle & " "
			zTitle = zTitle & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString()), " ", "")
			zTitle = zTitle & " "
		End If
		' The frame is shown even for an empty grid, with an empty title. GsGetDbLeftHan limits
		' the text to 32.
		ChtTitleFme.Visible = True
		ChtTitleCmd.Text = GsGetDbLeftHan(Trim(zTitle), 32)
	End Sub
	Private Sub ftDisplayGdsCode()
		Dim zSQL As String
		Dim zAdapter As SqlCeDataAdapter
		Dim zDataTable As DataTable
		Dim zBindingSource As BindingSource
		' With no goods key, the query lists every goods priced for the chosen partner; with a
		' goods key, it lists every partner priced for that goods. ChtIO1Opt chooses GdsLmip (Lmi
		' columns), otherwise GdsLmch (Lmc columns). All four SELECTs return the same 13 columns
		' in the same order, which the styles, the status marking, printing and the view buttons
		' depend on.
		If fcSetGdsKey = 0 Then
			If ChtIO1Opt.Checked = True Then
				' The key is written into the SQL text as a number. The status columns hold text
				' only for GcdPsel1 1 or TcdDegree 99, 91 or 92, and are empty otherwise;
				' ftDisplayNotDisp tests exactly that.
				zSQL = " Select " _
				& " GcdNo As 번호G, " _
				& "         GcdName As 상품명, " _
				& "         GcdKyg As 규격, " _
				& "         TcdNo As 번호T, " _
				& "         TcdName As 거래처명, " _
				& "         LmiDanga As 최종단가, " _
				& "         LmiDate As 일자, " _
				& "         GcdBarcode As 바코드, " _
				& "         Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " _
				& "         GcdBoxSu As 박스수량, " _
				& "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태G, " _
				& "         Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태T, " _
				& "         '' As 기타 " _
				& " from " _
				& "   (GdsCode Inner Join GdsLmip On (LmiTrsKey=" & fcSetTrsKey & " And GcdKey=LmiKey)) " _
				& "         Left Outer Join TrsCode On LmiTrsKey=TcdKey " _
				& " Where" _
				& "   GcdNo>0 " _
				& fsSeltSQL _
				& " "

				' When checked, goods with GcdPsel1 set are dropped; rows where it is 0 or null
				' are kept.
				If SetGdsNormChk.Checked = True Then
					zSQL = zSQL & " And ((GcdPsel1=0) Or (GcdPsel1 Is Null)) "
				End If

				' If neither order option is checked, no ORDER BY is added and the row order is
				' left to the database.
				If ChtOdr1Opt.Checked = True Then
					zSQL = zSQL & " Order By GcdNo "
				End If
				If ChtOdr2Opt.Checked = True Then
					zSQL = zSQL & " Order By GcdName, GcdKyg "
				End If
			Else
				zSQL = " Select " _
				& " GcdNo As 번호G, " _
				& "         GcdName As 상품명, " _
				& "         GcdKyg As 규격, " _
				& "         TcdNo As 번호T, " _
				& "         TcdName As 거래처명, " _
				& "         LmcDanga As 최종단가, " _
				& "         LmcDate As 일자, " _
				& "         GcdBarcode As 바코드, " _
				& "         Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " _
				& "         GcdBoxSu As 박스수량, " _
				& "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태G, " _
				& "         Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태T, " _
				& "         '' As 기타 " _
				& " from " _
				& "   (GdsCode Inner Join GdsLmch On (LmcTrsKey=" & fcSetTrsKey & " And GcdKey=LmcKey)) " _
				& "         Left Outer Join TrsCode On LmcTrsKey=TcdKey " _
				& " Where" _
				& "   GcdNo>0 " _
				& fsSeltSQL _
				& " "

				If SetGdsNormChk.Checked = True Then
					zSQL = zSQL & " And ((GcdPsel1=0) Or (GcdPsel1 Is Null)) "
				End If

				If ChtOdr1Opt.Checked = True Then
					zSQL = zSQL & " Order By GcdNo "
				End If
				If ChtOdr2Opt.Checked = True Then
					zSQL = zSQL & " Order By GcdName, GcdKyg "
				End If
			End If
		Else
			If ChtIO1Opt.Checked = True Then
				' fsSeltSQL is not applied in the goods-key branches; only the partner status
				' filter below applies here.
				zSQL = " Select " _
				& " GcdNo As 번호G, " _
				& "         GcdName As 상품명, " _
				& "         GcdKyg As 규격, " _
				& "         TcdNo As 번호T, " _
				& "         TcdName As 거래처명, " _
				& "         LmiDanga As 최종단가, " _
				& "         LmiDate As 일자, " _
				& "         GcdBarcode As 바코드, " _
				& "         Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " _
				& "         GcdBoxSu As 박스수량, " _
				& "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태G, " _
				& "         Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태T, " _
				& "         '' As 기타  " _
				& " from " _
				& "   (TrsCode Inner Join GdsLmip On (LmiKey=" & fcSetGdsKey & " And TcdKey=LmiTrsKey)) " _
				& "         Left Outer Join GdsCode On LmiKey=GcdKey " _
				& " Where" _
				& "   TcdNo>0 "
				' When checked, only partners with TcdDegree 0 or null are kept.
				If SetGdsNorm2Chk.Checked = True Then
					zSQL = zSQL & " And ((TcdDegree=0) Or (TcdDegree Is Null)) "
				End If

				If ChtOdr1Opt.Checked = True Then
					zSQL = zSQL & " Order By TcdNo "
				End If
				If ChtOdr2Opt.Checked = True Then
					zSQL = zSQL & " Order By TcdName "
				End If
			Else
				zSQL = " Select " _
				& " GcdNo As 번호G, " _
				& "         GcdName As 상품명, " _
				& "         GcdKyg As 규격, " _
				& "         TcdNo As 번호T, " _
				& "         TcdName As 거래처명, " _
				& "         LmcDanga As 최종단가, " _
				& "         LmcDate As 일자, " _
				& "         GcdBarcode As 바코드, " _
				& "         Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " _
				& "         GcdBoxSu As 박스수량, " _
				& "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태G, " _
				& "         Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태T, " _
				& "         '' As 기타  " _
				& " from " _
				& "   (TrsCode Inner Join GdsLmch On (LmcKey=" & fcSetGdsKey & " And TcdKey=LmcTrsKey)) " _
				& "         Left Outer Join GdsCode On LmcKey=GcdKey " _
				& " Where" _
				& "   TcdNo>0 "
				If SetGdsNorm2Chk.Checked = True Then
					zSQL = zSQL & " And ((TcdDegree=0) Or (TcdDegree Is Null)) "
				End If

				If ChtOdr1Opt.Checked = True Then
					zSQL = zSQL & " Order By TcdNo "
				End If
				If ChtOdr2Opt.Checked = True Then
					zSQL = zSQL & " Order By TcdName "
				End If
			End If
		End If

		' The grid stays hidden while its source and styles change and is shown again afterwards.
		DataGrid1.Visible = False

		zAdapter = New SqlCeDataAdapter(zSQL, GAdoCon)
		' This table name must equal the MappingName set in ftInitColsRtn, or the column styles
		' will not apply.
		zDataTable = New DataTable("WelderixDataTable")
		zBindingSource = New BindingSource

		Try
			zAdapter.Fill(zDataTable)
			zBindingSource.DataSource = zDataTable
			DataGrid1.DataSource = zBindingSource
			foMaxRow = zBindingSource.Count
		Catch ex As Exception
			' On a failed query, foMaxRow becomes 0 so navigation and printing do nothing, and the
			' error number and text are shown.
			foMaxRow = 0
			MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
		Finally
			zAdapter.SelectCommand.Dispose()
			zAdapter.Dispose()
		End Try
		foMaxCol = 13

		' Styles and status marks are applied only when rows came back. Focus then moves to the
		' first row.
		If foMaxRow > 0 Then
			ftInitColsRtn(1)
			ftDisplayNotDisp()
		End If
		DataGrid1.Visible = True
		ftGotoDataGrid(0)
	End Sub
	Private Sub ftDisplayNotDisp()
		Dim ioNo As Long
		Dim iycGdsNo As String
		Dim iycTrsNo As String
		' A nonempty goods status in column 10 puts 'X' in front of the goods name in column 1,
		' and a nonempty partner status in column 11 does the same for the partner name in column
		' 4. The marker is written through the grid into the bound data, so the printed name
		' carries it too.
		For ioNo = 0 To foMaxRow - 1
			iycGdsNo = Trim(DataGrid1.Item(ioNo, foMaxCol - 3).ToString())
			If iycGdsNo <> "" Then
				iycGdsNo = Trim(DataGrid1.Item(ioNo, 1).ToString())
				DataGrid1.Item(ioNo, 1) = "'X'" & iycGdsNo
			End If

			iycTrsNo = Trim(DataGrid1.Item(ioNo, foMaxCol - 2).ToString())
			If iycTrsNo <> "" Then
				iycTrsNo = Trim(DataGrid1.Item(ioNo, 4).ToString())
				DataGrid1.Item(ioNo, 4) = "'X'" & iycTrsNo
			End If
		Next
	End Sub
	Private Sub ftGotoDataGrid(ByVal oRow As Long)
		' The row is clamped to the last row; with 5 rows, a request for row 7 selects row 4. The
		' cell is always placed in column 0.
		If foMaxRow = 0 Then Exit Sub
		If oRow > foMaxRow - 1 Then
			oRow = foMaxRow - 1
		End If
		DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
		DataGrid1.Select(oRow)
	End Sub
	Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
		' foMaxCol is 0 until the first query, so the reset is skipped before then. Passing 0
		' narrows every column to 30.
		If foMaxCol > 0 Then
			ftInitColsRtn(0)
		End If
		ftGotoDataGrid(0)
	End Sub
	Private Sub ftInitColsRtn(ByVal iSel As Integer)
		Dim zTableStyle As DataGridTableStyle
		Dim zColumnStyle As DataGridTextBoxColumn
		Dim ioCol As Integer
		' A new style replaces any earlier one on each call.
		zTableStyle = New System.Windows.Forms.DataGridTableStyle
		zTableStyle.MappingName = "WelderixDataTable"
		zTableStyle.GridColumnStyles.Clear()
		With zTableStyle
			' One style is added per column, up to foMaxCol, in SELECT order. With iSel 1 every
			' width is 50 except the tax kind column at 30; iSel 0 overrides them all to 30.
			For ioCol = 1 To foMaxCol
				zColumnStyle = New System.Windows.Forms.DataGridTextBoxColumn
				If ioCol = 1 Then
					zColumnStyle.MappingName = "번호G"
					zColumnStyle.HeaderText = "번호G"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If ioCol = 2 Then
					zColumnStyle.MappingName = "상품명"
					zColumnStyle.HeaderText = "상품명"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If ioCol = 3 Then
					zColumnStyle.MappingName = "규격"
					zColumnStyle.HeaderText = "규격"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If ioCol = 4 Then
					zColumnStyle.MappingName = "번호T"
					zColumnStyle.HeaderText = "번호T"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If ioCol = 5 Then
					zColumnStyle.MappingName = "거래처명"
					zColumnStyle.HeaderText = "거래처명"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If ioCol = 6 Then
					zColumnStyle.MappingName = "최종단가"
					zColumnStyle.HeaderText = "최종단가"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If ioCol = 7 Then
					zColumnStyle.MappingName = "일자"
					zColumnStyle.HeaderText = "일자"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If ioCol = 8 Then
					zColumnStyle.MappingName = "바코드"
					zColumnStyle.HeaderText = "바코드"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If ioCol = 9 Then
					zColumnStyle.MappingName = "구분"
					zColumnStyle.HeaderText = "구분"
					zColumnStyle.Width = 30
					zColumnStyle.NullText = ""
				End If
				If ioCol = 10 Then
					zColumnStyle.MappingName = "박스수량"
					zColumnStyle.HeaderText = "박스수량"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If ioCol = 11 Then
					zColumnStyle.MappingName = "상태G"
					zColumnStyle.HeaderText = "상태G"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If ioCol = 12 Then
					zColumnStyle.MappingName = "상태T"
					zColumnStyle.HeaderText = "상태T"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If ioCol = 13 Then
					zColumnStyle.MappingName = "기타"
					zColumnStyle.HeaderText = "기타"
					zColumnStyle.Width = 50
					zColumnStyle.NullText = ""
				End If
				If iSel = 0 Then
					zColumnStyle.Width = 30
				End If
				.GridColumnStyles.Add(zColumnStyle)
			Next ioCol
		End With
		DataGrid1.TableStyles.Clear()
		DataGrid1.TableStyles.Add(zTableStyle)
		DataGrid1.Focus()
	End Sub
	Private Sub ftReadSettingRtn()
		Dim iyChtOdr As Integer
		Dim iyRet1, iyRet2 As Integer
		' A stored ChtPrisOrder of 1 selects name order; any other value selects number order. For
		' ChtPrisDelt and ChtPrisDelt2, 0 unchecks the goods and partner filters respectively, and
		' any other value checks them.
		iyChtOdr = GiGetEnvironment(GsUserID, "ChtPrisOrder", 1)
		If iyChtOdr = 1 Then
			ChtOdr2Opt.Checked = True
		Else
			ChtOdr1Opt.Checked = True
		End If
		iyRet1 = GiGetEnvironment(GsUserID, "ChtPrisDelt", 1)
		iyRet2 = GiGetEnvironment(GsUserID, "ChtPrisDelt2", 1)
		If iyRet1 = 0 Then
			SetGdsNormChk.Checked = False
		Else
			SetGdsNormChk.Checked = True
		End If
		If iyRet2 = 0 Then
			SetGdsNorm2Chk.Checked = False
		Else
			SetGdsNorm2Chk.Checked = True
		End If
	End Sub
	Private Sub ftWriteSettingRtn()
		Dim iyRet3, iyRet1, iyRet2 As Integer
		iyRet3 = 0
		' The values written mirror what ftReadSettingRtn expects: 1 for name order or a checked
		' filter, 0 otherwise.
		If ChtOdr2Opt.Checked = True Then
			iyRet3 = 1
		End If
		GiUpdateEnvironment(GsUserID, "ChtPrisOrder", iyRet3, 1)
		If SetGdsNormChk.Checked = False Then
			iyRet1 = 0
		Else
			iyRet1 = 1
		End If
		If SetGdsNorm2Chk.Checked = False Then
			iyRet2 = 0
		Else
			iyRet2 = 1
		End If
		GiUpdateEnvironment(GsUserID, "ChtPrisDelt", iyRet1, 1)
		GiUpdateEnvironment(GsUserID, "ChtPrisDelt2", iyRet2, 1)
	End Sub
End Class
