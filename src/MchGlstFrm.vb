' Builds a per-product summary of sales or order lines from the local SQL Server Compact database
' for a date range, optionally narrowed by employee, customer and a product filter, and shows it
' in DataGrid1 with a totals row on top. ChtEnterCmd_Click copies the on-screen choices into form
' fields, then ftDisplayGdsCode builds and runs the query. ftInitColsRtn styles the 33 grid
' columns, and ftDisplayNotDisp rewrites each row's text, fills the derived columns and writes the
' grand totals into row 0 and the totals panel. ftLinePrint0List later reads the finished grid
' back to print a 40-column list and log a summary. Helper dialogs are guarded by global GiRun
' flags and report back through global flags and strings.
Imports System.Data.SqlServerCe
Imports Bluebird.BIP

''' <summary>
''' All state lives in form fields and program-wide globals; the query, the column styling and the
''' totals pass all assume the same 33-column order.
''' </summary>
Public Class MchGlstFrm
    '-[변수선언]----------------------------------------------------------
    Dim fiSw As Integer                                         '처리변수

    ''' <summary>
    ''' Extra WHERE text from the product filter dialog, pasted right after "GcdNo&gt;0"; it must be
    ''' empty or start with its own And.
    ''' </summary>
    Dim fsSeltSQL As String                                     '조건문장
    ''' <summary>
    ''' Row count of the last query, including the blank totals row; 0 after a failed or empty
    ''' query, and every navigation and print routine checks it first.
    ''' </summary>
    Dim foMaxRow As Long                                        '최대행수
    ''' <summary>
    ''' Fixed at 33 after each query, matching both the select list and the column style list.
    ''' </summary>
    Dim foMaxCol As Long                                        '최대열수

    ''' <summary>
    ''' Start and end date parts taken from the two date pickers; ftDisplayGdsCode turns them into
    ''' yyyyMMdd strings for the query.
    ''' </summary>
    Dim fiStYear As Integer                                     '시작년도
    Dim fiStMon As Integer                                      '시작월
    Dim fiStDay As Integer                                      '시작일
    Dim fiEdYear As Integer                                     '종료년도
    Dim fiEdMon As Integer                                      '종료월
    Dim fiEdDay As Integer                                      '종료일

    ''' <summary>
    ''' The two switches move together: 0 and 2 select sales, 1 and 3 select orders. The first is
    ''' compared with MctSss10 and the second with McgIO.
    ''' </summary>
    Dim fiSetJumun As Integer                                   '주문구분
    Dim fiSetJumunGds As Integer                                '주문구분
    ''' <summary>
    ''' A zero key means no employee filter; ftDisplayPsnName sets both the key and the number, or
    ''' clears both together.
    ''' </summary>
    Dim fcSetPsnKey As Decimal                                  '사원Key
    Dim foSetPsnNo As Long                                      '사원번호
    ''' <summary>
    ''' Same rule as the employee key: zero leaves out the MctTrsKey clause, and ftDisplayTrsName
    ''' keeps the number and key in step.
    ''' </summary>
    Dim fcSetTrsKey As Decimal                                  '거래처Key
    Dim foSetTrsNo As Long                                      '거래처번호

    ''' <summary>
    ''' A single printer object is reused for every print; ftLinePrint0List closes it if it is still
    ''' open before opening it again.
    ''' </summary>
    Dim BbPrt As New Bluebird.BIP.Printer.Printer               '인쇄변수
    ''' <summary>
    ''' These print fields are snapshots taken when the query runs, so the printed header matches
    ''' the grid even if the user edits the boxes afterwards.
    ''' </summary>
    Dim foPrtPsnNo As Long                                      '사원번호
    Dim fsPrtPsnName As String                                  '사원명칭
    Dim foPrtTrsNo As Long                                      '거래처번호
    Dim fsPrtTrsName As String                                  '거래처명칭
    Dim fiPrtStYear As Integer                                  '시작년도
    Dim fiPrtStMon As Integer                                   '시작월
    Dim fiPrtStDay As Integer                                   '시작일
    Dim fiPrtEdYear As Integer                                  '종료년도
    Dim fiPrtEdMon As Integer                                   '종료월
    Dim fiPrtEdDay As Integer                                   '종료일
    Dim fiPrtYear As Integer                                    '년도
    Dim fiPrtMon As Integer                                     '월
    Dim fiPrtDay As Integer                                     '일
    Dim foPrtChtNo As Long                                      '전표번호
    Dim fsPrtIO As String                                       '입출
    Dim fiPrtChtPda As Integer                                  '전표구분
    Dim fsPrtChtPsnName As String                               '사원명칭
    Dim fsPrtChtTrsName As String                               '거래처명칭
    Dim fsPrtGcdNo As String                                    '상품번호
    Dim fsPrtGcdName As String                                  '상품명칭
    Dim fsPrtGcdKyg As String                                   '상품규격
    Dim fsPrtGcdBarcode As String                               '상품바코드
    ''' <summary>
    ''' Working values for the grid row being printed, refilled on every loop pass.
    ''' </summary>
    Dim fcPrtMcgSu As Decimal                                   '수량
    Dim fcPrtMcgDanga As Decimal                                '단가
    Dim fcPrtMcgHab As Decimal                                  '금액
    Dim fcPrtGcdBoxSu As Decimal                                '박스수량
    ''' <summary>
    ''' Running print totals; only quantity and amount grow, and the unit-price total is only ever
    ''' increased by zero.
    ''' </summary>
    Dim fcPrtMcgTSu As Decimal                                  '합-수량
    Dim fcPrtMcgTDanga As Decimal                               '합-단가
    Dim fcPrtMcgTHab As Decimal                                 '합-금액
    ''' <summary>
    ''' Footer values: a two-character device number and the current date and time, all taken at
    ''' print time.
    ''' </summary>
    Dim fsPrtPda As String                                      '기기번호
    Dim fsPrtDate As String                                     '일자
    Dim fsPrtTime As String                                     '시간
    '-[화면활성시]--------------------------------------------------------
    Private Sub MchGlstFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '대기상태인경우
        GtMouseWait(0)

        '타이틀영역
        ChtTitleFme.Left = 0
        ' The title strip is pinned to the top-left corner; ftGridSeltTitle fills it and shows it
        ' again whenever a row is selected.
        ChtTitleFme.Top = 2

        '화면동작스위치
        GiRunMchGlst = 1

        '화면환경정보읽기
        ftReadSettingRtn()

        '전역변수-초기값
        fsSeltSQL = ""
        ' Clearing the filter and keys here means the first query has no product, employee or
        ' customer restriction until the user sets one.
        foMaxRow = 0
        foMaxCol = 0
        fcSetPsnKey = 0
        foSetPsnNo = 0
        fcSetTrsKey = 0
        foSetTrsNo = 0

        '일자-초기값
        DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
        ' Both pickers start on the same day built from GiYear, GiMon and GiDay, so a query run
        ' without changes covers that one day.
        DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
    End Sub
    '-[화면종료시]--------------------------------------------------------
    Private Sub MchGlstFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        '화면환경정보처리
        ftWriteSettingRtn()

        '화면동작스위치
        GiRunMchGlst = 0
    End Sub
    '-[조회클릭시]--------------------------------------------------------
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        ' vDate is reused for both pickers, so each date must be split before the next Format
        ' overwrites it.
        Dim vDate As String

        '조회-시작일자
        vDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        ' The date is formatted as yyyy-MM-dd, so the fixed positions hold.
        fiStYear = Val(GsMid(vDate, 1, 4))
        fiStMon = Val(GsMid(vDate, 6, 2))
        fiStDay = Val(GsMid(vDate, 9, 2))

        '조회-종료일자
        vDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        ' The end date is split the same way as the start date; neither is swapped or checked
        ' against the other, so an end before the start matches no rows.
        fiEdYear = Val(GsMid(vDate, 1, 4))
        fiEdMon = Val(GsMid(vDate, 6, 2))
        fiEdDay = Val(GsMid(vDate, 9, 2))

        '주문구분
        If (ChtJmn1Opt.Checked = True) Then
            ' Option 1 selects sales and anything else selects orders; the print heading and the
            ' log text follow the same switch.
            fiSetJumun = 0             '매출
            fiSetJumunGds = 2          '매출 
        Else
            fiSetJumun = 1             '주문
            fiSetJumunGds = 3          '주문
        End If

        '사원번호
        foPrtPsnNo = Val(ChtPsnNoTxt.Text)
        ' The number goes through Val, so text that does not start with a digit becomes 0 and
        ' leaves out the employee line on the printout.
        fsPrtPsnName = Trim(ChtPsnNameTxt.Text)

        '거래처번호
        foPrtTrsNo = Val(ChtTrsNoTxt.Text)
        fsPrtTrsName = Trim(ChtTrsNameTxt.Text)

        '기간-설정
        fiPrtStYear = fiStYear
        ' The period is copied into print fields so a later change of the pickers does not alter
        ' the printed or logged range.
        fiPrtStMon = fiStMon
        fiPrtStDay = fiStDay
        fiPrtEdYear = fiEdYear
        fiPrtEdMon = fiEdMon
        fiPrtEdDay = fiEdDay

        '화면활성화처리
        ChtSetsFme.Visible = False
        ' The settings panel is hidden and the button disabled so a second click cannot start
        ' another query while this one runs.
        ChtEnterCmd.Enabled = False

        '대기상태인경우
        GtMouseWait(1)
        ' Letting pending events run makes the wait cursor appear before the query blocks the
        ' screen.
        GtDoEvents()

        '조회
        ftDisplayGdsCode()

        '대기상태인경우
        GtMouseWait(0)

        '화면활성화처리
        ChtEnterCmd.Enabled = True
    End Sub
    '-[설정클릭시]--------------------------------------------------------
    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Toggles the settings panel; ChtCloseCmd and a finished query also hide it.
        If (ChtSetsFme.Visible = False) Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub
    '-[객체조건클릭시]----------------------------------------------------
    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        '화면활성화처리
        ChtSeltCmd.Enabled = False

        'FormDirect호출
        If (GiRunGdsSelt = 0) Then
            ' The GiRun flag marks the dialog as open. If it is already marked, the result flag is
            ' forced to 0 and the code below treats it as cancelled.
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        If (GiGdsSeltFlg = 1) Then
            ' The "A." prefix is removed because this query names its columns without table
            ' aliases; a cancelled dialog clears the filter instead of keeping the old one.
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
        Else
            fsSeltSQL = ""
        End If

        '화면활성화처리
        ChtSeltCmd.Enabled = True
    End Sub
    '-[설정클릭시]------------------------------------------------------
    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
    End Sub
    '-[출력클릭시]--------------------------------------------------------
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        '화면활성화처리
        ChtPrintCmd.Enabled = False

        '출력형태선택FormCall
        GsPrnConfigForm = "MchGlst"                     '화면명칭
        ' The print dialog reads these globals; only the screen name and the report title are
        ' filled, and every other option is blanked for each call.
        GsPrnConfigTitle0 = "조회현황"                  '출력물명칭
        GsPrnConfigTitle1 = ""                          'Title1
        GsPrnConfigTitle2 = ""                          'Title2
        GsPrnConfigTitle3 = ""                          'Title3
        GsPrnConfigTitle4 = ""                          'Title4
        GsPrnConfigTitle5 = ""                          '인쇄란
        GsPrnConfigStNo = ""                            '시작번호
        GsPrnConfigEdNo = ""                            '종료번호
        GsPrnConfigOpt10 = ""                           '찍기항목1-0
        GsPrnConfigOpt11 = ""                           '찍기항목1-1
        GsPrnConfigOpt12 = ""                           '찍기항목1-2
        GsPrnConfigOpt20 = ""                           '찍기항목2-0
        GsPrnConfigOpt21 = ""                           '찍기항목2-1
        GsPrnConfigOpt22 = ""                           '찍기항목2-2
        GsPrnConfigOpt30 = ""                           '찍기항목3-0
        GsPrnConfigOpt31 = ""                           '찍기항목3-1
        GsPrnConfigOpt32 = ""                           '찍기항목3-2
        GsPsnHelpStr = ""                               '사원설정
        ' Same re-entry guard as the other dialogs: if the print dialog is already marked running,
        ' the result is treated as cancelled.
        If (GiRunPrnConfig = 0) Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If
        ChtPrintCmd.Enabled = True

        '리턴flag==1:처리,0:취소
        If (GiPrnConfigFlg = 1) Then
            '화면활성화처리
            ChtPrintCmd.Enabled = False

            '대기상태인경우
            GtMouseWait(1)
            GtDoEvents()

            '조회
            If (GiPrnConfigTitle = 0) Then                         '0=화면1=관리자
                ' Only choice 0 prints anything here; any other GiPrnConfigTitle value ends
                ' without output.
                ftLinePrint0List()
            End If

            '대기상태인경우
            GtMouseWait(0)

            '화면활성화처리
            ChtPrintCmd.Enabled = True
        End If
    End Sub
    '-[일반인쇄-리스트-엡손일반라인]--------------------------------------
    Private Sub ftLinePrint0List()
        ' iPrnCancel holds the printer's end status, and liRow walks the grid rows.
        Dim iPrnCancel As Integer
        Dim liRow As Long

        '입력체크
        If (DataGrid1.VisibleRowCount = 0) Then
            ' Nothing is printed for an empty grid, or when GiPrtYes(0) is anything other than 1.
            Exit Sub
        Else
            If (GiPrtYes(0) <> 1) Then
                Exit Sub
            End If
        End If

        '프린트Open
        If (BbPrt.IsOpened() = True) Then
            ' The printer is closed first so density and line spacing are set before a fresh Open.
            BbPrt.Close()
        End If
        BbPrt.SetDensity(3)
        BbPrt.SetLineSpacing(24)
        BbPrt.Open(0)

        '---확인------------------------------------------------------------
        '    1번째단어-일자
        '                          1         2         3         4
        '            1234567890123456789012345678901234567890123456789
        '         1. 1234567890 123456
        '         2. 1234567890 1234567890
        '---------------------------------------------------------------
        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
        ' The device number is padded and cut to two characters: 7 gives "007" then "07", and 123
        ' gives "23".
        fiPrtYear = GiYear
        fiPrtMon = GiMon
        fiPrtDay = GiDay
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)
        ' The heading follows fiSetJumun, the switch the grid was built with, not the option
        ' button's current state.
        If (fiSetJumun = 0) Then
            BbPrt.PrintText("    매출상품집계" & Chr(13) & Chr(10), 24)
        Else
            BbPrt.PrintText("    주문상품집계" & Chr(13) & Chr(10), 24)
        End If
        BbPrt.PrintText(" " & Chr(13) & Chr(10), 0)
        ' Employee and customer lines are printed only when a number was entered; a zero number
        ' leaves the line out completely.
        If (foPrtPsnNo <> 0) Then
            BbPrt.PrintText("[매출자] " & GsRight(Space(6) & foPrtPsnNo, 6) & _
                            ":" & GsGetDbLeftHan(fsPrtPsnName, 24) & Chr(13) & Chr(10), 0)
        End If
        If (foPrtTrsNo <> 0) Then
            BbPrt.PrintText("[매출처] " & GsRight(Space(6) & foPrtTrsNo, 6) & _
                            ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & Chr(13) & Chr(10), 0)
        End If
        BbPrt.PrintText("[기  간] " & _
                        GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & _
                        " ~ " & _
                        GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & _
                        "        " & Chr(13) & Chr(10), 0)
        ' Rule lines are 40 characters, the width every detail line below is padded to.
        BbPrt.PrintText("========================================" & Chr(13) & Chr(10), 0)
        BbPrt.PrintText("상품명            규격     바코드       " & Chr(13) & Chr(10), 0)
        BbPrt.PrintText("   수량    단가      금액 (Box/ Ea )입수" & Chr(13) & Chr(10), 0)
        BbPrt.PrintText("========================================" & Chr(13) & Chr(10), 0)
        ' Totals are reset on each print, so printing twice gives the same figures.
        fcPrtMcgTSu = 0
        fcPrtMcgTDanga = 0
        fcPrtMcgTHab = 0
        ' The loop runs over every grid row, including the totals row, which the number test below
        ' skips.
        For liRow = 0 To foMaxRow - 1
            fsPrtGcdNo = Trim(DataGrid1.Item(liRow, 0).ToString)                        '번호
            fsPrtGcdName = Trim(DataGrid1.Item(liRow, 1).ToString)                      '상품명
            fsPrtGcdKyg = Trim(DataGrid1.Item(liRow, 2).ToString)                       '규격
            ' The barcode is read from column 10, and quantity, amount and box size from columns
            ' 4, 6 and 7. Those columns already hold formatted text, so GcStrToCurrency parses
            ' them rather than Val.
            fsPrtGcdBarcode = Trim(DataGrid1.Item(liRow, 10).ToString)                  '바코드
            fcPrtMcgSu = GcStrToCurrency(DataGrid1.Item(liRow, 4).ToString)             '수량
            fcPrtMcgDanga = GcStrToCurrency(DataGrid1.Item(liRow, 5).ToString)          '단가
            fcPrtMcgHab = GcStrToCurrency(DataGrid1.Item(liRow, 6).ToString)            '금액
            fcPrtGcdBoxSu = GcStrToCurrency(DataGrid1.Item(liRow, 7).ToString)          '박스수량
            ' Rows whose last four number characters evaluate to 0 are skipped. The totals row "0"
            ' gives Val("0") = 0 and is left out, as is any product number ending in 0000.
            If (Val(GsRight(fsPrtGcdNo, 4)) <> 0) Then
                ' First line of each item: name padded to 18, spec to 8, a space and the barcode
                ' to 13, which is 40 characters in all.
                BbPrt.PrintText("" & _
                                "" & GsGetDbLeftHanSpace(fsPrtGcdName, 18) & _
                                "" & GsGetDbLeftHanSpace(fsPrtGcdKyg, 8) & _
                                " " & GsGetDbLeftHanSpace(fsPrtGcdBarcode, 13) & _
                                Chr(13) & Chr(10), 0)
                ' Second line: quantity and unit price from GsSu7Dan8String, the amount
                ' right-aligned in 11 characters, the box and piece split, and the box size in 4
                ' characters, or "-" when the box size is 0.
                BbPrt.PrintText("" & _
                                "" & GsSu7Dan8String(fcPrtMcgSu, fcPrtMcgDanga) & _
                                GsRight(Space(11) & GsCurToString140(fcPrtMcgHab, 0), 11) & _
                                GsSuToBoxEa10(fcPrtMcgSu, fcPrtGcdBoxSu) & _
                                GsRight(Space(4) + IIf(fcPrtGcdBoxSu = 0, "-", CStr(fcPrtGcdBoxSu)), 4) & _
                                Chr(13) & Chr(10), 0)
                fcPrtMcgTSu = fcPrtMcgTSu + fcPrtMcgSu
                ' The unit-price total only ever gets 0 added, so the summary line passes a unit
                ' price of 0.
                fcPrtMcgTDanga = fcPrtMcgTDanga + 0
                fcPrtMcgTHab = fcPrtMcgTHab + fcPrtMcgHab
            End If
        Next liRow
        BbPrt.PrintText("----------------------------------------" & Chr(13) & Chr(10), 0)
        BbPrt.PrintText("합    계                                " & Chr(13) & Chr(10), 0)
        ' The summary line reuses the item line's quantity, price and amount layout but leaves out
        ' the box columns.
        BbPrt.PrintText("" & _
                        "" & GsSu7Dan8String(fcPrtMcgTSu, fcPrtMcgTDanga) & _
                        GsRight(Space(11) & GsCurToString140(fcPrtMcgTHab, 0), 11) & _
                        Chr(13) & Chr(10), 0)
        BbPrt.PrintText("========================================" & Chr(13) & Chr(10), 0)
        ' The footer records the device, date and time, so two prints of one query can be told
        ' apart.
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & Chr(13) & Chr(10), 0)
        ' The trailing blank lines feed the paper past the tear bar.
        BbPrt.PrintText(" " & Chr(13) & Chr(10), 0)
        BbPrt.PrintText(" " & Chr(13) & Chr(10), 0)
        BbPrt.PrintText(" " & Chr(13) & Chr(10), 0)
        BbPrt.PrintText(" " & Chr(13) & Chr(10), 0)
        BbPrt.PrintText(" " & Chr(13) & Chr(10), 0)

        ' The wait blocks until the printer finishes. Status 0 reports completion, 1 reports paper
        ' out and 3 reports overheating; any other value shows no message.
        iPrnCancel = BbPrt.WaitUntilPrintEnd()
        BbPrt.Close()
        If (iPrnCancel = 0) Then
            MsgBox("* 출력완료 !")
        End If
        If (iPrnCancel = 1) Then
            MsgBox("* 용지부족 !")
        End If
        If (iPrnCancel = 3) Then
            MsgBox("* 과열대기 !")
        End If

        '--간이전표자료생성-3.기능별전표자료-------------------------------
        If (fiSetJumun = 0) Then
            ' The log text is built and saved after every print attempt, whatever status the
            ' printer returned.
            GsClgText = "매출상품집계" & Chr(13) & Chr(10)
        Else
            GsClgText = "주문상품집계" & Chr(13) & Chr(10)
        End If
        ' The source line joins GiDBA_Selt, GsDB_Bigo and the user name, cut to 30 display cells
        ' by GsGetDbLeftHan.
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & Chr(13) & Chr(10)
        GsClgText = GsClgText & "매 출 자: " & fsPrtPsnName & Chr(13) & Chr(10)
        GsClgText = GsClgText & "매 출 처: " & fsPrtTrsName & Chr(13) & Chr(10)
        GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & _
                                " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & Chr(13) & Chr(10)
        GsClgText = GsClgText & "매출금액: " & GsCurToString140(fcPrtMcgTHab, 0) & Chr(13) & Chr(10)

        ' Line breaks become "<BR>" so the log entry is stored as one string; the numeric
        ' arguments are passed unchanged to GtChtLogsInsert.
        Call GtChtLogsInsert(5, fiPrtYear, fiPrtMon, fiPrtDay, _
                                90, 0, 9000, _
                                Replace(GsClgText, Chr(13) & Chr(10), "<BR>"))
    End Sub
    '-[종료클릭시]--------------------------------------------------------
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        ' Closing fires MchGlstFrm_Closed, which saves the sort choice and clears GiRunMchGlst.
        Close()
    End Sub
    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ' Only hides the settings panel; the values already typed stay in place for the next
        ' query.
        ChtSetsFme.Visible = False
    End Sub
    '-[조회클릭시]------------------------------------------------------
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ' Opens the product code screen for the selected row.
        ftChtEnterRtn()
    End Sub
    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
    End Sub
    ''' <summary>
    ''' Toggles the totals panel that ftDisplayNotDisp fills with quantity, amount, exchange and
    ''' return totals.
    ''' </summary>
    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        If (ChtTotFme.Visible = False) Then
            ChtTotFme.Visible = True
        Else
            ChtTotFme.Visible = False
        End If
    End Sub
    '-[합계닫기]----------------------------------------------------------
    Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click
        ChtTotFme.Visible = False
    End Sub
    '-[조회처리루틴]------------------------------------------------------
    Private Sub ftChtEnterRtn()
        Dim oGcdNos As Decimal

        ' An empty grid has no current row to read, so nothing is opened.
        If (DataGrid1.VisibleRowCount = 0) Then
            Exit Sub
        End If
        ' Column 0 holds the product number; the totals row holds 0 there and is ignored below.
        oGcdNos = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        ' A zero number means the totals row or an unreadable value, so no product screen opens.
        If (oGcdNos = 0) Then
            Exit Sub
        End If

        '상품코드
        GcGdsCodeNos = oGcdNos

        'FormDirect호출
        mdiMain.GtRunGdsCode(0)
    End Sub
    '-[처음]--------------------------------------------------------------
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim liRow As Long
        Dim liCol As Long

        ' With no rows there is no current cell to move from, so each navigation button stops
        ' here.
        If (foMaxRow = 0) Then
            Exit Sub
        End If

        liRow = DataGrid1.CurrentCell.RowNumber
        liCol = DataGrid1.CurrentCell.ColumnNumber

        ' The old row is unselected first so only one row stays highlighted after the move.
        DataGrid1.UnSelect(liRow)
        liRow = 0
        DataGrid1.CurrentCell = New DataGridCell(liRow, liCol)
        DataGrid1.Select(liRow)
        ftGridSeltTitle()
    End Sub
    '-[위로 10줄]---------------------------------------------------------
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim liRow As Long
        Dim liCol As Long

        If (foMaxRow = 0) Then
            Exit Sub
        End If

        liRow = DataGrid1.CurrentCell.RowNumber
        liCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(liRow)
        ' Moving up ten is clamped at the top: from row 4, 4 - 10 = -6 becomes row 0.
        liRow = liRow - 10
        If (liRow < 0) Then
            liRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(liRow, liCol)
        DataGrid1.Select(liRow)
        ftGridSeltTitle()
    End Sub
    '-[앞으로]------------------------------------------------------------
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim liRow As Long
        Dim liCol As Long

        If (foMaxRow = 0) Then
            Exit Sub
        End If

        liRow = DataGrid1.CurrentCell.RowNumber
        liCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(liRow)
        liRow = liRow - 1
        ' One row up stops at row 0, which is the totals row.
        If (liRow < 0) Then
            liRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(liRow, liCol)
        DataGrid1.Select(liRow)
        ftGridSeltTitle()
    End Sub
    '-[뒤로]--------------------------------------------------------------
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim liRow As Long
        Dim liCol As Long

        If (foMaxRow = 0) Then
            Exit Sub
        End If

        liRow = DataGrid1.CurrentCell.RowNumber
        liCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(liRow)
        liRow = liRow + 1
        ' One row down stops at the last row, foMaxRow - 1.
        If (liRow > (foMaxRow - 1)) Then
            liRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(liRow, liCol)
        DataGrid1.Select(liRow)
        ftGridSeltTitle()
    End Sub
    '-[뒤로 10줄]---------------------------------------------------------
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim liRow As Long
        Dim liCol As Long

        If (foMaxRow = 0) Then
            Exit Sub
        End If

        liRow = DataGrid1.CurrentCell.RowNumber
        liCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(liRow)
        liRow = liRow + 10
        ' Moving down ten is clamped at the bottom: with 15 rows, row 8 + 10 = 18 becomes row 14.
        If (liRow > (foMaxRow - 1)) Then
            liRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(liRow, liCol)
        DataGrid1.Select(liRow)
        ftGridSeltTitle()
    End Sub
    '-[끝]----------------------------------------------------------------
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim liRow As Long
        Dim liCol As Long

        If (foMaxRow = 0) Then
            Exit Sub
        End If

        liRow = DataGrid1.CurrentCell.RowNumber
        liCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(liRow)
        ' The column is kept, so the cursor stays in the same column at the last row.
        liRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(liRow, liCol)
        DataGrid1.Select(liRow)
        ftGridSeltTitle()
    End Sub
    '-[사원조회]----------------------------------------------------------
    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        ftPsnHelpRtn()
    End Sub
    ''' <summary>
    ''' Opens the employee search and, on a pick, writes the chosen number into the box and looks up
    ''' its key and name at once.
    ''' </summary>
    Private Sub ftPsnHelpRtn()
        ' The search string is cleared so the dialog opens without a leftover filter from an
        ' earlier call.
        GsPsnHelpStr = ""
        If (GiRunPsnHelp = 0) Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If
        If (GiPsnHelpFlg = 1) Then
            ChtPsnNoTxt.Text = GcPsnHelpNos

            ' The lookup runs immediately, so an unknown number is cleared before the box takes
            ' focus again.
            Call ftDisplayPsnName()

            ChtPsnNoTxt.Focus()                           '사원
        End If
    End Sub
    '-[사원번호표시]------------------------------------------------------
    Private Sub ftDisplayPsnName()
        ' Parses the typed number, looks up the key, and then either shows the reformatted number
        ' with the name from GsCdeName or clears everything, so the text and the key never
        ' disagree.
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)
        ' A zero key means the number was not found, and the employee filter is dropped entirely.
        If (fcSetPsnKey <> 0) Then
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If
    End Sub
    '-[사원번호]----------------------------------------------------------
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        ' The on-screen keyboard is seeded with the current text and returns its result through
        ' GsKeyBoardStr.
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)

        'FormDirect호출
        If (GiRunKeyBoard = 0) Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        ' On accept, the entry is cut to 30 characters, looked up, and focus moves on to the
        ' customer box; on cancel, focus stays on the employee box.
        If (GiKeyBoardFlg = 1) Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayPsnName()
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub
    '-[사원번호]----------------------------------------------------------
    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        ' Resetting fiSw makes the next number key replace the old text instead of adding to it.
        fiSw = 0
        ChtPsnNoTxt.BackColor = System.Drawing.Color.Yellow               '노란색
    End Sub
    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        If (fiSw = 0) Then
            ' Only digits, the decimal point, plus and minus clear the box. Arrow, Enter and
            ' function keys set fiSw without touching the text.
            If ((e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract)) Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        ' Escape and Down jump to the close button, Enter moves to the customer box, and F1 opens
        ' the employee search.
        If (e.KeyCode = Keys.Escape) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.Up) Then
            ChtPsnNoTxt.Focus()
        End If
        If (e.KeyCode = Keys.Return) Then
            ChtTrsNoTxt.Focus()
        End If
        If (e.KeyCode = Keys.Down) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.F1) Then
            Call ftPsnHelpRtn()
        End If
    End Sub
    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = System.Drawing.Color.White                '백색
        ' Every exit from the box re-validates the number, so a typed unknown number is cleared
        ' when focus leaves.
        Call ftDisplayPsnName()
    End Sub
    '-[거래처조회]--------------------------------------------------------
    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        ftTrsHelpRtn()
    End Sub
    ''' <summary>
    ''' Opens the customer search and, on a pick, loads the number and validates it the same way as
    ''' the employee search.
    ''' </summary>
    Private Sub ftTrsHelpRtn()
        ' These globals set the dialog's mode and clear any employee restriction or search text
        ' before it opens.
        GiTrsHelpSel = 1
        GiTrsHelpPsn = 0
        GcTrsHelpPsn = 0
        GsTrsHelpStr = ""
        If (GiRunTrsHelp = 0) Then
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If
        If (GiTrsHelpFlg = 1) Then
            ChtTrsNoTxt.Text = GcTrsHelpNos

            Call ftDisplayTrsName()

            ChtTrsNoTxt.Focus()                           '거래처
        End If
    End Sub
    '-[거래처번호표시]----------------------------------------------------
    Private Sub ftDisplayTrsName()
        ' Same rule as the employee lookup: a zero key clears the number, the name and the
        ' customer filter.
        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        fcSetTrsKey = GcTSnoToTSkey(foSetTrsNo)
        If (fcSetTrsKey <> 0) Then
            ChtTrsNoTxt.Text = GsCstr(foSetTrsNo, 1)
            ChtTrsNameTxt.Text = GsCdeName
        Else
            foSetTrsNo = 0
            fcSetTrsKey = 0
            ChtTrsNoTxt.Text = ""
            ChtTrsNameTxt.Text = ""
        End If
    End Sub
    '-[거래처번호]--------------------------------------------------------
    Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click
        ' Same keyboard flow as the employee number, except that an accepted entry moves focus to
        ' the close button.
        GsKeyBoardStr = Trim(ChtTrsNoTxt.Text)

        'FormDirect호출
        If (GiRunKeyBoard = 0) Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If (GiKeyBoardFlg = 1) Then
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayTrsName()
            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub
    '-[거래처번호]--------------------------------------------------------
    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        fiSw = 0
        ChtTrsNoTxt.BackColor = System.Drawing.Color.Yellow               '노란색
    End Sub
    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        If (fiSw = 0) Then
            ' The same first-key replace rule as the employee box.
            If ((e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract)) Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        If (e.KeyCode = Keys.Escape) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.Up) Then
            ChtPsnNoTxt.Focus()
        End If
        ' Enter and Down both go to the close button here, and Up returns to the employee box.
        If (e.KeyCode = Keys.Return) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.Down) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.F1) Then
            Call ftTrsHelpRtn()
        End If
    End Sub
    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ChtTrsNoTxt.BackColor = System.Drawing.Color.White                '백색
        ' Leaving the box runs the lookup, so an invalid customer number never reaches the query.
        Call ftDisplayTrsName()
    End Sub
    '-[Click]-------------------------------------------------------------
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ' Both click and double-click only refresh the title strip; the product screen opens
        ' through ChtViewCmd.
        ftGridSeltTitle()
    End Sub
    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub
    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hiding the title strip hands focus back to the grid for keyboard navigation.
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub
    '-[자료선택처리]------------------------------------------------------
    Private Sub ftGridSeltTitle()
        ' sstr collects the title text, and ostr holds the formatted product number.
        Dim sstr As String
        Dim ostr As String

        sstr = ""
        ' With no rows the title is emptied but the strip is still shown.
        If (foMaxRow > 0) Then
            '상품번호
            ostr = GsNos10(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString), 0)
            ' The number text is split at characters 1-3, 4-6 and 7-10, each passed through Val to
            ' drop leading zeros; "0010020003" becomes "1-2-3".
            sstr = sstr & Val(Mid(ostr, 1, 3)) & "-" & Val(Mid(ostr, 4, 3)) & "-" & Val(Mid(ostr, 7, 4)) & " "
            '상품명,규격
            sstr = sstr & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "") & " "
            sstr = sstr & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "") & " "
        End If
        ' Spaces inside the name and spec are removed so more of the text fits in the 32-cell
        ' title.
        ChtTitleFme.Visible = True
        '-[Title]--------------------------------------------------------
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sstr), 32)
    End Sub
    '-[화면조회처리]------------------------------------------------------
    Private Sub ftDisplayGdsCode()
        Dim WelderixDataAdapter As SqlCeDataAdapter
        Dim WelderixDataTable As DataTable
        Dim WelderixBindingSource As BindingSource
        Dim vStDate As String
        Dim vEdDate As String
        Dim vSelt As String

        '--조건설정------------------------------------------------------------------
        vStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)                     '시작선택
        ' The query filters headers and lines both by the date string and by year, month and day
        ' parts. For a start of year Y, month 3, day 5, the part test is Year>Y, or Year=Y with
        ' Mon>3, or Year=Y with Mon=3 and Day>=5.
        vEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)                     '종료선택
        '--조건설정------------------------------------------------------------------

        vSelt = " Select  GcdNo As 번호, " & _
                "         GcdName As 상품명, " & _
                "         GcdKyg As 규격, " & _
                "         Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " & _
                "         Convert(nVarChar(16),Sum(McgSu),0) As 수량, " & _
                "         '' As 단가, " & _
                "         Convert(nVarChar(16),Sum(McgHab),0) As 금액, " & _
                "         Convert(nVarChar(16),GcdBoxSu,0) As 박스수량, " & _
                "         '' As 박스, " & _
                "         '' As 낱개, " & _
                "         GcdBarcode As 바코드, " & _
                "         TcdName As 매입처, " & _
                "         Convert(nVarChar(16),Sum(McgChaek),0) As 차액, " & _
                "         Convert(nVarChar(16),Sum(Case When McgSu<0 Then McgSu Else 0 End),0) As 교환수, " & _
                "         Convert(nVarChar(16),Sum(Case When McgHab<0 Then McgHab Else 0 End),0) As 교환금액, " & _
                "         Convert(nVarChar(16),Sum(Case When McgPasonChk=1 Then McgSu Else 0 End),0) As 반품수, " & _
                "         Convert(nVarChar(16),Sum(Case When McgPasonChk=1 Then McgHab Else 0 End),0) As 반품금액, " & _
                "         '' As 매출원가, " & _
                "         Convert(nVarChar(16),Sum(McgIik),0) As 매출이익, " & _
                "         '' As 매익율, " & _
                "         '' As 이익율, " & _
                "         '' As 과세매출, " & _
                "         Convert(nVarChar(16),Sum(McgGum),0) As 공급가, " & _
                "         Convert(nVarChar(16),Sum(McgBuga),0) As 세액, " & _
                "         Convert(nVarChar(16),Sum(McgNtx),0) As 면세매출, " & _
                "         Convert(nVarChar(16),Sum(McgZtax),0) As 영세매출, " & _
                "         Convert(nVarChar(16),GcdDanga,0) As 매입단가i, " & _
                "         '' As 매입금액i, " & _
                "         Convert(nVarChar(16),GcdMech,0) As 매출단가o, " & _
                "         '' As 매출금액o, " & _
                "         '' As 입출차액, " & _
                "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태, " & _
                "         '' As 기타 " & _
                " from    ((MipChit Inner Join MipGods     On   (MctYear=McgYear And MctMon=McgMon And MctDay=McgDay " & _
                "    And  McgIO=" & fiSetJumunGds & " And MctChtNo=McgChtNo " & _
                "    And  MctIO=2 And MctSss10=" & fiSetJumun & ")) " & _
                "         Inner Join GdsCode On McgGdsKey=GcdKey) " & _
                "         Left Outer Join TrsCode On GcdMeipKey=TcdKey " & _
                " Where   GcdNo>0 " & fsSeltSQL & " " & _
                "   And   MctIO=2 And MctSss10=" & fiSetJumun & " And MctDay>0 " & _
                "   And   MctDate BetWeen '" & vStDate & "' And '" & vEdDate & "' " & _
                "   And   ( ( MctYear>" & Val(Mid(vStDate, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(vStDate, 1, 4)) & _
                                       " And MctMon>" & Val(Mid(vStDate, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(vStDate, 1, 4)) & _
                                       " And MctMon=" & Val(Mid(vStDate, 5, 2)) & _
                                       " And MctDay>=" & Val(Mid(vStDate, 7, 2)) & " ) ) " & _
                "   And   ( ( MctYear<" & Val(Mid(vEdDate, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(vEdDate, 1, 4)) & _
                                       " And MctMon<" & Val(Mid(vEdDate, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(vEdDate, 1, 4)) & _
                                       " And MctMon=" & Val(Mid(vEdDate, 5, 2)) & _
                                       " And MctDay<=" & Val(Mid(vEdDate, 7, 2)) & " ) ) " & _
                "   And   McgIO=" & fiSetJumunGds & " And McgDay>0 " & _
                "   And   McgDate BetWeen '" & vStDate & "' And '" & vEdDate & "' " & _
                "   And   ( ( McgYear>" & Val(Mid(vStDate, 1, 4)) & " ) Or ( McgYear=" & Val(Mid(vStDate, 1, 4)) & _
                                       " And McgMon>" & Val(Mid(vStDate, 5, 2)) & " ) Or ( McgYear=" & Val(Mid(vStDate, 1, 4)) & _
                                       " And McgMon=" & Val(Mid(vStDate, 5, 2)) & _
                                       " And McgDay>=" & Val(Mid(vStDate, 7, 2)) & " ) ) " & _
                "   And   ( ( McgYear<" & Val(Mid(vEdDate, 1, 4)) & " ) Or ( McgYear=" & Val(Mid(vEdDate, 1, 4)) & _
                                       " And McgMon<" & Val(Mid(vEdDate, 5, 2)) & " ) Or ( McgYear=" & Val(Mid(vEdDate, 1, 4)) & _
                                       " And McgMon=" & Val(Mid(vEdDate, 5, 2)) & _
                                       " And McgDay<=" & Val(Mid(vEdDate, 7, 2)) & " ) ) " & _
                "         " & IIf((fcSetPsnKey <> 0), " And MctPsnKey=" & fcSetPsnKey & " ", "") & " " & _
                "         " & IIf((fcSetTrsKey <> 0), " And MctTrsKey=" & fcSetTrsKey & " ", "") & " " & _
                " Group by GcdNo, GcdName, GcdKyg, GcdTax, GcdZtax, " & _
                "         GcdBoxSu, GcdBarcode, TcdName, " & _
                "         GcdDanga, GcdMech, GcdPsel1 "

        ' The second select adds blank rows numbered 0 with the same 33 columns. The sort puts
        ' them ahead of the products, and ftDisplayNotDisp overwrites row 0 with the totals.
        vSelt = vSelt & " Union All " & _
                " Select  0 As 번호, " & _
                "         '' As 상품명, " & _
                "         '' As 규격, " & _
                "         '' As 구분, " & _
                "         '' As 수량, " & _
                "         '' As 단가, " & _
                "         '' As 금액, " & _
                "         '' As 박스수량, " & _
                "         '' As 박스, " & _
                "         '' As 낱개, " & _
                "         '' As 바코드, " & _
                "         '' As 매입처, " & _
                "         '' As 차액, " & _
                "         '' As 교환수, " & _
                "         '' As 교환금액, " & _
                "         '' As 반품수, " & _
                "         '' As 반품금액, " & _
                "         '' As 매출원가, " & _
                "         '' As 매출이익, " & _
                "         '' As 매익율, " & _
                "         '' As 이익율, " & _
                "         '' As 과세매출, " & _
                "         '' As 공급가, " & _
                "         '' As 세액, " & _
                "         '' As 면세매출, " & _
                "         '' As 영세매출, " & _
                "         '' As 매입단가i, " & _
                "         '' As 매입금액i, " & _
                "         '' As 매출단가o, " & _
                "         '' As 매출금액o, " & _
                "         '' As 입출차액, " & _
                "         '' As 상태, " & _
                "         '' As 기타 " & _
                " from    ComCode "

        '정렬순서
        If (ChtOdr1Opt.Checked = True) Then
            ' Sorting by number puts the 0 row first, since the product rows all have GcdNo>0.
            vSelt = vSelt & " Order By 번호 "
        End If

        '정렬순서
        If (ChtOdr2Opt.Checked = True) Then
            ' Sorting by name puts the blank-named 0 row before the named products, so the totals
            ' still land in row 0.
            vSelt = vSelt & " Order By 상품명, 규격 "
        End If

        ' The grid is hidden while it is rebound so it does not repaint during the fill.
        DataGrid1.Visible = False

        ' The adapter runs on the shared connection GAdoCon; the table name must match the
        ' MappingName in ftInitColsRtn for the column styles to apply.
        WelderixDataAdapter = New SqlCeDataAdapter(vSelt, GAdoCon)
        WelderixDataTable = New DataTable("WelderixDataTable")
        WelderixBindingSource = New BindingSource

        Try
            ' Sums come back as nvarchar text, so every grid cell is a string and ftDisplayNotDisp
            ' can write formatted text back into it.
            WelderixDataAdapter.Fill(WelderixDataTable)

            WelderixBindingSource.DataSource = WelderixDataTable
            DataGrid1.DataSource = WelderixBindingSource
            ' The row count includes the blank totals row, so a query that matches no products
            ' still reports a non-zero count.
            foMaxRow = WelderixBindingSource.Count

        Catch ex As Exception
            ' On failure the row count is zeroed so navigation, totals and printing treat the grid
            ' as empty, and the error is shown with its number.
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' The adapter and its command are disposed on both the success and the failure path.
            WelderixDataAdapter.SelectCommand.Dispose()
            WelderixDataAdapter.Dispose()
        End Try

        ' The column count is set even after a failure, so InitColsCmd can still restyle an empty
        ' grid.
        foMaxCol = 33
        ' Column styling and totals run only when rows came back.
        If (foMaxRow > 0) Then
            '칼럼재설정
            Call ftInitColsRtn(1)

            '합계
            Call ftDisplayNotDisp()
        End If
        ' Row 0 is selected last, so the cursor starts on the totals row.
        DataGrid1.Visible = True

        '화면Data선택처리
        Call ftGotoDataGrid(0)
    End Sub
    '-[합계]--------------------------------------------------------------
    Private Sub ftDisplayNotDisp()
        ' Walks every row once: it captures the raw strings, rewrites them as formatted text,
        ' fills the computed columns, sums them, and finally writes the totals over row 0.
        Dim tiRow As Long

        Dim sNo As String
        Dim sName As String
        Dim sKyg As String
        Dim sSe As String
        Dim sSu As String
        Dim sDan As String
        Dim sHab As String
        Dim sBoxSu As String
        Dim sBox As String
        Dim sEa As String
        Dim sBar As String
        Dim sTrs As String
        Dim sChaek As String
        Dim sReSu As String
        Dim sReHab As String
        Dim sPaSu As String
        Dim sPaHab As String
        Dim sPaIG As String
        Dim sIik As String
        Dim sIikRun As String
        Dim sIRun As String
        Dim sTax As String
        Dim sGum As String
        Dim sBuga As String
        Dim sNTax As String
        Dim sZTax As String
        Dim sMeipDan As String
        Dim sMeip As String
        Dim sMechDan As String
        Dim sMech As String
        Dim sChlg As String
        Dim sGdsPsel As String
        Dim sEtcBun As String

        ' One running total per summed column; the ratio columns are not summed but recomputed
        ' from the totals at the end.
        Dim tSuTotal As Decimal = 0
        Dim tHabTotal As Decimal = 0
        Dim tBoxTotal As Decimal = 0
        Dim tEaTotal As Decimal = 0
        Dim tChaekTotal As Decimal = 0
        Dim tReSuTotal As Decimal = 0
        Dim tReHabTotal As Decimal = 0
        Dim tPaSuTotal As Decimal = 0
        Dim tPaHabTotal As Decimal = 0
        Dim tWongaTotal As Decimal = 0
        Dim tIikTotal As Decimal = 0
        Dim tTaxTotal As Decimal = 0
        Dim tGumTotal As Decimal = 0
        Dim tBugaTotal As Decimal = 0
        Dim tNTaxTotal As Decimal = 0
        Dim tZTaxTotal As Decimal = 0
        Dim tMeipHabTotal As Decimal = 0
        Dim tMechHabTotal As Decimal = 0
        Dim tChlgTotal As Decimal = 0

        ' Only the first four panel captions are used, and the other three are blanked.
        ChtTotTitle1Lbl.Text = "수량"
        ChtTotTitle2Lbl.Text = "매출금액"
        ChtTotTitle3Lbl.Text = "교환"
        ChtTotTitle4Lbl.Text = "반품"
        ChtTotTitle5Lbl.Text = ""
        ChtTotTitle6Lbl.Text = ""
        ChtTotTitle7Lbl.Text = ""

        ' Panel values are blanked first so they stay empty if the loop fails partway.
        ChtTotGum1Lbl.Text = ""
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""

        ' Row 0 is the blank union row; its cells hold only empty text, so it adds zero before it
        ' is overwritten with the totals.
        For tiRow = 0 To (foMaxRow - 1)
            sNo = Trim(DataGrid1.Item(tiRow, 0).ToString)                           '번호
            sName = Trim(DataGrid1.Item(tiRow, 1).ToString)                         '상품명
            sKyg = Trim(DataGrid1.Item(tiRow, 2).ToString)                          '규격
            sSe = Trim(DataGrid1.Item(tiRow, 3).ToString)                           '구분
            sSu = Trim(DataGrid1.Item(tiRow, 4).ToString)                           '수량
            ' Each raw value is read into a string before its cell is overwritten, because the
            ' derived columns below are worked out from these raw strings.
            DataGrid1.Item(tiRow, 4) = GsCurToString122(Val(sSu), 0)
            sDan = Trim(DataGrid1.Item(tiRow, 5).ToString)                          '단가
            sHab = Trim(DataGrid1.Item(tiRow, 6).ToString)                          '금액
            DataGrid1.Item(tiRow, 6) = GsCurToString140(Val(sHab), 0)
            sBoxSu = Trim(DataGrid1.Item(tiRow, 7).ToString)                        '박스수량
            DataGrid1.Item(tiRow, 7) = GsCurToString140(Val(sBoxSu), 0)
            sBox = Trim(DataGrid1.Item(tiRow, 8).ToString)                          '박스
            sEa = Trim(DataGrid1.Item(tiRow, 9).ToString)                           '낱개
            sBar = Trim(DataGrid1.Item(tiRow, 10).ToString)                         '바코드
            sTrs = Trim(DataGrid1.Item(tiRow, 11).ToString)                         '매입처
            sChaek = Trim(DataGrid1.Item(tiRow, 12).ToString)                       '차액
            DataGrid1.Item(tiRow, 12) = GsCurToString140(Val(sChaek), 0)
            sReSu = Trim(DataGrid1.Item(tiRow, 13).ToString)                        '교환수
            DataGrid1.Item(tiRow, 13) = GsCurToString122(Val(sReSu), 0)
            sReHab = Trim(DataGrid1.Item(tiRow, 14).ToString)                       '교환금액
            DataGrid1.Item(tiRow, 14) = GsCurToString140(Val(sReHab), 0)
            sPaSu = Trim(DataGrid1.Item(tiRow, 15).ToString)                        '반품수
            DataGrid1.Item(tiRow, 15) = GsCurToString122(Val(sPaSu), 0)
            sPaHab = Trim(DataGrid1.Item(tiRow, 16).ToString)                       '반품금액
            DataGrid1.Item(tiRow, 16) = GsCurToString140(Val(sPaHab), 0)
            sPaIG = Trim(DataGrid1.Item(tiRow, 17).ToString)                        '매출원가
            sIik = Trim(DataGrid1.Item(tiRow, 18).ToString)                         '매출이익
            DataGrid1.Item(tiRow, 18) = GsCurToString140(Val(sIik), 0)
            sIikRun = Trim(DataGrid1.Item(tiRow, 19).ToString)                      '매익율
            ' The two profit-rate columns come from GcPiik1 and GcPiik2 on the row's profit and
            ' amount, not from any value the query returned.
            DataGrid1.Item(tiRow, 19) = GsCurToString122(GcPiik1(Val(sIik), Val(sHab)), 0)
            sIRun = Trim(DataGrid1.Item(tiRow, 20).ToString)                        '이익율
            DataGrid1.Item(tiRow, 20) = GsCurToString122(GcPiik2(Val(sIik), Val(sHab)), 0)
            sTax = Trim(DataGrid1.Item(tiRow, 21).ToString)                         '과세매출
            sGum = Trim(DataGrid1.Item(tiRow, 22).ToString)                         '공급가
            DataGrid1.Item(tiRow, 22) = GsCurToString140(Val(sGum), 0)
            sBuga = Trim(DataGrid1.Item(tiRow, 23).ToString)                        '세액
            DataGrid1.Item(tiRow, 23) = GsCurToString140(Val(sBuga), 0)
            sNTax = Trim(DataGrid1.Item(tiRow, 24).ToString)                        '면세매출
            DataGrid1.Item(tiRow, 24) = GsCurToString140(Val(sNTax), 0)
            sZTax = Trim(DataGrid1.Item(tiRow, 25).ToString)                        '영세매출
            DataGrid1.Item(tiRow, 25) = GsCurToString140(Val(sZTax), 0)
            sMeipDan = Trim(DataGrid1.Item(tiRow, 26).ToString)                     '매입단가
            DataGrid1.Item(tiRow, 26) = GsCurToString122(Val(sMeipDan), 0)
            sMeip = Trim(DataGrid1.Item(tiRow, 27).ToString)                        '매입금액
            sMechDan = Trim(DataGrid1.Item(tiRow, 28).ToString)                     '매출단가
            DataGrid1.Item(tiRow, 28) = GsCurToString122(Val(sMechDan), 0)
            sMech = Trim(DataGrid1.Item(tiRow, 29).ToString)                        '매출금액
            sChlg = Trim(DataGrid1.Item(tiRow, 30).ToString)                        '입출차액
            sGdsPsel = Trim(DataGrid1.Item(tiRow, 31).ToString)                     '상태
            sEtcBun = Trim(DataGrid1.Item(tiRow, 32).ToString)                      '기타

            '박스
            Call GtSuBxConvertBoxEa(Val(sSu), Val(sBoxSu))
            ' Box and piece counts come from GtSuBxConvertBoxEa through GcBox and GcEa. The unit
            ' price is amount ÷ quantity to 2 places, cost is amount - profit, and taxable sales
            ' are supply + tax. With quantity 10, amount 15000 and profit 3000, the price is 1500
            ' and the cost 12000.
            DataGrid1.Item(tiRow, 8) = GsCurToString140(GcBox, 0)
            DataGrid1.Item(tiRow, 9) = GsCurToString140(GcEa, 0)

            '단가
            DataGrid1.Item(tiRow, 5) = GsCurToString122(GcDiv(Val(sHab), Val(sSu), 2), 0)

            '매출원가
            DataGrid1.Item(tiRow, 17) = GsCurToString140((Val(sHab) - Val(sIik)), 0)

            '과세매출
            DataGrid1.Item(tiRow, 21) = GsCurToString140((Val(sGum) + Val(sBuga)), 0)

            '매입금액,매출금액
            DataGrid1.Item(tiRow, 27) = GsCurToString140(GcMul(Val(sSu), Val(sMeipDan), 0), 0)
            ' Purchase and sales amounts are quantity × the product's stored unit prices, so they
            ' can differ from the amount actually summed.
            DataGrid1.Item(tiRow, 29) = GsCurToString140(GcMul(Val(sSu), Val(sMechDan), 0), 0)

            '입출차액
            sMeip = GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 27).ToString))   '매입금액
            ' The just-formatted cells are parsed back with GcStrToCurrency, not Val, and the
            ' difference is sales minus purchase.
            sMech = GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 29).ToString))   '매출금액
            DataGrid1.Item(tiRow, 30) = GsCurToString140(GcSub(Val(sMech), Val(sMeip), 0), 0)

            'Change[상태표시]------------------------------------------------
            If (Trim(DataGrid1.Item(tiRow, (foMaxCol - 2)).ToString) <> "") Then
                ' A non-empty status column (foMaxCol - 2, that is 31) adds an 'X' in front of the
                ' product name.
                DataGrid1.Item(tiRow, 1) = "'X'" & Trim(DataGrid1.Item(tiRow, 1).ToString)
            End If

            '합계---------------------------------------------------------------------------------
            tSuTotal = tSuTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 4).ToString))          '수량
            ' The totals read the formatted cells back, so they add exactly what the grid shows.
            tHabTotal = tHabTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 6).ToString))        '금액
            tBoxTotal = tBoxTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 8).ToString))        '박스
            tEaTotal = tEaTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 9).ToString))          '낱개
            tChaekTotal = tChaekTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 12).ToString))   '차액
            tReSuTotal = tReSuTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 13).ToString))     '교환수
            tReHabTotal = tReHabTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 14).ToString))   '교환금액
            tPaSuTotal = tPaSuTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 15).ToString))     '반품수
            tPaHabTotal = tPaHabTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 16).ToString))   '반품금액
            tWongaTotal = tWongaTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 17).ToString))   '매출원가
            tIikTotal = tIikTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 18).ToString))       '매출이익
            tTaxTotal = tTaxTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 21).ToString))       '과세매출
            tGumTotal = tGumTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 22).ToString))       '공급가
            tBugaTotal = tBugaTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 23).ToString))     '세액
            tNTaxTotal = tNTaxTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 24).ToString))     '면세매출
            tZTaxTotal = tZTaxTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 25).ToString))     '영세매출
            tMeipHabTotal = tMeipHabTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 27).ToString)) '매입금액i
            tMechHabTotal = tMechHabTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 29).ToString)) '매출금액o
            tChlgTotal = tChlgTotal + GcStrToCurrency(Trim(DataGrid1.Item(tiRow, 30).ToString))     '입출차액
        Next tiRow

        '첫행-[합계표시]-----------------------------------------------------------
        tiRow = 0
        ' The label goes into the name column, while column 0 keeps the number 0 that printing and
        ' ftChtEnterRtn test for.
        DataGrid1.Item(tiRow, 1) = "*[합  계]*"                                         '합계표시
        '수량
        DataGrid1.Item(tiRow, 4) = GsCurToString122(tSuTotal, 0)
        '금액
        DataGrid1.Item(tiRow, 6) = GsCurToString140(tHabTotal, 0)
        '박스
        DataGrid1.Item(tiRow, 8) = GsCurToString140(tBoxTotal, 0)
        '낱개
        DataGrid1.Item(tiRow, 9) = GsCurToString140(tEaTotal, 0)
        '차액
        DataGrid1.Item(tiRow, 12) = GsCurToString140(tChaekTotal, 0)
        '교환수
        DataGrid1.Item(tiRow, 13) = GsCurToString122(tReSuTotal, 0)
        '교환금액
        DataGrid1.Item(tiRow, 14) = GsCurToString140(tReHabTotal, 0)
        '반품수
        DataGrid1.Item(tiRow, 15) = GsCurToString122(tPaSuTotal, 0)
        '반품금액
        DataGrid1.Item(tiRow, 16) = GsCurToString140(tPaHabTotal, 0)
        '매출원가
        DataGrid1.Item(tiRow, 17) = GsCurToString140(tWongaTotal, 0)
        '매출이익
        DataGrid1.Item(tiRow, 18) = GsCurToString140(tIikTotal, 0)
        '과세매출
        DataGrid1.Item(tiRow, 21) = GsCurToString140(tTaxTotal, 0)
        '공급가
        DataGrid1.Item(tiRow, 22) = GsCurToString140(tGumTotal, 0)
        '세액
        DataGrid1.Item(tiRow, 23) = GsCurToString140(tBugaTotal, 0)
        '면세매출
        DataGrid1.Item(tiRow, 24) = GsCurToString140(tNTaxTotal, 0)
        '영세매출
        DataGrid1.Item(tiRow, 25) = GsCurToString140(tZTaxTotal, 0)
        '매입금액
        DataGrid1.Item(tiRow, 27) = GsCurToString140(tMeipHabTotal, 0)
        '매출금액
        DataGrid1.Item(tiRow, 29) = GsCurToString140(tMechHabTotal, 0)
        '입출차액
        DataGrid1.Item(tiRow, 30) = GsCurToString140(tChlgTotal, 0)

        '비율
        DataGrid1.Item(tiRow, 5) = GsCurToString122(GcDiv(tHabTotal, tSuTotal, 2), 0)                       '단가
        ' The unit price and both profit rates of the totals row are recomputed from the summed
        ' amount, quantity and profit rather than added up.
        DataGrid1.Item(tiRow, 19) = GsCurToString122(GcPiik1(tIikTotal, tHabTotal), 0)                      '매익율
        DataGrid1.Item(tiRow, 20) = GsCurToString122(GcPiik2(tIikTotal, tHabTotal), 0)                      '이익율

        '합계표시
        ChtTotGum1Lbl.Text = GsCurToString122(tSuTotal, 0)   '수량
        ' The totals panel repeats four of the row-0 figures.
        ChtTotGum2Lbl.Text = GsCurToString140(tHabTotal, 0)  '금액
        ChtTotGum3Lbl.Text = GsCurToString140(tReHabTotal, 0) '교환
        ChtTotGum4Lbl.Text = GsCurToString140(tPaHabTotal, 0) '반품
    End Sub
    '-[화면Data선택처리]--------------------------------------------------
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        ' With no rows there is nothing to select.
        If (foMaxRow = 0) Then
            Exit Sub
        End If

        ' The requested row is clamped to the last row; callers in this form always pass 0.
        If (oRow > foMaxRow - 1) Then
            oRow = foMaxRow - 1
        End If

        ' The cursor moves to column 0 of the row, and that row is highlighted.
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub
    '-[화면칼럼정의]------------------------------------------------------
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' Restyles the grid with every column 30 wide; it does nothing until foMaxCol has been set
        ' by a query.
        If (foMaxCol > 0) Then
            Call ftInitColsRtn(0)
        End If

        '화면Data선택처리
        Call ftGotoDataGrid(0)
    End Sub
    '-[화면칼럼정의처리]--------------------------------------------------
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        ' Builds one text column style per result column from a name[width] list and replaces the
        ' grid's table styles with it.
        Dim ComTextBoxColumn As DataGridTextBoxColumn
        Dim ComTableStyle As New DataGridTableStyle
        Dim sstr As String
        Dim stemp As String
        Dim ColNo As Integer
        Dim iLen As Integer

        '테이블전체설정
        ComTableStyle.MappingName = "WelderixDataTable"

        ' Entries must stay in the same order and number as the select list; the text before "["
        ' is the column name and the digits inside are its width.
        sstr = "번호[], 상품명[80], 규격[], 구분[30], 수량[], 단가[], 금액[70], " & _
               "박스수량[], 박스[30], 낱개[30], 바코드[90], 매입처[80], " & _
               "차액[70], 교환수[], 교환금액[70], 반품수[], 반품금액[70], 매출원가[70], 매출이익[70], " & _
               "매익율[], 이익율[], 과세매출[70], 공급가[70], 세액[70], 면세매출[70], 영세매출[70], " & _
               "매입단가i[], 매입금액i[70], 매출단가o[], 매출금액o[70], 입출차액[70], 상태[30], 기타[] "
        ' The list is split at commas, and the loop then reads GsString(1) to GsString(foMaxCol)
        ' as the pieces.
        iLen = GiGetTxtData(sstr, ",")

        '화면칼럼클리어
        ComTableStyle.GridColumnStyles.Clear()

        For ColNo = 1 To foMaxCol
            ComTextBoxColumn = New DataGridTextBoxColumn

            ' For "상품명[80]" the name is 상품명 and the width 80.
            stemp = GsLeft(GsString(ColNo), InStr(GsString(ColNo), "[") - 1)
            iLen = GiStrToInteger3(Mid(GsString(ColNo), InStr(GsString(ColNo), "[") + 1))
            ' Empty brackets parse as 0 and fall back to a width of 50, so "번호[]" becomes 50 wide.
            If (iLen = 0) Then iLen = 50

            With ComTextBoxColumn
                .MappingName = stemp
                .HeaderText = stemp
                .Width = iLen
                .NullText = ""
                ' Mode 0 overrides every width with 30, and mode 1 keeps the widths from the list.
                If (iSel = 0) Then
                    .Width = 30
                End If
            End With
            ComTableStyle.GridColumnStyles.Add(ComTextBoxColumn)
        Next ColNo

        'DataGrid테이블클리어
        DataGrid1.TableStyles.Clear()
        ' The old styles are cleared first so only one style maps to the table.
        DataGrid1.TableStyles.Add(ComTableStyle)

        'DataGrid Focus
        DataGrid1.Focus()
    End Sub
    '-[화면환경정보읽기]--------------------------------------------------
    Private Sub ftReadSettingRtn()
        ' iCount holds the stored sort choice.
        Dim iCount As Integer

        '정렬
        iCount = GiGetEnvironment(GsUserID, "MchGlstOrder", 1)
        ' A stored 1 selects name order, and any other value selects number order.
        If (iCount = 1) Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If
    End Sub
    '-[화면환경정보-쓰기]-------------------------------------------------
    Private Sub ftWriteSettingRtn()
        Dim iCount As Integer

        '정렬
        iCount = 0
        ' Writes 1 for name order and 0 otherwise, the same values ftReadSettingRtn tests on the
        ' next load.
        If (ChtOdr2Opt.Checked = True) Then
            iCount = 1
        End If
        ' Saved per user through GsUserID, so each user keeps their own sort order.
        GiUpdateEnvironment(GsUserID, "MchGlstOrder", iCount, 1)
    End Sub
End Class
