<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GdsHelpFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ChtListCmd = New System.Windows.Forms.Button()
        Me.ChtExitCmd = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ChtOdr2Opt = New System.Windows.Forms.RadioButton()
        Me.ChtOdr1Opt = New System.Windows.Forms.RadioButton()
        Me.ChtEnterCmd = New System.Windows.Forms.Button()
        Me.SetSeekTxt = New System.Windows.Forms.TextBox()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid()
        Me.InitColsCmd = New System.Windows.Forms.Button()
        Me.SetSeekCmd = New System.Windows.Forms.Button()
        Me.GotoEndCmd = New System.Windows.Forms.Button()
        Me.GotoPgDnCmd = New System.Windows.Forms.Button()
        Me.GotoPgUpCmd = New System.Windows.Forms.Button()
        Me.GotoHomeCmd = New System.Windows.Forms.Button()
        Me.GoNameCmd = New System.Windows.Forms.Button()
        Me.GoNameFme = New System.Windows.Forms.Panel()
        Me.GoTo00Cmd = New System.Windows.Forms.Button()
        Me.GoTo파Cmd = New System.Windows.Forms.Button()
        Me.GoTo카Cmd = New System.Windows.Forms.Button()
        Me.GoTo짜Cmd = New System.Windows.Forms.Button()
        Me.GoTo아Cmd = New System.Windows.Forms.Button()
        Me.GoTo사Cmd = New System.Windows.Forms.Button()
        Me.GoTo바Cmd = New System.Windows.Forms.Button()
        Me.GoTo라Cmd = New System.Windows.Forms.Button()
        Me.GoTo다Cmd = New System.Windows.Forms.Button()
        Me.GoTo까Cmd = New System.Windows.Forms.Button()
        Me.GoTo하Cmd = New System.Windows.Forms.Button()
        Me.GoTo타Cmd = New System.Windows.Forms.Button()
        Me.GoTo차Cmd = New System.Windows.Forms.Button()
        Me.GoTo자Cmd = New System.Windows.Forms.Button()
        Me.GoTo싸Cmd = New System.Windows.Forms.Button()
        Me.GoTo빠Cmd = New System.Windows.Forms.Button()
        Me.GoTo마Cmd = New System.Windows.Forms.Button()
        Me.GoTo따Cmd = New System.Windows.Forms.Button()
        Me.GoTo나Cmd = New System.Windows.Forms.Button()
        Me.GoTo가Cmd = New System.Windows.Forms.Button()
        Me.GotoDownCmd = New System.Windows.Forms.Button()
        Me.GotoUpCmd = New System.Windows.Forms.Button()
        Me.ChtPrsSeltCmd = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.GoNameFme.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChtListCmd
        '
        Me.ChtListCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtListCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtListCmd.Location = New System.Drawing.Point(5, 5)
        Me.ChtListCmd.Name = "ChtListCmd"
        Me.ChtListCmd.Size = New System.Drawing.Size(36, 21)
        Me.ChtListCmd.TabIndex = 6
        Me.ChtListCmd.Text = "조회"
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExitCmd.Location = New System.Drawing.Point(195, 218)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(38, 22)
        Me.ChtExitCmd.TabIndex = 13
        Me.ChtExitCmd.Text = "취소"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ChtOdr2Opt)
        Me.Panel1.Controls.Add(Me.ChtOdr1Opt)
        Me.Panel1.Location = New System.Drawing.Point(133, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(100, 21)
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
        Me.ChtOdr1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOdr1Opt.Location = New System.Drawing.Point(5, 3)
        Me.ChtOdr1Opt.Name = "ChtOdr1Opt"
        Me.ChtOdr1Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtOdr1Opt.TabIndex = 8
        Me.ChtOdr1Opt.TabStop = False
        Me.ChtOdr1Opt.Text = "번호"
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(154, 218)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(38, 22)
        Me.ChtEnterCmd.TabIndex = 15
        Me.ChtEnterCmd.Text = "확인"
        '
        'SetSeekTxt
        '
        Me.SetSeekTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetSeekTxt.Location = New System.Drawing.Point(72, 5)
        Me.SetSeekTxt.Name = "SetSeekTxt"
        Me.SetSeekTxt.Size = New System.Drawing.Size(59, 21)
        Me.SetSeekTxt.TabIndex = 16
        '
        'DataGrid1
        '
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular)
        Me.DataGrid1.Location = New System.Drawing.Point(5, 29)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGrid1.Size = New System.Drawing.Size(228, 187)
        Me.DataGrid1.TabIndex = 0
        '
        'InitColsCmd
        '
        Me.InitColsCmd.BackColor = System.Drawing.Color.Gray
        Me.InitColsCmd.Location = New System.Drawing.Point(7, 31)
        Me.InitColsCmd.Name = "InitColsCmd"
        Me.InitColsCmd.Size = New System.Drawing.Size(18, 15)
        Me.InitColsCmd.TabIndex = 108
        Me.InitColsCmd.Text = "~"
        '
        'SetSeekCmd
        '
        Me.SetSeekCmd.BackColor = System.Drawing.Color.Silver
        Me.SetSeekCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetSeekCmd.Location = New System.Drawing.Point(42, 5)
        Me.SetSeekCmd.Name = "SetSeekCmd"
        Me.SetSeekCmd.Size = New System.Drawing.Size(28, 21)
        Me.SetSeekCmd.TabIndex = 110
        Me.SetSeekCmd.Text = "Key"
        '
        'GotoEndCmd
        '
        Me.GotoEndCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoEndCmd.Location = New System.Drawing.Point(105, 218)
        Me.GotoEndCmd.Name = "GotoEndCmd"
        Me.GotoEndCmd.Size = New System.Drawing.Size(20, 22)
        Me.GotoEndCmd.TabIndex = 115
        Me.GotoEndCmd.Text = "끝"
        '
        'GotoPgDnCmd
        '
        Me.GotoPgDnCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgDnCmd.Location = New System.Drawing.Point(85, 218)
        Me.GotoPgDnCmd.Name = "GotoPgDnCmd"
        Me.GotoPgDnCmd.Size = New System.Drawing.Size(20, 22)
        Me.GotoPgDnCmd.TabIndex = 114
        Me.GotoPgDnCmd.Text = "▶"
        '
        'GotoPgUpCmd
        '
        Me.GotoPgUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoPgUpCmd.Location = New System.Drawing.Point(25, 218)
        Me.GotoPgUpCmd.Name = "GotoPgUpCmd"
        Me.GotoPgUpCmd.Size = New System.Drawing.Size(20, 22)
        Me.GotoPgUpCmd.TabIndex = 113
        Me.GotoPgUpCmd.Text = "◀"
        '
        'GotoHomeCmd
        '
        Me.GotoHomeCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoHomeCmd.Location = New System.Drawing.Point(5, 218)
        Me.GotoHomeCmd.Name = "GotoHomeCmd"
        Me.GotoHomeCmd.Size = New System.Drawing.Size(20, 22)
        Me.GotoHomeCmd.TabIndex = 112
        Me.GotoHomeCmd.Text = "첨"
        '
        'GoNameCmd
        '
        Me.GoNameCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoNameCmd.Location = New System.Drawing.Point(110, 7)
        Me.GoNameCmd.Name = "GoNameCmd"
        Me.GoNameCmd.Size = New System.Drawing.Size(19, 17)
        Me.GoNameCmd.TabIndex = 117
        Me.GoNameCmd.Text = "㉠"
        '
        'GoNameFme
        '
        Me.GoNameFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoNameFme.Controls.Add(Me.GoTo00Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo파Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo카Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo짜Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo아Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo사Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo바Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo라Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo다Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo까Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo하Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo타Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo차Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo자Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo싸Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo빠Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo마Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo따Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo나Cmd)
        Me.GoNameFme.Controls.Add(Me.GoTo가Cmd)
        Me.GoNameFme.Location = New System.Drawing.Point(174, 34)
        Me.GoNameFme.Name = "GoNameFme"
        Me.GoNameFme.Size = New System.Drawing.Size(42, 176)
        Me.GoNameFme.Visible = False
        '
        'GoTo00Cmd
        '
        Me.GoTo00Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GoTo00Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo00Cmd.Location = New System.Drawing.Point(3, 3)
        Me.GoTo00Cmd.Name = "GoTo00Cmd"
        Me.GoTo00Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo00Cmd.TabIndex = 138
        Me.GoTo00Cmd.Text = "?"
        '
        'GoTo파Cmd
        '
        Me.GoTo파Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo파Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo파Cmd.Location = New System.Drawing.Point(3, 157)
        Me.GoTo파Cmd.Name = "GoTo파Cmd"
        Me.GoTo파Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo파Cmd.TabIndex = 137
        Me.GoTo파Cmd.Text = "ㅍ"
        '
        'GoTo카Cmd
        '
        Me.GoTo카Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo카Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo카Cmd.Location = New System.Drawing.Point(3, 140)
        Me.GoTo카Cmd.Name = "GoTo카Cmd"
        Me.GoTo카Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo카Cmd.TabIndex = 136
        Me.GoTo카Cmd.Text = "ㅋ"
        '
        'GoTo짜Cmd
        '
        Me.GoTo짜Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GoTo짜Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo짜Cmd.Location = New System.Drawing.Point(3, 123)
        Me.GoTo짜Cmd.Name = "GoTo짜Cmd"
        Me.GoTo짜Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo짜Cmd.TabIndex = 135
        Me.GoTo짜Cmd.Text = "ㅉ"
        '
        'GoTo아Cmd
        '
        Me.GoTo아Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo아Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo아Cmd.Location = New System.Drawing.Point(3, 106)
        Me.GoTo아Cmd.Name = "GoTo아Cmd"
        Me.GoTo아Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo아Cmd.TabIndex = 134
        Me.GoTo아Cmd.Text = "ㅇ"
        '
        'GoTo사Cmd
        '
        Me.GoTo사Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo사Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo사Cmd.Location = New System.Drawing.Point(3, 89)
        Me.GoTo사Cmd.Name = "GoTo사Cmd"
        Me.GoTo사Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo사Cmd.TabIndex = 133
        Me.GoTo사Cmd.Text = "ㅅ"
        '
        'GoTo바Cmd
        '
        Me.GoTo바Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo바Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo바Cmd.Location = New System.Drawing.Point(3, 72)
        Me.GoTo바Cmd.Name = "GoTo바Cmd"
        Me.GoTo바Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo바Cmd.TabIndex = 132
        Me.GoTo바Cmd.Text = "ㅂ"
        '
        'GoTo라Cmd
        '
        Me.GoTo라Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo라Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo라Cmd.Location = New System.Drawing.Point(3, 54)
        Me.GoTo라Cmd.Name = "GoTo라Cmd"
        Me.GoTo라Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo라Cmd.TabIndex = 131
        Me.GoTo라Cmd.Text = "ㄹ"
        '
        'GoTo다Cmd
        '
        Me.GoTo다Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo다Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo다Cmd.Location = New System.Drawing.Point(3, 37)
        Me.GoTo다Cmd.Name = "GoTo다Cmd"
        Me.GoTo다Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo다Cmd.TabIndex = 130
        Me.GoTo다Cmd.Text = "ㄷ"
        '
        'GoTo까Cmd
        '
        Me.GoTo까Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GoTo까Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo까Cmd.Location = New System.Drawing.Point(3, 20)
        Me.GoTo까Cmd.Name = "GoTo까Cmd"
        Me.GoTo까Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo까Cmd.TabIndex = 129
        Me.GoTo까Cmd.Text = "ㄲ"
        '
        'GoTo하Cmd
        '
        Me.GoTo하Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo하Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo하Cmd.Location = New System.Drawing.Point(22, 157)
        Me.GoTo하Cmd.Name = "GoTo하Cmd"
        Me.GoTo하Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo하Cmd.TabIndex = 128
        Me.GoTo하Cmd.Text = "ㅎ"
        '
        'GoTo타Cmd
        '
        Me.GoTo타Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo타Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo타Cmd.Location = New System.Drawing.Point(22, 140)
        Me.GoTo타Cmd.Name = "GoTo타Cmd"
        Me.GoTo타Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo타Cmd.TabIndex = 127
        Me.GoTo타Cmd.Text = "ㅌ"
        '
        'GoTo차Cmd
        '
        Me.GoTo차Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo차Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo차Cmd.Location = New System.Drawing.Point(22, 123)
        Me.GoTo차Cmd.Name = "GoTo차Cmd"
        Me.GoTo차Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo차Cmd.TabIndex = 126
        Me.GoTo차Cmd.Text = "ㅊ"
        '
        'GoTo자Cmd
        '
        Me.GoTo자Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo자Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo자Cmd.Location = New System.Drawing.Point(22, 106)
        Me.GoTo자Cmd.Name = "GoTo자Cmd"
        Me.GoTo자Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo자Cmd.TabIndex = 125
        Me.GoTo자Cmd.Text = "ㅈ"
        '
        'GoTo싸Cmd
        '
        Me.GoTo싸Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GoTo싸Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo싸Cmd.Location = New System.Drawing.Point(22, 89)
        Me.GoTo싸Cmd.Name = "GoTo싸Cmd"
        Me.GoTo싸Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo싸Cmd.TabIndex = 124
        Me.GoTo싸Cmd.Text = "ㅆ"
        '
        'GoTo빠Cmd
        '
        Me.GoTo빠Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GoTo빠Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo빠Cmd.Location = New System.Drawing.Point(22, 72)
        Me.GoTo빠Cmd.Name = "GoTo빠Cmd"
        Me.GoTo빠Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo빠Cmd.TabIndex = 123
        Me.GoTo빠Cmd.Text = "ㅃ"
        '
        'GoTo마Cmd
        '
        Me.GoTo마Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo마Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo마Cmd.Location = New System.Drawing.Point(22, 54)
        Me.GoTo마Cmd.Name = "GoTo마Cmd"
        Me.GoTo마Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo마Cmd.TabIndex = 122
        Me.GoTo마Cmd.Text = "ㅁ"
        '
        'GoTo따Cmd
        '
        Me.GoTo따Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GoTo따Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo따Cmd.Location = New System.Drawing.Point(22, 37)
        Me.GoTo따Cmd.Name = "GoTo따Cmd"
        Me.GoTo따Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo따Cmd.TabIndex = 121
        Me.GoTo따Cmd.Text = "ㄸ"
        '
        'GoTo나Cmd
        '
        Me.GoTo나Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo나Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo나Cmd.Location = New System.Drawing.Point(22, 20)
        Me.GoTo나Cmd.Name = "GoTo나Cmd"
        Me.GoTo나Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo나Cmd.TabIndex = 120
        Me.GoTo나Cmd.Text = "ㄴ"
        '
        'GoTo가Cmd
        '
        Me.GoTo가Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GoTo가Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GoTo가Cmd.Location = New System.Drawing.Point(22, 3)
        Me.GoTo가Cmd.Name = "GoTo가Cmd"
        Me.GoTo가Cmd.Size = New System.Drawing.Size(17, 16)
        Me.GoTo가Cmd.TabIndex = 119
        Me.GoTo가Cmd.Text = "ㄱ"
        '
        'GotoDownCmd
        '
        Me.GotoDownCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoDownCmd.Location = New System.Drawing.Point(65, 218)
        Me.GotoDownCmd.Name = "GotoDownCmd"
        Me.GotoDownCmd.Size = New System.Drawing.Size(20, 22)
        Me.GotoDownCmd.TabIndex = 132
        Me.GotoDownCmd.Text = "▷"
        '
        'GotoUpCmd
        '
        Me.GotoUpCmd.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GotoUpCmd.Location = New System.Drawing.Point(45, 218)
        Me.GotoUpCmd.Name = "GotoUpCmd"
        Me.GotoUpCmd.Size = New System.Drawing.Size(20, 22)
        Me.GotoUpCmd.TabIndex = 131
        Me.GotoUpCmd.Text = "◁"
        '
        'ChtPrsSeltCmd
        '
        Me.ChtPrsSeltCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtPrsSeltCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsSeltCmd.Location = New System.Drawing.Point(141, 225)
        Me.ChtPrsSeltCmd.Name = "ChtPrsSeltCmd"
        Me.ChtPrsSeltCmd.Size = New System.Drawing.Size(12, 14)
        Me.ChtPrsSeltCmd.TabIndex = 135
        Me.ChtPrsSeltCmd.Text = "P"
        '
        'GdsHelpFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 245)
        Me.Controls.Add(Me.ChtPrsSeltCmd)
        Me.Controls.Add(Me.GotoDownCmd)
        Me.Controls.Add(Me.GotoUpCmd)
        Me.Controls.Add(Me.GoNameFme)
        Me.Controls.Add(Me.GoNameCmd)
        Me.Controls.Add(Me.GotoEndCmd)
        Me.Controls.Add(Me.GotoPgDnCmd)
        Me.Controls.Add(Me.GotoPgUpCmd)
        Me.Controls.Add(Me.GotoHomeCmd)
        Me.Controls.Add(Me.SetSeekCmd)
        Me.Controls.Add(Me.InitColsCmd)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.SetSeekTxt)
        Me.Controls.Add(Me.ChtEnterCmd)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ChtListCmd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GdsHelpFrm"
        Me.Text = "상품 코드 조회"
        Me.Panel1.ResumeLayout(False)
        Me.GoNameFme.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChtListCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChtOdr2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtOdr1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents SetSeekTxt As System.Windows.Forms.TextBox
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents InitColsCmd As System.Windows.Forms.Button
    Friend WithEvents SetSeekCmd As System.Windows.Forms.Button
    Friend WithEvents GotoEndCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgDnCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoHomeCmd As System.Windows.Forms.Button
    Friend WithEvents GoNameCmd As System.Windows.Forms.Button
    Friend WithEvents GoNameFme As System.Windows.Forms.Panel
    Friend WithEvents GoTo00Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo파Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo카Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo짜Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo아Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo사Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo바Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo라Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo다Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo까Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo하Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo타Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo차Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo자Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo싸Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo빠Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo마Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo따Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo나Cmd As System.Windows.Forms.Button
    Friend WithEvents GoTo가Cmd As System.Windows.Forms.Button
    Friend WithEvents GotoDownCmd As System.Windows.Forms.Button
    Friend WithEvents GotoUpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPrsSeltCmd As System.Windows.Forms.Button
End Class
