<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MipClstFrm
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
        Me.ChtTrsHelpCmd = New System.Windows.Forms.Button
        Me.ChtPsnHelpCmd = New System.Windows.Forms.Button
        Me.ChtTrsNoCmd = New System.Windows.Forms.Button
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.ChtPsnNameTxt = New System.Windows.Forms.TextBox
        Me.ChtPsnNoTxt = New System.Windows.Forms.TextBox
        Me.ChtTrsNameTxt = New System.Windows.Forms.TextBox
        Me.ChtTrsNoTxt = New System.Windows.Forms.TextBox
        Me.ChtPsnNoCmd = New System.Windows.Forms.Button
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
        Me.ChtTotCmd = New System.Windows.Forms.Button
        Me.ChtTotFme = New System.Windows.Forms.Panel
        Me.ChtTotCloseCmd = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ChtTotGum7Lbl = New System.Windows.Forms.Label
        Me.ChtTotTitle7Lbl = New System.Windows.Forms.Label
        Me.ChtTotGum6Lbl = New System.Windows.Forms.Label
        Me.ChtTotTitle6Lbl = New System.Windows.Forms.Label
        Me.ChtTotGum5Lbl = New System.Windows.Forms.Label
        Me.ChtTotTitle5Lbl = New System.Windows.Forms.Label
        Me.ChtTotGum4Lbl = New System.Windows.Forms.Label
        Me.ChtTotTitle4Lbl = New System.Windows.Forms.Label
        Me.ChtTotGum3Lbl = New System.Windows.Forms.Label
        Me.ChtTotTitle3Lbl = New System.Windows.Forms.Label
        Me.ChtTotGum2Lbl = New System.Windows.Forms.Label
        Me.ChtTotTitle2Lbl = New System.Windows.Forms.Label
        Me.ChtTotGum1Lbl = New System.Windows.Forms.Label
        Me.ChtTotTitle1Lbl = New System.Windows.Forms.Label
        Me.ChtSetsFme.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ChtTitleFme.SuspendLayout()
        Me.ChtTotFme.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChtSetsFme
        '
        Me.ChtSetsFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSetsFme.Controls.Add(Me.ChtTrsHelpCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtPsnHelpCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtTrsNoCmd)
        Me.ChtSetsFme.Controls.Add(Me.DateTimePicker2)
        Me.ChtSetsFme.Controls.Add(Me.DateTimePicker1)
        Me.ChtSetsFme.Controls.Add(Me.Button2)
        Me.ChtSetsFme.Controls.Add(Me.Button3)
        Me.ChtSetsFme.Controls.Add(Me.ChtPsnNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtPsnNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtTrsNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtTrsNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtPsnNoCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtCloseCmd)
        Me.ChtSetsFme.Controls.Add(Me.Panel1)
        Me.ChtSetsFme.Location = New System.Drawing.Point(12, 56)
        Me.ChtSetsFme.Name = "ChtSetsFme"
        Me.ChtSetsFme.Size = New System.Drawing.Size(214, 204)
        Me.ChtSetsFme.Visible = False
        '
        'ChtTrsHelpCmd
        '
        Me.ChtTrsHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChtTrsHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTrsHelpCmd.Location = New System.Drawing.Point(40, 96)
        Me.ChtTrsHelpCmd.Name = "ChtTrsHelpCmd"
        Me.ChtTrsHelpCmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtTrsHelpCmd.TabIndex = 117
        Me.ChtTrsHelpCmd.Text = "?"
        '
        'ChtPsnHelpCmd
        '
        Me.ChtPsnHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChtPsnHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPsnHelpCmd.Location = New System.Drawing.Point(40, 74)
        Me.ChtPsnHelpCmd.Name = "ChtPsnHelpCmd"
        Me.ChtPsnHelpCmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtPsnHelpCmd.TabIndex = 116
        Me.ChtPsnHelpCmd.Text = "?"
        '
        'ChtTrsNoCmd
        '
        Me.ChtTrsNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtTrsNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTrsNoCmd.Location = New System.Drawing.Point(5, 96)
        Me.ChtTrsNoCmd.Name = "ChtTrsNoCmd"
        Me.ChtTrsNoCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtTrsNoCmd.TabIndex = 79
        Me.ChtTrsNoCmd.Text = "매입"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.DateTimePicker2.Location = New System.Drawing.Point(55, 51)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(154, 22)
        Me.DateTimePicker2.TabIndex = 78
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.DateTimePicker1.Location = New System.Drawing.Point(55, 28)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(154, 22)
        Me.DateTimePicker1.TabIndex = 77
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Silver
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button2.Location = New System.Drawing.Point(5, 28)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(48, 22)
        Me.Button2.TabIndex = 76
        Me.Button2.Text = "시작일"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Silver
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button3.Location = New System.Drawing.Point(5, 51)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(48, 22)
        Me.Button3.TabIndex = 75
        Me.Button3.Text = "종료일"
        '
        'ChtPsnNameTxt
        '
        Me.ChtPsnNameTxt.Enabled = False
        Me.ChtPsnNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPsnNameTxt.Location = New System.Drawing.Point(105, 74)
        Me.ChtPsnNameTxt.Name = "ChtPsnNameTxt"
        Me.ChtPsnNameTxt.Size = New System.Drawing.Size(104, 21)
        Me.ChtPsnNameTxt.TabIndex = 74
        '
        'ChtPsnNoTxt
        '
        Me.ChtPsnNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPsnNoTxt.Location = New System.Drawing.Point(55, 74)
        Me.ChtPsnNoTxt.Name = "ChtPsnNoTxt"
        Me.ChtPsnNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.ChtPsnNoTxt.TabIndex = 73
        '
        'ChtTrsNameTxt
        '
        Me.ChtTrsNameTxt.Enabled = False
        Me.ChtTrsNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTrsNameTxt.Location = New System.Drawing.Point(105, 96)
        Me.ChtTrsNameTxt.Name = "ChtTrsNameTxt"
        Me.ChtTrsNameTxt.Size = New System.Drawing.Size(104, 21)
        Me.ChtTrsNameTxt.TabIndex = 71
        '
        'ChtTrsNoTxt
        '
        Me.ChtTrsNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTrsNoTxt.Location = New System.Drawing.Point(55, 96)
        Me.ChtTrsNoTxt.Name = "ChtTrsNoTxt"
        Me.ChtTrsNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.ChtTrsNoTxt.TabIndex = 70
        '
        'ChtPsnNoCmd
        '
        Me.ChtPsnNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtPsnNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPsnNoCmd.Location = New System.Drawing.Point(5, 74)
        Me.ChtPsnNoCmd.Name = "ChtPsnNoCmd"
        Me.ChtPsnNoCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtPsnNoCmd.TabIndex = 69
        Me.ChtPsnNoCmd.Text = "사원"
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
        Me.ChtViewCmd.Text = "거래"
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
        Me.ChtView2Cmd.TabIndex = 126
        Me.ChtView2Cmd.Text = "전표"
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
        'ChtTotCmd
        '
        Me.ChtTotCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtTotCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTotCmd.Location = New System.Drawing.Point(81, 27)
        Me.ChtTotCmd.Name = "ChtTotCmd"
        Me.ChtTotCmd.Size = New System.Drawing.Size(26, 20)
        Me.ChtTotCmd.TabIndex = 128
        Me.ChtTotCmd.Text = "Tot"
        '
        'ChtTotFme
        '
        Me.ChtTotFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtTotFme.Controls.Add(Me.ChtTotCloseCmd)
        Me.ChtTotFme.Controls.Add(Me.Label1)
        Me.ChtTotFme.Controls.Add(Me.ChtTotGum7Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotTitle7Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotGum6Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotTitle6Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotGum5Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotTitle5Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotGum4Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotTitle4Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotGum3Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotTitle3Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotGum2Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotTitle2Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotGum1Lbl)
        Me.ChtTotFme.Controls.Add(Me.ChtTotTitle1Lbl)
        Me.ChtTotFme.Location = New System.Drawing.Point(5, 75)
        Me.ChtTotFme.Name = "ChtTotFme"
        Me.ChtTotFme.Size = New System.Drawing.Size(228, 163)
        Me.ChtTotFme.Visible = False
        '
        'ChtTotCloseCmd
        '
        Me.ChtTotCloseCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTotCloseCmd.Location = New System.Drawing.Point(184, 5)
        Me.ChtTotCloseCmd.Name = "ChtTotCloseCmd"
        Me.ChtTotCloseCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtTotCloseCmd.TabIndex = 66
        Me.ChtTotCloseCmd.Text = "닫기"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(218, 20)
        Me.Label1.Text = "합계금액"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTotGum7Lbl
        '
        Me.ChtTotGum7Lbl.BackColor = System.Drawing.Color.White
        Me.ChtTotGum7Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotGum7Lbl.Location = New System.Drawing.Point(69, 141)
        Me.ChtTotGum7Lbl.Name = "ChtTotGum7Lbl"
        Me.ChtTotGum7Lbl.Size = New System.Drawing.Size(154, 17)
        Me.ChtTotGum7Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChtTotTitle7Lbl
        '
        Me.ChtTotTitle7Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtTotTitle7Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotTitle7Lbl.Location = New System.Drawing.Point(5, 141)
        Me.ChtTotTitle7Lbl.Name = "ChtTotTitle7Lbl"
        Me.ChtTotTitle7Lbl.Size = New System.Drawing.Size(62, 17)
        Me.ChtTotTitle7Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTotGum6Lbl
        '
        Me.ChtTotGum6Lbl.BackColor = System.Drawing.Color.White
        Me.ChtTotGum6Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotGum6Lbl.Location = New System.Drawing.Point(69, 122)
        Me.ChtTotGum6Lbl.Name = "ChtTotGum6Lbl"
        Me.ChtTotGum6Lbl.Size = New System.Drawing.Size(154, 17)
        Me.ChtTotGum6Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChtTotTitle6Lbl
        '
        Me.ChtTotTitle6Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtTotTitle6Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotTitle6Lbl.Location = New System.Drawing.Point(5, 122)
        Me.ChtTotTitle6Lbl.Name = "ChtTotTitle6Lbl"
        Me.ChtTotTitle6Lbl.Size = New System.Drawing.Size(62, 17)
        Me.ChtTotTitle6Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTotGum5Lbl
        '
        Me.ChtTotGum5Lbl.BackColor = System.Drawing.Color.White
        Me.ChtTotGum5Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotGum5Lbl.Location = New System.Drawing.Point(69, 103)
        Me.ChtTotGum5Lbl.Name = "ChtTotGum5Lbl"
        Me.ChtTotGum5Lbl.Size = New System.Drawing.Size(154, 17)
        Me.ChtTotGum5Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChtTotTitle5Lbl
        '
        Me.ChtTotTitle5Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtTotTitle5Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotTitle5Lbl.Location = New System.Drawing.Point(5, 103)
        Me.ChtTotTitle5Lbl.Name = "ChtTotTitle5Lbl"
        Me.ChtTotTitle5Lbl.Size = New System.Drawing.Size(62, 17)
        Me.ChtTotTitle5Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTotGum4Lbl
        '
        Me.ChtTotGum4Lbl.BackColor = System.Drawing.Color.White
        Me.ChtTotGum4Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotGum4Lbl.Location = New System.Drawing.Point(69, 84)
        Me.ChtTotGum4Lbl.Name = "ChtTotGum4Lbl"
        Me.ChtTotGum4Lbl.Size = New System.Drawing.Size(154, 17)
        Me.ChtTotGum4Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChtTotTitle4Lbl
        '
        Me.ChtTotTitle4Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtTotTitle4Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotTitle4Lbl.Location = New System.Drawing.Point(5, 84)
        Me.ChtTotTitle4Lbl.Name = "ChtTotTitle4Lbl"
        Me.ChtTotTitle4Lbl.Size = New System.Drawing.Size(62, 17)
        Me.ChtTotTitle4Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTotGum3Lbl
        '
        Me.ChtTotGum3Lbl.BackColor = System.Drawing.Color.White
        Me.ChtTotGum3Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotGum3Lbl.Location = New System.Drawing.Point(69, 65)
        Me.ChtTotGum3Lbl.Name = "ChtTotGum3Lbl"
        Me.ChtTotGum3Lbl.Size = New System.Drawing.Size(154, 17)
        Me.ChtTotGum3Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChtTotTitle3Lbl
        '
        Me.ChtTotTitle3Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtTotTitle3Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotTitle3Lbl.Location = New System.Drawing.Point(5, 65)
        Me.ChtTotTitle3Lbl.Name = "ChtTotTitle3Lbl"
        Me.ChtTotTitle3Lbl.Size = New System.Drawing.Size(62, 17)
        Me.ChtTotTitle3Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTotGum2Lbl
        '
        Me.ChtTotGum2Lbl.BackColor = System.Drawing.Color.White
        Me.ChtTotGum2Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotGum2Lbl.Location = New System.Drawing.Point(69, 46)
        Me.ChtTotGum2Lbl.Name = "ChtTotGum2Lbl"
        Me.ChtTotGum2Lbl.Size = New System.Drawing.Size(154, 17)
        Me.ChtTotGum2Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChtTotTitle2Lbl
        '
        Me.ChtTotTitle2Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtTotTitle2Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotTitle2Lbl.Location = New System.Drawing.Point(5, 46)
        Me.ChtTotTitle2Lbl.Name = "ChtTotTitle2Lbl"
        Me.ChtTotTitle2Lbl.Size = New System.Drawing.Size(62, 17)
        Me.ChtTotTitle2Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTotGum1Lbl
        '
        Me.ChtTotGum1Lbl.BackColor = System.Drawing.Color.White
        Me.ChtTotGum1Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotGum1Lbl.Location = New System.Drawing.Point(69, 27)
        Me.ChtTotGum1Lbl.Name = "ChtTotGum1Lbl"
        Me.ChtTotGum1Lbl.Size = New System.Drawing.Size(154, 17)
        Me.ChtTotGum1Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChtTotTitle1Lbl
        '
        Me.ChtTotTitle1Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtTotTitle1Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTotTitle1Lbl.Location = New System.Drawing.Point(5, 27)
        Me.ChtTotTitle1Lbl.Name = "ChtTotTitle1Lbl"
        Me.ChtTotTitle1Lbl.Size = New System.Drawing.Size(62, 17)
        Me.ChtTotTitle1Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MipClstFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.ChtSetsFme)
        Me.Controls.Add(Me.ChtTotFme)
        Me.Controls.Add(Me.ChtTotCmd)
        Me.Controls.Add(Me.ChtTitleFme)
        Me.Controls.Add(Me.ChtView2Cmd)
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
        Me.Name = "MipClstFrm"
        Me.Text = "매입 전표 조회"
        Me.ChtSetsFme.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ChtTitleFme.ResumeLayout(False)
        Me.ChtTotFme.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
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
    Friend WithEvents ChtView2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTrsNoCmd As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ChtPsnNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtTrsNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtTrsNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTitleFme As System.Windows.Forms.Panel
    Friend WithEvents ChtTitleCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTrsHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPsnHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTotCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTotFme As System.Windows.Forms.Panel
    Friend WithEvents ChtTotCloseCmd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum7Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle7Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum6Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle6Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum5Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle5Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum4Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle4Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum3Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle3Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum2Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle2Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum1Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle1Lbl As System.Windows.Forms.Label
End Class
