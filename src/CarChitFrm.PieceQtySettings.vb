' Handles the ChtGdsEaTxt amount field and loads and saves a few user settings for this form. A
' value can be typed or entered through KeyBoardNumFrm. Either way the text is parsed into
' fcEcgEa, the prior value is kept in fcBakEcgEa, and ftDisplayGdsEa reformats the field and runs
' ftComputeSuRtn only when the value changed.
Imports System.Data.SqlClient
Partial Public Class CarChitFrm
    Inherits System.Windows.Forms.Form

    Private Sub ChtGdsEaCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsEaCmd.Click
        ' The keypad is seeded with the field's current trimmed text through the shared
        ' GsKeyBoardStr.
        GsKeyBoardStr = Trim(ChtGdsEaTxt.Text)
        ' The dialog opens only when GiRunKeyBoard is 0; otherwise GiKeyBoardFlg is cleared, so
        ' focus just returns to the field.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtGdsEaTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ' The old value is saved before parsing so ftDisplayGdsEa(1) can tell whether a
            ' recompute is needed.
            fcBakEcgEa = fcEcgEa
            fcEcgEa = GcStrToCurrency(ChtGdsEaTxt.Text)
            Call ftDisplayGdsEa(1)
            ChtGdsSuTxt.Focus()
        Else
            ChtGdsEaTxt.Focus()
        End If
    End Sub

    Private Sub ChtGdsEaTxt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsEaTxt.GotFocus
        ' Resetting fiSw makes the next key press in KeyDown start a fresh entry.
        fiSw = 0
        ChtGdsEaTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub ChtGdsEaTxt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsEaTxt.KeyDown
        If fiSw = 0 Then
            ' Only the first key after focus is checked: a digit, period, plus or minus clears the
            ' old text, while any other first key (e.g. an arrow) leaves it, and fiSw stays 1
            ' until the field gets focus again.
            If (eventArgs.KeyCode >= Keys.D0 And eventArgs.KeyCode <= Keys.D9) Or (eventArgs.KeyCode >= Keys.NumPad0 And eventArgs.KeyCode <= Keys.NumPad9) Or eventArgs.KeyCode = Keys.OemPeriod Or eventArgs.KeyCode = Keys.Decimal Or (eventArgs.KeyCode = Keys.Oemplus And eventArgs.Shift) Or eventArgs.KeyCode = Keys.Add Or eventArgs.KeyCode = Keys.OemMinus Or eventArgs.KeyCode = Keys.Subtract Then ChtGdsEaTxt.Text = ""
            fiSw = 1
        End If
        If eventArgs.KeyCode = Keys.Escape Then ChtGdsExitCmd.Focus()
        If eventArgs.KeyCode = Keys.Up Then ChtGdsBoxTxt.Focus()
        If eventArgs.KeyCode = Keys.Return Then ChtGdsEnterCmd.Focus()
        If eventArgs.KeyCode = Keys.Down Then ChtGdsEnterCmd.Focus()
    End Sub

    Private Sub ChtGdsEaTxt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsEaTxt.LostFocus
        ChtGdsEaTxt.BackColor = System.Drawing.Color.White
        fcBakEcgEa = fcEcgEa
        fcEcgEa = GcStrToCurrency(ChtGdsEaTxt.Text)
        Call ftDisplayGdsEa(1)
    End Sub

    Private Sub ftDisplayGdsEa(Optional ByVal iSel As Integer = 0)
        ' The field is always rewritten from the parsed value, so unparseable text is replaced by
        ' its formatted result.
        ChtGdsEaTxt.Text = GsCurToString122int(fcEcgEa, 1)
        If iSel = 1 Then
            If fcEcgEa <> fcBakEcgEa Then
                Call ftComputeSuRtn(0)
            End If
        End If
    End Sub

    Private Sub ftReadSettingRtn()
        If GiSetCarChitGdsText = 0 Then ChtGds0Opt.Checked = True Else ChtGds1Opt.Checked = True
        If GiSetCarChitChtPrint = 0 Then ChtPrt0Opt.Checked = True Else ChtPrt1Opt.Checked = True

        ' A nonzero result counts as found, and GsCdeName is read right after the lookup as the
        ' name; a zero result blanks both fields and the stored number.
        If GcPSnoToPSkey(GoSetCarChitPsn) <> 0 Then
            ChtSetPsnNoTxt.Text = CStr(GoSetCarChitPsn)
            ChtSetPsnNameTxt.Text = GsCdeName
            foSetPsnNo = GoSetCarChitPsn
        Else
            ChtSetPsnNoTxt.Text = "" : ChtSetPsnNameTxt.Text = ""
            foSetPsnNo = 0
        End If
        If GcESnoToESkey(GoSetCarChitBank, 107) <> 0 Then
            ChtSetBnkNoTxt.Text = CStr(GoSetCarChitBank)
            ChtSetBnkNameTxt.Text = GsCdeName
            foSetBnkNo = GoSetCarChitBank
        Else
            ChtSetBnkNoTxt.Text = "" : ChtSetBnkNameTxt.Text = ""
            foSetBnkNo = 0
        End If
    End Sub

    Private Sub ftWriteSettingRtn()
        If ChtGds0Opt.Checked Then GiSetCarChitGdsText = 0 Else GiSetCarChitGdsText = 1
        If ChtPrt0Opt.Checked Then GiSetCarChitChtPrint = 0 Else GiSetCarChitChtPrint = 1

        ' Only the two option choices are saved, under the current GsUserID; the person and bank
        ' numbers are not written here.
        Call GiUpdateEnvironment(GsUserID, "CarChitGdsText", GiSetCarChitGdsText, 1)
        Call GiUpdateEnvironment(GsUserID, "CarChitChtPrint", GiSetCarChitChtPrint, 1)
    End Sub

End Class
