' Lists vehicle chit records (ExtChit rows with EctIO=1) for a chosen date range and an optional
' employee in a DataGrid, and lets the user move through the rows, open the selected chit, or
' print either the list or the selected chit. ChtEnterCmd_Click copies the picker dates into the
' range fields and calls ftDisplayPsnCode, which builds the SQL, fills the grid, sets foMaxRow and
' then applies column styles and row marking. Navigation, the header strip and printing all read
' foMaxRow and the grid's current row, so they do nothing useful until a query has run. Print
' options, employee lookup and the on-screen keyboard run through shared global flags and modal
' dialogs, and the load and close handlers read and write one per-user setting.
Imports System.Data.SqlServerCe

''' <summary>
''' Holds query conditions, print snapshot values and the row and column counts that the event
''' handlers share.
''' </summary>
Public Class CarClstFrm

    ''' <summary>
    ''' Set to 0 when the employee number box gets focus and to 1 on its first key press, so only
    ''' the first digit or sign key typed after focusing clears the old value.
    ''' </summary>
    Private fiSw As Integer                             ' 0=PsnNo 클릭, 1=PsnNo Key Input

    Dim fsSeltSQL As String                             ' 조건-SQL저장
    ''' <summary>
    ''' Number of rows from the last query; 0 after a failed or empty query, which makes the
    ''' navigation buttons and the list print loop do nothing.
    ''' </summary>
    Dim foMaxRow As Long                                ' MaxRows
    ''' <summary>
    ''' Set to 12 after every query, matching the twelve SQL columns and the twelve entries of the
    ''' column spec in ftInitColsRtn.
    ''' </summary>
    Dim foMaxCol As Long                                ' MaxColumns
    Dim fiStYear, fiStMon, fiStDay As Integer           ' 시작일ToPrint
    Dim fiEdYear, fiEdMon, fiEdDay As Integer           ' 끝일ToPrint

    ''' <summary>
    ''' Employee key found by ftDisplayPsnName; when nonzero, ftDisplayPsnCode adds an EctPsnKey
    ''' filter.
    ''' </summary>
    Dim fcSetPsnKey As Decimal                          ' 조건-사원키
    Dim foSetPsnNo As Long                              ' 조건-사원번호
    ''' <summary>
    ''' When nonzero, ftDisplayPsnCode adds an EctTrsKey filter.
    ''' </summary>
    Dim fcSetTrsKey As Decimal                          ' 조건-거래처키
    Dim foSetTrsNo As Long                              ' 조건-거래처번호

    Dim BbPrt As New Bluebird.BIP.Printer.Printer       ' PrinterObject
    ''' <summary>
    ''' The fields from here down are filled when a query starts or while printing, so the printout
    ''' shows the conditions of the last query even if the pickers or the employee box change
    ''' afterwards.
    ''' </summary>
    Dim foPrtPsnNo As Long                              ' 출력-담당자No
    Dim fsPrtPsnName As String                          ' 출력-담당자명
    Dim foPrtTrsNo As Long                              ' 출력-거래처No
    Dim fsPrtTrsName As String                          ' 출력-거래처명
    Dim fiPrtStYear, fiPrtStMon, fiPrtStDay As Integer           ' 출력-시작일ToPrint
    Dim fiPrtEdYear, fiPrtEdMon, fiPrtEdDay As Integer           ' 출력-끝일ToPrint
    ''' <summary>
    ''' Overwritten for each grid row in ftLinePrint0List; after the loop they hold the date of the
    ''' last row read.
    ''' </summary>
    Dim fiPrtYear, fiPrtMon, fiPrtDay As Integer        ' 출력-일자ToPrint
    Dim foPrtChtNo As Long                              ' 출력-전표번호
    Dim fsPrtIO As String                               ' 출력-입출구분
    Dim fiPrtChtPda As Integer                          ' 출력-전표PDA전송구분
    Dim fsPrtChtPsnName As String                       ' 출력-전표담당자명
    Dim fsPrtChtTrsName As String                       ' 출력-전표거래처명
    Dim fsPrtChtBnkName As String                       ' 출력-전표창고명
    Dim fsPrtChtBnkName2 As String                      ' 출력-전표창고2명
    Dim fsPrtPda As String                              ' 출력-PDA 번호
    Dim fsPrtDate As String                             ' 출력-출력 일자
    Dim fsPrtTime As String                             ' 출력-출력 시각

    ''' <summary>
    ''' Sets the running flag, restores the saved sort option and resets the query state, so every
    ''' open of the form starts with an empty condition set.
    ''' </summary>
    Private Sub CarClstFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Call GtMouseWait(0)                                     ' 마우스커서-웨이트커서해제
        ChtTitleFme.Left = 0                                    ' Title-가로위치
        ChtTitleFme.Top = 2                                     ' Title-세로위치

        ' Marks this form as open; the close handler sets it back to 0.
        GiRunCarClst = 1
        Call ftReadSettingRtn()                                 ' 환경설정-값읽기

        fsSeltSQL = ""                                          ' 조건-SQL저장
        foMaxRow = 0                                            ' MaxRows
        foMaxCol = 0                                            ' MaxColumns
        fcSetPsnKey = 0                                         ' 조건-사원키
        foSetPsnNo = 0                                          ' 조건-사원번호
        fcSetTrsKey = 0                                         ' 조건-거래처키
        foSetTrsNo = 0                                          ' 조건-거래처번호
        ' Both pickers start on the date held in GiYear/GiMon/GiDay, so the default range is that
        ' single day.
        DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"     ' 조회-시작일
        DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"     ' 조회-끝일

    End Sub

    ''' <summary>
    ''' Saves the sort option before clearing the running flag.
    ''' </summary>
    Private Sub CarClstFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        Call ftWriteSettingRtn()                                ' 환경설정-값저장
        GiRunCarClst = 0

    End Sub

    ''' <summary>
    ''' Runs a query from the current picker and employee values and keeps a copy of them for
    ''' printing.
    ''' </summary>
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        Dim sDate As String

        ' The date is formatted as yyyy-MM-dd and cut at fixed offsets 1, 6 and 9. For example,
        ' 2024-03-07 gives 2024, 3 and 7.
        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(sDate, 1, 4))
        fiStMon = Val(GsMid(sDate, 6, 2))
        fiStDay = Val(GsMid(sDate, 9, 2))

        sDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(sDate, 1, 4))
        fiEdMon = Val(GsMid(sDate, 6, 2))
        fiEdDay = Val(GsMid(sDate, 9, 2))

        ' The employee number and name come from the text boxes as they stand, not from the
        ' validated key fields.
        foPrtPsnNo = Val(ChtPsnNoTxt.Text)
        fsPrtPsnName = Trim(ChtPsnNameTxt.Text)
        foPrtTrsNo = 0
        fsPrtTrsName = ""

        fiPrtStYear = fiStYear
        fiPrtStMon = fiStMon
        fiPrtStDay = fiStDay
        fiPrtEdYear = fiEdYear
        fiPrtEdMon = fiEdMon
        fiPrtEdDay = fiEdDay

        ' The button is disabled while the query runs so a second click cannot start another
        ' query; GtDoEvents lets the hidden frame and wait cursor show before the blocking
        ' database call.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False
        Call GtMouseWait(1)                                     ' 마우스커서-웨이트커서
        Call GtDoEvents()                                       ' 화면Update
        Call ftDisplayPsnCode()                                 ' 담당자자료
        Call GtMouseWait(0)                                     ' 마우스커서-웨이트커서해제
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
    ''' Opens the print options dialog and, if the user confirms, prints either the query list
    ''' (title 0) or the selected chit (title 1).
    ''' </summary>
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click

        ChtPrintCmd.Enabled = False

        ' These globals are the input to PrnConfigFrm: the form tag, the two selectable titles and
        ' empty range and option fields.
        GsPrnConfigForm = "CarClst"
        GsPrnConfigTitle0 = "조회현황"
        GsPrnConfigTitle1 = "차량전표"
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

        ' GiRunPrnConfig guards against opening the dialog twice; when it is already set,
        ' GiPrnConfigFlg is forced to 0 so nothing is printed.
        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If

        ChtPrintCmd.Enabled = True

        ' GiPrnConfigFlg = 1 means the dialog was confirmed; GiPrnConfigTitle then holds the index
        ' of the chosen title.
        If GiPrnConfigFlg = 1 Then
            ChtPrintCmd.Enabled = False

            Call GtMouseWait(1)
            Call GtDoEvents()

            If GiPrnConfigTitle = 0 Then                         ' 조회현황 출력
                ftLinePrint0List()
            End If

            If GiPrnConfigTitle = 1 Then                         ' 차량전표 출력
                ftLinePrint1Chit()
            End If

            Call GtMouseWait(0)
            ChtPrintCmd.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Prints the whole result list on the line printer: a header with the employee and range, two
    ''' lines per chit row, then a footer with device number, date and time, followed by a log
    ''' entry.
    ''' </summary>
    Private Sub ftLinePrint0List() ' 라인프린트-줄력출

        Dim iLoop As Long                                   ' 일반루프
        Dim iStateNo As Integer                             ' BbPrinter-State
        Dim sPdaNo As String

        ' Nothing is printed when the grid shows no rows or when GiPrtYes(0) is not 1.
        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        If GiPrtYes(0) <> 1 Then
            Exit Sub
        End If

        ' An open printer is closed first so density and line spacing are set before Open.
        If BbPrt.IsOpened Then BbPrt.Close()
        BbPrt.SetDensity(3)
        BbPrt.SetLineSpacing(24)
        BbPrt.Open(0)

        ' The device number is left-padded with zeros to two digits, so 7 prints as 07 and 12 as
        ' 12.
        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)            ' 출력-PDA 번호
        fsPrtDate = GsNowDate8(1)                           ' 출력-출력 일자
        fsPrtTime = GsNowTime6(1)                           ' 출력-출력 시각

        BbPrt.PrintText("    차량전표조회" & vbCrLf, 24)
        BbPrt.PrintText(" " & vbCrLf, 0)

        If foPrtPsnNo <> 0 Then
            BbPrt.PrintText("[담당자] " & GsRight(Space(6) & foPrtPsnNo, 6) & ":" & GsGetDbLeftHan(fsPrtPsnName, 24) & vbCrLf, 0)
        End If

        BbPrt.PrintText("[기  간] " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " _
                                    & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & "        " & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText("일자       전표  담당자   거래처        " & vbCrLf, 0)
        BbPrt.PrintText("           구분  창고     창고2         " & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)

        ' Reads every row from 0 to foMaxRow - 1 through the grid, so the order and any text
        ' changed by ftDisplayPsnCode's row marking are what get printed.
        For iLoop = 0 To foMaxRow - 1
            fiPrtYear = Val(DataGrid1(iLoop, 0).ToString())        ' 연도
            fiPrtMon = Val(DataGrid1(iLoop, 1).ToString())        ' 월
            fiPrtDay = Val(DataGrid1(iLoop, 2).ToString())        ' 일
            fsPrtIO = Trim(DataGrid1(iLoop, 3).ToString())        ' 입출구분
            foPrtChtNo = Val(DataGrid1(iLoop, 4).ToString())        ' 전표번호
            fiPrtChtPda = Val(DataGrid1(iLoop, 9).ToString())        ' 상태값(T)
            fsPrtChtPsnName = Trim(DataGrid1(iLoop, 5).ToString())        ' 담장자명
            fsPrtChtTrsName = Trim(DataGrid1(iLoop, 6).ToString())        ' 거래처명
            fsPrtChtBnkName = Trim(DataGrid1(iLoop, 7).ToString())        ' 창고명
            fsPrtChtBnkName2 = ""                                          ' 창고2명

            ' Column 9 (T) becomes a one-character flag printed right after the chit number: 1
            ' gives P, 2 gives s, any other value a blank.
            Select Case fiPrtChtPda
                Case 1
                    sPdaNo = "P"
                Case 2
                    sPdaNo = "s"
                Case Else
                    sPdaNo = " "
            End Select

            ' Rows with chit number 0 are skipped; others print as two lines: date, six-wide chit
            ' number, flag, employee and trader names on the first, and the loading/unloading
            ' label with the store names on the second.
            If foPrtChtNo <> 0 Then
                BbPrt.PrintText(GsDateFormat8(fiPrtYear, fiPrtMon, fiPrtDay, 0) & " " & GsRight(Space(6) & foPrtChtNo, 6) & sPdaNo & " " _
                        & GsGetDbLeftHanSpace(fsPrtChtPsnName, 8) & " " _
                        & GsGetDbLeftHanSpace(fsPrtChtTrsName, 14) & vbCrLf, 0)

                ' The 11 leading spaces set the label under the chit column of the header; the
                ' second store name is always empty in this list.
                BbPrt.PrintText(Space(11) & fsPrtIO & Space(2) _
                                & GsGetDbLeftHanSpace(fsPrtChtBnkName, 8) & Space(1) _
                                & GsGetDbLeftHanSpace(fsPrtChtBnkName2, 10) & vbCrLf, 0)
            End If
        Next iLoop

        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        ' Waits for the job to finish before closing the printer and uses the returned state for
        ' the message: 0, 1 and 3 each show one message and any other state shows none.
        iStateNo = BbPrt.WaitUntilPrintEnd()
        BbPrt.Close()

        If iStateNo = 0 Then MsgBox("* 출력완료 !")
        If iStateNo = 1 Then MsgBox("* 용지부족 !")
        If iStateNo = 3 Then MsgBox("* 과열대기 !")

        ' Clog - PrintText
        GsClgText = "차량전표조회" & vbCrLf
        ' The log text records the device user, the employee name and the query range; the date
        ' passed with it is that of the last row read in the print loop.
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
        GsClgText = GsClgText & "담 당 자: " & fsPrtPsnName & vbCrLf
        GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) _
                                             & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & vbCrLf
        ' Line breaks are replaced with <BR> before the text is stored in the log.
        Call GtChtLogsInsert(5, fiPrtYear, fiPrtMon, fiPrtDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))

    End Sub

    ''' <summary>
    ''' Prints the chit in the grid's current row through GtPrintEchtRtn, passing its date built
    ''' from the year, month and day columns and its chit number.
    ''' </summary>
    Private Sub ftLinePrint1Chit() ' 전표출력

        Dim iYY As Integer                                  ' 년도
        Dim iMM As Integer                                  ' 월
        Dim iDD As Integer                                  ' 일
        Dim oChtNo As Long                                  ' 전표번호

        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        iYY = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 0).ToString())   ' 년도
        iMM = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 1).ToString())   ' 월
        iDD = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 2).ToString())   ' 일
        oChtNo = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 4).ToString())    ' 전표번호

        ' Skips rows without a chit number, and printing is also gated by GiPrtYes(0) = 1.
        If oChtNo <> 0 Then
            If GiPrtYes(0) = 1 Then
                Call GtPrintEchtRtn(1, GsDate8(iYY, iMM, iDD, 0, 0), oChtNo)           ' 일반전표출력
            End If
        End If


    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the chit of the selected row in the chit form.
    ''' </summary>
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

    ''' <summary>
    ''' Hands the selected row's chit number and date to the chit form through GoCarChitChtNo and
    ''' GsCarChitDate, which must be set before GtRunCarChit is called.
    ''' </summary>
    Private Sub ftChtEnterRtn() ' 전표조회
        Dim iYY As Integer                                  ' 년도
        Dim iMM As Integer                                  ' 월
        Dim iDD As Integer                                  ' 일
        Dim oChtNo As Long                                  ' 전표번호

        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        iYY = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 0).ToString())   ' 년도
        iMM = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 1).ToString())   ' 월
        iDD = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 2).ToString())   ' 일
        oChtNo = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 4).ToString())    ' 전표번호

        ' A row whose chit number reads as 0 opens nothing.
        If oChtNo <> 0 Then
            GoCarChitChtNo = oChtNo
            GsCarChitDate = GsDate8(iYY, iMM, iDD, 0, 0)
            mdiMain.GtRunCarChit(0)
        End If
    End Sub

    ''' <summary>
    ''' Moves the selection to the first row; like the other Goto handlers it unselects the old row,
    ''' sets CurrentCell before Select, then refreshes the header strip.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim iCurRow As Long                                   ' CurRow

        If foMaxRow = 0 Then
            Exit Sub
        End If

        ' The old row must be unselected first, or it stays highlighted beside the new one.
        iCurRow = DataGrid1.CurrentCell.RowNumber             'Rows SetUp
        DataGrid1.UnSelect(iCurRow)                           ' DataGrid-UnSelect
        iCurRow = 0
        DataGrid1.CurrentCell = New DataGridCell(iCurRow, 0)  'Fix- DataGrid-CurCell
        DataGrid1.Select(iCurRow)                             ' DataGrid-Select
        ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves up ten rows, clamped at row 0; from row 3 the result would be -7, so row 0 is chosen.
    ''' </summary>
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim iCurRow As Long                                   ' CurRow

        If foMaxRow = 0 Then
            Exit Sub
        End If

        iCurRow = DataGrid1.CurrentCell.RowNumber               'Rows SetUp
        DataGrid1.UnSelect(iCurRow)                             ' DataGrid-UnSelect
        iCurRow = iCurRow - 10
        If iCurRow < 0 Then
            iCurRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(iCurRow, 0)    'Fix- DataGrid-CurCell
        DataGrid1.Select(iCurRow)                               ' DataGrid-Select
        ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves up one row, staying on row 0 when already there.
    ''' </summary>
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim iCurRow As Long                                   ' CurRow

        If foMaxRow = 0 Then
            Exit Sub
        End If

        iCurRow = DataGrid1.CurrentCell.RowNumber               'Rows SetUp
        DataGrid1.UnSelect(iCurRow)                             ' DataGrid-UnSelect
        iCurRow = iCurRow - 1
        If iCurRow < 0 Then
            iCurRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(iCurRow, 0)    'Fix- DataGrid-CurCell
        DataGrid1.Select(iCurRow)                               ' DataGrid-Select
        ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves down one row, staying on the last row foMaxRow - 1 when already there.
    ''' </summary>
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim iCurRow As Long                                   ' CurRow

        If foMaxRow = 0 Then
            Exit Sub
        End If

        iCurRow = DataGrid1.CurrentCell.RowNumber               'Rows SetUp
        DataGrid1.UnSelect(iCurRow)                             ' DataGrid-UnSelect
        iCurRow = iCurRow + 1
        ' Clamp to the last row: with 8 rows the highest index is 7.
        If iCurRow > foMaxRow - 1 Then
            iCurRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(iCurRow, 0)    'Fix- DataGrid-CurCell
        DataGrid1.Select(iCurRow)                               ' DataGrid-Select
        ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Moves down ten rows, clamped at the last row; with 8 rows and the cursor on row 3, 13
    ''' becomes 7.
    ''' </summary>
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim iCurRow As Long                                   ' CurRow

        If foMaxRow = 0 Then
            Exit Sub
        End If

        iCurRow = DataGrid1.CurrentCell.RowNumber               'Rows SetUp
        DataGrid1.UnSelect(iCurRow)                             ' DataGrid-UnSelect
        iCurRow = iCurRow + 10
        If iCurRow > foMaxRow - 1 Then
            iCurRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(iCurRow, 0)    'Fix- DataGrid-CurCell
        DataGrid1.Select(iCurRow)                               ' DataGrid-Select
        ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Jumps to the last row, foMaxRow - 1.
    ''' </summary>
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim iCurRow As Long                                   ' CurRow

        If foMaxRow = 0 Then
            Exit Sub
        End If

        iCurRow = DataGrid1.CurrentCell.RowNumber               'Rows SetUp
        DataGrid1.UnSelect(iCurRow)                             ' DataGrid-UnSelect
        iCurRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(iCurRow, 0)    'Fix- DataGrid-CurCell
        DataGrid1.Select(iCurRow)                               ' DataGrid-Select
        ftGridSeltTitle()
    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        Call ftPsnHelpRtn()
    End Sub

    ''' <summary>
    ''' Opens the employee search dialog and, on a confirmed choice, loads the chosen number into
    ''' the box and validates it.
    ''' </summary>
    Private Sub ftPsnHelpRtn() ' KeyBoardForm - 사원선택 - 리턴

        GsPsnHelpStr = ""
        ' GiRunPsnHelp keeps the dialog from opening twice; when it is already set, GiPsnHelpFlg
        ' is forced to 0 so the box is left unchanged.
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If

        ' GcPsnHelpNos holds the selected employee number when GiPsnHelpFlg is 1.
        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = GcPsnHelpNos     ' 사원번호 Set-Value
            Call ftDisplayPsnName()             ' 사원명 디스플레이
            ChtPsnNoTxt.Focus()                 ' Focus SetUp
        End If


    End Sub

    ''' <summary>
    ''' Turns the typed employee number into a key and name, or clears the box and the key fields
    ''' when the number is unknown, so fcSetPsnKey is either a found key or 0.
    ''' </summary>
    Private Sub ftDisplayPsnName() ' 사원명 디스플레이

        ' Key Check & ReadData
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        ' The name shown comes from GsCdeName as read right after this lookup.
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)
        ' A nonzero key means the number exists; the box is rewritten from the converted number so
        ' the text shown matches what was looked up.
        If fcSetPsnKey <> 0 Then
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            ' An unknown or empty number clears both boxes and removes the employee filter from
            ' the next query.
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Opens the on-screen keyboard preset with the current employee number and validates the
    ''' returned text.
    ''' </summary>
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)         ' 현재값 Set-Value
        ' Same reentry guard as the other dialogs: if the keyboard is already running,
        ' GiKeyBoardFlg is forced to 0 and the box is left alone.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        ' On confirm the returned text is trimmed to at most 30 characters before validation and
        ' focus moves to the close button; on cancel focus returns to the box.
        If GiKeyBoardFlg = 1 Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)     '자료전송
            Call ftDisplayPsnName()                         ' 사원명 디스플레이
            ChtCloseCmd.Focus()                             ' Focus SetUp
        Else
            ChtPsnNoTxt.Focus()                             ' Focus SetUp
        End If
    End Sub

    ''' <summary>
    ''' Resets fiSw so the next qualifying key replaces the old value, and highlights the box while
    ''' it is edited.
    ''' </summary>
    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        fiSw = 0
        ChtPsnNoTxt.BackColor = System.Drawing.Color.Yellow      'Color SetUp
    End Sub

    ''' <summary>
    ''' Clears the box on the first digit, decimal point, plus or minus key after focus, so typing
    ''' replaces the value instead of appending; the arrow, Enter, Escape and F1 keys move focus or
    ''' open help.
    ''' </summary>
    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        ' Any key sets fiSw to 1, so after a non-clearing key such as an arrow, later digits are
        ' appended.
        If fiSw = 0 Then
            If (e.KeyCode() >= Keys.D0 And e.KeyCode() <= Keys.D9) Or (e.KeyCode() >= Keys.NumPad0 And e.KeyCode() <= Keys.NumPad9) _
                Or e.KeyCode() = Keys.OemPeriod Or e.KeyCode() = Keys.Decimal Or (e.KeyCode() = Keys.Oemplus And e.Shift) _
                Or e.KeyCode() = Keys.Add Or e.KeyCode() = Keys.OemMinus Or e.KeyCode() = Keys.Subtract Then
                ChtPsnNoTxt.Text = ""         ' Text-PsnNoTxtClear
            End If
            fiSw = 1
        End If

        ' KEY UP
        If e.KeyCode() = 27 Then              ' ESCAPE KEY
            ' Moving focus away raises LostFocus, which validates the number through
            ' ftDisplayPsnName.
            ChtCloseCmd.Focus()               ' Focus SetUp
        End If
        If e.KeyCode() = 38 Then              ' UP KEY
            ChtPsnNoTxt.Focus()               ' Focus SetUp
        End If

        ' KEY DOWN
        If e.KeyCode() = 13 Then              ' RETURN KEY
            ChtCloseCmd.Focus()               ' Focus SetUp
        End If
        ' Enter, Escape and Down all leave the box toward the close button; Up keeps focus in the
        ' box.
        If e.KeyCode() = 40 Then              ' DOWN KEY
            ChtCloseCmd.Focus()               ' Focus SetUp
        End If
        ' F1 opens the same employee search dialog as the help button.
        If e.KeyCode() = 112 Then            ' F1 KEY = Help_Open
            Call ftPsnHelpRtn()             ' KeyBoardForm - 사원선택 - 리턴
        End If


    End Sub

    ''' <summary>
    ''' Every exit from the box validates the number, so a typed value and the key fields stay in
    ''' step.
    ''' </summary>
    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = System.Drawing.Color.White
        Call ftDisplayPsnName()                             ' 사원명 디스플레이
    End Sub

    ''' <summary>
    ''' Clicking or double-clicking a row only refreshes the header strip; opening a chit goes
    ''' through the view button.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Hides the header strip and returns focus to the grid.
    ''' </summary>
    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()                                     ' ToolBar-Focus SetUp
    End Sub

    ''' <summary>
    ''' Shows a one-line summary of the current row on the header strip button: date,
    ''' loading/unloading label, chit number, employee and trader.
    ''' </summary>
    Private Sub ftGridSeltTitle() ' 선택전표header
        Dim sWrk As String                                  ' 임시스트링
        Dim lChtNo As Long                                  ' 전표번호
        Dim sGbn As String                                  ' 구분

        sWrk = ""
        ' With no rows the strip is still shown, but with empty text.
        If foMaxRow > 0 Then

            '일자
            sWrk = sWrk & Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 0).ToString())   ' 년도
            ' Val drops leading zeros, so year 2024, month 03 and day 07 read as 2024-3-7.
            sWrk = sWrk & "-" & Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 1).ToString())   ' 월
            sWrk = sWrk & "-" & Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 2).ToString())   ' 일
            sWrk = sWrk & " "

            '구분
            sGbn = Trim(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 3).ToString())   ' 구분
            ' The label and chit number are added only when present, each followed by one space.
            If sGbn <> "" Then
                sWrk = sWrk & sGbn
                sWrk = sWrk & " "
            End If

            '전표번호
            lChtNo = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 4).ToString())   ' 전표번호
            If lChtNo <> 0 Then
                sWrk = sWrk & lChtNo
                sWrk = sWrk & " "
            End If

            '담당자
            sWrk = sWrk & Replace(Trim(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 5).ToString()), " ", "")   ' 담당자
            ' Spaces inside the employee and trader names are removed so the names take less room
            ' in the 32-column limit below.
            sWrk = sWrk & " "

            '거래처명
            sWrk = sWrk & Replace(Trim(DataGrid1(DataGrid1.CurrentCell.RowNumber(), 6).ToString()), " ", "")   ' 거래처명
            sWrk = sWrk & " "

        End If
        ChtTitleFme.Visible = True

        ' Trimmed and cut to 32 by GsGetDbLeftHan; for example 2024, 3, 7, a label, chit 15 and
        ' two names give the date, label, 15 and the names in that order, cut if longer.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sWrk), 32)

    End Sub

    Private Sub ftDisplayPsnCode() ' 담당자데이타

        Dim sStDate As String                               ' 시작일
        Dim sEdDate As String                               ' 끝일
        Dim sSqlWhere As String                             ' SQL-입력구분

        Dim MdSqlAdapter As SqlCeDataAdapter                    ' DB-SqlAdapter
        Dim MdDataTable As DataTable                            ' DB-DataTable
        Dim MdDataView As BindingSource                         ' DB-DataView

        ' The SQL below reads these strings as year at positions 1-4, month at 5-6 and day at 7-8.
        sStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        sEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' The twelve aliases must equal the column names in ftInitColsRtn; the CASE columns give a
        ' loading/unloading label from EctSangHa (0 or not), a mark when the chit's employee
        ' differs from the trader's employee, the first character of EctSss1, and a trader status
        ' label for TcdDegree 99, 91 or 92, else empty.
        sSqlWhere = " Select  EctYear As 연도," _
                         & "          EctMon As 월," _
                         & "          EctDay As 일," _
                         & "          Case When EctSangHa=0 Then '상차' Else '하차' End As 구분," _
                         & "          EctChtNo As 전표," _
                         & "          PcdName As 담당자," _
                         & "          TcdName As 거래처," _
                         & "          EcdName As 창고," _
                         & "          Case When EctPsnKey=TcdPsnKey Then '' Else '？' End As 담당," _
                         & "          Convert(nChar(1),EctSss1,0) As T," _
                         & "          Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태," _
                         & "          TcdNo As 기타 " _
                         & " from    ((ExtChit Left Outer Join PsnCode On EctPsnKey=PcdKey)" _
                         & "          Left Outer Join TrsCode On EctTrsKey=TcdKey)" _
                         & "          Left Outer Join ExtCode On (EctBankKey=EcdKey And EcdIO=107)" _
                         & "  Where   EctIO=1 " _
                         & IIf(fcSetPsnKey <> 0, " And EctPsnKey=" & fcSetPsnKey & " ", "") & " " _
                         & IIf(fcSetTrsKey <> 0, " And EctTrsKey=" & fcSetTrsKey & " ", "") & " " _
                         & "   And   EctDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " _
                         & "   And   ( ( EctYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( EctYear=" & Val(Mid(sStDate, 1, 4)) _
                                         & " And EctMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( EctYear=" & Val(Mid(sStDate, 1, 4)) _
                                         & " And EctMon=" & Val(Mid(sStDate, 5, 2)) & " And EctDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " _
                         & "   And   ( ( EctYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( EctYear=" & Val(Mid(sEdDate, 1, 4)) _
                                       & " And EctMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( EctYear=" & Val(Mid(sEdDate, 1, 4)) _
                                       & " And EctMon=" & Val(Mid(sEdDate, 5, 2)) & " And EctDay<=" & Val(Mid(sEdDate, 7, 2)) _
                                       & " ) ) " _
                         & "   And   EctDay>0 "

        ' Rows are sorted by date and then by chit number, which is the order printed and
        ' navigated.
        sSqlWhere = sSqlWhere & " Order By 연도, 월, 일, 전표 "

        ' The range is tested twice, by EctDate between the two date strings and by comparing
        ' year, month and day: start 20240307 lets (2024,4,1) pass by month and rejects
        ' (2024,3,6); rows with EctDay 0 are excluded.
        DataGrid1.Visible = False
        MdSqlAdapter = New SqlCeDataAdapter(sSqlWhere, GAdoCon)
        ' The table name must stay equal to oTableStyle.MappingName in ftInitColsRtn, or the grid ignores
        ' the custom column styles.
        MdDataTable = New DataTable("WelderixDataTable")
        MdDataView = New BindingSource

        'Table Schema Fill
        Try
            ' Fill runs the query; the row count comes from the BindingSource after binding.
            MdSqlAdapter.Fill(MdDataTable)
            MdDataView.DataSource = MdDataTable
            DataGrid1.DataSource = MdDataView                   ' Assign Grid To COM Data Control
            foMaxRow = MdDataView.Count                         ' MaxRows
        Catch ex As System.Exception
            ' On any failure the row count is reset to 0, so later handlers treat the grid as
            ' empty, and the error number and text are shown.
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' Command and adapter are disposed in every case; the filled DataTable stays bound to
            ' the grid.
            MdSqlAdapter.SelectCommand.Dispose()
            MdSqlAdapter.Dispose()
        End Try

        ' The column count is set even when the query failed, so InitColsCmd can still rebuild
        ' styles.
        foMaxCol = 12                           ' MaxColumns
        ' Column styles and row marking are applied only when there are rows to show.
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)                           'Title SetUp
            Call ftDisplayNotDisp()                         ' 보이지 않느 데이터를 처리...
        End If

        '끝
        DataGrid1.Visible = True
        ' Places the cursor on the first row; with no rows ftGotoDataGrid returns at once.
        Call ftGotoDataGrid(0)                              ' GridPoint GoTo

    End Sub

    ''' <summary>
    ''' Marks each row whose trader status column (10) is not empty by prefixing the trader name in
    ''' column 6 with 'X', quotes included.
    ''' </summary>
    Private Sub ftDisplayNotDisp()             ' 보이지 않느 데이터를 처리...

        Dim siLoop As Long

        For siLoop = 0 To foMaxRow - 1
            Dim si_0 As String = Trim(DataGrid1(siLoop, 0).ToString)   ' 연도
            Dim si_1 As String = Trim(DataGrid1(siLoop, 1).ToString)   ' 월
            Dim si_2 As String = Trim(DataGrid1(siLoop, 2).ToString)   ' 일
            Dim si_3 As String = Trim(DataGrid1(siLoop, 3).ToString)   ' 구분
            Dim si_4 As String = Trim(DataGrid1(siLoop, 4).ToString)   ' 전표번호
            Dim si_5 As String = Trim(DataGrid1(siLoop, 5).ToString)   ' 담당자
            Dim si_6 As String = Trim(DataGrid1(siLoop, 6).ToString)   ' 거래처명
            Dim si_7 As String = Trim(DataGrid1(siLoop, 7).ToString)   ' 창고
            Dim si_8 As String = Trim(DataGrid1(siLoop, 8).ToString)   ' 담당
            Dim si_9 As String = Trim(DataGrid1(siLoop, 9).ToString)   ' T
            Dim si_10 As String = Trim(DataGrid1(siLoop, 10).ToString)   ' 상태
            Dim si_11 As String = Trim(DataGrid1(siLoop, 11).ToString)   ' 기타
            If si_10 <> "" Then                   ' 거래처 상태(폐업/중지/보류)가 있는 경우
                ' The write goes through the grid into the bound data, so the header strip and the
                ' list print show the marked name.
                DataGrid1(siLoop, 6) = "'X'" & Trim(DataGrid1(siLoop, 6).ToString)
            End If
        Next siLoop

    End Sub

    ''' <summary>
    ''' Moves the cursor and selection to the given row, lowering it to the last row when it is past
    ''' the end; does nothing when there are no rows.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long) 'Grid-CurPoint-Set
        If foMaxRow = 0 Then
            Exit Sub
        End If
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    ''' <summary>
    ''' Rebuilds the column styles with every column at width 30, which fits more columns on screen.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)                              ' GridPoint GoTo
    End Sub

    ''' <summary>
    ''' Builds a DataGridTableStyle from a spec string of Name[width] entries; iSel = 1 uses the
    ''' widths from the spec and iSel = 0 gives every column width 30.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer) ' DataGridInitColumns(iSel=0:NO 1:YES)
        Dim sTit As String                                  ' 임시타이틀
        Dim sCol As String                                  ' 임시칼럼
        Dim iLen As Integer                                 ' 임시길이
        Dim iInx As Integer

        Dim i As Integer

        Dim oTableStyle As New DataGridTableStyle
        ' The grid applies the style only when this name matches the DataTable name set in
        ' ftDisplayPsnCode.
        oTableStyle.MappingName = "WelderixDataTable"
        ' Each entry's name must match an SQL alias; an empty width such as 담당자[] falls back to
        ' 50.
        sCol = "연도[30], 월[20], 일[20], 구분[30], 전표[40], 담당자[], 거래처[], 창고[], 담당[30], T[30], 상태[30], 기타[] "
        ' Splits the spec on commas; the loop then reads GsString(1) to GsString(foMaxCol), so the
        ' spec needs at least foMaxCol entries.
        iInx = GiGetTxtData(sCol, ",")
        oTableStyle.GridColumnStyles.Clear()

        Dim oColStyle As DataGridTextBoxColumn
        For i = 1 To foMaxCol
            oColStyle = New DataGridTextBoxColumn()
            ' The title is the text before the bracket and the width the number after it; T[30]
            ' gives title T and width 30.
            sTit = GsLeft(GsString(i), InStr(GsString(i), "[") - 1)
            iLen = GiStrToInteger3(Mid(GsString(i), InStr(GsString(i), "[") + 1))
            If iLen = 0 Then
                iLen = 50
            End If
            oColStyle.MappingName = sTit
            oColStyle.HeaderText = sTit
            oColStyle.Width = iLen
            oColStyle.NullText = ""
            ' Applied after the width from the spec, so iSel = 0 overrides every width.
            If iSel = 0 Then
                oColStyle.Width = 30
            End If
            oTableStyle.GridColumnStyles.Add(oColStyle)
        Next i

        ' Old styles are removed first so only one style is mapped to the table.
        DataGrid1.TableStyles.Clear()
        ' Append the new DataGridTableStyle to the GridSetup
        DataGrid1.TableStyles.Add(oTableStyle)
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Restores the sort option from the per-user setting CarClstOrder, defaulting to 1.
    ''' </summary>
    Private Sub ftReadSettingRtn() ' 환경설정-값-읽기

        Dim iA As Integer

        iA = GiGetEnvironment(GsUserID, "CarClstOrder", 1)    ' 10 전표조회순서

        ' 1 selects ChtOdr2Opt, any other value ChtOdr1Opt.
        If iA = 1 Then                                  ' 조회 순서 0=번호, 1=이름
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Saves the sort option as 1 when ChtOdr2Opt is checked and 0 otherwise, the same mapping
    ''' ftReadSettingRtn reads back.
    ''' </summary>
    Private Sub ftWriteSettingRtn() ' 환경설정-값-쓰기

        Dim iA As Integer

        iA = 0
        If ChtOdr2Opt.Checked = True Then
            iA = 1
        End If
        Call GiUpdateEnvironment(GsUserID, "CarClstOrder", iA, 1)   ' 10 전표조회순서

    End Sub

End Class
