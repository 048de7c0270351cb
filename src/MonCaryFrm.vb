' Carries one month's per-key balances forward into the next month across six tables: GdsMast,
' PsnMast, TrsMast, CarMast, BnkMast and ExtMast, each chosen by its own checkbox. The user enters
' a source year and month, and every change re-derives the target month as the month after it. The
' work button then runs the selected carry routines in a fixed order. Each routine groups the
' source month's rows by key and sums the Day=0 columns and the later columns into one closing
' figure. It deletes the target month's Day=0 rows once, when the first group arrives, then passes
' each figure through shared class fields to a per-key routine that updates or inserts the
' target's Day=0 row.
Option Explicit On

Imports System.Data.SqlServerCe

Public Class MonCaryFrm
    ''' <summary>
    ''' Set to 0 by each text box's GotFocus and to 1 by its first KeyDown, so only the first
    ''' keystroke after entering a box can clear the old text.
    ''' </summary>
    Private fiSw As Integer
    '-----------------------------------
    Private fiFrYear As Integer
    Private fiFrMon As Integer
    ''' <summary>
    ''' The target month. It is always derived from the source month by ftComputeNextDate and is
    ''' never typed in. Every delete, select, update and insert on the target side filters by these
    ''' two fields.
    ''' </summary>
    Private fiToYear As Integer
    Private fiToMon As Integer
    ''' <summary>
    ''' The EmsIO value of the current ExtMast group, passed from ftEmsCarryRtn to ftExtCarryRtn.
    ''' </summary>
    Private fiCht As Integer
    ''' <summary>
    ''' Keys of the group being carried, passed from an aggregate routine to its per-key routine.
    ''' fcPKey holds PmsPsnKey, CmsPsnKey or BmsBankKey, depending on the routine. fcTKey holds
    ''' TmsTrsKey or EmsTrsKey. Each aggregate routine sets the keys its per-key routine reads
    ''' before calling it.
    ''' </summary>
    Private fcGKey As Decimal
    Private fcPKey As Decimal
    Private fcTKey As Decimal
    ''' <summary>
    ''' Closing quantities computed per group by the goods, CarMast, BnkMast and ExtMast aggregate
    ''' routines. The matching per-key routine reads them as the figures to carry.
    ''' </summary>
    Private fcYSu As Decimal
    Private fcYSu2 As Decimal
    ''' <summary>
    ''' Price and amount inputs for ftGdsCarryRtn. ftGmsCarryRtn resets both to 0 for every group,
    ''' so the goods carry always starts from a zero amount.
    ''' </summary>
    Private fcYDanga As Decimal
    Private fcYGum As Decimal
    ''' <summary>
    ''' Closing Miji and Misu totals for PsnMast and TrsMast groups, read by ftPsnCarryRtn and
    ''' ftTrsCarryRtn.
    ''' </summary>
    Private fcYMiji As Decimal
    Private fcYMisu As Decimal

    ''' <summary>
    ''' Clears the source and target months to 0 and shows them, so the user must enter a month
    ''' before any work can run. GiRunMonCary stays 1 while this form is open, and the Closed
    ''' handler sets it back to 0.
    ''' </summary>
    Private Sub MonCaryFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        GiRunMonCary = 1

        fiFrYear = 0
        fiFrMon = 0
        fiToYear = 0
        fiToMon = 0

        Call ftDisplayDateRtn()

    End Sub

    ''' <summary>
    ''' Clears the open-form flag set in Load.
    ''' </summary>
    Private Sub MonCaryFrm_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        GiRunMonCary = 0
    End Sub

    ''' <summary>
    ''' Runs the selected carries. Only the source month is checked here, because the target month
    ''' is always derived from it. A 0 year or month sends focus to the year box and nothing runs.
    ''' </summary>
    Private Sub GdsWorkCmd_Click(sender As Object, e As EventArgs) Handles GdsWorkCmd.Click
        If fiFrYear = 0 Or fiFrMon = 0 Then
            FrYearTxt.Focus()
            Exit Sub
        End If
        '------------------------------------------
        GdsWorkCmd.Enabled = False
        ' The button and the whole form stay disabled until all selected carries finish.
        ' GtDoEvents between steps lets the status labels repaint during the long loops.
        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        ' All six status labels are blanked first, so a label that stays empty after the run shows
        ' its checkbox was not selected.
        GmsBigoLbl.Text = ""
        PmsBigoLbl.Text = ""
        TmsBigoLbl.Text = ""
        CmsBigoLbl.Text = ""
        BmsBigoLbl.Text = ""
        EmsBigoLbl.Text = ""

        '-------------------------------------------
        If GmsSelChk.Checked = True Then
            Call ftGmsCarryRtn()
        End If
        '-------------------------------------------
        If PmsSelChk.Checked = True Then
            Call ftPsmCarryRtn()
        End If
        '-------------------------------------------
        If TmsSelChk.Checked = True Then
            Call ftTmsCarryRtn()
        End If
        '-------------------------------------------
        If CmsSelChk.Checked = True Then
            Call ftCmsCarryRtn()
        End If
        '-------------------------------------------
        If BmsSelChk.Checked = True Then
            Call ftBmsCarryRtn()
        End If
        '-------------------------------------------
        If EmsSelChk.Checked = True Then
            Call ftEmsCarryRtn()
        End If

        '----------------------------
        Call GtMouseWait(0)
        Me.Enabled = True

        GdsWorkCmd.Enabled = True

    End Sub

    ''' <summary>
    ''' Closing the form fires the Closed handler, which clears GiRunMonCary.
    ''' </summary>
    Private Sub GdsExitCmd_Click(sender As Object, e As EventArgs) Handles GdsExitCmd.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Writes both the source and target months into their text boxes. It is called only from Load,
    ''' when all four values are 0.
    ''' </summary>
    Private Sub ftDisplayDateRtn()

        FrYearTxt.Text = GsCstr(fiFrYear, 1)
        FrMonTxt.Text = GsCstr(fiFrMon, 1)

        '-------------------------------------
        Call ftDisplayToDateRtn()
    End Sub

    ''' <summary>
    ''' Refreshes the target month boxes. It is called after every source change, so the displayed
    ''' target always matches fiToYear and fiToMon.
    ''' </summary>
    Private Sub ftDisplayToDateRtn()

        ToYearTxt.Text = GsCstr(fiToYear, 1)
        ToMonTxt.Text = GsCstr(fiToMon, 1)

    End Sub

    ''' <summary>
    ''' Target month = source month plus one, with December rolling into January of the next year.
    ''' For example, 2023/12 gives 2024/1 and 2024/5 gives 2024/6. It also runs when a source part
    ''' is 0: year 0 with month 0 gives year 0, month 1, but the work button blocks that case.
    ''' </summary>
    Private Sub ftComputeNextDate()
        fiToYear = fiFrYear
        fiToMon = fiFrMon

        fiToMon = fiToMon + 1
        If fiToMon > 12 Then
            fiToYear = fiToYear + 1
            fiToMon = 1
        End If

    End Sub

    ''' <summary>
    ''' Opens the on-screen keyboard, seeded with the current year text. KeyBoardFrm is shown
    ''' modally only when GiRunKeyBoard is 0. Otherwise GiKeyBoardFlg is forced to 0, so the entry
    ''' counts as not accepted.
    ''' </summary>
    Private Sub FrYearCmd_Click(sender As Object, e As EventArgs) Handles FrYearCmd.Click
        GsKeyBoardStr = Trim(FrYearTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0

        End If

        ' A flag of 1 means the entry was accepted. The returned string, trimmed through
        ' GsGetStringTrim with 30, replaces the text and is parsed at once, so the target month
        ' updates before focus moves on to the month box.
        If GiKeyBoardFlg = 1 Then
            FrYearTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)

            Call ftDisplayFrYear()

            FrMonTxt.Focus()
        Else
            FrYearTxt.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Entering the box re-arms the first-keystroke clear and highlights the box. LostFocus
    ''' restores the white background.
    ''' </summary>
    Private Sub FrYearTxt_GotFocus(sender As Object, e As EventArgs) Handles FrYearTxt.GotFocus
        fiSw = 0
        Me.FrYearTxt.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Key handling for the year box. If the first key after focus is a digit, period, plus or
    ''' minus key, from either the main row or the numeric pad, the box is emptied so typing
    ''' replaces the old value. Any first key sets fiSw to 1, so later keys append.
    ''' </summary>
    Private Sub FrYearTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles FrYearTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                FrYearTxt.Text = ""
            End If
            fiSw = 1
        End If


        ' Escape jumps to the exit button. Enter and Down move to the month box, and Up keeps
        ' focus here because this is the first field.
        If e.KeyCode = Keys.Escape Then
            GdsExitCmd.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            FrYearTxt.Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            FrMonTxt.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            FrMonTxt.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Leaving the box commits the typed text. The parsed source year and the derived target
    ''' therefore follow whatever was typed, even without Enter.
    ''' </summary>
    Private Sub FrYearTxt_LostFocus(sender As Object, e As EventArgs) Handles FrYearTxt.LostFocus
        Me.FrYearTxt.BackColor = Color.White

        Call ftDisplayFrYear()

    End Sub

    ''' <summary>
    ''' Parses the year text with GiStrToInteger4 and stores 0 for any result outside 1..9999; the
    ''' work button treats 0 as missing. The box is then rewritten from the stored value, and the
    ''' target month is recomputed and shown. Example: typing 2024 while month 12 is stored gives
    ''' target 2025/1.
    ''' </summary>
    Private Sub ftDisplayFrYear()

        fiFrYear = GiStrToInteger4(FrYearTxt.Text)
        If fiFrYear < 1 Or fiFrYear > 9999 Then
            fiFrYear = 0
        End If

        FrYearTxt.Text = GsCstr(fiFrYear, 1)

        '--------------------------------
        Call ftComputeNextDate()

        '--------------------------------
        Call ftDisplayToDateRtn()

    End Sub

    ''' <summary>
    ''' The same keyboard flow as the year button, but for the month. On accept, focus moves
    ''' straight to the work button.
    ''' </summary>
    Private Sub FrMonCmd_Click(sender As Object, e As EventArgs) Handles FrMonCmd.Click
        GsKeyBoardStr = Trim(FrMonTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0

        End If

        ' The accepted text is parsed before focus leaves, so the work button sees the new
        ' fiFrMon.
        If GiKeyBoardFlg = 1 Then
            FrMonTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayFrMon()

            GdsWorkCmd.Focus()
        Else
            FrMonTxt.Focus()

        End If

    End Sub

    Private Sub FrMonTxt_GotFocus(sender As Object, e As EventArgs) Handles FrMonTxt.GotFocus
        fiSw = 0
        Me.FrMonTxt.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Uses the same first-keystroke clearing as the year box. Up goes back to the year box, and
    ''' Enter and Down go to the work button.
    ''' </summary>
    Private Sub FrMonTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles FrMonTxt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                FrMonTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            GdsExitCmd.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            FrYearTxt.Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            GdsWorkCmd.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            GdsWorkCmd.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Commits the month when the box loses focus, as the year box does.
    ''' </summary>
    Private Sub FrMonTxt_LostFocus(sender As Object, e As EventArgs) Handles FrMonTxt.LostFocus
        Me.FrMonTxt.BackColor = Color.White

        Call ftDisplayFrMon()

    End Sub

    ''' <summary>
    ''' Parses the month with GiStrToInteger2 and keeps only 1..12, storing 0 otherwise. For
    ''' example, 13 becomes 0, so a later click on the work button refocuses the year box. The
    ''' target month is then recomputed from the current year and month.
    ''' </summary>
    Private Sub ftDisplayFrMon()

        fiFrMon = GiStrToInteger2(FrMonTxt.Text)
        If fiFrMon < 1 Or fiFrMon > 12 Then
            fiFrMon = 0
        End If

        FrMonTxt.Text = GsCstr(fiFrMon, 1)

        '--------------------------------
        Call ftComputeNextDate()

        '--------------------------------
        Call ftDisplayToDateRtn()

    End Sub

    ''' <summary>
    ''' GdsMast carry, producing one row per GmsGdsKey above 0 in the source month. TYSu and TYSu2
    ''' sum only Day=0 rows, TMiSu and TMiSu2 sum only Day&gt;0 rows, and TMcSu and TMcSu2 sum all
    ''' rows of the month.
    ''' </summary>
    Private Sub ftGmsCarryRtn()
        GmsBigoLbl.Text = "* 작업 가능여부 확인중 *"
        Call GtDoEvents()

        GAdoCmd.CommandText = " Select  GmsGdsKey, " &
                                    "         Sum(Case When GmsDay=0 Then GmsMiSu Else 0 End) As TYSu, " &
                                    "         Sum(Case When GmsDay=0 Then GmsMiSu2 Else 0 End) As TYSu2, " &
                                    "         Sum(Case When GmsDay>0 Then GmsMiSu Else 0 End) As TMiSu, " &
                                    "         Sum(Case When GmsDay>0 Then GmsMiSu2 Else 0 End) As TMiSu2, " &
                                    "         Sum(GmsMcSu) As TMcSu, " &
                                    "         Sum(GmsMcSu2) As TMcSu2 " &
                                    " from    GdsMast " &
                                    " Where   GmsGdsKey>0 " &
                                    "   And   GmsYear=" & fiFrYear &
                                    "    And   GmsMon=" & fiFrMon &
                                    "  Group By GmsGdsKey " &
                                    " Order By GmsGdsKey "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        GmsBigoLbl.Text = "* 작업중임 *"
        Call GtDoEvents()

        ' Target rows are deleted only when the first group arrives. A source month with no rows
        ' therefore leaves the target month untouched and ends with the cancel status.
        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            ' This clears every Day=0 row of the target month in GdsMast, not only the keys
            ' present in the source, so the carry replaces the target's Day=0 rows as a whole.
            If MyCount = 1 Then
                Call ftGmsDeleteRtn()
            End If

            GmsBigoLbl.Text = "* 진행 " & MyCount & " !"
            Call GtDoEvents()

            ' GcGetNullValue reads the named column of the current row. Its result feeds both the
            ' key and the figures.
            fcGKey = GcGetNullValue(MyRecordSet, "GmsGdsKey")

            ' Closing quantity = Day=0 MiSu sum + Day>0 MiSu sum - McSu sum. Example: Day=0 MiSu
            ' 10, later MiSu 4 and McSu 3 give 11. The same formula on the second-unit columns
            ' gives fcYSu2.
            fcYSu = GcGetNullValue(MyRecordSet, "TYSu") +
                    GcGetNullValue(MyRecordSet, "TMiSu") -
                    GcGetNullValue(MyRecordSet, "TMcSu")
            fcYSu2 = GcGetNullValue(MyRecordSet, "TYSu2") +
                    GcGetNullValue(MyRecordSet, "TMiSu2") -
                    GcGetNullValue(MyRecordSet, "TMcSu2")

            ' Price and amount are not taken from the source for goods. These zeros mean
            ' ftGdsCarryRtn starts every key from a zero amount.
            fcYDanga = 0
            fcYGum = 0

            Call ftGdsCarryRtn()

        Loop
        MyRecordSet.Close()

        ' MyCount counts the groups read, so 0 means the source month had nothing to carry and no
        ' delete happened.
        If MyCount = 0 Then
            GmsBigoLbl.Text = "* 작업취소 !"
            Call GtDoEvents()
        Else
            GmsBigoLbl.Text = "* 작업종료 !"
            Call GtDoEvents()
        End If

    End Sub

    ''' <summary>
    ''' PsnMast carry, grouped by PmsPsnKey above 0. Only the opening columns PmsMiMiji and
    ''' PmsMcMisu are limited to Day=0 rows. PmsMeip, PmsMiDc, PmsMiJikup, PmsMech, PmsMcDc and
    ''' PmsMcSugum are summed over every day of the month.
    ''' </summary>
    Private Sub ftPsmCarryRtn()
        PmsBigoLbl.Text = "* 작업 가능여부 확인중 *"
        Call GtDoEvents()

        '---------------------------------------
        GAdoCmd.CommandText = " Select  PmsPsnKey, " &
                                    "         Sum(Case When PmsDay=0 Then PmsMiMiji Else 0 End) As TYMiji, " &
                                    "         Sum(PmsMeip) As TMeip, " &
                                    "         Sum(PmsMiDc) As TMiDc, " &
                                    "         Sum(PmsMiJikup) As TMiJikup, " &
                                    "         Sum(Case When PmsDay=0 Then PmsMcMisu Else 0 End) As TYMisu, " &
                                    "         Sum(PmsMech) As TMech, " &
                                    "         Sum(PmsMcDc) As TMcDc, " &
                                    "         Sum(PmsMcSugum) As TMcSugum " &
                                    " from    PsnMast " &
                                    " Where   PmsPsnKey>0 " &
                                    "   And   PmsYear=" & fiFrYear &
                                    "    And   PmsMon=" & fiFrMon &
                                    "  Group By PmsPsnKey " &
                                    " Order By PmsPsnKey "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        PmsBigoLbl.Text = "* 작업중임 *"
        Call GtDoEvents()

        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            ' PsnMast Day=0 rows of the target month are cleared once, before the first key is
            ' carried.
            If MyCount = 1 Then
                Call ftPmsDeleteRtn()
            End If

            PmsBigoLbl.Text = "* 진행 " & MyCount & " !"
            Call GtDoEvents()

            fcPKey = GcGetNullValue(MyRecordSet, "PmsPsnKey")

            ' fcYMiji = opening Miji + Meip - MiDc - MiJikup, for example 100 + 50 - 5 - 20 = 125.
            ' fcYMisu has the same shape: opening Misu + Mech - McDc - McSugum.
            fcYMiji = GcGetNullValue(MyRecordSet, "TYMiji") +
                    GcGetNullValue(MyRecordSet, "TMeip") -
                    GcGetNullValue(MyRecordSet, "TMiDc") -
                    GcGetNullValue(MyRecordSet, "TMiJikup")
            fcYMisu = GcGetNullValue(MyRecordSet, "TYMisu") +
                    GcGetNullValue(MyRecordSet, "TMech") -
                    GcGetNullValue(MyRecordSet, "TMcDc") -
                    GcGetNullValue(MyRecordSet, "TMcSugum")

            ' fcPKey holds the PmsPsnKey at this point, and ftPsnCarryRtn filters by it.
            Call ftPsnCarryRtn()

        Loop
        MyRecordSet.Close()

        If MyCount = 0 Then
            PmsBigoLbl.Text = "* 작업취소 !"
            Call GtDoEvents()
        Else
            PmsBigoLbl.Text = "* 작업종료 !"
            Call GtDoEvents()
        End If

    End Sub

    ''' <summary>
    ''' TrsMast carry, using the same query shape and formulas as the PsnMast carry, applied to
    ''' TmsTrsKey groups above 0.
    ''' </summary>
    Private Sub ftTmsCarryRtn()
        TmsBigoLbl.Text = "* 작업 가능여부 확인중 *"
        Call GtDoEvents()

        '---------------------------------------
        GAdoCmd.CommandText = " Select  TmsTrsKey, " &
                                    "         Sum(Case When TmsDay=0 Then TmsMiMiji Else 0 End) As TYMiji, " &
                                    "         Sum(TmsMeip) As TMeip, " &
                                    "         Sum(TmsMiDc) As TMiDc, " &
                                    "         Sum(TmsMiJikup) As TMiJikup, " &
                                    "         Sum(Case When TmsDay=0 Then TmsMcMisu Else 0 End) As TYMisu, " &
                                    "         Sum(TmsMech) As TMech, " &
                                    "         Sum(TmsMcDc) As TMcDc, " &
                                    "         Sum(TmsMcSugum) As TMcSugum " &
                                    " from    TrsMast " &
                                    " Where   TmsTrsKey>0 " &
                                    "   And   TmsYear=" & fiFrYear &
                                    "    And   TmsMon=" & fiFrMon &
                                    "  Group By TmsTrsKey " &
                                    " Order By TmsTrsKey "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        TmsBigoLbl.Text = "* 작업중임 *"
        Call GtDoEvents()

        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            If MyCount = 1 Then
                Call ftTmsDeleteRtn()
            End If

            TmsBigoLbl.Text = "* 진행 " & MyCount & " !"
            Call GtDoEvents()

            fcTKey = GcGetNullValue(MyRecordSet, "TmsTrsKey")

            ' Results go into the shared fcYMiji and fcYMisu, which ftTrsCarryRtn reads together
            ' with fcTKey.
            fcYMiji = GcGetNullValue(MyRecordSet, "TYMiJi") +
                    GcGetNullValue(MyRecordSet, "TMeip") -
                    GcGetNullValue(MyRecordSet, "TMiDc") -
                    GcGetNullValue(MyRecordSet, "TMiJikup")
            fcYMisu = GcGetNullValue(MyRecordSet, "TYMiSu") +
                    GcGetNullValue(MyRecordSet, "TMech") -
                    GcGetNullValue(MyRecordSet, "TMcDc") -
                    GcGetNullValue(MyRecordSet, "TMcSugum")

            Call ftTrsCarryRtn()

        Loop
        MyRecordSet.Close()

        If MyCount = 0 Then
            TmsBigoLbl.Text = "* 작업취소 !"
            Call GtDoEvents()
        Else
            TmsBigoLbl.Text = "* 작업종료 !"
            Call GtDoEvents()
        End If

    End Sub

    ''' <summary>
    ''' CarMast carry per CmsPsnKey and CmsGdsKey pair, with both keys above 0. Besides the MiSu and
    ''' McSu sums, it also totals SaSu and HaSu over the whole month.
    ''' </summary>
    Private Sub ftCmsCarryRtn()
        CmsBigoLbl.Text = "* 작업 가능여부 확인중 *"
        Call GtDoEvents()

        '---------------------------------------
        GAdoCmd.CommandText = " Select  CmsPsnKey, CmsGdsKey, " &
                                    "         Sum(Case When CmsDay=0 Then CmsMiSu Else 0 End) As TYSu, " &
                                    "         Sum(Case When CmsDay=0 Then CmsMiSu2 Else 0 End) As TYSu2, " &
                                    "         Sum(Case When CmsDay>0 Then CmsMiSu Else 0 End) As TMiSu, " &
                                    "         Sum(Case When CmsDay>0 Then CmsMiSu2 Else 0 End) As TMiSu2, " &
                                    "         Sum(CmsMcSu) As TMcSu, " &
                                    "         Sum(CmsMcSu2) As TMcSu2, " &
                                    "         Sum(CmsSaSu) As TSaSu, " &
                                    "         Sum(CmsSaSu2) As TSaSu2, " &
                                    "         Sum(CmsHaSu) As THaSu, " &
                                    "         Sum(CmsHaSu2) As THaSu2 " &
                                    " from    CarMast " &
                                    " Where   CmsPsnKey>0 " &
                                    "   And   CmsGdsKey>0 " &
                                    "   And   CmsYear=" & fiFrYear &
                                    "    And   CmsMon=" & fiFrMon &
                                    "  Group By CmsPsnKey, CmsGdsKey " &
                                    " Order By CmsPsnKey, CmsGdsKey "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        CmsBigoLbl.Text = "* 작업중임 *"
        Call GtDoEvents()

        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            If MyCount = 1 Then
                Call ftCmsDeleteRtn()
            End If

            CmsBigoLbl.Text = "* 진행 " & MyCount & " !"
            Call GtDoEvents()

            ' fcPKey takes CmsPsnKey here, replacing the value set by the PsnMast carry.
            fcPKey = GcGetNullValue(MyRecordSet, "CmsPsnKey")
            fcGKey = GcGetNullValue(MyRecordSet, "CmsGdsKey")

            ' Closing = Day=0 MiSu + later MiSu - McSu + SaSu - HaSu, for example 10 + 4 - 3 + 2 -
            ' 1 = 12. SaSu is added and HaSu subtracted here, while the BnkMast formula does the
            ' opposite.
            fcYSu = GcGetNullValue(MyRecordSet, "TYSu") +
                    GcGetNullValue(MyRecordSet, "TMiSu") -
                    GcGetNullValue(MyRecordSet, "TMcSu") +
                    GcGetNullValue(MyRecordSet, "TSaSu") -
                    GcGetNullValue(MyRecordSet, "THaSu")
            fcYSu2 = GcGetNullValue(MyRecordSet, "TYSu2") +
                    GcGetNullValue(MyRecordSet, "TMiSu2") -
                    GcGetNullValue(MyRecordSet, "TMcSu2") +
                    GcGetNullValue(MyRecordSet, "TSaSu2") -
                    GcGetNullValue(MyRecordSet, "THaSu2")

            Call ftCarCarryRtn()

        Loop
        MyRecordSet.Close()

        If MyCount = 0 Then
            CmsBigoLbl.Text = "* 작업취소 !"
            Call GtDoEvents()
        Else
            CmsBigoLbl.Text = "* 작업종료 !"
            Call GtDoEvents()
        End If

    End Sub

    ''' <summary>
    ''' BnkMast carry per BmsBankKey and BmsGdsKey pair, with both keys above 0. Only the MiSu pair
    ''' is split by day. Every other column, along with its second-unit twin, is summed over the
    ''' whole month.
    ''' </summary>
    Private Sub ftBmsCarryRtn()
        BmsBigoLbl.Text = "* 작업 가능여부 확인중 *"
        Call GtDoEvents()

        '---------------------------------------
        GAdoCmd.CommandText = " Select  BmsBankKey, BmsGdsKey, " &
                                    "         Sum(Case When BmsDay=0 Then BmsMiSu Else 0 End) As TYSu, " &
                                    "         Sum(Case When BmsDay=0 Then BmsMiSu2 Else 0 End) As TYSu2, " &
                                    "         Sum(Case When BmsDay>0 Then BmsMiSu Else 0 End) As TMiSu, " &
                                    "         Sum(Case When BmsDay>0 Then BmsMiSu2 Else 0 End) As TMiSu2, " &
                                    "         Sum(BmsMcSu) As TMcSu, " &
                                    "         Sum(BmsMcSu2) As TMcSu2, " &
                                    "         Sum(BmsBiSu) As TBiSu, " &
                                    "         Sum(BmsBiSu2) As TBiSu2, " &
                                    "         Sum(BmsBoSu) As TBoSu, " &
                                    "         Sum(BmsBoSu2) As TBoSu2, " &
                                    "         Sum(BmsSaSu) As TSaSu, " &
                                    "         Sum(BmsSaSu2) As TSaSu2, " &
                                    "         Sum(BmsHaSu) As THaSu, " &
                                    "         Sum(BmsHaSu2) As THaSu2, " &
                                    "         Sum(BmsMsbSu) As TmsbSu, " &
                                    "         Sum(BmsMsbSu2) As TmsbSu2, " &
                                    "         Sum(BmsMswSu) As TmswSu, " &
                                    "         Sum(BmsMswSu2) As TmswSu2, " &
                                    "         Sum(BmsMcbSu) As TMcbSu, " &
                                    "         Sum(BmsMcbSu2) As TMcbSu2, " &
                                    "         Sum(BmsMcwSu) As TMcwSu, " &
                                    "         Sum(BmsMcwSu2) As TMcwSu2, " &
                                    "         Sum(BmsCibSu) As TCibSu, " &
                                    "         Sum(BmsCibSu2) As TCibSu2, " &
                                    "         Sum(BmsCiwSu) As TCiwSu, " &
                                    "         Sum(BmsCiwSu2) As TCiwSu2, " &
                                    "         Sum(BmsDybSu) As TDybSu, " &
                                    "         Sum(BmsDybSu2) As TDybSu2, " &
                                    "         Sum(BmsDywSu) As TDywSu, " &
                                    "         Sum(BmsDywSu2) As TDywSu2, " &
                                    "         Sum(BmsBpbSu) As TBpbSu, " &
                                    "         Sum(BmsBpbSu2) As TBpbSu2, " &
                                    "         Sum(BmsBpwSu) As TBpwSu, " &
                                    "         Sum(BmsBpwSu2) As TBpwSu2, " &
                                    "         Sum(BmsPsbSu) As TPsbSu, " &
                                    "         Sum(BmsPsbSu2) As TPsbSu2, " &
                                    "         Sum(BmsPswSu) As TPswSu, " &
                                    "         Sum(BmsPswSu2) As TPswSu2, " &
                                    "         Sum(BmsSsbSu) As TSsbSu, " &
                                    "         Sum(BmsSsbSu2) As TSsbSu2, " &
                                    "         Sum(BmsSswSu) As TSswSu, " &
                                    "          Sum(BmsSswSu2) As TSswSu2 " &
                                    " from    BnkMast " &
                                    " Where   BmsBankKey>0 " &
                                    "   And   BmsGdsKey>0 " &
                                    "   And   BmsYear=" & fiFrYear &
                                    "    And   BmsMon=" & fiFrMon &
                                    "  Group By BmsBankKey, BmsGdsKey " &
                                    " Order By BmsBankKey, BmsGdsKey "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        BmsBigoLbl.Text = "* 작업중임 *"
        Call GtDoEvents()

        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            If MyCount = 1 Then
                Call ftBmsDeleteRtn()
            End If

            BmsBigoLbl.Text = "* 진행 " & MyCount & " !"
            Call GtDoEvents()

            ' fcPKey holds the BmsBankKey, so ftBnkCarryRtn filters BnkMast by bank key and goods
            ' key.
            fcPKey = GcGetNullValue(MyRecordSet, "BmsBankKey")
            fcGKey = GcGetNullValue(MyRecordSet, "BmsGdsKey")

            ' Starts from opening MiSu + later MiSu - McSu. Bi, Ha, msb, Mcw, Cib, Dyw, Bpw, Psw
            ' and Ssw are then added, and Bo, Sa, msw, Mcb, Ciw, Dyb, Bpb, Psb and Ssb are
            ' subtracted. Example with only YSu 10, BiSu 3 and BoSu 1 nonzero: 10 + 3 - 1 = 12.
            fcYSu = GcGetNullValue(MyRecordSet, "TYSu") +
                    GcGetNullValue(MyRecordSet, "TMiSu") -
                    GcGetNullValue(MyRecordSet, "TMcSu") +
                    GcGetNullValue(MyRecordSet, "TBiSu") -
                    GcGetNullValue(MyRecordSet, "TBoSu") -
                    GcGetNullValue(MyRecordSet, "TSaSu") +
                    GcGetNullValue(MyRecordSet, "THaSu") +
                    GcGetNullValue(MyRecordSet, "TmsbSu") -
                    GcGetNullValue(MyRecordSet, "TmswSu") -
                    GcGetNullValue(MyRecordSet, "TMcbSu") +
                    GcGetNullValue(MyRecordSet, "TMcwSu") +
                    GcGetNullValue(MyRecordSet, "TCibSu") -
                    GcGetNullValue(MyRecordSet, "TCiwSu") -
                    GcGetNullValue(MyRecordSet, "TDybSu") +
                    GcGetNullValue(MyRecordSet, "TDywSu") -
                    GcGetNullValue(MyRecordSet, "TBpbSu") +
                    GcGetNullValue(MyRecordSet, "TBpwSu") -
                    GcGetNullValue(MyRecordSet, "TPsbSu") +
                    GcGetNullValue(MyRecordSet, "TPswSu") -
                    GcGetNullValue(MyRecordSet, "TSsbSu") +
                    GcGetNullValue(MyRecordSet, "TSswSu")
            ' Repeats the same signs on the second-unit columns, so fcYSu2 moves in step with
            ' fcYSu.
            fcYSu2 = GcGetNullValue(MyRecordSet, "TYSu2") +
                    GcGetNullValue(MyRecordSet, "TMiSu2") -
                    GcGetNullValue(MyRecordSet, "TMcSu2") +
                    GcGetNullValue(MyRecordSet, "TBiSu2") -
                    GcGetNullValue(MyRecordSet, "TBoSu2") -
                    GcGetNullValue(MyRecordSet, "TSaSu2") +
                    GcGetNullValue(MyRecordSet, "THaSu2") +
                    GcGetNullValue(MyRecordSet, "TmsbSu2") -
                    GcGetNullValue(MyRecordSet, "TmswSu2") -
                    GcGetNullValue(MyRecordSet, "TMcbSu2") +
                    GcGetNullValue(MyRecordSet, "TMcwSu2") +
                    GcGetNullValue(MyRecordSet, "TCibSu2") -
                    GcGetNullValue(MyRecordSet, "TCiwSu2") -
                    GcGetNullValue(MyRecordSet, "TDybSu2") +
                    GcGetNullValue(MyRecordSet, "TDywSu2") -
                    GcGetNullValue(MyRecordSet, "TBpbSu2") +
                    GcGetNullValue(MyRecordSet, "TBpwSu2") -
                    GcGetNullValue(MyRecordSet, "TPsbSu2") +
                    GcGetNullValue(MyRecordSet, "TPswSu2") -
                    GcGetNullValue(MyRecordSet, "TSsbSu2") +
                    GcGetNullValue(MyRecordSet, "TSswSu2")

            Call ftBnkCarryRtn()

        Loop
        MyRecordSet.Close()

        If MyCount = 0 Then
            BmsBigoLbl.Text = "* 작업취소 !"
            Call GtDoEvents()
        Else
            BmsBigoLbl.Text = "* 작업종료 !"
            Call GtDoEvents()
        End If

    End Sub

    ''' <summary>
    ''' ExtMast carry per EmsIO, EmsTrsKey and EmsGdsKey triple. Only EmsGdsKey must be above 0, so
    ''' groups with any EmsIO or EmsTrsKey value are carried. BaSu is split into opening and later
    ''' sums, and WaSu is summed over the month.
    ''' </summary>
    Private Sub ftEmsCarryRtn()
        EmsBigoLbl.Text = "* 작업 가능여부 확인중 *"
        Call GtDoEvents()

        '---------------------------------------
        GAdoCmd.CommandText = " Select  EmsIO, EmsTrsKey, EmsGdsKey, " &
                                    "         Sum(Case When EmsDay=0 Then EmsBaSu Else 0 End) As TYSu, " &
                                    "         Sum(Case When EmsDay=0 Then EmsBaSu2 Else 0 End) As TYSu2, " &
                                    "         Sum(Case When EmsDay>0 Then EmsBaSu Else 0 End) As TBaSu, " &
                                    "         Sum(Case When EmsDay>0 Then EmsBaSu2 Else 0 End) As TBaSu2, " &
                                    "         Sum(EmsWaSu) As TWaSu, " &
                                    "         Sum(EmsWaSu2) As TWaSu2 " &
                                    " from    ExtMast " &
                                    " Where   EmsGdsKey>0 " &
                                    "   And   EmsYear=" & fiFrYear &
                                    "    And   EmsMon=" & fiFrMon &
                                    "  Group By EmsIO, EmsTrsKey, EmsGdsKey " &
                                    " Order By EmsIO, EmsTrsKey, EmsGdsKey "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        EmsBigoLbl.Text = "* 작업중임 *"
        Call GtDoEvents()

        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            If MyCount = 1 Then
                Call ftEmsDeleteRtn()
            End If

            EmsBigoLbl.Text = "* 진행 " & MyCount & " !"
            Call GtDoEvents()

            ' fiCht, fcTKey and fcGKey together identify the target row in ftExtCarryRtn.
            fiCht = GcGetNullValue(MyRecordSet, "EmsIO")
            fcTKey = GcGetNullValue(MyRecordSet, "EmsTrsKey")
            fcGKey = GcGetNullValue(MyRecordSet, "EmsGdsKey")

            ' Closing = opening BaSu + later BaSu - WaSu, for example 8 + 5 - 2 = 11. The
            ' second-unit columns give fcYSu2 the same way.
            fcYSu = GcGetNullValue(MyRecordSet, "TYSu") +
                    GcGetNullValue(MyRecordSet, "TBaSu") -
                    GcGetNullValue(MyRecordSet, "TWaSu")
            fcYSu2 = GcGetNullValue(MyRecordSet, "TYSu2") +
                    GcGetNullValue(MyRecordSet, "TBaSu2") -
                    GcGetNullValue(MyRecordSet, "TWaSu2")

            Call ftExtCarryRtn()

        Loop
        MyRecordSet.Close()

        If MyCount = 0 Then
            EmsBigoLbl.Text = "* 작업취소 !"
            Call GtDoEvents()
        Else
            EmsBigoLbl.Text = "* 작업종료 !"
            Call GtDoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Removes every Day=0 row of the target month from GdsMast. Each delete routine below does the
    ''' same for its own table, and each one runs at most once per carry, just before the first
    ''' group is written.
    ''' </summary>
    Private Sub ftGmsDeleteRtn()
        GAdoCmd.CommandText = " Delete From GdsMast Where GmsYear=" & fiToYear &
            " And GmsMon=" & fiToMon &
            " And GmsDay=0 "

        Dim MyCount As Long
        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

    Private Sub ftPmsDeleteRtn()
        GAdoCmd.CommandText = " Delete From PsnMast Where PmsYear=" & fiToYear &
            " And PmsMon=" & fiToMon &
            " And PmsDay=0 "

        Dim MyCount As Long
        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

    Private Sub ftTmsDeleteRtn()
        GAdoCmd.CommandText = " Delete From TrsMast Where TmsYear=" & fiToYear &
            " And TmsMon=" & fiToMon &
            " And TmsDay=0 "

        Dim MyCount As Long
        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

    Private Sub ftCmsDeleteRtn()
        GAdoCmd.CommandText = " Delete From CarMast Where CmsYear=" & fiToYear &
            " And CmsMon=" & fiToMon &
            " And CmsDay=0 "

        Dim MyCount As Long
        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

    Private Sub ftBmsDeleteRtn()
        GAdoCmd.CommandText = " Delete From BnkMast Where BmsYear=" & fiToYear &
            " And BmsMon=" & fiToMon &
            " And BmsDay=0 "

        Dim MyCount As Long
        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' ExtMast target rows are cleared for every EmsIO, EmsTrsKey and EmsGdsKey combination alike.
    ''' </summary>
    Private Sub ftEmsDeleteRtn()
        GAdoCmd.CommandText = " Delete From ExtMast Where EmsYear=" & fiToYear &
            " And EmsMon=" & fiToMon &
            " And EmsDay=0 "

        Dim MyCount As Long
        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Writes one goods group's closing figures as the target month's Day=0 row for fcGKey. Any
    ''' existing Day=0 rows for the key are read first, and their MiSu, MiSu2 and MiHab are
    ''' subtracted from the carried figures. The remainder is what still needs to be added.
    ''' </summary>
    Private Sub ftGdsCarryRtn()

        Dim fcSu As Decimal
        Dim fcSu2 As Decimal
        Dim fcDanga As Decimal
        Dim fcGum As Decimal

        Dim fcMiSu As Decimal
        Dim fcMiSu2 As Decimal
        Dim fcMiDanga As Decimal
        Dim fcMiHab As Decimal

        fcMiSu = fcYSu
        fcMiSu2 = fcYSu2
        ' With fcYDanga and fcYGum set to 0 by the caller, fcMiDanga and fcMiHab start at 0.
        fcMiDanga = fcYDanga
        fcMiHab = fcYGum

        GAdoCmd.CommandText = " Select * from GdsMast Where GmsGdsKey=" & fcGKey &
            " And GmsYear=" & fiToYear &
            " And GmsMon=" & fiToMon &
            " And GmsDay=0 "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            fcSu = GcGetNullValue(MyRecordSet, "GmsMiSu")
            fcSu2 = GcGetNullValue(MyRecordSet, "GmsMiSu2")
            fcDanga = GcGetNullValue(MyRecordSet, "GmsMiDanga")
            fcGum = GcGetNullValue(MyRecordSet, "GmsMiHab")

            ' Example: a carried quantity of 11 and an existing row holding 4 leave a remainder of
            ' 7.
            fcMiSu = fcMiSu - fcSu
            fcMiSu2 = fcMiSu2 - fcSu2
            fcMiHab = fcMiHab - fcGum
            fcMiDanga = GcDiv(fcMiHab, fcMiSu, 2)

        Loop

        MyRecordSet.Close()
        '------------------------------------
        If MyCount <> 0 Then
            fcSu = fcSu + fcMiSu
            fcSu2 = fcSu2 + fcMiSu2

            fcGum = fcGum + fcMiHab
            ' The unit price is recomputed through GcDiv from the new amount and quantity, with 2
            ' as the last argument.
            fcDanga = GcDiv(fcGum, fcSu, 2)

            GAdoCmd.CommandText = " Update GdsMast Set GmsMiSu=" & fcSu &
                ", GmsMiSu2=" & fcSu2 &
                ", GmsMiDanga=" & fcDanga &
                ", GmsMiHab=" & fcGum &
                " Where GmsGdsKey=" & fcGKey &
                " And GmsYear=" & fiToYear &
                " And GmsMon=" & fiToMon &
                " And GmsDay=0 "

        Else

            ' When no row exists, the carried figures become the new row's values directly.
            fcSu = fcMiSu
            fcSu2 = fcMiSu2
            fcGum = fcMiHab
            fcDanga = GcDiv(fcGum, fcSu, 2)

            ' No row is written when the quantities and amount are all 0. Because the goods amount
            ' starts at 0, this skips keys whose two quantities are both 0.
            If fcSu = 0 And fcSu2 = 0 And fcGum = 0 Then
                Exit Sub
            End If

            ' GmsDay is 0, and GmsDate comes from GsDate8 with the target year and month and zeros
            ' for the rest.
            GAdoCmd.CommandText = " Insert into GdsMast(GmsYear, GmsMon, GmsDay, GmsDate, GmsGdsKey, GmsMiSu, GmsMiSu2, GmsMiDanga, GmsMiHab) " &
                                            " Values(" & fiToYear &
                                            ", " & fiToMon &
                                            ", " & 0 &
                                            ", '" & GsDate8(fiToYear, fiToMon, 0, 0, 0) &
                                            "', " & fcGKey &
                                            ", " & fcSu &
                                            ", " & fcSu2 &
                                            ", " & fcDanga &
                                            ", " & fcGum &
                                            ") "

        End If

        ' The shared command runs whichever update or insert text was set above; the early Exit
        ' Sub skips it.
        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' PsnMast version of the same update-or-insert pattern. It carries PmsMiMiJi and PmsMcMiSu for
    ''' fcPKey, and inserts a row only when at least one of the two is nonzero.
    ''' </summary>
    Private Sub ftPsnCarryRtn()

        Dim fcMiji As Decimal
        Dim fcMisu As Decimal
        Dim fcRestMiji As Decimal
        Dim fcRestMisu As Decimal

        fcRestMiji = fcYMiji
        fcRestMisu = fcYMisu

        GAdoCmd.CommandText = " Select * from PsnMast Where PmsPsnKey=" & fcPKey &
            " And PmsYear=" & fiToYear &
            " And PmsMon=" & fiToMon &
            " And PmsDay=0 "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            fcMiji = GcGetNullValue(MyRecordSet, "PmsMiMiJi")
            fcMisu = GcGetNullValue(MyRecordSet, "PmsMcMiSu")

            fcRestMiji = fcRestMiji - fcMiji
            fcRestMisu = fcRestMisu - fcMisu

        Loop
        MyRecordSet.Close()
        '------------------------------------
        If MyCount <> 0 Then
            ' With one existing row, this writes back exactly the carried values: stored 30 and
            ' carried 125 give a remainder of 95, and 30 + 95 = 125.
            fcMiji = fcMiji + fcRestMiji
            fcMisu = fcMisu + fcRestMisu

            GAdoCmd.CommandText = " Update PsnMast Set PmsMiMiJi=" & fcMiji &
                ", PmsMcMiSu=" & fcMisu &
                " Where PmsPsnKey=" & fcPKey &
                " And PmsYear=" & fiToYear &
                " And PmsMon=" & fiToMon &
                " And PmsDay=0 "

        Else

            fcMiji = fcRestMiji
            fcMisu = fcRestMisu

            ' A person key whose two carried totals are both 0 gets no target row.
            If fcMiji = 0 And fcMisu = 0 Then
                Exit Sub
            End If

            GAdoCmd.CommandText = " Insert into PsnMast(PmsYear, PmsMon, PmsDay, PmsDate, PmsPsnKey, PmsMiMiJi, PmsMcMiSu) " &
                                            " Values(" & fiToYear &
                                            ", " & fiToMon &
                                            ", " & 0 &
                                            ", '" & GsDate8(fiToYear, fiToMon, 0, 0, 0) &
                                            "', " & fcPKey &
                                            ", " & fcMiji &
                                            ", " & fcMisu &
                                            ") "

        End If

        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' TrsMast counterpart of ftPsnCarryRtn, keyed by fcTKey and writing TmsMiMiJi and TmsMcMiSu.
    ''' </summary>
    Private Sub ftTrsCarryRtn()

        Dim fcMiji As Decimal
        Dim fcMisu As Decimal
        Dim fcRestMiji As Decimal
        Dim fcRestMisu As Decimal

        fcRestMiji = fcYMiji
        fcRestMisu = fcYMisu

        GAdoCmd.CommandText = " Select * from TrsMast Where TmsTrsKey=" & fcTKey &
            " And TmsYear=" & fiToYear &
            " And TmsMon=" & fiToMon &
            " And TmsDay=0 "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            fcMiji = GcGetNullValue(MyRecordSet, "TmsMiMiJi")
            fcMisu = GcGetNullValue(MyRecordSet, "TmsMcMiSu")

            fcRestMiji = fcRestMiji - fcMiji
            fcRestMisu = fcRestMisu - fcMisu

        Loop
        MyRecordSet.Close()
        '------------------------------------
        If MyCount <> 0 Then
            fcMiji = fcMiji + fcRestMiji
            fcMisu = fcMisu + fcRestMisu

            GAdoCmd.CommandText = " Update TrsMast Set TmsMiMiJi=" & fcMiji &
                ", TmsMcMiSu=" & fcMisu &
                " Where TmsTrsKey=" & fcTKey &
                " And TmsYear=" & fiToYear &
                " And TmsMon=" & fiToMon &
                " And TmsDay=0 "

        Else

            fcMiji = fcRestMiji
            fcMisu = fcRestMisu

            If fcMiji = 0 And fcMisu = 0 Then
                Exit Sub
            End If

            GAdoCmd.CommandText = " Insert into TrsMast(TmsYear, TmsMon, TmsDay, TmsDate, TmsTrsKey, TmsMiMiJi, TmsMcMiSu) " &
                                            " Values(" & fiToYear &
                                            ", " & fiToMon &
                                            ", " & 0 &
                                            ", '" & GsDate8(fiToYear, fiToMon, 0, 0, 0) &
                                            "', " & fcTKey &
                                            ", " & fcMiji &
                                            ", " & fcMisu &
                                            ") "

        End If

        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' CarMast update-or-insert for one CmsPsnKey and CmsGdsKey pair, carrying CmsMiSu and
    ''' CmsMiSu2.
    ''' </summary>
    Private Sub ftCarCarryRtn()

        Dim fcSu As Decimal
        Dim fcSu2 As Decimal
        Dim fcRestSu As Decimal
        Dim fcRestSu2 As Decimal

        fcRestSu = fcYSu
        fcRestSu2 = fcYSu2

        GAdoCmd.CommandText = " Select * from CarMast Where CmsPsnKey=" & fcPKey &
                " And CmsGdsKey=" & fcGKey &
                " And CmsYear=" & fiToYear &
                " And CmsMon=" & fiToMon &
                " And CmsDay=0 "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            fcSu = GcGetNullValue(MyRecordSet, "CmsMiSu")
            fcSu2 = GcGetNullValue(MyRecordSet, "CmsMiSu2")

            fcRestSu = fcRestSu - fcSu
            fcRestSu2 = fcRestSu2 - fcSu2

        Loop
        MyRecordSet.Close()
        '------------------------------------
        If MyCount <> 0 Then
            ' With one existing row, stored plus remainder equals the carried figure, so CmsMiSu
            ' ends up as fcYSu.
            fcSu = fcSu + fcRestSu
            fcSu2 = fcSu2 + fcRestSu2

            GAdoCmd.CommandText = " Update CarMast Set CmsMiSu=" & fcSu &
                ", CmsMiSu2=" & fcSu2 &
                " Where CmsPsnKey=" & fcPKey &
                " And CmsGdsKey=" & fcGKey &
                " And CmsYear=" & fiToYear &
                " And CmsMon=" & fiToMon &
                " And CmsDay=0 "

        Else

            fcSu = fcRestSu
            fcSu2 = fcRestSu2

            ' When both quantities are 0, nothing is written for this pair.
            If fcSu = 0 And fcSu2 = 0 Then
                Exit Sub
            End If

            GAdoCmd.CommandText = " Insert into CarMast(CmsYear, CmsMon, CmsDay, CmsDate, CmsPsnKey, CmsGdsKey, CmsMiSu, CmsMiSu2) " &
                                            " Values(" & fiToYear &
                                            ", " & fiToMon &
                                            ", " & 0 &
                                            ", '" & GsDate8(fiToYear, fiToMon, 0, 0, 0) &
                                            "', " & fcPKey &
                                            ", " & fcGKey &
                                            ", " & fcSu &
                                            ", " & fcSu2 &
                                            ") "

        End If

        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' BnkMast counterpart, keyed by bank key fcPKey and goods key fcGKey and carrying BmsMiSu and
    ''' BmsMiSu2.
    ''' </summary>
    Private Sub ftBnkCarryRtn()

        Dim fcSu As Decimal
        Dim fcSu2 As Decimal
        Dim fcRestSu As Decimal
        Dim fcRestSu2 As Decimal

        fcRestSu = fcYSu
        fcRestSu2 = fcYSu2

        GAdoCmd.CommandText = " Select * from BnkMast Where BmsBankKey=" & fcPKey &
                " And BmsGdsKey=" & fcGKey &
                " And BmsYear=" & fiToYear &
                " And BmsMon=" & fiToMon &
                " And BmsDay=0 "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            fcSu = GcGetNullValue(MyRecordSet, "BmsMiSu")
            fcSu2 = GcGetNullValue(MyRecordSet, "BmsMiSu2")

            fcRestSu = fcRestSu - fcSu
            fcRestSu2 = fcRestSu2 - fcSu2

        Loop
        MyRecordSet.Close()
        '------------------------------------
        If MyCount <> 0 Then
            fcSu = fcSu + fcRestSu
            fcSu2 = fcSu2 + fcRestSu2

            GAdoCmd.CommandText = " Update BnkMast Set BmsMiSu=" & fcSu &
                ", BmsMiSu2=" & fcSu2 &
                " Where BmsBankKey=" & fcPKey &
                " And BmsGdsKey=" & fcGKey &
                " And BmsYear=" & fiToYear &
                " And BmsMon=" & fiToMon &
                " And BmsDay=0 "

        Else

            fcSu = fcRestSu
            fcSu2 = fcRestSu2

            ' A bank and goods pair with both quantities 0 is skipped rather than inserted as a
            ' zero row.
            If fcSu = 0 And fcSu2 = 0 Then
                Exit Sub
            End If

            GAdoCmd.CommandText = " Insert into BnkMast(BmsYear, BmsMon, BmsDay, BmsDate, BmsBankKey, BmsGdsKey, BmsMiSu, BmsMiSu2) " &
                                            " Values(" & fiToYear &
                                            ", " & fiToMon &
                                            ", " & 0 &
                                            ", '" & GsDate8(fiToYear, fiToMon, 0, 0, 0) &
                                            "', " & fcPKey &
                                            ", " & fcGKey &
                                            ", " & fcSu &
                                            ", " & fcSu2 &
                                            ") "

        End If

        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' ExtMast counterpart. The target row is matched on EmsIO, EmsTrsKey and EmsGdsKey together.
    ''' The carried figures land in EmsBaSu and EmsBaSu2, the same columns whose Day=0 sums form the
    ''' opening of the next carry.
    ''' </summary>
    Private Sub ftExtCarryRtn()

        Dim fcSu As Decimal
        Dim fcSu2 As Decimal
        Dim fcRestSu As Decimal
        Dim fcRestSu2 As Decimal

        fcRestSu = fcYSu
        fcRestSu2 = fcYSu2

        GAdoCmd.CommandText = " Select * from ExtMast Where EmsIO=" & fiCht &
                " And EmsTrsKey=" & fcTKey &
                " And EmsGdsKey=" & fcGKey &
                " And EmsYear=" & fiToYear &
                " And EmsMon=" & fiToMon &
                " And EmsDay=0 "

        Dim MyRecordSet As SqlCeDataReader
        Dim MyCount As Long

        MyRecordSet = GAdoCmd.ExecuteReader
        MyCount = 0

        Do While MyRecordSet.Read
            MyCount = MyCount + 1

            fcSu = GcGetNullValue(MyRecordSet, "EmsBaSu")
            fcSu2 = GcGetNullValue(MyRecordSet, "EmsBaSu2")

            fcRestSu = fcRestSu - fcSu
            fcRestSu2 = fcRestSu2 - fcSu2

        Loop
        MyRecordSet.Close()
        '------------------------------------
        If MyCount <> 0 Then
            ' With one existing row, stored plus remainder equals the carried value, for example 6
            ' + (11 - 6) = 11.
            fcSu = fcSu + fcRestSu
            fcSu2 = fcSu2 + fcRestSu2

            GAdoCmd.CommandText = " Update ExtMast Set EmsBaSu=" & fcSu &
                ", EmsBaSu2=" & fcSu2 &
                " Where EmsIO=" & fiCht &
                " And EmsTrsKey=" & fcTKey &
                " And EmsGdsKey=" & fcGKey &
                " And EmsYear=" & fiToYear &
                " And EmsMon=" & fiToMon &
                " And EmsDay=0 "

        Else

            fcSu = fcRestSu
            fcSu2 = fcRestSu2

            ' A triple whose two quantities are both 0 gets no row.
            If fcSu = 0 And fcSu2 = 0 Then
                Exit Sub
            End If

            GAdoCmd.CommandText = " Insert into ExtMast(EmsYear, EmsMon, EmsDay, EmsDate, EmsIO, EmsTrsKey, EmsGdsKey, EmsBaSu, EmsBaSu2) " &
                                            " Values(" & fiToYear &
                                            ", " & fiToMon &
                                            ", " & 0 &
                                            ", '" & GsDate8(fiToYear, fiToMon, 0, 0, 0) &
                                            "', " & fiCht &
                                            ", " & fcTKey &
                                            ", " & fcGKey &
                                            ", " & fcSu &
                                            ", " & fcSu2 &
                                            ") "

        End If

        MyCount = GAdoCmd.ExecuteNonQuery()

    End Sub

End Class
