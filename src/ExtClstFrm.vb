Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

''' <summary>
''' This screen lists miscellaneous slips of one type (codes 2 to 9) by date range, employee and
''' customer. It can open or print the selected slip, or print the list.
''' </summary>
Public Class ExtClstFrm

    '-------------------------------------
    '조회
    '-------------------------------------
    Private fiSw As Integer

    Private fsSeltSQL As String
    ''' <summary>
    ''' Row count of the last query, taken from the binding source. It is 0 after an empty or failed
    ''' query, and every grid navigation button, the title bar text and the list print loop check it
    ''' before touching rows.
    ''' </summary>
    Private foMaxRow As Long
    ''' <summary>
    ''' Set to 13 after each query, matching the thirteen entries of the header string in
    ''' ftInitColsRtn. It stays 0 until the first query, so the compact column button does nothing
    ''' before then.
    ''' </summary>
    Private foMaxCol As Long
    '
    '조건 1 - 거래일자 (사업년도) + 
    '-------------------------------------
    Private fiStYear As Integer
    ''' <summary>
    ''' The start and end date parts are refilled from the two pickers on each query and turned back
    ''' into eight-character date strings in ftDisplayPsnCode.
    ''' </summary>
    Private fiStMon As Integer
    Private fiStDay As Integer
    Private fiEdYear As Integer
    Private fiEdMon As Integer
    Private fiEdDay As Integer
    '
    '조건 2 - 
    '-------------------------------------
    Private fiExtChitIO As Integer
    ''' <summary>
    ''' Slip type of the rows now in the grid. It follows fiExtChitIO only after a query that
    ''' returns rows, so print titles, the log entry and opening a slip keep using the type of the
    ''' shown list even when another type option is checked.
    ''' </summary>
    Private fiExtViewIO As Integer
    '
    '조건 3 - 거래처 , 사원 , 상태 
    '-------------------------------------
    Private fcSetPsnKey As Decimal
    ''' <summary>
    ''' fcSetPsnKey is the value that goes into the query, and 0 means no employee filter. Only
    ''' ftDisplayPsnName sets it, which runs on leaving the number box and after help or keyboard
    ''' input.
    ''' </summary>
    Private foSetPsnNo As Long

    ''' <summary>
    ''' Customer counterpart of the employee pair: a key of 0 leaves the query unfiltered by
    ''' customer, and only ftDisplayTrsName sets it.
    ''' </summary>
    Private fcSetTrsKey As Decimal
    Private foSetTrsNo As Long
    '-------------------------------------
    '출력
    '-------------------------------------
    Private BbPrt As Bluebird.BIP.Printer.Printer = New Bluebird.BIP.Printer.Printer
    '
    '출력-리스트
    Private foPrtPsnNo As Long
    ''' <summary>
    ''' These copies of the criteria are taken when a query runs, so the list printout and log
    ''' describe the query behind the grid even if the boxes or pickers are changed later.
    ''' </summary>
    Private fsPrtPsnName As String
    Private foPrtTrsNo As Long
    Private fsPrtTrsName As String
    Private fiPrtStYear As Integer
    Private fiPrtStMon As Integer
    Private fiPrtStDay As Integer
    Private fiPrtEdYear As Integer
    Private fiPrtEdMon As Integer
    Private fiPrtEdDay As Integer
    ''' <summary>
    ''' Per-row values filled inside the list print loop. After the loop they still hold the last
    ''' row read.
    ''' </summary>
    Private fiPrtYear As Integer
    Private fiPrtMon As Integer
    Private fiPrtDay As Integer
    Private foPrtChtNo As Long
    Private fsPrtIO As String
    ''' <summary>
    ''' Numeric value of the T column, turned into the P or s mark for each printed row.
    ''' </summary>
    Private fiPrtChtPda As Integer
    Private fsPrtChtPsnName As String
    Private fsPrtChtTrsName As String
    Private fsPrtChtBnkName As String
    Private fsPrtChtBnkName2 As String

    ''' <summary>
    ''' Footer values: the two-digit PDA number, and the current date and time as read when printing
    ''' starts.
    ''' </summary>
    Private fsPrtPda As String
    Private fsPrtDate As String
    Private fsPrtTime As String

    '
    '====================================================================================
    '이벤트
    '====================================================================================
    '
    'Form Load,Unload
    '====================================================================================
    Private Sub ExtClstFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        GtMouseWait(0)
        '
        ChtTitleFme.Left = 0
        ' The title frame is pinned to the top-left corner. ftGridSeltTitle shows it and
        ' ChtTitleCmd hides it.
        ChtTitleFme.Top = 2
        '
        GiRunExtClst = 1
        '
        '환경읽기
        ftReadSettingRtn()
        '
        fiExtViewIO = fiExtChitIO
        '
        '조회
        fsSeltSQL = ""
        ' No rows yet, so navigation, the title text and list printing stay inactive until the
        ' first query.
        foMaxRow = 0
        foMaxCol = 0
        '
        '조건 3 - 거래처 , 사원 , 상태
        fcSetPsnKey = 0
        ' Filters start cleared, so the first query covers every employee and customer unless a
        ' number is entered.
        foSetPsnNo = 0

        fcSetTrsKey = 0
        foSetTrsNo = 0
        '
        '조건 4 - 거래일자 
        DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"
        ' Both pickers start on the same day, GiYear/GiMon/GiDay, so the first query covers that
        ' single day.
        DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"

    End Sub
    '
    Private Sub ExtClstFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        '
        '환경쓰기
        ftWriteSettingRtn()
        '
        GiRunExtClst = 0
    End Sub
    '
    'Button Click Event
    '====================================================================================
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        '
        fiExtChitIO = 8
        ' 8 is the default when no type option is checked. The options are then tested in order
        ' and a checked one overrides it. ftWriteSettingRtn uses the same mapping, and
        ' ftReadSettingRtn mirrors it.
        If ChtSetIO2Opt.Checked = True Then fiExtChitIO = 2
        If ChtSetIO3Opt.Checked = True Then fiExtChitIO = 3
        If ChtSetIO4Opt.Checked = True Then fiExtChitIO = 4
        If ChtSetIO5Opt.Checked = True Then fiExtChitIO = 5
        If ChtSetIO6Opt.Checked = True Then fiExtChitIO = 6
        If ChtSetIO7Opt.Checked = True Then fiExtChitIO = 7
        If ChtSetIO8Opt.Checked = True Then fiExtChitIO = 8
        If ChtSetIO9Opt.Checked = True Then fiExtChitIO = 9
        '
        Dim sCnvtDate As String
        '
        'DateTimePicker 변환
        sCnvtDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        ' The date is formatted as yyyy-MM-dd and cut at fixed positions. For example,
        ' 2006-06-03 gives 2006, 6 and 3.
        fiStYear = Val(GsMid(sCnvtDate, 1, 4))
        fiStMon = Val(GsMid(sCnvtDate, 6, 2))
        fiStDay = Val(GsMid(sCnvtDate, 9, 2))
        '
        sCnvtDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(sCnvtDate, 1, 4))
        fiEdMon = Val(GsMid(sCnvtDate, 6, 2))
        fiEdDay = Val(GsMid(sCnvtDate, 9, 2))
        '
        '출력준비
        foPrtPsnNo = Val(ChtPsnNoTxt.Text)
        fsPrtPsnName = Trim(ChtPsnNameTxt.Text)
        foPrtTrsNo = Val(ChtTrsNoTxt.Text)
        fsPrtTrsName = Trim(ChtTrsNameTxt.Text)

        ' The date copies for printing are taken here together with the other query criteria.
        fiPrtStYear = fiStYear
        fiPrtStMon = fiStMon
        fiPrtStDay = fiStDay
        fiPrtEdYear = fiEdYear
        fiPrtEdMon = fiEdMon
        fiPrtEdDay = fiEdDay

        ' The settings panel is closed and the button disabled before the blocking query, so it
        ' cannot be started twice. GtDoEvents lets the wait cursor and the hidden panel repaint
        ' first.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False
        GtMouseWait(1)
        GtDoEvents()
        '
        ftDisplayPsnCode()
        '
        GtMouseWait(0)
        ' The button is enabled again after ftDisplayPsnCode returns, whether Fill succeeded or
        ' not, because that routine catches errors from filling the table.
        ChtEnterCmd.Enabled = True
        '
        If foMaxRow > 0 Then fiExtViewIO = fiExtChitIO
        '
    End Sub
    '
    'Button Click Event
    '====================================================================================
    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Toggles the settings panel. ChtCloseCmd and a new query only hide it.
        If Not (ChtSetsFme.Visible = True) Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub
    '
    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        'Nop
    End Sub
    '
    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
        'Nop
    End Sub
    '
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        '
        ChtPrintCmd.Enabled = False
        '
        '출력설정
        GsPrnConfigForm = "ExtClst"
        '
        GsPrnConfigTitle0 = "조회현황"
        ' The two titles name the two print choices. The dialog result comes back in
        ' GiPrnConfigFlg and GiPrnConfigTitle, where title 0 prints the list and 1 prints the
        ' selected slip. The remaining settings are emptied before the dialog opens.
        GsPrnConfigTitle1 = "기타전표"
        GsPrnConfigTitle2 = ""
        GsPrnConfigTitle3 = ""
        GsPrnConfigTitle4 = ""
        GsPrnConfigTitle5 = ""
        GsPrnConfigStNo = ""
        GsPrnConfigEdNo = ""
        GsPrnConfigOpt10 = ""
        '
        GsPrnConfigOpt11 = ""
        GsPrnConfigOpt12 = ""
        '
        GsPrnConfigOpt20 = ""
        GsPrnConfigOpt21 = ""
        GsPrnConfigOpt22 = ""
        '
        GsPrnConfigOpt30 = ""
        GsPrnConfigOpt31 = ""
        GsPrnConfigOpt32 = ""
        '
        GsPsnHelpStr = ""
        '
        If GiRunPrnConfig = 0 Then
            ' The dialog opens only when GiRunPrnConfig is 0. Otherwise GiPrnConfigFlg is forced
            ' to 0 and nothing prints.
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If
        '
        ChtPrintCmd.Enabled = True
        '
        If GiPrnConfigFlg = 1 Then
            '
            ChtPrintCmd.Enabled = False
            ' The print button stays disabled while printing. Each print routine still checks for
            ' itself whether anything is printed.
            GtMouseWait(1)
            GtDoEvents()
            '
            If GiPrnConfigTitle = 0 Then ftLinePrint0List()
            If GiPrnConfigTitle = 1 Then ftLinePrint1Chit()
            '
            GtMouseWait(0)
            ChtPrintCmd.Enabled = True
            '
        End If
        
    End Sub
    ''' <summary>
    ''' Prints the grid rows on BbPrt: a title for fiExtViewIO, the filter and period lines, two
    ''' lines per slip, then a footer with PDA number, date and time. It waits for the printer,
    ''' shows its status, and writes a log entry whatever that status is. Rows are read from the
    ''' grid cells, so the 'X' prefix that ftDisplayNotDisp puts on customers is printed too.
    ''' </summary>
    Private Sub ftLinePrint0List()
        '
        Dim i As Long
        Dim iMsgBox As Integer
        '
        '출력여부
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub
        ' Nothing prints unless GiPrtYes(0) is 1 and the grid shows rows.
        If GiPrtYes(0) <> 1 Then Exit Sub
        '
        '프린터 OPEN
        If BbPrt.IsOpened Then
            ' Any open session is closed first, so density 3 and line spacing 24 are set before
            ' Open(0) on every print.
            BbPrt.Close()
        End If
        BbPrt.SetDensity(3)
        BbPrt.SetLineSpacing(24)
        BbPrt.Open(0)
        '
        'Chit Issued: PdaNo:05 Date:20060603 Time:114311
        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)
        '
        '타이틀
        If fiExtViewIO = 1 Then BbPrt.PrintText("    차량전표조회" & vbCrLf, 24)
        ' At most one title line matches, and a type outside 1 to 9 prints no title. Title lines
        ' pass 24 as the second argument, and every other line passes 0.
        If fiExtViewIO = 2 Then BbPrt.PrintText("    이관전표조회" & vbCrLf, 24)
        If fiExtViewIO = 3 Then BbPrt.PrintText("    미송전표조회" & vbCrLf, 24)
        If fiExtViewIO = 4 Then BbPrt.PrintText("    미착전표조회" & vbCrLf, 24)
        If fiExtViewIO = 5 Then BbPrt.PrintText("    차입전표조회" & vbCrLf, 24)
        If fiExtViewIO = 6 Then BbPrt.PrintText("    대여전표조회" & vbCrLf, 24)
        If fiExtViewIO = 7 Then BbPrt.PrintText("    반품전표조회" & vbCrLf, 24)
        If fiExtViewIO = 8 Then BbPrt.PrintText("    파손전표조회" & vbCrLf, 24)
        If fiExtViewIO = 9 Then BbPrt.PrintText("    손실전표조회" & vbCrLf, 24)
        BbPrt.PrintText(" " & vbCrLf, 0)
        '
        'Datagrid Finding
        If Not (foPrtPsnNo = 0) Then BbPrt.PrintText("[담당자] " & GsRight(Space(6) & foPrtPsnNo, 6) & ":" & GsGetDbLeftHan(fsPrtPsnName, 24) & vbCrLf, 0)
        ' The number is right-aligned in six places, so 123 prints as "   123", and GsGetDbLeftHan
        ' cuts the name to 24.
        If Not (foPrtTrsNo = 0) Then BbPrt.PrintText("[거래처] " & GsRight(Space(6) & foPrtTrsNo, 6) & ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & vbCrLf, 0)
        ' The period line is always printed, using the dates copied when the query ran, in format
        ' 1 of GsDateFormat8.
        BbPrt.PrintText("[기  간] " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & "        " & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        ' The two header rows match the two printed lines of each slip.
        BbPrt.PrintText("일자       전표  담당자   거래처        " & vbCrLf, 0)
        BbPrt.PrintText("           구분  창고     창고2         " & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        ' Column positions follow the Select order: 0 to 2 are year, month and day, 3 is 구분, 4 is
        ' the slip number, 5 and 6 are the employee and customer names, 7 and 8 are the
        ' warehouses, and 10 is the one-character flag T.
        For i = 0 To foMaxRow - 1
            ' The loop runs over foMaxRow rows, the count from the last successful query, not over
            ' VisibleRowCount.
            fiPrtYear = Val(DataGrid1.Item(i, 0).ToString)
            fiPrtMon = Val(DataGrid1.Item(i, 1).ToString)
            fiPrtDay = Val(DataGrid1.Item(i, 2).ToString)
            fsPrtIO = Trim(DataGrid1.Item(i, 3).ToString)
            foPrtChtNo = Val(DataGrid1.Item(i, 4).ToString)
            fiPrtChtPda = Val(DataGrid1.Item(i, 10).ToString)
            fsPrtChtPsnName = Trim(DataGrid1.Item(i, 5).ToString)   '담당자
            fsPrtChtTrsName = Trim(DataGrid1.Item(i, 6).ToString)   '거래처
            fsPrtChtBnkName = Trim(DataGrid1.Item(i, 7).ToString)   '창고1
            fsPrtChtBnkName2 = Trim(DataGrid1.Item(i, 8).ToString)  '창고2
            '
            Dim sPda As String = " "
            ' Flag T is 1 for P and 2 for s, and any other value prints a blank.
            If fiPrtChtPda = 1 Then sPda = "P"
            If fiPrtChtPda = 2 Then sPda = "s"
            '
            '전표가 있는 경우
            If Not (foPrtChtNo = 0) Then
                ' Each slip prints on two lines. The first holds the date, the slip number and T
                ' flag, the employee and the customer. The second holds 구분 and both warehouses.
                BbPrt.PrintText("" & GsDateFormat8(fiPrtYear, fiPrtMon, fiPrtDay, 0) & " " & GsRight(Space(6) & foPrtChtNo, 6) & sPda & " " & GsGetDbLeftHanSpace(fsPrtChtPsnName, 8) & " " & GsGetDbLeftHanSpace(fsPrtChtTrsName, 14) & vbCrLf, 0)
                ' Eleven spaces match the indent of the second header row, so 구분 sits under the 전표
                ' heading. The warehouse names are padded to 8 and 10.
                BbPrt.PrintText("" & Space(11) & fsPrtIO & Space(2) & GsGetDbLeftHanSpace(fsPrtChtBnkName, 8) & Space(1) & GsGetDbLeftHanSpace(fsPrtChtBnkName2, 10) & vbCrLf, 0)
            End If
        Next i
        ' Footer line with PDA number, print date and print time.
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, 0)
        ' Five blank lines follow the footer.
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        '
        '인쇄가 완료될때까지 대기한후 출력종료
        iMsgBox = BbPrt.WaitUntilPrintEnd()
        BbPrt.Close()
        '
        '에러메시지
        If iMsgBox = 0 Then MsgBox("* 출력완료 !")
        ' Only status codes 0, 1 and 3 show a message (done, out of paper, overheat wait). Any
        ' other code shows nothing, and the log entry is still written.
        If iMsgBox = 1 Then MsgBox("* 용지부족 !")
        If iMsgBox = 3 Then MsgBox("* 과열대기 !")
        '
        '이력저장
        If fiExtViewIO = 1 Then GsClgText = "차량전표조회" & vbCrLf
        ' The log text starts with the same title as the printout, chosen by fiExtViewIO.
        If fiExtViewIO = 2 Then GsClgText = "이관전표조회" & vbCrLf
        If fiExtViewIO = 3 Then GsClgText = "미송전표조회" & vbCrLf
        If fiExtViewIO = 4 Then GsClgText = "미착전표조회" & vbCrLf
        If fiExtViewIO = 5 Then GsClgText = "차입전표조회" & vbCrLf
        If fiExtViewIO = 6 Then GsClgText = "대여전표조회" & vbCrLf
        If fiExtViewIO = 7 Then GsClgText = "반품전표조회" & vbCrLf
        If fiExtViewIO = 8 Then GsClgText = "파손전표조회" & vbCrLf
        If fiExtViewIO = 9 Then GsClgText = "손실전표조회" & vbCrLf
        ' The second log line holds the database selection, its note and the user name, cut to 30
        ' by GsGetDbLeftHan.
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
        ' The names come from the boxes as they stood when the query ran, and are empty when no
        ' filter was set.
        GsClgText = GsClgText & "담 당 자: " & fsPrtPsnName & vbCrLf
        GsClgText = GsClgText & "거 래 처: " & fsPrtTrsName & vbCrLf
        GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & vbCrLf
        ' fiPrtYear, fiPrtMon and fiPrtDay still hold the date of the last grid row from the print
        ' loop, so that date is logged, not the query start. Line breaks become <BR> for storage.
        Call GtChtLogsInsert(5, fiPrtYear, fiPrtMon, fiPrtDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))

    End Sub
    ''' <summary>
    ''' Prints the slip in the current grid row through GtPrintEchtRtn, passing the shown type, the
    ''' date as an eight-character string and the slip number. An empty grid, a slip number of 0 or
    ''' GiPrtYes(0) other than 1 prints nothing, and this routine neither shows a status nor writes
    ''' a log.
    ''' </summary>
    Private Sub ftLinePrint1Chit()
        '
        Dim iYear As Integer
        Dim iMon As Integer
        Dim iDay As Integer
        Dim oChtNo As Long
        '
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub    '==============================
        '
        iYear = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)                    '전표년
        iMon = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)                    '전표월
        iDay = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)                    '전표일
        oChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)                  '전표번호
        ' Columns 0, 1, 2 and 4 give year, month, day and slip number, the same positions the list
        ' print uses.
        If (oChtNo <> 0) Then
            If GiPrtYes(0) = 1 Then  '출력여부
                Call GtPrintEchtRtn(fiExtViewIO, GsDate8(iYear, iMon, iDay, 0, 0), oChtNo)                       'Out찬조 출력
            End If
        End If
    End Sub
    '
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        ' Closing raises ExtClstFrm_Closed, which saves the options and clears GiRunExtClst.
        Me.Close()
    End Sub
    '
    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ' Hides the settings panel without running a query.
        ChtSetsFme.Visible = False
    End Sub
    '
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ' Opens the slip in the current row on the slip screen.
        ftChtEnterRtn()
    End Sub
    '
    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
    End Sub
    '
    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        ' Toggles the totals panel. ChtTotCloseCmd only hides it.
        If Not (ChtTotFme.Visible = True) Then
            ChtTotFme.Visible = True
        Else
            ChtTotFme.Visible = False
        End If
    End Sub
    '
    Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click
        ChtTotFme.Visible = False
    End Sub
    '
    Private Sub ftChtEnterRtn()
        '
        Dim iYear As Integer
        Dim iMon As Integer
        Dim iDay As Integer
        Dim oChtNo As Long
        '
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub
        '
        iYear = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)                    '전표년
        iMon = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)                    '전표월
        iDay = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)                    '전표일
        oChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)                  '전표번호
        '
        If Not (oChtNo = 0) Then
            ' Three globals carry the slip to the slip screen: the shown type, the number and the
            ' eight-character date. They must be set before mdiMain.GtRunExtChit(0) is called. A
            ' row with slip number 0 opens nothing.
            GiExtChitIO = fiExtViewIO
            GoExtChitChtNo = oChtNo
            GsExtChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunExtChit(0)
        End If
        '
    End Sub
    '
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        ' Every navigation handler returns at once when the last query gave no rows, so the grid
        ' is never moved on an empty result.
        If (foMaxRow = 0) Then Exit Sub
        Dim iRow As Long
        iRow = DataGrid1.CurrentCell.RowNumber
        ' The old row is unselected first, so only one row stays highlighted.
        DataGrid1.UnSelect(iRow)
        iRow = 0
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)
        '
        ftGridSeltTitle()
        '
    End Sub
    '
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        ' Example: from row 4, 4 - 10 = -6 is clamped to row 0. From row 25 the new row is 15.
        If (foMaxRow = 0) Then Exit Sub
        Dim iRow As Long
        iRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(iRow)
        ' A page is 10 rows, and the result is clamped to row 0.
        iRow = iRow - 10
        If iRow < 0 Then
            iRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)
        '
        ftGridSeltTitle()
        '
    End Sub
    '
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        ' Moves one row up, and stays on row 0 at the top.
        If (foMaxRow = 0) Then Exit Sub
        Dim iRow As Long
        iRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(iRow)
        iRow = iRow - 1
        If iRow < 0 Then
            iRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)
        '
        ftGridSeltTitle()
        '
    End Sub
    '
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        ' Moves one row down. With 12 rows, row 11 + 1 = 12 is clamped back to 11.
        If (foMaxRow = 0) Then Exit Sub
        Dim iRow As Long
        iRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(iRow)
        iRow = iRow + 1
        If iRow > (foMaxRow - 1) Then
            iRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)
        '
        ftGridSeltTitle()
        '
    End Sub
    '
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        ' Example with 12 rows: from row 5, 5 + 10 = 15 is clamped to 11.
        If (foMaxRow = 0) Then Exit Sub
        Dim iRow As Long
        iRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(iRow)
        ' A page is 10 rows, and the result is clamped to the last row, foMaxRow - 1.
        iRow = iRow + 10
        If iRow > (foMaxRow - 1) Then
            iRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)
        '
        ftGridSeltTitle()
        '
    End Sub
    '
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        ' Jumps to the last row, foMaxRow - 1.
        If (foMaxRow = 0) Then Exit Sub
        Dim iRow As Long
        iRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(iRow)
        iRow = (foMaxRow - 1)
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)
        '
        ftGridSeltTitle()
        '
    End Sub
    '
    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        ' Opens employee help.
        ftPsnHelpRtn()
    End Sub
    '
    Private Sub ftPsnHelpRtn()
        '
        '담당자 조회
        '
        GsPsnHelpStr = ""
        '
        If GiRunPsnHelp = 0 Then
            ' Help opens only when GiRunPsnHelp is 0. Otherwise GiPsnHelpFlg is forced to 0, so no
            ' result is taken.
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If
        '
        If GiPsnHelpFlg = 1 Then
            ' The picked number is written to the box and validated at once, which also fills the
            ' name.
            ChtPsnNoTxt.Text = GcPsnHelpNos
            Call ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If
        '
    End Sub
    '
    Private Sub ftDisplayPsnName()
        ' A known number is rewritten in normalized form with its name. An unknown one resets the
        ' number, the key and both boxes to empty or 0.
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)
        If fcSetPsnKey <> 0 Then
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ' The name comes from GsCdeName, read right after the lookup.
            ChtPsnNameTxt.Text = GsCdeName
        Else
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If
        '
    End Sub
    '
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        '
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)
        ' The keyboard dialog opens only when GiRunKeyBoard is 0. Otherwise GiKeyBoardFlg is
        ' forced to 0 and the box keeps its text.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ' Keyboard input is trimmed to 30 before the number is looked up.
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayPsnName()
            ' After accepted input, focus moves on to the customer number. Otherwise it returns to
            ' this box.
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
        '
    End Sub

    '
    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        '
        fiSw = 0
        ' fiSw is 0 until the first key after focus. If that key's code is '0' to '9', '.', '+' or
        ' '-', the old text is cleared, so typing replaces the value.
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub
    '
    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        '
        '
        If fiSw = 0 Then
            ' Oemplus counts only with Shift, so the '=' key alone does not clear the box.
            ' Number-pad digits, decimal, add and subtract count too.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtPsnNoTxt.Text = ""
            End If
            ' fiSw turns 1 after the first key of any kind, so later keys edit the text normally.
            fiSw = 1
        End If
        ' Escape and Down move to Close, Enter moves on to the customer number, and F1 opens
        ' employee help.
        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        ' Up keeps focus on this box, since it is the first of the two fields.
        If e.KeyCode = Keys.Up Then ChtPsnNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtTrsNoTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then Call ftPsnHelpRtn()
    End Sub
    '
    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ' Restores the normal color after the yellow set on focus.
        ChtPsnNoTxt.BackColor = Color.White
        ' Leaving the field re-checks the number, so an unknown number clears both boxes and the
        ' filter key.
        Call ftDisplayPsnName()
    End Sub
    '
    '
    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        ' Opens customer help.
        ftTrsHelpRtn()
    End Sub
    '
    Private Sub ftTrsHelpRtn()
        '
        '거래처 조회
        '
        GiTrsHelpSel = 2    '거래처만
        ' GiTrsHelpSel 2 limits help to customers. The other help values are cleared before the
        ' dialog opens.
        GiTrsHelpPsn = 0
        GcTrsHelpPsn = 0
        GsTrsHelpStr = ""
        '
        If GiRunTrsHelp = 0 Then
            ' The customer help dialog opens only when GiRunTrsHelp is 0. A result is used only
            ' when GiTrsHelpFlg is 1.
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If
        '
        If GiTrsHelpFlg = 1 Then
            ' The picked number is validated at once, which also fills the name.
            ChtTrsNoTxt.Text = GcTrsHelpNos
            Call ftDisplayTrsName()
            ChtTrsNoTxt.Focus()
        End If
        '
    End Sub
    '
    Private Sub ftDisplayTrsName()
        ' Same rule as ftDisplayPsnName: a found key rewrites the number and name, and an unknown
        ' number clears the number, the key and both boxes.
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
        '
    End Sub
    '
    Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click
        '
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
            ' After accepted input, focus moves to the Close button, since this is the last field.
            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
        '
    End Sub
    '
    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        '
        fiSw = 0
        ' fiSw is shared with the employee box. Each GotFocus resets it, so the first key in
        ' either box can clear that box.
        ChtTrsNoTxt.BackColor = Color.Yellow
        '
    End Sub
    '
    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        '
        '
        If fiSw = 0 Then
            ' Same first-key rule as the employee box.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        ' Escape and Down go to the Close button, as in the employee box.
        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        ' Up returns to the employee field, Enter moves to Close, and F1 opens customer help.
        If e.KeyCode = Keys.Up Then ChtPsnNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then Call ftTrsHelpRtn()
    End Sub
    '
    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ' Re-checks the number on leaving, so an unknown number clears both boxes and the customer
        ' filter.
        ChtTrsNoTxt.BackColor = Color.White
        Call ftDisplayTrsName()
    End Sub
    '
    '
    'DataGrid Event
    '====================================================================================
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ' A click refreshes the title bar from the current row.
        ftGridSeltTitle()
    End Sub
    '
    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ' A double click does the same and does not open the slip.
        ftGridSeltTitle()
    End Sub
    '
    'TitleFme
    '====================================================================================
    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hides the title bar and returns focus to the grid.
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub
    '
    'ftGridSeltTitle
    '====================================================================================
    Private Sub ftGridSeltTitle()
        '
        Dim sMsg As String = ""
        Dim sSpot As String
        Dim ochtNo As Long
        '
        If foMaxRow > 0 Then
            '
            sMsg = sMsg & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            ' Val drops leading zeros. A row 2006, 06, 03 with 구분 발생 and slip 15 starts "2006-6-3
            ' 발생 15 ".
            sMsg = sMsg & "-" & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            sMsg = sMsg & "-" & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
            sMsg = sMsg & " "
            '
            sSpot = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            ' A blank 구분 and a slip number of 0 are left out instead of showing empty or 0.
            If Not (sSpot = "") Then
                sMsg = sMsg & sSpot
                sMsg = sMsg & " "
            End If
            '
            ochtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)     '전표번호
            If Not (ochtNo = 0) Then
                sMsg = sMsg & ochtNo
                sMsg = sMsg & " "
            End If
            '
            sMsg = sMsg & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5).ToString), " ", "") '담당자
            sMsg = sMsg & " "
            ' Spaces inside names are removed to save room. A customer cell that already carries
            ' the 'X' prefix from ftDisplayNotDisp shows it here too.
            sMsg = sMsg & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 6).ToString), " ", "") '거래처
            sMsg = sMsg & " "
            '
        End If
        '
        ChtTitleFme.Visible = True
        ' The frame is shown even with no rows, then holding empty text. GsGetDbLeftHan cuts the
        ' text to 32.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sMsg), 32)

    End Sub
    '
    '조회
    '====================================================================================
    Private Sub ftDisplayPsnCode()
        '
        Dim WelderixDataAdapter As System.Data.SqlServerCe.SqlCeDataAdapter
        Dim WelderixDataTable As DataTable
        Dim WelderixBindingSource As BindingSource
        '
        Dim sStDate As String
        ' Runs the slip query for the current criteria, binds the result to the grid, sets
        ' foMaxRow, then applies column styles and marks. The date parts and filter keys must be
        ' filled first, as ChtEnterCmd_Click does.
        Dim sEdDate As String
        Dim sSqlStr As String
        '
        '날짜변환
        sStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        ' GsDate8 gives the eight-character year-month-day string that the Mid calls below cut at
        ' 1,4 / 5,2 / 7,2. For 2006, 6, 3 that is "20060603", read back as 2006, 6 and 3.
        sEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)
        '
        sSqlStr = " Select  EctYear As 연도, " & _
                "         EctMon As 월, " & _
                "         EctDay As 일, " & _
                "         Case When EctSangHa=0 Then '발생' Else '완결' End As 구분, " & _
                "         EctChtNo As 전표, " & _
                "         PcdName As 담당자, " & _
                "         TcdName As 거래처, " & _
                "         X1.EcdName As 창고, " & _
                "         X2.EcdName As 창고2, " & _
                "         Case When EctPsnKey=TcdPsnKey Then '' Else '？' End As 담당, " & _
                "         Convert(nChar(1),EctSss1,0) As T, " & _
                "         Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태, " & _
                "         TcdNo As 기타 " & _
                " from    (((ExtChit Left Outer Join PsnCode On EctPsnKey=PcdKey) " & _
                "         Left Outer Join TrsCode On EctTrsKey=TcdKey) " & _
                "         Left Outer Join ExtCode X1 On (EctBankKey=X1.EcdKey And X1.EcdIO=107)) " & _
                "         Left Outer Join ExtCode X2 On (EctBank2Key=X2.EcdKey And X2.EcdIO=107) " & _
                " Where   EctIO=" & fiExtChitIO & " " & _
                IIf(Not (fcSetPsnKey = 0), " And EctPsnKey=" & fcSetPsnKey & " ", "") & " " & _
                IIf(Not (fcSetTrsKey = 0), " And EctTrsKey=" & fcSetTrsKey & " ", "") & " " & _
                "   And   EctDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " & _
                "   And   ( ( EctYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( EctYear=" & Val(Mid(sStDate, 1, 4)) & " And EctMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( EctYear=" & Val(Mid(sStDate, 1, 4)) & " And EctMon=" & Val(Mid(sStDate, 5, 2)) & " And EctDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " & _
                "   And   ( ( EctYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( EctYear=" & Val(Mid(sEdDate, 1, 4)) & " And EctMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( EctYear=" & Val(Mid(sEdDate, 1, 4)) & " And EctMon=" & Val(Mid(sEdDate, 5, 2)) & " And EctDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " & _
                "   And   EctDay>0 "

        ' Each slip is joined by left outer joins to its employee, its customer and up to two
        ' warehouse names (ExtCode rows with EcdIO 107), so slips without a match still appear
        ' with empty names. The filter keeps one type, the optional employee and customer keys,
        ' the date range checked on both EctDate and the year, month and day columns, and EctDay
        ' above 0. 구분 is 발생 when EctSangHa is 0 and 완결 otherwise. 담당 shows '？' when the slip's
        ' employee differs from the customer's. 상태 is 폐업, 중지 or 보류 for degrees 99, 91 and 92.
        sSqlStr = sSqlStr & " Order By 연도, 월, 일, 전표 "
        '
        DataGrid1.Visible = False
        ' The grid stays hidden while it is refilled, styled and marked, and is shown again before
        ' the first row is selected. The adapter uses the shared connection GAdoCon.
        WelderixDataAdapter = New System.Data.SqlServerCe.SqlCeDataAdapter(sSqlStr, GAdoCon)
        WelderixDataTable = New DataTable("WelderixDataTable")
        WelderixBindingSource = New BindingSource
        Try
            WelderixDataAdapter.Fill(WelderixDataTable)
            WelderixBindingSource.DataSource = WelderixDataTable
            DataGrid1.DataSource = WelderixBindingSource
            ' DBGrid VisibleRowCount 회피(LoadDataYes 처리)
            foMaxRow = WelderixBindingSource.Count
        Catch ex As Exception
            ' On failure the DataSource is not replaced, so the grid can still show earlier rows.
            ' foMaxRow 0 blocks navigation, the title bar and the list print loop.
            foMaxRow = 0
            ' The message shows the error number and description from Err, which the caught
            ' exception sets.
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' The adapter and its command are disposed whether Fill succeeded or not. The
            ' DataTable stays bound to the grid through the binding source.
            WelderixDataAdapter.SelectCommand.Dispose()
            WelderixDataAdapter.Dispose()
        End Try
        '
        foMaxCol = 13
        ' Column styles and status marks are applied only when rows came back.
        If foMaxRow > 0 Then
            ' Styles go on first, then ftDisplayNotDisp changes customer cells through the grid.
            ftInitColsRtn(1)
            ftDisplayNotDisp()
        End If
        '
        DataGrid1.Visible = True

        ' After each query the first row becomes the current row.
        ftGotoDataGrid(0)
        '
    End Sub
    '
    Private Sub ftDisplayNotDisp()
        '
        Dim sDatas(0 To 12) As String
        ' Reads all 13 cells of each row into sDatas, but only 상태 (index 11) decides anything: a
        ' non-empty status puts the 'X' prefix on the customer cell. Example: 상태 폐업 with customer
        ' ABC becomes "'X'ABC". The title bar and the list print later read that changed cell.
        Dim i As Long
        '
        For i = 0 To foMaxRow - 1
            sDatas(0) = Trim(DataGrid1.Item(i, 0).ToString)   '연도
            sDatas(1) = Trim(DataGrid1.Item(i, 1).ToString)   '월
            sDatas(2) = Trim(DataGrid1.Item(i, 2).ToString)   '일
            sDatas(3) = Trim(DataGrid1.Item(i, 3).ToString)   '구분
            sDatas(4) = Trim(DataGrid1.Item(i, 4).ToString)   '전표
            sDatas(5) = Trim(DataGrid1.Item(i, 5).ToString)   '담당자
            sDatas(6) = Trim(DataGrid1.Item(i, 6).ToString)   '거래처
            sDatas(7) = Trim(DataGrid1.Item(i, 7).ToString)   '창고
            sDatas(8) = Trim(DataGrid1.Item(i, 8).ToString)   '창고2
            sDatas(9) = Trim(DataGrid1.Item(i, 9).ToString)   '담당
            sDatas(10) = Trim(DataGrid1.Item(i, 10).ToString) 'T
            sDatas(11) = Trim(DataGrid1.Item(i, 11).ToString) '상태
            sDatas(12) = Trim(DataGrid1.Item(i, 12).ToString) '기타
            '
            '2. 거래처 색칠
            If Not (sDatas(11) = "") Then
                DataGrid1.Item(i, 6) = "'X'" & Trim(DataGrid1.Item(i, 6).ToString)
            End If
            '
        Next i
        '
    End Sub

    '
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        '
        If foMaxRow = 0 Then Exit Sub
        '
        If oRow > (foMaxRow - 1) Then oRow = foMaxRow - 1
        '
        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        ' Setting CurrentCell moves the cursor and Select highlights that row. Callers in this
        ' form always pass 0.
        Me.DataGrid1.Select(oRow)
    End Sub
    '
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' iSel 0 sets every column to width 30 for a compact view. Normal widths return with the
        ' next query.
        If foMaxCol > 0 Then ftInitColsRtn(0)
        ' After restyling, the first row becomes current again.
        Call ftGotoDataGrid(0)
    End Sub

    '
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        '
        Dim sHeader As String
        ' Builds one table style from the header string, where each entry is a column name
        ' followed by its width in brackets. Example: "전표[40]" gives column 전표 with width 40. An
        ' empty bracket such as "담당자[]" reads as 0 and becomes 50. iSel 1 keeps those widths.
        Dim sGets As String
        Dim iWidth As Integer
        '
        '~~
        Dim MTS As System.Windows.Forms.DataGridTableStyle = New DataGridTableStyle
        ' The style only applies to the grid when this name matches the DataTable name given in
        ' ftDisplayPsnCode.
        MTS.MappingName = "WelderixDataTable"
        '
        sHeader = "연도[30], 월[20], 일[20], 구분[30], 전표[40], 담당자[], 거래처[], 창고[], 창고2[], 담당[30], T[30], 상태[30], 기타[] "
        ' After this call the loop reads the comma-separated entries back as GsString(1) to
        ' GsString(foMaxCol).
        Call GiGetTxtData(sHeader, ",")
        '
        MTS.GridColumnStyles.Clear()
        Dim i As Integer
        Dim MTB As System.Windows.Forms.DataGridTextBoxColumn
        ' foMaxCol is 13 here, so there is one column style for each header entry and each query
        ' column.
        For i = 1 To foMaxCol
            MTB = New System.Windows.Forms.DataGridTextBoxColumn
            sGets = GsLeft(GsString(i), InStr(GsString(i), "[") - 1)
            iWidth = GiStrToInteger3(Mid(GsString(i), InStr(GsString(i), "[") + 1))
            If iWidth = 0 Then iWidth = 50
            MTB.MappingName = sGets
            MTB.HeaderText = sGets
            MTB.Width = iWidth
            ' Nulls show as empty text, so names missing from the outer joins appear blank.
            MTB.NullText = ""
            ' This overrides the width read from the header when the compact view is requested.
            If iSel = 0 Then MTB.Width = 30
            MTS.GridColumnStyles.Add(MTB)
        Next
        '
        DataGrid1.TableStyles.Clear()
        ' The old style is removed before the new one is added, so each call fully replaces the
        ' layout.
        DataGrid1.TableStyles.Add(MTS)
        '
        DataGrid1.Focus()
        '
    End Sub
    '
    '====================================================================================
    '환경읽기
    '====================================================================================
    Private Sub ftReadSettingRtn()
        ' Reads the saved per-user options, keyed by GsUserID: the order choice and the slip type.
        Dim iData As Integer
        '
        iData = GiGetEnvironment(GsUserID, "ExtClstOrder", 1)
        ' A stored 1 selects the 이름 order option, and any other value selects 번호.
        If iData = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If
        '
        fiExtChitIO = GiGetEnvironment(GsUserID, "ExtClstIO", 1)
        ' A stored value outside 2 to 9 falls back to 8.
        If fiExtChitIO < 2 Or fiExtChitIO > 9 Then fiExtChitIO = 8
        ' After the fallback, one of the eight type options is checked.
        If fiExtChitIO = 2 Then ChtSetIO2Opt.Checked = True
        If fiExtChitIO = 3 Then ChtSetIO3Opt.Checked = True
        If fiExtChitIO = 4 Then ChtSetIO4Opt.Checked = True
        If fiExtChitIO = 5 Then ChtSetIO5Opt.Checked = True
        If fiExtChitIO = 6 Then ChtSetIO6Opt.Checked = True
        If fiExtChitIO = 7 Then ChtSetIO7Opt.Checked = True
        If fiExtChitIO = 8 Then ChtSetIO8Opt.Checked = True
        If fiExtChitIO = 9 Then ChtSetIO9Opt.Checked = True
        '
    End Sub
    '
    '====================================================================================
    '환경쓰기
    '====================================================================================
    Private Sub ftWriteSettingRtn()
        ' Runs from ExtClstFrm_Closed. The type is read again from the options, so a type that was
        ' checked but never queried is the one saved.
        Dim iData As Integer
        iData = 0
        ' Order is stored as 0 or 1 and the slip type as 2 to 9. These are the values
        ' ftReadSettingRtn expects.
        If ChtOdr2Opt.Checked = True Then iData = 1
        Call GiUpdateEnvironment(GsUserID, "ExtClstOrder", iData, 1)
        '
        fiExtChitIO = 8
        If ChtSetIO2Opt.Checked = True Then fiExtChitIO = 2
        If ChtSetIO3Opt.Checked = True Then fiExtChitIO = 3
        If ChtSetIO4Opt.Checked = True Then fiExtChitIO = 4
        If ChtSetIO5Opt.Checked = True Then fiExtChitIO = 5
        If ChtSetIO6Opt.Checked = True Then fiExtChitIO = 6
        If ChtSetIO7Opt.Checked = True Then fiExtChitIO = 7
        If ChtSetIO8Opt.Checked = True Then fiExtChitIO = 8
        If ChtSetIO9Opt.Checked = True Then fiExtChitIO = 9
        ' Saved under the same key ftReadSettingRtn reads, so the next opening starts on this
        ' type.
        Call GiUpdateEnvironment(GsUserID, "ExtClstIO", fiExtChitIO, 1)
    End Sub
End Class
