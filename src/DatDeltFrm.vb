''' <summary>
''' Deletes rows from database tables in two groups: three price tables (TrsPris, GdsLmip, GdsLmch)
''' that are emptied outright when their check boxes are ticked, and eleven month-keyed tables whose
''' rows are removed one month at a time over a start-to-end year/month range. Four text boxes hold
''' that range. Each box parses its text into a matching field when it loses focus or takes a value
''' from the on-screen keyboard dialog, and the delete button parses all four again before use. On
''' first activation the form counts entered chits through shared globals and disables the delete
''' button if any exist. Check-box states are read from settings at load and written back at close,
''' and GiRunDatDelt marks the form as open in between.
''' </summary>
Public Class DatDeltFrm

    '//=========================
    '// 폼 상단 변수 선언 부분
    '//=========================
    Private fiFirstRun As Integer   '최초실행
    ''' <summary>
    ''' Shared by all four input boxes: each box's GotFocus resets it to 0, and the first KeyDown
    ''' afterwards sets it to 1, so only that first key can clear the box.
    ''' </summary>
    Private fiSw As Integer

    ''' <summary>
    ''' Start of the range. It is written only by ftStYearLostFocus and ftStMonLostFocus, and
    ''' ChtEnterCmd_Click reads it as the first month to delete.
    ''' </summary>
    Private fiStYear As Integer
    Private fiStMon As Integer

    ''' <summary>
    ''' End of the range, written only by ftEdYearLostFocus and ftEdMonLostFocus; the month loops
    ''' stop when they reach exactly this year and month.
    ''' </summary>
    Private fiEdYear As Integer
    Private fiEdMon As Integer


    '//======================
    '// 폼 로드 화면 초기화
    '//======================
    Private Sub DatDeltFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        GtMouseWait(0)      'vb마우스 커서 모양 : 보통

        ' The flag stays 1 until DatDeltFrm_Closed sets it back to 0, so it covers the whole life
        ' of the form.
        GiRunDatDelt = 1    '자료삭제실행중

        ' Reset on every load so the chit check in DatDeltFrm_Activated runs once per showing of
        ' the form.
        fiFirstRun = 0      '최초실행

        ' Settings are read before the form is first activated, so the check boxes show the saved
        ' choices from the start.
        ftReadSettingRtn()  '세팅값 읽어온다

    End Sub

    '//================================================
    '// 폼 활성화, 비활성화 된후 다시 활성화될때 이벤트
    '//================================================
    Private Sub DatDeltFrm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Activated fires again each time the form regains focus, for example after the
        ' KeyBoardFrm dialog closes; this flag limits the chit count to the first activation.
        If fiFirstRun = 0 Then

            ' The form is disabled while counting so the repaint from GtDoEvents cannot pass
            ' clicks to the controls.
            Enabled = False

            fiFirstRun = 1

            GtDoEvents()    '화면 강제 다시그리기

            '//=================================
            '// 화면것수 읽어 - 삭제조건 체크
            '//=================================
            GtPdaChitCount()
            ' A nonzero total from GtPdaChitCount blocks deletion. The three labels then show the
            ' per-kind counts kept in the five GoPdaChitCount globals.
            If GoPdaChitCount <> 0 Then
                ComNameLbl.Text = "* 삭제불가 (입력전표있음) *"
                ChtMsg1Lbl.Text = "매출전표(" & GoPdaChitCountMch & "),주문전표(" & GoPdaChitCountJmn & ")"
                ChtMsg2Lbl.Text = "매입전표(" & GoPdaChitCountMip & "),전표로그(" & GoPdaChitCountLog & ")"
                ChtMsg3Lbl.Text = "기타전표(" & GoPdaChitCountExt & ")"

                ' Apart from ChtEnterCmd_Click itself, nothing in this form re-enables the button,
                ' so once disabled here it stays off until the form is opened again.
                ChtEnterCmd.Enabled = False
            Else
                ComNameLbl.Text = "* 자료 삭제 작업 *"
            End If

            Enabled = True
        End If
    End Sub

    '//========================
    '// 폼 닫기 할때 이벤트
    '//========================
    Private Sub DatDeltFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed

        ftWriteSettingRtn() ' 세팅값 저장

        GiRunDatDelt = 0    ' 자료삭제실행종료
    End Sub


    '//======================
    '// 매출 시작년월 *버튼
    '//======================
    Private Sub StYearCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StYearCmd.Click
        ' The trimmed text goes out through the shared GsKeyBoardStr, and the same global is read
        ' back as the new text when GiKeyBoardFlg comes back as 1.
        GsKeyBoardStr = Trim(StYearTxt.Text)

        ' GiRunKeyBoard keeps a second keyboard dialog from opening. When it is already set,
        ' GiKeyBoardFlg is forced to 0, so the box keeps its text and gets focus back.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        ' Focus left the box when the button was clicked, so its LostFocus already parsed the old
        ' text. Calling the parser here stores the new value in fiStYear.
        If GiKeyBoardFlg = 1 Then
            StYearTxt.Text = GsKeyBoardStr
            ftStYearLostFocus()
            StMonTxt.Focus()
        Else
            StYearTxt.Focus()
        End If
    End Sub

    '//=======================
    '// 매출 시작년월 입력
    '//=======================
    Private Sub StYearTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles StYearTxt.GotFocus
        ' The yellow background marks the box being edited, and LostFocus turns it white again.
        ' Resetting fiSw arms the clear-on-first-key rule for this box.
        fiSw = 0
        StYearTxt.BackColor = System.Drawing.Color.Yellow
    End Sub
    Private Sub StYearTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles StYearTxt.KeyDown
        ' The first-key test below checks the key code, so main-row and keypad keys both count.

        If fiSw = 0 Then
            ' For example, if the box shows 12 and the first key after focus is 5, the box is
            ' cleared before the character is typed and ends up holding 5. If Left is pressed
            ' first, fiSw becomes 1 without clearing, and later digits edit the existing text.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                StYearTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Escape Then        'ESC 닫기키
            ChtExitCmd.Focus()
        End If
        ' The start year is the top box, so Up keeps focus where it is.
        If e.KeyCode = System.Windows.Forms.Keys.Up Then
            StYearTxt.Focus()

        End If
        ' Down skips the start month and goes to the end year, while Enter moves to the start
        ' month.
        If e.KeyCode = System.Windows.Forms.Keys.Down Then
            EdYearTxt.Focus()
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            StMonTxt.Focus()
        End If
    End Sub

    Private Sub StYearTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles StYearTxt.LostFocus
        StYearTxt.BackColor = System.Drawing.Color.White
        ftStYearLostFocus()
    End Sub
    ''' <summary>
    ''' Parses the box into fiStYear and writes the formatted value back, so the box always shows
    ''' what the field holds. It is called from LostFocus, from the keyboard button and from
    ''' ChtEnterCmd_Click.
    ''' </summary>
    Private Sub ftStYearLostFocus()
        fiStYear = GiStrToInteger4(StYearTxt.Text)
        StYearTxt.Text = GsCstr(fiStYear, 1)
    End Sub

    '//========================
    '// 매출 시작년월 *버튼
    '//========================
    Private Sub StMonCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StMonCmd.Click
        ' Works like StYearCmd_Click for the start month. An accepted value is parsed at once and
        ' focus moves on to the end year.
        GsKeyBoardStr = Trim(StMonTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            StMonTxt.Text = GsKeyBoardStr
            ftStMonLostFocus()
            EdYearTxt.Focus()
        Else
            StMonTxt.Focus()
        End If
    End Sub

    '//======================
    '// 매출 시작년월 입력
    '//======================
    Private Sub StMonTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles StMonTxt.GotFocus
        ' Same highlight and fiSw reset as the other boxes, so the first key typed here may clear
        ' the month.
        fiSw = 0
        StMonTxt.BackColor = System.Drawing.Color.Yellow
    End Sub
    ''' <summary>
    ''' Up returns to the start year. Down and Enter both move to the end year.
    ''' </summary>
    Private Sub StMonTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles StMonTxt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                StMonTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Escape Then        'ESC 닫기키
            ChtExitCmd.Focus()

        End If
        If e.KeyCode = System.Windows.Forms.Keys.Up Then        '위쪽
            StYearTxt.Focus()

        End If
        If e.KeyCode = System.Windows.Forms.Keys.Down Then        '아래쪽
            EdYearTxt.Focus()

        End If
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then        '엔터키
            EdYearTxt.Focus()

        End If
    End Sub

    Private Sub StMonTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles StMonTxt.LostFocus
        StMonTxt.BackColor = System.Drawing.Color.White
        ftStMonLostFocus()
    End Sub
    ''' <summary>
    ''' Parses the start month into fiStMon and writes the formatted value back into the box.
    ''' </summary>
    Private Sub ftStMonLostFocus()
        fiStMon = GiStrToInteger2(StMonTxt.Text)
        StMonTxt.Text = GsCstr(fiStMon, 1)
    End Sub

    '//============================
    '// 매출 종료년월 *버튼
    '//============================
    Private Sub EdYearCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EdYearCmd.Click
        ' Works like StYearCmd_Click for the end year. An accepted value moves focus to the end
        ' month.
        GsKeyBoardStr = Trim(EdYearTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            EdYearTxt.Text = GsKeyBoardStr
            ftEdYearLostFocus()
            EdMonTxt.Focus()
        Else
            EdYearTxt.Focus()
        End If
    End Sub

    '//========================
    '// 매출 종료년월 입력
    '//========================
    Private Sub EdYearTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles EdYearTxt.GotFocus
        fiSw = 0
        EdYearTxt.BackColor = System.Drawing.Color.Yellow
    End Sub
    ''' <summary>
    ''' Up goes back to the start year rather than the start month, Down jumps to the exit button,
    ''' and Enter moves to the end month.
    ''' </summary>
    Private Sub EdYearTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EdYearTxt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                EdYearTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Escape Then        'ESC 닫기키
            ChtExitCmd.Focus()

        End If
        If e.KeyCode = System.Windows.Forms.Keys.Up Then        '위쪽
            StYearTxt.Focus()

        End If
        If e.KeyCode = System.Windows.Forms.Keys.Down Then        '아래쪽
            ChtExitCmd.Focus()
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            EdMonTxt.Focus()
        End If
    End Sub

    Private Sub EdYearTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles EdYearTxt.LostFocus
        EdYearTxt.BackColor = System.Drawing.Color.White
        ftEdYearLostFocus()
    End Sub
    ''' <summary>
    ''' Parses the end year into fiEdYear and writes the formatted value back into the box.
    ''' </summary>
    Private Sub ftEdYearLostFocus()
        fiEdYear = GiStrToInteger4(EdYearTxt.Text)
        EdYearTxt.Text = GsCstr(fiEdYear, 1)
    End Sub
    '//============================
    '// 매출 종료년월 *버튼
    '//============================
    Private Sub EdMonCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EdMonCmd.Click
        ' Works like StYearCmd_Click for the end month. An accepted value sends focus to the exit
        ' button, not the delete button.
        GsKeyBoardStr = Trim(EdMonTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            EdMonTxt.Text = GsKeyBoardStr
            ftEdMonLostFocus()

            ChtExitCmd.Focus()
        Else
            EdMonTxt.Focus()
        End If
    End Sub

    '//========================
    '// 매출 종료년월 입력
    '//========================
    Private Sub EdMonTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles EdMonTxt.GotFocus
        fiSw = 0
        EdMonTxt.BackColor = System.Drawing.Color.Yellow
    End Sub
    ''' <summary>
    ''' This is the last box in the chain: Down, Enter and Escape all move focus to the exit button,
    ''' and Up returns to the end year.
    ''' </summary>
    Private Sub EdMonTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EdMonTxt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                EdMonTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Escape Then        'ESC 닫기키
            ChtExitCmd.Focus()

        End If
        If e.KeyCode = System.Windows.Forms.Keys.Up Then        '위쪽
            EdYearTxt.Focus()

        End If
        If e.KeyCode = System.Windows.Forms.Keys.Down Then        '아래쪽
            ChtExitCmd.Focus()

        End If
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then        '엔터키
            ChtExitCmd.Focus()

        End If
    End Sub

    Private Sub EdMonTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles EdMonTxt.LostFocus
        EdMonTxt.BackColor = System.Drawing.Color.White
        ftEdMonLostFocus()
    End Sub
    ''' <summary>
    ''' Parses the end month into fiEdMon and writes the formatted value back into the box.
    ''' </summary>
    Private Sub ftEdMonLostFocus()
        fiEdMon = GiStrToInteger2(EdMonTxt.Text)
        EdMonTxt.Text = GsCstr(fiEdMon, 1)
    End Sub
    '//=================================
    '// 자료 삭제버튼
    '//=================================
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        ' All four boxes are parsed again so the fields match what is on screen at the moment of
        ' deletion, whichever way the text was last changed.
        ftStYearLostFocus()
        ftStMonLostFocus()
        ftEdYearLostFocus()
        ftEdMonLostFocus()

        ' Answering No leaves every table and label untouched.
        If MsgBox("자료 삭제를 할까요 ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ChtMsg1Lbl.Text = "자료 삭제 작업중 !"
            ChtMsg2Lbl.Text = ""
            ChtMsg3Lbl.Text = ""

            GtMouseWait(1)      'vb마우스 커서 모양 : 모래시계

            ' The button and the whole form are disabled before GtDoEvents repaints, so the user
            ' is not handed a live form while the deletes run.
            ChtEnterCmd.Enabled = False

            Enabled = False

            GtDoEvents()    '화면 강제 다시그리기

            ' ChkMipPris drives GdsLmip and ChkMchPris drives GdsLmch. Each ticked box empties its
            ' whole table with no month filter.
            If ChkTrsPris.Checked = True Then
                ftDeltTrsPris()
            End If
            If ChkMipPris.Checked = True Then
                ftDeltGdsLmip()
            End If
            If ChkMchPris.Checked = True Then
                ftDeltGdsLmch()
            End If

            ' Monthly deletion needs both years to be nonzero and both months to lie from 1 to 12.
            ' An empty or unparsed box leaves its value at zero and skips every month table, but by
            ' then the three price tables above have already been cleared.
            If fiStYear <> 0 AndAlso fiStMon >= 1 AndAlso fiStMon <= 12 AndAlso fiEdYear <> 0 AndAlso fiEdMon >= 1 AndAlso fiEdMon <= 12 Then


                ' When the start month is later than the end month, the empty branch deletes
                ' nothing, yet the labels still end with the completion message. This check and
                ' the 1 to 12 month test are what let the month loops reach their end month and
                ' stop.
                If GsDate8(fiStYear, fiStMon, 0, 0, 0) > GsDate8(fiEdYear, fiEdMon, 0, 0, 0) Then

                ElseIf ChkMonDats.Checked = True Then
                    '------------------------------------
                    ftDeltMipChit(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    ftDeltMipGods(fiStYear, fiStMon, fiEdYear, fiEdMon)

                    ftDeltExtChit(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    ftDeltExtGods(fiStYear, fiStMon, fiEdYear, fiEdMon)

                    ' Each call walks the whole range on its own, so a range of n months runs n
                    ' deletes on each of the eleven tables.
                    ftDeltGdsMast(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    ftDeltPsnMast(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    ftDeltPtsList(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    ftDeltTrsMast(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    ftDeltCarMast(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    ftDeltBnkMast(fiStYear, fiStMon, fiEdYear, fiEdMon)
                    ftDeltExtMast(fiStYear, fiStMon, fiEdYear, fiEdMon)

                    '------------------------------------
                End If

            End If

            ' The form and button are restored only after every chosen table is done, and the
            ' labels are replaced by the completion message whatever was selected.
            Enabled = True

            ChtEnterCmd.Enabled = True

            GtMouseWait(0)      'vb마우스 커서 모양 : 보통

            ChtMsg1Lbl.Text = "삭제완료"
            ChtMsg2Lbl.Text = ""
            ChtMsg3Lbl.Text = ""

        End If
    End Sub

    '//================================
    '// 폼 나가기
    '//================================
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click

        ' Closing fires DatDeltFrm_Closed, which saves the check boxes and clears GiRunDatDelt.
        Me.Close()

    End Sub

    '//=================================
    '// 지정가 삭제
    '//=================================
    Private Sub ftDeltTrsPris()
        ' The labels name the table before GtDoEvents repaints, so the screen shows which table is
        ' being emptied.
        ChtMsg2Lbl.Text = "지정가"
        ChtMsg3Lbl.Text = "TrsPris"

        GtDoEvents()    '화면 강제 다시그리기

        ' There is no Where clause, so every row of TrsPris is removed.
        GAdoCmd.CommandText = " Delete from TrsPris "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery

    End Sub

    '//=================================
    '// 최종매입 삭제
    '//=================================
    Private Sub ftDeltGdsLmip()
        ChtMsg2Lbl.Text = "최종매입"
        ChtMsg3Lbl.Text = "GdsLmip"

        GtDoEvents()    '화면 강제 다시그리기

        ' Removes every row of GdsLmip, whatever its month.
        GAdoCmd.CommandText = " Delete from GdsLmip "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery

    End Sub
    Private Sub ftDeltGdsLmch()
        ChtMsg2Lbl.Text = "최종매출"
        ChtMsg3Lbl.Text = "GdsLmch"

        GtDoEvents()    '화면 강제 다시그리기

        ' Removes every row of GdsLmch, whatever its month.
        GAdoCmd.CommandText = " Delete from GdsLmch "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery

    End Sub

    '//=================================
    '// 매입매출주문자료 년월별 삭제
    '//=================================
    Private Sub ftDeltMipChit(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

' Deletes the current month, stops when it equals the end month, and otherwise advances, rolling
' month 13 into month 1 of the next year. For example, year 10 month 11 to year 11 month 2 deletes
' 10/11, 10/12, 11/1 and 11/2, which is four calls. The loop ends only on an exact match with the
' end month.
ST_LOOP: '//========================================

        ChtMsg2Lbl.Text = "매입매출주문"
        ChtMsg3Lbl.Text = "MipChit[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"

        GtDoEvents()    '화면 강제 다시그리기

        ftDeltMipChitSub(iStYear, iStMon)

        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If

            GoTo ST_LOOP    '루프
        End If
    End Sub

    Private Sub ftDeltMipChitSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Removes the MipChit rows for a single month. Year and month are integers placed directly
        ' into the statement.
        GAdoCmd.CommandText = " Delete from MipChit Where MctYear=" & iYear & " And MctMon=" & iMon & " "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery
    End Sub

    '//=================================
    '// 매입매출주문자료 년월별 삭제
    '//=================================
    Private Sub ftDeltMipGods(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

' Same month walk as ftDeltMipChit, applied to MipGods.
ST_LOOP: '//========================================

        ChtMsg2Lbl.Text = "매입매출주문"
        ChtMsg3Lbl.Text = "MipGods[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"

        GtDoEvents()    '화면 강제 다시그리기

        ftDeltMipGodsSub(iStYear, iStMon)

        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If

            GoTo ST_LOOP    '루프
        End If
    End Sub

    Private Sub ftDeltMipGodsSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Removes the MipGods rows whose McgYear and McgMon match the month given.
        GAdoCmd.CommandText = " Delete from MipGods Where McgYear=" & iYear & " And McgMon=" & iMon & " "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery
    End Sub

    '//=================================
    '// 차량기타주문자료 년월별 삭제
    '//=================================
    Private Sub ftDeltExtChit(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

' Same month walk as ftDeltMipChit, applied to ExtChit.
ST_LOOP: '//========================================

        ChtMsg2Lbl.Text = "차량기타"
        ChtMsg3Lbl.Text = "ExtChit[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"

        GtDoEvents()    '화면 강제 다시그리기

        ftDeltExtChitSub(iStYear, iStMon)

        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If

            GoTo ST_LOOP    '루프
        End If
    End Sub

    Private Sub ftDeltExtChitSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Removes the ExtChit rows whose EctYear and EctMon match the month given.
        GAdoCmd.CommandText = " Delete from ExtChit Where EctYear=" & iYear & " And EctMon=" & iMon & " "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery
    End Sub

    '//=================================
    '// 차량기타마스터 년월별 삭제
    '//=================================
    Private Sub ftDeltExtGods(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

' Same month walk as ftDeltMipChit, applied to ExtGods.
ST_LOOP: '//========================================

        ChtMsg2Lbl.Text = "차량기타"
        ChtMsg3Lbl.Text = "ExtGods[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"

        GtDoEvents()    '화면 강제 다시그리기

        ftDeltExtGodsSub(iStYear, iStMon)

        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If

            GoTo ST_LOOP    '루프
        End If
    End Sub

    Private Sub ftDeltExtGodsSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Removes the ExtGods rows whose EcgYear and EcgMon match the month given.
        GAdoCmd.CommandText = " Delete from ExtGods Where EcgYear=" & iYear & " And EcgMon=" & iMon & " "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery
    End Sub

    '//=================================
    '// 상품재고 년월별 삭제
    '//=================================
    Private Sub ftDeltGdsMast(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

' Same month walk as ftDeltMipChit, applied to GdsMast.
ST_LOOP: '//========================================

        ChtMsg2Lbl.Text = "상품재고"
        ChtMsg3Lbl.Text = "GdsMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"

        GtDoEvents()    '화면 강제 다시그리기

        ftDeltGdsMastSub(iStYear, iStMon)

        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If

            GoTo ST_LOOP    '루프
        End If
    End Sub

    Private Sub ftDeltGdsMastSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Removes the GdsMast rows whose GmsYear and GmsMon match the month given.
        GAdoCmd.CommandText = " Delete from GdsMast Where GmsYear=" & iYear & " And GmsMon=" & iMon & " "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery
    End Sub

    '//=================================
    '// 사원미수마스터 년월별 삭제
    '//=================================
    Private Sub ftDeltPsnMast(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

' Same month walk as ftDeltMipChit, applied to PsnMast.
ST_LOOP: '//========================================

        ChtMsg2Lbl.Text = "사원미수"
        ChtMsg3Lbl.Text = "PsnMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"

        GtDoEvents()    '화면 강제 다시그리기

        ftDeltPsnMastSub(iStYear, iStMon)

        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If

            GoTo ST_LOOP    '루프
        End If
    End Sub

    Private Sub ftDeltPsnMastSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Removes the PsnMast rows whose PmsYear and PmsMon match the month given.
        GAdoCmd.CommandText = " Delete from PsnMast Where PmsYear=" & iYear & " And PmsMon=" & iMon & " "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery
    End Sub

    '//=================================
    '// 사원수금 년월별 삭제
    '//=================================
    Private Sub ftDeltPtsList(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

' Same month walk as ftDeltMipChit, applied to PtsList.
ST_LOOP: '//========================================

        ChtMsg2Lbl.Text = "사원미수"
        ChtMsg3Lbl.Text = "PtsList[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"

        GtDoEvents()    '화면 강제 다시그리기

        ftDeltPtsListSub(iStYear, iStMon)

        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If

            GoTo ST_LOOP    '루프
        End If
    End Sub

    Private Sub ftDeltPtsListSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Removes the PtsList rows whose PtlYear and PtlMon match the month given.
        GAdoCmd.CommandText = " Delete from PtsList Where PtlYear=" & iYear & " And PtlMon=" & iMon & " "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery
    End Sub

    '//=================================
    '// 거래미수마스터 년월별 삭제
    '//=================================
    Private Sub ftDeltTrsMast(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

' Same month walk as ftDeltMipChit, applied to TrsMast.
ST_LOOP: '//========================================

        ChtMsg2Lbl.Text = "거래미수"
        ChtMsg3Lbl.Text = "TrsMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"

        GtDoEvents()    '화면 강제 다시그리기

        ftDeltTrsMastSub(iStYear, iStMon)

        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If

            GoTo ST_LOOP    '루프
        End If
    End Sub

    Private Sub ftDeltTrsMastSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Removes the TrsMast rows whose TmsYear and TmsMon match the month given.
        GAdoCmd.CommandText = " Delete from TrsMast Where TmsYear=" & iYear & " And TmsMon=" & iMon & " "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery
    End Sub

    '//=================================
    '// 차량재고 년월별 삭제
    '//=================================
    Private Sub ftDeltCarMast(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

' Same month walk as ftDeltMipChit, applied to CarMast.
ST_LOOP: '//========================================

        ChtMsg2Lbl.Text = "차량재고"
        ChtMsg3Lbl.Text = "CarMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"

        GtDoEvents()    '화면 강제 다시그리기

        ftDeltCarMastSub(iStYear, iStMon)

        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If

            GoTo ST_LOOP    '루프
        End If
    End Sub

    Private Sub ftDeltCarMastSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Removes the CarMast rows whose CmsYear and CmsMon match the month given.
        GAdoCmd.CommandText = " Delete from CarMast Where CmsYear=" & iYear & " And CmsMon=" & iMon & " "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery

    End Sub

    '//=================================
    '// 창고재고 년월별 삭제
    '//=================================
    Private Sub ftDeltBnkMast(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

' Same month walk as ftDeltMipChit, applied to BnkMast.
ST_LOOP: '//========================================

        ChtMsg2Lbl.Text = "창고재고"
        ChtMsg3Lbl.Text = "BnkMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"

        GtDoEvents()    '화면 강제 다시그리기

        ftDeltBnkMastSub(iStYear, iStMon)

        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If

            GoTo ST_LOOP    '루프
        End If
    End Sub

    Private Sub ftDeltBnkMastSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Removes the BnkMast rows whose BmsYear and BmsMon match the month given.
        GAdoCmd.CommandText = " Delete from BnkMast Where BmsYear=" & iYear & " And BmsMon=" & iMon & " "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery
    End Sub

    '//=================================
    '// 기타재고 년월별 삭제
    '//=================================
    Private Sub ftDeltExtMast(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

' Same month walk as ftDeltMipChit, applied to ExtMast, the last table in the delete order.
ST_LOOP: '//========================================

        ChtMsg2Lbl.Text = "기타재고"
        ChtMsg3Lbl.Text = "ExtMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"

        GtDoEvents()    '화면 강제 다시그리기

        ftDeltExtMastSub(iStYear, iStMon)

        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If

            GoTo ST_LOOP    '루프
        End If
    End Sub

    Private Sub ftDeltExtMastSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Removes the ExtMast rows whose EmsYear and EmsMon match the month given.
        GAdoCmd.CommandText = " Delete from ExtMast Where EmsYear=" & iYear & " And EmsMon=" & iMon & " "

        Dim RowCnt As Long

        RowCnt = GAdoCmd.ExecuteNonQuery
    End Sub


    '//==========================================
    '// 환경설정 읽는다
    '//==========================================
    Private Sub ftReadSettingRtn()

        ' A stored value of 1 checks the box, and any other value leaves it unchecked.
        ChkTrsPris.Checked = IIf(GiGetRegistry("DatDeltTrsPris", 1) = 1, True, False)
        ChkMipPris.Checked = IIf(GiGetRegistry("DatDeltMipPris", 1) = 1, True, False)
        ChkMchPris.Checked = IIf(GiGetRegistry("DatDeltMchPris", 1) = 1, True, False)
        ChkMonDats.Checked = IIf(GiGetRegistry("DatDeltMonDats", 1) = 1, True, False)

    End Sub

    '//==========================================
    '// 환경설정 쓴다
    '//==========================================
    Private Sub ftWriteSettingRtn()

        ' Writes 1 for a checked box and 0 otherwise under the same keys ftReadSettingRtn reads,
        ' so the next load restores these states.
        GiUpdateRegistry("DatDeltTrsPris", IIf(ChkTrsPris.Checked = True, 1, 0), 1)
        GiUpdateRegistry("DatDeltMipPris", IIf(ChkMipPris.Checked = True, 1, 0), 1)
        GiUpdateRegistry("DatDeltMchPris", IIf(ChkMchPris.Checked = True, 1, 0), 1)
        GiUpdateRegistry("DatDeltMonDats", IIf(ChkMonDats.Checked = True, 1, 0), 1)

    End Sub

End Class
