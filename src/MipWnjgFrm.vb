Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports bbpdaapi

''' <summary>
''' Form whose query, display and print methods share their state through the fields below instead
''' of passing parameters.
''' </summary>
Public Class MipWnjgFrm
    '---------------------------------------------------------------------------------------
    ' Description : 매입처원장
    '---------------------------------------------------------------------------------------
    Dim fiSw As Integer

    '조회용-------------------------------------------------------------------------------
    Dim fsSeltSQL As String

    ''' <summary>
    ''' Row count of the last fill, including the 合計 row. It is 0 before the first query or after a
    ''' failed one, which makes every navigation button return at once.
    ''' </summary>
    Dim foMaxRow As Long
    ''' <summary>
    ''' Column count used by ftInitColsRtn, set to 30 after each query. InitColsCmd skips rebuilding
    ''' the styles while it is 0.
    ''' </summary>
    Dim foMaxCol As Long

    ''' <summary>
    ''' Start of the last queried range, split from DateTimePicker1. ftDisplayTrsCode builds its
    ''' date bounds from these.
    ''' </summary>
    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer

    ''' <summary>
    ''' End of the last queried range, split from DateTimePicker2.
    ''' </summary>
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer

    ''' <summary>
    ''' Key found from the party number by ftDisplayTrsName. A value of 0 means no valid party and
    ''' blocks ftDisplayMipWnjg.
    ''' </summary>
    Dim fcSetTrsKey As Decimal
    ''' <summary>
    ''' Party number the key was found from. ftChtEnterRtn(0) passes it to the code form.
    ''' </summary>
    Dim foSetTrsNo As Long

    ''' <summary>
    ''' Starts as the balance before the start date. ftDisplayNotDisp turns it into the running
    ''' balance, so after a query it holds the last computed row balance, not the carry.
    ''' </summary>
    Dim fcCarry As Decimal

    '출력용-------------------------------------------------------------------------------
    Dim BbPrt As Bluebird.BIP.Printer.Printer = New Bluebird.BIP.Printer.Printer()

    ''' <summary>
    ''' Party number and name, copied at query time for the list printout and its log text.
    ''' </summary>
    Dim foPrtTrsNo As Long
    Dim fsPrtTrsName As String

    ''' <summary>
    ''' Query range copied at query time for the printout header and the log text.
    ''' </summary>
    Dim fiPrtStYear As Integer
    Dim fiPrtStMon As Integer
    Dim fiPrtStDay As Integer
    Dim fiPrtEdYear As Integer
    Dim fiPrtEdMon As Integer
    Dim fiPrtEdDay As Integer

    ''' <summary>
    ''' Carry before the range, kept apart from fcCarry because ftDisplayNotDisp overwrites fcCarry.
    ''' </summary>
    Dim fcPrtCarry As Decimal

    ''' <summary>
    ''' Date of the row being printed. After the print loop these hold the last grid row's date, and
    ''' that date is passed to GtChtLogsInsert.
    ''' </summary>
    Dim fiPrtYear As Integer
    Dim fiPrtMon As Integer
    Dim fiPrtDay As Integer

    ''' <summary>
    ''' Values of the grid row currently being printed by ftLinePrint0List.
    ''' </summary>
    Dim fsPrtIO As String
    Dim foPrtChtNo As Long
    Dim fiPrtChtPda As Integer
    Dim fcPrtMech As Decimal
    Dim fcPrtDc As Decimal
    Dim fcPrtSugum As Decimal
    Dim fcPrtNow As Decimal

    ''' <summary>
    ''' Totals over the printed rows only, meaning rows whose 전표 is nonzero.
    ''' </summary>
    Dim fcPrtTMech As Decimal
    Dim fcPrtTDc As Decimal
    Dim fcPrtTSugum As Decimal

    ''' <summary>
    ''' Footer values: the device number padded to two digits, plus the current date and time.
    ''' </summary>
    Dim fsPrtPda As String
    Dim fsPrtDate As String
    Dim fsPrtTime As String

    Private Sub MipWnjgFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)

        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' Stays 1 while the form is open and is cleared again in MipWnjgFrm_Closed.
        GiRunMipWnjg = 1

        ftReadSettingRtn()

        fsSeltSQL = ""

        foMaxRow = 0
        foMaxCol = 0

        ' Zero means the form was opened without a preset party. The range then defaults to the
        ' 1st of the current month (GiYear/GiMon) through today, and nothing is queried until
        ' ChtEnterCmd is pressed.
        If GoMipWnjgNos = 0 Then
            fcSetTrsKey = 0
            foSetTrsNo = 0

            DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & 1 & "#")
            DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
        Else
            ' The preset party from the caller goes through ftDisplayTrsName, which validates it
            ' and sets fcSetTrsKey, the key ftDisplayMipWnjg requires.
            ChtTrsNoTxt.Text = GoMipWnjgNos
            ftDisplayTrsName()

            ' The preset dates are 8-character strings sliced by position: characters 1-4 give the
            ' year, 5-6 the month and 7-8 the day.
            DateTimePicker1.Value = CDate("#" & Mid(GsMipWnjgStDate, 1, 4) & "/" & Mid(GsMipWnjgStDate, 5, 2) & "/" & Mid(GsMipWnjgStDate, 7, 2) & "#")
            DateTimePicker2.Value = CDate("#" & Mid(GsMipWnjgEdDate, 1, 4) & "/" & Mid(GsMipWnjgEdDate, 5, 2) & "/" & Mid(GsMipWnjgEdDate, 7, 2) & "#")

            ftDisplayMipWnjg()
        End If
    End Sub

    Private Sub MipWnjgFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Saves the order option before the running flag is cleared.
        ftWriteSettingRtn()

        GiRunMipWnjg = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        ftDisplayMipWnjg()
    End Sub

    ''' <summary>
    ''' Runs one query. It reads both pickers into the start and end fields, copies them for
    ''' printing, reads the balance carried up to the start date, and fills the grid through
    ''' ftDisplayTrsCode. Without a valid party it only shows a message.
    ''' </summary>
    Private Sub ftDisplayMipWnjg()
        If fcSetTrsKey = 0 Then
            MsgBox("* [구분] 매입처를 선택하세요 !")
            Exit Sub
        End If

        Dim tDate8 As String

        ' The date is formatted as yyyy-MM-dd, so the year is read at positions 1 to 4, the month
        ' at 6 to 7 and the day at 9 to 10.
        tDate8 = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(tDate8, 1, 4))
        fiStMon = Val(GsMid(tDate8, 6, 2))
        fiStDay = Val(GsMid(tDate8, 9, 2))

        tDate8 = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(tDate8, 1, 4))
        fiEdMon = Val(GsMid(tDate8, 6, 2))
        fiEdDay = Val(GsMid(tDate8, 9, 2))

        ' These copies are taken here so that a later print matches this query even if the party
        ' or dates are edited afterwards.
        foPrtTrsNo = Val(ChtTrsNoTxt.Text)
        fsPrtTrsName = Trim(ChtTrsNameTxt.Text)

        fiPrtStYear = fiStYear
        fiPrtStMon = fiStMon
        fiPrtStDay = fiStDay

        fiPrtEdYear = fiEdYear
        fiPrtEdMon = fiEdMon
        fiPrtEdDay = fiEdDay

        ' The settings panel is hidden and the button disabled while the query runs. GtDoEvents
        ' lets the form repaint before the blocking work starts.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False

        GtMouseWait(1)
        GtDoEvents()

        '이전잔액---------------------------------------------
        fcCarry = GcGetCarryTrsMast(1, 1, fcSetTrsKey, GsDate8(fiStYear, fiStMon, fiStDay, 0, 0))

        ' This copy must be taken before ftDisplayTrsCode runs, because ftDisplayNotDisp turns
        ' fcCarry into the running balance.
        fcPrtCarry = fcCarry

        ftDisplayTrsCode()

        GtMouseWait(0)

        ChtEnterCmd.Enabled = True
    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Toggles the settings panel. ChtCloseCmd also hides it, and every query hides it too.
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
    ''' Prints one of three layouts chosen in PrnConfigFrm: index 0 prints the ledger list, 1 the
    ''' chit of the selected row, and 2 its barcode. The config globals are filled first so the
    ''' dialog can show those titles. If the dialog is already running, GiPrnConfigFlg is forced to
    ''' 0 and nothing prints.
    ''' </summary>
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        ChtPrintCmd.Enabled = False

        GsPrnConfigForm = "MipWnjg"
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
        GsPsnHelpStr = ""

        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If

        ChtPrintCmd.Enabled = True

        ' Only flag 1 from the dialog counts as confirmed. The button stays disabled until the
        ' chosen print routine returns.
        If GiPrnConfigFlg = 1 Then
            ChtPrintCmd.Enabled = False

            GtMouseWait(1)
            GtDoEvents()

            If GiPrnConfigTitle = 0 Then
                ftLinePrint0List()
            End If

            If GiPrnConfigTitle = 1 Then
                ftLinePrint1Chit()
            End If

            If GiPrnConfigTitle = 2 Then
                ftLinePrint2CBar()
            End If

            GtMouseWait(0)

            ChtPrintCmd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Prints the whole grid on the Bluebird printer: a header, the carry, two lines per row with a
    ''' nonzero 전표, totals, the closing balance and a footer. It then waits for the printer and logs
    ''' a text summary. It returns without printing when the grid shows no rows or GiPrtYes(0) is
    ''' not 1.
    ''' </summary>
    Private Sub ftLinePrint0List()
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub

        If GiPrtYes(0) <> 1 Then Exit Sub

        ' An open printer is closed first, so the density and line spacing set next apply to a
        ' fresh Open.
        If BbPrt.IsOpened Then
            BbPrt.Close()
        End If

        BbPrt.SetDensity(3)
        BbPrt.SetLineSpacing(24)

        BbPrt.Open(0)

        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)

        BbPrt.PrintText("     매입처원장" & vbCrLf, 24)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText("[매입처] " & GsRight(Space(6) & foPrtTrsNo, 6) & ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & vbCrLf, 0)
        BbPrt.PrintText("[기  간] " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & "        " & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText("일자     구분        매입금액   할인금액" & vbCrLf, 0)
        BbPrt.PrintText("    전표         지급금액       현재잔액" & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)

        BbPrt.PrintText("전잔액" & GsRight(Space(14) & GsCurToString140(fcPrtCarry, 0), 14) & vbCrLf, 8)
        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)

        fcPrtTMech = 0
        fcPrtTDc = 0
        fcPrtTSugum = 0

        Dim i As Long

        ' Walks every grid row in display order. Row 0 is the 合計 row, because its date columns are
        ' 0 and the query sorts by date.
        For i = 0 To foMaxRow - 1
            fiPrtYear = Val(DataGrid1.Item(i, 0).ToString())
            fiPrtMon = Val(DataGrid1.Item(i, 1).ToString())
            fiPrtDay = Val(DataGrid1.Item(i, 2).ToString())
            fsPrtIO = Trim(DataGrid1.Item(i, 3).ToString())
            foPrtChtNo = Val(DataGrid1.Item(i, 4).ToString())
            ' Column 28 is T, which holds MctSss1 as one character. A value of 1 prints "P" after
            ' 구분, 2 prints "s", and anything else prints a space.
            fiPrtChtPda = Val(DataGrid1.Item(i, 28).ToString())
            ' Cells 5 to 9 already hold text formatted by ftDisplayNotDisp, so GcStrToCurrency
            ' turns them back into numbers before they are summed.
            fcPrtMech = GcStrToCurrency(DataGrid1.Item(i, 5).ToString())
            fcPrtDc = GcStrToCurrency(DataGrid1.Item(i, 6).ToString())
            fcPrtSugum = GcStrToCurrency(DataGrid1.Item(i, 7).ToString())
            ' fcPrtNow is read for every row, including skipped ones, so after the loop it holds
            ' the last grid row's 현재잔액. When only the 合計 row exists, that is the carry written
            ' into row 0.
            fcPrtNow = GcStrToCurrency(DataGrid1.Item(i, 9).ToString())

            Dim sPd As String = " "
            If fiPrtChtPda = 1 Then sPd = "P"
            If fiPrtChtPda = 2 Then sPd = "s"

            ' The 合計 row has 전표 0, so it is neither printed nor added; adding it would count every
            ' amount twice.
            If Not foPrtChtNo = 0 Then
                BbPrt.PrintText("" & GsDateFormat8(fiPrtYear, fiPrtMon, fiPrtDay, 0) & " " & fsPrtIO & sPd & GsRight(Space(15) & GsCurToString140(fcPrtMech, 0), 15) & "" & GsRight(Space(11) & GsCurToString140(fcPrtDc, 0), 11) & vbCrLf, 0)
                BbPrt.PrintText("  " & GsRight(Space(6) & foPrtChtNo, 6) & "  " & GsRight(Space(15) & GsCurToString140(fcPrtSugum, 0), 15) & "" & GsRight(Space(15) & GsCurToString140(fcPrtNow, 0), 15) & vbCrLf, 0)

                fcPrtTMech = fcPrtTMech + fcPrtMech
                fcPrtTDc = fcPrtTDc + fcPrtDc
                fcPrtTSugum = fcPrtTSugum + fcPrtSugum
            End If
        Next

        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)
        ' The total lines reuse fcPrtNow, the last row's balance, as the closing balance.
        BbPrt.PrintText("합    계      " & GsRight(Space(15) & GsCurToString140(fcPrtTMech, 0), 15) & "" & GsRight(Space(11) & GsCurToString140(fcPrtTDc, 0), 11) & vbCrLf, 0)
        BbPrt.PrintText("          " & GsRight(Space(15) & GsCurToString140(fcPrtTSugum, 0), 15) & "" & GsRight(Space(15) & GsCurToString140(fcPrtNow, 0), 15) & vbCrLf, 0)
        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)

        BbPrt.PrintText("현잔액" & GsRight(Space(14) & GsCurToString140(fcPrtNow, 0), 14) & vbCrLf, 8)

        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)

        Dim iError As Integer

        ' Each of the WaitUntilPrintEnd results 0, 1 and 3 gets its own message; any other result
        ' closes without a message.
        iError = BbPrt.WaitUntilPrintEnd

        BbPrt.Close()

        If iError = 0 Then
            MsgBox("* 출력완료 !")
        End If

        If iError = 1 Then
            MsgBox("* 용지부족 !")
        End If

        If iError = 3 Then
            MsgBox("* 과열대기 !")
        End If

        '전표Memory
        GsClgText = "매입처원장" & vbCrLf
        ' The summary is built with vbCrLf line breaks. GtChtLogsInsert receives it with each
        ' vbCrLf replaced by "<BR>".
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf

        GsClgText = GsClgText & "매 입 처: " & fsPrtTrsName & vbCrLf

        GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & vbCrLf

        GsClgText = GsClgText & "이전잔액: " & GsCurToString140(fcPrtCarry, 0) & vbCrLf
        GsClgText = GsClgText & "매입금액: " & GsCurToString140(fcPrtTMech, 0) & vbCrLf
        GsClgText = GsClgText & "할    인: " & GsCurToString140(fcPrtTDc, 0) & vbCrLf
        GsClgText = GsClgText & "지급금액: " & GsCurToString140(fcPrtTSugum, 0) & vbCrLf
        GsClgText = GsClgText & "현재잔액: " & GsCurToString140(fcPrtNow, 0) & vbCrLf

        ' fiPrtYear, fiPrtMon and fiPrtDay here still hold the date of the last grid row read in
        ' the loop, which is 0, 0 and 0 when only the 合計 row exists.
        GtChtLogsInsert(5, fiPrtYear, fiPrtMon, fiPrtDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))

    End Sub

    ''' <summary>
    ''' Prints the chit of the selected row through GtPrintChitRtn, with kind 1 for 매입 and 2 for 매출,
    ''' the row's yyyyMMdd date and its 전표. Rows with 전표 0, such as 合計, print nothing, and neither
    ''' do other 구분 values.
    ''' </summary>
    Private Sub ftLinePrint1Chit()
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub

        Dim iYear, iMon, iDay As Integer
        Dim lChtNo As Long
        Dim sIO As String

        ' All five values come from the row under DataGrid1.CurrentCell, not from a row passed in.
        iYear = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())
        iMon = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString())
        iDay = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString())
        sIO = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString())
        lChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString())

        If Not lChtNo = 0 Then
            If GiPrtYes(0) = 1 Then
                If sIO = "매입" Then
                    GtPrintChitRtn(1, GsDate8(iYear, iMon, iDay, 0, 0), lChtNo)
                End If

                If sIO = "매출" Then
                    GtPrintChitRtn(2, GsDate8(iYear, iMon, iDay, 0, 0), lChtNo)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes the same row checks as ftLinePrint1Chit but sends the selected chit to GtPrintCBarRtn
    ''' instead.
    ''' </summary>
    Private Sub ftLinePrint2CBar()
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub

        Dim iYear, iMon, iDay As Integer
        Dim lChtNo As Long
        Dim sIO As String

        iYear = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())
        iMon = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString())
        iDay = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString())
        sIO = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString())
        lChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString())

        If Not lChtNo = 0 Then
            If GiPrtYes(0) = 1 Then
                If sIO = "매입" Then
                    GtPrintCBarRtn(1, GsDate8(iYear, iMon, iDay, 0, 0), lChtNo)
                End If

                If sIO = "매출" Then
                    GtPrintCBarRtn(2, GsDate8(iYear, iMon, iDay, 0, 0), lChtNo)
                End If
            End If
        End If
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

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
    ''' iSel 0 opens the party code form for foSetTrsNo, even when the grid is empty. iSel 1 opens
    ''' the selected row's chit in the 매입 or 매출 chit form. The chit number and yyyyMMdd date are
    ''' handed over through globals set just before the call.
    ''' </summary>
    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        If iSel = 0 Then
            GcTrsCodeNos = foSetTrsNo
            mdiMain.GtRunTrsCode(0)

            Exit Sub
        End If

        If DataGrid1.VisibleRowCount = 0 Then Exit Sub

        Dim iYear, iMon, iDay As Integer
        Dim lChtNo As Long
        Dim sIO As String

        iYear = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())
        iMon = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString())
        iDay = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString())
        sIO = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString())
        lChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString())

        If Not lChtNo = 0 Then
            If sIO = "매입" Then
                GoMipChitChtNo = lChtNo
                GsMipChitDate = GsDate8(iYear, iMon, iDay, 0, 0)

                mdiMain.GtRunMipChit(0)
            End If

            If sIO = "매출" Then
                GoMchChitChtNo = lChtNo
                GsMchChitDate = GsDate8(iYear, iMon, iDay, 0, 0)

                mdiMain.GtRunMchChit(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each navigation button unselects the old row, moves within 0 to foMaxRow - 1 while keeping
    ''' the column, selects the new row and refreshes the title strip.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        If foMaxRow = 0 Then Exit Sub

        Dim lRow, lCol As Long

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(lRow)

        lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        If foMaxRow = 0 Then Exit Sub

        Dim lRow, lCol As Long

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(lRow)

        ' Page steps are 10 rows. For example, PgUp from row 4 stops at row 0, and PgDn from row
        ' 95 of 100 stops at row 99.
        lRow = lRow - 10
        If lRow < 0 Then
            lRow = 0
        End If

        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)
        ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        If foMaxRow = 0 Then Exit Sub

        Dim lRow, lCol As Long

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(lRow)

        lRow = lRow - 1
        If lRow < 0 Then
            lRow = 0
        End If

        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)
        ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        If foMaxRow = 0 Then Exit Sub

        Dim lRow, lCol As Long

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(lRow)

        lRow = lRow + 1
        If lRow > foMaxRow - 1 Then
            lRow = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)
        ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        If foMaxRow = 0 Then Exit Sub

        Dim lRow, lCol As Long

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(lRow)

        lRow = lRow + 10
        If lRow > foMaxRow - 1 Then
            lRow = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)
        ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        If foMaxRow = 0 Then Exit Sub

        Dim lRow, lCol As Long

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(lRow)

        lRow = foMaxRow - 1

        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)
        ftGridSeltTitle()
    End Sub

    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        ftTrsHelpRtn()
    End Sub
    ''' <summary>
    ''' Opens TrsHelpFrm in party mode (GiTrsHelpSel 1) with an empty search. On flag 1 it takes
    ''' GcTrsHelpNos as the new number and validates it through ftDisplayTrsName.
    ''' </summary>
    Private Sub ftTrsHelpRtn()
        GiTrsHelpSel = 1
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
    ''' Normalises the party box. GoStrToInteger6 parses the text and GcTSnoToTSkey looks up the
    ''' key. A zero key clears the number, the key and both boxes. On success the number is
    ''' rewritten through GsCstr and the name is taken from GsCdeName, read right after the lookup.
    ''' </summary>
    Private Sub ftDisplayTrsName()
        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        fcSetTrsKey = GcTSnoToTSkey(foSetTrsNo)
        If fcSetTrsKey = 0 Then
            foSetTrsNo = 0
            fcSetTrsKey = 0

            ChtTrsNoTxt.Text = ""
            ChtTrsNameTxt.Text = ""
        Else
            ChtTrsNoTxt.Text = GsCstr(foSetTrsNo, 1)
            ChtTrsNameTxt.Text = GsCdeName
        End If
    End Sub

    Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click
        ' KeyBoardFrm starts from the current text. A confirmed result passes through
        ' GsGetStringTrim with 30, is validated, and moves focus to ChtCloseCmd. A cancel or a
        ' blocked dialog returns focus to the box.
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
        ' Resetting fiSw makes the next digit or sign key in ChtTrsNoTxt_KeyDown clear the box.
        ' Yellow marks the box being edited.
        fiSw = 0

        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        ' The first digit, ".", "+" or "-" typed after focus arrives clears the box, so typing
        ' replaces the old number. Later keys append. The keys are matched by key code, main row
        ' or keypad.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape, Enter and Down all move focus to ChtCloseCmd. That fires LostFocus, so leaving
        ' the box always validates the number.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Up Then
            ChtTrsNoTxt.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Down Then
            ChtCloseCmd.Focus()
        End If

        ' F1 opens the party help list from the keyboard, just like ChtTrsHelpCmd.
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            ftTrsHelpRtn()
        End If
    End Sub

    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ChtTrsNoTxt.BackColor = Color.White

        ' Every way of leaving the box runs this validation, so fcSetTrsKey always follows the
        ' text shown.
        ftDisplayTrsName()
    End Sub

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

    ''' <summary>
    ''' Builds the title strip from the selected row: year-month-day, 구분 if not blank, 전표 if
    ''' nonzero, then 매입금액, cut to 32 by GsGetDbLeftHan. The 合計 row shows its date as 0-0-0. With no
    ''' rows, the strip is still shown, with empty text.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim sString As String = ""
        Dim lChtNo As Long

        If foMaxRow > 0 Then
            sString = sString & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())
            sString = sString & "-"
            sString = sString & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString())
            sString = sString & "-"
            sString = sString & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString())
            sString = sString & " "

            Dim sChitGb As String

            sChitGb = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString())
            If Not sChitGb = "" Then
                sString = sString & sChitGb
                sString = sString & " "
            End If

            lChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString())
            If Not lChtNo = 0 Then
                sString = sString & lChtNo
                sString = sString & " "
            End If

            sString = sString & GsCurToString140(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5).ToString()), 0)
            sString = sString & " "
        End If

        ChtTitleFme.Visible = True

        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sString), 32)
    End Sub

    ''' <summary>
    ''' Builds one SQL text from two SELECTs joined by UNION ALL: the detail chits of the party
    ''' within the range, and a single 合計 row with the same 30 columns summed. Amounts of MctIO 2
    ''' rows are negated in both parts, so their sums and the running balance net 매출 against 매입.
    ''' </summary>
    Private Sub ftDisplayTrsCode()
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        Dim AdoDaMain As SqlCeDataAdapter
        Dim AdoDsMain As DataTable
        Dim AdoBsMain As BindingSource
        Dim sSqlNew As String
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        Dim tDateS8, tDateE8 As String

        tDateS8 = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        tDateE8 = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' The alias order fixes the column indexes that every other method uses: 0 연도, 3 구분, 4 전표,
        ' 5 매입금액, 6 할인, 7 지급금액, 9 현재잔액, 15 과세매입, 20 실제매입 to 27 이익율o, and 28 T. Columns aliased as
        ' '' come back empty and are filled by ftDisplayNotDisp. 실제매입 and 예상이익 keep only MctIO 1
        ' values, while 실제매출 and 매출이익 keep only MctIO 2.
        sSqlNew = " Select  MctYear As 연도," & "          " & _
                            "MctMon As 월," & "          " & _
                            "MctDay As 일," & "          " & _
                            "Case When MctIO=1 Then '매입' Else '매출' End As 구분," & "          " & _
                            "MctChtNo As 전표," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctHab Else MctHab*(-1) End,0) As 매입금액," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctDc Else MctDc*(-1) End,0) As 할인," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctJikup Else MctJikup*(-1) End,0) As 지급금액," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctMiji Else MctMiji*(-1) End,0) As 외상매입," & "          " & _
                            "'' As 현재잔액," & "          " & _
                            "PcdName As 매입자," & "          " & _
                            "EcdName As 창고," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctChaek Else MctChaek*(-1) End,0) As 차액," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctBanpum Else MctBanpum*(-1) End,0) As 교환," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctPason Else MctPason*(-1) End,0) As 반품," & "          " & _
                            "'' As 과세매입," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctGum Else MctGum*(-1) End,0) As 공급가," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctBuga Else MctBuga*(-1) End,0) As 세액," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctNtx Else MctNtx*(-1) End,0) As 면세매입," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctZtax Else MctZtax*(-1) End,0) As 영세매입," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctHab Else 0 End,0) As 실제매입," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=1 Then MctIik Else 0 End,0) As 예상이익," & "          " & _
                            "'' As 매익율i," & "          " & _
                            "'' As 이익율i," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=2 Then MctHab Else 0 End,0) As 실제매출," & "          " & _
                            "Convert(nVarChar(16),Case When MctIO=2 Then MctIik Else 0 End,0) As 매출이익," & "          " & _
                            "'' As 매익율o," & "          " & _
                            "'' As 이익율o," & "          " & _
                            "Convert(nChar(1),MctSss1,0) As T," & "          " & _
                            "'' As 기타 " & _
                            " from    (MipChit Left Outer Join PsnCode On MctPsnKey=PcdKey)" & "          " & _
                            "Left Outer Join ExtCode On (MctBankKey=EcdKey And EcdIO=107)" & _
                            "  Where   MctTrsKey=@TrsKey1" & "    " & _
                            "And   (MctIO=1 Or MctIO=2) And MctSss10=0 " & _
                            "   And   MctDate BetWeen @StDate1 And @EdDate1" & "    " & _
                            "And   ( ( MctYear>" & Val(Mid(tDateS8, 1, 4)) & " )" & " Or ( MctYear=" & Val(Mid(tDateS8, 1, 4)) & " And MctMon>" & Val(Mid(tDateS8, 5, 2)) & " )" & " Or ( MctYear=" & Val(Mid(tDateS8, 1, 4)) & " And MctMon=" & Val(Mid(tDateS8, 5, 2)) & " And MctDay>=" & Val(Mid(tDateS8, 7, 2)) & " ) )" & "    " & "And   ( ( MctYear<" & Val(Mid(tDateE8, 1, 4)) & " )" & " Or ( MctYear=" & Val(Mid(tDateE8, 1, 4)) & " And MctMon<" & Val(Mid(tDateE8, 5, 2)) & " )" & " Or ( MctYear=" & Val(Mid(tDateE8, 1, 4)) & " And MctMon=" & Val(Mid(tDateE8, 5, 2)) & " And MctDay<=" & Val(Mid(tDateE8, 7, 2)) & " ) )" & "    And   MctDay>0 "

        ' The aggregate SELECT has no GROUP BY, so it returns exactly one row even when no chit
        ' matches; its sums are then null and show empty. Its 연도, 월, 일 and 전표 are 0, and detail
        ' rows are bounded below by the start year, so the Order By below always puts 合計 first, as
        ' row 0.
        sSqlNew = sSqlNew & _
                    " Union All  Select  0 As 연도,          0 As 월,          0 As 일,          '合計' As 구분,          0 As 전표,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctHab Else MctHab*(-1) End),0) As 매입금액,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctDc Else MctDc*(-1) End),0) As 할인,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctJikup Else MctJikup*(-1) End),0) As 지급금액,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctMiji Else MctMiji*(-1) End),0) As 외상매입,          '' As 현재잔액,          '' As 매입자,          '' As 창고,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctChaek Else MctChaek*(-1) End),0) As 차액,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctBanpum Else MctBanpum*(-1) End),0) As 교환,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctPason Else MctPason*(-1) End),0) As 반품,          '' As 과세매입,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctGum Else MctGum*(-1) End),0) As 공급가,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctBuga Else MctBuga*(-1) End),0) As 세액,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctNtx Else MctNtx*(-1) End),0) As 면세매입,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctZtax Else MctZtax*(-1) End),0) As 영세매입,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctHab Else 0 End),0) As 실제매입,          Convert(nVarChar(16),Sum(Case When MctIO=1 Then MctIik Else 0 End),0) As 예상이익,          '' As 매익율i,          '' As 이익율i,          Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctHab Else 0 End),0) As 실제매출,          Convert(nVarChar(16),Sum(Case When MctIO=2 Then MctIik Else 0 End),0) As 매출이익,          '' As 매익율o,          '' As 이익율o,          '' As T,          '' As 기타  from    (MipChit Left Outer Join PsnCode On MctPsnKey=PcdKey)          Left Outer Join" & _
                    " ExtCode On (MctBankKey=EcdKey And EcdIO=107)  Where   MctTrsKey=@TrsKey2    And   (MctIO=1 Or MctIO=2) And MctSss10=0    And   MctDate BetWeen @StDate2 And @EdDate2    And   ( ( MctYear>" & Val(Mid(tDateS8, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(tDateS8, 1, 4)) & " And MctMon>" & Val(Mid(tDateS8, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(tDateS8, 1, 4)) & " And MctMon=" & Val(Mid(tDateS8, 5, 2)) & " And MctDay>=" & Val(Mid(tDateS8, 7, 2)) & " ) )    And   ( ( MctYear<" & Val(Mid(tDateE8, 1, 4)) & " ) Or ( MctYear=" & Val(Mid(tDateE8, 1, 4)) & " And MctMon<" & Val(Mid(tDateE8, 5, 2)) & " ) Or ( MctYear=" & Val(Mid(tDateE8, 1, 4)) & " And MctMon=" & Val(Mid(tDateE8, 5, 2)) & " And MctDay<=" & Val(Mid(tDateE8, 7, 2)) & " ) )    And   MctDay>0 "

        ' Detail rows are sorted by date, then 구분, then 전표, which is the order the running balance
        ' accumulates in.
        sSqlNew = sSqlNew & " Order By 연도, 월, 일, 구분, 전표 "
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        DataGrid1.Visible = False
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        AdoDaMain = New SqlCeDataAdapter(sSqlNew, GAdoCon)
        ' Each SELECT has its own parameter names, bound to the same key and yyyyMMdd strings. The
        ' year/month/day bounds are written into the text from the same strings. For example, a
        ' start of month 3, day 15 keeps rows with MctYear above the start year, rows of the start
        ' year with MctMon>3, or MctMon=3 with MctDay>=15.
        AdoDaMain.SelectCommand.Parameters.AddWithValue("@TrsKey1", fcSetTrsKey)
        AdoDaMain.SelectCommand.Parameters.AddWithValue("@StDate1", tDateS8)
        AdoDaMain.SelectCommand.Parameters.AddWithValue("@EdDate1", tDateE8)
        AdoDaMain.SelectCommand.Parameters.AddWithValue("@TrsKey2", fcSetTrsKey)
        AdoDaMain.SelectCommand.Parameters.AddWithValue("@StDate2", tDateS8)
        AdoDaMain.SelectCommand.Parameters.AddWithValue("@EdDate2", tDateE8)
        ' The table name must equal the MappingName set in ftInitColsRtn, or the column styles are
        ' not applied.
        AdoDsMain = New DataTable("WelderixDataTable")
        AdoBsMain = New BindingSource()

        Try
            ' foMaxRow counts the 合計 row too, so a successful fill always gives at least 1.
            AdoDaMain.Fill(AdoDsMain)
            AdoBsMain.DataSource = AdoDsMain
            DataGrid1.DataSource = AdoBsMain
            foMaxRow = AdoBsMain.Count()
        Catch ex As Exception
            ' On failure the grid keeps its previous data source, while foMaxRow 0 skips
            ' formatting and disables navigation.
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        End Try
        AdoDaMain.SelectCommand.Dispose()
        AdoDaMain.Dispose()
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        foMaxCol = 30

        ' Styles and cell formatting run only when rows came back. The grid is shown again and row
        ' 0 is selected either way.
        If foMaxRow > 0 Then
            ftInitColsRtn(1)

            ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True

        ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Fills the totals panel and rewrites the grid's text in place. Row 0, the 合計 row, supplies
    ''' the panel's sums and shows the carry as its 현재잔액. Each later row with a nonzero day adds
    ''' 매입금액, subtracts 할인 and 지급금액, and shows the result. For example, a carry of 1000 followed by
    ''' a row of 500, 50 and 200 shows 1250; a 매출 row arrives negated and lowers the balance.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        ChtTotTitle1Lbl.Text = "이전잔액"
        ChtTotTitle2Lbl.Text = "매입금액"
        ChtTotTitle3Lbl.Text = "할인"
        ChtTotTitle4Lbl.Text = "지급금액"
        ChtTotTitle5Lbl.Text = "외상매입"
        ChtTotTitle6Lbl.Text = "현재잔액"
        ChtTotTitle7Lbl.Text = ""

        ChtTotGum1Lbl.Text = GsCurToString140(fcCarry, 0)
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""

        Dim l As Long

        For l = 0 To foMaxRow - 1
            Dim lk0, lk1, lk2, lk3, lk4, lk5, lk6, lk7, lk8, lk9, lk10, lk11, lk12, lk13, lk14, lk15, lk16, lk17, lk18, lk19, lk20, lk21, lk22, lk23, lk24, lk25, lk26, lk27, lk28, lk29 As String

            lk0 = Trim(DataGrid1.Item(l, 0).ToString())
            lk1 = Trim(DataGrid1.Item(l, 1).ToString())
            lk2 = Trim(DataGrid1.Item(l, 2).ToString())
            lk3 = Trim(DataGrid1.Item(l, 3).ToString())
            lk4 = Trim(DataGrid1.Item(l, 4).ToString())
            lk5 = Trim(DataGrid1.Item(l, 5).ToString())
            ' Each amount cell is replaced by GsCurToString140 text of its Val value. The raw
            ' strings are kept in lk* first, so the sums below use the unformatted numbers.
            DataGrid1.Item(l, 5) = GsCurToString140(Val(lk5), 0)
            lk6 = Trim(DataGrid1.Item(l, 6).ToString())
            DataGrid1.Item(l, 6) = GsCurToString140(Val(lk6), 0)
            lk7 = Trim(DataGrid1.Item(l, 7).ToString())
            DataGrid1.Item(l, 7) = GsCurToString140(Val(lk7), 0)
            lk8 = Trim(DataGrid1.Item(l, 8).ToString())
            DataGrid1.Item(l, 8) = GsCurToString140(Val(lk8), 0)
            lk9 = Trim(DataGrid1.Item(l, 9).ToString())
            lk10 = Trim(DataGrid1.Item(l, 10).ToString())
            lk11 = Trim(DataGrid1.Item(l, 11).ToString())
            lk12 = Trim(DataGrid1.Item(l, 12).ToString())
            DataGrid1.Item(l, 12) = GsCurToString140(Val(lk12), 0)
            lk13 = Trim(DataGrid1.Item(l, 13).ToString())
            DataGrid1.Item(l, 13) = GsCurToString140(Val(lk13), 0)
            lk14 = Trim(DataGrid1.Item(l, 14).ToString())
            DataGrid1.Item(l, 14) = GsCurToString140(Val(lk14), 0)
            lk15 = Trim(DataGrid1.Item(l, 15).ToString())
            lk16 = Trim(DataGrid1.Item(l, 16).ToString())
            DataGrid1.Item(l, 16) = GsCurToString140(Val(lk16), 0)
            lk17 = Trim(DataGrid1.Item(l, 17).ToString())
            DataGrid1.Item(l, 17) = GsCurToString140(Val(lk17), 0)
            lk18 = Trim(DataGrid1.Item(l, 18).ToString())
            DataGrid1.Item(l, 18) = GsCurToString140(Val(lk18), 0)
            lk19 = Trim(DataGrid1.Item(l, 19).ToString())
            DataGrid1.Item(l, 19) = GsCurToString140(Val(lk19), 0)
            lk20 = Trim(DataGrid1.Item(l, 20).ToString())
            DataGrid1.Item(l, 20) = GsCurToString140(Val(lk20), 0)
            lk21 = Trim(DataGrid1.Item(l, 21).ToString())
            DataGrid1.Item(l, 21) = GsCurToString140(Val(lk21), 0)
            lk22 = Trim(DataGrid1.Item(l, 22).ToString())
            ' 매익율i and 이익율i get GcWiik1 and GcWiik2 of 예상이익 (21) and 실제매입 (20).
            DataGrid1.Item(l, 22) = GsCurToString122(GcWiik1(Val(lk21), Val(lk20)), 0)
            lk23 = Trim(DataGrid1.Item(l, 23).ToString())
            DataGrid1.Item(l, 23) = GsCurToString122(GcWiik2(Val(lk21), Val(lk20)), 0)
            lk24 = Trim(DataGrid1.Item(l, 24).ToString())
            DataGrid1.Item(l, 24) = GsCurToString140(Val(lk24), 0)
            lk25 = Trim(DataGrid1.Item(l, 25).ToString())
            DataGrid1.Item(l, 25) = GsCurToString140(Val(lk25), 0)
            lk26 = Trim(DataGrid1.Item(l, 26).ToString())
            ' 매익율o and 이익율o get GcPiik1 and GcPiik2 of 매출이익 (25) and 실제매출 (24).
            DataGrid1.Item(l, 26) = GsCurToString122(GcPiik1(Val(lk25), Val(lk24)), 0)
            lk27 = Trim(DataGrid1.Item(l, 27).ToString())
            DataGrid1.Item(l, 27) = GsCurToString122(GcPiik2(Val(lk25), Val(lk24)), 0)
            lk28 = Trim(DataGrid1.Item(l, 28).ToString())
            lk29 = Trim(DataGrid1.Item(l, 29).ToString())

            ' 과세매입 is 공급가 plus 세액 of the same row, taken from the raw strings.
            DataGrid1.Item(l, 15) = GsCurToString140(Val(lk16) + Val(lk17), 0)

            ' The panel's 매입금액, 할인, 지급금액 and 외상매입 come from the summed 合計 row, not from adding up
            ' the detail rows here.
            If l = 0 Then
                DataGrid1.Item(l, 9) = GsCurToString140(fcCarry, 0)
                ChtTotGum2Lbl.Text = GsCurToString140(Val(lk5), 0)
                ChtTotGum3Lbl.Text = GsCurToString140(Val(lk6), 0)
                ChtTotGum4Lbl.Text = GsCurToString140(Val(lk7), 0)
                ChtTotGum5Lbl.Text = GsCurToString140(Val(lk8), 0)
            Else
                ' Rows with day 0 get an empty balance. ChtTotGum6Lbl ends with the last balance
                ' computed, and stays empty when only row 0 exists.
                If Not Val(lk2) = 0 Then
                    fcCarry = fcCarry + Val(lk5) - Val(lk6) - Val(lk7)
                    DataGrid1.Item(l, 9) = GsCurToString140(fcCarry, 0)
                    ChtTotGum6Lbl.Text = GsCurToString140(fcCarry, 0)
                Else
                    DataGrid1.Item(l, 9) = ""
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Selects oRow, clamped to the last row, in column 0. Does nothing when there are no rows.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub

        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then
            ' iSel 0 rebuilds the styles with every width set to 30, a compact view that the next
            ' query replaces with the listed widths.
            ftInitColsRtn(0)
        End If

        ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Column styles bind to the query aliases by name, so each name here must match its alias
    ''' exactly. "WelderixDataTable" must match the DataTable name used in ftDisplayTrsCode. GiGetTxtData
    ''' splits the list into GsString(1..n).
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim i, ii As Integer
        Dim sColName As String
        Dim sWidthW As String
        Dim sWidthB As Integer


        ' A new table style is built on each call and replaces the old one, so repeated calls do
        ' not stack columns.
        Dim tsb As New DataGridTableStyle()
        tsb.MappingName = "WelderixDataTable"

        ' Thirty name[width] entries, one per alias in query order. Their count must stay equal to
        ' foMaxCol, because the loop reads GsString(1) up to GsString(foMaxCol).
        sWidthW = "연도[30], 월[20], 일[20], 구분[30], 전표[40], " & "매입금액[70], 할인[], 지급금액[70], 외상매입[70], 현재잔액[70], " & "매입자[], 창고[], 차액[70], 교환[70], 반품[70], " & "과세매입[70], 공급가[70], 세액[70], 면세매입[70], 영세매입[70], " & "실제매입[70], 예상이익[70], 매익율i[], 이익율i[], " & "실제매출[70], 매출이익[70], 매익율o[], 이익율o[], " & "T[30], 기타[] "

        i = GiGetTxtData(sWidthW, ",")

        tsb.GridColumnStyles.Clear()

        For ii = 1 To foMaxCol

            Dim CP1 As New DataGridTextBoxColumn()

            ' The name is the text before "[". The width text is everything after it, for example
            ' "70]", and GiStrToInteger3 converts it.
            sColName = GsLeft(GsString(ii), InStr(GsString(ii), "[") - 1)
            sWidthW = Mid(GsString(ii), InStr(GsString(ii), "[") + 1)

            sWidthB = GiStrToInteger3(sWidthW)
            ' A converted width of 0 falls back to 50.
            If sWidthB = 0 Then
                sWidthB = 50
            End If

            ' MappingName must match the query alias exactly; a style with no matching column does
            ' not show that column's data.
            CP1.MappingName = sColName
            CP1.HeaderText = sColName
            CP1.Width = sWidthB
            CP1.NullText = ""

            If iSel = 0 Then
                CP1.Width = 30
            End If

            tsb.GridColumnStyles.Add(CP1)
        Next

        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(tsb)

        DataGrid1.Focus()
    End Sub

    Private Sub ftReadSettingRtn()
        '정렬순서
        Dim iOrder As Integer
        ' Reads the saved order option for GsUserID, with 1 as the default. A value of 1 checks
        ' ChtOdr2Opt and any other value checks ChtOdr1Opt.
        iOrder = GiGetEnvironment(GsUserID, "MipWnjgOrder", 1)
        If iOrder = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If
    End Sub

    Private Sub ftWriteSettingRtn()
        '정렬순서
        Dim iOrder As Integer
        iOrder = 0
        If ChtOdr2Opt.Checked = True Then
            iOrder = 1
        End If
        ' Written back under the same key as 1 when ChtOdr2Opt is checked, otherwise as 0.
        GiUpdateEnvironment(GsUserID, "MipWnjgOrder", iOrder, 1)
    End Sub
End Class
