Partial Class GdsAmntFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GdsInputCmd = New System.Windows.Forms.Button
        Me.ChtTitleFme = New System.Windows.Forms.Panel
        Me.ChtTitleCmd = New System.Windows.Forms.Button
        Me.ChtSetsFme = New System.Windows.Forms.Panel
        Me.ChtSendMsgLbl = New System.Windows.Forms.Label
        Me.ChtDeleteCmd = New System.Windows.Forms.Button
        Me.ChtSendCmd = New System.Windows.Forms.Button
        Me.ChtCloseCmd = New System.Windows.Forms.Button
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
        Me.GdsEditCmd = New System.Windows.Forms.Button
        Me.GdsDeleteCmd = New System.Windows.Forms.Button
        Me.InitColsCmd = New System.Windows.Forms.Button
        Me.GdsInputFme = New System.Windows.Forms.Panel
        Me.ChtSeqLbl = New System.Windows.Forms.Label
        Me.ChtGdsNotChk = New System.Windows.Forms.CheckBox
        Me.ChtGdsAbcdTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsBarClsCmd = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.ChtGdsPanmeTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsDangaTxt = New System.Windows.Forms.TextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.ChtGdsBarcodeCmd = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.ChtGdsExitCmd = New System.Windows.Forms.Button
        Me.ChtGdsEnterCmd = New System.Windows.Forms.Button
        Me.ChtGdsEaCmd = New System.Windows.Forms.Button
        Me.ChtGdsBoxCmd = New System.Windows.Forms.Button
        Me.ChtGdsEaTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsBoxTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsBoxSuTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsTaxTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsBarcodeTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsKygTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsNameTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsSuTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsSuCmd = New System.Windows.Forms.Button
        Me.ChtGdsNo2Txt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo1Txt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo0Txt = New System.Windows.Forms.TextBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.ChtTitleFme.SuspendLayout()
        Me.ChtSetsFme.SuspendLayout()
        Me.GdsInputFme.SuspendLayout()
        Me.SuspendLayout()
        '
        'GdsInputCmd
        '
        Me.GdsInputCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsInputCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GdsInputCmd.Location = New System.Drawing.Point(43, 27)
        Me.GdsInputCmd.Name = "GdsInputCmd"
        Me.GdsInputCmd.Size = New System.Drawing.Size(20, 20)
        Me.GdsInputCmd.TabIndex = 142
        Me.GdsInputCmd.Text = "I"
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
        'ChtSetsFme
        '
        Me.ChtSetsFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSetsFme.Controls.Add(Me.ChtSendMsgLbl)
        Me.ChtSetsFme.Controls.Add(Me.ChtDeleteCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtSendCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtCloseCmd)
        Me.ChtSetsFme.Location = New System.Drawing.Point(12, 56)
        Me.ChtSetsFme.Name = "ChtSetsFme"
        Me.ChtSetsFme.Size = New System.Drawing.Size(214, 204)
        Me.ChtSetsFme.Visible = False
        '
        'ChtSendMsgLbl
        '
        Me.ChtSendMsgLbl.BackColor = System.Drawing.Color.White
        Me.ChtSendMsgLbl.Location = New System.Drawing.Point(10, 44)
        Me.ChtSendMsgLbl.Name = "ChtSendMsgLbl"
        Me.ChtSendMsgLbl.Size = New System.Drawing.Size(196, 18)
        Me.ChtSendMsgLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtDeleteCmd
        '
        Me.ChtDeleteCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtDeleteCmd.Location = New System.Drawing.Point(10, 180)
        Me.ChtDeleteCmd.Name = "ChtDeleteCmd"
        Me.ChtDeleteCmd.Size = New System.Drawing.Size(65, 20)
        Me.ChtDeleteCmd.TabIndex = 9
        Me.ChtDeleteCmd.Text = "전체삭제"
        '
        'ChtSendCmd
        '
        Me.ChtSendCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ChtSendCmd.Location = New System.Drawing.Point(10, 10)
        Me.ChtSendCmd.Name = "ChtSendCmd"
        Me.ChtSendCmd.Size = New System.Drawing.Size(196, 29)
        Me.ChtSendCmd.TabIndex = 8
        Me.ChtSendCmd.Text = "메인 전송 작업"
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
        'ChtViewCmd
        '
        Me.ChtViewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtViewCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtViewCmd.Location = New System.Drawing.Point(5, 27)
        Me.ChtViewCmd.Name = "ChtViewCmd"
        Me.ChtViewCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtViewCmd.TabIndex = 141
        Me.ChtViewCmd.Text = "상품"
        '
        'GotoEndCmd
        '
        Me.GotoEndCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoEndCmd.Location = New System.Drawing.Point(213, 27)
        Me.GotoEndCmd.Name = "GotoEndCmd"
        Me.GotoEndCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoEndCmd.TabIndex = 140
        Me.GotoEndCmd.Text = "끝"
        '
        'GotoPgDnCmd
        '
        Me.GotoPgDnCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgDnCmd.Location = New System.Drawing.Point(193, 27)
        Me.GotoPgDnCmd.Name = "GotoPgDnCmd"
        Me.GotoPgDnCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoPgDnCmd.TabIndex = 139
        Me.GotoPgDnCmd.Text = "▶"
        '
        'GotoDownCmd
        '
        Me.GotoDownCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoDownCmd.Location = New System.Drawing.Point(173, 27)
        Me.GotoDownCmd.Name = "GotoDownCmd"
        Me.GotoDownCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoDownCmd.TabIndex = 138
        Me.GotoDownCmd.Text = "▷"
        '
        'GotoUpCmd
        '
        Me.GotoUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoUpCmd.Location = New System.Drawing.Point(153, 27)
        Me.GotoUpCmd.Name = "GotoUpCmd"
        Me.GotoUpCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoUpCmd.TabIndex = 137
        Me.GotoUpCmd.Text = "◁"
        '
        'GotoPgUpCmd
        '
        Me.GotoPgUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgUpCmd.Location = New System.Drawing.Point(133, 27)
        Me.GotoPgUpCmd.Name = "GotoPgUpCmd"
        Me.GotoPgUpCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoPgUpCmd.TabIndex = 136
        Me.GotoPgUpCmd.Text = "◀"
        '
        'GotoHomeCmd
        '
        Me.GotoHomeCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoHomeCmd.Location = New System.Drawing.Point(113, 27)
        Me.GotoHomeCmd.Name = "GotoHomeCmd"
        Me.GotoHomeCmd.Size = New System.Drawing.Size(20, 20)
        Me.GotoHomeCmd.TabIndex = 135
        Me.GotoHomeCmd.Text = "첨"
        '
        'ChtPrintCmd
        '
        Me.ChtPrintCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtPrintCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrintCmd.Location = New System.Drawing.Point(157, 5)
        Me.ChtPrintCmd.Name = "ChtPrintCmd"
        Me.ChtPrintCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtPrintCmd.TabIndex = 132
        Me.ChtPrintCmd.Text = "출력"
        '
        'ChtSetsCmd
        '
        Me.ChtSetsCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtSetsCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetsCmd.Location = New System.Drawing.Point(119, 5)
        Me.ChtSetsCmd.Name = "ChtSetsCmd"
        Me.ChtSetsCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtSetsCmd.TabIndex = 131
        Me.ChtSetsCmd.Text = "설정"
        '
        'ChtSeltCmd
        '
        Me.ChtSeltCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSeltCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSeltCmd.Location = New System.Drawing.Point(81, 5)
        Me.ChtSeltCmd.Name = "ChtSeltCmd"
        Me.ChtSeltCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtSeltCmd.TabIndex = 130
        Me.ChtSeltCmd.Text = "조건"
        '
        'ChtEditCmd
        '
        Me.ChtEditCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEditCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEditCmd.Location = New System.Drawing.Point(43, 5)
        Me.ChtEditCmd.Name = "ChtEditCmd"
        Me.ChtEditCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtEditCmd.TabIndex = 129
        Me.ChtEditCmd.Text = "구분"
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtExitCmd.Location = New System.Drawing.Point(195, 5)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(38, 20)
        Me.ChtExitCmd.TabIndex = 133
        Me.ChtExitCmd.Text = "종료"
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(5, 5)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtEnterCmd.TabIndex = 128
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
        Me.DataGrid1.TabIndex = 134
        '
        'GdsEditCmd
        '
        Me.GdsEditCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsEditCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GdsEditCmd.Location = New System.Drawing.Point(64, 27)
        Me.GdsEditCmd.Name = "GdsEditCmd"
        Me.GdsEditCmd.Size = New System.Drawing.Size(20, 20)
        Me.GdsEditCmd.TabIndex = 145
        Me.GdsEditCmd.Text = "E"
        '
        'GdsDeleteCmd
        '
        Me.GdsDeleteCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsDeleteCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GdsDeleteCmd.Location = New System.Drawing.Point(85, 27)
        Me.GdsDeleteCmd.Name = "GdsDeleteCmd"
        Me.GdsDeleteCmd.Size = New System.Drawing.Size(20, 20)
        Me.GdsDeleteCmd.TabIndex = 146
        Me.GdsDeleteCmd.Text = "D"
        '
        'InitColsCmd
        '
        Me.InitColsCmd.BackColor = System.Drawing.Color.Gray
        Me.InitColsCmd.Location = New System.Drawing.Point(7, 51)
        Me.InitColsCmd.Name = "InitColsCmd"
        Me.InitColsCmd.Size = New System.Drawing.Size(18, 15)
        Me.InitColsCmd.TabIndex = 149
        Me.InitColsCmd.Text = "~"
        '
        'GdsInputFme
        '
        Me.GdsInputFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GdsInputFme.Controls.Add(Me.ChtSeqLbl)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNotChk)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsAbcdTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsBarClsCmd)
        Me.GdsInputFme.Controls.Add(Me.Button2)
        Me.GdsInputFme.Controls.Add(Me.Button5)
        Me.GdsInputFme.Controls.Add(Me.Button6)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsPanmeTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsDangaTxt)
        Me.GdsInputFme.Controls.Add(Me.Button3)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsBarcodeCmd)
        Me.GdsInputFme.Controls.Add(Me.Button1)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsExitCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsEnterCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsEaCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsBoxCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsEaTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsBoxTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsBoxSuTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsTaxTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsBarcodeTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsKygTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNameTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsSuTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsSuCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNo2Txt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNo1Txt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsNo0Txt)
        Me.GdsInputFme.Controls.Add(Me.Button4)
        Me.GdsInputFme.Location = New System.Drawing.Point(28, 72)
        Me.GdsInputFme.Name = "GdsInputFme"
        Me.GdsInputFme.Size = New System.Drawing.Size(191, 176)
        Me.GdsInputFme.Visible = False
        '
        'ChtSeqLbl
        '
        Me.ChtSeqLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtSeqLbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSeqLbl.Location = New System.Drawing.Point(5, 154)
        Me.ChtSeqLbl.Name = "ChtSeqLbl"
        Me.ChtSeqLbl.Size = New System.Drawing.Size(31, 15)
        Me.ChtSeqLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGdsNotChk
        '
        Me.ChtGdsNotChk.Enabled = False
        Me.ChtGdsNotChk.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsNotChk.Location = New System.Drawing.Point(130, 131)
        Me.ChtGdsNotChk.Name = "ChtGdsNotChk"
        Me.ChtGdsNotChk.Size = New System.Drawing.Size(56, 16)
        Me.ChtGdsNotChk.TabIndex = 254
        Me.ChtGdsNotChk.Text = "단종"
        '
        'ChtGdsAbcdTxt
        '
        Me.ChtGdsAbcdTxt.Enabled = False
        Me.ChtGdsAbcdTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsAbcdTxt.Location = New System.Drawing.Point(137, 67)
        Me.ChtGdsAbcdTxt.Name = "ChtGdsAbcdTxt"
        Me.ChtGdsAbcdTxt.Size = New System.Drawing.Size(38, 21)
        Me.ChtGdsAbcdTxt.TabIndex = 253
        '
        'ChtGdsBarClsCmd
        '
        Me.ChtGdsBarClsCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChtGdsBarClsCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsBarClsCmd.Location = New System.Drawing.Point(52, 3)
        Me.ChtGdsBarClsCmd.Name = "ChtGdsBarClsCmd"
        Me.ChtGdsBarClsCmd.Size = New System.Drawing.Size(20, 21)
        Me.ChtGdsBarClsCmd.TabIndex = 252
        Me.ChtGdsBarClsCmd.Text = "C"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Silver
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button2.Location = New System.Drawing.Point(3, 89)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(34, 19)
        Me.Button2.TabIndex = 251
        Me.Button2.Text = "가격"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button5.Location = New System.Drawing.Point(113, 89)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(13, 19)
        Me.Button5.TabIndex = 250
        Me.Button5.Text = "p"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button6.Location = New System.Drawing.Point(38, 89)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(13, 19)
        Me.Button6.TabIndex = 249
        Me.Button6.Text = "i"
        '
        'ChtGdsPanmeTxt
        '
        Me.ChtGdsPanmeTxt.Enabled = False
        Me.ChtGdsPanmeTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsPanmeTxt.Location = New System.Drawing.Point(127, 89)
        Me.ChtGdsPanmeTxt.Name = "ChtGdsPanmeTxt"
        Me.ChtGdsPanmeTxt.Size = New System.Drawing.Size(61, 19)
        Me.ChtGdsPanmeTxt.TabIndex = 248
        '
        'ChtGdsDangaTxt
        '
        Me.ChtGdsDangaTxt.Enabled = False
        Me.ChtGdsDangaTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsDangaTxt.Location = New System.Drawing.Point(52, 89)
        Me.ChtGdsDangaTxt.Name = "ChtGdsDangaTxt"
        Me.ChtGdsDangaTxt.Size = New System.Drawing.Size(60, 19)
        Me.ChtGdsDangaTxt.TabIndex = 247
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Silver
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button3.Location = New System.Drawing.Point(3, 109)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(34, 19)
        Me.Button3.TabIndex = 246
        Me.Button3.Text = "입수"
        '
        'ChtGdsBarcodeCmd
        '
        Me.ChtGdsBarcodeCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtGdsBarcodeCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsBarcodeCmd.Location = New System.Drawing.Point(3, 3)
        Me.ChtGdsBarcodeCmd.Name = "ChtGdsBarcodeCmd"
        Me.ChtGdsBarcodeCmd.Size = New System.Drawing.Size(48, 21)
        Me.ChtGdsBarcodeCmd.TabIndex = 245
        Me.ChtGdsBarcodeCmd.Text = "바코드"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Silver
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button1.Location = New System.Drawing.Point(3, 45)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(34, 19)
        Me.Button1.TabIndex = 244
        Me.Button1.Text = "품명"
        '
        'ChtGdsExitCmd
        '
        Me.ChtGdsExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsExitCmd.Location = New System.Drawing.Point(97, 150)
        Me.ChtGdsExitCmd.Name = "ChtGdsExitCmd"
        Me.ChtGdsExitCmd.Size = New System.Drawing.Size(39, 22)
        Me.ChtGdsExitCmd.TabIndex = 243
        Me.ChtGdsExitCmd.Text = "취소"
        '
        'ChtGdsEnterCmd
        '
        Me.ChtGdsEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtGdsEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsEnterCmd.Location = New System.Drawing.Point(57, 150)
        Me.ChtGdsEnterCmd.Name = "ChtGdsEnterCmd"
        Me.ChtGdsEnterCmd.Size = New System.Drawing.Size(39, 22)
        Me.ChtGdsEnterCmd.TabIndex = 242
        Me.ChtGdsEnterCmd.Text = "확인"
        '
        'ChtGdsEaCmd
        '
        Me.ChtGdsEaCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtGdsEaCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsEaCmd.Location = New System.Drawing.Point(137, 109)
        Me.ChtGdsEaCmd.Name = "ChtGdsEaCmd"
        Me.ChtGdsEaCmd.Size = New System.Drawing.Size(13, 19)
        Me.ChtGdsEaCmd.TabIndex = 208
        Me.ChtGdsEaCmd.Text = "e"
        '
        'ChtGdsBoxCmd
        '
        Me.ChtGdsBoxCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtGdsBoxCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsBoxCmd.Location = New System.Drawing.Point(86, 109)
        Me.ChtGdsBoxCmd.Name = "ChtGdsBoxCmd"
        Me.ChtGdsBoxCmd.Size = New System.Drawing.Size(13, 19)
        Me.ChtGdsBoxCmd.TabIndex = 207
        Me.ChtGdsBoxCmd.Text = "b"
        '
        'ChtGdsEaTxt
        '
        Me.ChtGdsEaTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsEaTxt.Location = New System.Drawing.Point(151, 109)
        Me.ChtGdsEaTxt.Name = "ChtGdsEaTxt"
        Me.ChtGdsEaTxt.Size = New System.Drawing.Size(37, 19)
        Me.ChtGdsEaTxt.TabIndex = 206
        '
        'ChtGdsBoxTxt
        '
        Me.ChtGdsBoxTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsBoxTxt.Location = New System.Drawing.Point(100, 109)
        Me.ChtGdsBoxTxt.Name = "ChtGdsBoxTxt"
        Me.ChtGdsBoxTxt.Size = New System.Drawing.Size(36, 19)
        Me.ChtGdsBoxTxt.TabIndex = 205
        '
        'ChtGdsBoxSuTxt
        '
        Me.ChtGdsBoxSuTxt.Enabled = False
        Me.ChtGdsBoxSuTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsBoxSuTxt.Location = New System.Drawing.Point(38, 109)
        Me.ChtGdsBoxSuTxt.Name = "ChtGdsBoxSuTxt"
        Me.ChtGdsBoxSuTxt.Size = New System.Drawing.Size(47, 19)
        Me.ChtGdsBoxSuTxt.TabIndex = 134
        '
        'ChtGdsTaxTxt
        '
        Me.ChtGdsTaxTxt.Enabled = False
        Me.ChtGdsTaxTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsTaxTxt.Location = New System.Drawing.Point(137, 25)
        Me.ChtGdsTaxTxt.Name = "ChtGdsTaxTxt"
        Me.ChtGdsTaxTxt.Size = New System.Drawing.Size(38, 19)
        Me.ChtGdsTaxTxt.TabIndex = 133
        '
        'ChtGdsBarcodeTxt
        '
        Me.ChtGdsBarcodeTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsBarcodeTxt.Location = New System.Drawing.Point(73, 3)
        Me.ChtGdsBarcodeTxt.Name = "ChtGdsBarcodeTxt"
        Me.ChtGdsBarcodeTxt.Size = New System.Drawing.Size(115, 21)
        Me.ChtGdsBarcodeTxt.TabIndex = 132
        '
        'ChtGdsKygTxt
        '
        Me.ChtGdsKygTxt.Enabled = False
        Me.ChtGdsKygTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsKygTxt.Location = New System.Drawing.Point(38, 67)
        Me.ChtGdsKygTxt.Name = "ChtGdsKygTxt"
        Me.ChtGdsKygTxt.Size = New System.Drawing.Size(91, 21)
        Me.ChtGdsKygTxt.TabIndex = 131
        '
        'ChtGdsNameTxt
        '
        Me.ChtGdsNameTxt.Enabled = False
        Me.ChtGdsNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsNameTxt.Location = New System.Drawing.Point(38, 45)
        Me.ChtGdsNameTxt.Name = "ChtGdsNameTxt"
        Me.ChtGdsNameTxt.Size = New System.Drawing.Size(141, 21)
        Me.ChtGdsNameTxt.TabIndex = 130
        '
        'ChtGdsSuTxt
        '
        Me.ChtGdsSuTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsSuTxt.Location = New System.Drawing.Point(38, 129)
        Me.ChtGdsSuTxt.Name = "ChtGdsSuTxt"
        Me.ChtGdsSuTxt.Size = New System.Drawing.Size(89, 19)
        Me.ChtGdsSuTxt.TabIndex = 125
        '
        'ChtGdsSuCmd
        '
        Me.ChtGdsSuCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtGdsSuCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsSuCmd.Location = New System.Drawing.Point(3, 129)
        Me.ChtGdsSuCmd.Name = "ChtGdsSuCmd"
        Me.ChtGdsSuCmd.Size = New System.Drawing.Size(34, 19)
        Me.ChtGdsSuCmd.TabIndex = 124
        Me.ChtGdsSuCmd.Text = "수량"
        '
        'ChtGdsNo2Txt
        '
        Me.ChtGdsNo2Txt.Enabled = False
        Me.ChtGdsNo2Txt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsNo2Txt.Location = New System.Drawing.Point(94, 25)
        Me.ChtGdsNo2Txt.Name = "ChtGdsNo2Txt"
        Me.ChtGdsNo2Txt.Size = New System.Drawing.Size(35, 19)
        Me.ChtGdsNo2Txt.TabIndex = 120
        '
        'ChtGdsNo1Txt
        '
        Me.ChtGdsNo1Txt.Enabled = False
        Me.ChtGdsNo1Txt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsNo1Txt.Location = New System.Drawing.Point(66, 25)
        Me.ChtGdsNo1Txt.Name = "ChtGdsNo1Txt"
        Me.ChtGdsNo1Txt.Size = New System.Drawing.Size(27, 19)
        Me.ChtGdsNo1Txt.TabIndex = 119
        '
        'ChtGdsNo0Txt
        '
        Me.ChtGdsNo0Txt.Enabled = False
        Me.ChtGdsNo0Txt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsNo0Txt.Location = New System.Drawing.Point(38, 25)
        Me.ChtGdsNo0Txt.Name = "ChtGdsNo0Txt"
        Me.ChtGdsNo0Txt.Size = New System.Drawing.Size(27, 19)
        Me.ChtGdsNo0Txt.TabIndex = 118
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Silver
        Me.Button4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button4.Location = New System.Drawing.Point(3, 25)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(34, 19)
        Me.Button4.TabIndex = 117
        Me.Button4.Text = "번호"
        '
        'GdsAmntFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.ChtSetsFme)
        Me.Controls.Add(Me.GdsInputFme)
        Me.Controls.Add(Me.InitColsCmd)
        Me.Controls.Add(Me.GdsDeleteCmd)
        Me.Controls.Add(Me.GdsEditCmd)
        Me.Controls.Add(Me.GdsInputCmd)
        Me.Controls.Add(Me.ChtTitleFme)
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
        Me.Name = "GdsAmntFrm"
        Me.Text = "상품 수량 입력"
        Me.ChtTitleFme.ResumeLayout(False)
        Me.ChtSetsFme.ResumeLayout(False)
        Me.GdsInputFme.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
