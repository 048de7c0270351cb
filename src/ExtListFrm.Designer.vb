<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExtListFrm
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
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ChtSel307Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel306Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel303Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel305Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel304Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel302Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel301Opt = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.ChtSel203Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel204Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel202Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel201Opt = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.ChtSel107Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel106Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel103Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel105Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel104Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel102Opt = New System.Windows.Forms.RadioButton
        Me.ChtSel101Opt = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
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
        Me.ChtView2Cmd = New System.Windows.Forms.Button
        Me.ChtSetsFme.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChtSetsFme
        '
        Me.ChtSetsFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSetsFme.Controls.Add(Me.Panel2)
        Me.ChtSetsFme.Controls.Add(Me.ChtCloseCmd)
        Me.ChtSetsFme.Controls.Add(Me.Panel1)
        Me.ChtSetsFme.Location = New System.Drawing.Point(12, 33)
        Me.ChtSetsFme.Name = "ChtSetsFme"
        Me.ChtSetsFme.Size = New System.Drawing.Size(214, 228)
        Me.ChtSetsFme.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.Controls.Add(Me.ChtSel307Opt)
        Me.Panel2.Controls.Add(Me.ChtSel306Opt)
        Me.Panel2.Controls.Add(Me.ChtSel303Opt)
        Me.Panel2.Controls.Add(Me.ChtSel305Opt)
        Me.Panel2.Controls.Add(Me.ChtSel304Opt)
        Me.Panel2.Controls.Add(Me.ChtSel302Opt)
        Me.Panel2.Controls.Add(Me.ChtSel301Opt)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.ChtSel203Opt)
        Me.Panel2.Controls.Add(Me.ChtSel204Opt)
        Me.Panel2.Controls.Add(Me.ChtSel202Opt)
        Me.Panel2.Controls.Add(Me.ChtSel201Opt)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.ChtSel107Opt)
        Me.Panel2.Controls.Add(Me.ChtSel106Opt)
        Me.Panel2.Controls.Add(Me.ChtSel103Opt)
        Me.Panel2.Controls.Add(Me.ChtSel105Opt)
        Me.Panel2.Controls.Add(Me.ChtSel104Opt)
        Me.Panel2.Controls.Add(Me.ChtSel102Opt)
        Me.Panel2.Controls.Add(Me.ChtSel101Opt)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(5, 30)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(205, 169)
        '
        'ChtSel307Opt
        '
        Me.ChtSel307Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel307Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel307Opt.Location = New System.Drawing.Point(152, 148)
        Me.ChtSel307Opt.Name = "ChtSel307Opt"
        Me.ChtSel307Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtSel307Opt.TabIndex = 32
        Me.ChtSel307Opt.TabStop = False
        Me.ChtSel307Opt.Text = "결제"
        '
        'ChtSel306Opt
        '
        Me.ChtSel306Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel306Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel306Opt.Location = New System.Drawing.Point(103, 148)
        Me.ChtSel306Opt.Name = "ChtSel306Opt"
        Me.ChtSel306Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtSel306Opt.TabIndex = 31
        Me.ChtSel306Opt.TabStop = False
        Me.ChtSel306Opt.Text = "업종"
        '
        'ChtSel303Opt
        '
        Me.ChtSel303Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel303Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel303Opt.Location = New System.Drawing.Point(115, 131)
        Me.ChtSel303Opt.Name = "ChtSel303Opt"
        Me.ChtSel303Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtSel303Opt.TabIndex = 30
        Me.ChtSel303Opt.TabStop = False
        Me.ChtSel303Opt.Text = "분류3"
        '
        'ChtSel305Opt
        '
        Me.ChtSel305Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel305Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel305Opt.Location = New System.Drawing.Point(54, 148)
        Me.ChtSel305Opt.Name = "ChtSel305Opt"
        Me.ChtSel305Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtSel305Opt.TabIndex = 29
        Me.ChtSel305Opt.TabStop = False
        Me.ChtSel305Opt.Text = "지역"
        '
        'ChtSel304Opt
        '
        Me.ChtSel304Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel304Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel304Opt.Location = New System.Drawing.Point(5, 148)
        Me.ChtSel304Opt.Name = "ChtSel304Opt"
        Me.ChtSel304Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtSel304Opt.TabIndex = 28
        Me.ChtSel304Opt.TabStop = False
        Me.ChtSel304Opt.Text = "그룹"
        '
        'ChtSel302Opt
        '
        Me.ChtSel302Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel302Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel302Opt.Location = New System.Drawing.Point(60, 131)
        Me.ChtSel302Opt.Name = "ChtSel302Opt"
        Me.ChtSel302Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtSel302Opt.TabIndex = 27
        Me.ChtSel302Opt.TabStop = False
        Me.ChtSel302Opt.Text = "분류2"
        '
        'ChtSel301Opt
        '
        Me.ChtSel301Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel301Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel301Opt.Location = New System.Drawing.Point(5, 131)
        Me.ChtSel301Opt.Name = "ChtSel301Opt"
        Me.ChtSel301Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtSel301Opt.TabIndex = 26
        Me.ChtSel301Opt.TabStop = False
        Me.ChtSel301Opt.Text = "분류1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(5, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(195, 16)
        Me.Label3.Text = "거래처"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtSel203Opt
        '
        Me.ChtSel203Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel203Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel203Opt.Location = New System.Drawing.Point(115, 76)
        Me.ChtSel203Opt.Name = "ChtSel203Opt"
        Me.ChtSel203Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtSel203Opt.TabIndex = 23
        Me.ChtSel203Opt.TabStop = False
        Me.ChtSel203Opt.Text = "분류3"
        '
        'ChtSel204Opt
        '
        Me.ChtSel204Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel204Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel204Opt.Location = New System.Drawing.Point(5, 93)
        Me.ChtSel204Opt.Name = "ChtSel204Opt"
        Me.ChtSel204Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtSel204Opt.TabIndex = 22
        Me.ChtSel204Opt.TabStop = False
        Me.ChtSel204Opt.Text = "그룹"
        '
        'ChtSel202Opt
        '
        Me.ChtSel202Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel202Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel202Opt.Location = New System.Drawing.Point(60, 76)
        Me.ChtSel202Opt.Name = "ChtSel202Opt"
        Me.ChtSel202Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtSel202Opt.TabIndex = 21
        Me.ChtSel202Opt.TabStop = False
        Me.ChtSel202Opt.Text = "분류2"
        '
        'ChtSel201Opt
        '
        Me.ChtSel201Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel201Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel201Opt.Location = New System.Drawing.Point(5, 76)
        Me.ChtSel201Opt.Name = "ChtSel201Opt"
        Me.ChtSel201Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtSel201Opt.TabIndex = 20
        Me.ChtSel201Opt.TabStop = False
        Me.ChtSel201Opt.Text = "분류1"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(5, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(195, 16)
        Me.Label2.Text = "사원"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtSel107Opt
        '
        Me.ChtSel107Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel107Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel107Opt.Location = New System.Drawing.Point(152, 40)
        Me.ChtSel107Opt.Name = "ChtSel107Opt"
        Me.ChtSel107Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtSel107Opt.TabIndex = 17
        Me.ChtSel107Opt.TabStop = False
        Me.ChtSel107Opt.Text = "창고"
        '
        'ChtSel106Opt
        '
        Me.ChtSel106Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel106Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel106Opt.Location = New System.Drawing.Point(103, 40)
        Me.ChtSel106Opt.Name = "ChtSel106Opt"
        Me.ChtSel106Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtSel106Opt.TabIndex = 16
        Me.ChtSel106Opt.TabStop = False
        Me.ChtSel106Opt.Text = "제조"
        '
        'ChtSel103Opt
        '
        Me.ChtSel103Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel103Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel103Opt.Location = New System.Drawing.Point(115, 23)
        Me.ChtSel103Opt.Name = "ChtSel103Opt"
        Me.ChtSel103Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtSel103Opt.TabIndex = 15
        Me.ChtSel103Opt.TabStop = False
        Me.ChtSel103Opt.Text = "부문3"
        '
        'ChtSel105Opt
        '
        Me.ChtSel105Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel105Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel105Opt.Location = New System.Drawing.Point(54, 40)
        Me.ChtSel105Opt.Name = "ChtSel105Opt"
        Me.ChtSel105Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtSel105Opt.TabIndex = 14
        Me.ChtSel105Opt.TabStop = False
        Me.ChtSel105Opt.Text = "관리"
        '
        'ChtSel104Opt
        '
        Me.ChtSel104Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel104Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel104Opt.Location = New System.Drawing.Point(5, 40)
        Me.ChtSel104Opt.Name = "ChtSel104Opt"
        Me.ChtSel104Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtSel104Opt.TabIndex = 13
        Me.ChtSel104Opt.TabStop = False
        Me.ChtSel104Opt.Text = "위치"
        '
        'ChtSel102Opt
        '
        Me.ChtSel102Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel102Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel102Opt.Location = New System.Drawing.Point(60, 23)
        Me.ChtSel102Opt.Name = "ChtSel102Opt"
        Me.ChtSel102Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtSel102Opt.TabIndex = 12
        Me.ChtSel102Opt.TabStop = False
        Me.ChtSel102Opt.Text = "부문2"
        '
        'ChtSel101Opt
        '
        Me.ChtSel101Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSel101Opt.Checked = True
        Me.ChtSel101Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSel101Opt.Location = New System.Drawing.Point(5, 23)
        Me.ChtSel101Opt.Name = "ChtSel101Opt"
        Me.ChtSel101Opt.Size = New System.Drawing.Size(54, 16)
        Me.ChtSel101Opt.TabIndex = 11
        Me.ChtSel101Opt.TabStop = False
        Me.ChtSel101Opt.Text = "부문1"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 16)
        Me.Label1.Text = "상품"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCloseCmd
        '
        Me.ChtCloseCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtCloseCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtCloseCmd.Location = New System.Drawing.Point(174, 204)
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
        Me.DataGrid1.TabIndex = 18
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
        Me.ChtViewCmd.TabIndex = 105
        Me.ChtViewCmd.Text = "기타"
        '
        'InitColsCmd
        '
        Me.InitColsCmd.BackColor = System.Drawing.Color.Gray
        Me.InitColsCmd.Location = New System.Drawing.Point(7, 51)
        Me.InitColsCmd.Name = "InitColsCmd"
        Me.InitColsCmd.Size = New System.Drawing.Size(18, 15)
        Me.InitColsCmd.TabIndex = 106
        Me.InitColsCmd.Text = "~"
        '
        'ChtView2Cmd
        '
        Me.ChtView2Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtView2Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtView2Cmd.Location = New System.Drawing.Point(43, 27)
        Me.ChtView2Cmd.Name = "ChtView2Cmd"
        Me.ChtView2Cmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtView2Cmd.TabIndex = 128
        '
        'ExtListFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.ChtSetsFme)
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
        Me.Name = "ExtListFrm"
        Me.Text = "기타 등록 현황"
        Me.ChtSetsFme.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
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
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChtSel107Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel106Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel103Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel105Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel104Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel102Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel101Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChtSel307Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel306Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel303Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel305Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel304Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel302Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel301Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ChtSel203Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel204Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel202Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSel201Opt As System.Windows.Forms.RadioButton
    Friend WithEvents GotoEndCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgDnCmd As System.Windows.Forms.Button
    Friend WithEvents GotoDownCmd As System.Windows.Forms.Button
    Friend WithEvents GotoUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoHomeCmd As System.Windows.Forms.Button
    Friend WithEvents ChtViewCmd As System.Windows.Forms.Button
    Friend WithEvents InitColsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtView2Cmd As System.Windows.Forms.Button
End Class
