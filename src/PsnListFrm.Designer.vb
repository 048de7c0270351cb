<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PsnListFrm
    Inherits System.Windows.Forms.Form
#Region "Windows 폼 디자이너에서 생성한 코드 "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        '이 호출은 Windows 폼 디자이너에 필요합니다.
        InitializeComponent()

    End Sub
    '폼은 구성 요소 목록을 정리하는 데 사용하는 Dispose를 오버로드합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)

    End Sub
    'Windows 폼 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '주의: 다음 프로시저는 Windows 폼 디자이너에 필요합니다.
    '수정하려면 Windows 폼 디자이너를 사용하십시오.  
    '코드 편집기는 사용하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.ChtEditCmd = New System.Windows.Forms.Button
        Me.ChtSeltCmd = New System.Windows.Forms.Button
        Me.ChtSetsCmd = New System.Windows.Forms.Button
        Me.ChtPrintCmd = New System.Windows.Forms.Button
        Me.ChtSetsFme = New System.Windows.Forms.Panel
        Me.SetPsnNormChk = New System.Windows.Forms.CheckBox
        Me.ChtCloseCmd = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ChtOdr2Opt = New System.Windows.Forms.RadioButton
        Me.ChtOdr1Opt = New System.Windows.Forms.RadioButton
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
        Me.Panel1.SuspendLayout()
        Me.ChtTitleFme.SuspendLayout()
        Me.SuspendLayout()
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
        Me.DataGrid1.TabIndex = 3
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
        'ChtSetsFme
        '
        Me.ChtSetsFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSetsFme.Controls.Add(Me.SetPsnNormChk)
        Me.ChtSetsFme.Controls.Add(Me.ChtCloseCmd)
        Me.ChtSetsFme.Controls.Add(Me.Panel1)
        Me.ChtSetsFme.Location = New System.Drawing.Point(12, 56)
        Me.ChtSetsFme.Name = "ChtSetsFme"
        Me.ChtSetsFme.Size = New System.Drawing.Size(214, 204)
        Me.ChtSetsFme.Visible = False
        '
        'SetPsnNormChk
        '
        Me.SetPsnNormChk.BackColor = System.Drawing.Color.Yellow
        Me.SetPsnNormChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetPsnNormChk.Location = New System.Drawing.Point(5, 182)
        Me.SetPsnNormChk.Name = "SetPsnNormChk"
        Me.SetPsnNormChk.Size = New System.Drawing.Size(111, 16)
        Me.SetPsnNormChk.TabIndex = 55
        Me.SetPsnNormChk.Text = "정상사원조회"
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
        Me.ChtViewCmd.Text = "사원"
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
        Me.ChtTitleCmd.TabIndex = 1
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
        'PsnListFrm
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
        Me.Name = "PsnListFrm"
        Me.Text = "사원 등록 현황"
        Me.ChtSetsFme.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ChtTitleFme.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEditCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSeltCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPrintCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents ChtCloseCmd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChtOdr2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtOdr1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents SetPsnNormChk As System.Windows.Forms.CheckBox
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
    Friend WithEvents ChtView2Cmd As System.Windows.Forms.Button
#End Region
End Class
