<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GdsListFrm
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
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ChtPrsB0Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsB8Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsB7Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsB6Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsB3Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsB5Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsB4Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsB2Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsB1Opt = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ChtPrsA0Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsA8Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsA7Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsA6Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsA3Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsA5Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsA4Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsA2Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrsA1Opt = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.SetGdsNormChk = New System.Windows.Forms.CheckBox
        Me.ChtCloseCmd = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ChtOdr3Opt = New System.Windows.Forms.RadioButton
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
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ChtTitleFme.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChtSetsFme
        '
        Me.ChtSetsFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSetsFme.Controls.Add(Me.Panel3)
        Me.ChtSetsFme.Controls.Add(Me.Panel2)
        Me.ChtSetsFme.Controls.Add(Me.SetGdsNormChk)
        Me.ChtSetsFme.Controls.Add(Me.ChtCloseCmd)
        Me.ChtSetsFme.Controls.Add(Me.Panel1)
        Me.ChtSetsFme.Location = New System.Drawing.Point(12, 56)
        Me.ChtSetsFme.Name = "ChtSetsFme"
        Me.ChtSetsFme.Size = New System.Drawing.Size(214, 204)
        Me.ChtSetsFme.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.Controls.Add(Me.ChtPrsB0Opt)
        Me.Panel3.Controls.Add(Me.ChtPrsB8Opt)
        Me.Panel3.Controls.Add(Me.ChtPrsB7Opt)
        Me.Panel3.Controls.Add(Me.ChtPrsB6Opt)
        Me.Panel3.Controls.Add(Me.ChtPrsB3Opt)
        Me.Panel3.Controls.Add(Me.ChtPrsB5Opt)
        Me.Panel3.Controls.Add(Me.ChtPrsB4Opt)
        Me.Panel3.Controls.Add(Me.ChtPrsB2Opt)
        Me.Panel3.Controls.Add(Me.ChtPrsB1Opt)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Location = New System.Drawing.Point(5, 104)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(205, 72)
        '
        'ChtPrsB0Opt
        '
        Me.ChtPrsB0Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsB0Opt.Checked = True
        Me.ChtPrsB0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsB0Opt.Location = New System.Drawing.Point(127, 54)
        Me.ChtPrsB0Opt.Name = "ChtPrsB0Opt"
        Me.ChtPrsB0Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsB0Opt.TabIndex = 38
        Me.ChtPrsB0Opt.Text = "없음"
        '
        'ChtPrsB8Opt
        '
        Me.ChtPrsB8Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsB8Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsB8Opt.Location = New System.Drawing.Point(66, 54)
        Me.ChtPrsB8Opt.Name = "ChtPrsB8Opt"
        Me.ChtPrsB8Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsB8Opt.TabIndex = 37
        Me.ChtPrsB8Opt.TabStop = False
        Me.ChtPrsB8Opt.Text = "소매2"
        '
        'ChtPrsB7Opt
        '
        Me.ChtPrsB7Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsB7Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsB7Opt.Location = New System.Drawing.Point(5, 54)
        Me.ChtPrsB7Opt.Name = "ChtPrsB7Opt"
        Me.ChtPrsB7Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsB7Opt.TabIndex = 36
        Me.ChtPrsB7Opt.TabStop = False
        Me.ChtPrsB7Opt.Text = "소매1"
        '
        'ChtPrsB6Opt
        '
        Me.ChtPrsB6Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsB6Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsB6Opt.Location = New System.Drawing.Point(127, 38)
        Me.ChtPrsB6Opt.Name = "ChtPrsB6Opt"
        Me.ChtPrsB6Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsB6Opt.TabIndex = 16
        Me.ChtPrsB6Opt.TabStop = False
        Me.ChtPrsB6Opt.Text = "특판3"
        '
        'ChtPrsB3Opt
        '
        Me.ChtPrsB3Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsB3Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsB3Opt.Location = New System.Drawing.Point(127, 22)
        Me.ChtPrsB3Opt.Name = "ChtPrsB3Opt"
        Me.ChtPrsB3Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsB3Opt.TabIndex = 15
        Me.ChtPrsB3Opt.TabStop = False
        Me.ChtPrsB3Opt.Text = "판매3"
        '
        'ChtPrsB5Opt
        '
        Me.ChtPrsB5Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsB5Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsB5Opt.Location = New System.Drawing.Point(66, 38)
        Me.ChtPrsB5Opt.Name = "ChtPrsB5Opt"
        Me.ChtPrsB5Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsB5Opt.TabIndex = 14
        Me.ChtPrsB5Opt.TabStop = False
        Me.ChtPrsB5Opt.Text = "특판2"
        '
        'ChtPrsB4Opt
        '
        Me.ChtPrsB4Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsB4Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsB4Opt.Location = New System.Drawing.Point(5, 38)
        Me.ChtPrsB4Opt.Name = "ChtPrsB4Opt"
        Me.ChtPrsB4Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsB4Opt.TabIndex = 13
        Me.ChtPrsB4Opt.TabStop = False
        Me.ChtPrsB4Opt.Text = "특판1"
        '
        'ChtPrsB2Opt
        '
        Me.ChtPrsB2Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsB2Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsB2Opt.Location = New System.Drawing.Point(66, 22)
        Me.ChtPrsB2Opt.Name = "ChtPrsB2Opt"
        Me.ChtPrsB2Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsB2Opt.TabIndex = 12
        Me.ChtPrsB2Opt.TabStop = False
        Me.ChtPrsB2Opt.Text = "판매2"
        '
        'ChtPrsB1Opt
        '
        Me.ChtPrsB1Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsB1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsB1Opt.Location = New System.Drawing.Point(5, 22)
        Me.ChtPrsB1Opt.Name = "ChtPrsB1Opt"
        Me.ChtPrsB1Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsB1Opt.TabIndex = 11
        Me.ChtPrsB1Opt.TabStop = False
        Me.ChtPrsB1Opt.Text = "판매1"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(5, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(195, 15)
        Me.Label2.Text = "가격#B (출력용)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.Controls.Add(Me.ChtPrsA0Opt)
        Me.Panel2.Controls.Add(Me.ChtPrsA8Opt)
        Me.Panel2.Controls.Add(Me.ChtPrsA7Opt)
        Me.Panel2.Controls.Add(Me.ChtPrsA6Opt)
        Me.Panel2.Controls.Add(Me.ChtPrsA3Opt)
        Me.Panel2.Controls.Add(Me.ChtPrsA5Opt)
        Me.Panel2.Controls.Add(Me.ChtPrsA4Opt)
        Me.Panel2.Controls.Add(Me.ChtPrsA2Opt)
        Me.Panel2.Controls.Add(Me.ChtPrsA1Opt)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(5, 30)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(205, 72)
        '
        'ChtPrsA0Opt
        '
        Me.ChtPrsA0Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsA0Opt.Checked = True
        Me.ChtPrsA0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsA0Opt.Location = New System.Drawing.Point(127, 54)
        Me.ChtPrsA0Opt.Name = "ChtPrsA0Opt"
        Me.ChtPrsA0Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsA0Opt.TabIndex = 38
        Me.ChtPrsA0Opt.Text = "없음"
        '
        'ChtPrsA8Opt
        '
        Me.ChtPrsA8Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsA8Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsA8Opt.Location = New System.Drawing.Point(66, 54)
        Me.ChtPrsA8Opt.Name = "ChtPrsA8Opt"
        Me.ChtPrsA8Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsA8Opt.TabIndex = 37
        Me.ChtPrsA8Opt.TabStop = False
        Me.ChtPrsA8Opt.Text = "소매2"
        '
        'ChtPrsA7Opt
        '
        Me.ChtPrsA7Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsA7Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsA7Opt.Location = New System.Drawing.Point(5, 54)
        Me.ChtPrsA7Opt.Name = "ChtPrsA7Opt"
        Me.ChtPrsA7Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsA7Opt.TabIndex = 36
        Me.ChtPrsA7Opt.TabStop = False
        Me.ChtPrsA7Opt.Text = "소매1"
        '
        'ChtPrsA6Opt
        '
        Me.ChtPrsA6Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsA6Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsA6Opt.Location = New System.Drawing.Point(127, 38)
        Me.ChtPrsA6Opt.Name = "ChtPrsA6Opt"
        Me.ChtPrsA6Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsA6Opt.TabIndex = 16
        Me.ChtPrsA6Opt.TabStop = False
        Me.ChtPrsA6Opt.Text = "특판3"
        '
        'ChtPrsA3Opt
        '
        Me.ChtPrsA3Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsA3Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsA3Opt.Location = New System.Drawing.Point(127, 22)
        Me.ChtPrsA3Opt.Name = "ChtPrsA3Opt"
        Me.ChtPrsA3Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsA3Opt.TabIndex = 15
        Me.ChtPrsA3Opt.TabStop = False
        Me.ChtPrsA3Opt.Text = "판매3"
        '
        'ChtPrsA5Opt
        '
        Me.ChtPrsA5Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsA5Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsA5Opt.Location = New System.Drawing.Point(66, 38)
        Me.ChtPrsA5Opt.Name = "ChtPrsA5Opt"
        Me.ChtPrsA5Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsA5Opt.TabIndex = 14
        Me.ChtPrsA5Opt.TabStop = False
        Me.ChtPrsA5Opt.Text = "특판2"
        '
        'ChtPrsA4Opt
        '
        Me.ChtPrsA4Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsA4Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsA4Opt.Location = New System.Drawing.Point(5, 38)
        Me.ChtPrsA4Opt.Name = "ChtPrsA4Opt"
        Me.ChtPrsA4Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsA4Opt.TabIndex = 13
        Me.ChtPrsA4Opt.TabStop = False
        Me.ChtPrsA4Opt.Text = "특판1"
        '
        'ChtPrsA2Opt
        '
        Me.ChtPrsA2Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsA2Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsA2Opt.Location = New System.Drawing.Point(66, 22)
        Me.ChtPrsA2Opt.Name = "ChtPrsA2Opt"
        Me.ChtPrsA2Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsA2Opt.TabIndex = 12
        Me.ChtPrsA2Opt.TabStop = False
        Me.ChtPrsA2Opt.Text = "판매2"
        '
        'ChtPrsA1Opt
        '
        Me.ChtPrsA1Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrsA1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsA1Opt.Location = New System.Drawing.Point(5, 22)
        Me.ChtPrsA1Opt.Name = "ChtPrsA1Opt"
        Me.ChtPrsA1Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtPrsA1Opt.TabIndex = 11
        Me.ChtPrsA1Opt.TabStop = False
        Me.ChtPrsA1Opt.Text = "판매1"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 15)
        Me.Label1.Text = "가격#A (출력용)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SetGdsNormChk
        '
        Me.SetGdsNormChk.BackColor = System.Drawing.Color.Yellow
        Me.SetGdsNormChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetGdsNormChk.Location = New System.Drawing.Point(5, 182)
        Me.SetGdsNormChk.Name = "SetGdsNormChk"
        Me.SetGdsNormChk.Size = New System.Drawing.Size(111, 16)
        Me.SetGdsNormChk.TabIndex = 32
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
        Me.Panel1.Controls.Add(Me.ChtOdr3Opt)
        Me.Panel1.Controls.Add(Me.ChtOdr2Opt)
        Me.Panel1.Controls.Add(Me.ChtOdr1Opt)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(163, 21)
        '
        'ChtOdr3Opt
        '
        Me.ChtOdr3Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOdr3Opt.Location = New System.Drawing.Point(99, 3)
        Me.ChtOdr3Opt.Name = "ChtOdr3Opt"
        Me.ChtOdr3Opt.Size = New System.Drawing.Size(61, 16)
        Me.ChtOdr3Opt.TabIndex = 11
        Me.ChtOdr3Opt.Text = "바코드"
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
        Me.GotoEndCmd.TabIndex = 96
        Me.GotoEndCmd.Text = "끝"
        '
        'GotoPgDnCmd
        '
        Me.GotoPgDnCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgDnCmd.Location = New System.Drawing.Point(193, 27)
        Me.GotoPgDnCmd.Name = "GotoPgDnCmd"
        Me.GotoPgDnCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoPgDnCmd.TabIndex = 95
        Me.GotoPgDnCmd.Text = "▶"
        '
        'GotoDownCmd
        '
        Me.GotoDownCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoDownCmd.Location = New System.Drawing.Point(173, 27)
        Me.GotoDownCmd.Name = "GotoDownCmd"
        Me.GotoDownCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoDownCmd.TabIndex = 94
        Me.GotoDownCmd.Text = "▷"
        '
        'GotoUpCmd
        '
        Me.GotoUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoUpCmd.Location = New System.Drawing.Point(153, 27)
        Me.GotoUpCmd.Name = "GotoUpCmd"
        Me.GotoUpCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoUpCmd.TabIndex = 93
        Me.GotoUpCmd.Text = "◁"
        '
        'GotoPgUpCmd
        '
        Me.GotoPgUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgUpCmd.Location = New System.Drawing.Point(133, 27)
        Me.GotoPgUpCmd.Name = "GotoPgUpCmd"
        Me.GotoPgUpCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoPgUpCmd.TabIndex = 92
        Me.GotoPgUpCmd.Text = "◀"
        '
        'GotoHomeCmd
        '
        Me.GotoHomeCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoHomeCmd.Location = New System.Drawing.Point(113, 27)
        Me.GotoHomeCmd.Name = "GotoHomeCmd"
        Me.GotoHomeCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoHomeCmd.TabIndex = 91
        Me.GotoHomeCmd.Text = "첨"
        '
        'ChtViewCmd
        '
        Me.ChtViewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtViewCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtViewCmd.Location = New System.Drawing.Point(5, 27)
        Me.ChtViewCmd.Name = "ChtViewCmd"
        Me.ChtViewCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtViewCmd.TabIndex = 97
        Me.ChtViewCmd.Text = "상품"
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
        Me.ChtView2Cmd.TabIndex = 125
        '
        'GdsListFrm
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
        Me.Name = "GdsListFrm"
        Me.Text = "상품 등록 현황"
        Me.ChtSetsFme.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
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
    Friend WithEvents ChtOdr3Opt As System.Windows.Forms.RadioButton
    Friend WithEvents SetGdsNormChk As System.Windows.Forms.CheckBox
    Friend WithEvents GotoEndCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgDnCmd As System.Windows.Forms.Button
    Friend WithEvents GotoDownCmd As System.Windows.Forms.Button
    Friend WithEvents GotoUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoHomeCmd As System.Windows.Forms.Button
    Friend WithEvents ChtViewCmd As System.Windows.Forms.Button
    Friend WithEvents InitColsCmd As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ChtPrsA6Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsA3Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsA5Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsA4Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsA2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsA1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChtPrsA0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsA8Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsA7Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ChtPrsB0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsB8Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsB7Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsB6Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsB3Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsB5Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsB4Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsB2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrsB1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChtTitleFme As System.Windows.Forms.Panel
    Friend WithEvents ChtTitleCmd As System.Windows.Forms.Button
    Friend WithEvents ChtView2Cmd As System.Windows.Forms.Button
End Class
