Imports System.Data.SqlServerCe

Public Class MchMisuFrm
    ''' <summary>
    ''' 0 until the first key after ChtPsnNoTxt gains focus, then 1; this lets that first digit or
    ''' sign key replace the old text while later keys append to it.
    ''' </summary>
    Private fiSw As Integer
    ''' <summary>
    ''' Extra WHERE text from the selection dialog, appended raw right after "TcdKey&gt;0", so it
    ''' has to begin with a connective such as And; empty means no extra filter.
    ''' </summary>
    Private fsSeltSQL As String
    ''' <summary>
    ''' foMaxRow is the bound row count including the blank totals row, and 0 after a failed query;
    ''' every navigation handler exits on 0. foMaxCol is set to 28 after the first query, matching
    ''' the 28 aliases in the SELECT and in the header list of ftInitColsRtn.
    ''' </summary>
    Private foMaxRow, foMaxCol As Long
    ''' <summary>
    ''' Start date parts taken from DateTimePicker1 by ChtEnterCmd_Click; ftDisplayTrsCode reads
    ''' these fields, not the picker.
    ''' </summary>
    Private fiStYear, fiStMon, fiStDay As Integer
    ''' <summary>
    ''' End date parts, read the same way from DateTimePicker2.
    ''' </summary>
    Private fiEdYear, fiEdMon, fiEdDay As Integer
    ''' <summary>
    ''' Key of the chosen person; a nonzero key adds "And TcdPsnKey=key" to the query, and 0 means
    ''' all persons. ftDisplayPsnName keeps it in step with foSetPsnNo.
    ''' </summary>
    Private fcSetPsnKey As Decimal
    ''' <summary>
    ''' Person number shown in ChtPsnNoTxt after validation, 0 when none is chosen.
    ''' </summary>
    Private foSetPsnNo As Long

    Private Sub MchMisuFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        ChtTitleFme.Left = 0 : ChtTitleFme.Top = 2

        ' Set to 1 here and back to 0 in the Closed handler.
        GiRunMchMisu = 1
        ' Settings are read before any query can run, so the first query already uses the saved
        ' order, range and status choices.
        Call ftReadSettingRtn()
        fsSeltSQL = ""
        foMaxRow = 0 : foMaxCol = 0
        fcSetPsnKey = 0 : foSetPsnNo = 0

        ' The range defaults to day 1 of the GiYear/GiMon month through GiYear/GiMon/GiDay; the
        ' text is built as #yyyy/m/d# and converted with CType.
        DateTimePicker1.Value = CType("#" & GiYear & "/" & GiMon & "/" & 1 & "#", Date)
        DateTimePicker2.Value = CType("#" & GiYear & "/" & GiMon & "/" & GiDay & "#", Date)
    End Sub

    Private Sub MchMisuFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' The option buttons are saved before the running flag is cleared.
        Call ftWriteSettingRtn()
        GiRunMchMisu = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim sDate As String
        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        ' The dates are formatted as yyyy-MM-dd and parsed by fixed positions (year 1-4, month
        ' 6-7, day 9-10).
        fiStYear = Val(GsMid(sDate, 1, 4)) : fiStMon = Val(GsMid(sDate, 6, 2)) : fiStDay = Val(GsMid(sDate, 9, 2))
        sDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(sDate, 1, 4)) : fiEdMon = Val(GsMid(sDate, 6, 2)) : fiEdDay = Val(GsMid(sDate, 9, 2))
        ' The settings frame is hidden and Enter disabled so the query cannot be started twice;
        ' GtDoEvents lets the form repaint before the query runs.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        Call ftDisplayTrsCode()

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

    Private Sub ChtSeltCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        ChtSeltCmd.Enabled = False
        ' GiRunTrsSelt keeps the selection dialog from opening while one is already running; in
        ' that case GiTrsSeltFlg is forced to 0, so the filter is cleared rather than reused.
        If GiRunTrsSelt = 0 Then
            GiRunTrsSelt = 1 : TrsSeltFrm.ShowDialog()
        Else
            GiTrsSeltFlg = 0
        End If
        If GiTrsSeltFlg = 1 Then
            ' The dialog's filter is written for an alias A, and removing every "A." lets it run
            ' against the unaliased tables of this query.
            fsSeltSQL = Replace(GsTrsSeltString, "A.", "")
        Else
            fsSeltSQL = ""
        End If
        ChtSeltCmd.Enabled = True
    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub

    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click

    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ' Button 0 opens the trading code screen for the current row, and button 1 opens the
        ' ledger for it with the same date range.
        Call ftChtEnterRtn(0)
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        Call ftChtEnterRtn(1)
    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        ' Toggles the summary frame whose labels ftDisplayNotDisp fills.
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
    ''' Drill-down from the current grid row, where column 0 holds 번호. A value of 0 stops here,
    ''' which covers the totals row and any non-numeric text, so no screen opens for it. The chosen
    ''' number and dates reach the opened screen only through globals set just before the mdiMain
    ''' call.
    ''' </summary>
    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub
        Dim nTcd As Decimal
        nTcd = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        If nTcd = 0 Then Exit Sub
        If iSel = 0 Then
            GcTrsCodeNos = nTcd
            mdiMain.GtRunTrsCode(0)
        Else
            Dim sDate1, sDate2 As String
            sDate1 = Format(DateTimePicker1.Value, "yyyy-MM-dd")
            sDate2 = Format(DateTimePicker2.Value, "yyyy-MM-dd")
            GoMchWnjgNos = nTcd
            ' The ledger range is passed as 8-digit yyyymmdd, cut with the same fixed positions
            ' as in ChtEnterCmd_Click.
            GsMchWnjgStDate = GsMid(sDate1, 1, 4) & GsMid(sDate1, 6, 2) & GsMid(sDate1, 9, 2)
            GsMchWnjgEdDate = GsMid(sDate2, 1, 4) & GsMid(sDate2, 6, 2) & GsMid(sDate2, 9, 2)
            mdiMain.GtRunMchWnjg(0)
        End If
    End Sub

    ''' <summary>
    ''' All six Goto handlers follow one pattern: unselect the current row, compute the new row,
    ''' clamp it to 0 through foMaxRow-1, select it in the current column, then refresh the title
    ''' strip. They exit on foMaxRow = 0 because no row can be selected then.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim nRow, nCol As Long
        nRow = DataGrid1.CurrentCell.RowNumber : nCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(nRow)
        nRow = 0
        DataGrid1.CurrentCell = New DataGridCell(nRow, nCol) : DataGrid1.Select(nRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim nRow, nCol As Long
        nRow = DataGrid1.CurrentCell.RowNumber : nCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(nRow)
        ' Paging moves 10 rows, so from row 7 the result -3 is clamped to 0.
        nRow = nRow - 10 : If nRow < 0 Then nRow = 0
        DataGrid1.CurrentCell = New DataGridCell(nRow, nCol) : DataGrid1.Select(nRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim nRow, nCol As Long
        nRow = DataGrid1.CurrentCell.RowNumber : nCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(nRow)
        nRow = nRow - 1 : If nRow < 0 Then nRow = 0
        DataGrid1.CurrentCell = New DataGridCell(nRow, nCol) : DataGrid1.Select(nRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim nRow, nCol As Long
        nRow = DataGrid1.CurrentCell.RowNumber : nCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(nRow)
        nRow = nRow + 1 : If nRow > foMaxRow - 1 Then nRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(nRow, nCol) : DataGrid1.Select(nRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim nRow, nCol As Long
        nRow = DataGrid1.CurrentCell.RowNumber : nCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(nRow)
        ' With foMaxRow 25 and the current row 20, the result 30 is clamped to 24, the last index.
        nRow = nRow + 10 : If nRow > foMaxRow - 1 Then nRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(nRow, nCol) : DataGrid1.Select(nRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim nRow, nCol As Long
        nRow = DataGrid1.CurrentCell.RowNumber : nCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(nRow)
        ' Under the amount orderings the last row is the blank totals row.
        nRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(nRow, nCol) : DataGrid1.Select(nRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        Call ftPsnHelpRtn()
    End Sub

    Private Sub ftPsnHelpRtn()
        ' The help string is cleared before the dialog opens. The same running-flag pattern as the
        ' selection dialog applies, and a cancelled or blocked dialog leaves the number field as
        ' it was.
        GsPsnHelpStr = ""
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1 : PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If
        If GiPsnHelpFlg = 1 Then
            ' The picked number goes into the box and is then checked by ftDisplayPsnName, which
            ' may still clear it.
            ChtPsnNoTxt.Text = GcPsnHelpNos
            Call ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Turns the typed text into foSetPsnNo and looks up its key. A key of 0 clears the number, the
    ''' key and both boxes, which also drops the person filter from the next query. On success the
    ''' number is rewritten with GsCstr, and the name is taken from GsCdeName right after the
    ''' lookup.
    ''' </summary>
    Private Sub ftDisplayPsnName()
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)
        If fcSetPsnKey <> 0 Then
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            foSetPsnNo = 0 : fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If
    End Sub

    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        ' The on-screen keyboard edits a trimmed copy of the text. On acceptance the result is cut
        ' to 30 with GsGetStringTrim and checked; otherwise focus returns to the box.
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1 : KeyBoardFrm.ShowDialog()
        Else : GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayPsnName()
            ' Moving focus away fires LostFocus on the box, which checks the number once more.
            ChtCloseCmd.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        ' Re-arms the first-key rule and highlights the box while it has focus.
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        If fiSw = 0 Then
            ' This runs only for the first key after focus. A digit, period, plus or minus key
            ' clears the old text so that typing replaces it, while keys such as arrows leave the
            ' text alone. fiSw becomes 1 either way.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then ChtPsnNoTxt.Text = ""
            fiSw = 1
        End If
        ' Escape, Enter and Down all move focus to the close button, which fires LostFocus and so
        ' checks the number; F1 opens the person help.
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
            Call ftPsnHelpRtn()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = Color.White
        ' Every focus loss checks the number, so an unknown number is cleared as soon as the box
        ' is left.
        Call ftDisplayPsnName()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hides the title strip and hands focus back to the grid; the next click or navigation
        ' shows the strip again.
        ChtTitleFme.Visible = False : DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds the title strip from the current row. 번호 is passed through Val and T is appended
    ''' straight after it, then the name and person follow with all spaces removed, each followed by
    ''' a space, and GsGetDbLeftHan cuts the trimmed text to 32. For 번호 12 and T "#" the strip
    ''' starts "12#", and on the totals row "*[합  계]*" becomes "*[합계]*". With foMaxRow 0 the strip
    ''' is shown empty.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim sTitle As String
        sTitle = ""
        If foMaxRow > 0 Then
            sTitle = sTitle & Val(DataGrid1(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            sTitle = sTitle & Trim(DataGrid1(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            sTitle = sTitle & " "
            sTitle = sTitle & Replace(Trim(DataGrid1(DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")
            sTitle = sTitle & " "
            sTitle = sTitle & Replace(Trim(DataGrid1(DataGrid1.CurrentCell.RowNumber, 3).ToString), " ", "")
            sTitle = sTitle & " "
        End If
        ChtTitleFme.Visible = True : ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sTitle), 32)
    End Sub

    ''' <summary>
    ''' Builds one SQL string, runs it on GAdoCon through a SqlCeDataAdapter and binds the result to
    ''' DataGrid1. Besides fsSeltSQL, ChtPtsSel1Opt adds TcdIO=1, so no row gets the "#" that T
    ''' gives TcdIO=0. A nonzero fcSetPsnKey adds the person filter. SetTrsNormChk keeps only
    ''' TcdDegree 0 or Null, so 상태, which is set only for 99, 91 and 92, stays '' on every row.
    ''' </summary>
    Private Sub ftDisplayTrsCode()
        Dim nSeltSQL As String
        Dim sStartDate, sEndDate As String
        Dim oBindingSource As BindingSource
        Dim oDataAdapter As SqlCeDataAdapter
        Dim oDataTable As DataTable

        ' The code cuts the GsDate8 results by position as yyyymmdd. The BETWEEN's lower bound is
        ' the start month with day 00, so for a start day of 15 the rows dated days 00 to 14 of
        ' that month are read and land only in 이전잔액; earlier months are not read. The
        ' TmsYear/TmsMon/TmsDay conditions repeat the range on the split columns: any TmsDay in
        ' the start month, and TmsDay up to the end day in the end month.
        sStartDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0) : sEndDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' Gives one row per trading partner group. Rows before the start date feed only 이전잔액, and
        ' every other sum also needs TmsDay>0. 현재잔액 is 이전잔액 plus (매출금액 − 할인 − 수금금액) for the range,
        ' computed in one Sum. Each sum is converted to nVarChar(16), so the bound columns are
        ' strings that ftDisplayNotDisp can overwrite with formatted text. The '' columns are
        ' placeholders filled or left blank there, and the left join keeps partners with no
        ' PsnCode row.
        nSeltSQL = " Select  TcdNo As 번호," & _
                 "          Case When TcdIO=0 Then '#' Else '' End As T," & _
                 "          TcdName As 거래처명," & _
                 "          TcdPsn As 성명," & _
                 "          Convert(nVarChar(16),Sum(Case When TmsDate<" & sStartDate & " Then TmsMcMisu-TmsMiMiji Else 0 End),0) As 이전잔액, " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMech-TmsMeip Else 0 End),0) As 매출금액, " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMcDc-TmsMiDc Else 0 End),0) As 할인, " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMcSugum-TmsMiJikup Else 0 End),0) As 수금금액, " & _
                 "         '' As 외상매출, " & _
                 "         Convert(nVarChar(16),Sum((Case When TmsDate<" & sStartDate & " Then TmsMcMisu-TmsMiMiji Else 0 End)+(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then (TmsMech-TmsMeip)-(TmsMcDc-TmsMiDc)-(TmsMcSugum-TmsMiJikup) Else 0 End)),0) As 현재잔액, " & _
                 "         PcdName As 담당, " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMcBanpum-TmsMiBanpum Else 0 End),0) As 교환, " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMcPason-TmsMiPason Else 0 End),0) As 반품, " & _
                 "         '' As 과세매출, " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMcGum-TmsMiGum Else 0 End),0) As 공급가, " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMcBuga-TmsMiBuga Else 0 End),0) As 세액, " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMcNtx-TmsMiNtx Else 0 End),0) As 면세매출, " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMcZtax- TmsMiZtax Else 0 End),0) As 영세매출, " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMeip Else 0 End),0) As 실제매입,  " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMiIik Else 0 End),0) As 예상이익, " & _
                 "         '' As 매익율i, " & _
                 "         '' As 이익율i, " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMech Else 0 End),0) As 실제매출,  " & _
                 "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sStartDate & " And TmsDay>0 Then TmsMcIik Else 0 End),0) As 매출이익, " & _
                 "         '' As 매익율o, " & _
                 "         '' As 이익율o, " & _
                 "         Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태, " & _
                 "         '' As 기타 " & _
                 " from    (TrsCode Inner Join TrsMast On TcdKey=TmsTrsKey) " & _
                 "         Left Outer Join PsnCode On TcdPsnKey=PcdKey " & _
                 " Where   TcdKey>0 " & fsSeltSQL & " " & _
                 IIf(ChtPtsSel1Opt.Checked = True, " And TcdIO=1 ", "") & " " & _
                 IIf(fcSetPsnKey <> 0, " And TcdPsnKey=" & fcSetPsnKey & " ", "") & " " & _
                 IIf(SetTrsNormChk.Checked = True, " And ((TcdDegree=0) Or (TcdDegree Is Null)) ", "") & " " & _
                 "   And   TmsDate BetWeen '" & GsLeft(sStartDate, 6) & "00" & "' And '" & sEndDate & "' " & _
                 "   And   ( (TmsYear>" & Val(Mid(sStartDate, 1, 4)) & ") Or (TmsYear=" & Val(Mid(sStartDate, 1, 4)) & _
                 " And TmsMon>" & Val(Mid(sStartDate, 5, 2)) & ") Or (TmsYear=" & Val(Mid(sStartDate, 1, 4)) & _
                 " And TmsMon=" & Val(Mid(sStartDate, 5, 2)) & " And TmsDay>=0) ) " & _
                 "   And   ( (TmsYear<" & Val(Mid(sEndDate, 1, 4)) & ") Or (TmsYear=" & Val(Mid(sEndDate, 1, 4)) & _
                 " And TmsMon<" & Val(Mid(sEndDate, 5, 2)) & ") Or (TmsYear=" & Val(Mid(sEndDate, 1, 4)) & _
                 " And TmsMon=" & Val(Mid(sEndDate, 5, 2)) & " And TmsDay<=" & Val(Mid(sEndDate, 7, 2)) & ") ) " & _
                 " Group by TcdNo, TcdIO, TcdName, TcdPsn, PcdName, TcdDegree "
        ' This adds one row with 번호 0 and '' everywhere for each row of ComCode. ftDisplayNotDisp
        ' turns the last row with 번호 0 into the totals row, and drill-down ignores it.
        nSeltSQL = nSeltSQL & " Union All " & _
                 " Select  0 As 번호," & _
                 "          '' As T," & _
                 "          '' As 거래처명," & _
                 "          '' As 성명," & _
                 "          '' As 이전잔액," & _
                 "          '' As 매출금액," & _
                 "          '' As 할인," & _
                 "          '' As 수금금액," & _
                 "          '' As 외상매출," & _
                 "          '' As 현재잔액," & _
                 "          '' As 담당," & _
                 "          '' As 교환," & _
                 "          '' As 반품," & _
                 "          '' As 과세매출," & _
                 "          '' As 공급가," & _
                 "          '' As 세액," & _
                 "          '' As 면세매출," & _
                 "          '' As 영세매출," & _
                 "          '' As 실제매입, " & _
                 "          '' As 예상이익," & _
                 "          '' As 매익율i," & _
                 "          '' As 이익율i," & _
                 "          '' As 실제매출, " & _
                 "          '' As 매출이익," & _
                 "          '' As 매익율o," & _
                 "          '' As 이익율o," & _
                 "          '' As 상태," & _
                 "          '' As 기타 " & _
                 " from    ComCode "

        ' The amount columns are nVarChar, so the amount orderings cast them to Float. The blank totals
        ' row has 번호 0 and empty strings, so the ORDER BY decides where it appears.
        If ChtOdr1Opt.Checked = True Then nSeltSQL = nSeltSQL & " Order By 번호 "
        ' Ordered by 번호, the blank row's 0 sorts before any positive number; ordered by 거래처명, its
        ' '' name sorts ahead of non-empty names. The amount orderings wrap the union in the
        ' derived table U and push rows with a '' amount, the blank row, to the end.
        If ChtOdr2Opt.Checked = True Then nSeltSQL = nSeltSQL & " Order By 거래처명 "
        If ChtOdr3Opt.Checked = True Then nSeltSQL = "Select * From (" & nSeltSQL & ") As U Order By Case When 매출금액='' Then 1 Else 0 End, Case When 매출금액='' Then 0 Else Cast(매출금액 As Float) End Desc "
        If ChtOdr4Opt.Checked = True Then nSeltSQL = "Select * From (" & nSeltSQL & ") As U Order By Case When 수금금액='' Then 1 Else 0 End, Case When 수금금액='' Then 0 Else Cast(수금금액 As Float) End Desc "
        If ChtOdr5Opt.Checked = True Then nSeltSQL = "Select * From (" & nSeltSQL & ") As U Order By Case When 현재잔액='' Then 1 Else 0 End, Case When 현재잔액='' Then 0 Else Cast(현재잔액 As Float) End Desc "

        ' The grid is hidden while it is rebound and every cell is rewritten, then shown again
        ' after.
        DataGrid1.Visible = False

        oDataAdapter = New SqlCeDataAdapter(nSeltSQL, GAdoCon)
        ' The table name "WelderixDataTable" must equal nTabStl.MappingName in ftInitColsRtn, or the
        ' column styles are not applied.
        oDataTable = New DataTable("WelderixDataTable")
        oBindingSource = New BindingSource
        Try
            oDataAdapter.Fill(oDataTable)
            oBindingSource.DataSource = oDataTable
            DataGrid1.DataSource = oBindingSource
            ' The count includes the blank totals row.
            foMaxRow = oBindingSource.Count
        Catch oExcept As Exception
            ' After a failure the count is 0, so styles, formatting and navigation are skipped,
            ' while the grid keeps whatever data source it had before.
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' The adapter and its command are disposed either way, and the filled DataTable stays
            ' bound.
            oDataAdapter.SelectCommand.Dispose()
            oDataAdapter.Dispose()
        End Try
        ' This is set even after a failure, so InitColsCmd can still rebuild the styles.
        foMaxCol = 28

        ' Styles are applied before formatting, and both run only when rows came back;
        ' ftDisplayNotDisp needs at least the blank row to write totals into.
        If foMaxRow > 0 Then Call ftInitColsRtn(1) : Call ftDisplayNotDisp()

        DataGrid1.Visible = True

        ' Every run ends with row 0, column 0 selected.
        Call ftGotoDataGrid(0)

    End Sub

    ''' <summary>
    ''' Rewrites every row of the bound table in place, then fills the totals row. Each raw cell is
    ''' first copied into sColumnN (column N-1), so derived cells can use the unformatted numbers
    ''' after their source cell has become formatted text. Amounts are summed by parsing the
    ''' formatted cells back with GcStrToCurrency. The totals row receives the sums, and the six
    ''' ChtTotGum labels get those of columns 4 to 9.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim sColumn1 As String
        Dim sColumn2 As String
        Dim sColumn3 As String
        Dim sColumn4 As String
        Dim sColumn5 As String
        Dim sColumn6 As String
        Dim sColumn7 As String
        Dim sColumn8 As String
        Dim sColumn9 As String
        Dim sColumn10 As String
        Dim sColumn11 As String
        Dim sColumn12 As String
        Dim sColumn13 As String
        Dim sColumn14 As String
        Dim sColumn15 As String
        Dim sColumn16 As String
        Dim sColumn17 As String
        Dim sColumn18 As String
        Dim sColumn19 As String
        Dim sColumn20 As String
        Dim sColumn21 As String
        Dim sColumn22 As String
        Dim sColumn23 As String
        Dim sColumn24 As String
        Dim sColumn25 As String
        Dim sColumn26 As String
        Dim sColumn27 As String
        Dim sColumn28 As String

        Dim nRow As Long
        Dim nTotRow As Long
        Dim cTot1, cTot2, cTot3, cTot4, cTot5, cTot6, cTot7 As Decimal
        Dim cTot8, cTot9, cTot10, cTot11, cTot12, cTot13, cTot14, cTot15, cTot16, cTot17, cTot18, cTot19, cTot20, cTot21, cTot22, cTot23 As Decimal
        Dim cTotGab1, cTotGab2, cTotGab3, cTotGab4, cTotGab5, cTotGab6, cTotGab7 As Decimal
        cTotGab1 = 0 : cTotGab2 = 0 : cTotGab3 = 0 : cTotGab4 = 0 : cTotGab5 = 0 : cTotGab6 = 0 : cTotGab7 = 0
        cTot1 = 0 : cTot2 = 0 : cTot3 = 0 : cTot4 = 0 : cTot5 = 0 : cTot6 = 0 : cTot7 = 0
        cTot8 = 0 : cTot9 = 0 : cTot10 = 0 : cTot11 = 0 : cTot12 = 0 : cTot13 = 0 : cTot14 = 0 : cTot15 = 0
        cTot16 = 0 : cTot17 = 0 : cTot18 = 0 : cTot19 = 0 : cTot20 = 0 : cTot21 = 0 : cTot22 = 0 : cTot23 = 0

        ' The frame shows six titled totals, with the seventh title and value left empty; the
        ' values are cleared before the loop refills them.
        ChtTotTitle1Lbl.Text = "이전잔액" : ChtTotTitle2Lbl.Text = "매출금액" : ChtTotTitle3Lbl.Text = "할인"
        ChtTotTitle4Lbl.Text = "수금금액" : ChtTotTitle5Lbl.Text = "외상매출" : ChtTotTitle6Lbl.Text = "현재잔액"
        ChtTotTitle7Lbl.Text = ""

        ChtTotGum1Lbl.Text = "" : ChtTotGum2Lbl.Text = "" : ChtTotGum3Lbl.Text = "" : ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = "" : ChtTotGum6Lbl.Text = "" : ChtTotGum7Lbl.Text = ""

        ' nTotRow ends as the last row whose 번호 is 0, because later matches overwrite it; with no
        ' such row it stays 0, and row 0 is overwritten as the totals row.
        nTotRow = 0
        For nRow = 0 To foMaxRow - 1
            sColumn1 = Trim(DataGrid1(nRow, 0).ToString)
            If Val(sColumn1) = 0 Then nTotRow = nRow
            sColumn2 = Trim(DataGrid1(nRow, 1).ToString)
            sColumn3 = Trim(DataGrid1(nRow, 2).ToString)
            sColumn4 = Trim(DataGrid1(nRow, 3).ToString)
            sColumn5 = Trim(DataGrid1(nRow, 4).ToString)
            ' Each amount cell is replaced by GsCurToString140 of its Val, so a '' placeholder
            ' such as 외상매출 in column 8 becomes the formatting of 0.
            DataGrid1(nRow, 4) = GsCurToString140(Val(DataGrid1(nRow, 4).ToString), 0)
            sColumn6 = Trim(DataGrid1(nRow, 5).ToString)
            DataGrid1(nRow, 5) = GsCurToString140(Val(DataGrid1(nRow, 5).ToString), 0)
            sColumn7 = Trim(DataGrid1(nRow, 6).ToString)
            DataGrid1(nRow, 6) = GsCurToString140(Val(DataGrid1(nRow, 6).ToString), 0)
            sColumn8 = Trim(DataGrid1(nRow, 7).ToString)
            DataGrid1(nRow, 7) = GsCurToString140(Val(DataGrid1(nRow, 7).ToString), 0)
            sColumn9 = Trim(DataGrid1(nRow, 8).ToString)
            DataGrid1(nRow, 8) = GsCurToString140(Val(DataGrid1(nRow, 8).ToString), 0)
            sColumn10 = Trim(DataGrid1(nRow, 9).ToString)
            DataGrid1(nRow, 9) = GsCurToString140(Val(DataGrid1(nRow, 9).ToString), 0)
            sColumn11 = Trim(DataGrid1(nRow, 10).ToString)
            sColumn12 = Trim(DataGrid1(nRow, 11).ToString)
            DataGrid1(nRow, 11) = GsCurToString140(Val(DataGrid1(nRow, 11).ToString), 0)
            sColumn13 = Trim(DataGrid1(nRow, 12).ToString)
            DataGrid1(nRow, 12) = GsCurToString140(Val(DataGrid1(nRow, 12).ToString), 0)
            sColumn14 = Trim(DataGrid1(nRow, 13).ToString)
            sColumn15 = Trim(DataGrid1(nRow, 14).ToString)
            DataGrid1(nRow, 14) = GsCurToString140(Val(DataGrid1(nRow, 14).ToString), 0)
            sColumn16 = Trim(DataGrid1(nRow, 15).ToString)
            DataGrid1(nRow, 15) = GsCurToString140(Val(DataGrid1(nRow, 15).ToString), 0)
            sColumn17 = Trim(DataGrid1(nRow, 16).ToString)
            DataGrid1(nRow, 16) = GsCurToString140(Val(DataGrid1(nRow, 16).ToString), 0)
            sColumn18 = Trim(DataGrid1(nRow, 17).ToString)
            DataGrid1(nRow, 17) = GsCurToString140(Val(DataGrid1(nRow, 17).ToString), 0)
            sColumn19 = Trim(DataGrid1(nRow, 18).ToString)
            DataGrid1(nRow, 18) = GsCurToString140(Val(DataGrid1(nRow, 18).ToString), 0)
            sColumn20 = Trim(DataGrid1(nRow, 19).ToString)
            DataGrid1(nRow, 19) = GsCurToString140(Val(DataGrid1(nRow, 19).ToString), 0)
            sColumn21 = Trim(DataGrid1(nRow, 20).ToString)
            ' Columns 20 and 21 get GcWiik1 and GcWiik2 of 예상이익 (raw column 19) and 실제매입 (raw column 18).
            DataGrid1(nRow, 20) = GsCurToString122(GcWiik1(Val(sColumn20), Val(sColumn19)), 0)
            sColumn22 = Trim(DataGrid1(nRow, 21).ToString)
            DataGrid1(nRow, 21) = GsCurToString122(GcWiik2(Val(sColumn20), Val(sColumn19)), 0)
            sColumn23 = Trim(DataGrid1(nRow, 22).ToString)
            DataGrid1(nRow, 22) = GsCurToString140(Val(DataGrid1(nRow, 22).ToString), 0)
            sColumn24 = Trim(DataGrid1(nRow, 23).ToString)
            DataGrid1(nRow, 23) = GsCurToString140(Val(DataGrid1(nRow, 23).ToString), 0)
            sColumn25 = Trim(DataGrid1(nRow, 24).ToString)
            ' Columns 24 and 25 get GcPiik1 and GcPiik2 of 매출이익 (raw column 23) and 실제매출 (raw column 22).
            DataGrid1(nRow, 24) = GsCurToString122(GcPiik1(Val(sColumn24), Val(sColumn23)), 0)
            sColumn26 = Trim(DataGrid1(nRow, 25).ToString)
            DataGrid1(nRow, 25) = GsCurToString122(GcPiik2(Val(sColumn24), Val(sColumn23)), 0)
            sColumn27 = Trim(DataGrid1(nRow, 26).ToString)
            sColumn28 = Trim(DataGrid1(nRow, 27).ToString)
            ' 과세매출 (column 13) is 공급가 plus 세액, taken from the raw copies of columns 14 and 15.
            DataGrid1(nRow, 13) = GsCurToString140(Val(sColumn15) + Val(sColumn16), 0)
            ' A non-empty 상태 prefixes the name with X in single quotes, so a 폐업 partner shows as
            ' 'X' followed by its name.
            If sColumn27 <> "" Then
                DataGrid1(nRow, 2) = "'X'" & Trim(DataGrid1(nRow, 2).ToString)
            End If
            ' Totals skip column 10 (담당) and the ratio columns 20, 21, 24 and 25, which are
            ' recomputed from the totals after the loop.
            cTotGab1 = cTotGab1 + GcStrToCurrency(Trim(DataGrid1(nRow, 4).ToString))
            cTotGab2 = cTotGab2 + GcStrToCurrency(Trim(DataGrid1(nRow, 5).ToString))
            cTotGab3 = cTotGab3 + GcStrToCurrency(Trim(DataGrid1(nRow, 6).ToString))
            cTotGab4 = cTotGab4 + GcStrToCurrency(Trim(DataGrid1(nRow, 7).ToString))
            cTotGab5 = cTotGab5 + GcStrToCurrency(Trim(DataGrid1(nRow, 8).ToString))
            cTotGab6 = cTotGab6 + GcStrToCurrency(Trim(DataGrid1(nRow, 9).ToString))
            cTot13 = cTot13 + GcStrToCurrency(Trim(DataGrid1(nRow, 11).ToString))
            cTot14 = cTot14 + GcStrToCurrency(Trim(DataGrid1(nRow, 12).ToString))
            cTot15 = cTot15 + GcStrToCurrency(Trim(DataGrid1(nRow, 13).ToString))
            cTot16 = cTot16 + GcStrToCurrency(Trim(DataGrid1(nRow, 14).ToString))
            cTot17 = cTot17 + GcStrToCurrency(Trim(DataGrid1(nRow, 15).ToString))
            cTot18 = cTot18 + GcStrToCurrency(Trim(DataGrid1(nRow, 16).ToString))
            cTot19 = cTot19 + GcStrToCurrency(Trim(DataGrid1(nRow, 17).ToString))
            cTot20 = cTot20 + GcStrToCurrency(Trim(DataGrid1(nRow, 18).ToString))
            cTot21 = cTot21 + GcStrToCurrency(Trim(DataGrid1(nRow, 19).ToString))
            cTot22 = cTot22 + GcStrToCurrency(Trim(DataGrid1(nRow, 22).ToString))
            cTot23 = cTot23 + GcStrToCurrency(Trim(DataGrid1(nRow, 23).ToString))
        Next nRow
        nRow = nTotRow
        ' The totals row keeps 번호 0, so drill-down still skips it and the title strip shows it as
        ' 0.
        DataGrid1(nRow, 2) = "*[합  계]*"
        DataGrid1(nRow, 4) = GsCurToString140(cTotGab1, 0)
        DataGrid1(nRow, 5) = GsCurToString140(cTotGab2, 0)
        DataGrid1(nRow, 6) = GsCurToString140(cTotGab3, 0)
        DataGrid1(nRow, 7) = GsCurToString140(cTotGab4, 0)
        DataGrid1(nRow, 8) = GsCurToString140(cTotGab5, 0)
        DataGrid1(nRow, 9) = GsCurToString140(cTotGab6, 0)
        DataGrid1(nRow, 11) = GsCurToString140(cTot13, 0)
        DataGrid1(nRow, 12) = GsCurToString140(cTot14, 0)
        DataGrid1(nRow, 13) = GsCurToString140(cTot15, 0)
        DataGrid1(nRow, 14) = GsCurToString140(cTot16, 0)
        DataGrid1(nRow, 15) = GsCurToString140(cTot17, 0)
        DataGrid1(nRow, 16) = GsCurToString140(cTot18, 0)
        DataGrid1(nRow, 17) = GsCurToString140(cTot19, 0)
        DataGrid1(nRow, 18) = GsCurToString140(cTot20, 0)
        DataGrid1(nRow, 19) = GsCurToString140(cTot21, 0)
        DataGrid1(nRow, 22) = GsCurToString140(cTot22, 0)
        DataGrid1(nRow, 23) = GsCurToString140(cTot23, 0)

        ' The ratios use the summed 예상이익 and 실제매입 (cTot21, cTot20) and the summed 매출이익 and 실제매출
        ' (cTot23, cTot22), in the same argument order as per row, so they are ratios of totals
        ' rather than sums of ratios.
        DataGrid1(nRow, 20) = GsCurToString122(GcWiik1(Val(cTot21), Val(cTot20)), 0)
        DataGrid1(nRow, 21) = GsCurToString122(GcWiik2(Val(cTot21), Val(cTot20)), 0)
        DataGrid1(nRow, 24) = GsCurToString122(GcPiik1(Val(cTot23), Val(cTot22)), 0)
        DataGrid1(nRow, 25) = GsCurToString122(GcPiik2(Val(cTot23), Val(cTot22)), 0)

        ' The six summary labels repeat columns 4 to 9 of the totals row.
        ChtTotGum1Lbl.Text = GsCurToString140(cTotGab1, 0)
        ChtTotGum2Lbl.Text = GsCurToString140(cTotGab2, 0)
        ChtTotGum3Lbl.Text = GsCurToString140(cTotGab3, 0)
        ChtTotGum4Lbl.Text = GsCurToString140(cTotGab4, 0)
        ChtTotGum5Lbl.Text = GsCurToString140(cTotGab5, 0)
        ChtTotGum6Lbl.Text = GsCurToString140(cTotGab6, 0)
    End Sub

    ''' <summary>
    ''' Moves the selection to column 0 of oRow, clamping a row past the end to the last row; both
    ''' callers pass 0.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0) : DataGrid1.Select(oRow)
    End Sub

    ''' <summary>
    ''' Rebuilds the styles in compact form with every width 30 and returns to the top row; the
    ''' rebuild is skipped until a query has set foMaxCol.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then Call ftInitColsRtn(0)
        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Builds one DataGridTableStyle whose column MappingNames must equal the SQL aliases, or those
    ''' columns get no style. The header list goes to GiGetTxtData with ",", and the loop reads
    ''' entries back from GsString(1) to GsString(foMaxCol), each as name[width]. With iSel 1 the
    ''' listed widths apply, and a width that parses to 0 becomes 50; with iSel 0 every width is 30.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim sColData, sData As String
        Dim ti, iWidth As Integer

        Dim nTabStl As DataGridTableStyle
        nTabStl = New DataGridTableStyle
        nTabStl.MappingName = "WelderixDataTable"

        '************************************************
        '***** header
        '************************************************
        sColData = "번호[40], T[10], 거래처명[80], 성명[], 이전잔액[70], 매출금액[70], 할인[], 수금금액[70], 외상매출[70], 현재잔액[70], 담당[], 교환[70], 반품[70], 과세매출[70], 공급가[70], 세액[70], 면세매출[70], 영세매출[70], 실제매입[70],  예상이익[70], 매익율i[], 이익율i[], 실제매출[70],  매출이익[70], 매익율o[], 이익율o[], 상태[30], 기타[] "
        ti = GiGetTxtData(sColData, ",") : nTabStl.GridColumnStyles.Clear()
        Dim DgColStl As DataGridTextBoxColumn
        For ti = 1 To foMaxCol
            DgColStl = New DataGridTextBoxColumn
            ' The name is the text before "[", and the width is parsed from what follows it; for
            ' "번호[40]" the name is 번호 and the width 40.
            sData = GsLeft(GsString(ti), InStr(GsString(ti), "[") - 1)
            iWidth = GiStrToInteger3(Mid(GsString(ti), InStr(GsString(ti), "[") + 1))
            If iWidth = 0 Then iWidth = 50
            DgColStl.MappingName = sData : DgColStl.HeaderText = sData : DgColStl.Width = iWidth : DgColStl.NullText = ""
            If iSel = 0 Then DgColStl.Width = 30
            nTabStl.GridColumnStyles.Add(DgColStl)
        Next ti
        ' Replacing the whole style collection applies all the new widths at once.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(nTabStl)
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' A stored order of 1 to 4 selects ChtOdr2Opt to ChtOdr5Opt, and 0 or any other value falls
    ''' back to ChtOdr1Opt. MchMisuDelt 0 clears SetTrsNormChk and any other value sets it.
    ''' MchMisuPts outside 0 to 1 is read as 0.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim iOrder, iDelt, iPts As Integer
        iOrder = GiGetEnvironment(GsUserID, "MchMisuOrder", 1)
        If iOrder = 1 Then ChtOdr2Opt.Checked = True
        If iOrder = 2 Then ChtOdr3Opt.Checked = True
        If iOrder = 3 Then ChtOdr4Opt.Checked = True
        If iOrder = 4 Then ChtOdr5Opt.Checked = True
        If iOrder <> 1 AndAlso iOrder <> 2 AndAlso iOrder <> 3 AndAlso iOrder <> 4 Then ChtOdr1Opt.Checked = True

        iDelt = GiGetEnvironment(GsUserID, "MchMisuDelt", 1)
        If iDelt = 0 Then SetTrsNormChk.Checked = False Else SetTrsNormChk.Checked = True

        iPts = GiGetEnvironment(GsUserID, "MchMisuPts", 1)
        If iPts < 0 Or iPts > 1 Then iPts = 0
        If iPts = 0 Then ChtPtsSel1Opt.Checked = True
        If iPts = 1 Then ChtPtsSel2Opt.Checked = True
    End Sub

    ''' <summary>
    ''' The inverse of ftReadSettingRtn: the checked order button becomes 0 to 4 and the range
    ''' option 0 or 1, so the next Load restores the same choices. iPts stays 0 if neither range
    ''' option is checked.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim iOrder, iDelt, iPts As Integer

        iOrder = 0
        If ChtOdr2Opt.Checked = True Then iOrder = 1
        If ChtOdr3Opt.Checked = True Then iOrder = 2
        If ChtOdr4Opt.Checked = True Then iOrder = 3
        If ChtOdr5Opt.Checked = True Then iOrder = 4
        Call GiUpdateEnvironment(GsUserID, "MchMisuOrder", iOrder, 1)

        If SetTrsNormChk.Checked <> True Then iDelt = 0 Else iDelt = 1
        Call GiUpdateEnvironment(GsUserID, "MchMisuDelt", iDelt, 1)

        If ChtPtsSel1Opt.Checked = True Then iPts = 0
        If ChtPtsSel2Opt.Checked = True Then iPts = 1
        Call GiUpdateEnvironment(GsUserID, "MchMisuPts", iPts, 1)
    End Sub

End Class
