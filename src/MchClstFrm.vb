Public Class MchClstFrm
    ''' <summary>
    ''' Reset to 0 on each GotFocus of either number box; the first KeyDown afterwards sets it to 1,
    ''' so only that first key can clear the box.
    ''' </summary>
    Private fiSw As Integer                     'Text Get/Lost 용 Switch

    Private fsSeltSQL As String
    ''' <summary>
    ''' Set from the bound row count after each query; while it is 0 every navigation button does
    ''' nothing, and the list print loops over rows 0 to foMaxRow-1.
    ''' </summary>
    Private foMaxRow As Long                    '총건수 (1~)
    ''' <summary>
    ''' Set to 27 by ftDisplayPsnCode, matching the 27 aliased columns of the query and the 27
    ''' entries of the column spec in ftInitColsRtn.
    ''' </summary>
    Private foMaxCol As Long                    '총건수 (0~, 마지막건수=foMaxCol-1)

    ''' <summary>
    ''' 0 when ChtJmn1Opt is checked, otherwise 1; it is compared with MctSss10 in both halves of
    ''' the query and chooses the printed title.
    ''' </summary>
    Private fiSetJumun As Integer
    ''' <summary>
    ''' Key found for the typed person number, or 0 when the lookup fails; a nonzero key adds a
    ''' MctPsnKey filter, so the filter follows the last validated entry rather than the raw box
    ''' text.
    ''' </summary>
    Private fcSetPsnKey As Decimal
    Private foSetPsnNo As Long
    ''' <summary>
    ''' Customer key from the last validation; a nonzero value adds a MctTrsKey filter to both
    ''' halves of the query.
    ''' </summary>
    Private fcSetTrsKey As Decimal
    Private foSetTrsNo As Long
    Private fiStYear As Integer         '시작일
    Private fiStMon As Integer
    Private fiStDay As Integer
    Private fiEdYear As Integer         '종료일
    Private fiEdMon As Integer
    Private fiEdDay As Integer


    ''' <summary>
    ''' One printer object, reused by ftLinePrint0List, which closes it if it is still open before
    ''' reconfiguring and reopening it.
    ''' </summary>
    Private BbPrt As New Bluebird.BIP.Printer.Printer

    ''' <summary>
    ''' Copies of the search inputs taken when the search runs, so the printed header and log show
    ''' the last search even if the boxes were edited afterwards.
    ''' </summary>
    Private foPrtPsnNo As Long
    Private fsPrtPsnName As String
    Private foPrtTrsNo As Long
    Private fsPrtTrsName As String

    Private fiPrtStYear As Integer                  '조회시작일
    Private fiPrtStMon As Integer
    Private fiPrtStDay As Integer
    Private fiPrtEdYear As Integer                  '조회종료일
    Private fiPrtEdMon As Integer
    Private fiPrtEdDay As Integer

    ''' <summary>
    ''' Per-row scratch values filled by the print loop; after the loop, fiPrtYear/Mon/Day hold the
    ''' date of the last row read.
    ''' </summary>
    Private fiPrtYear As Integer                'Grid상의 전표년월일
    Private fiPrtMon As Integer
    Private fiPrtDay As Integer
    Private foPrtChtNo As Long                  'Grid상의 전표번호
    Private fsPrtIO As String
    Private fiPrtChtPda As Integer
    Private fsPrtChtPsnName As String           'Grid상의 사원명
    Private fsPrtChtTrsName As String           'Grid상의 거래처명
    Private fcPrtMech As Decimal                'Grid상의 매출금액
    Private fcPrtDc As Decimal                  'Grid상의 할인
    Private fcPrtSugum As Decimal               'Grid상의 수금금액
    ''' <summary>
    ''' Running totals reset at the start of each list print and built only from rows with a nonzero
    ''' slip number, so the query's summed row is not counted twice.
    ''' </summary>
    Private fcPrtTMech As Decimal               '합계-매출금액
    Private fcPrtTDc As Decimal                 '합계-할인
    Private fcPrtTSugum As Decimal              '합계-수금금액

    Private fsPrtPda As String
    Private fsPrtDate As String
    Private fsPrtTime As String

    ''' <summary>
    ''' Runs on each opening: marks the screen as running in GiRunMchClst, restores the sort option,
    ''' clears the query state and starts both pickers on the global GiYear/GiMon/GiDay date, so the
    ''' default range is a single day.
    ''' </summary>
    Private Sub MchClstFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)                              'Mouse Wait

        ChtTitleFme.Left = 0                        'Title Form 모양,크기,위치 결정
        ChtTitleFme.Top = 2

        'Long회선 상의 변수초기화
        GiRunMchClst = 1                            'Connection 여부

        ftReadSettingRtn()                          '초기환경변수 읽기

        fsSeltSQL = ""
        foMaxRow = 0                                '총 건수 Zero
        foMaxCol = 0                                '총 항목수 Zero

        ' Zero keys mean no person or customer filter until a number is validated.
        fcSetPsnKey = 0                                '사원.거래처.매입매출환경변수Default
        foSetPsnNo = 0
        fcSetTrsKey = 0
        foSetTrsNo = 0

        DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"         '조회범위시작및종료일자설정
        DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"         '조회범위시작및종료일자설정
    End Sub

    ''' <summary>
    ''' Saves the sort option and clears the running flag that Load set.
    ''' </summary>
    Private Sub MchClstFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ftWriteSettingRtn()                         '초기환경변수 기록

        'For Long 룬 상의 변수 초기화
        GiRunMchClst = 0

    End Sub

    ''' <summary>
    ''' Search button: snapshots the range, slip kind, person and customer for both querying and
    ''' printing, then runs the query with the settings frame hidden and the button disabled so it
    ''' cannot be pressed again mid-query.
    ''' </summary>
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim p1 As String

        ' The date is formatted as yyyy-MM-dd and cut at positions 1-4, 6-7 and 9-10.
        p1 = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(p1, 1, 4))
        fiStMon = Val(GsMid(p1, 6, 2))
        fiStDay = Val(GsMid(p1, 9, 2))

        p1 = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(p1, 1, 4))
        fiEdMon = Val(GsMid(p1, 6, 2))
        fiEdDay = Val(GsMid(p1, 9, 2))

        If ChtJmn1Opt.Checked = True Then
            fiSetJumun = 0
        Else
            fiSetJumun = 1
        End If

        ' Val of the box text, which ftDisplayPsnName leaves either as a validated number or
        ' empty, so 0 means no person and the printed header line for it is skipped.
        foPrtPsnNo = Val(ChtPsnNoTxt.Text)
        fsPrtPsnName = Trim(ChtPsnNameTxt.Text)
        foPrtTrsNo = Val(ChtTrsNoTxt.Text)
        fsPrtTrsName = Trim(ChtTrsNameTxt.Text)

        fiPrtStYear = fiStYear                      '조회시작일
        fiPrtStMon = fiStMon
        fiPrtStDay = fiStDay
        fiPrtEdYear = fiEdYear                      '조회종료일
        fiPrtEdMon = fiEdMon
        fiPrtEdDay = fiEdDay

        ' GtDoEvents after the cursor change lets the hidden frame and wait cursor repaint before
        ' the blocking query runs.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False
        GtMouseWait(1)                              'Mouse Wait
        GtDoEvents()

        ftDisplayPsnCode()

        GtMouseWait(0)                              'Mouse Wait
        ChtEnterCmd.Enabled = True

    End Sub

    ''' <summary>
    ''' Toggles the settings frame; the search and close buttons only ever hide it.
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
    ''' Fills the GsPrnConfig* globals that PrnConfigFrm reads, with three layout titles and empty
    ''' options, shows it modally, and prints only when GiPrnConfigFlg comes back 1; titles 0, 1 and
    ''' 2 run ftLinePrint0List, ftLinePrint1Chit and ftLinePrint2CBar.
    ''' </summary>
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        ChtPrintCmd.Enabled = False

        GsPrnConfigForm = "MchClst"                    '출력양식 Form이름
        GsPrnConfigTitle0 = "조회현황"                  '출력양식 종류0
        GsPrnConfigTitle1 = "거래명세"                  '출력양식 종류1
        GsPrnConfigTitle2 = "바코드"                    '출력양식 종류2
        GsPrnConfigTitle3 = ""                          '출력양식 종류3
        GsPrnConfigTitle4 = ""                          '출력양식 종류4
        GsPrnConfigTitle5 = ""                          '출력양식 종류5
        GsPrnConfigStNo = ""
        GsPrnConfigEdNo = ""
        GsPrnConfigOpt10 = ""                           '출력양식 종류0-옵션1
        GsPrnConfigOpt11 = ""                           '출력양식 종류0-옵션2
        GsPrnConfigOpt12 = ""                           '출력양식 종류0-옵션3
        GsPrnConfigOpt20 = ""                           '출력양식 종류0-옵션1
        GsPrnConfigOpt21 = ""                           '출력양식 종류0-옵션2
        GsPrnConfigOpt22 = ""                           '출력양식 종류0-옵션3
        GsPrnConfigOpt30 = ""                           '출력양식 종류0-옵션1
        GsPrnConfigOpt31 = ""                           '출력양식 종류0-옵션2
        GsPrnConfigOpt32 = ""                           '출력양식 종류0-옵션3
        GsPsnHelpStr = ""

        ' If GiRunPrnConfig is already 1 the dialog is not shown again and the flag is forced to
        ' 0, so no printing happens.
        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If

        ChtPrintCmd.Enabled = True

        ' The print button stays disabled while output runs; a title value other than 0, 1 or 2
        ' prints nothing.
        If GiPrnConfigFlg = 1 Then                      'PrnConfigFrm 에서 OK 눌렀을 경우
            ChtPrintCmd.Enabled = False

            GtMouseWait(1)                              'Mouse Wait
            GtDoEvents()                                'Event

            If GiPrnConfigTitle = 0 Then                '조회현황 출력루틴
                ftLinePrint0List()
            End If

            If GiPrnConfigTitle = 1 Then                '거래명세 출력루틴
                ftLinePrint1Chit()
            End If

            If GiPrnConfigTitle = 2 Then                '바코드 출력루틴
                ftLinePrint2CBar()
            End If

            GtMouseWait(0)                              'Mouse Wait

            ChtPrintCmd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Prints the whole result list as a 40-column report: a header with title, optional person and
    ''' customer lines and the date range, two lines per slip, a totals block and a footer, then
    ''' waits for the job to finish and writes a log entry.
    ''' </summary>
    Private Sub ftLinePrint0List()
        Dim iI As Integer
        Dim sChar As String

        ' Nothing is printed when the grid shows no rows or when GiPrtYes(0) is not 1.
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub                '거래내역 없음
        If GiPrtYes(0) <> 1 Then Exit Sub

        ' Any session left open is closed so that density and line spacing are set before the port
        ' is opened again.
        If BbPrt.IsOpened Then BbPrt.Close()
        BbPrt.SetDensity(3)
        BbPrt.SetLineSpacing(24)

        BbPrt.Open(0)

        ' With GiDB_PdaNo of 7 the padded string is 007 and the right two characters give 07.
        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)    ' 'PDA번호-Right2
        fsPrtDate = GsNowDate8(1)                  ' '출력일자
        fsPrtTime = GsNowTime6(1)                  ' '출력시간

        If fiSetJumun = 0 Then
            BbPrt.PrintText("    매출전표조회" & vbCrLf, 24)
        Else
            BbPrt.PrintText("    주문전표조회" & vbCrLf, 24)
        End If
        BbPrt.PrintText(" " & vbCrLf, 0)

        ' Each line is printed only for a nonzero number; the number is space-padded to 6 and the
        ' name cut to 24 by GsGetDbLeftHan.
        If foPrtPsnNo <> 0 Then BbPrt.PrintText("[매출자] " & GsRight(Space(6) & foPrtPsnNo, 6) & ":" & GsGetDbLeftHan(fsPrtPsnName, 24) & vbCrLf, 0)
        If foPrtTrsNo <> 0 Then BbPrt.PrintText("[매출처] " & GsRight(Space(6) & foPrtTrsNo, 6) & ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & vbCrLf, 0)
        BbPrt.PrintText("[기  간] " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & "        " & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText("일자       전표  매출자   매출처        " & vbCrLf, 0)
        BbPrt.PrintText("       매출금액       할인      수금금액" & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)

        fcPrtTMech = 0                              '합계-매출금액
        fcPrtTDc = 0                                '합계-할인
        fcPrtTSugum = 0                             '합계-수금금액

        ' The rows include the summed row, whose slip number is 0, so the nonzero check below
        ' skips it.
        For iI = 0 To foMaxRow - 1
            fiPrtYear = Val(DataGrid1.Item(iI, 0).ToString())
            fiPrtMon = Val(DataGrid1.Item(iI, 1).ToString())
            fiPrtDay = Val(DataGrid1.Item(iI, 2).ToString())
            fsPrtIO = Trim(DataGrid1.Item(iI, 3).ToString())
            foPrtChtNo = Val(DataGrid1.Item(iI, 4).ToString())
            ' Column 24 is the one-character T alias from MctSss1; 1 prints P and 2 prints s after
            ' the slip number, and any other value prints a space.
            fiPrtChtPda = Val(DataGrid1.Item(iI, 24).ToString())
            fsPrtChtPsnName = Trim(DataGrid1.Item(iI, 5).ToString())        '매출명세읽기
            fsPrtChtTrsName = Trim(DataGrid1.Item(iI, 6).ToString())
            fcPrtMech = GcStrToCurrency(DataGrid1.Item(iI, 7).ToString())
            fcPrtDc = GcStrToCurrency(DataGrid1.Item(iI, 8).ToString())
            fcPrtSugum = GcStrToCurrency(DataGrid1.Item(iI, 9).ToString())

            Select Case fiPrtChtPda
                Case 1
                    sChar = "P"
                Case 2
                    sChar = "s"
                Case Else
                    sChar = " "
            End Select

            '매출명세출력
            If foPrtChtNo <> 0 Then
                ' First line per slip: date, slip number padded to 6, the mark, person name to 8
                ' and customer name to 14 characters.
                BbPrt.PrintText("" & GsDateFormat8(fiPrtYear, fiPrtMon, fiPrtDay, 0) & " " & GsRight(Space(6) & foPrtChtNo, 6) & sChar & " " & GsGetDbLeftHanSpace(fsPrtChtPsnName, 8) & " " & GsGetDbLeftHanSpace(fsPrtChtTrsName, 14) & vbCrLf, 0)
                ' Amount fields of 15, 11 and 14 characters add up to 40, the width of the rule
                ' lines.
                BbPrt.PrintText(GsRight(Space(15) & GsCurToString140(fcPrtMech, 0), 15) & GsRight(Space(11) & GsCurToString140(fcPrtDc, 0), 11) & GsRight(Space(14) & GsCurToString140(fcPrtSugum, 0), 14) & vbCrLf, 0)

                fcPrtTMech = fcPrtTMech + fcPrtMech                    '합계-매출금액
                fcPrtTDc = fcPrtTDc + fcPrtDc                        '합계-할인
                fcPrtTSugum = fcPrtTSugum + fcPrtSugum                    '합계-수금금액
            End If
        Next

        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)
        BbPrt.PrintText("합    계                                " & vbCrLf, 0)
        ' The totals line uses the same 15/11/14 layout as each slip's amount line.
        BbPrt.PrintText(GsRight(Space(15) & GsCurToString140(fcPrtTMech, 0), 15) & GsRight(Space(11) & GsCurToString140(fcPrtTDc, 0), 11) & GsRight(Space(14) & GsCurToString140(fcPrtTSugum, 0), 14) & vbCrLf, 0)

        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        ' The status from WaitUntilPrintEnd replaces the loop counter; 0, 1 and 3 each show a
        ' message and any other value shows none.
        iI = BbPrt.WaitUntilPrintEnd                 'Print End까지 기다림.
        BbPrt.Close()

        If iI = 0 Then MsgBox("* 출력완료 !")
        If iI = 1 Then MsgBox("* 용지부족 !")
        If iI = 3 Then MsgBox("* 과열대기 !")

        ' Builds a text log of the title, user, person, customer, range and the three totals; line
        ' breaks become <BR> when it is passed to GtChtLogsInsert.
        If fiSetJumun = 0 Then
            GsClgText = "매출전표조회" & vbCrLf
        Else
            GsClgText = "주문전표조회" & vbCrLf
        End If
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
        GsClgText = GsClgText & "매 출 자: " & fsPrtPsnName & vbCrLf
        GsClgText = GsClgText & "매 출 처: " & fsPrtTrsName & vbCrLf
        GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & vbCrLf
        GsClgText = GsClgText & "매출금액: " & GsCurToString140(fcPrtTMech, 0) & vbCrLf
        GsClgText = GsClgText & "할    인: " & GsCurToString140(fcPrtTDc, 0) & vbCrLf
        ' The date given to GtChtLogsInsert below is fiPrtYear/Mon/Day as left by the last grid
        ' row read in the loop, not the search range.
        GsClgText = GsClgText & "수금금액: " & GsCurToString140(fcPrtTSugum, 0) & vbCrLf

        '1. 클레임삽입루틴
        Call GtChtLogsInsert(5, fiPrtYear, fiPrtMon, fiPrtDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))

    End Sub

    ''' <summary>
    ''' Prints one slip for the current grid row through GtPrintChitRtn, passing mode 2, a GsDate8
    ''' date built from the row's year, month and day columns, and the slip number from column 4.
    ''' </summary>
    Private Sub ftLinePrint1Chit()
        Dim iYYYY As Integer, iDD As Integer, iCho As Integer
        Dim oChitNo As Long

        If DataGrid1.VisibleRowCount = 0 Then Exit Sub                '거래내역 없음

        iYYYY = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())          '연도
        iCho = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString())           '월변경
        iDD = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString())            '일변경

        oChitNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString())        '전표번호
        ' The summed row has slip 0, so selecting it prints nothing; the printer switch is checked
        ' only after that.
        If oChitNo = 0 Then Exit Sub
        If GiPrtYes(0) <> 1 Then Exit Sub
        GtPrintChitRtn(2, GsDate8(iYYYY, iCho, iDD, 0, 0), oChitNo)
    End Sub

    ''' <summary>
    ''' Same row selection and guards as ftLinePrint1Chit, but hands the slip to GtPrintCBarRtn.
    ''' </summary>
    Private Sub ftLinePrint2CBar()
        Dim iYYYY As Integer, iDD As Integer, iCho As Integer
        Dim oChitNo As Long

        If DataGrid1.VisibleRowCount = 0 Then Exit Sub                '거래내역 없음

        iYYYY = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())          '연도
        iCho = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString())           '월변경
        iDD = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString())            '일변경

        oChitNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString())        '전표번호
        If oChitNo = 0 Then Exit Sub
        If GiPrtYes(0) <> 1 Then Exit Sub
        GtPrintCBarRtn(2, GsDate8(iYYYY, iCho, iDD, 0, 0), oChitNo)
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides the settings frame; Escape and Down in either number box move focus to this button.
    ''' </summary>
    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the current row's customer record through ftChtEnterRtn(0); ChtView2Cmd opens the slip
    ''' itself through ftChtEnterRtn(1).
    ''' </summary>
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ftChtEnterRtn(0)
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        ftChtEnterRtn(1)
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
    ''' Reads only the current row. iSel 0 puts column 26, the TcdNo alias, into GcTrsCodeNos before
    ''' calling mdiMain; any other value puts the slip number and GsDate8 date into GoMchChitChtNo
    ''' and GsMchChitDate. A zero number, as on the summed row or a slip with no matched customer,
    ''' opens nothing.
    ''' </summary>
    Private Sub ftChtEnterRtn(iSel As Integer)
        Dim iYYYY As Integer, iDD As Integer, iCho As Integer
        Dim oChitNo As Long

        If DataGrid1.VisibleRowCount = 0 Then Exit Sub                '거래내역 없음

        If iSel = 0 Then
            oChitNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 26).ToString())       '해당거래처코드.기본정보조회'
            If oChitNo <> 0 Then
                GcTrsCodeNos = oChitNo
                mdiMain.GtRunTrsCode(0)
            End If
        Else
            iYYYY = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())          '연도
            iCho = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString())           '월변경
            iDD = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString())            '일변경

            oChitNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString())        '전표번호
            If oChitNo <> 0 Then
                GoMchChitChtNo = oChitNo
                GsMchChitDate = GsDate8(iYYYY, iCho, iDD, 0, 0)
                mdiMain.GtRunMchChit(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each Goto handler unselects the current row, moves to a new row in the same column, selects
    ''' it and refreshes the title bar; all of them do nothing while foMaxRow is 0.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim oRow As Long, oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(oRow)
        oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim oRow As Long, oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(oRow)
        ' A page is 10 rows, clamped at 0; from row 3 the target -7 becomes 0.
        oRow = oRow - 10
        If oRow < 0 Then oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim oRow As Long, oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(oRow)
        oRow = oRow - 1
        If oRow < 0 Then oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim oRow As Long, oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(oRow)
        oRow = oRow + 1
        ' Clamped to the last index, foMaxRow-1.
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim oRow As Long, oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(oRow)
        ' With 25 rows, moving from row 20 gives 30, which is clamped to 24.
        oRow = oRow + 10
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim oRow As Long, oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(oRow)
        oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()
    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        ftPsnHelpRtn()
    End Sub

    ''' <summary>
    ''' Shows PsnHelpFrm only when GiRunPsnHelp is 0; otherwise GiPsnHelpFlg is forced to 0 so no
    ''' choice is applied. A chosen number is copied into the box and validated by ftDisplayPsnName.
    ''' </summary>
    Private Sub ftPsnHelpRtn()
        GsPsnHelpStr = ""

        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If

        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = GcPsnHelpNos
            ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Parses the box with GoStrToInteger6, looks up its key with GcPSnoToPSkey and, on a nonzero
    ''' key, rewrites the box through GsCstr and shows GsCdeName read right after the lookup. A zero
    ''' key clears the number, the key and both boxes, so an unknown number neither stays on screen
    ''' nor filters the query.
    ''' </summary>
    Private Sub ftDisplayPsnName()
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)
        If fcSetPsnKey <> 0 Then
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Edits the number with KeyBoardFrm under the GiRunKeyBoard guard, as the help dialogs do; the
    ''' result is cut to 30 by GsGetStringTrim and validated, and focus moves on to the customer
    ''' box, or stays here when cancelled.
    ''' </summary>
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayPsnName()
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Highlights the box and rearms the first-key clearing in KeyDown.
    ''' </summary>
    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' The first qualifying key after focus (a digit, period, plus or minus from either key block)
    ''' clears the box, so typing replaces the old number; fiSw becomes 1 after the first key of any
    ''' kind, so later keys edit normally.
    ''' </summary>
    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then ChtPsnNoTxt.Text = ""
            fiSw = 1
        End If
        ' Escape and Down go to the close button, Enter goes to the customer box and F1 opens the
        ' person help.
        If e.KeyCode = Keys.Escape Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            ChtPsnNoTxt.Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            ChtTrsNoTxt.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = Keys.F1 Then
            Call ftPsnHelpRtn()
        End If

    End Sub

    ''' <summary>
    ''' Validating on leaving the box keeps the number, name and key consistent.
    ''' </summary>
    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = Color.White
        ftDisplayPsnName()
    End Sub

    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        Call ftTrsHelpRtn()
    End Sub

    ''' <summary>
    ''' Sets the TrsHelp inputs (mode 2, no person restriction, empty search text) before showing
    ''' TrsHelpFrm under the GiRunTrsHelp guard; a chosen number is copied in and validated.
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
            ftDisplayTrsName()
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as ftDisplayPsnName, using GcTSnoToTSkey for customer numbers.
    ''' </summary>
    Private Sub ftDisplayTrsName()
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

    ''' <summary>
    ''' Works like ChtPsnNoCmd_Click, but on success focus moves to the close button.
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
            ftDisplayTrsName()
            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Same first-key clearing as the person box; Up returns to the person box, while Escape, Enter
    ''' and Down go to the close button.
    ''' </summary>
    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then ChtTrsNoTxt.Text = ""
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            ChtPsnNoTxt.Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = Keys.F1 Then
            ftTrsHelpRtn()
        End If

    End Sub

    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ChtTrsNoTxt.BackColor = Color.White
        ftDisplayTrsName()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Clicking the title bar hides it and returns focus to the grid; the next grid click or move
    ''' shows it again.
    ''' </summary>
    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds a one-line summary of the current row for ChtTitleCmd: year-month-day, then 구분 and
    ''' the slip number when non-empty or nonzero, then the person and customer names with their
    ''' spaces removed, all trimmed and cut to 32 by GsGetDbLeftHan. With no rows the text is empty,
    ''' but the bar is still shown.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim wSelt As String = "", wStr As String
        Dim oChtNo As Long

        If foMaxRow > 0 Then
            ' Val drops leading zeros, so month 3 shows as 3 and the summed row starts 0-0-0.
            wSelt = wSelt & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())
            wSelt = wSelt & "-"
            wSelt = wSelt & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString())
            wSelt = wSelt & "-"
            wSelt = wSelt & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString())
            wSelt = wSelt & " "
            wStr = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString())
            If wStr <> "" Then
                wSelt = wSelt & wStr
                wSelt = wSelt & " "
            End If
            oChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString())
            If oChtNo <> 0 Then
                wSelt = wSelt & oChtNo
                wSelt = wSelt & " "
            End If
            wSelt = wSelt & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5).ToString()), " ", "")
            wSelt = wSelt & " "
            wSelt = wSelt & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 6).ToString()), " ", "")
            wSelt = wSelt & " "
        End If
        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(wSelt), 32)
    End Sub

    Private Sub ftDisplayPsnCode()
        Dim oDap As System.Data.SqlServerCe.SqlCeDataAdapter
        Dim oDt As System.Data.DataTable
        Dim oBs As System.Windows.Forms.BindingSource
        Dim p1 As String
        Dim p2 As String
        Dim wSQL As String

        ' The GsDate8 strings are sliced below at positions 1-4, 5-6 and 7-8 and read as year,
        ' month and day.
        p1 = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        p2 = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' Detail rows are MctIO=2 slips of kind fiSetJumun with optional key filters and MctDay>0,
        ' and the range is checked both as MctDate BETWEEN the two strings and by year/month/day
        ' comparisons. For a start of year Y, month 3, day 5, the lower test passes when
        ' MctYear>Y, or MctYear=Y and MctMon>3, or MctYear=Y, MctMon=3 and MctDay>=5. 담당 shows ？
        ' when the slip's person differs from the customer's, and 상태 maps TcdDegree 99, 91 and 92
        ' to text.
        wSQL = " Select  MctYear As 연도, " &
               "         MctMon As 월, " &
               "         MctDay As 일, " &
               "         Case When MctIO=1 Then '매입' Else '' End As 구분, " &
               "         MctChtNo As 전표, " &
               "         PcdName As 매출자, " &
               "         TcdName As 매출처, " &
               "         Convert(nVarChar(16),MctHab,0) As 매출금액, " &
               "         Convert(nVarChar(16),MctDc,0) As 할인, " &
               "         Convert(nVarChar(16),MctJikup,0) As 수금금액, " &
               "         Convert(nVarChar(16),MctMiji,0) As 외상매출, " &
               "         EcdName As 창고, " &
               "         Convert(nVarChar(16),MctChaek,0) As 차액, " &
               "         Convert(nVarChar(16),MctBanpum,0) As 교환, " &
               "         Convert(nVarChar(16),MctPason,0) As 반품, " &
               "         '' As 과세매출, " &
               "         Convert(nVarChar(16),MctGum,0) As 공급가, " &
               "         Convert(nVarChar(16),MctBuga,0) As 세액, " &
               "         Convert(nVarChar(16),MctNtx,0) As 면세매출, " &
               "         Convert(nVarChar(16),MctZtax,0) As 영세매출, " &
               "         Convert(nVarChar(16),MctIik,0) As 매출이익, " &
               "         '' As 매익율, " &
               "         '' As 이익율, " &
               "         Case When MctPsnKey=TcdPsnKey Then '' Else '？' End As 담당, " &
               "         Convert(nChar(1),MctSss1,0) As T, " &
               "         Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태, " &
               "         TcdNo As 기타 " &
               " from    ((MipChit Left Outer Join PsnCode On MctPsnKey=PcdKey) " &
               "         Left Outer Join TrsCode On MctTrsKey=TcdKey) " &
               "         Left Outer Join ExtCode On (MctBankKey=EcdKey And EcdIO=107) " &
               " Where   MctIO=2 And MctSss10=" & fiSetJumun & " " &
               IIf(fcSetPsnKey <> 0, " And MctPsnKey=" & fcSetPsnKey & " ", "") & " " &
               IIf(fcSetTrsKey <> 0, " And MctTrsKey=" & fcSetTrsKey & " ", "") & " " &
               "   And   MctDate BetWeen '" & p1 & "' And '" & p2 & "' " &
               "   And   ( ( MctYear>" & Val(Mid(p1, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(p1, 1, 4)) & " And MctMon>" & Val(Mid(p1, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(p1, 1, 4)) & " And MctMon=" & Val(Mid(p1, 5, 2)) & " And MctDay>=" & Val(Mid(p1, 7, 2)) & " ) ) " &
               "   And   ( ( MctYear<" & Val(Mid(p2, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(p2, 1, 4)) & " And MctMon<" & Val(Mid(p2, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(p2, 1, 4)) & " And MctMon=" & Val(Mid(p2, 5, 2)) & " And MctDay<=" & Val(Mid(p2, 7, 2)) & " ) ) " &
               "   And   MctDay>0 "

        ' The summed row repeats every filter of the detail half and fills its non-amount columns
        ' with 0 or ''. Because an aggregate without GROUP BY yields one row even when nothing
        ' matches, a successful query always returns at least this row.
        wSQL = wSQL &
            " Union All " &
            " Select  0 As 연도, " &
            "         0 As 월, " &
            "         0 As 일, " &
            "         '合計' As 구분, " &
            "         0 As 전표, " &
            "         '' As 매출자, " &
            "         '' As 매출처, " &
            "         Convert(nVarChar(16),Sum(MctHab),0) As 매출금액, " &
            "         Convert(nVarChar(16),Sum(MctDc),0) As 할인, " &
            "         Convert(nVarChar(16),Sum(MctJikup),0) As 수금금액, " &
            "         Convert(nVarChar(16),Sum(MctMiji),0) As 외상매출, " &
            "         '' As 창고, " &
            "         Convert(nVarChar(16),Sum(MctChaek),0) As 차액, " &
            "         Convert(nVarChar(16),Sum(MctBanpum),0) As 교환, " &
            "         Convert(nVarChar(16),Sum(MctPason),0) As 반품, " &
            "         '' As 과세매출, " &
            "         Convert(nVarChar(16),Sum(MctGum),0) As 공급가, " &
            "         Convert(nVarChar(16),Sum(MctBuga),0) As 세액, " &
            "         Convert(nVarChar(16),Sum(MctNtx),0) As 면세매출, " &
            "         Convert(nVarChar(16),Sum(MctZtax),0) As 영세매출, " &
            "         Convert(nVarChar(16),Sum(MctIik),0) As 매출이익, " &
            "         '' As 매익율, " &
            "         '' As 이익율, " &
            "         '' As 담당, " &
            "         '' As T, " &
            "         '' As 상태, " &
            "         0 As 기타 " &
            " from    ((MipChit Left Outer Join PsnCode On MctPsnKey=PcdKey) " &
            "         Left Outer Join TrsCode On MctTrsKey=TcdKey) " &
            "         Left Outer Join ExtCode On (MctBankKey=EcdKey And EcdIO=107) " &
            " Where   MctIO=2 And MctSss10=" & fiSetJumun & " " &
            IIf(fcSetPsnKey <> 0, " And MctPsnKey=" & fcSetPsnKey & " ", "") & " " &
            IIf(fcSetTrsKey <> 0, " And MctTrsKey=" & fcSetTrsKey & " ", "") & " " &
            "   And   MctDate BetWeen '" & p1 & "' And '" & p2 & "' " &
            "   And   ( ( MctYear>" & Val(Mid(p1, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(p1, 1, 4)) & " And MctMon>" & Val(Mid(p1, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(p1, 1, 4)) & " And MctMon=" & Val(Mid(p1, 5, 2)) & " And MctDay>=" & Val(Mid(p1, 7, 2)) & " ) ) " &
            "   And   ( ( MctYear<" & Val(Mid(p2, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(p2, 1, 4)) & " And MctMon<" & Val(Mid(p2, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(p2, 1, 4)) & " And MctMon=" & Val(Mid(p2, 5, 2)) & " And MctDay<=" & Val(Mid(p2, 7, 2)) & " ) ) " &
            "   And   MctDay>0 "

        ' Year, month, day and slip 0 sort the summed row ahead of dated rows, which
        ' ftDisplayNotDisp relies on when it reads the totals from row 0.
        wSQL = wSQL &
            " Order By 연도, 월, 일, 전표 "

        ' The grid is hidden while rebinding and shown again whether or not the fill succeeds.
        DataGrid1.Visible = False
        oDap = New System.Data.SqlServerCe.SqlCeDataAdapter(wSQL, GAdoCon)
        ' This table name must equal the MappingName set in ftInitColsRtn, or the column styles
        ' are not applied.
        oDt = New System.Data.DataTable("WelderixDataTable")
        oBs = New System.Windows.Forms.BindingSource
        Try
            oDap.Fill(oDt)
            oBs.DataSource = oDt
            DataGrid1.DataSource = oBs
            ' foMaxRow comes from the BindingSource count; on any error it is set to 0, which
            ' stops navigation and printing.
            foMaxRow = oBs.Count
        Catch ex As System.Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description())
        Finally
            oDap.SelectCommand.Dispose()
            oDap.Dispose()
        End Try
        ' Set even when the fill fails; InitColsCmd_Click tests it before restyling.
        foMaxCol = 27                               '총 항목수
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)                       'DataGrid 초기화
            Call ftDisplayNotDisp()
        End If
        DataGrid1.Visible = True
        ' Selects row 0, which is the summed row whenever rows were returned.
        ftGotoDataGrid(0)                           '첫번째라인으로
    End Sub

    ''' <summary>
    ''' Post-processes every bound row: sets the totals-panel captions, rewrites the amount cells
    ''' through GsCurToString140, fills the derived 과세매출, 매익율 and 이익율 columns, marks the names, and
    ''' loads the totals panel from row 0.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        ChtTotTitle1Lbl.Text = "매출금액"
        ChtTotTitle2Lbl.Text = "할인"
        ChtTotTitle3Lbl.Text = "수금금액"
        ChtTotTitle4Lbl.Text = "외상매출"
        ChtTotTitle5Lbl.Text = "교환"
        ChtTotTitle6Lbl.Text = "반품"
        ChtTotTitle7Lbl.Text = ""

        ChtTotGum1Lbl.Text = ""
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""

        Dim iI As Long
        Dim sN As String, sJ As String, sY As String
        Dim sYn As String, sIO As String, sCht As String
        Dim sSta As String, sTrs As String, sWar As String

        Dim sHab As String, sDc As String, sJikup As String, sMiji As String
        Dim sBanpum As String
        Dim sPason As String
        Dim sTax As String, sGum As String, sChaek As String, sBuga As String
        Dim sNtx As String, sZtax As String
        Dim sIik As String, sStr As String, sT As String, sEtc As String
        Dim sPda As String, sMyn As String

        ' Each raw cell text is saved before its cell is overwritten, and the later calculations
        ' use those saved strings, so the formatted text is never parsed back.
        For iI = 0 To foMaxRow - 1
            sYn = Trim(DataGrid1.Item(iI, 0).ToString())
            sN = Trim(DataGrid1.Item(iI, 1).ToString())
            sJ = Trim(DataGrid1.Item(iI, 2).ToString())
            sIO = Trim(DataGrid1.Item(iI, 3).ToString())
            sCht = Trim(DataGrid1.Item(iI, 4).ToString())
            sY = Trim(DataGrid1.Item(iI, 5).ToString())
            sTrs = Trim(DataGrid1.Item(iI, 6).ToString())

            sHab = Trim(DataGrid1.Item(iI, 7).ToString())
            DataGrid1.Item(iI, 7) = GsCurToString140(Val(DataGrid1.Item(iI, 7).ToString()), 0)
            sDc = Trim(DataGrid1.Item(iI, 8).ToString())
            DataGrid1.Item(iI, 8) = GsCurToString140(Val(DataGrid1.Item(iI, 8).ToString()), 0)
            sJikup = Trim(DataGrid1.Item(iI, 9).ToString())
            DataGrid1.Item(iI, 9) = GsCurToString140(Val(DataGrid1.Item(iI, 9).ToString()), 0)
            sMiji = Trim(DataGrid1.Item(iI, 10).ToString())
            DataGrid1.Item(iI, 10) = GsCurToString140(Val(DataGrid1.Item(iI, 10).ToString()), 0)
            sWar = Trim(DataGrid1.Item(iI, 11).ToString())
            sChaek = Trim(DataGrid1.Item(iI, 12).ToString())
            DataGrid1.Item(iI, 12) = GsCurToString140(Val(DataGrid1.Item(iI, 12).ToString()), 0)
            sBanpum = Trim(DataGrid1.Item(iI, 13).ToString())
            DataGrid1.Item(iI, 13) = GsCurToString140(Val(DataGrid1.Item(iI, 13).ToString()), 0)
            sPason = Trim(DataGrid1.Item(iI, 14).ToString())
            DataGrid1.Item(iI, 14) = GsCurToString140(Val(DataGrid1.Item(iI, 14).ToString()), 0)
            sTax = Trim(DataGrid1.Item(iI, 15).ToString())
            sGum = Trim(DataGrid1.Item(iI, 16).ToString())
            DataGrid1.Item(iI, 16) = GsCurToString140(Val(DataGrid1.Item(iI, 16).ToString()), 0)
            sBuga = Trim(DataGrid1.Item(iI, 17).ToString())
            DataGrid1.Item(iI, 17) = GsCurToString140(Val(DataGrid1.Item(iI, 17).ToString()), 0)
            sNtx = Trim(DataGrid1.Item(iI, 18).ToString())
            DataGrid1.Item(iI, 18) = GsCurToString140(Val(DataGrid1.Item(iI, 18).ToString()), 0)
            sZtax = Trim(DataGrid1.Item(iI, 19).ToString())
            DataGrid1.Item(iI, 19) = GsCurToString140(Val(DataGrid1.Item(iI, 19).ToString()), 0)
            sIik = Trim(DataGrid1.Item(iI, 20).ToString())
            DataGrid1.Item(iI, 20) = GsCurToString140(Val(DataGrid1.Item(iI, 20).ToString()), 0)

            sStr = Trim(DataGrid1.Item(iI, 21).ToString())
            ' Columns 21 and 22 are computed by GcPiik1 and GcPiik2 from the raw 매출이익 and 매출금액
            ' values and formatted with GsCurToString122.
            DataGrid1.Item(iI, 21) = GsCurToString122(GcPiik1(Val(sIik), Val(sHab)), 0)
            sSta = Trim(DataGrid1.Item(iI, 22).ToString())
            DataGrid1.Item(iI, 22) = GsCurToString122(GcPiik2(Val(sIik), Val(sHab)), 0)
            sT = Trim(DataGrid1.Item(iI, 23).ToString())
            sPda = Trim(DataGrid1.Item(iI, 24).ToString())
            sMyn = Trim(DataGrid1.Item(iI, 25).ToString())
            sEtc = Trim(DataGrid1.Item(iI, 26).ToString())

            ' 과세매출 comes back from SQL as '' and is filled here as 공급가 plus 세액; for example, 1000
            ' and 100 give 1100 before formatting.
            DataGrid1.Item(iI, 15) = GsCurToString140(Val(sGum) + Val(sBuga), 0)
            ' A non-empty 담당 mark (column 23) is prefixed to the person name with spaces removed,
            ' and a non-empty 상태 (column 25) prefixes X in single quotes to the customer name; the
            ' title bar and the list print then show these marked names.
            If sT <> "" Then DataGrid1.Item(iI, 5) = Replace(Trim(DataGrid1.Item(iI, 23).ToString()) + Trim(DataGrid1.Item(iI, 5).ToString()), " ", "")
            If sMyn <> "" Then DataGrid1.Item(iI, 6) = "'X'" + Trim(DataGrid1.Item(iI, 6).ToString())

            ' Given the ordering, row 0 is the summed row, so only it feeds the six total labels;
            ' label 7 stays empty.
            If iI = 0 Then
                ChtTotGum1Lbl.Text = GsCurToString140(Val(sHab), 0)
                ChtTotGum2Lbl.Text = GsCurToString140(Val(sDc), 0)
                ChtTotGum3Lbl.Text = GsCurToString140(Val(sJikup), 0)
                ChtTotGum4Lbl.Text = GsCurToString140(Val(sMiji), 0)
                ChtTotGum5Lbl.Text = GsCurToString140(Val(sBanpum), 0)
                ChtTotGum6Lbl.Text = GsCurToString140(Val(sPason), 0)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Moves to column 0 of the given row, clamped to the last row, and does nothing when there are
    ''' no rows; every caller in this form passes 0.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    ''' <summary>
    ''' Restyles with iSel 0, which gives every column a width of 30 for a compact view, then
    ''' returns to row 0.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If (foMaxCol > 0) Then
            Call ftInitColsRtn(0)                       'DataGrid 초기화
        End If

        ftGotoDataGrid(0)                           '첫번째라인으로
    End Sub

    ''' <summary>
    ''' Builds a DataGridTableStyle from a name[width] spec: GiGetTxtData splits the spec on commas,
    ''' and the entries are read back from GsString(1) to GsString(foMaxCol). Each name must match a
    ''' query alias because MappingName binds by name; iSel 1 keeps the listed widths and iSel 0
    ''' sets them all to 30.
    ''' </summary>
    Private Sub ftInitColsRtn(iSel As Integer)
        Dim i As Integer, wStr As String, wJ As Integer
        ' Table Style
        Dim Tblstyl As New DataGridTableStyle
        Tblstyl.MappingName = "WelderixDataTable"        ' TableStyle 과 연결...

        wStr = "연도[30], 월[20], 일[20], 구분[30], 전표[40], 매출자[], 매출처[80], 매출금액[70], 할인[], 수금금액[70], 외상매출[70], 창고[], 차액[70], 교환[70], 반품[70], 과세매출[70], 공급가[70], 세액[70], 면세매출[70], 영세매출[70], 매출이익[70], 매익율[], 이익율[], 담당[30], T[30], 상태[30], 기타[] "
        i = GiGetTxtData(wStr, ",")

        Tblstyl.GridColumnStyles.Clear()            ' Column Style
        For i = 1 To foMaxCol
            Dim Colstyl As New DataGridTextBoxColumn
            ' The name is the text before '[' and the width is the number after it, so 매출처[80]
            ' gives 매출처 and 80; a width read as 0 falls back to 50.
            wStr = GsLeft(GsString(i), InStr(GsString(i), "[") - 1)                                         ' Field Name
            wJ = GiStrToInteger3(Mid(GsString(i), InStr(GsString(i), "[") + 1))                             ' Field Length
            If wJ = 0 Then wJ = 50

            Colstyl.MappingName = wStr
            Colstyl.HeaderText = wStr
            Colstyl.Width = wJ
            Colstyl.NullText = ""

            If iSel = 0 Then Colstyl.Width = 30

            Tblstyl.GridColumnStyles.Add(Colstyl)
        Next i

        ' Replacing the grid's styles with this single style applies the new column layout at
        ' once.
        With DataGrid1
            .TableStyles.Clear()
            .TableStyles.Add(Tblstyl)
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Restores the sort option from the user's MchClstOrder setting, read with a default of 1; 1
    ''' checks ChtOdr2Opt and any other value checks ChtOdr1Opt.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim iRtn As Integer

        iRtn = GiGetEnvironment(GsUserID, "MchClstOrder", 1)                    ' 정렬순서
        If iRtn = 1 Then                                               ' [1] 이름순
            ChtOdr2Opt.Checked = True
        Else                                                           ' [0] 번호순
            ChtOdr1Opt.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Stores 1 when ChtOdr2Opt is checked and 0 otherwise, under the same key that is read at
    ''' load.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim iRtn As Integer

        iRtn = 0                                                       ' 정렬순서
        If ChtOdr2Opt.Checked = True Then iRtn = 1

        GiUpdateEnvironment(GsUserID, "MchClstOrder", iRtn, 1)

    End Sub
End Class
