<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrsListFrm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ChtSetsFme = New System.Windows.Forms.Panel
        Me.ChtPsnHelpCmd = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ChtPtsSel1Opt = New System.Windows.Forms.RadioButton
        Me.ChtPtsSel0Opt = New System.Windows.Forms.RadioButton
        Me.ChtPtsSel2Opt = New System.Windows.Forms.RadioButton
        Me.ChtPsnNameTxt = New System.Windows.Forms.TextBox
        Me.ChtPsnNoTxt = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.ChtPsnNoCmd = New System.Windows.Forms.Button
        Me.SetTrsNormChk = New System.Windows.Forms.CheckBox
        Me.ChtCloseCmd = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ChtOdr2Opt = New System.Windows.Forms.RadioButton
        Me.ChtOdr1Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrintCmd = New System.Windows.Forms.Button
        Me.ChtSetsCmd = New System.Windows.Forms.Button
        Me.ChtSeltCmd = New System.Windows.Forms.Button
        Me.ChtEditCmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.GotoEndCmd = New System.Windows.Forms.Button
        Me.GotoPgDnCmd = New System.Windows.Forms.Button
        Me.GotoDownCmd = New System.Windows.Forms.Button
        Me.GotoUpCmd = New System.Windows.Forms.Button
        Me.GotoPgUpCmd = New System.Windows.Forms.Button
        Me.GotoHomeCmd = New System.Windows.Forms.Button
        Me.ChtViewCmd = New System.Windows.Forms.Button
        Me.InitColsCmd = New System.Windows.Forms.Button
        Me.ChtTitleFme = New System.Windows.Forms.Panel
        Me.ChtTitleCmd = New System.Windows.Forms.Button
        Me.ChtView2Cmd = New System.Windows.Forms.Button
        Me.ChtSetsFme.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ChtTitleFme.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChtSetsFme
        '
        Me.ChtSetsFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSetsFme.Controls.Add(Me.ChtPsnHelpCmd)
        Me.ChtSetsFme.Controls.Add(Me.Panel2)
        Me.ChtSetsFme.Controls.Add(Me.ChtPsnNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtPsnNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.Button1)
        Me.ChtSetsFme.Controls.Add(Me.ChtPsnNoCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetTrsNormChk)
        Me.ChtSetsFme.Controls.Add(Me.ChtCloseCmd)
        Me.ChtSetsFme.Controls.Add(Me.Panel1)
        Me.ChtSetsFme.Location = New System.Drawing.Point(12, 56)
        Me.ChtSetsFme.Name = "ChtSetsFme"
        Me.ChtSetsFme.Size = New System.Drawing.Size(214, 204)
        Me.ChtSetsFme.Visible = False
        '
        'ChtPsnHelpCmd
        '
        Me.ChtPsnHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChtPsnHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPsnHelpCmd.Location = New System.Drawing.Point(40, 50)
        Me.ChtPsnHelpCmd.Name = "ChtPsnHelpCmd"
        Me.ChtPsnHelpCmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtPsnHelpCmd.TabIndex = 124
        Me.ChtPsnHelpCmd.Text = "?"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.Controls.Add(Me.ChtPtsSel1Opt)
        Me.Panel2.Controls.Add(Me.ChtPtsSel0Opt)
        Me.Panel2.Controls.Add(Me.ChtPtsSel2Opt)
        Me.Panel2.Location = New System.Drawing.Point(55, 28)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(154, 20)
        '
        'ChtPtsSel1Opt
        '
        Me.ChtPtsSel1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPtsSel1Opt.Location = New System.Drawing.Point(53, 3)
        Me.ChtPtsSel1Opt.Name = "ChtPtsSel1Opt"
        Me.ChtPtsSel1Opt.Size = New System.Drawing.Size(47, 16)
        Me.ChtPtsSel1Opt.TabIndex = 11
        Me.ChtPtsSel1Opt.TabStop = False
        Me.ChtPtsSel1Opt.Text = "매입"
        '
        'ChtPtsSel0Opt
        '
        Me.ChtPtsSel0Opt.Checked = True
        Me.ChtPtsSel0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPtsSel0Opt.Location = New System.Drawing.Point(5, 3)
        Me.ChtPtsSel0Opt.Name = "ChtPtsSel0Opt"
        Me.ChtPtsSel0Opt.Size = New System.Drawing.Size(47, 16)
        Me.ChtPtsSel0Opt.TabIndex = 10
        Me.ChtPtsSel0Opt.Text = "전체"
        '
        'ChtPtsSel2Opt
        '
        Me.ChtPtsSel2Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPtsSel2Opt.Location = New System.Drawing.Point(103, 3)
        Me.ChtPtsSel2Opt.Name = "ChtPtsSel2Opt"
        Me.ChtPtsSel2Opt.Size = New System.Drawing.Size(47, 16)
        Me.ChtPtsSel2Opt.TabIndex = 8
        Me.ChtPtsSel2Opt.TabStop = False
        Me.ChtPtsSel2Opt.Text = "매출"
        '
        'ChtPsnNameTxt
        '
        Me.ChtPsnNameTxt.Enabled = False
        Me.ChtPsnNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPsnNameTxt.Location = New System.Drawing.Point(105, 50)
        Me.ChtPsnNameTxt.Name = "ChtPsnNameTxt"
        Me.ChtPsnNameTxt.Size = New System.Drawing.Size(104, 21)
        Me.ChtPsnNameTxt.TabIndex = 123
        '
        'ChtPsnNoTxt
        '
        Me.ChtPsnNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPsnNoTxt.Location = New System.Drawing.Point(55, 50)
        Me.ChtPsnNoTxt.Name = "ChtPsnNoTxt"
        Me.ChtPsnNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.ChtPsnNoTxt.TabIndex = 122
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Silver
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button1.Location = New System.Drawing.Point(5, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 21)
        Me.Button1.TabIndex = 121
        Me.Button1.Text = "선택"
        '
        'ChtPsnNoCmd
        '
        Me.ChtPsnNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtPsnNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPsnNoCmd.Location = New System.Drawing.Point(5, 50)
        Me.ChtPsnNoCmd.Name = "ChtPsnNoCmd"
        Me.ChtPsnNoCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtPsnNoCmd.TabIndex = 120
        Me.ChtPsnNoCmd.Text = "담당"
        '
        'SetTrsNormChk
        '
        Me.SetTrsNormChk.BackColor = System.Drawing.Color.Yellow
        Me.SetTrsNormChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetTrsNormChk.Location = New System.Drawing.Point(5, 182)
        Me.SetTrsNormChk.Name = "SetTrsNormChk"
        Me.SetTrsNormChk.Size = New System.Drawing.Size(125, 16)
        Me.SetTrsNormChk.TabIndex = 46
        Me.SetTrsNormChk.Text = "정상거래처조회"
        '
        'ChtCloseCmd
        '
        Me.ChtCloseCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtCloseCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtCloseCmd.Location = New System.Drawing.Point(174, 180)
        Me.ChtCloseCmd.Name = "ChtCloseCmd"
        Me.ChtCloseCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtCloseCmd.TabIndex = 7
        Me.ChtCloseCmd.Text = "닫기"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ChtOdr2Opt)
        Me.Panel1.Controls.Add(Me.ChtOdr1Opt)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(103, 21)
        '
        'ChtOdr2Opt
        '
        Me.ChtOdr2Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOdr2Opt.Location = New System.Drawing.Point(51, 3)
        Me.ChtOdr2Opt.Name = "ChtOdr2Opt"
        Me.ChtOdr2Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtOdr2Opt.TabIndex = 10
        Me.ChtOdr2Opt.Text = "이름"
        '
        'ChtOdr1Opt
        '
        Me.ChtOdr1Opt.Checked = True
        Me.ChtOdr1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOdr1Opt.Location = New System.Drawing.Point(5, 3)
        Me.ChtOdr1Opt.Name = "ChtOdr1Opt"
        Me.ChtOdr1Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtOdr1Opt.TabIndex = 8
        Me.ChtOdr1Opt.Text = "번호"
        '
        'ChtPrintCmd
        '
        Me.ChtPrintCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtPrintCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrintCmd.Location = New System.Drawing.Point(157, 5)
        Me.ChtPrintCmd.Name = "ChtPrintCmd"
        Me.ChtPrintCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtPrintCmd.TabIndex = 4
        Me.ChtPrintCmd.Text = "출력"
        '
        'ChtSetsCmd
        '
        Me.ChtSetsCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtSetsCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetsCmd.Location = New System.Drawing.Point(119, 5)
        Me.ChtSetsCmd.Name = "ChtSetsCmd"
        Me.ChtSetsCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtSetsCmd.TabIndex = 3
        Me.ChtSetsCmd.Text = "설정"
        '
        'ChtSeltCmd
        '
        Me.ChtSeltCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSeltCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSeltCmd.Location = New System.Drawing.Point(81, 5)
        Me.ChtSeltCmd.Name = "ChtSeltCmd"
        Me.ChtSeltCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtSeltCmd.TabIndex = 2
        Me.ChtSeltCmd.Text = "조건"
        '
        'ChtEditCmd
        '
        Me.ChtEditCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEditCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEditCmd.Location = New System.Drawing.Point(43, 5)
        Me.ChtEditCmd.Name = "ChtEditCmd"
        Me.ChtEditCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtEditCmd.TabIndex = 1
        Me.ChtEditCmd.Text = "구분"
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtExitCmd.Location = New System.Drawing.Point(195, 5)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(38, 20)
        Me.ChtExitCmd.TabIndex = 5
        Me.ChtExitCmd.Text = "종료"
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(5, 5)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtEnterCmd.TabIndex = 0
        Me.ChtEnterCmd.Text = "조회"
        '
        'DataGrid1
        '
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular)
        Me.DataGrid1.Location = New System.Drawing.Point(5, 49)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGrid1.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGrid1.Size = New System.Drawing.Size(228, 218)
        Me.DataGrid1.TabIndex = 10
        '
        'GotoEndCmd
        '
        Me.GotoEndCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoEndCmd.Location = New System.Drawing.Point(213, 27)
        Me.GotoEndCmd.Name = "GotoEndCmd"
        Me.GotoEndCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoEndCmd.TabIndex = 102
        Me.GotoEndCmd.Text = "끝"
        '
        'GotoPgDnCmd
        '
        Me.GotoPgDnCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgDnCmd.Location = New System.Drawing.Point(193, 27)
        Me.GotoPgDnCmd.Name = "GotoPgDnCmd"
        Me.GotoPgDnCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoPgDnCmd.TabIndex = 101
        Me.GotoPgDnCmd.Text = "▶"
        '
        'GotoDownCmd
        '
        Me.GotoDownCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoDownCmd.Location = New System.Drawing.Point(173, 27)
        Me.GotoDownCmd.Name = "GotoDownCmd"
        Me.GotoDownCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoDownCmd.TabIndex = 100
        Me.GotoDownCmd.Text = "▷"
        '
        'GotoUpCmd
        '
        Me.GotoUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoUpCmd.Location = New System.Drawing.Point(153, 27)
        Me.GotoUpCmd.Name = "GotoUpCmd"
        Me.GotoUpCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoUpCmd.TabIndex = 99
        Me.GotoUpCmd.Text = "◁"
        '
        'GotoPgUpCmd
        '
        Me.GotoPgUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgUpCmd.Location = New System.Drawing.Point(133, 27)
        Me.GotoPgUpCmd.Name = "GotoPgUpCmd"
        Me.GotoPgUpCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoPgUpCmd.TabIndex = 98
        Me.GotoPgUpCmd.Text = "◀"
        '
        'GotoHomeCmd
        '
        Me.GotoHomeCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoHomeCmd.Location = New System.Drawing.Point(113, 27)
        Me.GotoHomeCmd.Name = "GotoHomeCmd"
        Me.GotoHomeCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoHomeCmd.TabIndex = 97
        Me.GotoHomeCmd.Text = "첨"
        '
        'ChtViewCmd
        '
        Me.ChtViewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtViewCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtViewCmd.Location = New System.Drawing.Point(5, 27)
        Me.ChtViewCmd.Name = "ChtViewCmd"
        Me.ChtViewCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtViewCmd.TabIndex = 103
        Me.ChtViewCmd.Text = "거래"
        '
        'InitColsCmd
        '
        Me.InitColsCmd.BackColor = System.Drawing.Color.Gray
        Me.InitColsCmd.Location = New System.Drawing.Point(7, 51)
        Me.InitColsCmd.Name = "InitColsCmd"
        Me.InitColsCmd.Size = New System.Drawing.Size(18, 15)
        Me.InitColsCmd.TabIndex = 107
        Me.InitColsCmd.Text = "~"
        '
        'ChtTitleFme
        '
        Me.ChtTitleFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtTitleFme.Controls.Add(Me.ChtTitleCmd)
        Me.ChtTitleFme.Location = New System.Drawing.Point(0, 269)
        Me.ChtTitleFme.Name = "ChtTitleFme"
        Me.ChtTitleFme.Size = New System.Drawing.Size(238, 23)
        Me.ChtTitleFme.Visible = False
        '
        'ChtTitleCmd
        '
        Me.ChtTitleCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTitleCmd.Location = New System.Drawing.Point(5, 2)
        Me.ChtTitleCmd.Name = "ChtTitleCmd"
        Me.ChtTitleCmd.Size = New System.Drawing.Size(228, 19)
        Me.ChtTitleCmd.TabIndex = 2
        '
        'ChtView2Cmd
        '
        Me.ChtView2Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtView2Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtView2Cmd.Location = New System.Drawing.Point(43, 27)
        Me.ChtView2Cmd.Name = "ChtView2Cmd"
        Me.ChtView2Cmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtView2Cmd.TabIndex = 126
        '
        'TrsListFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.ChtView2Cmd)
        Me.Controls.Add(Me.ChtTitleFme)
        Me.Controls.Add(Me.ChtSetsFme)
        Me.Controls.Add(Me.InitColsCmd)
        Me.Controls.Add(Me.ChtViewCmd)
        Me.Controls.Add(Me.GotoEndCmd)
        Me.Controls.Add(Me.GotoPgDnCmd)
        Me.Controls.Add(Me.GotoDownCmd)
        Me.Controls.Add(Me.GotoUpCmd)
        Me.Controls.Add(Me.GotoPgUpCmd)
        Me.Controls.Add(Me.GotoHomeCmd)
        Me.Controls.Add(Me.ChtPrintCmd)
        Me.Controls.Add(Me.ChtSetsCmd)
        Me.Controls.Add(Me.ChtSeltCmd)
        Me.Controls.Add(Me.ChtEditCmd)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.Controls.Add(Me.ChtEnterCmd)
        Me.Controls.Add(Me.DataGrid1)
        Me.Name = "TrsListFrm"
        Me.Text = "거래 등록 현황"
        Me.ChtSetsFme.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ChtTitleFme.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents ChtCloseCmd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChtOdr2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtOdr1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrintCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSeltCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEditCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents SetTrsNormChk As System.Windows.Forms.CheckBox
    Friend WithEvents GotoEndCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgDnCmd As System.Windows.Forms.Button
    Friend WithEvents GotoDownCmd As System.Windows.Forms.Button
    Friend WithEvents GotoUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoHomeCmd As System.Windows.Forms.Button
    Friend WithEvents ChtViewCmd As System.Windows.Forms.Button
    Friend WithEvents InitColsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTitleFme As System.Windows.Forms.Panel
    Friend WithEvents ChtTitleCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPsnHelpCmd As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ChtPtsSel0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPtsSel2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPsnNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ChtPsnNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPtsSel1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtView2Cmd As System.Windows.Forms.Button
End Class
