' Builds a per-product stock report for a chosen date range from CarMast rows joined to GdsCode,
' optionally narrowed to one person key and to a product filter from GdsSeltFrm. ChtEnterCmd
' copies the picker dates into the fi fields. ftDisplayGdsCode then runs the query and binds the
' result to DataGrid1, and ftDisplayNotDisp turns the raw sums into opening, current, box/each and
' value columns and writes totals into row 0. foMaxRow, set after each load, bounds every
' navigation handler and grid-reading routine. fcSetPsnKey and foSetPsnNo, set by
' ftDisplayPsnName, feed both the query and the drill-down in ftChtEnterRtn. Sort order and the
' GcdPsel1 filter are read from per-user settings on Load and saved on Closed.
Imports System.Data.SqlServerCe

Public Class CarJegoFrm
    ''' <summary>
    ''' Stays 0 until the first key press after ChtPsnNoTxt gains focus, so that only this first key
    ''' can clear the old text; it is set to 1 after that key.
    ''' </summary>
    Dim fiSw As Integer
    ''' <summary>
    ''' Extra WHERE text spliced directly after "CmsGdsKey&gt;0" in ftDisplayGdsCode, so it has to
    ''' start with a connective such as And; an empty string means no product filter.
    ''' </summary>
    Dim fsSeltSQL As String
    ''' <summary>
    ''' Row count bound to DataGrid1 by the last load, or 0 when Fill failed or nothing was loaded;
    ''' every row index the navigation handlers use is clamped to 0..foMaxRow-1.
    ''' </summary>
    Dim foMaxRow As Long
    ''' <summary>
    ''' Set to 21 after each load, which is the number of columns the query selects and
    ''' ftInitColsRtn styles; column foMaxCol-2 is the status column tested in ftDisplayNotDisp.
    ''' </summary>
    Dim foMaxCol As Long

    ''' <summary>
    ''' Date parts captured by ChtEnterCmd_Click and read only when ftDisplayGdsCode builds its date
    ''' strings; ftChtEnterRtn reads the pickers again instead.
    ''' </summary>
    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer

    ''' <summary>
    ''' Person key used in the query filter, and person number handed on by ftChtEnterRtn; both stay
    ''' 0 without a valid person, which makes the query accept any CmsPsnKey&gt;0.
    ''' </summary>
    Dim fcSetPsnKey As Decimal
    Dim foSetPsnNo As Long

    Private Sub CarJegoFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)

        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' Marks this form as running; CarJegoFrm_Closed sets it back to 0.
        GiRunCarJego = 1

        ' Settings are read before any query so that the order options and SetGdsNormChk are in
        ' place for the first ftDisplayGdsCode.
        ftReadSettingRtn()

        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0

        fcSetPsnKey = 0
        foSetPsnNo = 0

        ' The default range runs from day 1 of GiYear/GiMon through GiDay of the same month.
        DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & 1 & "#")
        DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")

    End Sub

    Private Sub CarJegoFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Stores the current order option and SetGdsNormChk state for GsUserID, which
        ' ftReadSettingRtn reads back on the next Load.
        ftWriteSettingRtn()
        GiRunCarJego = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim sDate As String

        ' The date is formatted as yyyy-MM-dd, so the month is at position 6 and the day at 9.
        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(sDate, 1, 4))
        fiStMon = Val(GsMid(sDate, 6, 2))
        fiStDay = Val(GsMid(sDate, 9, 2))

        sDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(sDate, 1, 4))
        fiEdMon = Val(GsMid(sDate, 6, 2))
        fiEdDay = Val(GsMid(sDate, 9, 2))

        ' The fi fields must be filled before ftDisplayGdsCode runs, since it reads them rather
        ' than the pickers.
        ChtSetsFme.Visible = False

        ' The button stays disabled until the load finishes, so a second click cannot start
        ' another query while GtDoEvents runs.
        ChtEnterCmd.Enabled = False
        Call GtMouseWait(1)

        GtDoEvents()
        ftDisplayGdsCode()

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
        ChtSeltCmd.Enabled = False
        ' GiRunGdsSelt keeps GdsSeltFrm from opening while it is already running; in that case
        ' GiGdsSeltFlg is forced to 0, so the filter is cleared rather than reused.
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        If GiGdsSeltFlg = 1 Then
            ' The query in ftDisplayGdsCode uses unqualified column names, so "A." prefixes in the
            ' shared selection string are stripped. The new filter only applies on the next
            ' ChtEnterCmd run.
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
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

    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        Dim cGdsCodeNo As Decimal
        Dim sStDate As String
        Dim sEdDate As String

        ' Needs loaded rows; a first-column number of 0, as on the blank ComCode rows, also stops
        ' the drill-down.
        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        cGdsCodeNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        If cGdsCodeNo = 0 Then
            Exit Sub
        End If

        ' iSel 0 opens the product view through GcGdsCodeNos. Any other value passes the number,
        ' foSetPsnNo and both picker dates with the dashes removed (yyyy-MM-dd becomes yyyyMMdd)
        ' to GtRunCarDjgo.
        If iSel = 0 Then
            GcGdsCodeNos = cGdsCodeNo
            mdiMain.GtRunGdsCode(0)
        Else
            sStDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
            sEdDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")

            GcCarDjgoNos = cGdsCodeNo
            GoCarDjgoNos = foSetPsnNo
            GsCarDjgoStDate = GsMid(sStDate, 1, 4) & GsMid(sStDate, 6, 2) & GsMid(sStDate, 9, 2)
            GsCarDjgoEdDate = GsMid(sEdDate, 1, 4) & GsMid(sEdDate, 6, 2) & GsMid(sEdDate, 9, 2)
            mdiMain.GtRunCarDjgo(0)
        End If
    End Sub

    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim oCurRow As Long

        ' All six navigation handlers follow one pattern: do nothing without rows, unselect the
        ' current row, compute a new index clamped to 0..foMaxRow-1, move CurrentCell and refresh
        ' the title.
        If foMaxRow = 0 Then
            Exit Sub
        End If

        oCurRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oCurRow)
        oCurRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oCurRow, 0)
        DataGrid1.Select(oCurRow)
        ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim oCurRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oCurRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oCurRow)
        ' Moves up ten rows, stopping at 0: from row 7 it lands on row 0.
        oCurRow = oCurRow - 10
        If oCurRow < 0 Then
            oCurRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(oCurRow, 0)
        DataGrid1.Select(oCurRow)
        ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim oCurRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oCurRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oCurRow)
        oCurRow = oCurRow - 1
        If oCurRow < 0 Then
            oCurRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(oCurRow, 0)
        DataGrid1.Select(oCurRow)
        ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim oCurRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oCurRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oCurRow)
        oCurRow = oCurRow + 1
        ' Stops at the last row: with 100 rows, row 99 stays at 99.
        If oCurRow > foMaxRow - 1 Then
            oCurRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(oCurRow, 0)
        DataGrid1.Select(oCurRow)
        ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim oCurRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oCurRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oCurRow)
        ' Moves down ten rows, stopping at the last row: from row 95 of 100, 105 is clamped to 99.
        oCurRow = oCurRow + 10
        If oCurRow > foMaxRow - 1 Then
            oCurRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(oCurRow, 0)
        DataGrid1.Select(oCurRow)
        ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim oCurRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oCurRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oCurRow)
        oCurRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oCurRow, 0)
        DataGrid1.Select(oCurRow)
        ftGridSeltTitle()
    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        ftPsnHelpRtn()
    End Sub

    Private Sub ftPsnHelpRtn()
        GsPsnHelpStr = ""
        ' Same guard as the product selection: if help is already running, GiPsnHelpFlg is forced
        ' to 0 and the text box is left unchanged.
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If
        If GiPsnHelpFlg = 1 Then
            ' The picked number goes through ftDisplayPsnName, so it is validated exactly like
            ' typed input.
            ChtPsnNoTxt.Text = GcPsnHelpNos
            Call ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ftDisplayPsnName()
        ' GoStrToInteger6 converts the text and GcPSnoToPSkey looks up the key. A nonzero key
        ' accepts the person, rewrites the box via GsCstr and shows GsCdeName. A zero key clears
        ' number, key and both boxes, so the next query covers all persons.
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

    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        ' The current text seeds the on-screen keyboard. On accept, the result is trimmed to 30 by
        ' GsGetStringTrim and validated; otherwise focus returns to the box unchanged.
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
            ChtCloseCmd.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown

        ' Only the first key after focus is checked. A digit, period, plus or minus key, or its
        ' numeric-pad form, clears the old text so that typing replaces it; other keys leave the
        ' text. Either way fiSw becomes 1 and later keys edit normally.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Escape Then '// ESC
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Up Then '// 위로...
            ChtPsnNoTxt.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Return Then '// 엔터
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Down Then '// 아래로...
            ChtCloseCmd.Focus()
        End If
        ' F1 opens person help from the keyboard, as ChtPsnHelpCmd does.
        If e.KeyCode = Keys.F1 Then
            Call ftPsnHelpRtn()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ' Leaving the box always revalidates, so an unknown number is cleared and fcSetPsnKey
        ' returns to 0 before the next query.
        ChtPsnNoTxt.BackColor = Color.White
        ftDisplayPsnName()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False : DataGrid1.Focus()
    End Sub

    Private Sub ftGridSeltTitle()
        Dim gdsno As String
        Dim sTitle As String
        sTitle = ""

        ' The number is split into chars 1-3, 4-6 and 7-10 of GsNos10's result, and Val drops
        ' leading zeros ("0010020003" gives 1-2-3). Columns 1 and 2 follow with every space
        ' removed, and the title is cut to 32 by GsGetDbLeftHan. Without rows the frame still
        ' shows, with an empty title.
        If foMaxRow > 0 Then
            gdsno = GsNos10(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString), 0)
            sTitle = sTitle & Val(Mid(gdsno, 1, 3)) & "-" & Val(Mid(gdsno, 4, 3)) & "-" & Val(Mid(gdsno, 7, 4))
            sTitle = sTitle & " " & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")
            sTitle = sTitle & " " & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")
            sTitle = sTitle & " "
        End If
        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sTitle), 32)
    End Sub

    Private Sub ftDisplayGdsCode()
        Dim adoDataTable As DataTable
        Dim adoDataView As BindingSource
        Dim adoDataAdapter As SqlCeDataAdapter
        Dim sSqlList As String

        Dim sStDate As String
        Dim sEdDate As String

        ' The code reads these as 8-char strings: year in chars 1-4, month in 5-6, day in 7-8.
        sStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        sEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' The sums return as nVarChar text and are read back with Val; the empty columns are
        ' filled later. Rows run from day "00" of the start month to the end date. Rows before the
        ' start feed only cMiSu..cHaSu; rows from the start with CmsDay above 0 feed the period
        ' columns. With a start on the 15th, the 1st to the 14th count as opening, so earlier
        ' months never reach it. The CmsYear/CmsMon/CmsDay clauses repeat these bounds and take
        ' the whole start month.
        sSqlList = " Select  GcdNo As 번호," & _
                "          GcdName As 상품명," & _
                "          GcdKyg As 규격," & _
                "          '' As 이전수량," & _
                "          Convert(nVarChar(16),Sum(Case When CmsDate>=" & sStDate & " And CmsDay>0 Then CmsMiSu Else 0 End),0) As 매입수량, " & _
                "         Convert(nVarChar(16),Sum(Case When CmsDate>=" & sStDate & " And CmsDay>0 Then CmsMcSu Else 0 End),0) As 매출수량, " & _
                "         Convert(nVarChar(16),Sum(Case When CmsDate>=" & sStDate & " And CmsDay>0 Then CmsSaSu Else 0 End),0) As 상차수량, " & _
                "         Convert(nVarChar(16),Sum(Case When CmsDate>=" & sStDate & " And CmsDay>0 Then CmsHaSu Else 0 End),0) As 하차수량, " & _
                "         '' As 현재수량, " & _
                "         Convert(nVarChar(16),GcdBoxSu,0) As 박스수, " & _
                "         '' As Box, " & _
                "         '' As Ea, " & _
                "         Convert(nVarChar(16),GcdDanga,0) As 상품단가, " & _
                "         '' As 이전금액, " & _
                "         '' As 현재금액, " & _
                "         Convert(nVarChar(16),Sum(Case When CmsDate<" & sStDate & " Then CmsMiSu Else 0 End),0) As cMiSu, " & _
                "         Convert(nVarChar(16),Sum(Case When CmsDate<" & sStDate & " Then CmsMcSu Else 0 End),0) As cMcSu, " & _
                "         Convert(nVarChar(16),Sum(Case When CmsDate<" & sStDate & " Then CmsSaSu Else 0 End),0) As cSaSu, " & _
                "         Convert(nVarChar(16),Sum(Case When CmsDate<" & sStDate & " Then CmsHaSu Else 0 End),0) As cHaSu, " & _
                "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태, " & _
                "         '' As 기타 " & _
                " From    CarMast Inner Join GdsCode On CmsGdsKey=GcdKey " & _
                " Where   CmsGdsKey>0 " & fsSeltSQL & " " & _
                IIf(SetGdsNormChk.Checked, " And ((GcdPsel1=0) Or (GcdPsel1 Is Null)) ", "") & " " & _
                "   And   " & IIf(fcSetPsnKey <> 0, "CmsPsnKey=" & fcSetPsnKey & "", "CmsPsnKey>0") & " " & _
                "   And   CmsDate BetWeen '" & GsLeft(sStDate, 6) & "00" & "' And '" & sEdDate & "' " & _
                "   And   ( ( CmsYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( CmsYear=" & Val(Mid(sStDate, 1, 4)) & " And CmsMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( CmsYear=" & Val(Mid(sStDate, 1, 4)) & " And CmsMon=" & Val(Mid(sStDate, 5, 2)) & " And CmsDay>=00 ) ) " & _
                "   And   ( ( CmsYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( CmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And CmsMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( CmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And CmsMon=" & Val(Mid(sEdDate, 5, 2)) & " And CmsDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " & _
                " Group By GcdNo, GcdName, GcdKyg, GcdBoxSu, GcdDanga, GcdPsel1 "
        ' Adds rows from ComCode whose number is 0 and whose other columns are empty; with Order
        ' By number, a 0 sorts ahead of positive product numbers.
        sSqlList = sSqlList & " Union All " & _
                " Select  0 As 번호," & _
                "          '' As 상품명," & _
                "          '' As 규격," & _
                "          '' As 이전수량," & _
                "          '' As 매입수량," & _
                "          '' As 매출수량," & _
                "          '' As 상차수량," & _
                "          '' As 하차수량," & _
                "          '' As 현재수량," & _
                "          '' As 박스수," & _
                "          '' As Box," & _
                "          '' As Ea," & _
                "          '' As 상품단가," & _
                "          '' As 이전금액," & _
                "          '' As 현재금액," & _
                "          '' As cMiSu," & _
                "          '' As cMcSu," & _
                "          '' As cSaSu," & _
                "          '' As cHaSu," & _
                "          '' As 상태," & _
                "          '' As 기타 " & _
                " from    ComCode "

        ' ChtOdr1Opt orders by number, and ChtOdr2Opt by name, spec, then number; if neither is
        ' checked, no Order By is added.
        If ChtOdr1Opt.Checked Then
            sSqlList = sSqlList & " Order By 번호 "
        End If
        If ChtOdr2Opt.Checked Then
            sSqlList = sSqlList & " Order By 상품명, 규격, 번호 "
        End If

        DataGrid1.Visible = False
        ' The grid is hidden while it is rebound; the adapter and its command are disposed in
        ' Finally whether or not Fill succeeds.
        adoDataAdapter = New SqlCeDataAdapter(sSqlList, GAdoCon)

        adoDataTable = New DataTable("WelderixDataTable")
        adoDataView = New BindingSource()
        ' A failed Fill leaves foMaxRow at 0 and shows the error number and description, so column
        ' styling, computed columns and navigation are all skipped.
        Try
            adoDataAdapter.Fill(adoDataTable)
            adoDataView.DataSource = adoDataTable
            DataGrid1.DataSource = adoDataView

            foMaxRow = adoDataView.Count
        Catch ex As Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            adoDataAdapter.SelectCommand.Dispose()
            adoDataAdapter.Dispose()
        End Try

        ' Matches the 21 columns in the select list and in the ftInitColsRtn width list.
        foMaxCol = 21

        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True

        ' Puts the cursor on the first row; this does nothing when no rows were loaded.
        ftGotoDataGrid(0)
    End Sub

    Private Sub ftDisplayNotDisp()
        Dim oRow As Long
        Dim bItemGrid As String
        Dim oItem1, oItem2 As Decimal

        Dim sGumItem1, sGumItem2, sGumItem3, sGumItem4, sGumItem5, sGumItem6, sGumItem7 As String
        Dim sGumItem8, sGumItem9, sGumItem10, sGumItem11, sGumItem12, sGumItem13, sGumItem14, sGumItem15 As String
        Dim sCmsIj, scJeGum, scMiSu, scMcSu, scSaSu, scHaSu As String
        Dim cGoSuCur, cBox, cEa, cSanGum, cJesaGum As Decimal

        ' Running totals over every row, including the blank rows, which add nothing.
        cGoSuCur = 0
        cBox = 0
        cEa = 0
        cSanGum = 0
        cJesaGum = 0

        ' Only slots 1 and 4 of the summary frame get a title and a value; the others are blanked.
        ChtTotTitle1Lbl.Text = "이전금액"
        ChtTotTitle2Lbl.Text = ""
        ChtTotTitle3Lbl.Text = ""
        ChtTotTitle4Lbl.Text = "현재금액"
        ChtTotTitle5Lbl.Text = ""
        ChtTotTitle6Lbl.Text = ""
        ChtTotTitle7Lbl.Text = ""

        ' Each row is read as text with Val and written back formatted by GsCurToString122int. The
        ' opening quantity comes from columns 15-18 and the period movements from columns 4-7.
        For oRow = 0 To foMaxRow - 1
            scMiSu = Trim(DataGrid1.Item(oRow, 15).ToString)
            scMcSu = Trim(DataGrid1.Item(oRow, 16).ToString)
            scSaSu = Trim(DataGrid1.Item(oRow, 17).ToString)
            scHaSu = Trim(DataGrid1.Item(oRow, 18).ToString)
            ' Opening quantity = purchases - sales + loading - unloading before the start date.
            ' For example, 100 - 30 + 20 - 5 gives 85.
            oItem1 = Val(scMiSu) - Val(scMcSu) + Val(scSaSu) - Val(scHaSu)

            sGumItem1 = Trim(DataGrid1.Item(oRow, 0).ToString)                                  ' 번호
            sGumItem2 = Trim(DataGrid1.Item(oRow, 1).ToString)                                  ' 이름
            sGumItem3 = Trim(DataGrid1.Item(oRow, 2).ToString)                                  ' 규격

            sGumItem4 = Trim(DataGrid1.Item(oRow, 3).ToString)                                  ' 이전수량
            DataGrid1.Item(oRow, 3) = GsCurToString122int(oItem1, 1)

            sGumItem5 = Trim(DataGrid1.Item(oRow, 4).ToString)                                  ' 매입수량
            DataGrid1.Item(oRow, 4) = GsCurToString122int(Val(sGumItem5), 1)

            sGumItem6 = Trim(DataGrid1.Item(oRow, 5).ToString)                                  ' 매출수량
            DataGrid1.Item(oRow, 5) = GsCurToString122int(Val(sGumItem6), 1)

            sGumItem7 = Trim(DataGrid1.Item(oRow, 6).ToString)                                  ' 상차수량
            DataGrid1.Item(oRow, 6) = GsCurToString122int(Val(sGumItem7), 1)

            sGumItem8 = Trim(DataGrid1.Item(oRow, 7).ToString)                                  ' 하차수량
            DataGrid1.Item(oRow, 7) = GsCurToString122int(Val(sGumItem8), 1)

            ' Current quantity = opening + period purchases - sales + loading - unloading. For
            ' example, 85 + 10 - 4 + 6 - 2 gives 95, and with a price of 1,000 the current value
            ' is 95,000.
            oItem2 = oItem1 + Val(sGumItem5) - Val(sGumItem6) + Val(sGumItem7) - Val(sGumItem8)
            sGumItem9 = Trim(DataGrid1.Item(oRow, 8).ToString)                                  ' 현재수량
            DataGrid1.Item(oRow, 8) = GsCurToString122int(oItem2, 1)

            sGumItem10 = Trim(DataGrid1.Item(oRow, 9).ToString)                                 ' 박스수
            DataGrid1.Item(oRow, 9) = GsCurToString122int(Val(sGumItem10), 1)
            ' GtSuBxConvertBoxEa gets the current quantity and the box count; its results are then
            ' read from GcBox and GcEa for columns 10 and 11 and for the totals, so this call must
            ' come before those reads.
            Call GtSuBxConvertBoxEa(oItem2, Val(sGumItem10))
            sGumItem11 = Trim(DataGrid1.Item(oRow, 10).ToString)                                ' Box
            DataGrid1.Item(oRow, 10) = GsCurToString122int(GcBox, 1)
            sGumItem12 = Trim(DataGrid1.Item(oRow, 11).ToString)                                ' Ea
            DataGrid1.Item(oRow, 11) = GsCurToString122int(GcEa, 1)
            sGumItem13 = Trim(DataGrid1.Item(oRow, 12).ToString)                                ' 상품단가
            DataGrid1.Item(oRow, 12) = GsCurToString122int(Val(sGumItem13), 1)
            sGumItem14 = Trim(DataGrid1.Item(oRow, 13).ToString)                                ' 이전금액
            ' Opening value is GcMul(opening quantity, price) and current value is GcMul(current
            ' quantity, price); an opening of 85 at 1,000 gives 85,000.
            sGumItem14 = GcMul(oItem1, Val(sGumItem13), 0)
            DataGrid1.Item(oRow, 13) = GsCurToString122int(Val(sGumItem14), 1)
            sGumItem15 = Trim(DataGrid1.Item(oRow, 14).ToString)                                ' 현재금액
            sGumItem15 = GcMul(oItem2, Val(sGumItem13), 0)
            DataGrid1.Item(oRow, 14) = GsCurToString122int(Val(sGumItem15), 1)

            sCmsIj = Trim(DataGrid1.Item(oRow, 19).ToString)
            scJeGum = Trim(DataGrid1.Item(oRow, 20).ToString)

            ' foMaxCol-2 is column 19, the status text the query sets when GcdPsel1=1; a non-empty
            ' status prefixes the name with "'X'".
            bItemGrid = Trim(DataGrid1.Item(oRow, foMaxCol - 2).ToString)
            If bItemGrid <> "" Then
                bItemGrid = Trim(DataGrid1.Item(oRow, 1).ToString)
                DataGrid1.Item(oRow, 1) = "'X'" & bItemGrid
            End If

            ' Current quantity, box, each, opening value and current value are all summed over
            ' every row.
            cGoSuCur = cGoSuCur + Val(oItem2)
            cBox = cBox + GcBox
            cEa = cEa + GcEa
            cSanGum = cSanGum + Val(sGumItem14)
            cJesaGum = cJesaGum + Val(sGumItem15)
        Next

        ' The totals overwrite the name and columns 8, 10, 11, 13 and 14 of row 0; that row's
        ' other columns keep what the loop wrote.
        oRow = 0
        DataGrid1.Item(oRow, 1) = "*[합  계]*"

        DataGrid1.Item(oRow, 8) = GsCurToString122int(cGoSuCur, 1)
        DataGrid1.Item(oRow, 10) = GsCurToString122int(cBox, 1)
        DataGrid1.Item(oRow, 11) = GsCurToString122int(cEa, 1)
        DataGrid1.Item(oRow, 13) = GsCurToString122int(cSanGum, 1)
        DataGrid1.Item(oRow, 14) = GsCurToString122int(cJesaGum, 1)

        ' The summary labels get the same two value totals, formatted with flag 0 instead of 1.
        ChtTotGum1Lbl.Text = GsCurToString122int(cSanGum, 0)
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = GsCurToString122int(cJesaGum, 0)
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""
    End Sub

    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then
            Exit Sub
        End If

        ' Only an upper clamp is applied; both callers pass 0.
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' foMaxCol is set only by a load; iSel 0 then gives every column a width of 30.
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        ftGotoDataGrid(0)
    End Sub

    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim OrgDataGridTableStyle As DataGridTableStyle
        Dim OrgColsTextBoxColumn As DataGridTextBoxColumn
        Dim bItem As String
        Dim oWdt As Integer
        Dim oMaxCol As Integer
        Dim oCol As Integer

        OrgDataGridTableStyle = New DataGridTableStyle()
        ' Matches the DataTable name created in ftDisplayGdsCode, so the style maps to the bound
        ' table.
        OrgDataGridTableStyle.MappingName = "WelderixDataTable"

        ' Each entry is name[width]; empty brackets give a width of 50, and cMiSu..cHaSu get width
        ' 1 so the helper sums take almost no space.
        bItem = "번호[], 상품명[80], 규격[], 이전수량[], 매입수량[], 매출수량[], 상차수량[], 하차수량[], 현재수량[], 박스수[], Box[], Ea[], 상품단가[], 이전금액[], 현재금액[], cMiSu[1], cMcSu[1], cSaSu[1], cHaSu[1], 상태[30], " & _
                "기타[] "
        ' The loop reads entries from GsString(1..foMaxCol) after GiGetTxtData splits bItem at
        ' commas; the list's 21 entries line up with foMaxCol.
        oMaxCol = GiGetTxtData(bItem, ",")
        OrgDataGridTableStyle.GridColumnStyles.Clear()

        For oCol = 1 To foMaxCol
            OrgColsTextBoxColumn = New DataGridTextBoxColumn()
            ' "상품명[80]" gives the mapping and header 상품명 with width 80; "번호[]" gives 0, which
            ' becomes 50.
            bItem = GsLeft(GsString(oCol), InStr(GsString(oCol), "[") - 1) '//"번호" 추출
            oWdt = GiStrToInteger3(Mid(GsString(oCol), InStr(GsString(oCol), "[") + 1)) '//Width 추출
            If oWdt = 0 Then
                oWdt = 50
            End If
            OrgColsTextBoxColumn.MappingName = bItem
            OrgColsTextBoxColumn.HeaderText = bItem '// 한글명
            OrgColsTextBoxColumn.Width = oWdt
            OrgColsTextBoxColumn.NullText = ""
            If iSel = 0 Then
                OrgColsTextBoxColumn.Width = 30
            End If
            '//Object Adding
            OrgDataGridTableStyle.GridColumnStyles.Add(OrgColsTextBoxColumn)
        Next oCol

        ' Existing styles are cleared first so widths from an earlier call do not linger.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(OrgDataGridTableStyle)

        DataGrid1.Focus() '// 포커스를 GRID로..
    End Sub

    Private Sub ftReadSettingRtn()
        Dim iGetValue As Integer

        ' CarJegoOrder 1, which is also the default, selects name order; any other value selects
        ' number order.
        iGetValue = GiGetEnvironment(GsUserID, "CarJegoOrder", 1)
        If iGetValue = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        ' CarJegoDelt defaults to 1, which checks SetGdsNormChk and adds the filter for GcdPsel1
        ' equal to 0 or null.
        iGetValue = GiGetEnvironment(GsUserID, "CarJegoDelt", 1)
        If iGetValue = 0 Then
            SetGdsNormChk.Checked = False
        Else
            SetGdsNormChk.Checked = True
        End If
    End Sub

    Private Sub ftWriteSettingRtn()
        Dim iPutValue As Integer

        ' Writes the same encoding that ftReadSettingRtn reads: 1 for name order and for a checked
        ' SetGdsNormChk, otherwise 0.
        iPutValue = 0
        If ChtOdr2Opt.Checked = True Then
            iPutValue = 1
        End If
        Call GiUpdateEnvironment(GsUserID, "CarJegoOrder", iPutValue, 1)

        If SetGdsNormChk.Checked = False Then
            iPutValue = 0
        Else
            iPutValue = 1
        End If
        Call GiUpdateEnvironment(GsUserID, "CarJegoDelt", iPutValue, 1)
    End Sub

End Class
