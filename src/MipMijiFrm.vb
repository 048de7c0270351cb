''' <summary>
''' Shows one summary row per trading partner for a chosen date range, with a closing totals row and
''' optional filters. Clicking ChtEnterCmd copies the two date pickers into the start and end
''' fields. ftDisplayTrsCode then builds a grouped SQL query over TrsCode, TrsMast and PsnCode and
''' fills DataGrid1 through a SQL Server CE adapter. After that, ftInitColsRtn applies column styles
''' and ftDisplayNotDisp reformats the amounts and writes the totals. foMaxRow is shared state:
''' every navigation, title and formatting routine checks it, while fsSeltSQL and fcSetPsnKey carry
''' filters set elsewhere into the next query. Sort and filter options are loaded per user on Load
''' and saved back on Closed.
''' </summary>
Public Class MipMijiFrm

    ''' <summary>
    ''' Set to 0 each time the person-number box gains focus and to 1 on the first key press, so
    ''' only that first key can clear the box.
    ''' </summary>
    Dim fiSw As Integer
    ''' <summary>
    ''' Extra WHERE text appended as-is after "TcdKey&gt;0" in the query; an empty string means no
    ''' partner filter. It only takes effect on the next ChtEnterCmd click.
    ''' </summary>
    Dim fsSeltSQL As String
    ''' <summary>
    ''' Row count of the last fill, including the blank union row; it is 0 before any fill and after
    ''' a failed fill, and every navigation handler exits when it is 0.
    ''' </summary>
    Dim foMaxRow As Long
    ''' <summary>
    ''' Number of column styles built by ftInitColsRtn; it is set to 28 after each fill, matching
    ''' the 28 aliases in the SELECT list and in the header spec.
    ''' </summary>
    Dim foMaxCol As Long
    ''' <summary>
    ''' Start date parts, filled only by ChtEnterCmd_Click and read only by ftDisplayTrsCode.
    ''' </summary>
    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer
    ''' <summary>
    ''' End date parts, filled and read the same way as the start parts.
    ''' </summary>
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer
    ''' <summary>
    ''' Person key resolved from the person-number box; when it is nonzero, ftDisplayTrsCode adds a
    ''' TcdPsnKey filter, and when it is 0, no person filter is applied.
    ''' </summary>
    Dim fcSetPsnKey As Decimal
    ''' <summary>
    ''' Person number last accepted by ftDisplayPsnName; it is reset to 0 whenever the lookup finds
    ''' no key.
    ''' </summary>
    Dim foSetPsnNo As Long


    ''' <summary>
    ''' GiRunMipMiji is set to 1 here and back to 0 in Closed. Saved options are applied before the
    ''' grid is first loaded, so the first query already uses them.
    ''' </summary>
    Private Sub MipMijiFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '① 마우스포인터를 디폴트
        GtMouseWait(0)

        '② 타이틀
        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        '③ 실행설정
        GiRunMipMiji = 1  '실행

        '④ 옵션설정
        ftReadSettingRtn()

        '⑤ 변수설정
        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0
        fcSetPsnKey = 0
        foSetPsnNo = 0

        ' The default range runs from day 1 of the month held in GiYear/GiMon through day GiDay.
        ' Each picker value is built as a "#y/m/d#" string and converted on assignment.
        DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & 1 & "#"
        DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"

    End Sub

    ''' <summary>
    ''' Saving happens on every close path, including ChtExitCmd, so the option controls and their
    ''' stored values stay in step.
    ''' </summary>
    Private Sub MipMijiFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        '① 세팅 저장
        ftWriteSettingRtn()

        '② 실행설정
        GiRunMipMiji = 0  '종료

    End Sub

    ''' <summary>
    ''' Disables the button and shows the wait pointer around the blocking load, then re-enables it.
    ''' The year, month and day come from slices 1/4, 6/2 and 9/2 of the "yyyy-MM-dd" text, counted
    ''' from 1, so with that fixed format each slice lines up with one date part.
    ''' </summary>
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        '① 날짜처리
        fiStYear = Val(GsMid(Format(DateTimePicker1.Value, "yyyy-MM-dd"), 1, 4))
        fiStMon = Val(GsMid(Format(DateTimePicker1.Value, "yyyy-MM-dd"), 6, 2))
        fiStDay = Val(GsMid(Format(DateTimePicker1.Value, "yyyy-MM-dd"), 9, 2))
        fiEdYear = Val(GsMid(Format(DateTimePicker2.Value, "yyyy-MM-dd"), 1, 4))
        fiEdMon = Val(GsMid(Format(DateTimePicker2.Value, "yyyy-MM-dd"), 6, 2))
        fiEdDay = Val(GsMid(Format(DateTimePicker2.Value, "yyyy-MM-dd"), 9, 2))

        ''=========================================

        '② 날짜속성 설정창 닫기
        ChtSetsFme.Visible = False
        '③ 날짜속성 버튼 사용금지
        ChtEnterCmd.Enabled = False

        '④ 마우스포인터를 아워글라스
        GtMouseWait(1)  '설정

        '⑤ 다른 이벤트 처리
        GtDoEvents()

        '⑥ 그리드디스플레이
        ftDisplayTrsCode()

        '⑦ 마우스포인터를 디폴트 복구
        GtMouseWait(0)  '해제

        '⑧ 날짜속성 버튼 사용가능
        ChtEnterCmd.Enabled = True

    End Sub

    ''' <summary>
    ''' Toggles the settings panel, which is also closed by ChtCloseCmd and by every date load.
    ''' </summary>
    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' If a condition dialog is already marked running, no dialog opens and GiTrsSeltFlg is forced
    ''' to 0, which clears any earlier partner filter.
    ''' </summary>
    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click

        '① 거래처 조건설정 버튼 사용금지
        ChtSeltCmd.Enabled = False

        '② 조건창 호출
        If GiRunTrsSelt = 0 Then    '조건창 실행중인지 확인
            ' The running flag is raised before ShowDialog, so re-entry from this or another
            ' caller falls into the Else branch.
            GiRunTrsSelt = 1        '조건창 실행중
            TrsSeltFrm.ShowDialog()
        Else
            GiTrsSeltFlg = 0
        End If

        '③ 환경설정 조건 처리
        If GiTrsSeltFlg = 1 Then
            ' Removes every "A." from the returned condition, so a reference such as A.TcdDegree
            ' becomes TcdDegree and matches the unaliased tables in ftDisplayTrsCode's FROM
            ' clause.
            fsSeltSQL = Replace(GsTrsSeltString, "A.", "")
        Else
            fsSeltSQL = ""
        End If

        '④ 거래처 조건설정 버튼 사용가능
        ChtSeltCmd.Enabled = True

    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub

    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click

    End Sub

    ''' <summary>
    ''' Closing raises Closed, which saves the options.
    ''' </summary>
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click

        '① 설정창 닫기
        ChtSetsFme.Visible = False

    End Sub

    ''' <summary>
    ''' Opens the partner-management screen for the selected row.
    ''' </summary>
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        '거래관리
        ftChtEnterRtn(0)
    End Sub

    ''' <summary>
    ''' Opens the ledger screen for the selected row, limited to this form's date range.
    ''' </summary>
    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        '지급원장
        ftChtEnterRtn(1)
    End Sub

    ''' <summary>
    ''' Toggles the totals panel, whose labels ftDisplayNotDisp fills after each load.
    ''' </summary>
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
    ''' Hands the current row's partner number to another screen through shared globals and mdiMain.
    ''' iSel 0 opens partner management; any other value opens the ledger with this form's dates.
    ''' </summary>
    Private Sub ftChtEnterRtn(ByVal iSel As Integer)

        '① 그리드 확인및 변수 설정
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub
        Dim lTrsCode As Decimal
        ' Column 0 holds 번호. The blank or totals row carries 0 there, so selecting it makes the
        ' next check exit without opening anything.
        lTrsCode = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())
        If lTrsCode = 0 Then Exit Sub
        Dim sStYmd As String
        Dim sEdYmd As String

        '② iSel=0 거래관리 실행
        If iSel = 0 Then
            ' The partner number travels in GcTrsCodeNos, which must be set before mdiMain is
            ' asked to open the screen.
            GcTrsCodeNos = lTrsCode
            mdiMain.GtRunTrsCode(0)
        Else
            '거래원장 실행
            sStYmd = Format(DateTimePicker1.Value, "yyyy-MM-dd")
            sEdYmd = Format(DateTimePicker2.Value, "yyyy-MM-dd")
            GoMipWnjgNos = CLng(lTrsCode)
            ' Turns "yyyy-MM-dd" into the 8-digit "yyyyMMdd" form by joining the year, month and
            ' day slices.
            GsMipWnjgStDate = GsMid(sStYmd, 1, 4) & GsMid(sStYmd, 6, 2) & GsMid(sStYmd, 9, 2)
            GsMipWnjgEdDate = GsMid(sEdYmd, 1, 4) & GsMid(sEdYmd, 6, 2) & GsMid(sEdYmd, 9, 2)
            mdiMain.GtRunMipWnjg(0)
        End If


    End Sub

    ''' <summary>
    ''' All six navigation handlers follow the same pattern: exit on an empty grid, unselect the old
    ''' row, move the current cell to the new row while keeping the column, select that row, and
    ''' refresh the title strip.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click

        Dim lCol, lRow As Long

        If foMaxRow = 0 Then Exit Sub

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)
        lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)
        ftGridSeltTitle()

    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click

        Dim lCol, lRow As Long

        If foMaxRow = 0 Then Exit Sub

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)
        ' Moves up 10 rows, clamped at 0; from row 4 this gives -6, which becomes 0.
        lRow = lRow - 10
        If lRow < 0 Then lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)
        ftGridSeltTitle()

    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click

        Dim lCol, lRow As Long

        If foMaxRow = 0 Then Exit Sub

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)
        lRow = lRow - 1
        If lRow < 0 Then lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)
        ftGridSeltTitle()

    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click

        Dim lCol, lRow As Long

        If foMaxRow = 0 Then Exit Sub

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)
        lRow = lRow + 1
        ' Clamps to the last index; with foMaxRow 5, row 4 + 1 = 5 becomes 4.
        If lRow > foMaxRow - 1 Then lRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)
        ftGridSeltTitle()

    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click

        Dim lCol, lRow As Long

        If foMaxRow = 0 Then Exit Sub

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)
        ' Moves down 10 rows, clamped to the last index; with foMaxRow 8, row 3 + 10 = 13 becomes
        ' 7.
        lRow = lRow + 10
        If lRow > foMaxRow - 1 Then lRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)
        ftGridSeltTitle()

    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click

        Dim lCol, lRow As Long

        If foMaxRow = 0 Then Exit Sub

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)
        ' The last row is the totals row under the three amount sort orders, because those orders
        ' push the blank union row to the end.
        lRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)
        ftGridSeltTitle()

    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click

        ftPsnHelpRtn()

    End Sub

    ''' <summary>
    ''' Clears GsPsnHelpStr before the person-help dialog opens. The same running-flag guard as the
    ''' partner dialog applies. On success the chosen number is put in the box and resolved at once,
    ''' so the person filter is updated before focus returns.
    ''' </summary>
    Private Sub ftPsnHelpRtn()

        '① 처리
        GsPsnHelpStr = ""
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If

        '② 결과처리
        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = GcPsnHelpNos
            ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Converts the box text to a number, looks up its key and either shows the normalized number
    ''' with GsCdeName or clears everything. Because LostFocus calls it, each exit from the box
    ''' re-validates the entry.
    ''' </summary>
    Private Sub ftDisplayPsnName()

        '① 변수설정
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)

        '② 중복담당확인
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)
        If fcSetPsnKey <> 0 Then
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            ' An unmatched number clears the key as well, so the next query runs without any
            ' person filter rather than with a stale one.
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Seeds the on-screen keyboard with the trimmed box text. On success the result is cut to 30
    ''' characters by GsGetStringTrim and resolved; on cancel or re-entry, focus goes back to the
    ''' box.
    ''' </summary>
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click

        '① KeyBoard 환경설정
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)

        '② 처리
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        '③ 결과처리
        If GiKeyBoardFlg = 1 Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayPsnName()
            ChtCloseCmd.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Arms the first-key-replaces behavior and highlights the box; LostFocus restores white.
    ''' </summary>
    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus

        '① 변수설정
        fiSw = 0

        '② GotFocus 처리
        ChtPsnNoTxt.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Only the first key after focus decides whether the old text is cleared. Escape, Enter and
    ''' Down move focus to the close button, which fires LostFocus and thus the name lookup. F1
    ''' opens person help.
    ''' </summary>
    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown

        '① KeyCode Check

        '② 입력값 처리
        If fiSw = 0 Then
            ' Number-like keys clear the box: unshifted top-row digits, keypad digits, period,
            ' decimal, keypad plus, shifted '=' and both minus keys. Typing a digit therefore
            ' replaces the old number, while arrows or Backspace leave it to be edited.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtPsnNoTxt.Text = ""
            End If
            ' Set even when the key did not clear the box, so a later digit never wipes text the
            ' user has started editing.
            fiSw = 1
        End If

        '③ KeyCode가 ESC(종료)
        If e.KeyCode = Keys.Escape Then                'Exit
            ChtCloseCmd.Focus()
        End If

        '④ KeyCode가 UpArrow
        If e.KeyCode = Keys.Up Then                'Up
            ChtPsnNoTxt.Focus()
        End If

        '⑤ KeyCode가 Enter
        If e.KeyCode = Keys.Enter Then             'Enter
            ChtCloseCmd.Focus()
        End If

        '⑥ KeyCode가 DownArrow
        If e.KeyCode = Keys.Down Then              'Down
            ChtCloseCmd.Focus()
        End If

        '⑦ KeyCode가 F1(도움말)
        If e.KeyCode = Keys.F1 Then                'F1
            ' The help dialog fills the box and resolves the name itself.
            ftPsnHelpRtn()
        End If

    End Sub

    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus

        '① LostFocus 처리
        ChtPsnNoTxt.BackColor = Color.White
        ftDisplayPsnName()

    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Hides the title strip and returns focus to the grid; the next selection change makes the
    ''' strip visible again.
    ''' </summary>
    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds a one-line caption from columns 0 to 3 of the current row. 번호 goes through Val and is
    ''' joined directly to the T mark, and spaces are removed inside the name and 성명. The caption is
    ''' cut to 32 by GsGetDbLeftHan.
    ''' </summary>
    Private Sub ftGridSeltTitle()

        Dim sMsg As String

        sMsg = ""
        If foMaxRow > 0 Then
            ' Worked example: 번호 12, T "#", 거래처명 "A B" and 성명 "C" give "12# AB C". On the totals
            ' row the caption becomes "0 *[합계]*".
            sMsg = sMsg & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())
            sMsg = sMsg & Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString())
            sMsg = sMsg & " "
            sMsg = sMsg & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString()), " ", "")
            sMsg = sMsg & " "
            sMsg = sMsg & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString()), " ", "")
            sMsg = sMsg & " "
        End If

        ' The strip is shown even when foMaxRow is 0, and in that case it carries an empty
        ' caption.
        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sMsg), 32)

    End Sub

    ''' <summary>
    ''' Runs the query for the chosen range and options, binds the result and, when rows exist,
    ''' applies column styles and totals. Every amount is converted to nVarChar so the union with
    ''' the all-text blank row has matching column types.
    ''' </summary>
    Private Sub ftDisplayTrsCode()

        '① 변수정의
        Dim DS As BindingSource
        Dim sYmd8, eYmd8 As String
        Dim oAdo As SqlServerCe.SqlCeDataAdapter
