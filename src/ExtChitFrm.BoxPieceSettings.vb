' Keeps three linked quantity fields in step: a box count, a loose-piece count and a total, where
' the total is boxes times the box size fcGcdBoxSu plus pieces. Editing the box or piece text box,
' by typing or through KeyBoardNumFrm, converts the text into fcEcgBox or fcEcgEa and redisplays
' it. The total is recomputed only when the value differs from the backup taken just before.
' ftComputeBoxEaRtn goes the other way and splits the total back into boxes and pieces. The same
' partial class also loads option buttons and code fields from the shared giSet/goSet settings and
' writes the chosen options back through giUpdateEnvironment.
Partial Public Class ExtChitFrm
    Inherits System.Windows.Forms.Form

#Region "그리드 관리"
    ''' <summary>
    ''' Splits the total into boxes and pieces using absolute values, then applies the sign once, so
    ''' both parts share the sign of fcEcgSu. If the box part of 23 with a size of 10 comes out as
    ''' 2, pieces are 23 - 2*10 = 3. For a total of -23 both become negative.
    ''' </summary>
    Private Sub ftComputeBoxEaRtn(Optional ByVal iDispNot As Integer = 0)
        ' A zero box size would make the division undefined, so both parts are reset to zero
        ' instead.
        If fcGcdBoxSu = 0 Then
            fcEcgBox = 0
            fcEcgEa = 0
        Else
            fcEcgBox = gcDiv(gcAbs(fcEcgSu), gcAbs(fcGcdBoxSu), 0)
            fcEcgEa = gcSub(gcAbs(fcEcgSu), gcMul(gcAbs(fcEcgBox), gcAbs(fcGcdBoxSu), 1), 1)
            If fcEcgSu < 0 Then
                fcEcgBox = gcMul(fcEcgBox, -1, 1)
                fcEcgEa = gcMul(fcEcgEa, -1, 1)
            End If
        End If
        ' The display calls pass 0, so redisplaying the split parts never triggers ftComputeSuRtn
        ' and cannot loop back into a total recompute.
        If iDispNot = 0 Then
            Call ftDisplayGdsBox(0)
            Call ftDisplayGdsEa(0)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the total from the parts, e.g. 2 boxes of 10 plus 3 pieces gives 23. With a zero
    ''' box size the total is forced to 0 even when pieces were entered.
    ''' </summary>
    Private Sub ftComputeSuRtn(Optional ByVal iDispNot As Integer = 0)
        If fcGcdBoxSu = 0 Then
            fcEcgSu = 0
        Else
            fcEcgSu = gcAdd(gcMul(fcEcgBox, fcGcdBoxSu, 2), fcEcgEa, 2)
        End If
        If iDispNot = 0 Then Call ftDisplayGdsSu(0)

    End Sub
#End Region
#Region "Box TextBox"
    ''' <summary>
    ''' The trimmed current text is handed to the keypad through gsKeyBoardStr. If giRunKeyBoard is
    ''' already nonzero the keypad is not opened and giKeyBoardFlg is cleared, so the edit is
    ''' treated as cancelled. Only giKeyBoardFlg = 1 counts as an accepted value.
    ''' </summary>
    Private Sub ChtGdsBoxCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsBoxCmd.Click
        gsKeyBoardStr = Trim(ChtGdsBoxTxt.Text)
        If giRunKeyBoard = 0 Then
            giRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            giKeyBoardFlg = 0
        End If
        If giKeyBoardFlg = 1 Then
            ChtGdsBoxTxt.Text = gsGetStringTrim(gsKeyBoardStr, 30)

            ' The backup is taken before overwriting, so ftDisplayGdsBox(1) can tell whether the
            ' value changed before it recomputes the total.
            fcBakEcgBox = fcEcgBox
            fcEcgBox = gcStrToCurrency(ChtGdsBoxTxt.Text)
            Call ftDisplayGdsBox(1)
            ChtGdsEaTxt.Focus()
        Else
            ChtGdsBoxTxt.Focus()
        End If
    End Sub
    ''' <summary>
    ''' fiSw = 0 marks that no key has been pressed since this box got focus. The piece box uses the
    ''' same flag.
    ''' </summary>
    Private Sub ChtGdsBoxTxt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsBoxTxt.GotFocus
        fiSw = 0
        ChtGdsBoxTxt.BackColor = System.Drawing.Color.Yellow
    End Sub
    Private Sub ChtGdsBoxTxt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsBoxTxt.KeyDown
        ' The first digit, sign or decimal key after focus clears the box, so typing replaces the
        ' old value instead of appending to it. Any first key sets fiSw to 1, so later keys edit
        ' normally.
        If fiSw = 0 Then
            If (eventArgs.KeyCode >= System.Windows.Forms.Keys.D0 And eventArgs.KeyCode <= System.Windows.Forms.Keys.D9) Or (eventArgs.KeyCode >= System.Windows.Forms.Keys.NumPad0 And eventArgs.KeyCode <= System.Windows.Forms.Keys.NumPad9) _
                Or eventArgs.KeyCode = System.Windows.Forms.Keys.OemPeriod Or eventArgs.KeyCode = System.Windows.Forms.Keys.Decimal Or (eventArgs.KeyCode = System.Windows.Forms.Keys.Oemplus And eventArgs.Shift) _
                Or eventArgs.KeyCode = System.Windows.Forms.Keys.Add Or eventArgs.KeyCode = System.Windows.Forms.Keys.OemMinus Or eventArgs.KeyCode = System.Windows.Forms.Keys.Subtract Then
                ChtGdsBoxTxt.Text = ""
            End If
            fiSw = 1
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then ChtGdsExitCmd.Focus()
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then ChtGdsSuTxt.Focus()
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Return Then ChtGdsEaTxt.Focus()
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then ChtGdsEnterCmd.Focus()
    End Sub
    ''' <summary>
    ''' Uses the same conversion as the keypad path. When focus leaves after a keypad edit, the
    ''' backup already holds the new value, so the total is recomputed only if the reformatted text
    ''' converts to something different.
    ''' </summary>
    Private Sub ChtGdsBoxTxt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsBoxTxt.LostFocus
        ChtGdsBoxTxt.BackColor = System.Drawing.Color.White
        fcBakEcgBox = fcEcgBox
        fcEcgBox = gcStrToCurrency(ChtGdsBoxTxt.Text)
        Call ftDisplayGdsBox(1)
    End Sub
    ''' <summary>
    ''' iSel = 1 asks for a total recompute when the value changed. ftComputeBoxEaRtn passes 0, so
    ''' it only redisplays.
    ''' </summary>
    Private Sub ftDisplayGdsBox(Optional ByVal iSel As Integer = 0)
        ChtGdsBoxTxt.Text = gsCurToString122int(fcEcgBox, 1)
        If iSel = 1 AndAlso fcEcgBox <> fcBakEcgBox Then Call ftComputeSuRtn(0)
    End Sub
#End Region
#Region "개 TextBox"
    ''' <summary>
    ''' Mirrors the box keypad handler, but an accepted value moves focus on to the total field.
    ''' </summary>
    Private Sub ChtGdsEaCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsEaCmd.Click
        gsKeyBoardStr = Trim(ChtGdsEaTxt.Text)
        If giRunKeyBoard = 0 Then
            giRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            giKeyBoardFlg = 0
        End If
        If giKeyBoardFlg = 1 Then
            ChtGdsEaTxt.Text = gsGetStringTrim(gsKeyBoardStr, 30)

            fcBakEcgEa = fcEcgEa
            fcEcgEa = gcStrToCurrency(ChtGdsEaTxt.Text)
            Call ftDisplayGdsEa(1)
            ChtGdsSuTxt.Focus()
        Else
            ChtGdsEaTxt.Focus()
        End If
    End Sub
    Private Sub ChtGdsEaTxt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsEaTxt.GotFocus
        fiSw = 0
        ChtGdsEaTxt.BackColor = System.Drawing.Color.Yellow
    End Sub
    Private Sub ChtGdsEaTxt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsEaTxt.KeyDown
        If fiSw = 0 Then
            If (eventArgs.KeyCode >= System.Windows.Forms.Keys.D0 And eventArgs.KeyCode <= System.Windows.Forms.Keys.D9) Or (eventArgs.KeyCode >= System.Windows.Forms.Keys.NumPad0 And eventArgs.KeyCode <= System.Windows.Forms.Keys.NumPad9) _
                Or eventArgs.KeyCode = System.Windows.Forms.Keys.OemPeriod Or eventArgs.KeyCode = System.Windows.Forms.Keys.Decimal Or (eventArgs.KeyCode = System.Windows.Forms.Keys.Oemplus And eventArgs.Shift) _
                Or eventArgs.KeyCode = System.Windows.Forms.Keys.Add Or eventArgs.KeyCode = System.Windows.Forms.Keys.OemMinus Or eventArgs.KeyCode = System.Windows.Forms.Keys.Subtract Then
                ChtGdsEaTxt.Text = ""
            End If
            fiSw = 1
        End If
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then ChtGdsExitCmd.Focus()
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then ChtGdsBoxTxt.Focus()
        ' Both Return and Down lead from the piece box to the enter button.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Return Then ChtGdsEnterCmd.Focus()
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then ChtGdsEnterCmd.Focus()
    End Sub
    Private Sub ChtGdsEaTxt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsEaTxt.LostFocus
        ChtGdsEaTxt.BackColor = System.Drawing.Color.White
        fcBakEcgEa = fcEcgEa
        fcEcgEa = gcStrToCurrency(ChtGdsEaTxt.Text)
        Call ftDisplayGdsEa(1)
    End Sub
    ''' <summary>
    ''' Mirrors ftDisplayGdsBox for the piece count.
    ''' </summary>
    Private Sub ftDisplayGdsEa(Optional ByVal iSel As Integer = 0)
        ChtGdsEaTxt.Text = gsCurToString122int(fcEcgEa, 1)
        If iSel = 1 AndAlso fcEcgEa <> fcBakEcgEa Then Call ftComputeSuRtn(0)
    End Sub
#End Region
#Region "SeteExtChitRtn"
    ''' <summary>
    ''' Any stored value outside 2 to 9 falls back to 8, e.g. a stored 0 or 10 selects ChtSetIO8Opt.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        fiExtChitIO = giSetExtChitIO
        If fiExtChitIO < 2 Or fiExtChitIO > 9 Then fiExtChitIO = 8
        If fiExtChitIO = 2 Then ChtSetIO2Opt.Checked = True
        If fiExtChitIO = 3 Then ChtSetIO3Opt.Checked = True
        If fiExtChitIO = 4 Then ChtSetIO4Opt.Checked = True
        If fiExtChitIO = 5 Then ChtSetIO5Opt.Checked = True
        If fiExtChitIO = 6 Then ChtSetIO6Opt.Checked = True
        If fiExtChitIO = 7 Then ChtSetIO7Opt.Checked = True
        If fiExtChitIO = 8 Then ChtSetIO8Opt.Checked = True
        If fiExtChitIO = 9 Then ChtSetIO9Opt.Checked = True

        If giSetExtChitGdsText = 0 Then
            ChtGds0Opt.Checked = True
        Else
            ChtGds1Opt.Checked = True
        End If

        If giSetExtChitChtPrint = 0 Then
            ChtPrt0Opt.Checked = True
        Else
            ChtPrt1Opt.Checked = True
        End If

        ' A nonzero lookup result is treated as a match, and gsCdeName is read right after it as
        ' that code's name. Otherwise both fields are blanked and the form-level number is 0.
        If gcPSnoToPSkey(goSetExtChitPsn) <> 0 Then
            ChtSetPsnNoTxt.Text = CStr(goSetExtChitPsn)
            ChtSetPsnNameTxt.Text = gsCdeName
            foSetPsnNo = goSetExtChitPsn
        Else
            ChtSetPsnNoTxt.Text = ""
            ChtSetPsnNameTxt.Text = ""
            foSetPsnNo = 0
        End If
        ' Same pattern for the bank code, passing 107 to the lookup.
        If gcESnoToESkey(goSetExtChitBank, 107) <> 0 Then
            ChtSetBnkNoTxt.Text = CStr(goSetExtChitBank)
            ChtSetBnkNameTxt.Text = gsCdeName
            foSetBnkNo = goSetExtChitBank
        Else
            ChtSetBnkNoTxt.Text = ""
            ChtSetBnkNameTxt.Text = ""
            foSetBnkNo = 0
        End If
    End Sub
    Private Sub ftWriteSettingRtn()
        ' Starting from 8 keeps the read-side default when no option is checked. If several were
        ' checked, the last matching line would win.
        fiExtChitIO = 8
        If ChtSetIO2Opt.Checked = True Then fiExtChitIO = 2
        If ChtSetIO3Opt.Checked = True Then fiExtChitIO = 3
        If ChtSetIO4Opt.Checked = True Then fiExtChitIO = 4
        If ChtSetIO5Opt.Checked = True Then fiExtChitIO = 5
        If ChtSetIO6Opt.Checked = True Then fiExtChitIO = 6
        If ChtSetIO7Opt.Checked = True Then fiExtChitIO = 7
        If ChtSetIO8Opt.Checked = True Then fiExtChitIO = 8
        If ChtSetIO9Opt.Checked = True Then fiExtChitIO = 9
        giSetExtChitIO = fiExtChitIO
        ' The global is updated before it is persisted under gsUserID, so the rest of the program
        ' sees the new value at once.
        Call giUpdateEnvironment(gsUserID, "ExtChitIO", giSetExtChitIO, 1)

        ' Any state other than the 0 button being checked stores 1, matching how ftReadSettingRtn
        ' maps nonzero values back to the 1 button.
        If ChtGds0Opt.Checked = True Then
            giSetExtChitGdsText = 0
        Else
            giSetExtChitGdsText = 1
        End If
        If ChtPrt0Opt.Checked = True Then
            giSetExtChitChtPrint = 0
        Else
            giSetExtChitChtPrint = 1
        End If

        Call giUpdateEnvironment(gsUserID, "ExtChitGdsText", giSetExtChitGdsText, 1)
        Call giUpdateEnvironment(gsUserID, "ExtChitChtPrint", giSetExtChitChtPrint, 1)
    End Sub
#End Region
End Class
