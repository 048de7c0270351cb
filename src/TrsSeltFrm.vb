' Collects list-filter criteria (a number range, a person number or a "no person" flag, a
' free-text seek, a name pattern and an in/out option) and, on confirmation, turns them into a
' chain of " And (...)" SQL predicates on alias A, stored in GsTrsSeltString. The trimmed raw
' values go into shared globals too. GiTrsSeltFlg is cleared on load and set to 1 only by the
' Enter button, so a cancelled form leaves it at 0. Each box can be filled through the on-screen
' keyboard dialog, which exchanges text through GsKeyBoardStr and GiKeyBoardFlg. Focus moves
' between the boxes by Enter and the arrow keys.
Option Explicit On

Imports System.Data.SqlClient

Public Class TrsSeltFrm

    ''' <summary>
    ''' First-key switch shared by the three numeric boxes. GotFocus sets it to 0 and the first
    ''' KeyDown sets it to 1, so only the first key typed after focusing can clear the old text.
    ''' </summary>
    Dim fiSw As Integer
    Private Sub TrsSeltFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)
        Me.Left = 0 : Me.Top = 80
        ' Clearing the confirm flag here means closing through the exit button or the window
        ' leaves GiTrsSeltFlg at 0, and only ChtEnterCmd_Click sets it to 1.
        GiRunTrsSelt = 0
        GiTrsSeltFlg = 0
        '--------------------------------------------------------------------------------
        SetStNoTxt.Text = "" : SetEdNoTxt.Text = ""
        SetPsnNoTxt.Text = "" : SetPsnNameTxt.Text = ""
        SetPsnNotChk.Checked = False
        SetSeekTxt.Text = ""
        SetTrsNameTxt.Text = ""
        ' Option 0 is the default. ChtEnterCmd_Click adds an in/out clause only for options 1 and
        ' 2, so option 0 applies no in/out filter.
        SetTrsIO0Opt.Checked = True

    End Sub
    Private Sub TrsSeltFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim tsSql0 As String
        Dim tsSeek As String : Dim tsTrsName As String
        ' The flag is set before any clause is built. All inputs are read from the controls at
        ' this moment, not from earlier events.
        GiTrsSeltFlg = 1
        ' Val gives 0 for an empty or non-numeric box, and 0 disables the bound below. For
        ' example, a start of 100 with an empty end yields only " And (A.TcdNo>=100) ".
        GoTrsSeltStNo = Val(SetStNoTxt.Text)
        GoTrsSeltEdNo = Val(SetEdNoTxt.Text)
        GoTrsSeltPsnNo = Val(SetPsnNoTxt.Text)
        ' A person number that maps to key 0, or an empty box, adds no person clause.
        GcTrsSeltPsnKey = GcPSnoToPSkey(GoTrsSeltPsnNo)
        If (SetPsnNotChk.Checked = True) Then
            GiTrsSeltPsnNot = 1
        Else
            GiTrsSeltPsnNot = 0
        End If
        GsTrsSeltSeek = Trim$(SetSeekTxt.Text)
        GsTrsSeltTrsName = Trim$(SetTrsNameTxt.Text)
        ' The option index is shifted against the stored value: option 1 filters TcdIO=0 and
        ' option 2 filters TcdIO=1. If neither is checked, the index stays 0 and no clause is
        ' added.
        GiTrsSeltIO = 0
        If (SetTrsIO1Opt.Checked = True) Then
            GiTrsSeltIO = 1
        End If
        If (SetTrsIO2Opt.Checked = True) Then
            GiTrsSeltIO = 2
        End If

        ' Single quotes are doubled only in these SQL copies, so O'Neil becomes O''Neil inside the
        ' '%...%' literal. The globals keep the trimmed text as typed. The % and _ characters are
        ' not touched and still act as LIKE wildcards.
        tsSeek = Replace(GsTrsSeltSeek, "'", "''")
        tsTrsName = Replace(GsTrsSeltTrsName, "'", "''")

        ' The fragment starts empty and each active criterion appends " And (...)". The result is
        ' therefore either empty or begins with " And", so it can only follow an existing
        ' condition on a table aliased A.
        tsSql0 = ""
        If (GoTrsSeltStNo <> 0) Then
            tsSql0 = tsSql0 + " And (A.TcdNo>=" + CStr(GoTrsSeltStNo) + ") "
        End If
        If (GoTrsSeltEdNo <> 0) Then
            tsSql0 = tsSql0 + " And (A.TcdNo<=" + CStr(GoTrsSeltEdNo) + ") "
        End If
        If (GcTrsSeltPsnKey <> 0) Then
            tsSql0 = tsSql0 + " And ((A.TcdPsnKey is Not Null) And (A.TcdPsnKey=" + CStr(GcTrsSeltPsnKey) + ")) "
        End If
        If (GiTrsSeltPsnNot = 1) Then
            tsSql0 = tsSql0 + " And ((A.TcdPsnKey Is Null) Or (A.TcdPsnKey=0)) "
        End If
        ' The explicit Is Not Null test sits inside the same group as the Like, so rows with a
        ' null name are excluded whenever a name pattern is given.
        If (GsTrsSeltTrsName <> "") Then
            tsSql0 = tsSql0 + " And ((A.TcdName is Not Null) And (A.TcdName Like '%" + tsTrsName + "%')) "
        End If
        If (GiTrsSeltIO = 1) Then
            tsSql0 = tsSql0 + " And (A.TcdIO=0) "
        End If
        If (GiTrsSeltIO = 2) Then
            tsSql0 = tsSql0 + " And (A.TcdIO=1) "
        End If
        ' All seek comparisons are ORed inside one parenthesised group opened here and closed at
        ' the end. Only one matching column is needed, and the OR cannot escape the surrounding
        ' And chain.
        If (GsTrsSeltSeek <> "") Then
            tsSql0 = tsSql0 + " And ( "
            tsSql0 = tsSql0 + "     (A.TcdName Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdPsn Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdHanja Like '%" + tsSeek + "%') "

            ' These three compare the column with its spaces removed, so a seek typed without
            ' spaces still matches. For example, seek "AB" matches a stored "A B". The seek text
            ' itself keeps any inner spaces.
            tsSql0 = tsSql0 + "  Or (Replace(A.TcdName,' ','') Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (Replace(A.TcdPsn,' ','') Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (Replace(A.TcdHanja,' ','') Like '%" + tsSeek + "%') "

            tsSql0 = tsSql0 + "  Or (A.TcdJumin Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdDepyo Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdHomePage Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdEmail Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdUpjong Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdBirth Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdSaupNo Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdUpte Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdJongmok Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdPost Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdJuso Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdTele1 Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdTele2 Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdMbtele Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdFax Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdHpost Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdHjuso Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdHtele1 Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdHtele2 Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdDamdang Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdDamTele Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdCompNo Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdJangbi Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdBank Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdBankNo Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdBankPsn Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdKyolSel Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdJangryo Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdBigo1 Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + "  Or (A.TcdBigo2 Like '%" + tsSeek + "%') "
            tsSql0 = tsSql0 + " ) "
        End If
        ' The fragment is published only on this path. The exit button leaves the previous
        ' GsTrsSeltString unchanged.
        GsTrsSeltString = tsSql0

        Me.Close()

    End Sub
    ''' <summary>
    ''' Closes without touching GiTrsSeltFlg or GsTrsSeltString, which is how the caller sees a
    ''' cancel.
    ''' </summary>
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Keyboard-dialog pattern shared by every entry button. The box text is handed over in
    ''' GsKeyBoardStr, and the dialog is shown only when GiRunKeyBoard is 0. Otherwise the entry
    ''' counts as cancelled.
    ''' </summary>
    Private Sub SetStNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetStNoCmd.Click
        GsKeyBoardStr = Trim$(SetStNoTxt.Text)
        If (GiRunKeyBoard = 0) Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        ' GiKeyBoardFlg = 1 means the dialog returned accepted text. The value is then normalised
        ' like a typed one and focus advances to the next box. On cancel, focus returns to this
        ' box.
        If (GiKeyBoardFlg = 1) Then
            SetStNoTxt.Text = GsCstr(GoStrToInteger6(GsKeyBoardStr), 1)
            SetEdNoTxt.Focus()
        Else
            SetStNoTxt.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Resetting fiSw arms overwrite-on-entry for this box and highlights it while it has focus.
    ''' </summary>
    Private Sub SetStNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetStNoTxt.GotFocus
        fiSw = 0
        SetStNoTxt.BackColor = Color.Yellow
    End Sub
    Private Sub SetStNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetStNoTxt.KeyDown
        If (fiSw = 0) Then
            ' If the first key is a digit, period, plus or minus, the old text is cleared before
            ' the key's character arrives, so typing replaces the value. Any other first key, such
            ' as an arrow, keeps the text. Either way the switch closes until the next focus.
            If ((e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract)) Then
                SetStNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        If (e.KeyCode = Keys.Escape) Then
            ChtExitCmd.Focus()
        End If
        ' Up on the first box refocuses itself, since no box lies above it.
        If (e.KeyCode = Keys.Up) Then
            SetStNoTxt.Focus()
        End If
        If (e.KeyCode = Keys.Enter) Then
            SetEdNoTxt.Focus()
        End If
        If (e.KeyCode = Keys.Down) Then
            SetPsnNoTxt.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Typed text is normalised on leaving the box, through the same conversion the keyboard path
    ''' uses.
    ''' </summary>
    Private Sub SetStNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetStNoTxt.LostFocus
        SetStNoTxt.BackColor = Color.White
        SetStNoTxt.Text = GsCstr(GoStrToInteger6(SetStNoTxt.Text), 1)
    End Sub

    ''' <summary>
    ''' Same keyboard-dialog pattern as the start number; an accepted value moves focus to the
    ''' person number.
    ''' </summary>
    Private Sub SetEdNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetEdNoCmd.Click
        GsKeyBoardStr = Trim$(SetEdNoTxt.Text)
        If (GiRunKeyBoard = 0) Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If (GiKeyBoardFlg = 1) Then
            SetEdNoTxt.Text = GsCstr(GoStrToInteger6(GsKeyBoardStr), 1)
            SetPsnNoTxt.Focus()
        Else
            SetEdNoTxt.Focus()
        End If
    End Sub
    Private Sub SetEdNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetEdNoTxt.GotFocus
        fiSw = 0
        SetEdNoTxt.BackColor = Color.Yellow
    End Sub
    Private Sub SetEdNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetEdNoTxt.KeyDown
        If (fiSw = 0) Then
            If ((e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract)) Then
                SetEdNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If (e.KeyCode = Keys.Escape) Then
            ChtExitCmd.Focus()
        End If
        If (e.KeyCode = Keys.Up) Then
            SetStNoTxt.Focus()
        End If
        If (e.KeyCode = Keys.Enter) Then
            SetPsnNoTxt.Focus()
        End If
        If (e.KeyCode = Keys.Down) Then
            SetPsnNoTxt.Focus()
        End If
    End Sub
    Private Sub SetEdNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetEdNoTxt.LostFocus
        SetEdNoTxt.BackColor = Color.White
        SetEdNoTxt.Text = GsCstr(GoStrToInteger6(SetEdNoTxt.Text), 1)
    End Sub


    ''' <summary>
    ''' The button and the F1 key in the person box share one routine.
    ''' </summary>
    Private Sub SetPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetPsnHelpCmd.Click
        ftPsnHelpRtn()
    End Sub
    ''' <summary>
    ''' GsPsnHelpStr is cleared before the help dialog opens. When GiPsnHelpFlg is 1, the chosen
    ''' number is taken from GcPsnHelpNos and validated by ftDisplayPsnName.
    ''' </summary>
    Private Sub ftPsnHelpRtn()
        GsPsnHelpStr = ""
        If (GiRunPsnHelp = 0) Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If
        If (GiPsnHelpFlg = 1) Then
            SetPsnNoTxt.Text = GcPsnHelpNos
            ftDisplayPsnName()
            SetPsnNoTxt.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Validates the person box by looking up its key. A nonzero key rewrites the box in normalised
    ''' form and shows GsCdeName, read right after the lookup. Key 0 clears both boxes, so an
    ''' unknown number later adds no person clause.
    ''' </summary>
    Private Sub ftDisplayPsnName()
        Dim tcPsKey As Decimal : Dim tcPsNo As Decimal
        tcPsNo = GoStrToInteger6(SetPsnNoTxt.Text)
        tcPsKey = GcPSnoToPSkey(tcPsNo)
        If (tcPsKey <> 0) Then
            SetPsnNoTxt.Text = GsCstr(tcPsNo, 1)
            SetPsnNameTxt.Text = GsCdeName
        Else
            SetPsnNoTxt.Text = ""
            SetPsnNameTxt.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Keyboard text here goes through GsGetStringTrim rather than the numeric conversion.
    ''' ftDisplayPsnName then normalises it or clears it.
    ''' </summary>
    Private Sub SetPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetPsnNoCmd.Click
        GsKeyBoardStr = Trim$(SetPsnNoTxt.Text)
        If (GiRunKeyBoard = 0) Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If (GiKeyBoardFlg = 1) Then
            SetPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayPsnName()
            SetSeekTxt.Focus()
        Else
            SetPsnNoTxt.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Arms overwrite-on-entry for the person box, as for the number boxes.
    ''' </summary>
    Private Sub SetPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetPsnNoTxt.GotFocus
        fiSw = 0
        SetPsnNoTxt.BackColor = Color.Yellow
    End Sub
    Private Sub SetPsnNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetPsnNoTxt.KeyDown
        If (fiSw = 0) Then
            If ((e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract)) Then
                SetPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If (e.KeyCode = Keys.Escape) Then
            ChtExitCmd.Focus()
        End If
        If (e.KeyCode = Keys.Up) Then
            SetStNoTxt.Focus()
        End If
        If (e.KeyCode = Keys.Enter) Then
            SetSeekTxt.Focus()
        End If
        If (e.KeyCode = Keys.Down) Then
            SetSeekTxt.Focus()
        End If

        ' F1 opens person help directly from the box, the same routine as the help button.
        If (e.KeyCode = Keys.F1) Then
            ftPsnHelpRtn()
        End If
    End Sub
    ''' <summary>
    ''' Every exit from the person box re-runs the lookup, so the name shown always matches the
    ''' number left in the box.
    ''' </summary>
    Private Sub SetPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetPsnNoTxt.LostFocus
        SetPsnNoTxt.BackColor = Color.White
        ftDisplayPsnName()
    End Sub

    ''' <summary>
    ''' Free-text boxes use the same keyboard pattern, but accepted text is passed through
    ''' GsGetStringTrim with 30.
    ''' </summary>
    Private Sub SetSeekCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSeekCmd.Click
        GsKeyBoardStr = Trim$(SetSeekTxt.Text)
        If (GiRunKeyBoard = 0) Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If (GiKeyBoardFlg = 1) Then
            SetSeekTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            SetTrsNameTxt.Focus()
        Else
            SetSeekTxt.Focus()
        End If
    End Sub
    ''' <summary>
    ''' fiSw is not reset for the text boxes, so they have no overwrite-on-entry behaviour and
    ''' typing appends to the existing text.
    ''' </summary>
    Private Sub SetSeekTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.GotFocus
        SetSeekTxt.BackColor = Color.Yellow
    End Sub
    Private Sub SetSeekTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetSeekTxt.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            ChtExitCmd.Focus()
        End If
        If (e.KeyCode = Keys.Up) Then
            SetPsnNoTxt.Focus()
        End If
        If (e.KeyCode = Keys.Enter) Then
            SetTrsNameTxt.Focus()
        End If
        If (e.KeyCode = Keys.Down) Then
            SetTrsNameTxt.Focus()
        End If
    End Sub
    Private Sub SetSeekTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.LostFocus
        SetSeekTxt.BackColor = Color.White
        ' The typed seek text gets the same GsGetStringTrim(…, 30) treatment as keyboard input, so
        ' both entry paths give the same form.
        SetSeekTxt.Text = GsGetStringTrim(SetSeekTxt.Text, 30)
    End Sub

    ''' <summary>
    ''' An accepted name moves focus straight to the Enter button, the last step of the form.
    ''' </summary>
    Private Sub SetTrsNameCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTrsNameCmd.Click
        GsKeyBoardStr = Trim$(SetTrsNameTxt.Text)
        If (GiRunKeyBoard = 0) Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If (GiKeyBoardFlg = 1) Then
            SetTrsNameTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ChtEnterCmd.Focus()
        Else
            SetTrsNameTxt.Focus()
        End If
    End Sub
    Private Sub SetTrsNameTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetTrsNameTxt.GotFocus
        SetTrsNameTxt.BackColor = Color.Yellow
    End Sub
    Private Sub SetTrsNameTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetTrsNameTxt.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            ChtExitCmd.Focus()
        End If
        If (e.KeyCode = Keys.Up) Then
            SetSeekTxt.Focus()
        End If
        ' Enter and Down both move to the confirm button rather than confirming, so the selection
        ' is applied only by clicking it.
        If (e.KeyCode = Keys.Enter) Then
            ChtEnterCmd.Focus()
        End If
        If (e.KeyCode = Keys.Down) Then
            ChtEnterCmd.Focus()
        End If
    End Sub
    Private Sub SetTrsNameTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetTrsNameTxt.LostFocus
        SetTrsNameTxt.BackColor = Color.White
        ' The name is passed through GsGetStringTrim with 30 on exit, matching the keyboard path
        ' before ChtEnterCmd_Click trims it again.
        SetTrsNameTxt.Text = GsGetStringTrim(SetTrsNameTxt.Text, 30)
    End Sub
End Class
