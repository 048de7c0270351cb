Public Class MipClstFrm
    ''' <summary>
    ''' Shared by both number boxes. Each GotFocus sets it to 0 and the first KeyDown sets it to 1,
    ''' so only the first key pressed after focus can clear the box's text.
    ''' </summary>
    Dim fiSw As Integer
    Dim fsSeltSQL As String                                 ' Select 문 만들기
    ''' <summary>
    ''' Counts the totals row as well as the data rows. It is 0 before any query and after a failed
    ''' fill, and every navigation routine and row loop uses it as the grid bound.
    ''' </summary>
    Dim foMaxRow As Long                                    ' Grid Max Row
    ''' <summary>
    ''' Stays 0 until the first query sets it to 26. That value equals the number of SQL columns and
    ''' the number of entries in the column list in ftInitColsRtn.
    ''' </summary>
    Dim foMaxCol As Long                                    ' Grid Max Col
    ''' <summary>
    ''' Query range read by ftDisplayPsnCode. It is refreshed from the date pickers only when
    ''' ChtEnterCmd is clicked, so changing a picker has no effect until the next click.
    ''' </summary>
    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer
    ''' <summary>
    ''' When nonzero, the query adds an MctPsnKey condition (fcSetTrsKey adds an MctTrsKey condition
    ''' in the same way). When 0, rows for every key are listed. A key stays nonzero only while its
    ''' box holds a number that resolved to a key.
    ''' </summary>
    Dim fcSetPsnKey As Decimal
    Dim foSetPsnNo As Long
    Dim fcSetTrsKey As Decimal
    Dim foSetTrsNo As Long
    '
    Private BbPrt As New Bluebird.BIP.Printer.Printer
    ''' <summary>
    ''' Snapshot of the filter boxes taken at query time, used only for the list header and the log
    ''' text. It comes from Val of the box text, not from the resolved key.
    ''' </summary>
    Dim foPrtPsnNo As Long
    Dim fsPrtPsnName As String
    Dim foPrtTrsNo As Long
    Dim fsPrtTrsName As String
    ''' <summary>
    ''' Copy of the query range taken on the same click. The printed list and its log entry show the
    ''' range of the query that filled the grid.
    ''' </summary>
    Dim fiPrtStYear As Integer, fiPrtStMon As Integer, fiPrtStDay As Integer
    Dim fiPrtEdYear As Integer, fiPrtEdMon As Integer, fiPrtEdDay As Integer
    ''' <summary>
    ''' Scratch fields filled for each row by ftLinePrint0List. After its loop they hold the date of
    ''' the last grid row, and the log call then uses that date.
    ''' </summary>
    Dim fiPrtYear As Integer
    Dim fiPrtMon As Integer
    Dim fiPrtDay As Integer
    Dim foPrtChtNo As Long
    Dim fsPrtIO As String
    Dim fiPrtChtPda As Integer
    Dim fsPrtChtPsnName As String
    Dim fsPrtChtTrsName As String
    Dim fcPrtMech As Decimal
    Dim fcPrtDc As Decimal
    Dim fcPrtSugum As Decimal
    ''' <summary>
    ''' Running totals of the rows that were actually printed. They are reset at the start of each
    ''' list print.
    ''' </summary>
    Dim fcPrtTMech As Decimal
    Dim fcPrtTDc As Decimal
    Dim fcPrtTSugum As Decimal
    ''' <summary>
    ''' Footer values: the two-digit PDA number plus the date and time of printing.
    ''' </summary>
    Dim fsPrtPda As String
    Dim fsPrtDate As String
    Dim fsPrtTime As String

    Private Sub MipClstFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Restores the normal pointer in case a caller left the hourglass showing.
        Call GtMouseWait(0)                                 'MousePointer = vbDefault
        ChtTitleFme.Left = 0 : ChtTitleFme.Top = 2
        ' Stays 1 while this form is open; MipClstFrm_Closed sets it back to 0.
        GiRunMipClst = 1
        ' Loads the saved choice of order option before the user sees the form.
        Call ftReadSettingRtn()                             ' Ini register value update !
        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0
        ' Both keys start at 0, so a first query with untouched boxes lists every person and
        ' trading code.
        fcSetPsnKey = 0
        foSetPsnNo = 0
        fcSetTrsKey = 0
        foSetTrsNo = 0
        ' Both pickers start on the same GiYear/GiMon/GiDay, so the default range covers a single
        ' day.
        DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
        DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
    End Sub

    Private Sub MipClstFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Saves the order option for this user before the run flag is cleared.
        Call ftWriteSettingRtn()                            ' Ini register value update !
        GiRunMipClst = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim sDate As String
        ' The date is formatted as yyyy-MM-dd, so the year is in characters 1-4, the month in 6-7
        ' and the day in 9-10.
        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = CInt(Val(GsMid(sDate, 1, 4)))
        fiStMon = CInt(Val(GsMid(sDate, 6, 2)))
        fiStDay = CInt(Val(GsMid(sDate, 9, 2)))
        sDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = CInt(Val(GsMid(sDate, 1, 4)))
        fiEdMon = CInt(Val(GsMid(sDate, 6, 2)))
        fiEdDay = CInt(Val(GsMid(sDate, 9, 2)))
        ' Val returns 0 for empty or non-numeric text, and a 0 number leaves its header line out
        ' of the printed list.
        foPrtPsnNo = Val(ChtPsnNoTxt.Text)
        fsPrtPsnName = Trim(ChtPsnNameTxt.Text)
        foPrtTrsNo = Val(ChtTrsNoTxt.Text)
        fsPrtTrsName = Trim(ChtTrsNameTxt.Text)

        ' Taken together with the query range, so a later print describes exactly the query shown.
        fiPrtStYear = fiStYear : fiPrtStMon = fiStMon : fiPrtStDay = fiStDay
        fiPrtEdYear = fiEdYear : fiPrtEdMon = fiEdMon : fiPrtEdDay = fiEdDay

        ' Closes the filter panel so the grid is in view when the results arrive.
        ChtSetsFme.Visible = False

        ' Disabling the button stops a second query from starting during this one. GtDoEvents lets
        ' the window repaint the hourglass and the disabled button before the query blocks the
        ' thread.
        ChtEnterCmd.Enabled = False
        Call GtMouseWait(1)                                 'MousePointer = vbHourglass
        GtDoEvents()                                        ' Windows 메세지 처리
        Call ftDisplayPsnCode()
        Call GtMouseWait(0)                                 'MousePointer = vbDefault
        ChtEnterCmd.Enabled = True

    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Each click toggles the filter panel; ChtCloseCmd only hides it.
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

    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click

        ChtPrintCmd.Enabled = False
        ' These globals configure PrnConfigFrm. Titles 0 to 2 name the three outputs, which the
        ' code below dispatches on GiPrnConfigTitle.
        GsPrnConfigForm = "MipClst"
        GsPrnConfigTitle0 = "조회현황"
        GsPrnConfigTitle1 = "거래명세"
        GsPrnConfigTitle2 = "바코드"
        GsPrnConfigTitle3 = ""
        GsPrnConfigTitle4 = ""
        GsPrnConfigTitle5 = ""
        GsPrnConfigStNo = ""
        GsPrnConfigEdNo = ""
        GsPrnConfigOpt10 = "" : GsPrnConfigOpt11 = "" : GsPrnConfigOpt12 = ""
        GsPrnConfigOpt20 = "" : GsPrnConfigOpt21 = "" : GsPrnConfigOpt22 = ""
        GsPrnConfigOpt30 = "" : GsPrnConfigOpt31 = "" : GsPrnConfigOpt32 = ""
        GsPsnHelpStr = ""       ' 설정시에는 무조건 All이므로 ""
        ' The dialog opens only when its run flag is 0. Otherwise the result flag is forced to 0,
        ' so this click prints nothing.
        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If
        ChtPrintCmd.Enabled = True

        ' Printing happens only when the dialog returned flag 1. Each If tests a different title,
        ' so at most one routine runs, and any other title prints nothing.
        If GiPrnConfigFlg = 1 Then
            ChtPrintCmd.Enabled = False
            GtMouseWait(1)  'MousePointer = vbHourglass
            GtDoEvents()    ' Windows 메세지 처리

            If GiPrnConfigTitle = 0 Then
                Call ftLinePrint0List()
            End If
            If GiPrnConfigTitle = 1 Then
                Call ftLinePrint1Chit()                         ' 전표출력하기
            End If
            If GiPrnConfigTitle = 2 Then
                Call ftLinePrint2CBar()
            End If

            Call GtMouseWait(0)                                 'MousePointer = vbDefault
            ChtPrintCmd.Enabled = True

        End If
    End Sub

    Private Sub ftLinePrint0List()   ' 리스트 출력하기
        Dim iRow As Long
        Dim iResult As Integer
        Dim sPrtIO As String

        ' Nothing is printed when the grid shows no rows.
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub          ' 데이터그리드에 뿌려진것이 없으면 그냥 나가!

        ' Printer output for this form also requires GiPrtYes(0) to equal 1.
        If GiPrtYes(0) <> 1 Then Exit Sub

        ' Closing an already open device first means the density and line spacing are applied
        ' before every Open call.
        If BbPrt.IsOpened Then BbPrt.Close()                    ' 장치가 열려 있는지 조사하여 열려 있으면 닫기
        BbPrt.SetDensity(3)                                     ' 밀도를 3으로 설정
        BbPrt.SetLineSpacing(24)                                ' 줄간격을 24로 설정
        BbPrt.Open(0)                                           ' Com1장치 열기

        ' GsRight keeps the last two characters, so PDA 7 gives "007" and then "07", and 123 gives
        ' "00123" and then "23".
        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)

        BbPrt.PrintText("    매입전표조회" & vbCrLf, 24)
        BbPrt.PrintText(" " & vbCrLf, 0)
        ' Each filter line is printed only when the number captured at query time is nonzero.
        If foPrtPsnNo <> 0 Then
            BbPrt.PrintText("[매입자] " & GsRight(Space(6) & foPrtPsnNo, 6) & ":" & GsGetDbLeftHan(fsPrtPsnName, 24) & vbCrLf, 0)
        End If
        If foPrtTrsNo <> 0 Then
            BbPrt.PrintText("[매입처] " & GsRight(Space(6) & foPrtTrsNo, 6) & ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & vbCrLf, 0)
        End If
        BbPrt.PrintText("[기  간] " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & "        " & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText("일자       전표  매입자   매입처        " & vbCrLf, 0)
        BbPrt.PrintText("       매입금액       할인      지급금액" & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)

        ' The totals must be reset here; otherwise a second print would add to the first one's
        ' sums.
        fcPrtTMech = 0 : fcPrtTDc = 0 : fcPrtTSugum = 0
        ' Walks every row including the totals row. The chit test below keeps the totals row out
        ' of the output and out of the sums.
        For iRow = 0 To foMaxRow - 1
            fiPrtYear = Val(DataGrid1.Item(iRow, 0).ToString)
            fiPrtMon = Val(DataGrid1.Item(iRow, 1).ToString)
            fiPrtDay = Val(DataGrid1.Item(iRow, 2).ToString)
            fsPrtIO = Trim$(DataGrid1.Item(iRow, 3).ToString)
            foPrtChtNo = Val(DataGrid1.Item(iRow, 4).ToString)
            ' Column 23 is the T column (MctSss1). A value of 1 marks the printed chit with "P", 2
            ' with "s", and anything else with a blank.
            fiPrtChtPda = Val(DataGrid1.Item(iRow, 23).ToString)
            fsPrtChtPsnName = Trim$(DataGrid1.Item(iRow, 5).ToString)
            fsPrtChtTrsName = Trim$(DataGrid1.Item(iRow, 6).ToString)
            ' ftDisplayNotDisp has already rewritten columns 7 to 9 as display text, so
            ' GcStrToCurrency converts them back to amounts.
            fcPrtMech = GcStrToCurrency(DataGrid1.Item(iRow, 7).ToString)
            fcPrtDc = GcStrToCurrency(DataGrid1.Item(iRow, 8).ToString)
            fcPrtSugum = GcStrToCurrency(DataGrid1.Item(iRow, 9).ToString)

            sPrtIO = " "
            If fiPrtChtPda = 1 Then sPrtIO = "P"
            If fiPrtChtPda = 2 Then sPrtIO = "s"

            ' The totals row (year 0, chit 0) and any other row with chit 0 are neither printed
            ' nor summed. The printed total therefore comes only from the listed rows.
            If foPrtChtNo <> 0 Then
                ' GsRight(Space(6) & n, 6) right-aligns the number in six characters, so chit 57
                ' becomes "    57" followed by the P/s marker.
                BbPrt.PrintText("" & GsDateFormat8(fiPrtYear, fiPrtMon, fiPrtDay, 0) & " " & GsRight(Space(6) & foPrtChtNo, 6) & sPrtIO & " " & GsGetDbLeftHanSpace(fsPrtChtPsnName, 8) & " " & GsGetDbLeftHanSpace(fsPrtChtTrsName, 14) & vbCrLf, 0)
                ' The field widths 15 + 11 + 14 add up to 40, the same width as the rule lines, so
                ' the three amounts line up under the column header.
                BbPrt.PrintText(GsRight(Space(15) & GsCurToString140(fcPrtMech, 0), 15) & GsRight(Space(11) & GsCurToString140(fcPrtDc, 0), 11) & GsRight(Space(14) & GsCurToString140(fcPrtSugum, 0), 14) & vbCrLf, 0)
                fcPrtTMech = fcPrtTMech + fcPrtMech : fcPrtTDc = fcPrtTDc + fcPrtDc : fcPrtTSugum = fcPrtTSugum + fcPrtSugum
            End If
        Next iRow

        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)
        BbPrt.PrintText("합    계                                " & vbCrLf, 0)
        BbPrt.PrintText(GsRight(Space(15) & GsCurToString140(fcPrtTMech, 0), 15) & GsRight(Space(11) & GsCurToString140(fcPrtTDc, 0), 11) & GsRight(Space(14) & GsCurToString140(fcPrtTSugum, 0), 14) & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)

        ' Waits for the job and then always closes the device. Result codes 0, 1 and 3 each show
        ' their own message, and any other code shows nothing.
        iResult = BbPrt.WaitUntilPrintEnd()
        BbPrt.Close()
        If iResult = 0 Then MsgBox("* 출력완료 !")
        If iResult = 1 Then MsgBox("* 용지부족 !")
        If iResult = 3 Then MsgBox("* 과열대기 !")

        ' The log text is built with vbCrLf line breaks, which the insert call below turns into
        ' "<BR>".
        GsClgText = "매입전표조회" & vbCrLf
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
        GsClgText = GsClgText & "매 입 자: " & fsPrtPsnName & vbCrLf
        GsClgText = GsClgText & "매 입 처: " & fsPrtTrsName & vbCrLf
        GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & vbCrLf
        GsClgText = GsClgText & "매입금액: " & GsCurToString140(fcPrtTMech, 0) & vbCrLf
        GsClgText = GsClgText & "할    인: " & GsCurToString140(fcPrtTDc, 0) & vbCrLf
        GsClgText = GsClgText & "지급금액: " & GsCurToString140(fcPrtTSugum, 0) & vbCrLf
        ' The log date is fiPrtYear/Mon/Day left by the loop, which is the date of the last grid
        ' row.
        Call GtChtLogsInsert(5, fiPrtYear, fiPrtMon, fiPrtDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))

    End Sub

    Private Sub ftLinePrint1Chit()                              ' 전표출력하기
        Dim iYYYY As Integer, iMM As Integer, iDD As Integer
        Dim lChtNo As Long

        ' The chit number comes from the current grid row, so the user picks the chit by moving
        ' the cursor.
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub          ' 데이터그리드에 뿌려진것이 없으면 그냥 나가!

        '1) 현재 커서 위치에서 전표번호 가져오기
        iYYYY = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        iMM = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
        iDD = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
        lChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)

        '2) 전표번호가 있으면 전표출력
        If lChtNo <> 0 Then
            ' Unlike the list print, the printer check here comes after the chit check.
            If GiPrtYes(0) <> 1 Then Exit Sub
            ' GsDate8 turns the row's year, month and day into the eight-character date that
            ' GtPrintChitRtn takes with the chit number.
            Call GtPrintChitRtn(1, GsDate8(iYYYY, iMM, iDD, 0, 0), lChtNo)
        End If

    End Sub

    Private Sub ftLinePrint2CBar()                              ' CodeBar출력하기
        Dim iYYYY As Integer, iMM As Integer, iDD As Integer
        Dim lChtNo As Long

        ' Same row selection as the chit print, but the chit goes to GtPrintCBarRtn.
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub          ' 데이터그리드에 뿌려진것이 없으면 그냥 나가!

        '1) 현재 커서 위치에서 전표번호 가져오기
        iYYYY = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        iMM = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
        iDD = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
        lChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)

        '2) 전표번호가 있으면 바코드출력
        If lChtNo <> 0 Then
            If GiPrtYes(0) <> 1 Then Exit Sub
            Call GtPrintCBarRtn(1, GsDate8(iYYYY, iMM, iDD, 0, 0), lChtNo)
        End If

    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ' Mode 0 opens the trading code of the current row.
        Call ftChtEnterRtn(0)
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        ' Mode 1 opens the chit of the current row.
        Call ftChtEnterRtn(1)
    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        ' Each click toggles the totals panel that ftDisplayNotDisp fills.
        If ChtTotFme.Visible = False Then
            ChtTotFme.Visible = True
        Else
            ChtTotFme.Visible = False
        End If
    End Sub

    Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click
        ChtTotFme.Visible = False
    End Sub


    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        Dim lTrsKey As Long
        Dim iYYYY As Integer, iMM As Integer, iDD As Integer
        Dim lChtNo As Long

        ' With no visible rows there is no current row to read, so nothing opens.
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub          ' 데이터그리드에 뿌려진것이 없으면 그냥 나가!

        If iSel = 0 Then
            ' Column 25 carries TcdNo. The totals row holds 0 there, so nothing opens for it. The
            ' number is handed over through GcTrsCodeNos before mdiMain.GtRunTrsCode is called.
            lTrsKey = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 25).ToString)
            If lTrsKey <> 0 Then
                GcTrsCodeNos = lTrsKey
                mdiMain.GtRunTrsCode(0)
            End If
        Else
            '1) 현재 커서 위치에서 전표번호 가져오기
            iYYYY = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            iMM = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            iDD = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
            lChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)

            If lChtNo <> 0 Then
                ' The chit number and its eight-character date are handed over through globals,
                ' and both must be set before GtRunMipChit is called.
                GoMipChitChtNo = lChtNo
                GsMipChitDate = GsDate8(iYYYY, iMM, iDD, 0, 0)  '연월일 - 8자리
                mdiMain.GtRunMipChit(0)
            End If
        End If

    End Sub

    '--------------------------------------------------------------------------------------------
    ' DataGrid1 Moving Routine
    '--------------------------------------------------------------------------------------------
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim iRow As Long                                    ' Long Integer
        Dim iCol As Long                                    ' Long Integer
        ' Every move routine in this block takes the same steps. It exits on an empty grid, keeps
        ' the current column, unselects the old row, computes and clamps the new row, moves
        ' CurrentCell, selects that row and refreshes the title.
        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber
        Call DataGrid1.UnSelect(iRow)                           ' 현재 Select되어 있는 Row Unselect
        iRow = 0                                                ' 첫번째
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)    ' 현재 Cell을 첫번째의 특정칼럼 번째로 놓아라
        Call DataGrid1.Select(iRow)                             ' 현재 Row Select
        Call ftGridSeltTitle()                                  ' Title에 Grid Select 내용 보여주기
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim iRow As Long                                    ' Long Integer
        Dim iCol As Long                                    ' Long Integer
        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber
        Call DataGrid1.UnSelect(iRow)                           ' 현재 Select되어 있는 Row Unselect
        ' Clamped at the top: from row 4, 4 - 10 = -6 becomes row 0.
        iRow = iRow - 10                                        ' 지금보다 10개 전번째로
        If iRow < 0 Then iRow = 0                               ' 첫번째보다 적으면 첫번째로
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)    ' 현재 Cell을 첫번째의 특정칼럼 번째로 놓아라
        Call DataGrid1.Select(iRow)                             ' 현재 Row Select
        Call ftGridSeltTitle()                                  ' Title에 Grid Select 내용 보여주기
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim iRow As Long                                    ' Long Integer
        Dim iCol As Long                                    ' Long Integer
        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber
        Call DataGrid1.UnSelect(iRow)                           ' 현재 Select되어 있는 Row Unselect
        ' At row 0 the result -1 is clamped back to 0, so the cursor stays on the first row.
        iRow = iRow - 1                                         ' 지금보다 1개 전번째로
        If iRow < 0 Then iRow = 0                               ' 첫번째보다 적으면 첫번째로
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)    ' 현재 Cell을 첫번째의 특정칼럼 번째로 놓아라
        Call DataGrid1.Select(iRow)                             ' 현재 Row Select
        Call ftGridSeltTitle()                                  ' Title에 Grid Select 내용 보여주기
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim iRow As Long                                    ' Long Integer
        Dim iCol As Long                                    ' Long Integer
        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber
        Call DataGrid1.UnSelect(iRow)                           ' 현재 Select되어 있는 Row Unselect
        iRow = iRow + 1                                         ' 지금보다 1개 뒷번째로
        ' Clamped at the bottom: with foMaxRow 8, row 7 + 1 = 8 becomes row 7.
        If iRow > foMaxRow - 1 Then iRow = foMaxRow - 1         ' 마지막보다 크면 마지막로
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)    ' 현재 Cell을 첫번째의 특정칼럼 번째로 놓아라
        Call DataGrid1.Select(iRow)                             ' 현재 Row Select
        Call ftGridSeltTitle()                                  ' Title에 Grid Select 내용 보여주기
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim iRow As Long                                    ' Long Integer
        Dim iCol As Long                                    ' Long Integer
        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber
        Call DataGrid1.UnSelect(iRow)                           ' 현재 Select되어 있는 Row Unselect
        ' With foMaxRow 8, row 3 + 10 = 13 is clamped to the last index, 7.
        iRow = iRow + 10                                        ' 지금보다 10개 뒷번째로
        If iRow > foMaxRow - 1 Then iRow = foMaxRow - 1         ' 마지막보다 크면 마지막로
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)    ' 현재 Cell을 첫번째의 특정칼럼 번째로 놓아라
        Call DataGrid1.Select(iRow)                             ' 현재 Row Select
        Call ftGridSeltTitle()                                  ' Title에 Grid Select 내용 보여주기
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim iRow As Long                                    ' Long Integer
        Dim iCol As Long                                    ' Long Integer
        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber
        Call DataGrid1.UnSelect(iRow)                           ' 현재 Select되어 있는 Row Unselect
        ' The last index is foMaxRow - 1 because grid rows start at 0.
        iRow = foMaxRow - 1                                     ' 마지막로
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)    ' 현재 Cell을 첫번째의 특정칼럼 번째로 놓아라
        Call DataGrid1.Select(iRow)                             ' 현재 Row Select
        Call ftGridSeltTitle()                                  ' Title에 Grid Select 내용 보여주기
    End Sub

    '--------------------------------------------------------------------------------------------
    ' PsnHelpRoutine
    '--------------------------------------------------------------------------------------------
    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        Call ftPsnHelpRtn()
    End Sub

    Private Sub ftPsnHelpRtn()
        ' The help form is opened without a search string.
        GsPsnHelpStr = ""       ' 설정시에는 무조건 All이므로 ""
        ' The help form opens only when its run flag is 0; otherwise the result flag is forced to
        ' 0 so the box is left as it is.
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If
        ' On flag 1 the chosen number replaces the box text and is resolved at once, so the key,
        ' number and name agree.
        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = GcPsnHelpNos
            Call ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ftDisplayPsnName()
        ' GcPSnoToPSkey returns the key for the number. The name is read from GsCdeName right
        ' after that call.
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)
        ' A nonzero key means the number resolved; the box is rewritten through GsCstr and the
        ' name box is filled.
        If fcSetPsnKey <> 0 Then
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            ' An unknown number, empty text or 0 clears both boxes and both fields, so no stale
            ' key can remain as a filter.
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If
    End Sub

    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        ' The keypad form starts from the current box text.
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        ' Accepted keypad text is trimmed to 30 characters and resolved, and focus moves on to the
        ' trading code box. A cancel leaves the text alone and keeps focus here.
        If GiKeyBoardFlg = 1 Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayPsnName()
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        ' Yellow marks the box being edited, and the first-key switch is reset.
        fiSw = 0 : ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        ' Runs only for the first key after focus.
        If fiSw = 0 Then
            ' KeyCode에 대한 아스키값 : 백스페이스-8, 엔터-13, ESC-27, Delete-46, 스페이스바-32
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        ' Esc and Down go to ChtCloseCmd, Enter goes to the trading code box, and F1 opens the
        ' person help.
        If e.KeyCode = 27 Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtPsnNoTxt.Focus()
        If e.KeyCode = 13 Then ChtTrsNoTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then Call ftPsnHelpRtn()
    End Sub

    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ' Resolving on every focus loss keeps fcSetPsnKey in step with the box before the next
        ' query.
        ChtPsnNoTxt.BackColor = Color.White
        Call ftDisplayPsnName()
    End Sub

    '--------------------------------------------------------------------------------------------
    ' TrsHelpRoutine
    '--------------------------------------------------------------------------------------------
    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        Call ftTrsHelpRtn()
    End Sub

    Private Sub ftTrsHelpRtn()
        ' Starts the help in name-search mode with no person restriction and an empty search
        ' string.
        GiTrsHelpSel = 1            ' 1) 거래처Name 2)TelNo 3)Juso 4)DamDanga
        GiTrsHelpPsn = 0            ' 사원번호
        GcTrsHelpPsn = 0            ' 사원키
        GsTrsHelpStr = ""           ' Help Search String
        If GiRunTrsHelp = 0 Then
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If
        ' On flag 1 the chosen number is resolved through ftDisplayTrsName, the same way as the
        ' person box.
        If GiTrsHelpFlg = 1 Then
            ChtTrsNoTxt.Text = GcTrsHelpNos
            Call ftDisplayTrsName()
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    Private Sub ftDisplayTrsName()
        ' Same pattern as ftDisplayPsnName, but GcTSnoToTSkey does the lookup. An unknown number
        ' clears both boxes and the trading code filter.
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
        ' Accepted keypad text is trimmed and resolved, and focus moves to ChtCloseCmd. A cancel
        ' keeps focus in this box.
        If GiKeyBoardFlg = 1 Then
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayTrsName()
            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        ' Shares fiSw with the person box, and each GotFocus resets it.
        fiSw = 0 : ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        If fiSw = 0 Then
            ' KeyCode에 대한 아스키값 : 백스페이스-8, 엔터-13, ESC-27, Delete-46, 스페이스바-32
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        ' Up returns to the person box. Enter, Down and Esc all go to ChtCloseCmd, and F1 opens
        ' the trading code help.
        If e.KeyCode = 27 Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtPsnNoTxt.Focus()
        If e.KeyCode = 13 Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then Call ftTrsHelpRtn()
    End Sub

    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ' Resolves the typed number so fcSetTrsKey matches the box.
        ChtTrsNoTxt.BackColor = Color.White
        Call ftDisplayTrsName()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ' Clicking or double-clicking the grid refreshes the title from the current row.
        Call ftGridSeltTitle()                                  ' Title에 Grid Select 내용 보여주기
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()                                  ' Title에 Grid Select 내용 보여주기
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hides the title bar and returns focus to the grid.
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    Private Sub ftGridSeltTitle()
        Dim sTitle As String
        Dim sDbText As String
        Dim lDbLong As Long
        sTitle = ""
        ' With no rows the title stays empty, but the bar below is still shown.
        If foMaxRow > 0 Then
            ' Val drops spaces and leading zeros, so the date reads as year-month-day numbers
            ' without padding.
            sTitle = sTitle & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            sTitle = sTitle & "-"
            sTitle = sTitle & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            sTitle = sTitle & "-"
            sTitle = sTitle & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
            sTitle = sTitle & " "
            sDbText = Trim$(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            ' The type text and the chit number are added only when present; the totals row shows
            ' its label but no chit.
            If sDbText <> "" Then
                sTitle = sTitle & sDbText
                sTitle = sTitle & " "
            End If
            lDbLong = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)
            If lDbLong <> 0 Then
                sTitle = sTitle & lDbLong
                sTitle = sTitle & " "
            End If

            ' Spaces inside the person and trading code names are removed to save room before
            ' truncation.
            sTitle = sTitle & Replace(Trim$(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5).ToString), " ", "") 'PcdName,
            sTitle = sTitle & " "

            sTitle = sTitle & Replace(Trim$(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 6).ToString), " ", "") 'TcdName,
            sTitle = sTitle & " "
        End If
        ChtTitleFme.Visible = True
        ' GsGetDbLeftHan limits the title to 32 characters, so long names are cut off at the end.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim$(sTitle), 32)
    End Sub

    Private Sub ftDisplayPsnCode()
        Dim bSource As BindingSource
        Dim myAdapter As SqlServerCe.SqlCeDataAdapter
        Dim myDataTable As DataTable
        Dim sStDate As String, sEdDate As String
        '
        '==================== 조회기간 : 시작일 ~ 종료일 Setting =================================
        sStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        sEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' Builds 26 columns of MctIO=1 rows. The person and trading code conditions are added only
        ' for nonzero keys. Besides the MctDate range, a year/month/day test applies. For example,
        ' if the range starts on month 3, day 15, a row on month 4, day 1 passes through the
        ' later-month branch and a row on month 3, day 14 fails. MctDay>0 drops rows with day 0.
        fsSeltSQL = " Select  MctYear As 연도, " & _
                    "         MctMon As 월, " & _
                    "         MctDay As 일, " & _
                    "         Case When MctIO=2 Then '매출' Else '' End As 구분, " & _
                    "         MctChtNo As 전표, " & _
                    "         PcdName As 매입자, " & _
                    "         TcdName As 매입처, " & _
                    "         Convert(nVarChar(16),MctHab,0) As 매입금액, " & _
                    "         Convert(nVarChar(16),MctDc,0) As 할인, " & _
                    "         Convert(nVarChar(16),MctJikup,0) As 지급금액, " & _
                    "         Convert(nVarChar(16),MctMiji,0) As 외상매입, " & _
                    "         EcdName As 창고, " & _
                    "         Convert(nVarChar(16),MctChaek,0) As 차액, " & _
                    "         Convert(nVarChar(16),MctBanpum,0) As 교환, " & _
                    "         Convert(nVarChar(16),MctPason,0) As 반품, " & _
                    "         '' As 과세매입, " & _
                    "         Convert(nVarChar(16),MctGum,0) As 공급가, " & _
                    "         Convert(nVarChar(16),MctBuga,0) As 세액, " & _
                    "         Convert(nVarChar(16),MctNtx,0) As 면세매입, " & _
                    "         Convert(nVarChar(16),MctZtax,0) As 영세매입, " & _
                    "         Convert(nVarChar(16),MctIik,0) As 예상이익, " & _
                    "         '' As 매익율, " & _
                    "         '' As 이익율, " & _
                    "         Convert(nChar(1),MctSss1,0) As T, " & _
                    "         Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태, " & _
                    "         TcdNo As 기타 " & _
                    " from    ((MipChit Left Outer Join PsnCode On MctPsnKey=PcdKey) " & _
                    "         Left Outer Join TrsCode On MctTrsKey=TcdKey) " & _
                    "         Left Outer Join ExtCode On (MctBankKey=EcdKey And EcdIO=107) " & _
                    " Where   MctIO=1 " & IIf(fcSetPsnKey <> 0, " And MctPsnKey=" & fcSetPsnKey & " ", "") & " " & _
                    IIf(fcSetTrsKey <> 0, " And MctTrsKey=" & fcSetTrsKey & " ", "") & " " & _
                    "   And   MctDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " & _
                    "   And   ( ( MctYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(sStDate, 1, 4)) & " And MctMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(sStDate, 1, 4)) & " And MctMon=" & Val(Mid(sStDate, 5, 2)) & " And MctDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " & _
                    "   And   ( ( MctYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(sEdDate, 1, 4)) & " And MctMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(sEdDate, 1, 4)) & " And MctMon=" & Val(Mid(sEdDate, 5, 2)) & " And MctDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " & _
                    "   And   MctDay>0 "
        ' Union All needs both halves in the same column order and count. This half has no Group
        ' By, so it always returns exactly one totals row, with year 0, chit 0 and code number 0,
        ' under the same filters.
        fsSeltSQL = fsSeltSQL & " Union All " & _
                    " Select  0 As 연도, " & _
                    "         0 As 월, " & _
                    "         0 As 일, " & _
                    "         '合計' As 구분, " & _
                    "         0 As 전표, " & _
                    "         '' As 매입자, " & _
                    "         '' As 매입처, " & _
                    "         Convert(nVarChar(16),Sum(MctHab),0) As 매입금액, " & _
                    "         Convert(nVarChar(16),Sum(MctDc),0) As 할인, " & _
                    "         Convert(nVarChar(16),Sum(MctJikup),0) As 지급금액, " & _
                    "         Convert(nVarChar(16),Sum(MctMiji),0) As 외상매입, " & _
                    "         '' As 창고, " & _
                    "         Convert(nVarChar(16),Sum(MctChaek),0) As 차액, " & _
                    "         Convert(nVarChar(16),Sum(MctBanpum),0) As 교환, " & _
                    "         Convert(nVarChar(16),Sum(MctPason),0) As 반품, " & _
                    "         '' As 과세매입, " & _
                    "         Convert(nVarChar(16),Sum(MctGum),0) As 공급가, " & _
                    "         Convert(nVarChar(16),Sum(MctBuga),0) As 세액, " & _
                    "         Convert(nVarChar(16),Sum(MctNtx),0) As 면세매입, " & _
                    "         Convert(nVarChar(16),Sum(MctZtax),0) As 영세매입, " & _
                    "         Convert(nVarChar(16),Sum(MctIik),0) As 예상이익, " & _
                    "         '' As 매익율, " & _
                    "         '' As 이익율, " & _
                    "         '' As T, " & _
                    "         '' As 상태, " & _
                    "         0 As 기타 " & _
                    " from    ((MipChit Left Outer Join PsnCode On MctPsnKey=PcdKey) " & _
                    "         Left Outer Join TrsCode On MctTrsKey=TcdKey) " & _
                    "         Left Outer Join ExtCode On (MctBankKey=EcdKey And EcdIO=107) " & _
                    " Where   MctIO=1 " & IIf(fcSetPsnKey <> 0, " And MctPsnKey=" & fcSetPsnKey & " ", "") & " " & _
                    IIf(fcSetTrsKey <> 0, " And MctTrsKey=" & fcSetTrsKey & " ", "") & " " & _
                    "   And   MctDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " & _
                    "   And   ( ( MctYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(sStDate, 1, 4)) & " And MctMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(sStDate, 1, 4)) & " And MctMon=" & Val(Mid(sStDate, 5, 2)) & " And MctDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " & _
                    "   And   ( ( MctYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(sEdDate, 1, 4)) & " And MctMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(sEdDate, 1, 4)) & " And MctMon=" & Val(Mid(sEdDate, 5, 2)) & " And MctDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " & _
                    "   And   MctDay>0 "

        ' Ascending order puts the year 0 totals row first. ftDisplayNotDisp relies on this when
        ' it reads the totals from row 0.
        fsSeltSQL = fsSeltSQL & " Order By 연도, 월, 일, 전표 "

        ' The grid is hidden while it is refilled and restyled, and shown again below.
        DataGrid1.Visible = False                                   ' DataGrid Invisible
        myAdapter = New SqlServerCe.SqlCeDataAdapter(fsSeltSQL, GAdoCon)
        myDataTable = New DataTable("WelderixDataTable")
        bSource = New BindingSource()
        Try
            ' On success foMaxRow equals the bound row count, which is at least 1 because of the
            ' totals row.
            myAdapter.Fill(myDataTable)
            bSource.DataSource = myDataTable
            DataGrid1.DataSource = bSource
            foMaxRow = bSource.Count 'DataGrid Max Row
        Catch ex As Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' The adapter and its command are disposed whether or not the fill succeeded.
            myAdapter.SelectCommand.Dispose()
            myAdapter.Dispose()
        End Try
        ' Set even after a failure, which lets InitColsCmd run once a query has been attempted.
        foMaxCol = 26 'DataGrid Max Col

        ' Column styles and amount formatting are applied only when rows came back.
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)                   ' 칼럼 Setting Routine
            Call ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True                                     ' DataGrid Visible
        ' Puts the cursor on row 0, which is the totals row.
        Call ftGotoDataGrid(0)                                      ' DataGrid Up !
    End Sub

    Private Sub ftDisplayNotDisp()
        Dim sDbText(25) As String
        Dim iRow As Long

        ' The labels are reset first so the panel never shows a previous query's amounts.
        ChtTotTitle1Lbl.Text = "매입금액"
        ChtTotTitle2Lbl.Text = "할인"
        ChtTotTitle3Lbl.Text = "지급금액"
        ChtTotTitle4Lbl.Text = "외상매입"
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

        ' Each cell's query text is saved into sDbText before the cell is rewritten. The later
        ' computations therefore use the values the query returned, not the display format.
        For iRow = 0 To foMaxRow - 1
            sDbText(0) = Trim$(DataGrid1.Item(iRow, 0).ToString)
            sDbText(1) = Trim$(DataGrid1.Item(iRow, 1).ToString)
            sDbText(2) = Trim$(DataGrid1.Item(iRow, 2).ToString)
            sDbText(3) = Trim$(DataGrid1.Item(iRow, 3).ToString)
            sDbText(4) = Trim$(DataGrid1.Item(iRow, 4).ToString)
            sDbText(5) = Trim$(DataGrid1.Item(iRow, 5).ToString)
            sDbText(6) = Trim$(DataGrid1.Item(iRow, 6).ToString)
            sDbText(7) = Trim$(DataGrid1.Item(iRow, 7).ToString)
            ' Amount columns are replaced in place by GsCurToString140 text; the print routine
            ' reverses this with GcStrToCurrency.
            DataGrid1.Item(iRow, 7) = GsCurToString140(Val(DataGrid1.Item(iRow, 7).ToString), 0)
            sDbText(8) = Trim$(DataGrid1.Item(iRow, 8).ToString)
            DataGrid1.Item(iRow, 8) = GsCurToString140(Val(DataGrid1.Item(iRow, 8).ToString), 0)
            sDbText(9) = Trim$(DataGrid1.Item(iRow, 9).ToString)
            DataGrid1.Item(iRow, 9) = GsCurToString140(Val(DataGrid1.Item(iRow, 9).ToString), 0)
            sDbText(10) = Trim$(DataGrid1.Item(iRow, 10).ToString)
            DataGrid1.Item(iRow, 10) = GsCurToString140(Val(DataGrid1.Item(iRow, 10).ToString), 0)
            sDbText(11) = Trim$(DataGrid1.Item(iRow, 11).ToString)
            sDbText(12) = Trim$(DataGrid1.Item(iRow, 12).ToString)
            DataGrid1.Item(iRow, 12) = GsCurToString140(Val(DataGrid1.Item(iRow, 12).ToString), 0)
            sDbText(13) = Trim$(DataGrid1.Item(iRow, 13).ToString)
            DataGrid1.Item(iRow, 13) = GsCurToString140(Val(DataGrid1.Item(iRow, 13).ToString), 0)
            sDbText(14) = Trim$(DataGrid1.Item(iRow, 14).ToString)
            DataGrid1.Item(iRow, 14) = GsCurToString140(Val(DataGrid1.Item(iRow, 14).ToString), 0)
            sDbText(15) = Trim$(DataGrid1.Item(iRow, 15).ToString)
            sDbText(16) = Trim$(DataGrid1.Item(iRow, 16).ToString)
            DataGrid1.Item(iRow, 16) = GsCurToString140(Val(DataGrid1.Item(iRow, 16).ToString), 0)
            sDbText(17) = Trim$(DataGrid1.Item(iRow, 17).ToString)
            DataGrid1.Item(iRow, 17) = GsCurToString140(Val(DataGrid1.Item(iRow, 17).ToString), 0)
            sDbText(18) = Trim$(DataGrid1.Item(iRow, 18).ToString)
            DataGrid1.Item(iRow, 18) = GsCurToString140(Val(DataGrid1.Item(iRow, 18).ToString), 0)
            sDbText(19) = Trim$(DataGrid1.Item(iRow, 19).ToString)
            DataGrid1.Item(iRow, 19) = GsCurToString140(Val(DataGrid1.Item(iRow, 19).ToString), 0)
            sDbText(20) = Trim$(DataGrid1.Item(iRow, 20).ToString)
            DataGrid1.Item(iRow, 20) = GsCurToString140(Val(DataGrid1.Item(iRow, 20).ToString), 0)
            sDbText(21) = Trim$(DataGrid1.Item(iRow, 21).ToString)
            ' The query returns '' for columns 21 and 22. Here GcWiik1 and GcWiik2 compute them
            ' from the saved column 20 and column 7 values, and GsCurToString122 formats them.
            DataGrid1.Item(iRow, 21) = GsCurToString122(GcWiik1(Val(sDbText(20)), Val(sDbText(7))), 0)
            sDbText(22) = Trim$(DataGrid1.Item(iRow, 22).ToString)
            DataGrid1.Item(iRow, 22) = GsCurToString122(GcWiik2(Val(sDbText(20)), Val(sDbText(7))), 0)
            sDbText(23) = Trim$(DataGrid1.Item(iRow, 23).ToString)
            sDbText(24) = Trim$(DataGrid1.Item(iRow, 24).ToString)
            sDbText(25) = Trim$(DataGrid1.Item(iRow, 25).ToString)
            '
            DataGrid1.Item(iRow, 15) = GsCurToString140(Val(sDbText(16)) + Val(sDbText(17)), 0)
            ' The query produces status text for three TcdDegree values. Any nonempty status
            ' prefixes 'X' to the trading code name in column 6.
            If sDbText(24) <> "" Then DataGrid1.Item(iRow, 6) = "'X'" & Trim$(DataGrid1.Item(iRow, 6).ToString) 'X Tag붙이기
            '
            If iRow = 0 Then
                ChtTotGum1Lbl.Text = GsCurToString140(Val(sDbText(7)), 0)
                ChtTotGum2Lbl.Text = GsCurToString140(Val(sDbText(8)), 0)
                ChtTotGum3Lbl.Text = GsCurToString140(Val(sDbText(9)), 0)
                ChtTotGum4Lbl.Text = GsCurToString140(Val(sDbText(10)), 0)
                ChtTotGum5Lbl.Text = GsCurToString140(Val(sDbText(13)), 0)
                ChtTotGum6Lbl.Text = GsCurToString140(Val(sDbText(14)), 0)
            End If
        Next iRow
    End Sub

    Private Sub ftGotoDataGrid(ByVal oRow As Long)              ' CurrentCell - oRow번째 Row로 이동
        ' Does nothing on an empty grid. A row past the end is clamped to the last index before
        ' the cursor moves to column 0 of that row.
        If foMaxRow = 0 Then Exit Sub
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)      ' 0번째, 0번째 column
        DataGrid1.Select(oRow)
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' foMaxCol stays 0 until a query has been attempted, so this button only resets the cursor
        ' before the first query.
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)
    End Sub

    Private Sub ftInitColsRtn(ByVal iSel As Integer)            ' 칼럼 Setting Routine
        Dim sColName As String
        Dim sColTrue As String
        Dim iColWidth As Integer
        Dim i As Integer
        Dim tsGrid As New DataGridTableStyle
        ' DataGridTableStyle applies only when MappingName equals the bound DataTable's name, here
        ' "WelderixDataTable".
        tsGrid.MappingName = "WelderixDataTable"

        ' 26 entries in "name[width]" form, in the same order as the SQL columns. Each name must
        ' equal its SQL alias to bind.
        sColTrue = "연도[30], 월[20], 일[20], 구분[30], 전표[40], 매입자[], 매입처[80], 매입금액[70], 할인[], 지급금액[70], 외상매입[70], 창고[], 차액[70], 교환[70], 반품[70], 과세매입[70], 공급가[70], 세액[70], 면세매입[70], 영세매입[70], 예상이익[70], 매익율[], 이익율[], T[30], 상태[30], 기타[] "
        ' After this call, the loop reads entries 1 to foMaxCol of GsString. i is reused as the
        ' loop counter.
        i = GiGetTxtData(sColTrue, ",")

        tsGrid.GridColumnStyles.Clear()                     ' 사이즈 조절 하면 Columnstyle 초기화
        Dim TextCol As DataGridTextBoxColumn                ' 칼럼 Text
        For i = 1 To foMaxCol
            TextCol = New DataGridTextBoxColumn
            ' The text before "[" is the column name and the number after it is the width. For
            ' example, "매입처[80]" gives 매입처 at width 80, and "매입자[]" parses to 0, which becomes 50.
            sColName = GsLeft(GsString(i), InStr(GsString(i), "[") - 1)
            iColWidth = GiStrToInteger3(Mid$(GsString(i), InStr(GsString(i), "[") + 1))
            If iColWidth = 0 Then iColWidth = 50
            TextCol.MappingName = sColName                  ' 칼럼명
            TextCol.HeaderText = sColName                   ' 칼럼 헤더명
            TextCol.Width = iColWidth                       ' 칼럼명 헤더 칼럼 넓이
            TextCol.NullText = ""                           ' Null 값일 경우 Display Text
            ' Mode 0, used by InitColsCmd, sets every column to width 30 instead of its listed
            ' width.
            If iSel = 0 Then
                TextCol.Width = 30
            End If
            tsGrid.GridColumnStyles.Add(TextCol)
        Next i

        ' Removes the old style before adding the new one, so repeated calls never leave two
        ' styles for the same table.
        DataGrid1.TableStyles.Clear()                       ' 원본 TableStyle 칼럼 지우기
        DataGrid1.TableStyles.Add(tsGrid)                   ' 칼럼 사이즈 변경
        DataGrid1.Focus()
    End Sub

    Private Sub ftReadSettingRtn()
        Dim iData As Integer
        iData = GiGetEnvironment(GsUserID, "MipClstOrder", 1)
        ' A stored value of 1 checks ChtOdr2Opt; any other value checks ChtOdr1Opt.
        If iData = 1 Then ChtOdr2Opt.Checked = True Else ChtOdr1Opt.Checked = True
    End Sub

    Private Sub ftWriteSettingRtn()
        Dim iData As Integer
        iData = 0
        ' Stores 1 when ChtOdr2Opt is checked and 0 otherwise, matching what ftReadSettingRtn
        ' reads back.
        If ChtOdr2Opt.Checked = True Then iData = 1
        Call GiUpdateEnvironment(GsUserID, "MipClstOrder", iData, 1)
    End Sub

End Class
