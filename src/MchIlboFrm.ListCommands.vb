Imports bbpdaapi 
Imports System.Data.SqlServerCe

Partial Public Class MchIlboFrm
    Inherits System.Windows.Forms.Form

    Private Sub MchIlboFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)

        ChtTitleFme.Left = 0 '화면상단 
        ChtTitleFme.Top = 2

        ' GiRunMchIlbo stays 1 while the form is open and is reset to 0 in MchIlboFrm_Closed.
        GiRunMchIlbo = 1

        Call ftReadSettingRtn()

        fsSeltSQL = ""

        ' While foMaxRow is 0, every navigation handler below exits without touching the grid.
        foMaxRow = 0
        foMaxCol = 0

        If GoMchIlboNos = 0 Then
            fcSetPsnKey = 0
            foSetPsnNo = 0
            fcSetTrsKey = 0
            foSetTrsNo = 0
            ' The date is built as a "#year/month/day#" string and converted implicitly, so with
            ' GiMon = 3 the start becomes the 1st of month 3 of GiYear and the end becomes day
            ' GiDay of that month.
            DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & 1 & "#"
            DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"
        Else
            ChtPtsSel2Opt.Checked = True
            ChtTrsNoTxt.Text = GoMchIlboNos
            ftDisplayTrsName()
            ' The stored dates are read as 8-digit yyyyMMdd strings: characters 1–4 give the year,
            ' 5–6 the month and 7–8 the day.
            DateTimePicker1.Value = "#" & Mid(GsMchIlboStDate, 1, 4) & "/" & Mid(GsMchIlboStDate, 5, 2) & "/" & Mid(GsMchIlboStDate, 7, 2) & "#"
            DateTimePicker2.Value = "#" & Mid(GsMchIlboEdDate, 1, 4) & "/" & Mid(GsMchIlboEdDate, 5, 2) & "/" & Mid(GsMchIlboEdDate, 7, 2) & "#"
            ' The query runs immediately, so a form opened for a preset trs number already shows
            ' results.
            Call ftDisplayMchIlbo()
        End If

    End Sub

    Private Sub MchIlboFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' Settings are written before the running flag is cleared.
        Call ftWriteSettingRtn()

        GiRunMchIlbo = 0

    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Call ftDisplayMchIlbo()

    End Sub

    ''' <summary>
    ''' Snapshots the query inputs into the print fields, computes the balance carried into the
    ''' start date, then calls ftDisplayPsnCode. The snapshot is taken before ftDisplayPsnCode is
    ''' called.
    ''' </summary>
    Private Sub ftDisplayMchIlbo()

        Dim strSDate As String

        strSDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        ' This parse reads fixed positions 1-4, 6-7 and 9-10 of the date, formatted as yyyy-MM-dd.
        fiStYear = Val(GsMid(strSDate, 1, 4))
        fiStMon = Val(GsMid(strSDate, 6, 2))
        fiStDay = Val(GsMid(strSDate, 9, 2))

        strSDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(strSDate, 1, 4))
        fiEdMon = Val(GsMid(strSDate, 6, 2))
        fiEdDay = Val(GsMid(strSDate, 9, 2))

        ' fiPrtPts records which option was active: 1 for the person fields, 2 for the trs fields.
        ' The print header, the authority check and the log all branch on it.
        If ChtPtsSel1Opt.Checked = True Then
            fiPrtPts = 1
        Else
            fiPrtPts = 2
        End If

        foPrtPsnNo = Val(ChtPsnNoTxt.Text)
        fsPrtPsnName = Trim(ChtPsnNameTxt.Text)
        foPrtTrsNo = Val(ChtTrsNoTxt.Text)
        fsPrtTrsName = Trim(ChtTrsNameTxt.Text)

        ' These copies are what the print header and the log use, so changing the pickers after a
        ' query does not change a later printout.
        fiPrtStYear = fiStYear
        fiPrtStMon = fiStMon
        fiPrtStDay = fiStDay

        fiPrtEdYear = fiEdYear
        fiPrtEdMon = fiEdMon
        fiPrtEdDay = fiEdDay

        ' The Enter button stays disabled while the query runs, and GtDoEvents lets the wait
        ' cursor and the hidden frame repaint before the work starts.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False

        Call GtMouseWait(1)
        Call GtDoEvents()

        If ChtPtsSel1Opt.Checked = True Then
            ' The carried balance is looked up with the key fields fcSetPsnKey or fcSetTrsKey, not
            ' with the numbers typed in the text boxes, as of the start date packed by GsDate8.
            fcCarry = GcGetCarryPsnMast(2, fcSetPsnKey, GsDate8(fiStYear, fiStMon, fiStDay, 0, 0))
        Else
            fcCarry = GcGetCarryTrsMast(2, 0, fcSetTrsKey, GsDate8(fiStYear, fiStMon, fiStDay, 0, 0))
        End If
        ' fcPrtCarry feeds the opening-balance line of the printout and the log text.
        fcPrtCarry = fcCarry

        Call ftDisplayPsnCode()

        Call GtMouseWait(0)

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

    End Sub
    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub
    ''' <summary>
    ''' Fills the shared GsPrnConfig* globals that PrnConfigFrm reads, and shows the dialog only
    ''' when GiRunPrnConfig is 0. Printing proceeds only if GiPrnConfigFlg comes back as 1. If a
    ''' config dialog is already marked as running, the flag is forced to 0 and nothing prints. Only
    ''' the GiPrnConfigTitle = 0 layout prints anything.
    ''' </summary>
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click

        ChtPrintCmd.Enabled = False

        GsPrnConfigForm = "MchIlbo"
        GsPrnConfigTitle0 = "조회현황"
        GsPrnConfigTitle1 = ""
        GsPrnConfigTitle2 = ""
        GsPrnConfigTitle3 = ""
        GsPrnConfigTitle4 = ""
        GsPrnConfigTitle5 = ""

        GsPrnConfigStNo = ""
        GsPrnConfigEdNo = ""

        ' This option label pairs with the GiPrnConfigOpt1 check in ftLinePrint0List, which prints
        ' the bank account line only when that option is 0.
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

        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If

        ChtPrintCmd.Enabled = True

        If GiPrnConfigFlg = 1 Then
            ChtPrintCmd.Enabled = False

            Call GtMouseWait(1)
            Call GtDoEvents()

            If GiPrnConfigTitle = 0 Then
                Call ftLinePrint0List()
            End If

            Call GtMouseWait(0)
            ChtPrintCmd.Enabled = True

        End If

    End Sub
    ''' <summary>
    ''' Prints a header, every grid row that has a nonzero day and at least one nonzero amount, the
    ''' totals and the closing balance. It then waits for the printer and writes a log entry.
    ''' </summary>
    Private Sub ftLinePrint0List()
        Dim ii As Long
        Dim iPrnFlg0 As Integer

        ' An empty grid prints nothing and writes no log entry.
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub

        GiPwrkAutority = GiMenuAuthority("pda03002")
        ' Printing with a zero person or trs number (for the active option) is allowed only when
        ' GiMenuAuthority returns -1 for this menu.
        If (fiPrtPts = 1 And foPrtPsnNo = 0) Or (fiPrtPts = 2 And foPrtTrsNo = 0) Then
            If GiPwrkAutority <> -1 Then
                MsgBox("결재권한없음(출력불가)!")
                Exit Sub
            End If
        End If

        If GiPrtYes(0) <> 1 Then Exit Sub

        ' The printer is closed first if it is already open, so the density and line spacing
        ' settings take effect before Open(0).
        If BbPrt.IsOpened Then BbPrt.Close()

        BbPrt.SetDensity(BbPrt.Density.Density3)
        BbPrt.SetLineSpacing(24) ' 라인 간격 두배로!
        BbPrt.Open(0)

        ' Keeps the last two characters of "00" plus the number: 5 gives "05", and 123 gives "23".
        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)

        BbPrt.PrintText("    매출일별조회" & vbCrLf, 24)

        ' 빈줄 1개 넣기!
        BbPrt.PrintText(" " & vbCrLf, 0)

        If fiPrtPts = 1 Then
            BbPrt.PrintText("[매출자] " & GsRight(Space(6) & foPrtPsnNo, 6) & ":" & GsGetDbLeftHan(fsPrtPsnName, 24) & vbCrLf)
        Else
            BbPrt.PrintText("[매출처] " & GsRight(Space(6) & foPrtTrsNo, 6) & ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & vbCrLf)
        End If
        BbPrt.PrintText("[기  간] " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & "        " & vbCrLf)


        BbPrt.PrintText("========================================" & vbCrLf)
        BbPrt.PrintText("일자             매출금액       외상매출" & vbCrLf)
        BbPrt.PrintText("      할인       수금금액       현재잔액" & vbCrLf)
        BbPrt.PrintText("========================================" & vbCrLf)

        ' Each amount is right-aligned by prefixing spaces and keeping the rightmost width
        ' characters, so "1,500" in width 14 gets 9 leading spaces. A longer string loses its
        ' leading characters.
        BbPrt.PrintText("전잔액" & GsRight(Space(14) & GsCurToString140(fcPrtCarry, 0), 14) & vbCrLf, 8)
        BbPrt.PrintText("----------------------------------------" & vbCrLf)

        fcPrtTMech = 0 : fcPrtTDc = 0 : fcPrtTSugum = 0 : fcPrtTOisang = 0

        ' Grid columns 0–2 hold year, month and day, and columns 4–8 hold the amounts. Column 3 is
        ' not read.
        For ii = 0 To foMaxRow - 1

            fiPrtYear = Val(DataGrid1(ii, 0).ToString)
            fiPrtMon = Val(DataGrid1(ii, 1).ToString)
            fiPrtDay = Val(DataGrid1(ii, 2).ToString)

            fcPrtMech = GcStrToCurrency(DataGrid1(ii, 4).ToString)
            fcPrtDc = GcStrToCurrency(DataGrid1(ii, 5).ToString)
            fcPrtSugum = GcStrToCurrency(DataGrid1(ii, 6).ToString)
            fcPrtOisang = GcStrToCurrency(DataGrid1(ii, 7).ToString)
            ' fcPrtNow is overwritten on every row, even skipped ones, so after the loop it holds
            ' column 8 of the last grid row. That value is printed as the closing balance.
            fcPrtNow = GcStrToCurrency(DataGrid1(ii, 8).ToString)

            ' Rows with day 0, or with all four amounts zero, are neither printed nor added to the
            ' totals.
            If fiPrtDay <> 0 Then
                If fcPrtMech <> 0 Or fcPrtDc <> 0 Or fcPrtSugum <> 0 Or fcPrtOisang <> 0 Then

                    BbPrt.PrintText("" & GsDateFormat8(fiPrtYear, fiPrtMon, fiPrtDay, 0) & _
                               "  " & GsRight(Space(15) & GsCurToString140(fcPrtMech, 0), 15) & _
                               "" & GsRight(Space(15) & GsCurToString140(fcPrtOisang, 0), 15) & vbCrLf)
                    BbPrt.PrintText("" & GsRight(Space(10) & GsCurToString140(fcPrtDc, 0), 10) & _
                               GsRight(Space(15) & GsCurToString140(fcPrtSugum, 0), 15) & _
                               "" & GsRight(Space(15) & GsCurToString140(fcPrtNow, 0), 15) & vbCrLf)

                    fcPrtTMech = fcPrtTMech + fcPrtMech
                    fcPrtTDc = fcPrtTDc + fcPrtDc
                    fcPrtTSugum = fcPrtTSugum + fcPrtSugum
                    fcPrtTOisang = fcPrtTOisang + fcPrtOisang

                End If
            End If

        Next ii

        BbPrt.PrintText("----------------------------------------" & vbCrLf)
        BbPrt.PrintText("합    계  " & GsRight(Space(15) & GsCurToString140(fcPrtTMech, 0), 15) & _
                   "" & GsRight(Space(15) & GsCurToString140(fcPrtTOisang, 0), 15) & vbCrLf)
        ' The third column of the totals line repeats fcPrtNow instead of a sum.
        BbPrt.PrintText("" & GsRight(Space(10) & GsCurToString140(fcPrtTDc, 0), 10) & _
                   GsRight(Space(15) & GsCurToString140(fcPrtTSugum, 0), 15) & _
                   "" & GsRight(Space(15) & GsCurToString140(fcPrtNow, 0), 15) & vbCrLf)
        BbPrt.PrintText("----------------------------------------" & vbCrLf)
        BbPrt.PrintText("현잔액" & GsRight(Space(14) & GsCurToString140(fcPrtNow, 0), 14) & vbCrLf, 8)

        If GiPrnConfigOpt1 = 0 Then
            ' The bank line appears only in option 2 with a nonzero trs number.
            If fiPrtPts = 2 And foPrtTrsNo <> 0 Then
                ' 계좌번호!
                BbPrt.PrintText("----------------------------------------" & vbCrLf)
                BbPrt.PrintText("계좌번호: " & Trim(GsComBank & " " & GsComBankNo & " " & GsComBankPsn) & vbCrLf)
            End If
        End If

        BbPrt.PrintText("========================================" & vbCrLf)
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf)

        ' 빈줄 5개 넣기!
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)

        ' WaitUntilPrintEnd blocks until printing stops. The printer is closed before any message
        ' is shown. Results 0, 1 and 3 each show a message, and any other result shows none.
        iPrnFlg0 = BbPrt.WaitUntilPrintEnd()
        BbPrt.Close()

        If iPrnFlg0 = 0 Then
            MsgBox("* 출력완료 !")
        End If
        If iPrnFlg0 = 1 Then
            MsgBox("* 용지부족 !")
        End If
        If iPrnFlg0 = 3 Then
            MsgBox("* 과열대기 !")
        End If

        ' Log Writing...
        GsClgText = "매출일별조회" & vbCrLf
        ' The header line is cut to 30 display columns by GsGetDbLeftHan.
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
        If fiPrtPts = 1 Then
            GsClgText = GsClgText & "매 출 자: " & fsPrtPsnName & vbCrLf
        Else
            GsClgText = GsClgText & "매 출 처: " & fsPrtTrsName & vbCrLf
        End If
        GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & vbCrLf
        GsClgText = GsClgText & "이전잔액: " & GsCurToString140(fcPrtCarry, 0) & vbCrLf
        GsClgText = GsClgText & "매출금액: " & GsCurToString140(fcPrtTMech, 0) & vbCrLf
        GsClgText = GsClgText & "할    인: " & GsCurToString140(fcPrtTDc, 0) & vbCrLf
        GsClgText = GsClgText & "수금금액: " & GsCurToString140(fcPrtTSugum, 0) & vbCrLf
        GsClgText = GsClgText & "현재잔액: " & GsCurToString140(fcPrtNow, 0) & vbCrLf

        ' fiPrtYear, fiPrtMon and fiPrtDay now hold the date of the last grid row read by the
        ' loop, not the query range. Line breaks are turned into "<BR>" before the text is stored.
        Call GtChtLogsInsert(5, fiPrtYear, fiPrtMon, fiPrtDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click

        ' Closing raises MchIlboFrm_Closed, which saves the settings.
        Close()

    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        Call ftChtEnterRtn()
    End Sub
    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click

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
    Private Sub ftChtEnterRtn()

    End Sub

    ''' <summary>
    ''' Each navigation handler unselects the current row, moves to the target row in the same
    ''' column, selects it and calls ftGridSeltTitle.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim iRowNo As Long
        Dim iColNo As Long

        If foMaxRow = 0 Then Exit Sub

        iRowNo = DataGrid1.CurrentCell.RowNumber
        iColNo = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(iRowNo)

        iRowNo = 0
        DataGrid1.CurrentCell = New DataGridCell(iRowNo, iColNo)
        DataGrid1.Select(iRowNo)

        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim iRowNo As Long
        Dim iColNo As Long

        If foMaxRow = 0 Then Exit Sub

        iRowNo = DataGrid1.CurrentCell.RowNumber
        iColNo = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(iRowNo)

        ' The page step is 10 rows, clamped at the top: row 7 becomes -3 and then 0.
        iRowNo = iRowNo - 10
        If iRowNo < 0 Then iRowNo = 0
        DataGrid1.CurrentCell = New DataGridCell(iRowNo, iColNo)
        DataGrid1.Select(iRowNo)

        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim iRowNo As Long
        Dim iColNo As Long

        If foMaxRow = 0 Then Exit Sub

        iRowNo = DataGrid1.CurrentCell.RowNumber
        iColNo = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(iRowNo)

        iRowNo = iRowNo - 1
        If iRowNo < 0 Then iRowNo = 0
        DataGrid1.CurrentCell = New DataGridCell(iRowNo, iColNo)
        DataGrid1.Select(iRowNo)

        Call ftGridSeltTitle()

    End Sub
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim iRowNo As Long
        Dim iColNo As Long

        If foMaxRow = 0 Then Exit Sub

        iRowNo = DataGrid1.CurrentCell.RowNumber
        iColNo = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(iRowNo)

        ' Clamped at the last row: with foMaxRow = 5, row 4 becomes 5 and then back to 4.
        iRowNo = iRowNo + 1
        If iRowNo > foMaxRow - 1 Then iRowNo = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(iRowNo, iColNo)
        DataGrid1.Select(iRowNo)

        Call ftGridSeltTitle()
    End Sub

End Class
