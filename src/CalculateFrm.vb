''' <summary>
''' Pop-up calculator with two input modes, chosen by which text box last had focus. The expression
''' box is filtered and then evaluated by running it as a SELECT through the shared database
''' command. The adding-machine tape is rebuilt from scratch on every keypad press and totalled
''' strictly left to right. The keypad handlers send each key to the expression text or to
''' ftEditTextBoxRtn according to fiSwitch, and both modes end by writing the answer into
''' CalResultTxt. Enter copies that answer into GsCalculateStr and GcCalculateVal with
''' GiCalculateFlg set to 1 before closing, while Exit closes with the flag at 0; the Auto-format
''' check box is loaded from the user's environment setting on Load and saved on close.
''' </summary>
Public Class CalculateFrm

    ''' <summary>
    ''' 0 sends keypad presses to the expression box CalStringTxt and 1 sends them to the tape
    ''' CalTextTxt. It is set only by those boxes' GotFocus handlers, so clicking a keypad button
    ''' keeps the mode of the box last focused.
    ''' </summary>
    Dim fiSwitch As Integer             '계산방법

    Private Sub CalculateFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)

        Me.Left = 0
        Me.Top = 15

        fiSwitch = 0

        ' Clears the shared result globals, so a form closed without Enter leaves the flag and the
        ' value at 0.
        GiRunCalculate = 0
        GiCalculateFlg = 0
        GcCalculateVal = 0

        CalStringTxt.Text = ""
        CalResultTxt.Text = ""
        CalTextTxt.Text = ""
        CalResult2Txt.Text = ""

        ftReadSettingRtn()
    End Sub
#Region " ftReadSettingRtn "
    Private Sub ftReadSettingRtn()
        Dim viAutoCalc As Integer
        ' Any stored value other than 0 checks the Auto-format box.
        viAutoCalc = GiGetEnvironment(GsUserID, "CalculateAuto", 1)
        If viAutoCalc = 0 Then
            CalAutoChk.Checked = False
        Else
            CalAutoChk.Checked = True
        End If
    End Sub
#End Region
#Region " ftWriteSettingRtn "
    Private Sub ftWriteSettingRtn()
        Dim viAutoCalc As Integer
        If CalAutoChk.Checked = False Then
            viAutoCalc = 0
        Else
            viAutoCalc = 1
        End If
        GiUpdateEnvironment(GsUserID, "CalculateAuto", viAutoCalc, 1)
    End Sub
#End Region

    Private Sub CalculateFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Runs on every close, whether by Enter, Exit or the window itself, so the check box state
        ' is always saved.
        ftWriteSettingRtn()
    End Sub

    Private Sub CalculateFrm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Focusing the expression box fires its GotFocus handler, so each activation puts the form
        ' back in expression mode.
        CalStringTxt.Focus()
    End Sub

    Private Sub CalEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalEnterCmd.Click
        ' Flag 1 marks GsCalculateStr and GcCalculateVal as an accepted result; both come from
        ' CalResultTxt, which either mode fills.
        GiCalculateFlg = 1
        GsCalculateStr = Trim(CalResultTxt.Text)
        GcCalculateVal = GcStrToCurrency(CalResultTxt.Text)
        Me.Close()
    End Sub

    Private Sub CalExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalExitCmd.Click
        GiCalculateFlg = 0
        Me.Close()
    End Sub

    Private Sub CalStringTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CalStringTxt.GotFocus
        fiSwitch = 0
    End Sub

    Private Sub CalTextTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CalTextTxt.GotFocus
        fiSwitch = 1
    End Sub

    Private Sub KeyEqualCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyEqualCmd.Click
        ' Uses the mode of the last focused box; in tape mode this only rebuilds the tape with no
        ' new key.
        ftComputeResultRtn(fiSwitch)
    End Sub

    Private Sub CalStringTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CalStringTxt.KeyDown
        ' Key code 13 is Enter; it always evaluates the expression box, whatever fiSwitch holds.
        If e.KeyCode = 13 Then
            ftComputeResultRtn(0)
        End If
    End Sub

    ' 계산결과
    '-----------------------------------------------------------------------------------------------
    Private Sub ftComputeResultRtn(ByVal iiSwitch As Integer)

        ' Mode 0 evaluates the expression box; any other value rebuilds the tape.
        If iiSwitch = 0 Then
            ftComputeResultString()
        Else
            ftComputeResultText()
        End If
    End Sub

    ' 단순계산
    '-----------------------------------------------------------------------------------------------
    Private Sub ftComputeResultString()
        Dim rs As SqlServerCe.SqlCeDataReader
        Dim viCount As Long
        Dim vsData As String

        vsData = ""

        ' Any failure, such as typed 1+ turning into the invalid SQL 1.+, jumps to L0 and shows
        ' whatever vsData holds, which is empty unless a row was already read.
        On Error GoTo L0

        ' The database does the arithmetic: for example, typed 12/5 becomes " Select 12./5. As
        ' sResult ".
        Dim SQL As String = " Select  " & fsIntToDecimal(Trim(GsGetString(CalStringTxt.Text, 0))) & " As sResult "

        GAdoCmd.CommandText = SQL

        rs = GAdoCmd.ExecuteReader()
        viCount = 0
        While (rs.Read())
            viCount = viCount + 1
            ' A bare SELECT gives one row; the .00 is removed so whole-number results show without
            ' decimals.
            vsData = Replace(GsCurToString122(GcGetNullValue(rs, "sResult"), 0), ".00", "")
        End While

        rs.Close()

L0:
        CalResultTxt.Text = vsData

    End Sub

    ' 실시간 으로 게산된 값이 표시.
    '-----------------------------------------------------------------------------------------------
    Private Sub ftComputeResultText()

        ftEditTextBoxRtn("")

    End Sub


    ' 숫자, 소수점, 연산자, 괄호만 남기고 정수에는 소수점 추가
    '-----------------------------------------------------------------------------------------------
    Private Function fsIntToDecimal(ByVal sStr As String) As String
        ' Scans the text once, keeping digits, the point, + - * / and parentheses and dropping
        ' everything else. vi01 records that the current number has a digit and vi02 that it has a
        ' point; when an operator or parenthesis ends a number that has digits but no point, a
        ' point is inserted first. Traces: 12/5 gives 12./5., 3.5+2 gives 3.5+2., and 2x3 gives
        ' 23. because x is dropped. Every integer literal thus becomes a decimal literal, so the
        ' query does not divide as integers.
        Dim sChr, sPreChr As String
        Dim viLen2, viIdx, vi01, vi02 As Integer
        Dim viLen As Long
        Dim vsTmp As String

        vsTmp = ""

        viLen = GoLen(sStr)

        If viLen <> 0 Then
            vi01 = 0
            vi02 = 0
            For viLen2 = 1 To GoLen(sStr)
                sChr = GsMid(sStr, viLen2, 1)

                If (sChr >= "0" And sChr <= "9") Or sChr = "." Or sChr = "+" Or sChr = "-" Or sChr = "*" Or sChr = "/" Or sChr = "(" Or sChr = ")" Then

                    If sChr >= "0" And sChr <= "9" Then vi01 = 1
                    If sChr = "." Then vi02 = 1

                    If sChr = "+" Or sChr = "-" Or sChr = "*" Or sChr = "/" Or sChr = "(" Or sChr = ")" Then
                        If vi01 = 1 And vi02 = 0 Then vsTmp = vsTmp & "."

                        vi01 = 0
                        vi02 = 0

                    End If
                    vsTmp = vsTmp & sChr
                End If
            Next
            ' A number at the very end gets its point here, since no operator follows it.
            If vi01 = 1 And vi02 = 0 Then vsTmp = vsTmp & "."

        End If
        fsIntToDecimal = vsTmp

    End Function

    ' 실시간 으로 게산된 값이 표시.
    '-----------------------------------------------------------------------------------------------
    Private Sub ftEditTextBoxRtn(ByVal sChr As String, Optional ByVal iSel As Integer = 0)
        ' Rebuilds the whole tape: the current CalTextTxt text plus the new key sChr is reduced to
        ' one operator string, split into signed numbers and × or ÷ markers, totalled into vc01,
        ' and written back one entry per line. iSel 1 drops the last character (backspace) and
        ' iSel 2 flips the sign of the last number.
        Dim vsChr As String
        Dim viLen As Integer
        Dim vi01 As Integer
        Dim vc01 As Decimal

        Dim viData As Integer
        Dim vsUnit As String
        Dim vsSumSign As String                 '부호
        Dim vsToSign As String                  'Pre Key
        Dim vcAddVal As Decimal
        Dim sDate As String

        Dim vsCalStr As String  '원시 문자열
        Dim vsDispStr As String '출력 문자열

        Dim vsBuf As String

        Dim viCount As Integer
        Dim viCount2 As Integer
        Dim viCount3 As Integer

        vc01 = 0                        '집계 금액
        ' Line breaks and spaces that the previous rebuild wrote are removed, so the filter below
        ' sees only the typed symbols.
        vsCalStr = Replace(Replace(CalTextTxt.Text, vbCrLf, ""), " ", "")       '원시 문자열

        vsDispStr = ""

        ' Only digits, + - × ÷, the point and % survive; any other text typed straight into the
        ' box is discarded.
        If GoLen(vsCalStr) > 0 Then
            For viLen = 1 To GoLen(vsCalStr)
                vsChr = GsMid(vsCalStr, viLen, 1)
                If vsChr >= "0" And vsChr <= "9" Then
                    vsDispStr = vsDispStr + vsChr
                End If
                If vsChr = "+" Then
                    vsDispStr = vsDispStr + vsChr
                End If
                If vsChr = "-" Then
                    vsDispStr = vsDispStr + vsChr
                End If

                If vsChr = "×" Then
                    vsDispStr = vsDispStr + vsChr
                End If
                If vsChr = "÷" Then
                    vsDispStr = vsDispStr + vsChr
                End If
                If vsChr = "." Then
                    vsDispStr = vsDispStr + vsChr
                End If
                If vsChr = "%" Then
                    vsDispStr = vsDispStr + vsChr
                End If

            Next
        End If
        vsDispStr = vsDispStr + sChr

        ' A second sign replaces the first, so - pressed right after + leaves only -, and + after
        ' × or ÷ is discarded. A - after × or ÷ is kept as a negative operand, and doubled points
        ' or percent signs collapse to one.
        vsDispStr = Replace(vsDispStr, "++", "+")
        vsDispStr = Replace(vsDispStr, "--", "-")
        vsDispStr = Replace(vsDispStr, "+-", "-")
        vsDispStr = Replace(vsDispStr, "-+", "+")
        vsDispStr = Replace(vsDispStr, "×+", "×")
        vsDispStr = Replace(vsDispStr, "÷+", "÷")
        vsDispStr = Replace(vsDispStr, "..", ".")
        vsDispStr = Replace(vsDispStr, "%%", "%")

        ' A leading +, ×, ÷ or % has nothing to act on and is dropped; a leading - stays and makes
        ' the first number negative.
        If GsLeft(vsDispStr, 1) = "+" Then vsDispStr = GsMid(vsDispStr, 2, 0)
        If GsLeft(vsDispStr, 1) = "×" Then vsDispStr = GsMid(vsDispStr, 2, 0)
        If GsLeft(vsDispStr, 1) = "÷" Then vsDispStr = GsMid(vsDispStr, 2, 0)
        If GsLeft(vsDispStr, 1) = "%" Then vsDispStr = GsMid(vsDispStr, 2, 0)
        ' Backspace removes the last character, or clears everything when one character or none
        ' remains.
        Do While iSel = 1
            If GoLen(vsDispStr) <= 1 Then
                vsDispStr = ""
                Exit Do
            End If
            vsDispStr = Trim(GsLeft(vsDispStr, GoLen(vsDispStr) - 1))
            If GsRight(vsDispStr, 1) <> vbCrLf Then Exit Do
        Loop

        ' Marks piece boundaries with an apostrophe: before each sign, so the sign stays attached
        ' to its number, and on both sides of × and ÷, which stand alone; doubled marks then
        ' collapse. Example: 12+3×-4 becomes 12'+3'×''-4 and then 12'+3'×'-4.
        vsDispStr = Replace(vsDispStr, "+", "'+")
        vsDispStr = Replace(vsDispStr, "-", "'-")
        vsDispStr = Replace(vsDispStr, "×", "'×'")
        vsDispStr = Replace(vsDispStr, "÷", "'÷'")
        vsDispStr = Replace(vsDispStr, "''", "'")

        ' A trailing mark, as after a just-pressed ×, is dropped so no empty piece follows.
        If GoLen(vsDispStr) > 1 Then
            If GsRight(vsDispStr, 1) = "'" Then vsDispStr = Trim(GsLeft(vsDispStr, GoLen(vsDispStr) - 1))
        End If

        ' viData is used as the count of pieces read below from GsString(1) to GsString(viData).
        viData = GiGetTxtData(vsDispStr, "")    'STX 문자열 구분

        ' When nothing is left, for instance after backspacing the last digit, the tape is emptied
        ' and the result still shows vc01, which is 0.
        If viData = 0 Then
            CalTextTxt.Text = ""
        Else
            vsBuf = ""
            vsToSign = ""

            For vi01 = 1 To viData

                If GsString(vi01) <> "" Then    'Pre Key
                    ' A × or ÷ is held in vsToSign and applied to the next number; when it is the
                    ' last piece it is written as its own line, so the tape shows the pending
                    ' operator.
                    If GsString(vi01) = "×" Or GsString(vi01) = "÷" Then

                        vsToSign = GsString(vi01)
                        If vi01 = viData Then
                            If Trim(vsBuf) <> "" Then
                                vsBuf = vsBuf + vbCrLf
                            End If
                            vsBuf = vsBuf + vsToSign
                        End If
                    Else                    'Cal Data
                        vsSumSign = ""
                        vsUnit = GsString(vi01)
                        ' A leading sign is split off into vsSumSign so that vsUnit holds the bare
                        ' number.
                        If GsLeft(GsString(vi01), 1) = "+" Then
                            vsSumSign = "+"
                            vsUnit = GsMid(GsString(vi01), 2, 0)
                        End If
                        If GsLeft(GsString(vi01), 1) = "-" Then
                            vsSumSign = "-"
                            vsUnit = GsMid(GsString(vi01), 2, 0)
                        End If
                        ' Sign-change key: only the last number flips, and a number with no sign
                        ' counts as +.
                        If vi01 = viData And iSel = 2 Then
                            If vsSumSign = "+" Or vsSumSign = "" Then
                                vsSumSign = "-"
                            Else
                                vsSumSign = "+"
                            End If
                        End If
                        vcAddVal = GcStrToCurrency(vsUnit)

                        ' A percent entry is a share of the running total: with vc01 at 200 and a
                        ' unit parsed as 10, vcAddVal becomes 200×10/100 = 20, so +10% gives 220
                        ' and ×10% gives 4000.
                        If GsRight(vsUnit, 1) = "%" Then                                '%단위 계산
                            vcAddVal = GcDiv(GcMul(vc01, vcAddVal, 2), 100, 0)
                        End If

                        ' There is no precedence: each number acts on the running total in the
                        ' order entered, so 2+3×4 is (2+3)×4 = 20. A number with no pending × or ÷
                        ' is added with its sign.
                        If vsToSign = "×" Or vsToSign = "÷" Then
                            If vsToSign = "×" Then vc01 = GcMul(vc01, (vcAddVal * IIf(vsSumSign = "-", -1, 1)), 2)
                            If vsToSign = "÷" Then vc01 = GcDiv(vc01, (vcAddVal * IIf(vsSumSign = "-", -1, 1)), 2)
                        Else
                            vc01 = GcAdd(vc01, (vcAddVal * IIf(vsSumSign = "-", -1, 1)), 2)
                        End If

                        ' Any separators the Auto format adds are dropped on the next rebuild,
                        ' since only digits, signs, the point and % are kept. The % suffix is put
                        ' back by hand. A number with a point is left as typed, since the format
                        ' drops the decimals.
                        If CalAutoChk.Checked = True And InStr(vsUnit, ".") = 0 Then
                            vsUnit = GsCurToString140(GcStrToCurrency(vsUnit), 1) & IIf(GsRight(vsUnit, 1) = "%", "%", "")
                        End If
                        If Trim(vsBuf) <> "" Then
                            vsBuf = vsBuf + vbCrLf
                        End If

                        ' Each line is the pending operator (empty for plain addition), a space,
                        ' the sign and the number, as in " +3" or "× -4". vsToSign is cleared
                        ' because it applies to one number only.
                        vsBuf = vsBuf + vsToSign + " " + vsSumSign + vsUnit
                        vsToSign = ""
                    End If
                End If
            Next
            CalTextTxt.Text = vsBuf
            ' Keeps the caret and the view at the newest line.
            CalTextTxt.SelectionStart = CalTextTxt.Text.Length
            CalTextTxt.SelectionLength = 0
            CalTextTxt.ScrollToCaret()
        End If
        ' Any tape change clears the expression box, and both result boxes get the tape total;
        ' CalResultTxt is what Enter returns.
        CalStringTxt.Text = ""
        CalResult2Txt.Text = Replace(GsCurToString122(vc01, 0), ".00", "")
        CalResultTxt.Text = CalResult2Txt.Text
    End Sub

    Private Sub KeyClsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyClsCmd.Click
        ' Clears the inputs and results of both modes; the globals stay untouched until Enter.
        CalStringTxt.Text = ""
        CalResultTxt.Text = ""
        CalTextTxt.Text = ""
        CalResult2Txt.Text = ""
    End Sub

    Private Sub KeyBsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyBsCmd.Click
        ' Expression mode trims a character directly; tape mode goes through the rebuild so the
        ' total is recalculated.
        If fiSwitch = 0 Then
            If GoLen(CalStringTxt.Text) > 1 Then
                CalStringTxt.Text = GsLeft(CalStringTxt.Text, GoLen(CalStringTxt.Text) - 1)
            Else
                CalStringTxt.Text = ""
            End If
            ftCalStringTxt_Focus()
        Else
            Call ftEditTextBoxRtn("", 1)
        End If
    End Sub

    Private Sub KeyChgCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyChgCmd.Click
        ' Sign change exists only for the tape.
        If fiSwitch <> 0 Then Call ftEditTextBoxRtn("", 2)
    End Sub

    Private Sub KeyLeftCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyLeftCmd.Click
        ' Parentheses go only to the expression box; the tape rebuild has no grouping and would
        ' discard them.
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "("
            ftCalStringTxt_Focus()
        End If
    End Sub

    Private Sub KeyRightCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyRightCmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & ")"
            ftCalStringTxt_Focus()
        End If
    End Sub

    Private Sub KeyPercentCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyPercentCmd.Click
        ' Percent applies only to the tape; the expression filter would drop a %.
        If fiSwitch <> 0 Then ftEditTextBoxRtn("%")
    End Sub

    Private Sub KeyPlusCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyPlusCmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "+"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("+")
        End If
    End Sub

    Private Sub KeyMinusCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyMinusCmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "-"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("-")
        End If
    End Sub

    Private Sub KeyMulCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyMulCmd.Click
        ' The expression box gets ASCII * and /, which the SQL filter keeps, while the tape gets ×
        ' and ÷, which its parser treats as operators.
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "*"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("×")
        End If
    End Sub

    Private Sub KeyDivCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyDivCmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "/"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("÷")
        End If
    End Sub

    Private Sub KeyPointCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyPointCmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "."
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn(".")
        End If
    End Sub

    Private Sub Key0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key0Cmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "0"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("0")
        End If
    End Sub

    Private Sub Key00Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key00Cmd.Click
        If fiSwitch = 0 Then
            ' The zeros are appended as one key, so the tape is rebuilt only once.
            CalStringTxt.Text = CalStringTxt.Text & "00"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("00")
        End If
    End Sub

    Private Sub Key000Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key000Cmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "000"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("000")
        End If
    End Sub

    Private Sub Key1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key1Cmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "1"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("1")
        End If
    End Sub

    Private Sub Key2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key2Cmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "2"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("2")
        End If
    End Sub

    Private Sub Key3Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key3Cmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "3"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("3")
        End If
    End Sub

    Private Sub Key4Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key4Cmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "4"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("4")
        End If
    End Sub

    Private Sub Key5Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key5Cmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "5"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("5")
        End If
    End Sub

    Private Sub Key6Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key6Cmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "6"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("6")
        End If
    End Sub

    Private Sub Key7Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key7Cmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "7"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("7")
        End If
    End Sub

    Private Sub Key8Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key8Cmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "8"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("8")
        End If
    End Sub

    Private Sub Key9Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key9Cmd.Click
        If fiSwitch = 0 Then
            CalStringTxt.Text = CalStringTxt.Text & "9"
            ftCalStringTxt_Focus()
        Else
            ftEditTextBoxRtn("9")
        End If
    End Sub

    Private Sub ftCalStringTxt_Focus()
        ' Returns focus to the expression box after a keypad click and puts the caret at the end,
        ' so typing and keypad input continue the same text.
        CalStringTxt.Focus()
        CalStringTxt.SelectionStart = CalStringTxt.Text.Length
        CalStringTxt.SelectionLength = 0
        CalStringTxt.ScrollToCaret()
    End Sub

End Class