'2008.11.07 빈거래처가 표시되는 이유로 수정
        Dim oSQL As String

        '② 설정변수 설정
        sYmd8 = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        ' The query uses the year, month and day at slices 1/4, 5/2 and 7/2 of these results.
        ' TrsMast rows are kept from day 00 of the start month through the end day. Rows dated
        ' before the start feed 이전잔액; rows from the start onward with TmsDay>0 feed the period
        ' columns. With a start on day 10, days 00 to 09 form the prior balance. 현재잔액 = prior +
        ' (매입) - (할인) - (지급), so 1000 + 500 - 50 - 300 = 1150.
        eYmd8 = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        'trs 마스터에 해당날짜에 대한 내역만 표시하게 한다.

        oSQL = "" &
        " Select  TcdNo As 번호, " &
        "         Case When TcdIO=0 Then '#' Else '' End As T, " &
        "         TcdName As 거래처명, " &
        "         TcdPsn As 성명, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate<" & sYmd8 & " Then TmsMiMiji-TmsMcMisu Else 0 End),0) As 이전잔액, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMeip-TmsMech Else 0 End),0) As 매입금액, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMiDc-TmsMcDc Else 0 End),0) As 할인, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMiJikup-TmsMcSugum Else 0 End),0) As 지급금액, " &
        "         '' As 외상매입, " &
        "         Convert(nVarChar(16),Sum((Case When TmsDate<" & sYmd8 & " Then TmsMiMiji-TmsMcMisu Else 0 End)+(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then (TmsMeip-TmsMech)-(TmsMiDc-TmsMcDc)-(TmsMiJikup-TmsMcSugum) Else 0 End)),0) As 현재잔액, " &
        "         PcdName As 담당, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMiBanpum-TmsMcBanpum Else 0 End),0) As 교환, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMiPason-TmsMcPason Else 0 End),0) As 반품, " &
        "         '' As 과세매입, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMiGum-TmsMcGum Else 0 End),0) As 공급가, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMiBuga-TmsMcBuga Else 0 End),0) As 세액, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMiNtx-TmsMcNtx Else 0 End),0) As 면세매입, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMiZtax-TmsMcZtax  Else 0 End),0) As 영세매입, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMeip Else 0 End),0) As 실제매입,  " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMiIik Else 0 End),0) As 예상이익, " &
        "         '' As 매익율i, " &
        "         '' As 이익율i, " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMech Else 0 End),0) As 실제매출,  " &
        "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & sYmd8 & " And TmsDay>0 Then TmsMcIik Else 0 End),0) As 매출이익, " &
        "         '' As 매익율o, " &
        "         '' As 이익율o, " &
        "         Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태, " &
        "         '' As 기타 " &
        " from    (TrsCode Inner Join TrsMast On TcdKey=TmsTrsKey) " &
        "         Left Outer Join PsnCode On TcdPsnKey=PcdKey " &
        " Where   TcdKey>0 " &
        fsSeltSQL & " " &
        IIf(ChtPtsSel1Opt.Checked = True, " And TcdIO=0 ", "") & " " &
        IIf(fcSetPsnKey <> 0, " And TcdPsnKey=" & fcSetPsnKey & " ", "") & " " &
        IIf(SetTrsNormChk.Checked = True, " And ((TcdDegree=0) Or (TcdDegree Is Null)) ", "") & " " &
        "   And   TmsDate BetWeen '" & GsLeft(sYmd8, 6) & "00" & "' And '" & eYmd8 & "' " &
        "   And   ( (TmsYear>" & Val(Mid(sYmd8, 1, 4)) & ") Or (TmsYear=" & Val(Mid(sYmd8, 1, 4)) & " And TmsMon>" & Val(Mid(sYmd8, 5, 2)) & ") Or (TmsYear=" & Val(Mid(sYmd8, 1, 4)) & " And TmsMon=" & Val(Mid(sYmd8, 5, 2)) & " And TmsDay>=0) ) " &
        "   And   ( (TmsYear<" & Val(Mid(eYmd8, 1, 4)) & ") Or (TmsYear=" & Val(Mid(eYmd8, 1, 4)) & " And TmsMon<" & Val(Mid(eYmd8, 5, 2)) & ") Or (TmsYear=" & Val(Mid(eYmd8, 1, 4)) & " And TmsMon=" & Val(Mid(eYmd8, 5, 2)) & " And TmsDay<=" & Val(Mid(eYmd8, 7, 2)) & ") ) " &
        " Group by TcdNo, TcdIO, TcdName, TcdPsn, PcdName, TcdDegree "

        ' Appends rows whose 번호 is 0 and whose other columns are all '', taken from ComCode.
        ' ftDisplayNotDisp writes the totals into the last such row it finds.
        oSQL = oSQL & " Union All " & " Select  0 As 번호, " &
        "         '' As T, " &
        "         '' As 거래처명, " &
        "         '' As 성명, " &
        "         '' As 이전잔액, " &
        "         '' As 매입금액, " &
        "         '' As 할인, " &
        "         '' As 지급금액, " &
        "         '' As 외상매입, " &
        "         '' As 현재잔액, " &
        "         '' As 담당, " &
        "         '' As 교환, " &
        "         '' As 반품, " &
        "         '' As 과세매입, " &
        "         '' As 공급가, " &
        "         '' As 세액, " &
        "         '' As 면세매입, " &
        "         '' As 영세매입, " &
        "         '' As 실제매입,  " &
        "         '' As 예상이익, " &
        "         '' As 매익율i, " &
        "         '' As 이익율i, " &
        "         '' As 실제매출,  " &
        "         '' As 매출이익, " &
        "         '' As 매익율o, " &
        "         '' As 이익율o, " &
        "         '' As 상태, " &
        "         '' As 기타 " &
        " from    ComCode "

            '③ 정렬순서
            If ChtOdr1Opt.Checked = True Then
            ' With number order, 번호 0 sorts ahead of positive partner numbers.
            oSQL = oSQL & " Order By 번호 "
            End If
            If ChtOdr2Opt.Checked = True Then
            oSQL = oSQL & " Order By 거래처명 "
            End If
            If ChtOdr3Opt.Checked = True Then
            ' Wraps the union as a derived table so the text amounts can be cast for sorting. Rows
            ' with '' sort last and the rest go by numeric value, descending: '300', '1200', ''
            ' order as 1200, 300, blank. Plain text order would put '300' above '1200'.
            oSQL = "Select * From (" & oSQL & ") As U Order By Case When 매입금액='' Then 1 Else 0 End, Case When 매입금액='' Then 0 Else Cast(매입금액 As Float) End Desc "
            End If
            If ChtOdr4Opt.Checked = True Then
            oSQL = "Select * From (" & oSQL & ") As U Order By Case When 지급금액='' Then 1 Else 0 End, Case When 지급금액='' Then 0 Else Cast(지급금액 As Float) End Desc "
            End If
            If ChtOdr5Opt.Checked = True Then
            ' Same pattern as the 매입금액 order, keyed on 현재잔액.
            oSQL = "Select * From (" & oSQL & ") As U Order By Case When 현재잔액='' Then 1 Else 0 End, Case When 현재잔액='' Then 0 Else Cast(현재잔액 As Float) End Desc "
            End If


        '④ 그리드 디스플레이
        DataGrid1.Visible = False

            ' The grid is hidden while it is rebound and restyled, and shown again afterwards.
            oAdo = New SqlServerCe.SqlCeDataAdapter(oSQL, GAdoCon)
            Dim tDataTable As DataTable
            ' The table name must equal the MappingName set in ftInitColsRtn, or the column styles
            ' do not attach.
            tDataTable = New DataTable("WelderixDataTable")
            DS = New BindingSource
            Try
                oAdo.Fill(tDataTable)
                DS.DataSource = tDataTable
                DataGrid1.DataSource = DS
                ' The count includes the blank union row or rows.
                foMaxRow = DS.Count
            Catch ex As Exception
                ' A failed fill leaves foMaxRow at 0, so styling, totals and navigation are
                ' skipped; the grid keeps its previous DataSource.
                foMaxRow = 0
                MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
            End Try
            oAdo.SelectCommand.Dispose()
            oAdo.Dispose()

        ' Fixed at 28 even after a failed fill, so InitColsCmd can still rebuild the column
        ' styles.
        foMaxCol = 28

        ' Formatting and totals assume bound rows, so both are skipped when there are none.
        If foMaxRow > 0 Then
            ftInitColsRtn(1)  '컬럼조절
            ftDisplayNotDisp()  '표시 않하는건 표시 않하게...
        End If

        DataGrid1.Visible = True
        ftGotoDataGrid(0)


    End Sub

    ''' <summary>
    ''' Makes one pass over every row. Each raw cell is captured into a string before it is
    ''' rewritten, amounts are reformatted, and ratio and 과세매입 columns are derived from the raw
    ''' values. The formatted cells are summed, and finally the totals are written into the 번호-0 row
    ''' and the totals panel.
    ''' </summary>
    Private Sub ftDisplayNotDisp()

        '① 변수정의
        Dim sTcode, sTmark, sTn, sTpsn, sPy1, sIp1, sDc1, sJikup1, sOesang1 As String
        Dim sNowJan1, sDamdang1, sGyohwan1, sBanpum1, sTaxMeip1, sGum1, sBuga1, sNtx1, sZtax1, sMeip1 As String
        Dim sYs1, sWr1, sWr2, sSm1, sSi1, sPr1, sPr2, sStatus1, sEtc1 As String
        Dim lRow, lSrow As Long
        Dim dPy1, dIp1, dDc1, dJikup1, dOesang1 As Decimal
        Dim dNowJan1, dGyohwan1, dBanpum1, dTaxMeip1, dGum1, dBuga1, dNtx1, dZtax1, dMeip1 As Decimal
        Dim dYi1, dSm1, dSi1 As Decimal

        '② 토탈변수 설정
        dPy1 = 0
        dIp1 = 0
        dDc1 = 0
        dJikup1 = 0
        dOesang1 = 0
        dNowJan1 = 0
        dGyohwan1 = 0
        dBanpum1 = 0
        dTaxMeip1 = 0
        dGum1 = 0
        dBuga1 = 0
        dNtx1 = 0
        dZtax1 = 0
        dMeip1 = 0
        dYi1 = 0
        dSm1 = 0
        dSi1 = 0

        ChtTotTitle1Lbl.Text = "이전잔액"
        ChtTotTitle2Lbl.Text = "매입금액"
        ChtTotTitle3Lbl.Text = "할인"
        ChtTotTitle4Lbl.Text = "지급금액"
        ChtTotTitle5Lbl.Text = "외상매입"
        ChtTotTitle6Lbl.Text = "현재잔액"
        ChtTotTitle7Lbl.Text = ""

        ChtTotGum1Lbl.Text = ""
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""

        '③ 데이터 변경
        lSrow = 0
        ' The blank union row formats to zero, so including it in the loop adds nothing to any
        ' total.
        For lRow = 0 To foMaxRow - 1

            '----------------------------------------------------------------

            sTcode = Trim(DataGrid1.Item(lRow, 0).ToString()) '번호
            ' Remembers the last row whose 번호 is 0. lSrow starts at 0, so if no such row exists,
            ' row 0 receives the totals.
            If Val(sTcode) = 0.0 Then lSrow = lRow
            sTmark = Trim(DataGrid1.Item(lRow, 1).ToString()) 'T
            sTn = Trim(DataGrid1.Item(lRow, 2).ToString()) '거래처명
            sTpsn = Trim(DataGrid1.Item(lRow, 3).ToString()) '성명
            sPy1 = Trim(DataGrid1.Item(lRow, 4).ToString()) '이전잔액
            ' The raw text is parsed with Val, so '' (the blank row and the always-empty 외상매입
            ' column) becomes 0 before formatting.
            DataGrid1.Item(lRow, 4) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 4).ToString())), 0)
            sIp1 = Trim(DataGrid1.Item(lRow, 5).ToString()) '매입금액
            DataGrid1.Item(lRow, 5) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 5).ToString())), 0)
            sDc1 = Trim(DataGrid1.Item(lRow, 6).ToString()) '할인
            DataGrid1.Item(lRow, 6) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 6).ToString())), 0)
            sJikup1 = Trim(DataGrid1.Item(lRow, 7).ToString()) '지급금액
            DataGrid1.Item(lRow, 7) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 7).ToString())), 0)
            sOesang1 = Trim(DataGrid1.Item(lRow, 8).ToString()) '외상매입금액
            DataGrid1.Item(lRow, 8) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 8).ToString())), 0)
            sNowJan1 = Trim(DataGrid1.Item(lRow, 9).ToString()) '현재잔액
            DataGrid1.Item(lRow, 9) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 9).ToString())), 0)
            sDamdang1 = Trim(DataGrid1.Item(lRow, 10).ToString()) '담당
            sGyohwan1 = Trim(DataGrid1.Item(lRow, 11).ToString()) '교환
            DataGrid1.Item(lRow, 11) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 11).ToString())), 0)
            sBanpum1 = Trim(DataGrid1.Item(lRow, 12).ToString()) '반품
            DataGrid1.Item(lRow, 12) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 12).ToString())), 0)
            sTaxMeip1 = Trim(DataGrid1.Item(lRow, 13).ToString()) '과세매입금액
            sGum1 = Trim(DataGrid1.Item(lRow, 14).ToString()) '공급가
            DataGrid1.Item(lRow, 14) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 14).ToString())), 0)
            sBuga1 = Trim(DataGrid1.Item(lRow, 15).ToString()) '세액
            DataGrid1.Item(lRow, 15) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 15).ToString())), 0)
            sNtx1 = Trim(DataGrid1.Item(lRow, 16).ToString()) '면세매입금액
            DataGrid1.Item(lRow, 16) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 16).ToString())), 0)
            sZtax1 = Trim(DataGrid1.Item(lRow, 17).ToString()) '영세매입금액
            DataGrid1.Item(lRow, 17) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 17).ToString())), 0)
            sMeip1 = Trim(DataGrid1.Item(lRow, 18).ToString()) '실제매입
            DataGrid1.Item(lRow, 18) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 18).ToString())), 0)
            sYs1 = Trim(DataGrid1.Item(lRow, 19).ToString()) '예상이익금액
            DataGrid1.Item(lRow, 19) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 19).ToString())), 0)
            sWr1 = Trim(DataGrid1.Item(lRow, 20).ToString()) '매입율(%)
            ' The ratios read sYs1 and sMeip1, the raw 예상이익 and 실제매입 texts captured before those
            ' cells were reformatted.
            DataGrid1.Item(lRow, 20) = GsCurToString122(CDec(GcWiik1(Val(sYs1), Val(sMeip1))), 0)
            sWr2 = Trim(DataGrid1.Item(lRow, 21).ToString()) '이익율(%)
            DataGrid1.Item(lRow, 21) = GsCurToString122(CDec(GcWiik2(Val(sYs1), Val(sMeip1))), 0)
            sSm1 = Trim(DataGrid1.Item(lRow, 22).ToString()) '실제매출
            DataGrid1.Item(lRow, 22) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 22).ToString())), 0)
            sSi1 = Trim(DataGrid1.Item(lRow, 23).ToString()) '매출이익금액
            DataGrid1.Item(lRow, 23) = GsCurToString140(CDec(Val(DataGrid1.Item(lRow, 23).ToString())), 0)
            sPr1 = Trim(DataGrid1.Item(lRow, 24).ToString()) '매출이익율(%)
            ' Columns 24 and 25 use the raw 매출이익 and 실제매출 texts in the same way.
            DataGrid1.Item(lRow, 24) = GsCurToString122(GcPiik1(Val(sSi1), Val(sSm1)), 0)
            sPr2 = Trim(DataGrid1.Item(lRow, 25).ToString()) '매출이익율2(%)
            DataGrid1.Item(lRow, 25) = GsCurToString122(GcPiik2(Val(sSi1), Val(sSm1)), 0)
            sStatus1 = Trim(DataGrid1.Item(lRow, 26).ToString())
            sEtc1 = Trim(DataGrid1.Item(lRow, 27).ToString())

            ' 과세매입 is empty in the query and is filled here as 공급가 plus 세액 from the raw texts;
            ' 1000 + 100 shows as 1100.
            DataGrid1.Item(lRow, 13) = GsCurToString140(CDec(Val(sGum1) + Val(sBuga1)), 0)  '과세매입

            ' Any nonempty 상태 (TcdDegree 99, 91 or 92) prefixes the name with 'X'. Ordering was
            ' already done in SQL, so the prefix does not move the row.
            If sStatus1 <> "" Then
                DataGrid1.Item(lRow, 2) = "'X'" & Trim(DataGrid1.Item(lRow, 2).ToString())
            End If

            '토탈값
            dPy1 = dPy1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 4).ToString()))
            ' Totals are read back from the formatted cells through GcStrToCurrency, so they match
            ' the values as displayed.
            dIp1 = dIp1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 5).ToString()))
            dDc1 = dDc1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 6).ToString()))
            dJikup1 = dJikup1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 7).ToString()))
            dOesang1 = dOesang1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 8).ToString()))
            dNowJan1 = dNowJan1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 9).ToString()))
            dGyohwan1 = dGyohwan1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 11).ToString()))
            dBanpum1 = dBanpum1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 12).ToString()))
            dTaxMeip1 = dTaxMeip1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 13).ToString()))
            dGum1 = dGum1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 14).ToString()))
            dBuga1 = dBuga1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 15).ToString()))
            dNtx1 = dNtx1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 16).ToString()))
            dZtax1 = dZtax1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 17).ToString()))
            dMeip1 = dMeip1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 18).ToString()))
            dYi1 = dYi1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 19).ToString()))
            dSm1 = dSm1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 22).ToString()))
            dSi1 = dSi1 + GcStrToCurrency(Trim(DataGrid1.Item(lRow, 23).ToString()))

        Next

        '④ 토탈행 설정
        lRow = lSrow
        ' Overwrites the blank row chosen above; the sums were completed before this write, so the
        ' row never counts itself.
        DataGrid1.Item(lRow, 2) = "*[합  계]*"
        DataGrid1.Item(lRow, 4) = GsCurToString140(dPy1, 0)
        DataGrid1.Item(lRow, 5) = GsCurToString140(dIp1, 0)
        DataGrid1.Item(lRow, 6) = GsCurToString140(dDc1, 0)
        DataGrid1.Item(lRow, 7) = GsCurToString140(dJikup1, 0)
        DataGrid1.Item(lRow, 8) = GsCurToString140(dOesang1, 0)
        DataGrid1.Item(lRow, 9) = GsCurToString140(dNowJan1, 0)
        DataGrid1.Item(lRow, 11) = GsCurToString140(dGyohwan1, 0)
        DataGrid1.Item(lRow, 12) = GsCurToString140(dBanpum1, 0)
        DataGrid1.Item(lRow, 13) = GsCurToString140(dTaxMeip1, 0)
        DataGrid1.Item(lRow, 14) = GsCurToString140(dGum1, 0)
        DataGrid1.Item(lRow, 15) = GsCurToString140(dBuga1, 0)
        DataGrid1.Item(lRow, 16) = GsCurToString140(dNtx1, 0)
        DataGrid1.Item(lRow, 17) = GsCurToString140(dZtax1, 0)
        DataGrid1.Item(lRow, 18) = GsCurToString140(dMeip1, 0)
        DataGrid1.Item(lRow, 19) = GsCurToString140(dYi1, 0)
        DataGrid1.Item(lRow, 22) = GsCurToString140(dSm1, 0)
        DataGrid1.Item(lRow, 23) = GsCurToString140(dSi1, 0)

        ' Ratio totals are computed from the summed amounts, not averaged over rows. Columns 20
        ' and 21 get GcWiik1 and GcWiik2, and 24 and 25 get GcPiik1 and GcPiik2.
        DataGrid1.Item(lRow, 20) = GsCurToString122(CDec(GcWiik1(Val(dYi1), Val(dMeip1))), 0)
        DataGrid1.Item(lRow, 21) = GsCurToString122(CDec(GcWiik2(Val(dYi1), Val(dMeip1))), 0)
        DataGrid1.Item(lRow, 24) = GsCurToString122(GcPiik1(Val(dSi1), Val(dSm1)), 0)
        DataGrid1.Item(lRow, 25) = GsCurToString122(GcPiik2(Val(dSi1), Val(dSm1)), 0)

        ' Only the first six totals reach the panel. The seventh title and amount labels were
        ' cleared at the start and stay blank.
        ChtTotGum1Lbl.Text = GsCurToString140(dPy1, 0)
        ChtTotGum2Lbl.Text = GsCurToString140(dIp1, 0)
        ChtTotGum3Lbl.Text = GsCurToString140(dDc1, 0)
        ChtTotGum4Lbl.Text = GsCurToString140(dJikup1, 0)
        ChtTotGum5Lbl.Text = GsCurToString140(dOesang1, 0)
        ChtTotGum6Lbl.Text = GsCurToString140(dNowJan1, 0)


    End Sub

    ''' <summary>
    ''' Moves to column 0 of the given row, clamped to the last row; it does nothing on an empty
    ''' grid.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)

        If foMaxRow = 0 Then Exit Sub

        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

    End Sub

    ''' <summary>
    ''' Rebuilds the styles in compact mode, with every column 30 wide, then returns to the first
    ''' row.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click

        If foMaxCol > 0 Then
            ftInitColsRtn(0)  '컬럼조절
        End If

        ftGotoDataGrid(0)  '데이터 그리드로 이동

    End Sub

    ''' <summary>
    ''' Builds a table style from a "Name[width]" spec. Each name must equal a SQL alias, because it
    ''' becomes the column's MappingName. iSel 0 forces every width to 30; any other value uses the
    ''' spec widths.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)

        '① 변수정의
        Dim oTableStyle As New DataGridTableStyle
        Dim sTitle As String
        Dim iWidth, iRtn As Integer
        Dim iCnt As Integer

        '② DataGrid TableStyles 설정
        oTableStyle.MappingName = "WelderixDataTable"

        '③ DataGrid Header 설정
        sTitle = _
        "번호[40], T[10], 거래처명[80], 성명[], 이전잔액[70], 매입금액[70], 할인[], 지급금액[70], 외상매입[70], 현재잔액[70], 담당[], 교환[70], 반품[70], 과세매입[70], 공급가[70], 세액[70], 면세매입[70], 영세매입[70], 실제매입[70],  예상이익[70], 매익율i[], 이익율i[], 실제매출[70],  매출이익[70], 매익율o[], 이익율o[], 상태[30], 기타[] "

        ' Splits the spec on commas. The loop then reads entries 1 to foMaxCol of GsString, taking
        ' each one as a single "Name[width]" piece.
        iRtn = GiGetTxtData(sTitle, ",")


        '④ Column 설정
        oTableStyle.GridColumnStyles.Clear()

        '     foMaxCol 만큼 설정목록을 생성

        For iCnt = 1 To foMaxCol
            Dim iTb As New DataGridTextBoxColumn
            ' The text before '[' is the column name; "번호[40]" gives 번호.
            sTitle = GsLeft(GsString(iCnt), InStr(GsString(iCnt), "[") - 1)
            ' The text after '[' gives the width; "[]" yields 0, which becomes the default 50.
            iWidth = GiStrToInteger3(Mid(GsString(iCnt), InStr(GsString(iCnt), "[") + 1))
            If iWidth = 0 Then iWidth = 50
            With iTb
                .MappingName = sTitle
                .HeaderText = sTitle
                .Width = iWidth
                ' DBNull cells display as blank.
                .NullText = ""
                ' Compact mode overrides any width read from the spec.
                If iSel = 0 Then
                    .Width = 30
                End If
            End With
            oTableStyle.GridColumnStyles.Add(iTb)
        Next

        '⑤ DataGrid 환경설정 정보 적용
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(oTableStyle)
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Restores three per-user options. ftWriteSettingRtn writes the same codes, so a close and
    ''' reopen brings back the same choices.
    ''' </summary>
    Private Sub ftReadSettingRtn()

        '① 설정변수
        Dim iOrder As Integer
        Dim iDelt As Integer
        Dim iPts As Integer

        '② 거래처순서
        iOrder = GiGetEnvironment(GsUserID, "MipMijiOrder", 1)
        ' Order codes 1 to 4 select options 2 to 5; any other stored value, including 0, falls
        ' back to number order.
        If iOrder = 1 Then
            ChtOdr2Opt.Checked = True
        ElseIf iOrder = 2 Then
            ChtOdr3Opt.Checked = True
        ElseIf iOrder = 3 Then
            ChtOdr4Opt.Checked = True
        ElseIf iOrder = 4 Then
            ChtOdr5Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        '③ 정상거래처조회
        iDelt = GiGetEnvironment(GsUserID, "MipMijiDelt", 1)
        ' Only 0 unchecks the normal-partners filter; any other value checks it.
        If iDelt = 0 Then
            SetTrsNormChk.Checked = False
        Else
            SetTrsNormChk.Checked = True
        End If

        '④ 매입처 거래조회 옵션
        iPts = GiGetEnvironment(GsUserID, "MipMijiPts", 1)
        ' Out-of-range values fall back to 0, which selects the TcdIO=0 filter.
        If iPts < 0 Or iPts > 1 Then iPts = 0
        If iPts = 0 Then ChtPtsSel1Opt.Checked = True
        If iPts = 1 Then ChtPtsSel2Opt.Checked = True

    End Sub

    ''' <summary>
    ''' Mirrors ftReadSettingRtn's codes. It is called from Closed, so it reads the option controls
    ''' as they are at close time.
    ''' </summary>
    Private Sub ftWriteSettingRtn()

        '① 설정변수
        Dim iOrder As Integer
        Dim iDelt As Integer
        Dim iPts As Integer

        '② 매입처 순서
        iOrder = 0
        ' Later checks override earlier ones, but only one order option is normally checked at a
        ' time.
        If ChtOdr2Opt.Checked = True Then iOrder = 1
        If ChtOdr3Opt.Checked = True Then iOrder = 2
        If ChtOdr4Opt.Checked = True Then iOrder = 3
        If ChtOdr5Opt.Checked = True Then iOrder = 4
        GiUpdateEnvironment(GsUserID, "MipMijiOrder", iOrder, 1)

        '③ 정상매입처조회
        If SetTrsNormChk.Checked = False Then
            iDelt = 0
        Else
            iDelt = 1
        End If
        GiUpdateEnvironment(GsUserID, "MipMijiDelt", iDelt, 1)

        '④ 매입처 거래조회 옵션
        If ChtPtsSel1Opt.Checked = True Then iPts = 0
        ' The code 0 maps to ChtPtsSel1Opt, the option that adds TcdIO=0 to the query.
        If ChtPtsSel2Opt.Checked = True Then iPts = 1
        GiUpdateEnvironment(GsUserID, "MipMijiPts", iPts, 1)

    End Sub


End Class
