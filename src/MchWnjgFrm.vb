''' <summary>
''' Shows one sales customer's ledger on a handheld form. The user picks a customer number and a
''' range, the form reads an opening balance, and it queries the MipChit table through SQL Server
''' CE. The grid then lists each purchase or sales chit with a running balance, plus one summary
''' row. ftDisplayMchWnjg drives each query: it snapshots the customer and range into the
''' fiPrt/fsPrt fields and fetches the carry-over into fcCarry, then ftDisplayTrsCode binds the grid
''' and ftDisplayNotDisp reformats cells and accumulates balances. The print button uses that
''' snapshot and the grid to print a ledger slip, a chit or a barcode, and the other handlers move
''' the grid cursor or open related forms for the selected row.
''' </summary>
Public Class MchWnjgFrm

#Region  "Windows 코드"
    ''' <summary>
    ''' A nonzero GoMchWnjgNos means a customer number and start and end values were handed over in
    ''' globals, read as eight-character strings at positions 1-4, 5-6 and 7-8, and the ledger is
    ''' queried at once. With zero, no customer is set and the range defaults to the first of the
    ''' current month through GiYear, GiMon and GiDay.
    ''' </summary>
    Private Sub MchWnjgFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)

        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2
        ' GiRunMchWnjg stays 1 while this form is open and is reset to 0 in the Closed handler.
        GiRunMchWnjg = 1

        ' Restores the saved order option before any query runs.
        Call ftReadSettingRtn()

		fsSeltSQL = ""               '-- 조회SQL문
        foMaxRow = 0                 '-- 조회건수
        foMaxCol = 0                 '-- 조회필드수

		If GoMchWnjgNos = 0 Then     '-- 넘어온 값이 없다!
			fcSetTrsKey = 0          '-- 거래처KEY설정
			foSetTrsNo = 0           '-- 거래처번호설정
			DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/1#"
			DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"

		Else
			ChtTrsNoTxt.Text = GoMchWnjgNos
			' Resolves the number to fcSetTrsKey and a name; if the number is unknown both are
			' cleared, and the query below then stops at its key check.
			Call ftDisplayTrsName()

			DateTimePicker1.Value = "#" & Mid(GsMchWnjgStDate, 1, 4) & "/" & Mid(GsMchWnjgStDate, 5, 2) & "/" & Mid(GsMchWnjgStDate, 7, 2) & "#"
			DateTimePicker2.Value = "#" & Mid(GsMchWnjgEdDate, 1, 4) & "/" & Mid(GsMchWnjgEdDate, 5, 2) & "/" & Mid(GsMchWnjgEdDate, 7, 2) & "#"

			Call ftDisplayMchWnjg()

		End If

    End Sub

    Private Sub MchWnjgFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Persists the order option chosen on this form for the current user.
        Call ftWriteSettingRtn()

        GiRunMchWnjg = 0

    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        Call ftDisplayMchWnjg()

    End Sub

    Private Sub ftDisplayMchWnjg()
        If fcSetTrsKey = 0 Then
            MsgBox("* [구분] 매출처를 선택하세요 !")
            Exit Sub
        End If

        Dim sYmdDate As String

        ' The date is formatted as yyyy-MM-dd. Fields are taken at positions 1-4, 6-7 and 9-10.
        sYmdDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(sYmdDate, 1, 4))
        fiStMon = Val(GsMid(sYmdDate, 6, 2))
        fiStDay = Val(GsMid(sYmdDate, 9, 2))
        sYmdDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(sYmdDate, 1, 4))
        fiEdMon = Val(GsMid(sYmdDate, 6, 2))
        fiEdDay = Val(GsMid(sYmdDate, 9, 2))

		' The fiPrt and fsPrt copies freeze what was queried, so a later print shows this customer
		' and range even if the text box or pickers change afterwards.
		foPrtTrsNo = Val(ChtTrsNoTxt.Text)               '-- 매출처번호
		fsPrtTrsName = Trim(ChtTrsNameTxt.Text)          '-- 매출처이름

		fiPrtStYear = fiStYear
		fiPrtStMon = fiStMon
		fiPrtStDay = fiStDay
		fiPrtEdYear = fiEdYear
		fiPrtEdMon = fiEdMon
		fiPrtEdDay = fiEdDay

        ' The settings frame is closed and the button disabled until the query completes;
        ' GtDoEvents lets the wait cursor appear before the blocking database work.
        ChtSetsFme.Visible = False : ChtEnterCmd.Enabled = False

        Call GtMouseWait(1) : Call GtDoEvents()

        ' The opening balance as of the start comes from GcGetCarryTrsMast. fcPrtCarry keeps this
        ' value because ftDisplayNotDisp later advances fcCarry row by row to the closing balance.
        fcCarry = GcGetCarryTrsMast(2, 1, fcSetTrsKey, GsDate8(fiStYear, fiStMon, fiStDay, 0, 0))
		fcPrtCarry = fcCarry

		Call ftDisplayTrsCode()                             '-- 조회

        Call GtMouseWait(0) : ChtEnterCmd.Enabled = True

    End Sub

    ''' <summary>
    ''' Toggles the settings frame; ChtCloseCmd and each query also hide it.
    ''' </summary>
    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        If ChtSetsFme.Visible = False Then
			ChtSetsFme.Visible = True
Else
			ChtSetsFme.Visible = False
End If

    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click

    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub

    ''' <summary>
    ''' Fills the shared print-configuration globals, shows PrnConfigFrm modally and acts only if it
    ''' reports GiPrnConfigFlg = 1. GiPrnConfigTitle follows the order of Title0 to Title2: 0 prints
    ''' the ledger list, 1 the selected chit, 2 the selected chit's barcode.
    ''' </summary>
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        ChtPrintCmd.Enabled = False

        GsPrnConfigForm = "MchWnjg"
        GsPrnConfigTitle0 = "조회현황"
        GsPrnConfigTitle1 = "거래명세"
        GsPrnConfigTitle2 = "바코드"
        GsPrnConfigTitle3 = ""
        GsPrnConfigTitle4 = ""
        GsPrnConfigTitle5 = ""
        GsPrnConfigStNo = ""
        GsPrnConfigEdNo = ""
        GsPrnConfigOpt10 = "계좌번호"
        GsPrnConfigOpt11 = ""
        GsPrnConfigOpt12 = ""
        GsPrnConfigOpt20 = ""
        GsPrnConfigOpt21 = ""
        GsPrnConfigOpt22 = ""
        GsPrnConfigOpt30 = ""
        GsPrnConfigOpt31 = ""
        GsPrnConfigOpt32 = ""

        GsPsnHelpStr = ""

        ' GiRunPrnConfig guards against opening the dialog twice; when it is already marked
        ' running, the flag is forced to 0 so nothing is printed.
        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If

        ChtPrintCmd.Enabled = True
        If GiPrnConfigFlg = 1 Then
            ' The button stays disabled and the wait cursor shown for the duration of the print.
            ChtPrintCmd.Enabled = False : Call GtMouseWait(1) : Call GtDoEvents()

            If GiPrnConfigTitle = 0 Then
                Call ftLinePrint0List()
            End If
            If GiPrnConfigTitle = 1 Then
                Call ftLinePrint1Chit()
            End If
            If GiPrnConfigTitle = 2 Then
                Call ftLinePrint2CBar()
            End If

            Call GtMouseWait(0) : ChtPrintCmd.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Prints the ledger on the receipt printer as 40-character lines, then writes a summary
    ''' through GtChtLogsInsert. It needs rows in the grid and GiPrtYes(0) = 1. It reads the grid
    ''' after ftDisplayNotDisp has rewritten it, so column 9 already holds running balances.
    ''' </summary>
    Private Sub ftLinePrint0List()
        Dim iPrtRtn As Integer
        Dim lRow As Long
        Dim sChtPda As String

        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If
        If GiPrtYes(0) <> 1 Then
            Exit Sub
        End If

        ' A printer left open from an earlier job is closed first, so density and line spacing are
        ' set before Open.
        If BbPrt.IsOpened = True Then
            BbPrt.Close()
        End If
        BbPrt.SetDensity(3)
        BbPrt.SetLineSpacing(24)
        BbPrt.Open(0)
        ' The device number is zero-padded to two digits: 7 becomes "007" and GsRight keeps "07".
        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)

        BbPrt.PrintText("     매출처원장" & vbCrLf, 24)
        BbPrt.PrintText(" " & vbCrLf)
        ' Each value is right-aligned by prefixing spaces and keeping the rightmost n characters,
        ' so GsRight(Space(6) & 1234, 6) gives "  1234".
        BbPrt.PrintText("[매출처] " & GsRight(Space(6) & foPrtTrsNo, 6) & ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & vbCrLf)
		BbPrt.PrintText("[기  간] " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & "        " & vbCrLf)
		BbPrt.PrintText("========================================" & vbCrLf)
		BbPrt.PrintText("일자     구분        매출금액   할인금액" & vbCrLf)
        BbPrt.PrintText("    전표         수금금액       현재잔액" & vbCrLf)
        BbPrt.PrintText("========================================" & vbCrLf)
		' fcPrtCarry is the opening balance saved before ftDisplayNotDisp changed fcCarry.
		BbPrt.PrintText("전잔액" & GsRight(Space(14) & GsCurToString140(fcPrtCarry, 0), 14) & vbCrLf, 8)
        BbPrt.PrintText("----------------------------------------" & vbCrLf)

        ' Totals are summed here from the printed rows rather than read from the summary row.
        fcPrtTMech = 0 : fcPrtTDc = 0 : fcPrtTSugum = 0

		' Row 0 is the summary row, because its zero year sorts ahead of dated rows. Its chit
		' number 0 makes the check below skip it, but its column 9 holds the opening balance, so
		' fcPrtNow still ends as the last row's balance.
		For lRow = 0 To foMaxRow - 1
            fiPrtYear = Val(DataGrid1.Item(lRow, 0).ToString)
            fiPrtMon = Val(DataGrid1.Item(lRow, 1).ToString)
            fiPrtDay = Val(DataGrid1.Item(lRow, 2).ToString)
            fsPrtIO = Trim(DataGrid1.Item(lRow, 3).ToString)
            foPrtChtNo = Val(DataGrid1.Item(lRow, 4).ToString)
            ' Column 28 is the one-character T field. Values 1 and 2 print as P and s after the 구분
            ' text; any other value prints a space.
            fiPrtChtPda = Val(DataGrid1.Item(lRow, 28).ToString)

			fcPrtMech = GcStrToCurrency(DataGrid1.Item(lRow, 5).ToString)      '-- 매출금액
			fcPrtDc = GcStrToCurrency(DataGrid1.Item(lRow, 6).ToString)        '-- 할인금액
			fcPrtSugum = GcStrToCurrency(DataGrid1.Item(lRow, 7).ToString)     '-- 수금금액
			' Column 9 is the running balance. After the loop fcPrtNow holds the last row's value,
			' which is printed as the closing balance; if only the summary row exists, that is the
			' opening balance.
			fcPrtNow = GcStrToCurrency(DataGrid1.Item(lRow, 9).ToString)       '-- 현재잔액
            sChtPda = " "
            If fiPrtChtPda = 1 Then
                sChtPda = "P"
            End If
            If fiPrtChtPda = 2 Then
                sChtPda = "s"
            End If

            ' Each chit takes two lines: date, 구분, marker, sales and discount on the first, and
            ' chit number, collected amount and balance on the second.
            If foPrtChtNo <> 0 Then
                BbPrt.PrintText("" & GsDateFormat8(fiPrtYear, fiPrtMon, fiPrtDay, 0) & " " & fsPrtIO & sChtPda & GsRight(Space(15) & GsCurToString140(fcPrtMech, 0), 15) & "" & GsRight(Space(11) & GsCurToString140(fcPrtDc, 0), 11) & vbCrLf)
                BbPrt.PrintText("  " & GsRight(Space(6) & foPrtChtNo, 6) & "  " & GsRight(Space(15) & GsCurToString140(fcPrtSugum, 0), 15) & "" & GsRight(Space(15) & GsCurToString140(fcPrtNow, 0), 15) & vbCrLf)

                fcPrtTMech = fcPrtTMech + fcPrtMech
                fcPrtTDc = fcPrtTDc + fcPrtDc
                fcPrtTSugum = fcPrtTSugum + fcPrtSugum
            End If

        Next

        BbPrt.PrintText("----------------------------------------" & vbCrLf)
        BbPrt.PrintText("합    계      " & GsRight(Space(15) & GsCurToString140(fcPrtTMech, 0), 15) & "" & GsRight(Space(11) & GsCurToString140(fcPrtTDc, 0), 11) & vbCrLf)
        ' fcPrtNow here is the closing balance left by the last row of the loop.
        BbPrt.PrintText("          " & GsRight(Space(15) & GsCurToString140(fcPrtTSugum, 0), 15) & "" & GsRight(Space(15) & GsCurToString140(fcPrtNow, 0), 15) & vbCrLf)
        BbPrt.PrintText("----------------------------------------" & vbCrLf)
		BbPrt.PrintText("현잔액" & GsRight(Space(14) & GsCurToString140(fcPrtNow, 0), 14) & vbCrLf, 8)

        If GiPrnConfigOpt1 = 0 Then
            BbPrt.PrintText("----------------------------------------" & vbCrLf)
            BbPrt.PrintText("계좌번호: " & Trim(GsComBank & " " & GsComBankNo & " " & GsComBankPsn) & vbCrLf)
        End If

        BbPrt.PrintText("========================================" & vbCrLf)
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf)
        BbPrt.PrintText(" " & vbCrLf)
        BbPrt.PrintText(" " & vbCrLf)
        BbPrt.PrintText(" " & vbCrLf)
        BbPrt.PrintText(" " & vbCrLf)
        BbPrt.PrintText(" " & vbCrLf)

        ' WaitUntilPrintEnd blocks until the job finishes; results 0, 1 and 3 produce a message
        ' and any other result is silent.
        iPrtRtn = BbPrt.WaitUntilPrintEnd
        BbPrt.Close()

        If iPrtRtn = 0 Then
            MsgBox("* 출력완료 !")
        End If
        If iPrtRtn = 1 Then
            MsgBox("* 용지부족 !")
        End If
        If iPrtRtn = 3 Then
            MsgBox("* 과열대기 !")
        End If

        ' The log text repeats the slip's header and totals, and line breaks become <BR> before
        ' storage. The year, month and day passed are those left by the last row read in the loop.
        GsClgText = "매출처원장" & vbCrLf
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan((GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]"), 30) & " ]]" & vbCrLf
		GsClgText = GsClgText & "매 출 처: " & fsPrtTrsName & vbCrLf
		GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & vbCrLf
		GsClgText = GsClgText & "이전잔액: " & GsCurToString140(fcPrtCarry, 0) & vbCrLf
		GsClgText = GsClgText & "매출금액: " & GsCurToString140(fcPrtTMech, 0) & vbCrLf
		GsClgText = GsClgText & "할    인: " & GsCurToString140(fcPrtTDc, 0) & vbCrLf
		GsClgText = GsClgText & "수금금액: " & GsCurToString140(fcPrtTSugum, 0) & vbCrLf
		GsClgText = GsClgText & "현재잔액: " & GsCurToString140(fcPrtNow, 0) & vbCrLf
		Call GtChtLogsInsert(5, fiPrtYear, fiPrtMon, fiPrtDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))

    End Sub

    ''' <summary>
    ''' Reprints the chit behind the selected grid row through GtPrintChitRtn, passing 1 for a 매입
    ''' row and 2 for a 매출 row, with the GsDate8 text of its date. The summary row has chit number 0
    ''' and is ignored, and nothing prints when GiPrtYes(0) is not 1.
    ''' </summary>
    Private Sub ftLinePrint1Chit()
        Dim iYear, iMon, iDay As Integer
        Dim oChitNo As Long
        Dim sChitIO As String

        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If
		iYear = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        iMon = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
        iDay = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
        sChitIO = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
        oChitNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)

        If oChitNo = 0 Then
            Exit Sub
        End If
        If GiPrtYes(0) <> 1 Then
            Exit Sub
        End If

        If sChitIO = "매입" Then
            Call GtPrintChitRtn(1, GsDate8(iYear, iMon, iDay, 0, 0), oChitNo)
        End If
		If sChitIO = "매출" Then
			Call GtPrintChitRtn(2, GsDate8(iYear, iMon, iDay, 0, 0), oChitNo)
		End If

    End Sub

	''' <summary>
	''' Uses the same row selection and checks as ftLinePrint1Chit, but sends the chit to
	''' GtPrintCBarRtn.
	''' </summary>
	Private Sub ftLinePrint2CBar()
		Dim iYear, iMon, iDay As Integer
		Dim oChitNo As Long
		Dim sChitIO As String

		If DataGrid1.VisibleRowCount = 0 Then
			Exit Sub
		End If
		iYear = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
		iMon = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
		iDay = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
		sChitIO = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
		oChitNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)

		If oChitNo = 0 Then
			Exit Sub
		End If
		If GiPrtYes(0) <> 1 Then
			Exit Sub
		End If

		If sChitIO = "매입" Then
			Call GtPrintCBarRtn(1, GsDate8(iYear, iMon, iDay, 0, 0), oChitNo)
		End If
		If sChitIO = "매출" Then
			Call GtPrintCBarRtn(2, GsDate8(iYear, iMon, iDay, 0, 0), oChitNo)
		End If

	End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click

        Me.Close()

    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    ''' <summary>
    ''' ChtViewCmd opens the ledger for the chosen customer number; ChtView2Cmd opens the chit
    ''' behind the selected row.
    ''' </summary>
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click

        Call ftChtEnterRtn(0)

    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click

        Call ftChtEnterRtn(1)

    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        If ChtTotFme.Visible = False Then
            ChtTotFme.Visible = True
        Else
            ChtTotFme.Visible = False
        End If

    End Sub

    Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click

        ChtTotFme.Visible = False

    End Sub

    ''' <summary>
    ''' With iSel 0 it passes foSetTrsNo in GcTrsCodeNos and calls mdiMain.GtRunTrsCode. Otherwise
    ''' it reads the current row and, for a 매입 or 매출 chit, stores the chit number and GsDate8 date
    ''' in the matching GoMip/GsMip or GoMch/GsMch globals before calling the matching mdiMain
    ''' runner. The summary row, with chit 0, does nothing.
    ''' </summary>
    Private Sub ftChtEnterRtn(ByVal iSel As Integer)

        If iSel = 0 Then                 '-- 거래처코드 원장 
            GcTrsCodeNos = foSetTrsNo
            mdiMain.GtRunTrsCode(0)
        Else
			If DataGrid1.VisibleRowCount = 0 Then
				Exit Sub
			End If
			Dim iYear, iMon, iDay As Integer
			Dim oChitNo As Long
			Dim sChitIO As String

			iYear = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            iMon = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            iDay = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
            sChitIO = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            oChitNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)
			If oChitNo = 0 Then
				Exit Sub
			End If
			If sChitIO = "매입" Then
				GoMipChitChtNo = oChitNo
				GsMipChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
				mdiMain.GtRunMipChit(0)
			End If
			If sChitIO = "매출" Then
				GoMchChitChtNo = oChitNo
				GsMchChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
				mdiMain.GtRunMchChit(0)
			End If

		End If

    End Sub

    ''' <summary>
    ''' The navigation buttons share one pattern: unselect the current row, compute a new index in
    ''' the same column, clamp it to 0..foMaxRow-1, select it and refresh the title strip. Each does
    ''' nothing when the query returned no rows.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim lRow As Long, lCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves up a page of 10 rows, so from row 4 the target -6 is clamped to 0.
    ''' </summary>
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim lRow As Long, lCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        lRow = lRow - 10
        If lRow < 0 Then
            lRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()

    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim lRow As Long, lCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        lRow = lRow - 1
        If lRow < 0 Then
            lRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()

    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim lRow As Long, lCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        lRow = lRow + 1
        If lRow > foMaxRow - 1 Then
            lRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves down 10 rows; with 25 rows and the cursor on row 20, the target 30 is clamped to 24.
    ''' </summary>
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim lRow As Long, lCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        lRow = lRow + 10
        If lRow > foMaxRow - 1 Then
            lRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()

    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim lRow As Long, lCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        lRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()

    End Sub

    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click

        Call ftTrsHelpRtn()

    End Sub

    ''' <summary>
    ''' Opens the customer search dialog with GiTrsHelpSel = 2 and empty search state. When it
    ''' returns GiTrsHelpFlg = 1, the chosen number in GcTrsHelpNos goes into the text box and is
    ''' resolved to key and name. The GiRunTrsHelp guard works like the one for the print dialog.
    ''' </summary>
    Private Sub ftTrsHelpRtn()
        GiTrsHelpSel = 2
        GiTrsHelpPsn = 0
        GcTrsHelpPsn = 0
        GsTrsHelpStr = ""

        If GiRunTrsHelp = 0 Then
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If

        If GiTrsHelpFlg = 1 Then
            ChtTrsNoTxt.Text = GcTrsHelpNos
            Call ftDisplayTrsName()
            ChtTrsNoTxt.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Converts the typed text with GoStrToInteger6 and looks up its key with GcTSnoToTSkey. A
    ''' nonzero key means the customer exists: the number is rewritten through GsCstr and the name
    ''' is taken from GsCdeName. A zero key clears the number, the key and both boxes, which blocks
    ''' querying until a valid customer is entered.
    ''' </summary>
    Private Sub ftDisplayTrsName()

        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)     '-- 문자열을 정수로변환(6)
        fcSetTrsKey = GcTSnoToTSkey(foSetTrsNo)

        If fcSetTrsKey <> 0 Then
            ChtTrsNoTxt.Text = GsCstr(foSetTrsNo, 1)
            ChtTrsNameTxt.Text = GsCdeName
        Else
            foSetTrsNo = 0 : fcSetTrsKey = 0
            ChtTrsNoTxt.Text = ""
            ChtTrsNameTxt.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Hands the current text to the on-screen keyboard in GsKeyBoardStr. A confirmed result passes
    ''' through GsGetStringTrim with 30, is resolved to a customer, and focus moves to ChtCloseCmd;
    ''' otherwise focus returns to the box.
    ''' </summary>
    Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click
        GsKeyBoardStr = Trim(ChtTrsNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayTrsName()
            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If

    End Sub

	''' <summary>
	''' fiSw = 0 marks that no key has been pressed since the box got focus.
	''' </summary>
	Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
		fiSw = 0
		ChtTrsNoTxt.BackColor = Color.Yellow
	End Sub

	''' <summary>
	''' The first digit, decimal point, plus or minus key after focus clears the box, so typing
	''' replaces the old number instead of appending; later keys edit normally. Escape, Enter and
	''' Down move focus to ChtCloseCmd, which raises LostFocus and the name lookup, and F1 opens the
	''' search dialog.
	''' </summary>
	Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
		If fiSw = 0 Then
			If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
				ChtTrsNoTxt.Text = ""
			End If
			fiSw = 1
		End If

		If e.KeyCode = Keys.Escape Then
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.Up Then
			ChtTrsNoTxt.Focus()
		End If
		If e.KeyCode = Keys.Enter Then
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.Down Then
			ChtCloseCmd.Focus()
		End If
		If e.KeyCode = Keys.F1 Then
			Call ftTrsHelpRtn()
		End If

	End Sub

    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ChtTrsNoTxt.BackColor = Color.White
        Call ftDisplayTrsName()

    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()

    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()

    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds a one-line summary of the current row for ChtTitleCmd: year-month-day, then 구분 and
    ''' chit number when present, then the sales amount, cut by GsGetDbLeftHan to 32. Val drops
    ''' leading zeros, so month 03 shows as 3, and the summary row reads like "0-0-0 合計 12,345"
    ''' because its chit 0 is left out.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim sMsg As String, sDbTrsName As String, lDbChtNo As Long

        sMsg = ""
        If foMaxRow > 0 Then
			sMsg = sMsg & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            sMsg = sMsg & "-"
			sMsg = sMsg & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            sMsg = sMsg & "-"
			sMsg = sMsg & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
            sMsg = sMsg & " "
            sDbTrsName = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            If sDbTrsName <> "" Then
                sMsg = sMsg & sDbTrsName
                sMsg = sMsg & " "
            End If
            lDbChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)
            If lDbChtNo <> 0 Then
                sMsg = sMsg & lDbChtNo
                sMsg = sMsg & " "
            End If
			sMsg = sMsg & GsCurToString140(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5).ToString), 0)
            sMsg = sMsg & " "
        End If

        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sMsg), 32)
    End Sub
