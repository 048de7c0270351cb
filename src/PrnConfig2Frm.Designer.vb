<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrnConfig2Frm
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
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PrtBar2Opt = New System.Windows.Forms.RadioButton
        Me.PrtBar3Opt = New System.Windows.Forms.RadioButton
        Me.PrtBar1Opt = New System.Windows.Forms.RadioButton
        Me.PrtBar0Opt = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PrtCnt1Opt = New System.Windows.Forms.RadioButton
        Me.PrtCnt0Opt = New System.Windows.Forms.RadioButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.PrtDam1Opt = New System.Windows.Forms.RadioButton
        Me.PrtDam0Opt = New System.Windows.Forms.RadioButton
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.PrtMisu1Opt = New System.Windows.Forms.RadioButton
        Me.PrtMisu0Opt = New System.Windows.Forms.RadioButton
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.PrtBank1Opt = New System.Windows.Forms.RadioButton
        Me.PrtBank0Opt = New System.Windows.Forms.RadioButton
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.PrtSign1Opt = New System.Windows.Forms.RadioButton
        Me.PrtSign0Opt = New System.Windows.Forms.RadioButton
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.PrtTrs1Opt = New System.Windows.Forms.RadioButton
        Me.PrtTrs0Opt = New System.Windows.Forms.RadioButton
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.PrtTax1Opt = New System.Windows.Forms.RadioButton
        Me.PrtTax0Opt = New System.Windows.Forms.RadioButton
        Me.Button4 = New System.Windows.Forms.Button
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.PrtBarPrt1Opt = New System.Windows.Forms.RadioButton
        Me.PrtBarPrt0Opt = New System.Windows.Forms.RadioButton
        Me.Button6 = New System.Windows.Forms.Button
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(80, 206)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(38, 22)
        Me.ChtEnterCmd.TabIndex = 1
        Me.ChtEnterCmd.Text = "확인"
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExitCmd.Location = New System.Drawing.Point(121, 206)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(38, 22)
        Me.ChtExitCmd.TabIndex = 0
        Me.ChtExitCmd.Text = "취소"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Silver
        Me.Button7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button7.Location = New System.Drawing.Point(5, 27)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(62, 21)
        Me.Button7.TabIndex = 87
        Me.Button7.Text = "매출처"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Silver
        Me.Button8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button8.Location = New System.Drawing.Point(5, 181)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(62, 21)
        Me.Button8.TabIndex = 86
        Me.Button8.Text = "서명"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Silver
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button1.Location = New System.Drawing.Point(5, 159)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(62, 21)
        Me.Button1.TabIndex = 85
        Me.Button1.Text = "계좌번호"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Silver
        Me.Button5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button5.Location = New System.Drawing.Point(5, 137)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(62, 21)
        Me.Button5.TabIndex = 84
        Me.Button5.Text = "미수잔액"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Silver
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button2.Location = New System.Drawing.Point(5, 71)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(62, 21)
        Me.Button2.TabIndex = 83
        Me.Button2.Text = "바코드"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Silver
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button3.Location = New System.Drawing.Point(5, 5)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(62, 21)
        Me.Button3.TabIndex = 82
        Me.Button3.Text = "인쇄매수"
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.Silver
        Me.Button9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button9.Location = New System.Drawing.Point(5, 49)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(62, 21)
        Me.Button9.TabIndex = 90
        Me.Button9.Text = "담당자"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.Controls.Add(Me.PrtBar2Opt)
        Me.Panel2.Controls.Add(Me.PrtBar3Opt)
        Me.Panel2.Controls.Add(Me.PrtBar1Opt)
        Me.Panel2.Controls.Add(Me.PrtBar0Opt)
        Me.Panel2.Location = New System.Drawing.Point(69, 71)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(165, 21)
        '
        'PrtBar2Opt
        '
        Me.PrtBar2Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtBar2Opt.Location = New System.Drawing.Point(87, 3)
        Me.PrtBar2Opt.Name = "PrtBar2Opt"
        Me.PrtBar2Opt.Size = New System.Drawing.Size(47, 16)
        Me.PrtBar2Opt.TabIndex = 12
        Me.PrtBar2Opt.TabStop = False
        Me.PrtBar2Opt.Text = "간단"
        '
        'PrtBar3Opt
        '
        Me.PrtBar3Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtBar3Opt.Location = New System.Drawing.Point(134, 3)
        Me.PrtBar3Opt.Name = "PrtBar3Opt"
        Me.PrtBar3Opt.Size = New System.Drawing.Size(27, 16)
        Me.PrtBar3Opt.TabIndex = 11
        Me.PrtBar3Opt.TabStop = False
        Me.PrtBar3Opt.Text = "X"
        '
        'PrtBar1Opt
        '
        Me.PrtBar1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtBar1Opt.Location = New System.Drawing.Point(40, 3)
        Me.PrtBar1Opt.Name = "PrtBar1Opt"
        Me.PrtBar1Opt.Size = New System.Drawing.Size(47, 16)
        Me.PrtBar1Opt.TabIndex = 10
        Me.PrtBar1Opt.TabStop = False
        Me.PrtBar1Opt.Text = "가격"
        '
        'PrtBar0Opt
        '
        Me.PrtBar0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtBar0Opt.Location = New System.Drawing.Point(5, 3)
        Me.PrtBar0Opt.Name = "PrtBar0Opt"
        Me.PrtBar0Opt.Size = New System.Drawing.Size(32, 16)
        Me.PrtBar0Opt.TabIndex = 8
        Me.PrtBar0Opt.TabStop = False
        Me.PrtBar0Opt.Text = "바"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PrtCnt1Opt)
        Me.Panel1.Controls.Add(Me.PrtCnt0Opt)
        Me.Panel1.Location = New System.Drawing.Point(69, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(127, 21)
        '
        'PrtCnt1Opt
        '
        Me.PrtCnt1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtCnt1Opt.Location = New System.Drawing.Point(65, 3)
        Me.PrtCnt1Opt.Name = "PrtCnt1Opt"
        Me.PrtCnt1Opt.Size = New System.Drawing.Size(41, 16)
        Me.PrtCnt1Opt.TabIndex = 10
        Me.PrtCnt1Opt.TabStop = False
        Me.PrtCnt1Opt.Text = "2장"
        '
        'PrtCnt0Opt
        '
        Me.PrtCnt0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtCnt0Opt.Location = New System.Drawing.Point(5, 3)
        Me.PrtCnt0Opt.Name = "PrtCnt0Opt"
        Me.PrtCnt0Opt.Size = New System.Drawing.Size(41, 16)
        Me.PrtCnt0Opt.TabIndex = 8
        Me.PrtCnt0Opt.TabStop = False
        Me.PrtCnt0Opt.Text = "1장"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel3.Controls.Add(Me.PrtDam1Opt)
        Me.Panel3.Controls.Add(Me.PrtDam0Opt)
        Me.Panel3.Location = New System.Drawing.Point(69, 49)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(127, 21)
        '
        'PrtDam1Opt
        '
        Me.PrtDam1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtDam1Opt.Location = New System.Drawing.Point(65, 3)
        Me.PrtDam1Opt.Name = "PrtDam1Opt"
        Me.PrtDam1Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtDam1Opt.TabIndex = 10
        Me.PrtDam1Opt.TabStop = False
        Me.PrtDam1Opt.Text = "X"
        '
        'PrtDam0Opt
        '
        Me.PrtDam0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtDam0Opt.Location = New System.Drawing.Point(5, 3)
        Me.PrtDam0Opt.Name = "PrtDam0Opt"
        Me.PrtDam0Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtDam0Opt.TabIndex = 8
        Me.PrtDam0Opt.TabStop = False
        Me.PrtDam0Opt.Text = "출력"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel4.Controls.Add(Me.PrtMisu1Opt)
        Me.Panel4.Controls.Add(Me.PrtMisu0Opt)
        Me.Panel4.Location = New System.Drawing.Point(69, 137)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(127, 21)
        '
        'PrtMisu1Opt
        '
        Me.PrtMisu1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtMisu1Opt.Location = New System.Drawing.Point(65, 3)
        Me.PrtMisu1Opt.Name = "PrtMisu1Opt"
        Me.PrtMisu1Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtMisu1Opt.TabIndex = 10
        Me.PrtMisu1Opt.TabStop = False
        Me.PrtMisu1Opt.Text = "X"
        '
        'PrtMisu0Opt
        '
        Me.PrtMisu0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtMisu0Opt.Location = New System.Drawing.Point(5, 3)
        Me.PrtMisu0Opt.Name = "PrtMisu0Opt"
        Me.PrtMisu0Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtMisu0Opt.TabIndex = 8
        Me.PrtMisu0Opt.TabStop = False
        Me.PrtMisu0Opt.Text = "출력"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel5.Controls.Add(Me.PrtBank1Opt)
        Me.Panel5.Controls.Add(Me.PrtBank0Opt)
        Me.Panel5.Location = New System.Drawing.Point(69, 159)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(127, 21)
        '
        'PrtBank1Opt
        '
        Me.PrtBank1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtBank1Opt.Location = New System.Drawing.Point(65, 3)
        Me.PrtBank1Opt.Name = "PrtBank1Opt"
        Me.PrtBank1Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtBank1Opt.TabIndex = 10
        Me.PrtBank1Opt.TabStop = False
        Me.PrtBank1Opt.Text = "X"
        '
        'PrtBank0Opt
        '
        Me.PrtBank0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtBank0Opt.Location = New System.Drawing.Point(5, 3)
        Me.PrtBank0Opt.Name = "PrtBank0Opt"
        Me.PrtBank0Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtBank0Opt.TabIndex = 8
        Me.PrtBank0Opt.TabStop = False
        Me.PrtBank0Opt.Text = "출력"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel6.Controls.Add(Me.PrtSign1Opt)
        Me.Panel6.Controls.Add(Me.PrtSign0Opt)
        Me.Panel6.Location = New System.Drawing.Point(69, 181)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(127, 21)
        '
        'PrtSign1Opt
        '
        Me.PrtSign1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtSign1Opt.Location = New System.Drawing.Point(65, 3)
        Me.PrtSign1Opt.Name = "PrtSign1Opt"
        Me.PrtSign1Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtSign1Opt.TabIndex = 10
        Me.PrtSign1Opt.TabStop = False
        Me.PrtSign1Opt.Text = "X"
        '
        'PrtSign0Opt
        '
        Me.PrtSign0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtSign0Opt.Location = New System.Drawing.Point(5, 3)
        Me.PrtSign0Opt.Name = "PrtSign0Opt"
        Me.PrtSign0Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtSign0Opt.TabIndex = 8
        Me.PrtSign0Opt.TabStop = False
        Me.PrtSign0Opt.Text = "출력"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel7.Controls.Add(Me.PrtTrs1Opt)
        Me.Panel7.Controls.Add(Me.PrtTrs0Opt)
        Me.Panel7.Location = New System.Drawing.Point(69, 27)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(127, 21)
        '
        'PrtTrs1Opt
        '
        Me.PrtTrs1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtTrs1Opt.Location = New System.Drawing.Point(65, 3)
        Me.PrtTrs1Opt.Name = "PrtTrs1Opt"
        Me.PrtTrs1Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtTrs1Opt.TabIndex = 10
        Me.PrtTrs1Opt.TabStop = False
        Me.PrtTrs1Opt.Text = "간단"
        '
        'PrtTrs0Opt
        '
        Me.PrtTrs0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtTrs0Opt.Location = New System.Drawing.Point(5, 3)
        Me.PrtTrs0Opt.Name = "PrtTrs0Opt"
        Me.PrtTrs0Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtTrs0Opt.TabIndex = 8
        Me.PrtTrs0Opt.TabStop = False
        Me.PrtTrs0Opt.Text = "상세"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel8.Controls.Add(Me.PrtTax1Opt)
        Me.Panel8.Controls.Add(Me.PrtTax0Opt)
        Me.Panel8.Location = New System.Drawing.Point(69, 115)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(127, 21)
        '
        'PrtTax1Opt
        '
        Me.PrtTax1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtTax1Opt.Location = New System.Drawing.Point(65, 3)
        Me.PrtTax1Opt.Name = "PrtTax1Opt"
        Me.PrtTax1Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtTax1Opt.TabIndex = 10
        Me.PrtTax1Opt.TabStop = False
        Me.PrtTax1Opt.Text = "X"
        '
        'PrtTax0Opt
        '
        Me.PrtTax0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtTax0Opt.Location = New System.Drawing.Point(5, 3)
        Me.PrtTax0Opt.Name = "PrtTax0Opt"
        Me.PrtTax0Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtTax0Opt.TabIndex = 8
        Me.PrtTax0Opt.TabStop = False
        Me.PrtTax0Opt.Text = "출력"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Silver
        Me.Button4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button4.Location = New System.Drawing.Point(5, 115)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(62, 21)
        Me.Button4.TabIndex = 92
        Me.Button4.Text = "면세구분"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel9.Controls.Add(Me.PrtBarPrt1Opt)
        Me.Panel9.Controls.Add(Me.PrtBarPrt0Opt)
        Me.Panel9.Location = New System.Drawing.Point(69, 93)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(127, 21)
        '
        'PrtBarPrt1Opt
        '
        Me.PrtBarPrt1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtBarPrt1Opt.Location = New System.Drawing.Point(65, 3)
        Me.PrtBarPrt1Opt.Name = "PrtBarPrt1Opt"
        Me.PrtBarPrt1Opt.Size = New System.Drawing.Size(58, 16)
        Me.PrtBarPrt1Opt.TabIndex = 10
        Me.PrtBarPrt1Opt.TabStop = False
        Me.PrtBarPrt1Opt.Text = "출력"
        '
        'PrtBarPrt0Opt
        '
        Me.PrtBarPrt0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrtBarPrt0Opt.Location = New System.Drawing.Point(5, 3)
        Me.PrtBarPrt0Opt.Name = "PrtBarPrt0Opt"
        Me.PrtBarPrt0Opt.Size = New System.Drawing.Size(57, 16)
        Me.PrtBarPrt0Opt.TabIndex = 8
        Me.PrtBarPrt0Opt.TabStop = False
        Me.PrtBarPrt0Opt.Text = "안함"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Silver
        Me.Button6.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.Button6.Location = New System.Drawing.Point(5, 93)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(62, 21)
        Me.Button6.TabIndex = 101
        Me.Button6.Text = "바코드인쇄"
        '
        'PrnConfig2Frm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 235)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ChtEnterCmd)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrnConfig2Frm"
        Me.Text = "거래명세서 옵션"
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PrtBar3Opt As System.Windows.Forms.RadioButton
    Friend WithEvents PrtBar1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents PrtBar0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PrtCnt1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents PrtCnt0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PrtDam1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents PrtDam0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PrtMisu1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents PrtMisu0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PrtBank1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents PrtBank0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PrtSign1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents PrtSign0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents PrtTrs1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents PrtTrs0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents PrtTax1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents PrtTax0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents PrtBar2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents PrtBarPrt1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents PrtBarPrt0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Button6 As System.Windows.Forms.Button
End Class
