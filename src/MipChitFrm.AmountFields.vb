' Keeps the figures of one slip line consistent while the user edits any one of them: box count,
' loose pieces, total quantity, unit price, line total, taxable or zero-rated amount, its unit
' price, surtax and profit. Each editable field follows the same path. A keypad button or the text
' box's LostFocus saves the old value in a fcBak field, parses the text and calls the matching
' ftDisplay routine with 1. That routine reformats the text and, only when the value changed, runs
' a fixed chain of ftCompute routines, each reading what the previous one wrote. fiSw, shared by
' all the text boxes, lets the first value key after focus clear the box so typing replaces the
' old entry.
Option Strict Off
Option Explicit On
Partial Public Class MipChitFrm
	Inherits System.Windows.Forms.Form

#Region "Common Procedures"

	'금액 및 수량의 계산 (갯수)
	Private Sub ftComputeBoxEaRtn(Optional ByVal iDispNot As Integer = 0)
        '박스당 수량이 "0"인 경우
        If fcGcdBoxSu = 0 Then
            ' With no pieces-per-box figure the split cannot be made, so both the box and loose
            ' counts become zero instead of dividing by zero.
            fcMcgBox = 0
            fcMcgEa = 0
        Else
            ' The split uses absolute values and restores the sign afterwards, so a negative
            ' quantity gives negative box and piece counts; for example -25 pieces at 12 per box
            ' become 2 boxes and 1 piece, then -2 and -1.
            fcMcgBox = GcDiv(GcAbs(fcMcgSu), GcAbs(fcGcdBoxSu), 0)
            fcMcgEa = GcSub(GcAbs(fcMcgSu), GcMul(GcAbs(fcMcgBox), GcAbs(fcGcdBoxSu), 1), 1)
            If fcMcgSu < 0 Then
                fcMcgBox = GcMul(fcMcgBox, -1, 1)
                fcMcgEa = GcMul(fcMcgEa, -1, 1)
            End If
        End If

		' The default iDispNot of 0 redisplays both fields; these display calls use their own
		' default argument, so they only reformat the text and never restart a recompute chain.
		If iDispNot = 0 Then
			Call ftDisplayGdsBox()
			Call ftDisplayGdsEa()
		End If
	End Sub

	'수량의 계산
	Private Sub ftComputeSuRtn(Optional ByVal iDispNot As Integer = 0)
        '박스당 수량이 "0"인 경우
        If fcGcdBoxSu = 0 Then
            fcMcgSu = 0
        Else
            ' Quantity is boxes times pieces per box plus loose pieces, so 2 boxes of 12 and 3
            ' loose give 27; while the per-box figure is zero the quantity is forced to zero.
            fcMcgSu = GcAdd(GcMul(fcMcgBox, fcGcdBoxSu, 2), fcMcgEa, 2)
        End If

		If iDispNot = 0 Then
			Call ftDisplaygdsSu()
		End If
	End Sub

	'단가의 계산
	Private Sub ftComputeDangaRtn(Optional ByVal iDispNot As Integer = 0)
		' Unit price is recovered from the line total over the quantity, the inverse of
		' ftComputeHabRtn; the ftDisplay chains call whichever one matches the field the user did
		' not edit.
		fcMcgDanga = GcDiv(fcMcgHab, fcMcgSu, 2)

		If iDispNot = 0 Then
			Call ftDisplayGdsDanga()
		End If
	End Sub

	'합계금액 계산
	Private Sub ftComputeHabRtn(Optional ByVal iDispNot As Integer = 0)
		' Line total is quantity times unit price, the step used after a box, piece or price
		' change.
		fcMcgHab = GcMul(fcMcgSu, fcMcgDanga, 0)

		If iDispNot = 0 Then
			Call ftDisplayGdsHab()
		End If
	End Sub

	'금액(과세,영세) 에 대한 단가의 계산
	Private Sub ftComputeGDangaRtn()
		' Amount unit price is the taxable or zero-rated amount spread over the quantity, used
		' when the whole total has been split by ftComputeGtaxRtn.
		fcMcgGDanga = GcDiv(fcMcgEdtGum, fcMcgSu, 2)
		Call ftDisplayGdsGDanga()
	End Sub

	'금액(과세,영세)의 계산
	Private Sub ftComputeGumRtn()
		' Opposite direction to ftComputeGDangaRtn: amount is quantity times the amount unit
		' price, the first step after that unit price is edited.
		fcMcgEdtGum = GcMul(fcMcgSu, fcMcgGDanga, 0)
		Call ftDisplayGdsGum()
	End Sub

	'부가금액의 계산
	Private Sub ftComputeBugaRtn()
        fiGsBgBanol = 1 '부가세 포함일 경우(1,공급가,부가세별도)

        '과세일 경우
        If fiGcdTax = 0 Then
            If fiGsBgBanol = 0 Then '부가세미포함
                fcMcgBuga = GcDiv(fcMcgEdtGum, 10, 0)
            Else                  '부가세포함
                ' Surtax is one tenth of the amount with 0.5 added before the final GcAdd, so an
                ' amount of 12,345 gives 1,234.5 plus 0.5, which becomes 1,235 if that last step
                ' drops the fraction.
                fcMcgBuga = GcAdd(GcDiv(fcMcgEdtGum, 10, 2), 0.5, 0)
            End If
        Else
            ' Zero-rated lines (fiGcdTax not 0) carry no surtax at all.
            fcMcgBuga = 0
        End If
        Call ftDisplayGdsBuga()
	End Sub

	'합계금액 계산(부가금액에 따른)
	Private Sub ftComputeTHabRtn()
		' Total is rebuilt as amount plus surtax, the reverse of the split done in
		' ftComputeGtaxRtn.
		fcMcgHab = GcAdd(fcMcgEdtGum, fcMcgBuga, 0)
		Call ftDisplayGdsHab()
	End Sub

	'금액(과세,영세),합계금액(양변) 의 계산
	Private Sub ftComputeGtaxRtn(Optional ByVal iDispNot As Integer = 0)
		'전표에서 부가세(과세,영세)인 경우
        If fiGcdTax = 0 Then    '과세일 경우
            ' Taxed lines split the total back into amount and surtax: dividing by 1.1 and adding
            ' 0.5 rounds the amount, and surtax takes the remainder. A total of 11,000 gives
            ' 10,000 and 1,000; 11,001 gives 10,000.91 plus 0.5, so 10,001 and a surtax of 1,000.
            fcMcgEdtGum = GcAdd(GcDiv(fcMcgHab, 1.1, 2), 0.5, 0)
            fcMcgBuga = GcSub(fcMcgHab, fcMcgEdtGum, 0)
            fcMcgGDanga = GcDiv(fcMcgEdtGum, fcMcgSu, 2)
        Else             '영세일 경우
            ' Zero-rated lines take the whole total as the amount and reuse the plain unit price
            ' as the amount unit price.
            fcMcgEdtGum = fcMcgHab
            fcMcgBuga = 0
            fcMcgGDanga = fcMcgDanga
        End If

		If iDispNot = 0 Then
			Call ftDisplayGdsGDanga()
			Call ftDisplayGdsGum()
			Call ftDisplayGdsBuga()
		End If
	End Sub

	'총금액에서 합계금액(양변)의 계산
	Private Sub ftComputeGhabRtn()
		'합계금액
		fcMcgHab = GcAdd(fcMcgEdtGum, fcMcgBuga, 0)
		'단가
		fcMcgDanga = GcDiv(fcMcgHab, fcMcgSu, 2)

		' Both display calls use the default argument, so this routine only refreshes the text and
		' starts no further recompute.
		Call ftDisplayGdsDanga()
		Call ftDisplayGdsHab()
	End Sub

	'이익,이익율의 계산
	Private Sub ftComputeIikRtn(Optional ByVal iDispNot As Integer = 0)
        ' The flag is set here on every call, so the cost-based branch below runs and ends by
        ' clearing it to 0; because of that, the next branch does not run in the same call.
        fiGsPdanga = 1 '실제판매단가입유무(Def.1,0→입력,1→원가기준,2→변수)

        If fiGsPdanga = 1 Then  '실제판매단가입유무(0→입력,1→원가기준)
            ' Profit is fcGcdMech minus the unit price, times quantity, and fcGcdMech becomes the
            ' sale unit price; 1,200 against a price of 1,000 on 5 pieces gives 1,000.
            fcMcgIik = GcMul(GcSub(fcGcdMech, fcMcgDanga, 1), fcMcgSu, 0)
            fcMcgPDanga = fcGcdMech

            '이익분석 Visible? 이익
            If fiYsIik2 = 1 Then    '기준매입1,기준매입2분리시(0→일체,1→분리)
                ' When fiYsIik2 is 1, the second reference price fcGcdMech2 replaces the first
                ' unless it is zero, in which case the first is kept.
                If fcGcdMech2 = 0 Then
                    fcMcgIik = GcMul(GcSub(fcGcdMech, fcMcgDanga, 1), fcMcgSu, 0)
                    fcMcgPDanga = fcGcdMech
                Else
                    fcMcgIik = GcMul(GcSub(fcGcdMech2, fcMcgDanga, 1), fcMcgSu, 0)
                    fcMcgPDanga = fcGcdMech2
                End If
            End If

            '이익분석 Visible? 이익율
            If (fiYsIik = 0 And fcGcdYsIrt <> 0) Then    '이익율표시 및 기준이익율이 "0"이 아니라면
                ' This overrides the figures above: profit becomes fcGcdYsIrt percent of the line
                ' total, and the sale price becomes total plus profit over quantity. For example,
                ' 50,000 at 10 gives 5,000, and over 5 pieces 11,000.
                fcMcgIik = GcMul(GcDiv(fcMcgHab, 100, 1), fcGcdYsIrt, 0)
                fcMcgPDanga = GcDiv(GcAdd(fcMcgHab, fcMcgIik, 1), fcMcgSu, 2)
            End If

            fiGsPdanga = 0
        End If

        If fiGsPdanga = 2 Then  '실제판매단가입유무(0→입력,1→원가기준,2→변수)
            fcMcgIik = GcMul(GcSub(fcMcgPDanga, fcMcgDanga, 1), fcMcgSu, 0)
            fiGsPdanga = 0
        End If

        ' Both ratios are built from the profit and total set just above, so they must come after
        ' the profit step.
        fcMcgIrt1 = GcWiik1(fcMcgIik, fcMcgHab) '이익율1계산
        fcMcgIrt2 = GcWiik2(fcMcgIik, fcMcgHab) '이익율2계산

        ' Difference and its flag start at zero on every call, so a price inside the reference
        ' band leaves both zero.
        fcMcgChaek = 0  '차액
        fiMcgChaChk = 0  '차액Check
        Dim fcDanga As Decimal
        Dim fcDanga2 As Decimal
        Dim fcDanga3 As Decimal

        fcDanga = fcGcdDanga
        fcDanga2 = fcGcdDanga2
        fcDanga3 = fcGcdDanga3

        ' Missing reference prices fall back down the chain: a zero fcDanga2 takes fcDanga, and a
        ' zero fcDanga3 takes fcDanga2.
        If fcDanga2 = 0 Then fcDanga2 = fcDanga     '최근원가평균2가
        If fcDanga3 = 0 Then fcDanga3 = fcDanga2        '최근원가평균3가

        ' A price above fcDanga records the excess times quantity with flag 1, raised to 11 when
        ' the gap exceeds 9. A price below fcDanga2 does the same with a negative difference and
        ' flags 2 and 12. For example, 1,015 against 1,000 on 4 pieces gives 60 and flag 11.
        If fcMcgDanga > fcDanga Then
            fcMcgChaek = GcMul(GcSub(fcMcgDanga, fcDanga, 2), fcMcgSu, 0)
            fiMcgChaChk = 1
            If GcAbs(GcSub(fcMcgDanga, fcDanga, 0)) > 9 Then
                fiMcgChaChk = 11
            End If
        ElseIf fcMcgDanga < fcDanga2 Then
            fcMcgChaek = GcMul(GcSub(fcMcgDanga, fcDanga2, 2), fcMcgSu, 0)
            fiMcgChaChk = 2
            If GcAbs(GcSub(fcMcgDanga, fcDanga2, 0)) > 9 Then
                fiMcgChaChk = 12
            End If
        End If

        If iDispNot = 0 Then
            ' Only profit and its two ratios are shown; the difference and its flag stay in fields
            ' for code elsewhere in the class.
            ChtGdsIikTxt.Text = GsCurToString140(fcMcgIik, 1)

            ChtGdsIrt1Lbl.Text = GsCurToString122int(fcMcgIrt1, 1)

            ChtGdsIrt2Lbl.Text = GsCurToString122int(fcMcgIrt2, 1)
        End If
    End Sub
