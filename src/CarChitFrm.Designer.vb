Partial Public Class CarChitFrm
    Inherits System.Windows.Forms.Form

    'Windows Form 디자이너에 필요합니다.
    'Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    '코드 편집기에는 절대로 수정을 못하게 해주세요.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PsnViewCmd = New System.Windows.Forms.Button
        Me.ChtWriteCmd = New System.Windows.Forms.Button
        Me.ChtJumunChk = New System.Windows.Forms.CheckBox
        Me.ChtNoLockLbl = New System.Windows.Forms.Label
        Me.ChtCancelCmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.ChtBigoCmd = New System.Windows.Forms.Button
        Me.ChtBigoTxt = New System.Windows.Forms.TextBox
        Me.ChtBnkHelpCmd = New System.Windows.Forms.Button
        Me.ChtBnkNoCmd = New System.Windows.Forms.Button
        Me.ChtBnkNameTxt = New System.Windows.Forms.TextBox
        Me.ChtBnkNoTxt = New System.Windows.Forms.TextBox
        Me.ChtNoTxt = New System.Windows.Forms.TextBox
        Me.ChtNoCmd = New System.Windows.Forms.Button
        Me.ChtSetsCmd = New System.Windows.Forms.Button
        Me.ChtPrintCmd = New System.Windows.Forms.Button
        Me.ChtDeltCmd = New System.Windows.Forms.Button
        Me.ChtGdsTextTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsEditCmd = New System.Windows.Forms.Button
        Me.ChtInputCmd = New System.Windows.Forms.Button
        Me.ChtPsnHelpCmd = New System.Windows.Forms.Button
        Me.ChtPsnNameTxt = New System.Windows.Forms.TextBox
        Me.ChtPsnNoTxt = New System.Windows.Forms.TextBox
        Me.ChtPsnNoCmd = New System.Windows.Forms.Button
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.ChtSetsFme = New System.Windows.Forms.Panel
        Me.ChtSetBnkNameTxt = New System.Windows.Forms.TextBox
        Me.ChtSetBnkNoTxt = New System.Windows.Forms.TextBox
        Me.ChtSetPsnNameTxt = New System.Windows.Forms.TextBox
        Me.ChtSetPsnNoTxt = New System.Windows.Forms.TextBox
        Me.ChtSetBnkNoCmd = New System.Windows.Forms.Button
        Me.ChtSetPsnNoCmd = New System.Windows.Forms.Button
        Me.ChtChitCmd = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ChtPrt1Opt = New System.Windows.Forms.RadioButton
        Me.ChtPrt0Opt = New System.Windows.Forms.RadioButton
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ChtGds1Opt = New System.Windows.Forms.RadioButton
        Me.ChtGds0Opt = New System.Windows.Forms.RadioButton
        Me.Button3 = New System.Windows.Forms.Button
        Me.ChtCloseCmd = New System.Windows.Forms.Button
        Me.GdsEditFme = New System.Windows.Forms.Panel
        Me.ChtTitleCmd = New System.Windows.Forms.Button
        Me.InitColsCmd = New System.Windows.Forms.Button
        Me.ChtTotCmd = New System.Windows.Forms.Button
        Me.ChtView2Cmd = New System.Windows.Forms.Button
        Me.ChtViewCmd = New System.Windows.Forms.Button
        Me.GotoEndCmd = New System.Windows.Forms.Button
        Me.GotoPgDnCmd = New System.Windows.Forms.Button
        Me.GotoDownCmd = New System.Windows.Forms.Button
        Me.GotoUpCmd = New System.Windows.Forms.Button
        Me.GotoPgUpCmd = New System.Windows.Forms.Button
        Me.GotoHomeCmd = New System.Windows.Forms.Button
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.ChtEdtGdsIlboCmd = New System.Windows.Forms.Button
        Me.ChtEdtGdsSeekCmd = New System.Windows.Forms.Button
        Me.ChtEdtGdsMimcCmd = New System.Windows.Forms.Button
        Me.ChtEdtDnCmd = New System.Windows.Forms.Button
        Me.ChtEdtUpCmd = New System.Windows.Forms.Button
        Me.ChtEdtViewCmd = New System.Windows.Forms.Button
        Me.ChtEdtDelCmd = New System.Windows.Forms.Button
        Me.ChtEdtDeltCmd = New System.Windows.Forms.Button
        Me.ChtEdtExitCmd = New System.Windows.Forms.Button
        Me.ChtEdtInsCmd = New System.Windows.Forms.Button
        Me.ChtEdtInputCmd = New System.Windows.Forms.Button
        Me.GdsInputFme = New System.Windows.Forms.Panel
        Me.ChtGdsExitCmd = New System.Windows.Forms.Button
        Me.ChtGdsEnterCmd = New System.Windows.Forms.Button
        Me.ChtGdsEaCmd = New System.Windows.Forms.Button
        Me.ChtGdsBoxCmd = New System.Windows.Forms.Button
        Me.ChtGdsEaTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsBoxTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsViewCmd = New System.Windows.Forms.Button
        Me.ChtGdsBoxSuTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsTaxTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsBarcodeTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsKygTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsNameTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsSuTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsSuCmd = New System.Windows.Forms.Button
        Me.ChtGdsHelpCmd = New System.Windows.Forms.Button
        Me.ChtGdsNo2Cmd = New System.Windows.Forms.Button
        Me.ChtGdsNo1Cmd = New System.Windows.Forms.Button
        Me.ChtGdsNo2Txt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo1Txt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo0Txt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo0Cmd = New System.Windows.Forms.Button
        Me.ChtSetsFme.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GdsEditFme.SuspendLayout()
        Me.GdsInputFme.SuspendLayout()
        Me.SuspendLayout()
        '
        'PsnViewCmd
        '
        Me.PsnViewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PsnViewCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnViewCmd.Location = New System.Drawing.Point(220, 48)
        Me.PsnViewCmd.Name = "PsnViewCmd"
        Me.PsnViewCmd.Size = New System.Drawing.Size(13, 21)
        Me.PsnViewCmd.TabIndex = 203
        Me.PsnViewCmd.Text = "V"
        '
        'ChtWriteCmd
        '
        Me.ChtWriteCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtWriteCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtWriteCmd.Location = New System.Drawing.Point(125, 26)
        Me.ChtWriteCmd.Name = "ChtWriteCmd"
        Me.ChtWriteCmd.Size = New System.Drawing.Size(35, 20)
        Me.ChtWriteCmd.TabIndex = 199
        Me.ChtWriteCmd.Text = "저장"
        '
        'ChtJumunChk
        '
        Me.ChtJumunChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtJumunChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtJumunChk.Location = New System.Drawing.Point(39, 247)
        Me.ChtJumunChk.Name = "ChtJumunChk"
        Me.ChtJumunChk.Size = New System.Drawing.Size(55, 21)
        Me.ChtJumunChk.TabIndex = 201
        Me.ChtJumunChk.Text = "하차"
        '
        'ChtNoLockLbl
        '
        Me.ChtNoLockLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtNoLockLbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ChtNoLockLbl.Location = New System.Drawing.Point(107, 29)
        Me.ChtNoLockLbl.Name = "ChtNoLockLbl"
        Me.ChtNoLockLbl.Size = New System.Drawing.Size(12, 15)
        Me.ChtNoLockLbl.Text = "!"
        Me.ChtNoLockLbl.Visible = False
        '
        'ChtCancelCmd
        '
        Me.ChtCancelCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtCancelCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtCancelCmd.Location = New System.Drawing.Point(39, 3)
        Me.ChtCancelCmd.Name = "ChtCancelCmd"
        Me.ChtCancelCmd.Size = New System.Drawing.Size(35, 20)
        Me.ChtCancelCmd.TabIndex = 200
        Me.ChtCancelCmd.Text = "취소"
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExitCmd.Location = New System.Drawing.Point(197, 26)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(38, 20)
        Me.ChtExitCmd.TabIndex = 193
        Me.ChtExitCmd.Text = "종료"
        '
        'ChtBigoCmd
        '
        Me.ChtBigoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtBigoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtBigoCmd.Location = New System.Drawing.Point(3, 247)
        Me.ChtBigoCmd.Name = "ChtBigoCmd"
        Me.ChtBigoCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtBigoCmd.TabIndex = 192
        Me.ChtBigoCmd.Text = "비고"
        '
        'ChtBigoTxt
        '
        Me.ChtBigoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBigoTxt.Location = New System.Drawing.Point(96, 247)
        Me.ChtBigoTxt.Name = "ChtBigoTxt"
        Me.ChtBigoTxt.Size = New System.Drawing.Size(139, 21)
        Me.ChtBigoTxt.TabIndex = 191
        '
        'ChtBnkHelpCmd
        '
        Me.ChtBnkHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChtBnkHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtBnkHelpCmd.Location = New System.Drawing.Point(38, 70)
        Me.ChtBnkHelpCmd.Name = "ChtBnkHelpCmd"
        Me.ChtBnkHelpCmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtBnkHelpCmd.TabIndex = 182
        Me.ChtBnkHelpCmd.Text = "?"
        '
        'ChtBnkNoCmd
        '
        Me.ChtBnkNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtBnkNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtBnkNoCmd.Location = New System.Drawing.Point(3, 70)
        Me.ChtBnkNoCmd.Name = "ChtBnkNoCmd"
        Me.ChtBnkNoCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtBnkNoCmd.TabIndex = 181
        Me.ChtBnkNoCmd.Text = "창고"
        '
        'ChtBnkNameTxt
        '
        Me.ChtBnkNameTxt.Enabled = False
        Me.ChtBnkNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnkNameTxt.Location = New System.Drawing.Point(107, 70)
        Me.ChtBnkNameTxt.Name = "ChtBnkNameTxt"
        Me.ChtBnkNameTxt.Size = New System.Drawing.Size(69, 21)
        Me.ChtBnkNameTxt.TabIndex = 180
        '
        'ChtBnkNoTxt
        '
        Me.ChtBnkNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnkNoTxt.Location = New System.Drawing.Point(52, 70)
        Me.ChtBnkNoTxt.Name = "ChtBnkNoTxt"
        Me.ChtBnkNoTxt.Size = New System.Drawing.Size(54, 21)
        Me.ChtBnkNoTxt.TabIndex = 179
        '
        'ChtNoTxt
        '
        Me.ChtNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtNoTxt.Location = New System.Drawing.Point(52, 26)
        Me.ChtNoTxt.Name = "ChtNoTxt"
        Me.ChtNoTxt.Size = New System.Drawing.Size(54, 21)
        Me.ChtNoTxt.TabIndex = 178
        '
        'ChtNoCmd
        '
        Me.ChtNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtNoCmd.Location = New System.Drawing.Point(3, 26)
        Me.ChtNoCmd.Name = "ChtNoCmd"
        Me.ChtNoCmd.Size = New System.Drawing.Size(48, 21)
        Me.ChtNoCmd.TabIndex = 177
        Me.ChtNoCmd.Text = "번  호"
        '
        'ChtSetsCmd
        '
        Me.ChtSetsCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtSetsCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetsCmd.Location = New System.Drawing.Point(111, 3)
        Me.ChtSetsCmd.Name = "ChtSetsCmd"
        Me.ChtSetsCmd.Size = New System.Drawing.Size(35, 20)
        Me.ChtSetsCmd.TabIndex = 176
        Me.ChtSetsCmd.Text = "설정"
        '
        'ChtPrintCmd
        '
        Me.ChtPrintCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtPrintCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrintCmd.Location = New System.Drawing.Point(161, 26)
        Me.ChtPrintCmd.Name = "ChtPrintCmd"
        Me.ChtPrintCmd.Size = New System.Drawing.Size(35, 20)
        Me.ChtPrintCmd.TabIndex = 175
        Me.ChtPrintCmd.Text = "출력"
        '
        'ChtDeltCmd
        '
        Me.ChtDeltCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtDeltCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtDeltCmd.Location = New System.Drawing.Point(75, 3)
        Me.ChtDeltCmd.Name = "ChtDeltCmd"
        Me.ChtDeltCmd.Size = New System.Drawing.Size(35, 20)
        Me.ChtDeltCmd.TabIndex = 174
        Me.ChtDeltCmd.Text = "삭제"
        '
        'ChtGdsTextTxt
        '
        Me.ChtGdsTextTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsTextTxt.Location = New System.Drawing.Point(38, 92)
        Me.ChtGdsTextTxt.Multiline = True
        Me.ChtGdsTextTxt.Name = "ChtGdsTextTxt"
        Me.ChtGdsTextTxt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ChtGdsTextTxt.Size = New System.Drawing.Size(197, 154)
        Me.ChtGdsTextTxt.TabIndex = 200
        '
        'ChtGdsEditCmd
        '
        Me.ChtGdsEditCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsEditCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsEditCmd.Location = New System.Drawing.Point(3, 92)
        Me.ChtGdsEditCmd.Name = "ChtGdsEditCmd"
        Me.ChtGdsEditCmd.Size = New System.Drawing.Size(34, 154)
        Me.ChtGdsEditCmd.TabIndex = 197
        Me.ChtGdsEditCmd.Text = "상품"
        '
        'ChtInputCmd
        '
        Me.ChtInputCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtInputCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtInputCmd.Location = New System.Drawing.Point(3, 3)
        Me.ChtInputCmd.Name = "ChtInputCmd"
        Me.ChtInputCmd.Size = New System.Drawing.Size(35, 20)
        Me.ChtInputCmd.TabIndex = 161
        Me.ChtInputCmd.Text = "등록"
        '
        'ChtPsnHelpCmd
        '
        Me.ChtPsnHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChtPsnHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPsnHelpCmd.Location = New System.Drawing.Point(38, 48)
        Me.ChtPsnHelpCmd.Name = "ChtPsnHelpCmd"
        Me.ChtPsnHelpCmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtPsnHelpCmd.TabIndex = 172
        Me.ChtPsnHelpCmd.Text = "?"
        '
        'ChtPsnNameTxt
        '
        Me.ChtPsnNameTxt.Enabled = False
        Me.ChtPsnNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsnNameTxt.Location = New System.Drawing.Point(107, 48)
        Me.ChtPsnNameTxt.Name = "ChtPsnNameTxt"
        Me.ChtPsnNameTxt.Size = New System.Drawing.Size(128, 21)
        Me.ChtPsnNameTxt.TabIndex = 170
        '
        'ChtPsnNoTxt
        '
        Me.ChtPsnNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsnNoTxt.Location = New System.Drawing.Point(52, 48)
        Me.ChtPsnNoTxt.Name = "ChtPsnNoTxt"
        Me.ChtPsnNoTxt.Size = New System.Drawing.Size(54, 21)
        Me.ChtPsnNoTxt.TabIndex = 169
        '
        'ChtPsnNoCmd
        '
        Me.ChtPsnNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtPsnNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPsnNoCmd.Location = New System.Drawing.Point(3, 48)
        Me.ChtPsnNoCmd.Name = "ChtPsnNoCmd"
        Me.ChtPsnNoCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtPsnNoCmd.TabIndex = 166
        Me.ChtPsnNoCmd.Text = "사원"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(148, 3)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(87, 20)
        Me.DateTimePicker1.TabIndex = 165
        '
        'ChtSetsFme
        '
        Me.ChtSetsFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSetsFme.Controls.Add(Me.ChtSetBnkNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtSetBnkNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtSetPsnNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtSetPsnNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.ChtSetBnkNoCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtSetPsnNoCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtChitCmd)
        Me.ChtSetsFme.Controls.Add(Me.Button4)
        Me.ChtSetsFme.Controls.Add(Me.Panel2)
        Me.ChtSetsFme.Controls.Add(Me.Button1)
        Me.ChtSetsFme.Controls.Add(Me.Panel1)
        Me.ChtSetsFme.Controls.Add(Me.Button3)
        Me.ChtSetsFme.Controls.Add(Me.ChtCloseCmd)
        Me.ChtSetsFme.Location = New System.Drawing.Point(12, 56)
        Me.ChtSetsFme.Name = "ChtSetsFme"
        Me.ChtSetsFme.Size = New System.Drawing.Size(214, 204)
        Me.ChtSetsFme.Visible = False
        '
        'ChtSetBnkNameTxt
        '
        Me.ChtSetBnkNameTxt.Enabled = False
        Me.ChtSetBnkNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetBnkNameTxt.Location = New System.Drawing.Point(119, 103)
        Me.ChtSetBnkNameTxt.Name = "ChtSetBnkNameTxt"
        Me.ChtSetBnkNameTxt.Size = New System.Drawing.Size(90, 21)
        Me.ChtSetBnkNameTxt.TabIndex = 114
        '
        'ChtSetBnkNoTxt
        '
        Me.ChtSetBnkNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetBnkNoTxt.Location = New System.Drawing.Point(69, 103)
        Me.ChtSetBnkNoTxt.Name = "ChtSetBnkNoTxt"
        Me.ChtSetBnkNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.ChtSetBnkNoTxt.TabIndex = 113
        '
        'ChtSetPsnNameTxt
        '
        Me.ChtSetPsnNameTxt.Enabled = False
        Me.ChtSetPsnNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetPsnNameTxt.Location = New System.Drawing.Point(119, 81)
        Me.ChtSetPsnNameTxt.Name = "ChtSetPsnNameTxt"
        Me.ChtSetPsnNameTxt.Size = New System.Drawing.Size(90, 21)
        Me.ChtSetPsnNameTxt.TabIndex = 112
        '
        'ChtSetPsnNoTxt
        '
        Me.ChtSetPsnNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetPsnNoTxt.Location = New System.Drawing.Point(69, 81)
        Me.ChtSetPsnNoTxt.Name = "ChtSetPsnNoTxt"
        Me.ChtSetPsnNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.ChtSetPsnNoTxt.TabIndex = 111
        '
        'ChtSetBnkNoCmd
        '
        Me.ChtSetBnkNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtSetBnkNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetBnkNoCmd.Location = New System.Drawing.Point(5, 103)
        Me.ChtSetBnkNoCmd.Name = "ChtSetBnkNoCmd"
        Me.ChtSetBnkNoCmd.Size = New System.Drawing.Size(62, 21)
        Me.ChtSetBnkNoCmd.TabIndex = 109
        Me.ChtSetBnkNoCmd.Text = "창고"
        '
        'ChtSetPsnNoCmd
        '
        Me.ChtSetPsnNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtSetPsnNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetPsnNoCmd.Location = New System.Drawing.Point(5, 81)
        Me.ChtSetPsnNoCmd.Name = "ChtSetPsnNoCmd"
        Me.ChtSetPsnNoCmd.Size = New System.Drawing.Size(62, 21)
        Me.ChtSetPsnNoCmd.TabIndex = 108
        Me.ChtSetPsnNoCmd.Text = "담당자"
        '
        'ChtChitCmd
        '
        Me.ChtChitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtChitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtChitCmd.Location = New System.Drawing.Point(69, 49)
        Me.ChtChitCmd.Name = "ChtChitCmd"
        Me.ChtChitCmd.Size = New System.Drawing.Size(140, 21)
        Me.ChtChitCmd.TabIndex = 107
        Me.ChtChitCmd.Text = "거래명세서 옵션"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Silver
        Me.Button4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button4.Location = New System.Drawing.Point(5, 49)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(62, 21)
        Me.Button4.TabIndex = 106
        Me.Button4.Text = "기타옵션"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.Controls.Add(Me.ChtPrt1Opt)
        Me.Panel2.Controls.Add(Me.ChtPrt0Opt)
        Me.Panel2.Location = New System.Drawing.Point(69, 27)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(140, 21)
        '
        'ChtPrt1Opt
        '
        Me.ChtPrt1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrt1Opt.Location = New System.Drawing.Point(65, 3)
        Me.ChtPrt1Opt.Name = "ChtPrt1Opt"
        Me.ChtPrt1Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtPrt1Opt.TabIndex = 10
        Me.ChtPrt1Opt.TabStop = False
        Me.ChtPrt1Opt.Text = "출력"
        '
        'ChtPrt0Opt
        '
        Me.ChtPrt0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrt0Opt.Location = New System.Drawing.Point(5, 3)
        Me.ChtPrt0Opt.Name = "ChtPrt0Opt"
        Me.ChtPrt0Opt.Size = New System.Drawing.Size(61, 16)
        Me.ChtPrt0Opt.TabIndex = 8
        Me.ChtPrt0Opt.TabStop = False
        Me.ChtPrt0Opt.Text = "없음"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Silver
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button1.Location = New System.Drawing.Point(5, 27)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(62, 21)
        Me.Button1.TabIndex = 105
        Me.Button1.Text = "전표출력"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ChtGds1Opt)
        Me.Panel1.Controls.Add(Me.ChtGds0Opt)
        Me.Panel1.Location = New System.Drawing.Point(69, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(140, 21)
        '
        'ChtGds1Opt
        '
        Me.ChtGds1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGds1Opt.Location = New System.Drawing.Point(65, 3)
        Me.ChtGds1Opt.Name = "ChtGds1Opt"
        Me.ChtGds1Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtGds1Opt.TabIndex = 10
        Me.ChtGds1Opt.TabStop = False
        Me.ChtGds1Opt.Text = "간단"
        '
        'ChtGds0Opt
        '
        Me.ChtGds0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGds0Opt.Location = New System.Drawing.Point(5, 3)
        Me.ChtGds0Opt.Name = "ChtGds0Opt"
        Me.ChtGds0Opt.Size = New System.Drawing.Size(61, 16)
        Me.ChtGds0Opt.TabIndex = 8
        Me.ChtGds0Opt.TabStop = False
        Me.ChtGds0Opt.Text = "바코드"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Silver
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button3.Location = New System.Drawing.Point(5, 5)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(62, 21)
        Me.Button3.TabIndex = 104
        Me.Button3.Text = "상품보기"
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
        'GdsEditFme
        '
        Me.GdsEditFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GdsEditFme.Controls.Add(Me.ChtTitleCmd)
        Me.GdsEditFme.Controls.Add(Me.InitColsCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtTotCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtView2Cmd)
        Me.GdsEditFme.Controls.Add(Me.ChtViewCmd)
        Me.GdsEditFme.Controls.Add(Me.GotoEndCmd)
        Me.GdsEditFme.Controls.Add(Me.GotoPgDnCmd)
        Me.GdsEditFme.Controls.Add(Me.GotoDownCmd)
        Me.GdsEditFme.Controls.Add(Me.GotoUpCmd)
        Me.GdsEditFme.Controls.Add(Me.GotoPgUpCmd)
        Me.GdsEditFme.Controls.Add(Me.GotoHomeCmd)
        Me.GdsEditFme.Controls.Add(Me.DataGrid1)
        Me.GdsEditFme.Controls.Add(Me.ChtEdtGdsIlboCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtEdtGdsSeekCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtEdtGdsMimcCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtEdtDnCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtEdtUpCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtEdtViewCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtEdtDelCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtEdtDeltCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtEdtExitCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtEdtInsCmd)
        Me.GdsEditFme.Controls.Add(Me.ChtEdtInputCmd)
        Me.GdsEditFme.Location = New System.Drawing.Point(1, 1)
        Me.GdsEditFme.Name = "GdsEditFme"
        Me.GdsEditFme.Size = New System.Drawing.Size(236, 267)
        Me.GdsEditFme.Visible = False
        '
        'ChtTitleCmd
        '
        Me.ChtTitleCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTitleCmd.Location = New System.Drawing.Point(3, 245)
        Me.ChtTitleCmd.Name = "ChtTitleCmd"
        Me.ChtTitleCmd.Size = New System.Drawing.Size(230, 19)
        Me.ChtTitleCmd.TabIndex = 235
        '
        'InitColsCmd
        '
        Me.InitColsCmd.BackColor = System.Drawing.Color.Gray
        Me.InitColsCmd.Location = New System.Drawing.Point(5, 26)
        Me.InitColsCmd.Name = "InitColsCmd"
        Me.InitColsCmd.Size = New System.Drawing.Size(18, 15)
        Me.InitColsCmd.TabIndex = 234
        Me.InitColsCmd.Text = "~"
        '
        'ChtTotCmd
        '
        Me.ChtTotCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtTotCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTotCmd.Location = New System.Drawing.Point(77, 3)
        Me.ChtTotCmd.Name = "ChtTotCmd"
        Me.ChtTotCmd.Size = New System.Drawing.Size(26, 20)
        Me.ChtTotCmd.TabIndex = 232
        Me.ChtTotCmd.Text = "Tot"
        '
        'ChtView2Cmd
        '
        Me.ChtView2Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtView2Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtView2Cmd.Location = New System.Drawing.Point(40, 3)
        Me.ChtView2Cmd.Name = "ChtView2Cmd"
        Me.ChtView2Cmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtView2Cmd.TabIndex = 231
        Me.ChtView2Cmd.Text = "입력"
        '
        'ChtViewCmd
        '
        Me.ChtViewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtViewCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtViewCmd.Location = New System.Drawing.Point(3, 3)
        Me.ChtViewCmd.Name = "ChtViewCmd"
        Me.ChtViewCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtViewCmd.TabIndex = 230
        Me.ChtViewCmd.Text = "등록"
        '
        'GotoEndCmd
        '
        Me.GotoEndCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoEndCmd.Location = New System.Drawing.Point(213, 3)
        Me.GotoEndCmd.Name = "GotoEndCmd"
        Me.GotoEndCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoEndCmd.TabIndex = 229
        Me.GotoEndCmd.Text = "끝"
        '
        'GotoPgDnCmd
        '
        Me.GotoPgDnCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgDnCmd.Location = New System.Drawing.Point(193, 3)
        Me.GotoPgDnCmd.Name = "GotoPgDnCmd"
        Me.GotoPgDnCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoPgDnCmd.TabIndex = 228
        Me.GotoPgDnCmd.Text = "▶"
        '
        'GotoDownCmd
        '
        Me.GotoDownCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoDownCmd.Location = New System.Drawing.Point(173, 3)
        Me.GotoDownCmd.Name = "GotoDownCmd"
        Me.GotoDownCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoDownCmd.TabIndex = 227
        Me.GotoDownCmd.Text = "▷"
        '
        'GotoUpCmd
        '
        Me.GotoUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoUpCmd.Location = New System.Drawing.Point(153, 3)
        Me.GotoUpCmd.Name = "GotoUpCmd"
        Me.GotoUpCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoUpCmd.TabIndex = 226
        Me.GotoUpCmd.Text = "◁"
        '
        'GotoPgUpCmd
        '
        Me.GotoPgUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgUpCmd.Location = New System.Drawing.Point(133, 3)
        Me.GotoPgUpCmd.Name = "GotoPgUpCmd"
        Me.GotoPgUpCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoPgUpCmd.TabIndex = 225
        Me.GotoPgUpCmd.Text = "◀"
        '
        'GotoHomeCmd
        '
        Me.GotoHomeCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoHomeCmd.Location = New System.Drawing.Point(113, 3)
        Me.GotoHomeCmd.Name = "GotoHomeCmd"
        Me.GotoHomeCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoHomeCmd.TabIndex = 224
        Me.GotoHomeCmd.Text = "첨"
        '
        'DataGrid1
        '
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular)
        Me.DataGrid1.Location = New System.Drawing.Point(3, 24)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGrid1.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGrid1.Size = New System.Drawing.Size(230, 199)
        Me.DataGrid1.TabIndex = 223
        '
        'ChtEdtGdsIlboCmd
        '
        Me.ChtEdtGdsIlboCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtEdtGdsIlboCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEdtGdsIlboCmd.Location = New System.Drawing.Point(165, 224)
        Me.ChtEdtGdsIlboCmd.Name = "ChtEdtGdsIlboCmd"
        Me.ChtEdtGdsIlboCmd.Size = New System.Drawing.Size(14, 20)
        Me.ChtEdtGdsIlboCmd.TabIndex = 222
        Me.ChtEdtGdsIlboCmd.Text = "B"
        '
        'ChtEdtGdsSeekCmd
        '
        Me.ChtEdtGdsSeekCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtEdtGdsSeekCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEdtGdsSeekCmd.Location = New System.Drawing.Point(150, 224)
        Me.ChtEdtGdsSeekCmd.Name = "ChtEdtGdsSeekCmd"
        Me.ChtEdtGdsSeekCmd.Size = New System.Drawing.Size(14, 20)
        Me.ChtEdtGdsSeekCmd.TabIndex = 221
        Me.ChtEdtGdsSeekCmd.Text = "S"
        '
        'ChtEdtGdsMimcCmd
        '
        Me.ChtEdtGdsMimcCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtEdtGdsMimcCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEdtGdsMimcCmd.Location = New System.Drawing.Point(180, 224)
        Me.ChtEdtGdsMimcCmd.Name = "ChtEdtGdsMimcCmd"
        Me.ChtEdtGdsMimcCmd.Size = New System.Drawing.Size(14, 20)
        Me.ChtEdtGdsMimcCmd.TabIndex = 220
        Me.ChtEdtGdsMimcCmd.Text = "N"
        '
        'ChtEdtDnCmd
        '
        Me.ChtEdtDnCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtEdtDnCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEdtDnCmd.Location = New System.Drawing.Point(90, 224)
        Me.ChtEdtDnCmd.Name = "ChtEdtDnCmd"
        Me.ChtEdtDnCmd.Size = New System.Drawing.Size(14, 20)
        Me.ChtEdtDnCmd.TabIndex = 219
        Me.ChtEdtDnCmd.Text = "↓"
        '
        'ChtEdtUpCmd
        '
        Me.ChtEdtUpCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtEdtUpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEdtUpCmd.Location = New System.Drawing.Point(75, 224)
        Me.ChtEdtUpCmd.Name = "ChtEdtUpCmd"
        Me.ChtEdtUpCmd.Size = New System.Drawing.Size(14, 20)
        Me.ChtEdtUpCmd.TabIndex = 218
        Me.ChtEdtUpCmd.Text = "↑"
        '
        'ChtEdtViewCmd
        '
        Me.ChtEdtViewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtEdtViewCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEdtViewCmd.Location = New System.Drawing.Point(135, 224)
        Me.ChtEdtViewCmd.Name = "ChtEdtViewCmd"
        Me.ChtEdtViewCmd.Size = New System.Drawing.Size(14, 20)
        Me.ChtEdtViewCmd.TabIndex = 217
        Me.ChtEdtViewCmd.Text = "V"
        '
        'ChtEdtDelCmd
        '
        Me.ChtEdtDelCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtEdtDelCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEdtDelCmd.Location = New System.Drawing.Point(120, 224)
        Me.ChtEdtDelCmd.Name = "ChtEdtDelCmd"
        Me.ChtEdtDelCmd.Size = New System.Drawing.Size(14, 20)
        Me.ChtEdtDelCmd.TabIndex = 215
        Me.ChtEdtDelCmd.Text = "D"
        '
        'ChtEdtDeltCmd
        '
        Me.ChtEdtDeltCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtEdtDeltCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEdtDeltCmd.Location = New System.Drawing.Point(39, 224)
        Me.ChtEdtDeltCmd.Name = "ChtEdtDeltCmd"
        Me.ChtEdtDeltCmd.Size = New System.Drawing.Size(35, 20)
        Me.ChtEdtDeltCmd.TabIndex = 216
        Me.ChtEdtDeltCmd.Text = "삭제"
        '
        'ChtEdtExitCmd
        '
        Me.ChtEdtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtEdtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtEdtExitCmd.Location = New System.Drawing.Point(195, 224)
        Me.ChtEdtExitCmd.Name = "ChtEdtExitCmd"
        Me.ChtEdtExitCmd.Size = New System.Drawing.Size(38, 20)
        Me.ChtEdtExitCmd.TabIndex = 214
        Me.ChtEdtExitCmd.Text = "닫기"
        '
        'ChtEdtInsCmd
        '
        Me.ChtEdtInsCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtEdtInsCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEdtInsCmd.Location = New System.Drawing.Point(105, 224)
        Me.ChtEdtInsCmd.Name = "ChtEdtInsCmd"
        Me.ChtEdtInsCmd.Size = New System.Drawing.Size(14, 20)
        Me.ChtEdtInsCmd.TabIndex = 213
        Me.ChtEdtInsCmd.Text = "I"
        '
        'ChtEdtInputCmd
        '
        Me.ChtEdtInputCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEdtInputCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEdtInputCmd.Location = New System.Drawing.Point(3, 224)
        Me.ChtEdtInputCmd.Name = "ChtEdtInputCmd"
        Me.ChtEdtInputCmd.Size = New System.Drawing.Size(35, 20)
        Me.ChtEdtInputCmd.TabIndex = 212
        Me.ChtEdtInputCmd.Text = "입력"
        '
        'GdsInputFme
        '
        Me.GdsInputFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GdsInputFme.Controls.Add(Me.ChtGdsExitCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsEnterCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsEaCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsBoxCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsEaTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsBoxTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsViewCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsBoxSuTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsTaxTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsBarcodeTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsKygTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNameTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsSuTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsSuCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsHelpCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNo2Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNo1Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNo2Txt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNo1Txt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNo0Txt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNo0Cmd)
        Me.GdsInputFme.Location = New System.Drawing.Point(1, 1)
        Me.GdsInputFme.Name = "GdsInputFme"
        Me.GdsInputFme.Size = New System.Drawing.Size(236, 267)
        Me.GdsInputFme.Visible = False
        '
        'ChtGdsExitCmd
        '
        Me.ChtGdsExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsExitCmd.Location = New System.Drawing.Point(107, 135)
        Me.ChtGdsExitCmd.Name = "ChtGdsExitCmd"
        Me.ChtGdsExitCmd.Size = New System.Drawing.Size(39, 22)
        Me.ChtGdsExitCmd.TabIndex = 243
        Me.ChtGdsExitCmd.Text = "취소"
        '
        'ChtGdsEnterCmd
        '
        Me.ChtGdsEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtGdsEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsEnterCmd.Location = New System.Drawing.Point(52, 135)
        Me.ChtGdsEnterCmd.Name = "ChtGdsEnterCmd"
        Me.ChtGdsEnterCmd.Size = New System.Drawing.Size(39, 22)
        Me.ChtGdsEnterCmd.TabIndex = 242
        Me.ChtGdsEnterCmd.Text = "확인"
        '
        'ChtGdsEaCmd
        '
        Me.ChtGdsEaCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsEaCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsEaCmd.Location = New System.Drawing.Point(182, 69)
        Me.ChtGdsEaCmd.Name = "ChtGdsEaCmd"
        Me.ChtGdsEaCmd.Size = New System.Drawing.Size(13, 19)
        Me.ChtGdsEaCmd.TabIndex = 208
        Me.ChtGdsEaCmd.Text = "e"
        '
        'ChtGdsBoxCmd
        '
        Me.ChtGdsBoxCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsBoxCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsBoxCmd.Location = New System.Drawing.Point(131, 69)
        Me.ChtGdsBoxCmd.Name = "ChtGdsBoxCmd"
        Me.ChtGdsBoxCmd.Size = New System.Drawing.Size(13, 19)
        Me.ChtGdsBoxCmd.TabIndex = 207
        Me.ChtGdsBoxCmd.Text = "b"
        '
        'ChtGdsEaTxt
        '
        Me.ChtGdsEaTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsEaTxt.Location = New System.Drawing.Point(196, 69)
        Me.ChtGdsEaTxt.Name = "ChtGdsEaTxt"
        Me.ChtGdsEaTxt.Size = New System.Drawing.Size(37, 19)
        Me.ChtGdsEaTxt.TabIndex = 206
        '
        'ChtGdsBoxTxt
        '
        Me.ChtGdsBoxTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsBoxTxt.Location = New System.Drawing.Point(145, 69)
        Me.ChtGdsBoxTxt.Name = "ChtGdsBoxTxt"
        Me.ChtGdsBoxTxt.Size = New System.Drawing.Size(36, 19)
        Me.ChtGdsBoxTxt.TabIndex = 205
        '
        'ChtGdsViewCmd
        '
        Me.ChtGdsViewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtGdsViewCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsViewCmd.Location = New System.Drawing.Point(92, 135)
        Me.ChtGdsViewCmd.Name = "ChtGdsViewCmd"
        Me.ChtGdsViewCmd.Size = New System.Drawing.Size(14, 22)
        Me.ChtGdsViewCmd.TabIndex = 204
        Me.ChtGdsViewCmd.Text = "V"
        '
        'ChtGdsBoxSuTxt
        '
        Me.ChtGdsBoxSuTxt.Enabled = False
        Me.ChtGdsBoxSuTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsBoxSuTxt.Location = New System.Drawing.Point(145, 47)
        Me.ChtGdsBoxSuTxt.Name = "ChtGdsBoxSuTxt"
        Me.ChtGdsBoxSuTxt.Size = New System.Drawing.Size(52, 21)
        Me.ChtGdsBoxSuTxt.TabIndex = 134
        '
        'ChtGdsTaxTxt
        '
        Me.ChtGdsTaxTxt.Enabled = False
        Me.ChtGdsTaxTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsTaxTxt.Location = New System.Drawing.Point(114, 47)
        Me.ChtGdsTaxTxt.Name = "ChtGdsTaxTxt"
        Me.ChtGdsTaxTxt.Size = New System.Drawing.Size(30, 21)
        Me.ChtGdsTaxTxt.TabIndex = 133
        '
        'ChtGdsBarcodeTxt
        '
        Me.ChtGdsBarcodeTxt.Enabled = False
        Me.ChtGdsBarcodeTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsBarcodeTxt.Location = New System.Drawing.Point(3, 47)
        Me.ChtGdsBarcodeTxt.Name = "ChtGdsBarcodeTxt"
        Me.ChtGdsBarcodeTxt.Size = New System.Drawing.Size(110, 21)
        Me.ChtGdsBarcodeTxt.TabIndex = 132
        '
        'ChtGdsKygTxt
        '
        Me.ChtGdsKygTxt.Enabled = False
        Me.ChtGdsKygTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsKygTxt.Location = New System.Drawing.Point(145, 25)
        Me.ChtGdsKygTxt.Name = "ChtGdsKygTxt"
        Me.ChtGdsKygTxt.Size = New System.Drawing.Size(88, 21)
        Me.ChtGdsKygTxt.TabIndex = 131
        '
        'ChtGdsNameTxt
        '
        Me.ChtGdsNameTxt.Enabled = False
        Me.ChtGdsNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsNameTxt.Location = New System.Drawing.Point(3, 25)
        Me.ChtGdsNameTxt.Name = "ChtGdsNameTxt"
        Me.ChtGdsNameTxt.Size = New System.Drawing.Size(141, 21)
        Me.ChtGdsNameTxt.TabIndex = 130
        '
        'ChtGdsSuTxt
        '
        Me.ChtGdsSuTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsSuTxt.Location = New System.Drawing.Point(52, 69)
        Me.ChtGdsSuTxt.Name = "ChtGdsSuTxt"
        Me.ChtGdsSuTxt.Size = New System.Drawing.Size(78, 21)
        Me.ChtGdsSuTxt.TabIndex = 125
        '
        'ChtGdsSuCmd
        '
        Me.ChtGdsSuCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsSuCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsSuCmd.Location = New System.Drawing.Point(3, 69)
        Me.ChtGdsSuCmd.Name = "ChtGdsSuCmd"
        Me.ChtGdsSuCmd.Size = New System.Drawing.Size(48, 21)
        Me.ChtGdsSuCmd.TabIndex = 124
        Me.ChtGdsSuCmd.Text = "수량"
        '
        'ChtGdsHelpCmd
        '
        Me.ChtGdsHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChtGdsHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsHelpCmd.Location = New System.Drawing.Point(38, 3)
        Me.ChtGdsHelpCmd.Name = "ChtGdsHelpCmd"
        Me.ChtGdsHelpCmd.Size = New System.Drawing.Size(16, 21)
        Me.ChtGdsHelpCmd.TabIndex = 123
        Me.ChtGdsHelpCmd.Text = "?"
        '
        'ChtGdsNo2Cmd
        '
        Me.ChtGdsNo2Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsNo2Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsNo2Cmd.Location = New System.Drawing.Point(169, 3)
        Me.ChtGdsNo2Cmd.Name = "ChtGdsNo2Cmd"
        Me.ChtGdsNo2Cmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtGdsNo2Cmd.TabIndex = 122
        Me.ChtGdsNo2Cmd.Text = "k"
        '
        'ChtGdsNo1Cmd
        '
        Me.ChtGdsNo1Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsNo1Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsNo1Cmd.Location = New System.Drawing.Point(105, 3)
        Me.ChtGdsNo1Cmd.Name = "ChtGdsNo1Cmd"
        Me.ChtGdsNo1Cmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtGdsNo1Cmd.TabIndex = 121
        Me.ChtGdsNo1Cmd.Text = "k"
        '
        'ChtGdsNo2Txt
        '
        Me.ChtGdsNo2Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsNo2Txt.Location = New System.Drawing.Point(183, 3)
        Me.ChtGdsNo2Txt.Name = "ChtGdsNo2Txt"
        Me.ChtGdsNo2Txt.Size = New System.Drawing.Size(50, 21)
        Me.ChtGdsNo2Txt.TabIndex = 120
        '
        'ChtGdsNo1Txt
        '
        Me.ChtGdsNo1Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsNo1Txt.Location = New System.Drawing.Point(119, 3)
        Me.ChtGdsNo1Txt.Name = "ChtGdsNo1Txt"
        Me.ChtGdsNo1Txt.Size = New System.Drawing.Size(49, 21)
        Me.ChtGdsNo1Txt.TabIndex = 119
        '
        'ChtGdsNo0Txt
        '
        Me.ChtGdsNo0Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsNo0Txt.Location = New System.Drawing.Point(55, 3)
        Me.ChtGdsNo0Txt.Name = "ChtGdsNo0Txt"
        Me.ChtGdsNo0Txt.Size = New System.Drawing.Size(49, 21)
        Me.ChtGdsNo0Txt.TabIndex = 118
        '
        'ChtGdsNo0Cmd
        '
        Me.ChtGdsNo0Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsNo0Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsNo0Cmd.Location = New System.Drawing.Point(3, 3)
        Me.ChtGdsNo0Cmd.Name = "ChtGdsNo0Cmd"
        Me.ChtGdsNo0Cmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtGdsNo0Cmd.TabIndex = 117
        Me.ChtGdsNo0Cmd.Text = "상품"
        '
        'CarChitFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.ChtSetsFme)
        Me.Controls.Add(Me.GdsInputFme)
        Me.Controls.Add(Me.GdsEditFme)
        Me.Controls.Add(Me.ChtGdsTextTxt)
        Me.Controls.Add(Me.PsnViewCmd)
        Me.Controls.Add(Me.ChtWriteCmd)
        Me.Controls.Add(Me.ChtJumunChk)
        Me.Controls.Add(Me.ChtNoLockLbl)
        Me.Controls.Add(Me.ChtCancelCmd)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.Controls.Add(Me.ChtBigoCmd)
        Me.Controls.Add(Me.ChtBigoTxt)
        Me.Controls.Add(Me.ChtBnkHelpCmd)
        Me.Controls.Add(Me.ChtBnkNoCmd)
        Me.Controls.Add(Me.ChtBnkNameTxt)
        Me.Controls.Add(Me.ChtBnkNoTxt)
        Me.Controls.Add(Me.ChtNoTxt)
        Me.Controls.Add(Me.ChtNoCmd)
        Me.Controls.Add(Me.ChtSetsCmd)
        Me.Controls.Add(Me.ChtPrintCmd)
        Me.Controls.Add(Me.ChtDeltCmd)
        Me.Controls.Add(Me.ChtGdsEditCmd)
        Me.Controls.Add(Me.ChtInputCmd)
        Me.Controls.Add(Me.ChtPsnHelpCmd)
        Me.Controls.Add(Me.ChtPsnNameTxt)
        Me.Controls.Add(Me.ChtPsnNoTxt)
        Me.Controls.Add(Me.ChtPsnNoCmd)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Name = "CarChitFrm"
        Me.Text = "차량 전표 등록"
        Me.ChtSetsFme.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GdsEditFme.ResumeLayout(False)
        Me.GdsInputFme.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