#End Region

#Region "일반 프로시져"
    ''' <summary>
    ''' Builds one SQL Server CE query of 30 columns in two parts joined by UNION ALL: one row per
    ''' chit of the selected customer in range, then one aggregate row. The Korean aliases are the
    ''' grid column names, and their order fixes the column indexes used throughout the form, e.g. 5
    ''' sales, 7 collected, 9 balance, 28 T.
    ''' </summary>
    Private Sub ftDisplayTrsCode()
        Dim sStartDate As String, sEndDate As String, sSelt As String
        Dim oDataAdapter As SqlServerCe.SqlCeDataAdapter
        Dim GmcDataTable As DataTable
        Dim GbsGrid As BindingSource

        sStartDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        sEndDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)
        sSelt = " Select "
		sSelt = sSelt & " MctYear As 연도, "
		sSelt = sSelt & " MctMon As 월, "
		sSelt = sSelt & " MctDay As 일, "
		' MctIO 1 shows as 매입 and 2 as 매출. For 매입 rows every amount is negated, so a 매입 of 20,000
		' appears as -20,000 in 매출금액 and lowers the running balance.
		sSelt = sSelt & " Case When MctIO=1 Then '매입' Else '매출' End As 구분, "
		sSelt = sSelt & " MctChtNo As 전표, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctHab Else MctHab*(-1) End,0) As 매출금액, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctDc Else MctDc*(-1) End,0) As 할인, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctJikup Else MctJikup*(-1) End,0) As 수금금액, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctMiji Else MctMiji*(-1) End,0) As 외상매출, "
		' 현재잔액 and 과세매출 come back empty, and ftDisplayNotDisp fills them in.
		sSelt = sSelt & " '' As 현재잔액, "
		sSelt = sSelt & " PcdName As 매출자, "
		sSelt = sSelt & " EcdName As 창고, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctChaek Else MctChaek*(-1) End,0) As 차액, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctBanpum Else MctBanpum*(-1) End,0) As 교환, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctPason Else MctPason*(-1) End,0) As 반품, "
		sSelt = sSelt & " '' As 과세매출, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctGum Else MctGum*(-1) End,0) As 공급가, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctBuga Else MctBuga*(-1) End,0) As 세액, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctNtx Else MctNtx*(-1) End,0) As 면세매출, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctZtax Else MctZtax*(-1) End,0) As 영세매출, "
		' 실제매입/예상이익 take values only from 매입 rows and 실제매출/매출이익 only from 매출 rows; the other kind
		' contributes 0.
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=1 Then MctHab Else 0 End,0) As 실제매입, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=1 Then MctIik Else 0 End,0) As 예상이익, "
		sSelt = sSelt & " '' As 매익율i, "
		sSelt = sSelt & " '' As 이익율i, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctHab Else 0 End,0) As 실제매출, "
		sSelt = sSelt & " Convert(nVarChar(16),Case When MctIO=2 Then MctIik Else 0 End,0) As 매출이익, "
		sSelt = sSelt & " '' As 매익율o, "
		sSelt = sSelt & " '' As 이익율o, "
		sSelt = sSelt & " Convert(nChar(1),MctSss1,0) As T, "
        sSelt = sSelt & " '' As 기타 "

        sSelt = sSelt & " from  "
        ' Left joins keep chits that have no matching PsnCode or ExtCode entry; their names come
        ' back null and display as empty text through NullText.
        sSelt = sSelt & " (MipChit Left Outer Join PsnCode On MctPsnKey=PcdKey) "
        sSelt = sSelt & "       Left Outer Join ExtCode On (MctBankKey=EcdKey And EcdIO=107)"
        sSelt = sSelt & " Where "
        ' Only chits of this customer with MctIO 1 or 2 and MctSss10 = 0 are listed; the key is
        ' written into the text as a number.
        sSelt = sSelt & " MctTrsKey=" & fcSetTrsKey & "  "
        sSelt = sSelt & " And "
        sSelt = sSelt & " (MctIO=1 Or MctIO=2) And MctSss10=0  "
        sSelt = sSelt & " And "
        ' The range is checked twice, against the MctDate string and field by field on MctYear,
        ' MctMon and MctDay, with GsDate8 output read as four year digits followed by two month
        ' and two day digits. A row must pass both checks. MctDay>0 leaves the summary row as the
        ' only row with day 0.
        sSelt = sSelt & " MctDate BetWeen '" & sStartDate & "' And '" & sEndDate & "' "
		sSelt = sSelt & " And  ( ( MctYear>" & Val(Mid(sStartDate, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(sStartDate, 1, 4)) & " And MctMon>" & Val(Mid(sStartDate, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(sStartDate, 1, 4)) & " And MctMon=" & Val(Mid(sStartDate, 5, 2)) & " And MctDay>=" & Val(Mid(sStartDate, 7, 2)) & " ) ) "
		sSelt = sSelt & " And  ( ( MctYear<" & Val(Mid(sEndDate, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(sEndDate, 1, 4)) & " And MctMon<" & Val(Mid(sEndDate, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(sEndDate, 1, 4)) & " And MctMon=" & Val(Mid(sEndDate, 5, 2)) & " And MctDay<=" & Val(Mid(sEndDate, 7, 2)) & " ) ) "
        sSelt = sSelt & " And  MctDay>0 "

        sSelt = sSelt & " Union All "
		' The aggregate part sums the same signed expressions under an identical WHERE clause, so
		' a filter change must be made in both parts. Its year, month, day and chit are 0 and its
		' 구분 is 合計. With no matching chits the sums are null, but the row is still returned.
		sSelt = sSelt & " Select "
		sSelt = sSelt & " 0 As 연도, "
		sSelt = sSelt & " 0 As 월, "
		sSelt = sSelt & " 0 As 일, "
		sSelt = sSelt & " '合計' As 구분, "
		sSelt = sSelt & " 0 As 전표, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctHab Else MctHab*(-1) End),0) As 매출금액, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctDc Else MctDc*(-1) End),0) As 할인, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctJikup Else MctJikup*(-1) End),0) As 수금금액, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctMiji Else MctMiji*(-1) End),0) As 외상매출, "
		sSelt = sSelt & " '' As 현재잔액, "
		sSelt = sSelt & " '' As 매출자, "
		sSelt = sSelt & " '' As 창고, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctChaek Else MctChaek*(-1) End),0) As 차액, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctBanpum Else MctBanpum*(-1) End),0) As 교환, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctPason Else MctPason*(-1) End),0) As 반품, "
		sSelt = sSelt & " '' As 과세매출, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctGum Else MctGum*(-1) End),0) As 공급가, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctBuga Else MctBuga*(-1) End),0) As 세액, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctNtx Else MctNtx*(-1) End),0) As 면세매출, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctZtax Else MctZtax*(-1) End),0) As 영세매출, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctHab Else 0 End),0) As 실제매입, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctIik Else 0 End),0) As 예상이익, "
		sSelt = sSelt & " '' As 매익율i, "
		sSelt = sSelt & " '' As 이익율i, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctHab Else 0 End),0) As 실제매출, "
		sSelt = sSelt & " Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctIik Else 0 End),0) As 매출이익, "
		sSelt = sSelt & " '' As 매익율o, "
		sSelt = sSelt & " '' As 이익율o, "
		sSelt = sSelt & " '' As T, "
        sSelt = sSelt & " '' As 기타 "

        sSelt = sSelt & " from "
        sSelt = sSelt & " (MipChit Left Outer Join PsnCode On MctPsnKey=PcdKey) "
        sSelt = sSelt & "       Left Outer Join ExtCode On (MctBankKey=EcdKey And EcdIO=107)"
        sSelt = sSelt & " Where "
        sSelt = sSelt & " MctTrsKey=" & fcSetTrsKey & "  "
        sSelt = sSelt & " And "
        sSelt = sSelt & " (MctIO=1 Or MctIO=2) And MctSss10=0  "
        sSelt = sSelt & " And "
        sSelt = sSelt & " MctDate BetWeen '" & sStartDate & "' And '" & sEndDate & "' "
		sSelt = sSelt & " And  ( ( MctYear>" & Val(Mid(sStartDate, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(sStartDate, 1, 4)) & " And MctMon>" & Val(Mid(sStartDate, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(sStartDate, 1, 4)) & " And MctMon=" & Val(Mid(sStartDate, 5, 2)) & " And MctDay>=" & Val(Mid(sStartDate, 7, 2)) & " ) ) "
		sSelt = sSelt & " And  ( ( MctYear<" & Val(Mid(sEndDate, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(sEndDate, 1, 4)) & " And MctMon<" & Val(Mid(sEndDate, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(sEndDate, 1, 4)) & " And MctMon=" & Val(Mid(sEndDate, 5, 2)) & " And MctDay<=" & Val(Mid(sEndDate, 7, 2)) & " ) ) "
        sSelt = sSelt & " And  MctDay>0 "

        ' Sorting by date puts the summary row, with year 0, ahead of all dated rows;
        ' ftDisplayNotDisp and the print code treat row 0 as that row.
        sSelt = sSelt & " Order By 연도, 월, 일, 구분, 전표 "

        DataGrid1.Visible = False
		' The table name must match oTableStyle.MappingName in ftInitColsRtn, or the column styles are
		' not applied.
		oDataAdapter = New SqlServerCe.SqlCeDataAdapter(sSelt, GAdoCon)
		GmcDataTable = New DataTable("WelderixDataTable")
		GbsGrid = New BindingSource
		' On any fill error the row count becomes 0, so styling and reformatting are skipped. The
		' adapter and its command are disposed either way.
		Try
			oDataAdapter.Fill(GmcDataTable)
			GbsGrid.DataSource = GmcDataTable
			DataGrid1.DataSource = GbsGrid
			foMaxRow = GbsGrid.Count
		Catch ex As Exception
			foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
		Finally
			oDataAdapter.SelectCommand.Dispose()
			oDataAdapter.Dispose()
		End Try

		' Fixed at 30 to match the columns of the query and the entries in ftInitColsRtn's title
		' list.
		foMaxCol = 30

		If foMaxRow > 0 Then
			Call ftInitColsRtn(1)
			Call ftDisplayNotDisp()
		End If

        DataGrid1.Visible = True
        Call ftGotoDataGrid(0)

    End Sub

	''' <summary>
	''' Walks every grid row, rewrites numeric cells as formatted amount text with GsCurToString140,
	''' derives the rate, 과세매출 and balance columns, and fills the totals frame. Row 0, the summary
	''' row, supplies the period totals, and later rows carry the running balance forward in
	''' fcCarry.
	''' </summary>
	Private Sub ftDisplayNotDisp()
		Dim iRow As Long
		Dim sDbYear As String, sDbMon As String, sDbDay As String
		Dim sDbChitIO As String, sDbBanksNo As String
		Dim sDbMech As String, sDbDc As String, sDbSugum As String, sDbMiji As String, sDbNow As String
		Dim sDbPsnName As String, sDbExtName As String, sDbChaek As String, sDbBanpum As String, sDbPason As String
		Dim sDbRate As String, sDbGum As String, sDbBuga As String, sDbExgum As String, sDbZaxa As String
		Dim sDbExIcha As String, sDbExEiik As String, sDbExEayul As String, sDbExEiyul As String
		Dim sDbIcha As String, sDbEiik As String, sDbEayul As String, sDbEiyul As String
		Dim sDbT As String, sDbGita1 As String

		ChtTotTitle1Lbl.Text = "이전잔액"
		ChtTotTitle2Lbl.Text = "매출금액"
		ChtTotTitle3Lbl.Text = "할인"
		ChtTotTitle4Lbl.Text = "수금금액"
		ChtTotTitle5Lbl.Text = "외상매출"
		ChtTotTitle6Lbl.Text = "현재잔액"
		ChtTotTitle7Lbl.Text = ""
        ChtTotGum1Lbl.Text = GsCurToString140(fcCarry, 0)
		ChtTotGum2Lbl.Text = ""
		ChtTotGum3Lbl.Text = ""
		ChtTotGum4Lbl.Text = ""
		ChtTotGum5Lbl.Text = ""
		ChtTotGum6Lbl.Text = ""
		ChtTotGum7Lbl.Text = ""

		For iRow = 0 To foMaxRow - 1
			sDbYear = Trim(DataGrid1.Item(iRow, 0).ToString)
			sDbMon = Trim(DataGrid1.Item(iRow, 1).ToString)
			sDbDay = Trim(DataGrid1.Item(iRow, 2).ToString)
			sDbChitIO = Trim(DataGrid1.Item(iRow, 3).ToString)
			sDbBanksNo = Trim(DataGrid1.Item(iRow, 4).ToString)
            sDbMech = Trim(DataGrid1.Item(iRow, 5).ToString)
            ' Each value is saved before its cell is overwritten, and later steps reuse the saved
            ' raw query text through Val, not the formatted cell.
            DataGrid1.Item(iRow, 5) = GsCurToString140(Val(sDbMech), 0)
			sDbDc = Trim(DataGrid1.Item(iRow, 6).ToString)
            DataGrid1.Item(iRow, 6) = GsCurToString140(Val(sDbDc), 0)
			sDbSugum = Trim(DataGrid1.Item(iRow, 7).ToString)
            DataGrid1.Item(iRow, 7) = GsCurToString140(Val(sDbSugum), 0)
			sDbMiji = Trim(DataGrid1.Item(iRow, 8).ToString)
            DataGrid1.Item(iRow, 8) = GsCurToString140(Val(sDbMiji), 0)
			sDbNow = Trim(DataGrid1.Item(iRow, 9).ToString)
			sDbPsnName = Trim(DataGrid1.Item(iRow, 10).ToString)
			sDbExtName = Trim(DataGrid1.Item(iRow, 11).ToString)
			sDbChaek = Trim(DataGrid1.Item(iRow, 12).ToString)
            DataGrid1.Item(iRow, 12) = GsCurToString140(Val(sDbChaek), 0)
			sDbBanpum = Trim(DataGrid1.Item(iRow, 13).ToString)
            DataGrid1.Item(iRow, 13) = GsCurToString140(Val(sDbBanpum), 0)
            sDbPason = Trim(DataGrid1.Item(iRow, 14).ToString)
            DataGrid1.Item(iRow, 14) = GsCurToString140(Val(sDbPason), 0)
            sDbRate = Trim(DataGrid1.Item(iRow, 15).ToString)
			sDbGum = Trim(DataGrid1.Item(iRow, 16).ToString)
            DataGrid1.Item(iRow, 16) = GsCurToString140(Val(sDbGum), 0)
			sDbBuga = Trim(DataGrid1.Item(iRow, 17).ToString)
            DataGrid1.Item(iRow, 17) = GsCurToString140(Val(sDbBuga), 0)
            sDbExgum = Trim(DataGrid1.Item(iRow, 18).ToString)
            DataGrid1.Item(iRow, 18) = GsCurToString140(Val(sDbExgum), 0)
			sDbZaxa = Trim(DataGrid1.Item(iRow, 19).ToString)
            DataGrid1.Item(iRow, 19) = GsCurToString140(Val(sDbZaxa), 0)
			sDbExIcha = Trim(DataGrid1.Item(iRow, 20).ToString)
            DataGrid1.Item(iRow, 20) = GsCurToString140(Val(sDbExIcha), 0)
            sDbExEiik = Trim(DataGrid1.Item(iRow, 21).ToString)
            DataGrid1.Item(iRow, 21) = GsCurToString140(Val(sDbExEiik), 0)
            sDbExEayul = Trim(DataGrid1.Item(iRow, 22).ToString)
			' Rate columns 22-23 come from 예상이익 and 실제매입 through GcWiik1/GcWiik2, and columns
			' 26-27 from 매출이익 and 실제매출 through GcPiik1/GcPiik2, all formatted with
			' GsCurToString122.
			DataGrid1.Item(iRow, 22) = GsCurToString122(GcWiik1(Val(sDbExEiik), Val(sDbExIcha)), 0)
            sDbExEiyul = Trim(DataGrid1.Item(iRow, 23).ToString)
			DataGrid1.Item(iRow, 23) = GsCurToString122(GcWiik2(Val(sDbExEiik), Val(sDbExIcha)), 0)
			sDbIcha = Trim(DataGrid1.Item(iRow, 24).ToString)
			DataGrid1.Item(iRow, 24) = GsCurToString140(Val(sDbIcha), 0)
			sDbEiik = Trim(DataGrid1.Item(iRow, 25).ToString)
			DataGrid1.Item(iRow, 25) = GsCurToString140(Val(sDbEiik), 0)
			sDbEayul = Trim(DataGrid1.Item(iRow, 26).ToString)
			DataGrid1.Item(iRow, 26) = GsCurToString122(GcPiik1(Val(sDbEiik), Val(sDbIcha)), 0)
			sDbEiyul = Trim(DataGrid1.Item(iRow, 27).ToString)
			DataGrid1.Item(iRow, 27) = GsCurToString122(GcPiik2(Val(sDbEiik), Val(sDbIcha)), 0)
			sDbT = Trim(DataGrid1.Item(iRow, 28).ToString)
			sDbGita1 = Trim(DataGrid1.Item(iRow, 29).ToString)

            ' 과세매출 is 공급가 plus 세액, so 10,000 and 1,000 give 11,000.
            DataGrid1.Item(iRow, 15) = GsCurToString140(Val(sDbGum) + Val(sDbBuga), 0)

			' In the summary row the balance cell shows the opening balance, and its sums feed the
			' totals labels.
			If iRow = 0 Then
                DataGrid1.Item(iRow, 9) = GsCurToString140(fcCarry, 0)
				ChtTotGum2Lbl.Text = GsCurToString140(Val(sDbMech), 0)
				ChtTotGum3Lbl.Text = GsCurToString140(Val(sDbDc), 0)
				ChtTotGum4Lbl.Text = GsCurToString140(Val(sDbSugum), 0)
				ChtTotGum5Lbl.Text = GsCurToString140(Val(sDbMiji), 0)
			Else
				' A detail row advances the balance by sales minus discount minus collections.
				' From 100,000, a 매출 row of 50,000 with 2,000 discount and 30,000 collected gives
				' 118,000, and a 매입 row lowers the balance because its amounts are negative.
				' ChtTotGum6Lbl ends on the last detail row's balance and stays empty when there
				' are no detail rows.
				If Val(sDbDay) = 0 Then
                    DataGrid1.Item(iRow, 9) = ""
				Else
					fcCarry = fcCarry + Val(sDbMech) - Val(sDbDc) - Val(sDbSugum)
                    DataGrid1.Item(iRow, 9) = GsCurToString140(fcCarry, 0)
					ChtTotGum6Lbl.Text = GsCurToString140(fcCarry, 0)
				End If
			End If

		Next iRow

    End Sub

    ''' <summary>
    ''' Selects the given row in column 0, clamped to the last row; nothing happens when there are
    ''' no rows.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)

        If foMaxRow = 0 Then
            Exit Sub
        End If
		If oRow > foMaxRow - 1 Then                 '-- 선택한 Row가 현재 Display된 Rows보다 크다?
			oRow = foMaxRow - 1
		End If
		DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
		DataGrid1.Select(oRow)

    End Sub

    ''' <summary>
    ''' Reapplies column styles with iSel 0, which sets every column to width 30.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click

        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)

    End Sub

    ''' <summary>
    ''' Builds the grid's table style from sTitle, a list of "name[width]" entries that GiGetTxtData
    ''' splits into GsString(1..). For each of the first foMaxCol entries, the text before '['
    ''' becomes mapping name and header, and the number after it becomes the width. Each name must
    ''' equal its SQL alias for the style to bind to that column, so the list keeps the same order
    ''' and count as the query.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim sMsg As String, sTitle As String
        Dim iGets As Integer, iTitleWidth As Integer
        Dim oTableStyle As New DataGridTableStyle
        sTitle = "연도[30], 월[20], 일[20], 구분[30], 전표[40], 매출금액[70], 할인[], 수금금액[70], 외상매출[70], 현재잔액[70], 매출자[], 창고[], 차액[70], 교환[70], 반품[70], 과세매출[70], 공급가[70], 세액[70], 면세매출[70], 영세매출[70], 실제매입[70], 예상이익[70], 매익율i[], 이익율i[], 실제매출[70], 매출이익[70], 매익율o[], 이익율o[], T[30], 기타[] "

		oTableStyle.MappingName = "WelderixDataTable"
        iGets = GiGetTxtData(sTitle, ",")      '-- 헤드가공하기				

        oTableStyle.GridColumnStyles.Clear()
        Dim i As Integer
        Dim oColStyle As DataGridTextBoxColumn
        For i = 1 To foMaxCol
            oColStyle = New DataGridTextBoxColumn
			' "매출금액[70]" gives name 매출금액 and width 70; an empty bracket such as "할인[]" falls back
			' to 50 when it reads as 0.
			sMsg = GsLeft(GsString(i), InStr(GsString(i), "[", vbBinaryCompare) - 1)
			iTitleWidth = GiStrToInteger3(Mid(GsString(i), InStr(GsString(i), "[", vbBinaryCompare) + 1))
            If iTitleWidth = 0 Then
                iTitleWidth = 50
            End If
            oColStyle.MappingName = sMsg
            oColStyle.HeaderText = sMsg
            oColStyle.Width = iTitleWidth
            oColStyle.NullText = ""
            If iSel = 0 Then
                oColStyle.Width = 30
            End If
            oTableStyle.GridColumnStyles.Add(oColStyle)
        Next
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(oTableStyle)
        DataGrid1.Focus()

    End Sub

    Private Sub ftReadSettingRtn()
        Dim iSeting As Integer

		' Setting 1 selects ChtOdr2Opt and any other value ChtOdr1Opt; ftWriteSettingRtn stores
		' the same mapping on close.
		iSeting = GiGetEnvironment(GsUserID, "MchWnjgOrder", 1)
        If iSeting = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

    End Sub

    Private Sub ftWriteSettingRtn()
        Dim iSeting As Integer

        iSeting = 0
        If ChtOdr2Opt.Checked Then
            iSeting = 1
        End If
		Call GiUpdateEnvironment(GsUserID, "MchWnjgOrder", iSeting, 1)

    End Sub
#End Region

#Region  "프로젝트 변수 선언"
    ''' <summary>
    ''' Set to 0 on focus and to 1 after the first key, so only the first key can clear ChtTrsNoTxt.
    ''' </summary>
    Private fiSw As Integer

    Private fsSeltSQL As String
    ''' <summary>
    ''' foMaxRow is the bound row count including the summary row, and 0 after an error; every row
    ''' loop and navigation clamp uses it. foMaxCol is 30 once a query has run.
    ''' </summary>
    Private foMaxRow As Long, foMaxCol As Long


    Private fiStYear, fiStMon, fiStDay As Integer
    Private fiEdYear, fiEdMon, fiEdDay As Integer

    ''' <summary>
    ''' Key of the selected customer; 0 means none or unknown and blocks querying.
    ''' </summary>
    Private fcSetTrsKey As Decimal
    Private foSetTrsNo As Long

    ''' <summary>
    ''' Holds the opening balance after each query, then ftDisplayNotDisp advances it to the closing
    ''' balance.
    ''' </summary>
    Private fcCarry As Decimal

    ''' <summary>
    ''' Receipt printer used only by ftLinePrint0List, which opens and closes it within each print.
    ''' </summary>
    Private BbPrt As New Bluebird.BIP.Printer.Printer
    ''' <summary>
    ''' Snapshot of the last query's customer, range and opening balance, used by the printed slip
    ''' and the log.
    ''' </summary>
    Private foPrtTrsNo As Long, fsPrtTrsName As String
    Private fiPrtStYear, fiPrtStMon, fiPrtStDay As Integer
    Private fiPrtEdYear, fiPrtEdMon, fiPrtEdDay As Integer
    Private fcPrtCarry As Decimal

    ''' <summary>
    ''' Per-row scratch values and running totals for ftLinePrint0List; after its loop the date
    ''' fields hold the last row's date.
    ''' </summary>
    Private fiPrtYear, fiPrtMon, fiPrtDay As Integer
    Private fsPrtIO As String, foPrtChtNo As Long, fiPrtChtPda As Integer
    Private fcPrtMech, fcPrtDc, fcPrtSugum, fcPrtNow, fcPrtTMech, fcPrtTDc, fcPrtTSugum As Decimal
    ''' <summary>
    ''' Device number and print time stamp for the slip footer.
    ''' </summary>
    Private fsPrtPda, fsPrtDate, fsPrtTime As String

#End Region

End Class
