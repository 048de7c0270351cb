' Runs a purchase-by-date inquiry form: the user picks a date range and either a purchaser or a
' supplier, the form looks up the opening balance and lists rows in DataGrid1, and the rows can be
' stepped through and printed on a line printer. Load reads saved settings and either seeds
' defaults or, when GoMipIlboNos is nonzero, fills in the supplier and dates from globals and runs
' the query at once. Closed writes the settings back. ftDisplayMipIlbo snapshots the criteria into
' the Prt fields that ftLinePrint0List reads, so a printout describes the last query run, not what
' the controls show at print time. Printing goes from ChtPrintCmd_Click through the PrnConfigFrm
' dialog to ftLinePrint0List, and foMaxRow bounds the print loop and every grid navigation
' handler.
Partial Public Class MipIlboFrm
    Inherits System.Windows.Forms.Form

    Private Sub MipIlboFrm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Call GtMouseWait(0)

        '//====================================
        ChtTitleFme.Left = 0
        ' GiRunMipIlbo is set to 1 while the form is open and reset to 0 in MipIlboFrm_Closed, so
        ' the flag marks the form as running for as long as it exists.
        ChtTitleFme.Top = 2

        GiRunMipIlbo = 1

        ' The settings are read here at load and written back by ftWriteSettingRtn when the form
        ' closes, so the two calls form a pair.
        Call ftReadSettingRtn()

        fsSeltSQL = ""

        ' With foMaxRow at 0, every Goto handler does nothing and the print loop runs zero times
        ' until a row count is stored.
        foMaxRow = 0
        foMaxCol = 0

        '//====================================

        If GoMipIlboNos = 0 Then

            '//====================================
            fcSetPsnKey = 0
            ' With no preset supplier number, both the purchaser and supplier selections start
            ' cleared, and the range defaults to the first day of the month in GiYear/GiMon
            ' through the day in GiDay.
            foSetPsnNo = 0

            fcSetTrsKey = 0
            foSetTrsNo = 0

            DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & 1 & "#"
            DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"

        Else

            '//====================================
            ChtPtsSel2Opt.Checked = True
            ' The preset number always selects the supplier option. ftDisplayTrsName is called
            ' next so the name box matches the number before the query runs.
            ChtTrsNoTxt.Text = GoMipIlboNos

            Call ftDisplayTrsName()

            ' GsMipIlboStDate and GsMipIlboEdDate are read as 8-character yyyyMMdd strings:
            ' characters 1-4 give the year, 5-6 the month and 7-8 the day.
            DateTimePicker1.Value = "#" & Mid(GsMipIlboStDate, 1, 4) & "/" & _
                     Mid(GsMipIlboStDate, 5, 2) & "/" & Mid(GsMipIlboStDate, 7, 2) & "#"

            DateTimePicker2.Value = "#" & Mid(GsMipIlboEdDate, 1, 4) & "/" & _
                     Mid(GsMipIlboEdDate, 5, 2) & "/" & Mid(GsMipIlboEdDate, 7, 2) & "#"

            ' The query runs right away, so the form opens already showing that supplier's rows.
            Call ftDisplayMipIlbo()

        End If

    End Sub

    Private Sub MipIlboFrm_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed

        Call ftWriteSettingRtn()

        GiRunMipIlbo = 0

    End Sub

    Private Sub ChtEnterCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtEnterCmd.Click

        Call ftDisplayMipIlbo()

    End Sub

    ''' <summary>
    ''' Builds the query from the two pickers and the selected option, keeps a print snapshot of it,
    ''' then fetches the opening balance and refreshes the display through ftDisplayPsnCode.
    ''' </summary>
    Private Sub ftDisplayMipIlbo()

        Dim s_date As String

        ' The date is formatted as yyyy-MM-dd, so fixed offsets 1-4, 6-2 and 9-2 hold.
        s_date = Format(DateTimePicker1.Value, "yyyy-MM-dd")

        fiStYear = Val(GsMid(s_date, 1, 4))
        fiStMon = Val(GsMid(s_date, 6, 2))
        fiStDay = Val(GsMid(s_date, 9, 2))

        s_date = Format(DateTimePicker2.Value, "yyyy-MM-dd")

        fiEdYear = Val(GsMid(s_date, 1, 4))
        fiEdMon = Val(GsMid(s_date, 6, 2))
        fiEdDay = Val(GsMid(s_date, 9, 2))

        ' Option 1 stands for the purchaser and any other state for the supplier. The same choice
        ' later decides which balance lookup runs and which header and log line ftLinePrint0List
        ' writes.
        If ChtPtsSel1Opt.Checked = True Then

            fiPrtPts = 1

        Else

            fiPrtPts = 2

        End If

        foPrtPsnNo = Val(ChtPsnNoTxt.Text)
        fsPrtPsnName = Trim(ChtPsnNameTxt.Text)

        foPrtTrsNo = Val(ChtTrsNoTxt.Text)
        fsPrtTrsName = Trim(ChtTrsNameTxt.Text)

        ' These copies are separate from fiSt/fiEd, so printing always uses the range of the last
        ' completed query.
        fiPrtStYear = fiStYear
        fiPrtStMon = fiStMon
        fiPrtStDay = fiStDay

        fiPrtEdYear = fiEdYear
        fiPrtEdMon = fiEdMon
        fiPrtEdDay = fiEdDay

        ChtSetsFme.Visible = False

        ' The Enter button stays disabled while the lookup runs, so a second click cannot start
        ' another one. It is re-enabled at the end of this method.
        ChtEnterCmd.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        If ChtPtsSel1Opt.Checked = True Then

            ' The balance lookup takes the start date packed by GsDate8, so the carried balance is
            ' as of the first day of the range. The purchaser lookup uses fcSetPsnKey and the
            ' supplier lookup uses fcSetTrsKey.
            fcCarry = GcGetCarryPsnMast(1, fcSetPsnKey, GsDate8(fiStYear, fiStMon, fiStDay, 0, 0))

        Else

            fcCarry = GcGetCarryTrsMast(1, 0, fcSetTrsKey, GsDate8(fiStYear, fiStMon, fiStDay, 0, 0))

        End If

        ' fcPrtCarry is the value later printed as the previous-balance line and logged as the
        ' earlier balance.
        fcPrtCarry = fcCarry

        Call ftDisplayPsnCode()

        Call GtMouseWait(0)
        ChtEnterCmd.Enabled = True


    End Sub

    Private Sub ChtEditCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtEditCmd.Click

        If ChtSetsFme.Visible = False Then

            ChtSetsFme.Visible = True
        Else

            ChtSetsFme.Visible = False
        End If


    End Sub

    Private Sub ChtSeltCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtSeltCmd.Click

    End Sub

    Private Sub ChtSetsCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub

    ''' <summary>
    ''' Clears the shared print-configuration globals, shows PrnConfigFrm modally, and starts the
    ''' line print only if the dialog leaves GiPrnConfigFlg at 1 and GiPrnConfigTitle at 0.
    ''' </summary>
    Private Sub ChtPrintCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtPrintCmd.Click

        ChtPrintCmd.Enabled = False

        GsPrnConfigForm = "MipIlbo"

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

        ' GiRunPrnConfig guards against opening the dialog while it is already marked as running.
        ' In that case GiPrnConfigFlg is forced to 0, so nothing prints.
        If GiRunPrnConfig = 0 Then

            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()

        Else

            GiPrnConfigFlg = 0

        End If

        ChtPrintCmd.Enabled = True

        If GiPrnConfigFlg = 1 Then

            ' The print button is disabled again for the duration of the print, so it cannot start
            ' a second job.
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

    Private Sub ftLinePrint0List()
        '===============================================================================
        '   Description : 접수
        '                 - 인쇄
        '                 - 1. 라인 printing
        '---------------------------------------------------------------------------------------------
        '   Parameter   :
        '===============================================================================
        Dim x As Long
        Dim i_ret As Integer

        ' Nothing prints or gets logged when the grid shows no rows. The loop below still counts
        ' rows with foMaxRow, not with VisibleRowCount.
        If DataGrid1.VisibleRowCount = 0 Then

            Exit Sub

        End If

        GiPwrkAutority = GiMenuAuthority("pda03001")

        ' A number of 0 for the selected side means an all-accounts listing. Only an authority
        ' value of -1 from GiMenuAuthority lets that print; any other value shows the no-authority
        ' message and stops.
        If (fiPrtPts = 1 And foPrtPsnNo = 0) Or (fiPrtPts = 2 And foPrtTrsNo = 0) Then

            If GiPwrkAutority <> -1 Then

                MsgBox("결재권한없음(출력불가)!")
                Exit Sub

            Else

                '//========================================================================================
                '// 2016년01월02일 시각 10시06분20초
                '// 거래처,매입자 코드 관리자 모드 : 접수,계산,조회 : 거래처,매입자 => ALL 처리요청에 의한 수정
                '//========================================================================================

            End If

        End If

        '--------------------------------------------------------------------------
        ' Description : 인쇄여부
        '--------------------------------------------------------------------------
        i_ret = GiPrtYes(0)

        ' The confirmation from GiPrtYes must return exactly 1 to go on. Any other result leaves
        ' the printer untouched.
        If i_ret <> 1 Then

            Exit Sub

        End If

        '--------------------------------------------------------------------------
        ' Description : Printer class open
        '--------------------------------------------------------------------------

        If BbPrt.IsOpened = True Then BbPrt.Close()

        ' Density and line spacing are set on a closed printer object, after any earlier session
        ' is closed and before Open, so each job starts with the same settings.
        BbPrt.SetDensity(3)            '//< 농도설정

        BbPrt.SetLineSpacing(24) 'set line spacing

        BbPrt.Open(0)
        '--------------------------------------------------------------------------
        ' Description : 데이터
        '--------------------------------------------------------------------------
        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)

        BbPrt.PrintText("    매입일별조회" + ControlChars.CrLf, 24)

        BbPrt.PrintText(" " + ControlChars.CrLf, 0)

        If fiPrtPts = 1 Then

            BbPrt.PrintText("[매입자] " + GsRight(Space(6) & foPrtPsnNo, 6) + ":" + GsGetDbLeftHan(fsPrtPsnName, 24) + ControlChars.CrLf, 0)

        Else

            BbPrt.PrintText("[매입처] " + GsRight(Space(6) & foPrtTrsNo, 6) + ":" + GsGetDbLeftHan(fsPrtTrsName, 24) + ControlChars.CrLf, 0)

        End If

        BbPrt.PrintText("[기  간] " + GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) + " ~ " + _
                        GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) + "        " + ControlChars.CrLf, 0)

        BbPrt.PrintText("========================================" + ControlChars.CrLf, 0)

        BbPrt.PrintText("일자             매입금액       외상매입" + ControlChars.CrLf, 0)

        BbPrt.PrintText("      할인       지급금액       현재잔액" + ControlChars.CrLf, 0)

        BbPrt.PrintText("========================================" + ControlChars.CrLf, 0)

        ' Each amount is right-aligned by prefixing spaces and keeping the rightmost characters.
        ' Here the width is 14, so "전잔액" plus 14 characters lines up under the 40-character rules.
        BbPrt.PrintText("전잔액" + GsRight(Space(14) & GsCurToString140(fcPrtCarry, 0), 14) + ControlChars.CrLf, 8)

        BbPrt.PrintText("----------------------------------------" + ControlChars.CrLf, 0)

        fcPrtTMech = 0
        fcPrtTDc = 0
        fcPrtTSugum = 0
        fcPrtTOisang = 0

        ' Grid columns used: 0-2 are year, month and day; 4 is purchase; 5 is discount; 6 is
        ' payment; 7 is credit purchase; 8 is running balance. fcPrtNow is assigned on every row,
        ' so after the loop it holds the last row's balance. The totals and the closing balance
        ' both print that value.
        For x = 0 To foMaxRow - 1

            fiPrtYear = Val(DataGrid1.Item(x, 0).ToString)
            fiPrtMon = Val(DataGrid1.Item(x, 1).ToString)
            fiPrtDay = Val(DataGrid1.Item(x, 2).ToString)

            fcPrtMech = GcStrToCurrency(DataGrid1.Item(x, 4).ToString)
            fcPrtDc = GcStrToCurrency(DataGrid1.Item(x, 5).ToString)
            fcPrtSugum = GcStrToCurrency(DataGrid1.Item(x, 6).ToString)
            fcPrtOisang = GcStrToCurrency(DataGrid1.Item(x, 7).ToString)
            fcPrtNow = GcStrToCurrency(DataGrid1.Item(x, 8).ToString)

            ' A row prints only if its day is nonzero and at least one of the four amounts is
            ' nonzero. For example, a row dated the 5th with all four amounts at 0 is skipped and
            ' adds nothing to the totals, but its balance still updates fcPrtNow.
            If (fiPrtDay <> 0 And (fcPrtMech <> 0 Or fcPrtDc <> 0 Or fcPrtSugum <> 0 Or fcPrtOisang <> 0)) Then

                BbPrt.PrintText("" + GsDateFormat8(fiPrtYear, fiPrtMon, fiPrtDay, 0) + _
                      "  " + GsRight(Space(15) & GsCurToString140(fcPrtMech, 0), 15) + "" + _
                      GsRight(Space(15) & GsCurToString140(fcPrtOisang, 0), 15) + ControlChars.CrLf, 0)


                ' The second line of each entry uses widths 10 + 15 + 15 = 40, matching the ruler
                ' lines. It lines up under the header's discount, payment and balance labels.
                BbPrt.PrintText("" + GsRight(Space(10) & GsCurToString140(fcPrtDc, 0), 10) + _
                        GsRight(Space(15) & GsCurToString140(fcPrtSugum, 0), 15) + "" + _
                        GsRight(Space(15) & GsCurToString140(fcPrtNow, 0), 15) + ControlChars.CrLf, 0)


                fcPrtTMech = fcPrtTMech + fcPrtMech
                fcPrtTDc = fcPrtTDc + fcPrtDc
                fcPrtTSugum = fcPrtTSugum + fcPrtSugum
                fcPrtTOisang = fcPrtTOisang + fcPrtOisang

            End If

        Next x

        BbPrt.PrintText("----------------------------------------" + ControlChars.CrLf, 0)

        BbPrt.PrintText("합    계  " + GsRight(Space(15) & GsCurToString140(fcPrtTMech, 0), 15) + _
                        "" + GsRight(Space(15) & GsCurToString140(fcPrtTOisang, 0), 15) + ControlChars.CrLf, 0)

        BbPrt.PrintText("" + GsRight(Space(10) & GsCurToString140(fcPrtTDc, 0), 10) + _
           GsRight(Space(15) & GsCurToString140(fcPrtTSugum, 0), 15) + "" + _
           GsRight(Space(15) & GsCurToString140(fcPrtNow, 0), 15) + ControlChars.CrLf, 0)

        BbPrt.PrintText("----------------------------------------" + ControlChars.CrLf, 0)

        BbPrt.PrintText("현잔액" + GsRight(Space(14) & GsCurToString140(fcPrtNow, 0), 14) + ControlChars.CrLf, 8)

        BbPrt.PrintText("========================================" + ControlChars.CrLf, 0)

        BbPrt.PrintText(" PdaNo:" + fsPrtPda + _
                        " Date:" + fsPrtDate + _
                        " Time:" + fsPrtTime + _
                        " " + ControlChars.CrLf, 0)

        BbPrt.PrintText(" " + ControlChars.CrLf, 0)

        BbPrt.PrintText(" " + ControlChars.CrLf, 0)

        BbPrt.PrintText(" " + ControlChars.CrLf, 0)

        BbPrt.PrintText(" " + ControlChars.CrLf, 0)

        BbPrt.PrintText(" " + ControlChars.CrLf, 0)

        ' The status from WaitUntilPrintEnd is read before Close. Code 0 shows print complete, 1
        ' out of paper and 3 overheat wait; any other value shows no message.
        i_ret = BbPrt.WaitUntilPrintEnd()
        BbPrt.Close()

        If i_ret = 0 Then

            MsgBox("* 출력완료 !")

        End If

        If i_ret = 1 Then

            MsgBox("* 용지부족 !")

        End If

        If i_ret = 3 Then

            MsgBox("* 과열대기 !")

        End If

        '//====================================
        GsClgText = "매입일별조회" + ControlChars.CrLf

        ' The log text is built with CrLf line breaks, which are turned into "<BR>" just before it
        ' is stored.
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & ControlChars.CrLf

        If fiPrtPts = 1 Then

            GsClgText = GsClgText & "매 입 자: " + fsPrtPsnName + ControlChars.CrLf

        Else

            GsClgText = GsClgText & "매 입 처: " + fsPrtTrsName + ControlChars.CrLf

        End If

        GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & _
                    GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & ControlChars.CrLf

        GsClgText = GsClgText & "이전잔액: " & GsCurToString140(fcPrtCarry, 0) & ControlChars.CrLf

        GsClgText = GsClgText & "매입금액: " & GsCurToString140(fcPrtTMech, 0) & ControlChars.CrLf

        GsClgText = GsClgText & "할    인: " & GsCurToString140(fcPrtTDc, 0) & ControlChars.CrLf

        GsClgText = GsClgText & "지급금액: " & GsCurToString140(fcPrtTSugum, 0) & ControlChars.CrLf

        GsClgText = GsClgText & "현재잔액: " & GsCurToString140(fcPrtNow, 0) & ControlChars.CrLf

        ' fiPrtYear, fiPrtMon and fiPrtDay are overwritten on every loop pass, so the log entry
        ' carries the date of the last grid row, not the query's start or end date.
        Call GtChtLogsInsert(05, fiPrtYear, fiPrtMon, fiPrtDay, 90, 0, 9000, _
                                                  Replace(GsClgText, ControlChars.CrLf, "<BR>"))

    End Sub

    Private Sub ChtExitCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtExitCmd.Click

        Me.Close()

    End Sub

    Private Sub ChtCloseCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtCloseCmd.Click

        ChtSetsFme.Visible = False

    End Sub

    Private Sub ChtViewCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtViewCmd.Click

        Call ftChtEnterRtn()

    End Sub

    Private Sub ChtView2Cmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtView2Cmd.Click

    End Sub

    Private Sub ChtTotCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtTotCmd.Click

        ' Toggles the totals frame. ChtTotCloseCmd_Click only hides it.
        If ChtTotFme.Visible = False Then

            ChtTotFme.Visible = True

        Else

            ChtTotFme.Visible = False

        End If


    End Sub

    Private Sub ChtTotCloseCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtTotCloseCmd.Click

        ChtTotFme.Visible = False

    End Sub

    Private Sub ftChtEnterRtn()



    End Sub

    ''' <summary>
    ''' Jumps to row 0 and keeps the current column. The old row is unselected first so only one row
    ''' stays highlighted, and ftGridSeltTitle refreshes the display for the new row.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoHomeCmd.Click

        Dim l_irow As Long, l_icol As Long

        If foMaxRow <> 0 Then

            l_irow = DataGrid1.CurrentCell.RowNumber
            l_icol = DataGrid1.CurrentCell.ColumnNumber

            DataGrid1.UnSelect(l_irow)

            l_irow = 0

            DataGrid1.CurrentCell = New DataGridCell(l_irow, l_icol)
            DataGrid1.Select(l_irow)

            Call ftGridSeltTitle()

        End If

    End Sub

    Private Sub GotoPgUpCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoPgUpCmd.Click

        Dim l_irow As Long, l_icol As Long

        If foMaxRow <> 0 Then

            l_irow = DataGrid1.CurrentCell.RowNumber
            l_icol = DataGrid1.CurrentCell.ColumnNumber

            DataGrid1.UnSelect(l_irow)
            ' Moves up ten rows and clamps at 0; for example, from row 4 the target -6 becomes row
            ' 0.
            l_irow = l_irow - 10

            If l_irow < 0 Then

                l_irow = 0

            End If

            DataGrid1.CurrentCell = New DataGridCell(l_irow, l_icol)
            DataGrid1.Select(l_irow)

            Call ftGridSeltTitle()

        End If

    End Sub

    Private Sub GotoUpCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoUpCmd.Click

        Dim l_irow As Long, l_icol As Long

        If foMaxRow <> 0 Then

            l_irow = DataGrid1.CurrentCell.RowNumber
            l_icol = DataGrid1.CurrentCell.ColumnNumber

            DataGrid1.UnSelect(l_irow)
            ' Moves up one row. From row 0 the target -1 is clamped back to 0, so the selection
            ' stays put.
            l_irow = l_irow - 1

            If l_irow < 0 Then

                l_irow = 0

            End If

            DataGrid1.CurrentCell = New DataGridCell(l_irow, l_icol)
            DataGrid1.Select(l_irow)

            Call ftGridSeltTitle()

        End If

    End Sub

    Private Sub GotoDownCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoDownCmd.Click

        Dim l_irow As Long, l_icol As Long

        If foMaxRow <> 0 Then

            l_irow = DataGrid1.CurrentCell.RowNumber
            l_icol = DataGrid1.CurrentCell.ColumnNumber

            DataGrid1.UnSelect(l_irow)
            l_irow = l_irow + 1

            ' foMaxRow - 1 is the last valid row. Moving down from it leaves the selection on that
            ' row.
            If l_irow > foMaxRow - 1 Then

                l_irow = foMaxRow - 1

            End If

            DataGrid1.CurrentCell = New DataGridCell(l_irow, l_icol)
            DataGrid1.Select(l_irow)

            Call ftGridSeltTitle()

        End If

    End Sub

    Private Sub GotoPgDnCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoPgDnCmd.Click

        Dim l_irow As Long, l_icol As Long

        If foMaxRow <> 0 Then

            l_irow = DataGrid1.CurrentCell.RowNumber
            l_icol = DataGrid1.CurrentCell.ColumnNumber

            DataGrid1.UnSelect(l_irow)
            ' Moves down ten rows and clamps at the last row; for example, with foMaxRow 25, row
            ' 20 would become 30 and is clamped to 24.
            l_irow = l_irow + 10

            If l_irow > foMaxRow - 1 Then

                l_irow = foMaxRow - 1

            End If

            DataGrid1.CurrentCell = New DataGridCell(l_irow, l_icol)
            DataGrid1.Select(l_irow)

            Call ftGridSeltTitle()

        End If

    End Sub

End Class