#End Region

#Region "Button Click Procedures"
	'박스 입력 버튼
    Private Sub ChtGdsBoxCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsBoxCmd.Click
        ' The current text goes to the keypad dialog through the shared GsKeyBoardStr; after the
        ' dialog closes, GiKeyBoardFlg decides whether the returned string is applied.
        GsKeyBoardStr = Trim(ChtGdsBoxTxt.Text)

        ' GiRunKeyBoard keeps a second keypad from opening; when it is already set, the flag is
        ' cleared so nothing is applied and focus returns to the box.
        If GiRunKeyBoard = 0 Then '수량입력
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtGdsBoxTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ' The old value is saved before parsing so ftDisplayGdsBox can compare and skip the
            ' recompute chain when nothing changed.
            fcBakMcgBox = fcMcgBox
            fcMcgBox = GcStrToCurrency(ChtGdsBoxTxt.Text)
            Call ftDisplayGdsBox(1)     '박스
            ChtGdsEaTxt.Focus()
        Else
            ChtGdsBoxTxt.Focus()
        End If
    End Sub

    Private Sub ChtGdsBoxTxt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsBoxTxt.GotFocus
        ' Resetting fiSw marks the next key press as the first one in this box.
        fiSw = 0
        ChtGdsBoxTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    '박스 입력Text
    Private Sub ChtGdsBoxTxt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsBoxTxt.KeyDown
        ' The key codes checked below are Escape (27) to the cancel button, Up (38) and Down (40)
        ' to neighbouring fields, and Enter (13) to the next field. Moving focus fires LostFocus,
        ' which commits the value.
        Dim KeyCode As Short = eventArgs.KeyCode

        If fiSw = 0 Then
            ' Only the first key press can clear the box, and only if it is a digit, decimal
            ' point, plus or minus; top-row digits must be unshifted and the plus on the equals
            ' key needs Shift. Any first key sets fiSw, so later keys edit normally.
            If (eventArgs.KeyCode >= Keys.D0 And eventArgs.KeyCode <= Keys.D9 And Not eventArgs.Shift) Or (eventArgs.KeyCode >= Keys.NumPad0 And eventArgs.KeyCode <= Keys.NumPad9) _
               Or eventArgs.KeyCode = Keys.OemPeriod Or eventArgs.KeyCode = Keys.Decimal Or eventArgs.KeyCode = Keys.Add Or (eventArgs.KeyCode = Keys.Oemplus And eventArgs.Shift) _
               Or eventArgs.KeyCode = Keys.Subtract Or eventArgs.KeyCode = Keys.OemMinus Then
                ChtGdsBoxTxt.Text = ""
            End If
            fiSw = 1
        End If

        '입력 취소
        If KeyCode = 27 Then ChtGdsExitCmd.Focus()

        '수량
        If KeyCode = 38 Then ChtGdsSuTxt.Focus()

        '낱개
        If KeyCode = 13 Then ChtGdsEaTxt.Focus()

        '단가(낱개)
        If KeyCode = 40 Then ChtGdsDangaTxt.Focus()
    End Sub

    '박스 입력Text
    Private Sub ChtGdsBoxTxt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsBoxTxt.LostFocus
        ChtGdsBoxTxt.BackColor = System.Drawing.Color.White
        ' Leaving the box commits the typed text the same way as the keypad path, saving the old
        ' value first for the change check.
        fcBakMcgBox = fcMcgBox
        fcMcgBox = GcStrToCurrency(ChtGdsBoxTxt.Text)
        Call ftDisplayGdsBox(1)     '박스
    End Sub

    Private Sub ftDisplayGdsBox(Optional ByVal iSel As Integer = 0)
        ' After a box change the order matters: quantity first, then the total from quantity and
        ' price, then the tax split of that total, then profit.
        ChtGdsBoxTxt.Text = GsCurToString122int(fcMcgBox, 1)
        If iSel = 1 AndAlso fcMcgBox <> fcBakMcgBox Then
            Call ftComputeSuRtn()          '수량
            Call ftComputeHabRtn()         '합계금액
            Call ftComputeGtaxRtn()        '금액+부가세에따른금액역산
            Call ftComputeIikRtn()         '이익율
        End If
    End Sub

	'낱개 입력 버튼
    Private Sub ChtGdsEaCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsEaCmd.Click
        GsKeyBoardStr = Trim(ChtGdsEaTxt.Text)

        If GiRunKeyBoard = 0 Then '수량입력
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtGdsEaTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ' Same commit pattern as the box button, with focus moving on to the total quantity
            ' field.
            fcBakMcgEa = fcMcgEa
            fcMcgEa = GcStrToCurrency(ChtGdsEaTxt.Text)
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

	'낱개 입력Text
    Private Sub ChtGdsEaTxt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsEaTxt.KeyDown
        ' Same first-key clearing as the box field; here Enter and Down both lead to the unit
        ' price and Up to the box count.
        Dim KeyCode As Short = eventArgs.KeyCode

        If fiSw = 0 Then
            If (eventArgs.KeyCode >= Keys.D0 And eventArgs.KeyCode <= Keys.D9 And Not eventArgs.Shift) Or (eventArgs.KeyCode >= Keys.NumPad0 And eventArgs.KeyCode <= Keys.NumPad9) _
               Or eventArgs.KeyCode = Keys.OemPeriod Or eventArgs.KeyCode = Keys.Decimal Or eventArgs.KeyCode = Keys.Add Or (eventArgs.KeyCode = Keys.Oemplus And eventArgs.Shift) _
               Or eventArgs.KeyCode = Keys.Subtract Or eventArgs.KeyCode = Keys.OemMinus Then
                ChtGdsEaTxt.Text = ""
            End If
            fiSw = 1
        End If

        '입력 취소
        If KeyCode = 27 Then ChtGdsExitCmd.Focus()

        '박스
        If KeyCode = 38 Then ChtGdsBoxTxt.Focus()

        '단가(낱개)
        If KeyCode = 13 Then ChtGdsDangaTxt.Focus()

        '단가(낱개)
        If KeyCode = 40 Then ChtGdsDangaTxt.Focus()
    End Sub

	'낱개 입력Text
    Private Sub ChtGdsEaTxt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsEaTxt.LostFocus
		ChtGdsEaTxt.BackColor = System.Drawing.Color.White
		fcBakMcgEa = fcMcgEa
		fcMcgEa = GcStrToCurrency(ChtGdsEaTxt.Text)
		Call ftDisplayGdsEa(1)
	End Sub

	Private Sub ftDisplayGdsEa(Optional ByVal iSel As Integer = 0)
		ChtGdsEaTxt.Text = GsCurToString122int(fcMcgEa, 1)
		' Same chain as a box change, since loose pieces also feed the quantity.
		If iSel = 1 AndAlso fcMcgEa <> fcBakMcgEa Then
            Call ftComputeSuRtn()          '수량
            Call ftComputeHabRtn()         '합계금액
            Call ftComputeGtaxRtn()        '금액+부가세에따른금액역산
            Call ftComputeIikRtn()       '이익율
        End If
	End Sub

	'단가 입력 버튼
    Private Sub ChtGdsDangaCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsDangaCmd.Click
		GsKeyBoardStr = Trim(ChtGdsDangaTxt.Text)

		If GiRunKeyBoard = 0 Then '수량입력
			GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
		Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtGdsDangaTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            fcBakMcgDanga = fcMcgDanga
            ' Unit price is stored as an absolute value, so a minus typed here is dropped while
            ' the quantity keeps its own sign.
            fcMcgDanga = GcAbs(GcStrToCurrency(ChtGdsDangaTxt.Text))
            Call ftDisplayGdsDanga(1)
            ChtGdsHabTxt.Focus()
        Else
            ChtGdsDangaTxt.Focus()
        End If
    End Sub

    '단가선택 버튼
    Private Sub ChtPrsSeltCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtPrsSeltCmd.Click
        ' GiRunMchChitPrice keeps the price-choice dialog from opening twice; nothing it returns
        ' is read in this handler.
        If GiRunMchChitPrice = 0 Then
            GiRunMchChitPrice = 1
            MchChitPriceFrm.ShowDialog()
        End If
    End Sub

    Private Sub ChtGdsDangaTxt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsDangaTxt.GotFocus
        fiSw = 0
        ChtGdsDangaTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

	'단가 입력Text
    Private Sub ChtGdsDangaTxt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsDangaTxt.KeyDown
        ' Enter and Down move to the line total, Up to the quantity field.
        Dim KeyCode As Short = eventArgs.KeyCode

        If fiSw = 0 Then
            If (eventArgs.KeyCode >= Keys.D0 And eventArgs.KeyCode <= Keys.D9 And Not eventArgs.Shift) Or (eventArgs.KeyCode >= Keys.NumPad0 And eventArgs.KeyCode <= Keys.NumPad9) _
               Or eventArgs.KeyCode = Keys.OemPeriod Or eventArgs.KeyCode = Keys.Decimal Or eventArgs.KeyCode = Keys.Add Or (eventArgs.KeyCode = Keys.Oemplus And eventArgs.Shift) _
               Or eventArgs.KeyCode = Keys.Subtract Or eventArgs.KeyCode = Keys.OemMinus Then
                ChtGdsDangaTxt.Text = ""
            End If
            fiSw = 1
        End If

        '입력 취소
        If KeyCode = 27 Then ChtGdsExitCmd.Focus()

        '수량
        If KeyCode = 38 Then ChtGdsSuTxt.Focus()

        '합계금액(양변)
        If KeyCode = 13 Then ChtGdsHabTxt.Focus()

        '합계금액(양변)
        If KeyCode = 40 Then ChtGdsHabTxt.Focus()
    End Sub

	Private Sub ChtGdsDangaTxt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsDangaTxt.LostFocus
		ChtGdsDangaTxt.BackColor = System.Drawing.Color.White
		fcBakMcgDanga = fcMcgDanga
		fcMcgDanga = GcAbs(GcStrToCurrency(ChtGdsDangaTxt.Text))
		Call ftDisplayGdsDanga(1)
	End Sub

	Private Sub ftDisplayGdsDanga(Optional ByVal iSel As Integer = 0)
		ChtGdsDangaTxt.Text = GsCurToString122int(fcMcgDanga, 1)
		' A price change skips the quantity step: the total is quantity times the new price,
		' followed by the split and profit.
		If iSel = 1 AndAlso fcMcgDanga <> fcBakMcgDanga Then
            Call ftComputeHabRtn()         '합계금액
            Call ftComputeGtaxRtn()        '금액+부가세에따른금액역산
            Call ftComputeIikRtn()       '이익율
        End If
	End Sub

	'합계금액 입력 버튼
    Private Sub ChtGdsHabCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsHabCmd.Click
        GsKeyBoardStr = Trim(ChtGdsHabTxt.Text)

        If GiRunKeyBoard = 0 Then '수량입력
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtGdsHabTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            fcBakMcgHab = fcMcgHab
            ' Totals are parsed with GcStrToIntCurrency, while quantities and prices use
            ' GcStrToCurrency.
            fcMcgHab = GcStrToIntCurrency(ChtGdsHabTxt.Text)
            Call ftDisplayGdsHab(1)
            ChtGdsEnterCmd.Focus()
        Else
            ChtGdsHabTxt.Focus()
        End If
    End Sub

    Private Sub ChtGdsHabTxt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsHabTxt.GotFocus
        fiSw = 0
        ChtGdsHabTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

	'합계금액 입력Text
    Private Sub ChtGdsHabTxt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsHabTxt.KeyDown
        ' Enter and Down both go to the confirm button, which fires LostFocus and commits the
        ' total.
        Dim KeyCode As Short = eventArgs.KeyCode

        If fiSw = 0 Then
            If (eventArgs.KeyCode >= Keys.D0 And eventArgs.KeyCode <= Keys.D9 And Not eventArgs.Shift) Or (eventArgs.KeyCode >= Keys.NumPad0 And eventArgs.KeyCode <= Keys.NumPad9) _
               Or eventArgs.KeyCode = Keys.OemPeriod Or eventArgs.KeyCode = Keys.Decimal Or eventArgs.KeyCode = Keys.Add Or (eventArgs.KeyCode = Keys.Oemplus And eventArgs.Shift) _
               Or eventArgs.KeyCode = Keys.Subtract Or eventArgs.KeyCode = Keys.OemMinus Then
                ChtGdsHabTxt.Text = ""
            End If
            fiSw = 1
        End If

        '입력 취소
        If KeyCode = 27 Then ChtGdsExitCmd.Focus()

        '단가
        If KeyCode = 38 Then ChtGdsDangaTxt.Focus()

        '입력완료
        If KeyCode = 13 Then ChtGdsEnterCmd.Focus()

        '입력완료
        If KeyCode = 40 Then ChtGdsEnterCmd.Focus()
    End Sub

	Private Sub ChtGdsHabTxt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsHabTxt.LostFocus
		ChtGdsHabTxt.BackColor = System.Drawing.Color.White
		fcBakMcgHab = fcMcgHab
        fcMcgHab = GcStrToIntCurrency(ChtGdsHabTxt.Text)
		Call ftDisplayGdsHab(1)
	End Sub

	Private Sub ftDisplayGdsHab(Optional ByVal iSel As Integer = 0)
		ChtGdsHabTxt.Text = GsCurToString140(fcMcgHab, 1)
		' Editing the total runs the other way: price is derived from the total over quantity,
		' then the split and profit, so the typed total is kept as entered.
		If iSel = 1 AndAlso fcMcgHab <> fcBakMcgHab Then
            Call ftComputeDangaRtn()           '단가
            Call ftComputeGtaxRtn()        '금액+부가세에따른금액역산
            Call ftComputeIikRtn()       '이익율
        End If
	End Sub

	'금액 단가 입력 버튼
    Private Sub ChtGdsGDangaCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsGDangaCmd.Click
        GsKeyBoardStr = Trim(ChtGdsGDangaTxt.Text)

        If GiRunKeyBoard = 0 Then '수량입력
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtGdsGDangaTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            fcBakMcgGDanga = fcMcgGDanga
            ' Amount unit price is also stored without a sign, like the plain unit price.
            fcMcgGDanga = GcAbs(GcStrToCurrency(ChtGdsGDangaTxt.Text))
            Call ftDisplayGdsGDanga(1)
            ChtGdsGumTxt.Focus()
        Else
            ChtGdsGDangaTxt.Focus()
        End If
    End Sub

    Private Sub ChtGdsGDangaTxt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsGDangaTxt.GotFocus
        fiSw = 0
        ChtGdsGDangaTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

	'금액 단가 입력Text
    Private Sub ChtGdsGDangaTxt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsGDangaTxt.KeyDown
        ' Up returns to the line total; Enter and Down move on to the amount.
        Dim KeyCode As Short = eventArgs.KeyCode

        If fiSw = 0 Then
            If (eventArgs.KeyCode >= Keys.D0 And eventArgs.KeyCode <= Keys.D9 And Not eventArgs.Shift) Or (eventArgs.KeyCode >= Keys.NumPad0 And eventArgs.KeyCode <= Keys.NumPad9) _
               Or eventArgs.KeyCode = Keys.OemPeriod Or eventArgs.KeyCode = Keys.Decimal Or eventArgs.KeyCode = Keys.Add Or (eventArgs.KeyCode = Keys.Oemplus And eventArgs.Shift) _
               Or eventArgs.KeyCode = Keys.Subtract Or eventArgs.KeyCode = Keys.OemMinus Then
                ChtGdsGDangaTxt.Text = ""
            End If
            fiSw = 1
        End If

        '입력 취소
        If KeyCode = 27 Then ChtGdsExitCmd.Focus()

        '합계금액
        If KeyCode = 38 Then ChtGdsHabTxt.Focus()

        '금액(과세,영세)
        If KeyCode = 13 Then ChtGdsGumTxt.Focus()

        '금액(과세,영세)
        If KeyCode = 40 Then ChtGdsGumTxt.Focus()
    End Sub

	Private Sub ChtGdsGDangaTxt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsGDangaTxt.LostFocus
		ChtGdsGDangaTxt.BackColor = System.Drawing.Color.White
		fcBakMcgGDanga = fcMcgGDanga
		fcMcgGDanga = GcAbs(GcStrToCurrency(ChtGdsGDangaTxt.Text))
		Call ftDisplayGdsGDanga(1)
	End Sub

	Private Sub ftDisplayGdsGDanga(Optional ByVal iSel As Integer = 0)
		ChtGdsGDangaTxt.Text = GsCurToString122int(fcMcgGDanga, 1)
		' Changing the amount unit price rebuilds from the amount side: the amount first, surtax
		' from it, total as their sum, then price from total over quantity and finally profit.
		If iSel = 1 AndAlso fcMcgGDanga <> fcBakMcgGDanga Then
            Call ftComputeGumRtn()            '금액(과세,영세)
            Call ftComputeBugaRtn()           '부가금액
            Call ftComputeTHabRtn()           '합계금액
			Call ftComputeDangaRtn()          '단가
			Call ftComputeIikRtn()            '이익율
		End If
	End Sub

	'금액(과세,영세) 입력 버튼
    Private Sub ChtGdsGumCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsGumCmd.Click
        GsKeyBoardStr = Trim(ChtGdsGumTxt.Text)

        If GiRunKeyBoard = 0 Then '수량입력
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtGdsGumTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            fcBakMcgEdtGum = fcMcgEdtGum
            ' The amount is parsed with the same integer parser as the line total before
            ' ftDisplayGdsGum is called with 1.
            fcMcgEdtGum = GcStrToIntCurrency(ChtGdsGumTxt.Text)
            Call ftDisplayGdsGum(1)
            ChtGdsBugaTxt.Focus()
        Else
            ChtGdsGumTxt.Focus()
        End If
    End Sub

    Private Sub ChtGdsGumTxt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsGumTxt.GotFocus
        fiSw = 0
        ChtGdsGumTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

	'금액(과세,영세) 입력Text
    Private Sub ChtGdsGumTxt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsGumTxt.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        If fiSw = 0 Then
            If (eventArgs.KeyCode >= Keys.D0 And eventArgs.KeyCode <= Keys.D9 And Not eventArgs.Shift) Or (eventArgs.KeyCode >= Keys.NumPad0 And eventArgs.KeyCode <= Keys.NumPad9) _
               Or eventArgs.KeyCode = Keys.OemPeriod Or eventArgs.KeyCode = Keys.Decimal Or eventArgs.KeyCode = Keys.Add Or (eventArgs.KeyCode = Keys.Oemplus And eventArgs.Shift) _
               Or eventArgs.KeyCode = Keys.Subtract Or eventArgs.KeyCode = Keys.OemMinus Then
                ChtGdsGumTxt.Text = ""
            End If
            fiSw = 1
        End If

        '입력 취소
        If KeyCode = 27 Then ChtGdsExitCmd.Focus()

        '단가
        If KeyCode = 38 Then ChtGdsGDangaTxt.Focus()

        '부가금액
        If KeyCode = 13 Then ChtGdsBugaTxt.Focus()

        '부가금액
        If KeyCode = 40 Then ChtGdsBugaTxt.Focus()
    End Sub

	Private Sub ChtGdsGumTxt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsGumTxt.LostFocus
		ChtGdsGumTxt.BackColor = System.Drawing.Color.White
		' Leaving the amount box commits it like the other fields, saving the old amount first for
		' the change check.
		fcBakMcgEdtGum = fcMcgEdtGum
        fcMcgEdtGum = GcStrToIntCurrency(ChtGdsGumTxt.Text)
		Call ftDisplayGdsGum(1)
	End Sub
#End Region

End Class
