' Runs the goods search form: it resets its filter and selection state on load, reads a date range
' and chit-kind checkboxes, and fills DataGrid1 through ftDisplayPsnCode. Load sets GiRunGdsSeek
' to 1 and close writes settings and sets it back to 0. Both the goods-select dialog and the
' person help dialog use a run flag the same way: the dialog opens only when its flag is 0, and
' results come back through globals. The grid buttons move one highlighted row, bounded by
' foMaxRow. The view buttons copy fields from the current row into globals before asking mdiMain
' to open a goods or chit screen.
Imports System.Data.SqlServerCe

Partial Public Class GdsSeekFrm
    Inherits System.Windows.Forms.Form

    Private Sub GdsSeekFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GtMouseWait is called with 0 here and after the grid fill, and with 1 just before
        ' ftDisplayPsnCode.
        GtMouseWait(0)
        ChtTitleFme.Left = 0 : ChtTitleFme.Top = 2
        ' Set to 1 while the form is open and reset to 0 in GdsSeekFrm_Closed.
        GiRunGdsSeek = 1
        Call ftReadSettingRtn()

        ' Stays empty unless ChtSeltCmd_Click gets GiGdsSeltFlg = 1 back from the goods-select
        ' dialog.
        fsSeltSQL = ""
        ' While this is 0, all six Goto handlers return at once, so grid navigation does nothing
        ' until a row count is stored here.
        foMaxRow = 0
        foMaxCol = 0

        ' The person key and number are kept as a pair, and ftDisplayPsnName sets both to 0
        ' together when a lookup fails.
        fcSetPsnKey = 0
        foSetPsnNo = 0
        fcSetTrsKey = 0
        foSetTrsNo = 0

        fcSetGdsKey = 0
        fcSetGdsNos = 0

        ' Show current date at date setting picker this time
        DateTimePicker1.Value = CDate("#" + CStr(GiYear) + "/" + CStr(GiMon) + "/" + CStr(GiDay) + "#")
        ' Both pickers start on the same day, so the range covers a single day until the user
        ' changes one of them.
        DateTimePicker2.Value = CDate("#" + CStr(GiYear) + "/" + CStr(GiMon) + "/" + CStr(GiDay) + "#")
    End Sub

    Private Sub GdsSeekFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Call ftWriteSettingRtn()
        GiRunGdsSeek = 0
    End Sub

    ' If change date value then do show again.
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim cLocalTime As String
        ' At least one chit kind must be ticked, or the click does nothing at all.
        If ChtMipChk.Checked = False And ChtMchChk.Checked = False And ChtJmnChk.Checked = False And ChtCarChk.Checked = False Then Exit Sub
        ' Each part is read from a fixed position (1-4, 6-7, 9-10) of the date, formatted as
        ' yyyy-MM-dd so the slices hold.
        cLocalTime = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        ' Val turns a zero-padded slice into a number, so a month slice of "03" becomes 3.
        fiStYear = Val(GsMid(cLocalTime, 1, 4))
        fiStMon = Val(GsMid(cLocalTime, 6, 2))
        fiStDay = Val(GsMid(cLocalTime, 9, 2))

        cLocalTime = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(cLocalTime, 1, 4))
        fiEdMon = Val(GsMid(cLocalTime, 6, 2))
        fiEdDay = Val(GsMid(cLocalTime, 9, 2))
        ' The settings frame is hidden and Enter is disabled before the fill, and Enter is enabled
        ' again only after ftDisplayPsnCode returns.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()
        Call ftDisplayPsnCode()
        Call GtMouseWait(0)
        ChtEnterCmd.Enabled = True
    End Sub

    ' If push set button then do show select setting frame
    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        If ChtSetsFme.Visible = False Then ChtSetsFme.Visible = True Else ChtSetsFme.Visible = False
    End Sub

    ' If push select key then do show select item frome.
    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        ' The button stays disabled while the modal dialog is open and is enabled again after
        ' fsSeltSQL is settled.
        ChtSeltCmd.Enabled = False
        ' When GiRunGdsSelt is already 1, the dialog is not shown and the flag is forced to 0, so
        ' any earlier filter is cleared.
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        If GiGdsSeltFlg = 1 Then
            ' Every "A." in the dialog's condition string is removed, so "A.GdsNo = 5" becomes
            ' "GdsNo = 5".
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
        ' Closing raises GdsSeekFrm_Closed, which saves settings and clears GiRunGdsSeek.
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ' An argument of 0 opens the goods-code screen for the current row, and 1 opens the chit
        ' screen for it.
        Call ftChtEnterRtn(0)
    End Sub
    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        Call ftChtEnterRtn(1)
    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        If ChtTotFme.Visible = False Then ChtTotFme.Visible = True Else ChtTotFme.Visible = False
    End Sub

    Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click
        ChtTotFme.Visible = False
    End Sub
    ''' <summary>
    ''' Reads the grid's current row by fixed column: 10 holds the goods code, 0 to 2 year, month
    ''' and day, 3 the chit-type label and 5 the chit number. It publishes them through globals
    ''' before calling an mdiMain launcher.
    ''' </summary>
    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        Dim lGdsCodeNos As Decimal
        Dim iYear, iMon, iDay As Integer
        Dim lChitNo As Long
        Dim iChtGB As String

        ' If no rows are visible, CurrentCell has no row to read from.
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub
        If iSel = 0 Then
            ' Val returns 0 for blank or non-numeric text, and that value ends the routine without
            ' opening anything.
            lGdsCodeNos = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 10).ToString)
            If lGdsCodeNos = 0 Then Exit Sub
            GcGdsCodeNos = lGdsCodeNos
            mdiMain.GtRunGdsCode(0)

            Exit Sub
        End If
        iYear = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        iMon = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
        iDay = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
        iChtGB = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
        lChitNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5).ToString)

        ' A row without a chit number opens nothing, whatever its label.
        If lChitNo = 0 Then Exit Sub

        ' The label is compared after Trim, and a label that matches none of the cases below opens
        ' no screen. Each branch sets the chit number and its date before calling the launcher.
        If iChtGB = "매입" Then
            GoMipChitChtNo = lChitNo
            GsMipChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunMipChit(0)
        End If
        ' Two different labels open the same chit screen.
        If iChtGB = "매출" Or iChtGB = "주문" Then
            GoMchChitChtNo = lChitNo
            GsMchChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunMchChit(0)
        End If
        If iChtGB = "차량" Then
            GoCarChitChtNo = lChitNo
            GsCarChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunCarChit(0)
        End If
        ' The remaining labels all open the same chit screen and differ only by GiExtChitIO,
        ' numbered 2 through 9. The value is assigned before GtRunExtChit runs.
        If iChtGB = "이관" Then
            GiExtChitIO = 2
            GoExtChitChtNo = lChitNo
            GsExtChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunExtChit(0)
        End If
        If iChtGB = "미송" Then
            GiExtChitIO = 3
            GoExtChitChtNo = lChitNo
            GsExtChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunExtChit(0)
        End If
        If iChtGB = "미착" Then
            GiExtChitIO = 4
            GoExtChitChtNo = lChitNo
            GsExtChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunExtChit(0)
        End If
        If iChtGB = "차입" Then
            GiExtChitIO = 5
            GoExtChitChtNo = lChitNo
            GsExtChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunExtChit(0)
        End If
        If iChtGB = "대여" Then
            GiExtChitIO = 6
            GoExtChitChtNo = lChitNo
            GsExtChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunExtChit(0)
        End If
        If iChtGB = "반품" Then
            GiExtChitIO = 7
            GoExtChitChtNo = lChitNo
            GsExtChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunExtChit(0)
        End If
        If iChtGB = "파손" Then
            GiExtChitIO = 8
            GoExtChitChtNo = lChitNo
            GsExtChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunExtChit(0)
        End If
        If iChtGB = "손실" Then
            GiExtChitIO = 9
            GoExtChitChtNo = lChitNo
            GsExtChitDate = GsDate8(iYear, iMon, iDay, 0, 0)
            mdiMain.GtRunExtChit(0)
        End If
    End Sub

    ' Go to home sequence of data grid.
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim iRow As Long

        ' foMaxRow acts as the row count, and valid row indexes run from 0 to foMaxRow - 1.
        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        ' The old row is unselected before the cursor moves, so only the new row stays
        ' highlighted. Every Goto handler ends with ftGridSeltTitle.
        DataGrid1.UnSelect(iRow)
        iRow = 0
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)

        ftGridSeltTitle()
    End Sub

    ' Go to page up sequence of data grid.
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim iRow As Long

        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(iRow)
        ' A page is 10 rows and the result is held at 0, so row 4 becomes -6 and is then set to 0.
        iRow = iRow - 10
        If iRow < 0 Then iRow = 0
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)

        ftGridSeltTitle()
    End Sub

    ' Go to up sequence of data grid.
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim iRow As Long

        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(iRow)
        iRow = iRow - 1
        If iRow < 0 Then iRow = 0
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)

        ftGridSeltTitle()
    End Sub

    ' Go to down sequence of data grid.
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim iRow As Long

        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(iRow)
        iRow = iRow + 1
        ' The result is held at the last index, so with foMaxRow = 25, row 24 becomes 25 and then
        ' 24.
        If iRow > foMaxRow - 1 Then iRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)

        ftGridSeltTitle()
    End Sub

    ' Go to page down sequence of data grid.
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim iRow As Long

        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(iRow)
        ' With foMaxRow = 25, row 20 becomes 30 and is then held at 24.
        iRow = iRow + 10
        If iRow > foMaxRow - 1 Then iRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)

        ftGridSeltTitle()
    End Sub

    ' Go to end sequence of data grid.
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim iRow As Long

        If foMaxRow = 0 Then Exit Sub
        iRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(iRow)
        ' The last valid index is foMaxRow - 1.
        iRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
        DataGrid1.Select(iRow)

        ftGridSeltTitle()
    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        Call ftPsnHelpRtn()
    End Sub

    ' Sub routine for Help
    Private Sub ftPsnHelpRtn()

        ' Call Psn Help program
        GsPsnHelpStr = ""
        ' This uses the same run-flag guard as the goods-select dialog: if the help form is
        ' already running, the flag is forced to 0 and nothing is copied back.
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If
        If GiPsnHelpFlg = 1 Then

            ' The chosen number is written into the text box first, because ftDisplayPsnName reads
            ' it from there.
            ChtPsnNoTxt.Text = GcPsnHelpNos
            ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    ' Display Psn name by Psn no
    Private Sub ftDisplayPsnName()
        ' The text is converted by GoStrToInteger6 and mapped to a key by GcPSnoToPSkey. A key of
        ' 0 means no match, and then the number, key and both text boxes are cleared.
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)
        If fcSetPsnKey = 0 Then
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        Else
            ' On a match, the text box is rewritten in the form GsCstr gives, and the name is read
            ' from GsCdeName after the lookup.
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = GsCdeName
        End If
    End Sub
End Class
