<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrsPrisFrm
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
        Me.ChtGdsHelpCmd = New System.Windows.Forms.Button
        Me.ChtTrsHelpCmd = New System.Windows.Forms.Button
        Me.ChtGdsNo2Cmd = New System.Windows.Forms.Button
        Me.ChtGdsNo1Cmd = New System.Windows.Forms.Button
        Me.SetGdsNorm2Chk = New System.Windows.Forms.CheckBox
        Me.ChtGdsKygTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsNameTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo2Txt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo1Txt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo0Txt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo0Cmd = New System.Windows.Forms.Button
        Me.ChtTrsNoCmd = New System.Windows.Forms.Button
        Me.ChtTrsNameTxt = New System.Windows.Forms.TextBox
        Me.ChtTrsNoTxt = New System.Windows.Forms.TextBox
        Me.SetGdsNormChk = New System.Windows.Forms.CheckBox
        Me.ChtCloseCmd = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ChtOdr2Opt = New System.Windows.Forms.RadioButton
        Me.ChtOdr1Opt = New System.Windows.Forms.RadioButton
        Me.InitColsCmd = New System.Windows.Forms.Button
        Me.ChtViewCmd = New System.Windows.Forms.Button
        Me.GotoEndCmd = New System.Windows.Forms.Button
        Me.GotoPgDnCmd = New System.Windows.Forms.Button
        Me.GotoDownCmd = New System.Windows.Forms.Button
        Me.GotoUpCmd = New System.Windows.Forms.Button
        Me.GotoPgUpCmd = New System.Windows.Forms.Button
        Me.GotoHomeCmd = New System.Windows.Forms.Button
        Me.ChtPrintCmd = New System.Windows.Forms.Button
        Me.ChtSetsCmd = New System.Windows.Forms.Button
        Me.ChtSeltCmd = New System.Windows.Forms.Button
        Me.ChtEditCmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.ChtView2Cmd = New System.Windows.Forms.Button
        Me.ChtTitleFme = New System.Windows.Forms.Panel
        Me.ChtTitleCmd = New System.Windows.Forms.Button
        Me.ChtSetsFme.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ChtTitleFme.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChtSetsFme
        '
        Me.ChtSetsFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSetsFme.Controls.Add(Me.ChtGdsHelpCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtTrsHelpCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtGdsNo2Cmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtGdsNo1Cmd)
        Me.ChtSetsFme.Controls.Add(Me.SetGdsNorm2Chk)
        Me.ChtSetsFme.Controls.Add(Me.ChtGdsKygTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtGdsNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtGdsNo2Txt)
        Me.ChtSetsFme.Controls.Add(Me.ChtGdsNo1Txt)
        Me.ChtSetsFme.Controls.Add(Me.ChtGdsNo0Txt)
        Me.ChtSetsFme.Controls.Add(Me.ChtGdsNo0Cmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtTrsNoCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtTrsNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtTrsNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetGdsNormChk)
        Me.ChtSetsFme.Controls.Add(Me.ChtCloseCmd)
        Me.ChtSetsFme.Controls.Add(Me.Panel1)
        Me.ChtSetsFme.Location = New System.Drawing.Point(12, 56)
        Me.ChtSetsFme.Name = "ChtSetsFme"
        Me.ChtSetsFme.Size = New System.Drawing.Size(214, 204)
        Me.ChtSetsFme.Visible = False
        '
        'ChtGdsHelpCmd
        '
        Me.ChtGdsHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChtGdsHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsHelpCmd.Location = New System.Drawing.Point(40, 50)
        Me.ChtGdsHelpCmd.Name = "ChtGdsHelpCmd"
        Me.ChtGdsHelpCmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtGdsHelpCmd.TabIndex = 116
        Me.ChtGdsHelpCmd.Text = "?"
        '
        'ChtTrsHelpCmd
        '
        Me.ChtTrsHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChtTrsHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTrsHelpCmd.Location = New System.Drawing.Point(40, 28)
        Me.ChtTrsHelpCmd.Name = "ChtTrsHelpCmd"
        Me.ChtTrsHelpCmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtTrsHelpCmd.TabIndex = 115
        Me.ChtTrsHelpCmd.Text = "?"
        '
        'ChtGdsNo2Cmd
        '
        Me.ChtGdsNo2Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsNo2Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsNo2Cmd.Location = New System.Drawing.Point(126, 50)
        Me.ChtGdsNo2Cmd.Name = "ChtGdsNo2Cmd"
        Me.ChtGdsNo2Cmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtGdsNo2Cmd.TabIndex = 114
        Me.ChtGdsNo2Cmd.Text = "k"
        '
        'ChtGdsNo1Cmd
        '
        Me.ChtGdsNo1Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsNo1Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsNo1Cmd.Location = New System.Drawing.Point(83, 50)
        Me.ChtGdsNo1Cmd.Name = "ChtGdsNo1Cmd"
        Me.ChtGdsNo1Cmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtGdsNo1Cmd.TabIndex = 112
        Me.ChtGdsNo1Cmd.Text = "k"
        '
        'SetGdsNorm2Chk
        '
        Me.SetGdsNorm2Chk.BackColor = System.Drawing.Color.Yellow
        Me.SetGdsNorm2Chk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetGdsNorm2Chk.Location = New System.Drawing.Point(5, 163)
        Me.SetGdsNorm2Chk.Name = "SetGdsNorm2Chk"
        Me.SetGdsNorm2Chk.Size = New System.Drawing.Size(125, 16)
        Me.SetGdsNorm2Chk.TabIndex = 77
        Me.SetGdsNorm2Chk.Text = "정상거래처조회"
        '
        'ChtGdsKygTxt
        '
        Me.ChtGdsKygTxt.Enabled = False
        Me.ChtGdsKygTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsKygTxt.Location = New System.Drawing.Point(134, 72)
        Me.ChtGdsKygTxt.Name = "ChtGdsKygTxt"
        Me.ChtGdsKygTxt.Size = New System.Drawing.Size(75, 21)
        Me.ChtGdsKygTxt.TabIndex = 76
        '
        'ChtGdsNameTxt
        '
        Me.ChtGdsNameTxt.Enabled = False
        Me.ChtGdsNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsNameTxt.Location = New System.Drawing.Point(5, 72)
        Me.ChtGdsNameTxt.Name = "ChtGdsNameTxt"
        Me.ChtGdsNameTxt.Size = New System.Drawing.Size(128, 21)
        Me.ChtGdsNameTxt.TabIndex = 75
        '
        'ChtGdsNo2Txt
        '
        Me.ChtGdsNo2Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsNo2Txt.Location = New System.Drawing.Point(140, 50)
        Me.ChtGdsNo2Txt.Name = "ChtGdsNo2Txt"
        Me.ChtGdsNo2Txt.Size = New System.Drawing.Size(36, 21)
        Me.ChtGdsNo2Txt.TabIndex = 74
        '
        'ChtGdsNo1Txt
        '
        Me.ChtGdsNo1Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsNo1Txt.Location = New System.Drawing.Point(97, 50)
        Me.ChtGdsNo1Txt.Name = "ChtGdsNo1Txt"
        Me.ChtGdsNo1Txt.Size = New System.Drawing.Size(28, 21)
        Me.ChtGdsNo1Txt.TabIndex = 73
        '
        'ChtGdsNo0Txt
        '
        Me.ChtGdsNo0Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsNo0Txt.Location = New System.Drawing.Point(54, 50)
        Me.ChtGdsNo0Txt.Name = "ChtGdsNo0Txt"
        Me.ChtGdsNo0Txt.Size = New System.Drawing.Size(28, 21)
        Me.ChtGdsNo0Txt.TabIndex = 72
        '
        'ChtGdsNo0Cmd
        '
        Me.ChtGdsNo0Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsNo0Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsNo0Cmd.Location = New System.Drawing.Point(5, 50)
        Me.ChtGdsNo0Cmd.Name = "ChtGdsNo0Cmd"
        Me.ChtGdsNo0Cmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtGdsNo0Cmd.TabIndex = 71
        Me.ChtGdsNo0Cmd.Text = "상품"
        '
        'ChtTrsNoCmd
        '
        Me.ChtTrsNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtTrsNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTrsNoCmd.Location = New System.Drawing.Point(5, 28)
        Me.ChtTrsNoCmd.Name = "ChtTrsNoCmd"
        Me.ChtTrsNoCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtTrsNoCmd.TabIndex = 70
        Me.ChtTrsNoCmd.Text = "거래"
        '
        'ChtTrsNameTxt
        '
        Me.ChtTrsNameTxt.Enabled = False
        Me.ChtTrsNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTrsNameTxt.Location = New System.Drawing.Point(104, 28)
        Me.ChtTrsNameTxt.Name = "ChtTrsNameTxt"
        Me.ChtTrsNameTxt.Size = New System.Drawing.Size(105, 21)
        Me.ChtTrsNameTxt.TabIndex = 69
        '
        'ChtTrsNoTxt
        '
        Me.ChtTrsNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTrsNoTxt.Location = New System.Drawing.Point(54, 28)
        Me.ChtTrsNoTxt.Name = "ChtTrsNoTxt"
        Me.ChtTrsNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.ChtTrsNoTxt.TabIndex = 68
        '
        'SetGdsNormChk
        '
        Me.SetGdsNormChk.BackColor = System.Drawing.Color.Yellow
        Me.SetGdsNormChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetGdsNormChk.Location = New System.Drawing.Point(5, 182)
        Me.SetGdsNormChk.Name = "SetGdsNormChk"
        Me.SetGdsNormChk.Size = New System.Drawing.Size(111, 16)
        Me.SetGdsNormChk.TabIndex = 55
        Me.SetGdsNormChk.Text = "정상상품조회"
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
        'InitColsCmd
        '
        Me.InitColsCmd.BackColor = System.Drawing.Color.Gray
        Me.InitColsCmd.Location = New System.Drawing.Point(7, 51)
        Me.InitColsCmd.Name = "InitColsCmd"
        Me.InitColsCmd.Size = New System.Drawing.Size(18, 15)
        Me.InitColsCmd.TabIndex = 123
        Me.InitColsCmd.Text = "~"
        '
        'ChtViewCmd
        '
        Me.ChtViewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtViewCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtViewCmd.Location = New System.Drawing.Point(5, 27)
        Me.ChtViewCmd.Name = "ChtViewCmd"
        Me.ChtViewCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtViewCmd.TabIndex = 122
        Me.ChtViewCmd.Text = "상품"
        '
        'GotoEndCmd
        '
        Me.GotoEndCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoEndCmd.Location = New System.Drawing.Point(213, 27)
        Me.GotoEndCmd.Name = "GotoEndCmd"
        Me.GotoEndCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoEndCmd.TabIndex = 121
        Me.GotoEndCmd.Text = "끝"
        '
        'GotoPgDnCmd
        '
        Me.GotoPgDnCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgDnCmd.Location = New System.Drawing.Point(193, 27)
        Me.GotoPgDnCmd.Name = "GotoPgDnCmd"
        Me.GotoPgDnCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoPgDnCmd.TabIndex = 120
        Me.GotoPgDnCmd.Text = "▶"
        '
        'GotoDownCmd
        '
        Me.GotoDownCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoDownCmd.Location = New System.Drawing.Point(173, 27)
        Me.GotoDownCmd.Name = "GotoDownCmd"
        Me.GotoDownCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoDownCmd.TabIndex = 119
        Me.GotoDownCmd.Text = "▷"
        '
        'GotoUpCmd
        '
        Me.GotoUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoUpCmd.Location = New System.Drawing.Point(153, 27)
        Me.GotoUpCmd.Name = "GotoUpCmd"
        Me.GotoUpCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoUpCmd.TabIndex = 118
        Me.GotoUpCmd.Text = "◁"
        '
        'GotoPgUpCmd
        '
        Me.GotoPgUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgUpCmd.Location = New System.Drawing.Point(133, 27)
        Me.GotoPgUpCmd.Name = "GotoPgUpCmd"
        Me.GotoPgUpCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoPgUpCmd.TabIndex = 117
        Me.GotoPgUpCmd.Text = "◀"
        '
        'GotoHomeCmd
        '
        Me.GotoHomeCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoHomeCmd.Location = New System.Drawing.Point(113, 27)
        Me.GotoHomeCmd.Name = "GotoHomeCmd"
        Me.GotoHomeCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoHomeCmd.TabIndex = 116
        Me.GotoHomeCmd.Text = "첨"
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
        Me.DataGrid1.TabIndex = 112
        '
        'ChtView2Cmd
        '
        Me.ChtView2Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtView2Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtView2Cmd.Location = New System.Drawing.Point(43, 27)
        Me.ChtView2Cmd.Name = "ChtView2Cmd"
        Me.ChtView2Cmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtView2Cmd.TabIndex = 124
        Me.ChtView2Cmd.Text = "거래"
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
        'TrsPrisFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.ChtTitleFme)
        Me.Controls.Add(Me.ChtView2Cmd)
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
        Me.Name = "TrsPrisFrm"
        Me.Text = "거래 가격 조회"
        Me.ChtSetsFme.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ChtTitleFme.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents SetGdsNormChk As System.Windows.Forms.CheckBox
    Friend WithEvents ChtCloseCmd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChtOdr2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtOdr1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents InitColsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtViewCmd As System.Windows.Forms.Button
    Friend WithEvents GotoEndCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgDnCmd As System.Windows.Forms.Button
    Friend WithEvents GotoDownCmd As System.Windows.Forms.Button
    Friend WithEvents GotoUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoHomeCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPrintCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSeltCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEditCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents ChtTrsNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTrsNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtTrsNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo2Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo1Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsKygTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtView2Cmd As System.Windows.Forms.Button
    Friend WithEvents SetGdsNorm2Chk As System.Windows.Forms.CheckBox
    Friend WithEvents ChtTitleFme As System.Windows.Forms.Panel
    Friend WithEvents ChtTitleCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTrsHelpCmd As System.Windows.Forms.Button
End Class
