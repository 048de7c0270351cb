''' <summary>
''' 초기 설정 작업: makes any missing table with GtCreateTable and puts the blank edit rows of
''' ChtEditPda and GdsEditPda back. It refuses while unsent slips remain, as DatDeltFrm does.
''' </summary>
Public Class PdaInitFrm

    Private fiFirstRun As Integer   '최초실행

    Private Sub PdaInitFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        GtMouseWait(0)      'vb마우스 커서 모양 : 보통

        GiRunPdaInit = 1    '초기설정실행중

        fiFirstRun = 0      '최초실행

    End Sub

    Private Sub PdaInitFrm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        If fiFirstRun = 0 Then

            Enabled = False

            fiFirstRun = 1

            GtDoEvents()    '화면 강제 다시그리기

            '//=================================
            '// 화면것수 읽어 - 설정조건 체크
            '//=================================
            GtPdaChitCount()
            If GoPdaChitCount <> 0 Then
                ComNameLbl.Text = "* 설정불가 (입력전표있음) *"
                ChtMsg1Lbl.Text = "매출전표(" & GoPdaChitCountMch & "),주문전표(" & GoPdaChitCountJmn & ")"
                ChtMsg2Lbl.Text = "매입전표(" & GoPdaChitCountMip & "),전표로그(" & GoPdaChitCountLog & ")"
                ChtMsg3Lbl.Text = "기타전표(" & GoPdaChitCountExt & ")"

                ChtEnterCmd.Enabled = False
            Else
                ComNameLbl.Text = "* 초기 설정 작업 *"
            End If

            Enabled = True
        End If
    End Sub

    Private Sub PdaInitFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed

        GiRunPdaInit = 0    '초기설정실행종료

    End Sub

    '//=================================
    '// 초기 설정 버튼
    '//=================================
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        If MsgBox("초기 설정을 할까요 ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ChtMsg1Lbl.Text = "초기 설정 작업중 !"
            ChtMsg2Lbl.Text = ""
            ChtMsg3Lbl.Text = ""

            GtMouseWait(1)      'vb마우스 커서 모양 : 모래시계

            ChtEnterCmd.Enabled = False

            Enabled = False

            GtDoEvents()    '화면 강제 다시그리기

            ChtMsg2Lbl.Text = "Table 점검" : ChtMsg3Lbl.Text = "" : GtDoEvents()
            GtCreateTable()
            ChtMsg2Lbl.Text = "전표입력" : ChtMsg3Lbl.Text = "ChtEditPda" : GtDoEvents()
            GtInitEditPda("ChtEditPda")
            ChtMsg2Lbl.Text = "수량입력" : ChtMsg3Lbl.Text = "GdsEditPda" : GtDoEvents()
            GtInitEditPda("GdsEditPda")

            Enabled = True

            ChtEnterCmd.Enabled = True

            GtMouseWait(0)      'vb마우스 커서 모양 : 보통

            ChtMsg1Lbl.Text = "설정완료"
            ChtMsg2Lbl.Text = ""
            ChtMsg3Lbl.Text = ""

        End If
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click

        Me.Close()

    End Sub

End Class
