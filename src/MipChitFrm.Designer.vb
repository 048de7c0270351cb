Partial Public Class MipChitFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ChtTrsChkLbl = New System.Windows.Forms.Label
        Me.TrsWnjgCmd = New System.Windows.Forms.Button
        Me.TrsViewCmd = New System.Windows.Forms.Button
        Me.PsnViewCmd = New System.Windows.Forms.Button
        Me.ChtTrsPsnTxt = New System.Windows.Forms.TextBox
        Me.ChtWriteCmd = New System.Windows.Forms.Button
        Me.ChtNoLockLbl = New System.Windows.Forms.Label
        Me.ChtCancelCmd = New System.Windows.Forms.Button
        Me.ChtNowCmd = New System.Windows.Forms.Button
        Me.ChtNowTxt = New System.Windows.Forms.TextBox
        Me.ChtCarryCmd = New System.Windows.Forms.Button
        Me.ChtCarryTxt = New System.Windows.Forms.TextBox
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.ChtBigoCmd = New System.Windows.Forms.Button
        Me.ChtBigoTxt = New System.Windows.Forms.TextBox
        Me.ChtOisangCmd = New System.Windows.Forms.Button
        Me.ChtOisangTxt = New System.Windows.Forms.TextBox
        Me.ChtDcCmd = New System.Windows.Forms.Button
        Me.ChtDcTxt = New System.Windows.Forms.TextBox
        Me.ChtSugumCmd = New System.Windows.Forms.Button
        Me.ChtSugumTxt = New System.Windows.Forms.TextBox
        Me.ChtHabCmd = New System.Windows.Forms.Button
        Me.ChtHabTxt = New System.Windows.Forms.TextBox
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
        Me.ChtTrsHelpCmd = New System.Windows.Forms.Button
        Me.ChtPsnHelpCmd = New System.Windows.Forms.Button
        Me.ChtTrsNoCmd = New System.Windows.Forms.Button
        Me.ChtPsnNameTxt = New System.Windows.Forms.TextBox
        Me.ChtPsnNoTxt = New System.Windows.Forms.TextBox
        Me.ChtTrsNameTxt = New System.Windows.Forms.TextBox
        Me.ChtTrsNoTxt = New System.Windows.Forms.TextBox
        Me.ChtPsnNoCmd = New System.Windows.Forms.Button
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.ChtSetsFme = New System.Windows.Forms.Panel
        Me.ChtGdsSuChk = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ChtMsu1Opt = New System.Windows.Forms.RadioButton
        Me.ChtMsu0Opt = New System.Windows.Forms.RadioButton
        Me.Button6 = New System.Windows.Forms.Button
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
        Me.ChtClearTxt = New System.Windows.Forms.Button
        Me.ChtTotalCmd = New System.Windows.Forms.Button
        Me.GdsInputFme = New System.Windows.Forms.Panel
        Me.ChtPrsSeltCmd = New System.Windows.Forms.Button
        Me.GdsInputExtFme = New System.Windows.Forms.Panel
        Me.ChtGdsIrt2Lbl = New System.Windows.Forms.Label
        Me.ChtGdsIrt1Lbl = New System.Windows.Forms.Label
        Me.ChtGdsIikTxt = New System.Windows.Forms.TextBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.ChtGdsWongaTxt = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.ChtGdsBugaTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsBugaCmd = New System.Windows.Forms.Button
        Me.ChtGdsGumTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsGumCmd = New System.Windows.Forms.Button
        Me.ChtGdsGDangaTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsGDangaCmd = New System.Windows.Forms.Button
        Me.ChtGdsSuDanCmd = New System.Windows.Forms.Button
        Me.ChtGdsTaxCmd = New System.Windows.Forms.Button
        Me.ChtGdsMeip1Cmd = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.ChtGdsBpmChk = New System.Windows.Forms.CheckBox
        Me.ChtTpsSu6Cmd = New System.Windows.Forms.Button
        Me.ChtTpsSu5Cmd = New System.Windows.Forms.Button
        Me.ChtTpsSu4Cmd = New System.Windows.Forms.Button
        Me.ChtTpsSu3Cmd = New System.Windows.Forms.Button
        Me.ChtTpsSu2Cmd = New System.Windows.Forms.Button
        Me.ChtTpsSu1Cmd = New System.Windows.Forms.Button
        Me.ChtTpsDanga6Cmd = New System.Windows.Forms.Button
        Me.ChtTpsDate6Lbl = New System.Windows.Forms.Label
        Me.ChtTpsDanga5Cmd = New System.Windows.Forms.Button
        Me.ChtTpsDate5Lbl = New System.Windows.Forms.Label
        Me.ChtTpsDanga4Cmd = New System.Windows.Forms.Button
        Me.ChtTpsDate4Lbl = New System.Windows.Forms.Label
        Me.ChtTpsDanga3Cmd = New System.Windows.Forms.Button
        Me.ChtTpsDate3Lbl = New System.Windows.Forms.Label
        Me.ChtTpsDanga2Cmd = New System.Windows.Forms.Button
        Me.ChtTpsDate2Lbl = New System.Windows.Forms.Label
        Me.ChtTpsDanga1Cmd = New System.Windows.Forms.Button
        Me.ChtTpsDate1Lbl = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ChtGdsExitCmd = New System.Windows.Forms.Button
        Me.ChtGdsEnterCmd = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ChtGdsLstDan1Cmd = New System.Windows.Forms.Button
        Me.ChtGdsSome1Cmd = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ChtGdsTsPrs1Cmd = New System.Windows.Forms.Button
        Me.ChtGdsTsPrs2Cmd = New System.Windows.Forms.Button
        Me.ChtGdsDanga1Cmd = New System.Windows.Forms.Button
        Me.ChtGdsMech1Cmd = New System.Windows.Forms.Button
        Me.ChtGdsDanga3Cmd = New System.Windows.Forms.Button
        Me.ChtGdsDanga2Cmd = New System.Windows.Forms.Button
        Me.ChtGdsMech2Cmd = New System.Windows.Forms.Button
        Me.ChtGdsMech3Cmd = New System.Windows.Forms.Button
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
        Me.ChtGdsHabTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsHabCmd = New System.Windows.Forms.Button
        Me.ChtGdsDangaTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsDangaCmd = New System.Windows.Forms.Button
        Me.ChtGdsSuTxt = New System.Windows.Forms.TextBox
        Me.ChtGdsSuCmd = New System.Windows.Forms.Button
        Me.ChtGdsHelpCmd = New System.Windows.Forms.Button
        Me.ChtGdsNo2Cmd = New System.Windows.Forms.Button
        Me.ChtGdsNo1Cmd = New System.Windows.Forms.Button
        Me.ChtGdsNo2Txt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo1Txt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo0Txt = New System.Windows.Forms.TextBox
        Me.ChtGdsNo0Cmd = New System.Windows.Forms.Button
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
        Me.ChtSetsFme.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GdsInputFme.SuspendLayout()
        Me.GdsInputExtFme.SuspendLayout()
        Me.GdsEditFme.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChtTrsChkLbl
        '
        Me.ChtTrsChkLbl.BackColor = System.Drawing.Color.Silver
        Me.ChtTrsChkLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrsChkLbl.Location = New System.Drawing.Point(205, 51)
        Me.ChtTrsChkLbl.Name = "ChtTrsChkLbl"
        Me.ChtTrsChkLbl.Size = New System.Drawing.Size(13, 15)
        Me.ChtTrsChkLbl.Text = "T"
        Me.ChtTrsChkLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ChtTrsChkLbl.Visible = False
        '
        'TrsWnjgCmd
        '
        Me.TrsWnjgCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TrsWnjgCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsWnjgCmd.Location = New System.Drawing.Point(205, 70)
        Me.TrsWnjgCmd.Name = "TrsWnjgCmd"
        Me.TrsWnjgCmd.Size = New System.Drawing.Size(14, 21)
        Me.TrsWnjgCmd.TabIndex = 205
        Me.TrsWnjgCmd.Text = "w"
        '
        'TrsViewCmd
        '
        Me.TrsViewCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TrsViewCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsViewCmd.Location = New System.Drawing.Point(220, 70)
        Me.TrsViewCmd.Name = "TrsViewCmd"
        Me.TrsViewCmd.Size = New System.Drawing.Size(13, 21)
        Me.TrsViewCmd.TabIndex = 204
        Me.TrsViewCmd.Text = "V"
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
        'ChtTrsPsnTxt
        '
        Me.ChtTrsPsnTxt.Enabled = False
        Me.ChtTrsPsnTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrsPsnTxt.Location = New System.Drawing.Point(177, 92)
        Me.ChtTrsPsnTxt.Name = "ChtTrsPsnTxt"
        Me.ChtTrsPsnTxt.Size = New System.Drawing.Size(58, 21)
        Me.ChtTrsPsnTxt.TabIndex = 202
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
        'ChtNowCmd
        '
        Me.ChtNowCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtNowCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtNowCmd.Location = New System.Drawing.Point(120, 114)
        Me.ChtNowCmd.Name = "ChtNowCmd"
        Me.ChtNowCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtNowCmd.TabIndex = 198
        Me.ChtNowCmd.Text = "현재"
        '
        'ChtNowTxt
        '
        Me.ChtNowTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtNowTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtNowTxt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ChtNowTxt.Location = New System.Drawing.Point(155, 114)
        Me.ChtNowTxt.Name = "ChtNowTxt"
        Me.ChtNowTxt.Size = New System.Drawing.Size(80, 21)
        Me.ChtNowTxt.TabIndex = 196
        '
        'ChtCarryCmd
        '
        Me.ChtCarryCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtCarryCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtCarryCmd.Location = New System.Drawing.Point(3, 114)
        Me.ChtCarryCmd.Name = "ChtCarryCmd"
        Me.ChtCarryCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtCarryCmd.TabIndex = 195
        Me.ChtCarryCmd.Text = "전일"
        '
        'ChtCarryTxt
        '
        Me.ChtCarryTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtCarryTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtCarryTxt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ChtCarryTxt.Location = New System.Drawing.Point(38, 114)
        Me.ChtCarryTxt.Name = "ChtCarryTxt"
        Me.ChtCarryTxt.Size = New System.Drawing.Size(81, 21)
        Me.ChtCarryTxt.TabIndex = 194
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
        Me.ChtBigoTxt.Location = New System.Drawing.Point(38, 247)
        Me.ChtBigoTxt.Name = "ChtBigoTxt"
        Me.ChtBigoTxt.Size = New System.Drawing.Size(197, 21)
        Me.ChtBigoTxt.TabIndex = 191
        '
        'ChtOisangCmd
        '
        Me.ChtOisangCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtOisangCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOisangCmd.Location = New System.Drawing.Point(125, 203)
        Me.ChtOisangCmd.Name = "ChtOisangCmd"
        Me.ChtOisangCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtOisangCmd.TabIndex = 190
        Me.ChtOisangCmd.Text = "외상"
        '
        'ChtOisangTxt
        '
        Me.ChtOisangTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtOisangTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOisangTxt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ChtOisangTxt.Location = New System.Drawing.Point(160, 203)
        Me.ChtOisangTxt.Name = "ChtOisangTxt"
        Me.ChtOisangTxt.Size = New System.Drawing.Size(75, 21)
        Me.ChtOisangTxt.TabIndex = 189
        '
        'ChtDcCmd
        '
        Me.ChtDcCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtDcCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtDcCmd.Location = New System.Drawing.Point(125, 225)
        Me.ChtDcCmd.Name = "ChtDcCmd"
        Me.ChtDcCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtDcCmd.TabIndex = 188
        Me.ChtDcCmd.Text = "할인"
        '
        'ChtDcTxt
        '
        Me.ChtDcTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtDcTxt.Location = New System.Drawing.Point(160, 225)
        Me.ChtDcTxt.Name = "ChtDcTxt"
        Me.ChtDcTxt.Size = New System.Drawing.Size(75, 21)
        Me.ChtDcTxt.TabIndex = 187
        '
        'ChtSugumCmd
        '
        Me.ChtSugumCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtSugumCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSugumCmd.Location = New System.Drawing.Point(3, 225)
        Me.ChtSugumCmd.Name = "ChtSugumCmd"
        Me.ChtSugumCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtSugumCmd.TabIndex = 186
        Me.ChtSugumCmd.Text = "지급"
        '
        'ChtSugumTxt
        '
        Me.ChtSugumTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtSugumTxt.Location = New System.Drawing.Point(38, 225)
        Me.ChtSugumTxt.Name = "ChtSugumTxt"
        Me.ChtSugumTxt.Size = New System.Drawing.Size(86, 21)
        Me.ChtSugumTxt.TabIndex = 185
        '
        'ChtHabCmd
        '
        Me.ChtHabCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtHabCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtHabCmd.Location = New System.Drawing.Point(3, 203)
        Me.ChtHabCmd.Name = "ChtHabCmd"
        Me.ChtHabCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtHabCmd.TabIndex = 184
        Me.ChtHabCmd.Text = "매입"
        '
        'ChtHabTxt
        '
        Me.ChtHabTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtHabTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtHabTxt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ChtHabTxt.Location = New System.Drawing.Point(38, 203)
        Me.ChtHabTxt.Name = "ChtHabTxt"
        Me.ChtHabTxt.Size = New System.Drawing.Size(86, 21)
        Me.ChtHabTxt.TabIndex = 183
        '
        'ChtBnkHelpCmd
        '
        Me.ChtBnkHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChtBnkHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtBnkHelpCmd.Location = New System.Drawing.Point(38, 92)
        Me.ChtBnkHelpCmd.Name = "ChtBnkHelpCmd"
        Me.ChtBnkHelpCmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtBnkHelpCmd.TabIndex = 182
        Me.ChtBnkHelpCmd.Text = "?"
        '
        'ChtBnkNoCmd
        '
        Me.ChtBnkNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtBnkNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtBnkNoCmd.Location = New System.Drawing.Point(3, 92)
        Me.ChtBnkNoCmd.Name = "ChtBnkNoCmd"
        Me.ChtBnkNoCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtBnkNoCmd.TabIndex = 181
        Me.ChtBnkNoCmd.Text = "창고"
        '
        'ChtBnkNameTxt
        '
        Me.ChtBnkNameTxt.Enabled = False
        Me.ChtBnkNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnkNameTxt.Location = New System.Drawing.Point(107, 92)
        Me.ChtBnkNameTxt.Name = "ChtBnkNameTxt"
        Me.ChtBnkNameTxt.Size = New System.Drawing.Size(69, 21)
        Me.ChtBnkNameTxt.TabIndex = 180
        '
        'ChtBnkNoTxt
        '
        Me.ChtBnkNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnkNoTxt.Location = New System.Drawing.Point(52, 92)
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
        Me.ChtGdsTextTxt.Location = New System.Drawing.Point(38, 136)
        Me.ChtGdsTextTxt.Multiline = True
        Me.ChtGdsTextTxt.Name = "ChtGdsTextTxt"
        Me.ChtGdsTextTxt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ChtGdsTextTxt.Size = New System.Drawing.Size(197, 66)
        Me.ChtGdsTextTxt.TabIndex = 200
        '
        'ChtGdsEditCmd
        '
        Me.ChtGdsEditCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsEditCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsEditCmd.Location = New System.Drawing.Point(3, 136)
        Me.ChtGdsEditCmd.Name = "ChtGdsEditCmd"
        Me.ChtGdsEditCmd.Size = New System.Drawing.Size(34, 66)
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
        'ChtTrsHelpCmd
        '
        Me.ChtTrsHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ChtTrsHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTrsHelpCmd.Location = New System.Drawing.Point(38, 70)
        Me.ChtTrsHelpCmd.Name = "ChtTrsHelpCmd"
        Me.ChtTrsHelpCmd.Size = New System.Drawing.Size(13, 21)
        Me.ChtTrsHelpCmd.TabIndex = 173
        Me.ChtTrsHelpCmd.Text = "?"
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
        'ChtTrsNoCmd
        '
        Me.ChtTrsNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtTrsNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTrsNoCmd.Location = New System.Drawing.Point(3, 70)
        Me.ChtTrsNoCmd.Name = "ChtTrsNoCmd"
        Me.ChtTrsNoCmd.Size = New System.Drawing.Size(34, 21)
        Me.ChtTrsNoCmd.TabIndex = 171
        Me.ChtTrsNoCmd.Text = "매입"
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
        'ChtTrsNameTxt
        '
        Me.ChtTrsNameTxt.Enabled = False
        Me.ChtTrsNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrsNameTxt.Location = New System.Drawing.Point(107, 70)
        Me.ChtTrsNameTxt.Name = "ChtTrsNameTxt"
        Me.ChtTrsNameTxt.Size = New System.Drawing.Size(128, 21)
        Me.ChtTrsNameTxt.TabIndex = 168
        '
        'ChtTrsNoTxt
        '
        Me.ChtTrsNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrsNoTxt.Location = New System.Drawing.Point(52, 70)
        Me.ChtTrsNoTxt.Name = "ChtTrsNoTxt"
        Me.ChtTrsNoTxt.Size = New System.Drawing.Size(54, 21)
        Me.ChtTrsNoTxt.TabIndex = 167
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
        Me.ChtSetsFme.Controls.Add(Me.ChtGdsSuChk)
        Me.ChtSetsFme.Controls.Add(Me.Panel3)
        Me.ChtSetsFme.Controls.Add(Me.Button6)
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
        'ChtGdsSuChk
        '
        Me.ChtGdsSuChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtGdsSuChk.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsSuChk.Location = New System.Drawing.Point(5, 180)
        Me.ChtGdsSuChk.Name = "ChtGdsSuChk"
        Me.ChtGdsSuChk.Size = New System.Drawing.Size(164, 15)
        Me.ChtGdsSuChk.TabIndex = 124
        Me.ChtGdsSuChk.Text = "상품 이전 수량단가 조회"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel3.Controls.Add(Me.ChtMsu1Opt)
        Me.Panel3.Controls.Add(Me.ChtMsu0Opt)
        Me.Panel3.Location = New System.Drawing.Point(69, 5)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(140, 21)
        '
        'ChtMsu1Opt
        '
        Me.ChtMsu1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMsu1Opt.Location = New System.Drawing.Point(65, 3)
        Me.ChtMsu1Opt.Name = "ChtMsu1Opt"
        Me.ChtMsu1Opt.Size = New System.Drawing.Size(48, 16)
        Me.ChtMsu1Opt.TabIndex = 10
        Me.ChtMsu1Opt.TabStop = False
        Me.ChtMsu1Opt.Text = "안함"
        '
        'ChtMsu0Opt
        '
        Me.ChtMsu0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMsu0Opt.Location = New System.Drawing.Point(5, 3)
        Me.ChtMsu0Opt.Name = "ChtMsu0Opt"
        Me.ChtMsu0Opt.Size = New System.Drawing.Size(61, 16)
        Me.ChtMsu0Opt.TabIndex = 8
        Me.ChtMsu0Opt.TabStop = False
        Me.ChtMsu0Opt.Text = "보기"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Silver
        Me.Button6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button6.Location = New System.Drawing.Point(5, 5)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(62, 21)
        Me.Button6.TabIndex = 104
        Me.Button6.Text = "잔액보기"
        '
        'ChtSetBnkNameTxt
        '
        Me.ChtSetBnkNameTxt.Enabled = False
        Me.ChtSetBnkNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetBnkNameTxt.Location = New System.Drawing.Point(119, 125)
        Me.ChtSetBnkNameTxt.Name = "ChtSetBnkNameTxt"
        Me.ChtSetBnkNameTxt.Size = New System.Drawing.Size(90, 21)
        Me.ChtSetBnkNameTxt.TabIndex = 100
        '
        'ChtSetBnkNoTxt
        '
        Me.ChtSetBnkNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetBnkNoTxt.Location = New System.Drawing.Point(69, 125)
        Me.ChtSetBnkNoTxt.Name = "ChtSetBnkNoTxt"
        Me.ChtSetBnkNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.ChtSetBnkNoTxt.TabIndex = 99
        '
        'ChtSetPsnNameTxt
        '
        Me.ChtSetPsnNameTxt.Enabled = False
        Me.ChtSetPsnNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetPsnNameTxt.Location = New System.Drawing.Point(119, 103)
        Me.ChtSetPsnNameTxt.Name = "ChtSetPsnNameTxt"
        Me.ChtSetPsnNameTxt.Size = New System.Drawing.Size(90, 21)
        Me.ChtSetPsnNameTxt.TabIndex = 98
        '
        'ChtSetPsnNoTxt
        '
        Me.ChtSetPsnNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetPsnNoTxt.Location = New System.Drawing.Point(69, 103)
        Me.ChtSetPsnNoTxt.Name = "ChtSetPsnNoTxt"
        Me.ChtSetPsnNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.ChtSetPsnNoTxt.TabIndex = 97
        '
        'ChtSetBnkNoCmd
        '
        Me.ChtSetBnkNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtSetBnkNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetBnkNoCmd.Location = New System.Drawing.Point(5, 125)
        Me.ChtSetBnkNoCmd.Name = "ChtSetBnkNoCmd"
        Me.ChtSetBnkNoCmd.Size = New System.Drawing.Size(62, 21)
        Me.ChtSetBnkNoCmd.TabIndex = 93
        Me.ChtSetBnkNoCmd.Text = "창고"
        '
        'ChtSetPsnNoCmd
        '
        Me.ChtSetPsnNoCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtSetPsnNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtSetPsnNoCmd.Location = New System.Drawing.Point(5, 103)
        Me.ChtSetPsnNoCmd.Name = "ChtSetPsnNoCmd"
        Me.ChtSetPsnNoCmd.Size = New System.Drawing.Size(62, 21)
        Me.ChtSetPsnNoCmd.TabIndex = 92
        Me.ChtSetPsnNoCmd.Text = "매입자"
        '
        'ChtChitCmd
        '
        Me.ChtChitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtChitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtChitCmd.Location = New System.Drawing.Point(69, 71)
        Me.ChtChitCmd.Name = "ChtChitCmd"
        Me.ChtChitCmd.Size = New System.Drawing.Size(140, 21)
        Me.ChtChitCmd.TabIndex = 89
        Me.ChtChitCmd.Text = "거래명세서 옵션"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Silver
        Me.Button4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button4.Location = New System.Drawing.Point(5, 71)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(62, 21)
        Me.Button4.TabIndex = 88
        Me.Button4.Text = "기타옵션"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.Controls.Add(Me.ChtPrt1Opt)
        Me.Panel2.Controls.Add(Me.ChtPrt0Opt)
        Me.Panel2.Location = New System.Drawing.Point(69, 49)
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
        Me.Button1.Location = New System.Drawing.Point(5, 49)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(62, 21)
        Me.Button1.TabIndex = 86
        Me.Button1.Text = "전표출력"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ChtGds1Opt)
        Me.Panel1.Controls.Add(Me.ChtGds0Opt)
        Me.Panel1.Location = New System.Drawing.Point(69, 27)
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
        Me.Button3.Location = New System.Drawing.Point(5, 27)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(62, 21)
        Me.Button3.TabIndex = 84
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
        'ChtClearTxt
        '
        Me.ChtClearTxt.BackColor = System.Drawing.Color.Silver
        Me.ChtClearTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtClearTxt.Location = New System.Drawing.Point(21, 184)
        Me.ChtClearTxt.Name = "ChtClearTxt"
        Me.ChtClearTxt.Size = New System.Drawing.Size(14, 16)
        Me.ChtClearTxt.TabIndex = 208
        Me.ChtClearTxt.Text = "C"
        '
        'ChtTotalCmd
        '
        Me.ChtTotalCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtTotalCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTotalCmd.Location = New System.Drawing.Point(5, 184)
        Me.ChtTotalCmd.Name = "ChtTotalCmd"
        Me.ChtTotalCmd.Size = New System.Drawing.Size(15, 16)
        Me.ChtTotalCmd.TabIndex = 207
        Me.ChtTotalCmd.Text = "T"
        '
        'GdsInputFme
        '
        Me.GdsInputFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GdsInputFme.Controls.Add(Me.ChtPrsSeltCmd)
        Me.GdsInputFme.Controls.Add(Me.GdsInputExtFme)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsSuDanCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsTaxCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsMeip1Cmd)
        Me.GdsInputFme.Controls.Add(Me.Label16)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsBpmChk)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsSu6Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsSu5Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsSu4Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsSu3Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsSu2Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsSu1Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDanga6Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDate6Lbl)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDanga5Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDate5Lbl)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDanga4Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDate4Lbl)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDanga3Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDate3Lbl)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDanga2Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDate2Lbl)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDanga1Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtTpsDate1Lbl)
        Me.GdsInputFme.Controls.Add(Me.Label14)
        Me.GdsInputFme.Controls.Add(Me.Label12)
        Me.GdsInputFme.Controls.Add(Me.Label11)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsExitCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsEnterCmd)
        Me.GdsInputFme.Controls.Add(Me.Label9)
        Me.GdsInputFme.Controls.Add(Me.Label10)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsLstDan1Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsSome1Cmd)
        Me.GdsInputFme.Controls.Add(Me.Label5)
        Me.GdsInputFme.Controls.Add(Me.Label6)
        Me.GdsInputFme.Controls.Add(Me.Label7)
        Me.GdsInputFme.Controls.Add(Me.Label8)
        Me.GdsInputFme.Controls.Add(Me.Label3)
        Me.GdsInputFme.Controls.Add(Me.Label4)
        Me.GdsInputFme.Controls.Add(Me.Label2)
        Me.GdsInputFme.Controls.Add(Me.Label1)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsTsPrs1Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsTsPrs2Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsDanga1Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsMech1Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsDanga3Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsDanga2Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsMech2Cmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsMech3Cmd)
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
        Me.GdsInputFme.Controls.Add(Me.ChtGdsHabTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsHabCmd)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsDangaTxt)
        Me.GdsInputFme.Controls.Add(Me.ChtGdsDangaCmd)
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
        'ChtPrsSeltCmd
        '
        Me.ChtPrsSeltCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtPrsSeltCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtPrsSeltCmd.Location = New System.Drawing.Point(128, 94)
        Me.ChtPrsSeltCmd.Name = "ChtPrsSeltCmd"
        Me.ChtPrsSeltCmd.Size = New System.Drawing.Size(15, 15)
        Me.ChtPrsSeltCmd.TabIndex = 366
        Me.ChtPrsSeltCmd.Text = "P"
        '
        'GdsInputExtFme
        '
        Me.GdsInputExtFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GdsInputExtFme.Controls.Add(Me.ChtGdsIrt2Lbl)
        Me.GdsInputExtFme.Controls.Add(Me.ChtGdsIrt1Lbl)
        Me.GdsInputExtFme.Controls.Add(Me.ChtGdsIikTxt)
        Me.GdsInputExtFme.Controls.Add(Me.Button5)
        Me.GdsInputExtFme.Controls.Add(Me.ChtGdsWongaTxt)
        Me.GdsInputExtFme.Controls.Add(Me.Button2)
        Me.GdsInputExtFme.Controls.Add(Me.ChtGdsBugaTxt)
        Me.GdsInputExtFme.Controls.Add(Me.ChtGdsBugaCmd)
        Me.GdsInputExtFme.Controls.Add(Me.ChtGdsGumTxt)
        Me.GdsInputExtFme.Controls.Add(Me.ChtGdsGumCmd)
        Me.GdsInputExtFme.Controls.Add(Me.ChtGdsGDangaTxt)
        Me.GdsInputExtFme.Controls.Add(Me.ChtGdsGDangaCmd)
        Me.GdsInputExtFme.Location = New System.Drawing.Point(3, 158)
        Me.GdsInputExtFme.Name = "GdsInputExtFme"
        Me.GdsInputExtFme.Size = New System.Drawing.Size(143, 107)
        Me.GdsInputExtFme.Visible = False
        '
        'ChtGdsIrt2Lbl
        '
        Me.ChtGdsIrt2Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtGdsIrt2Lbl.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsIrt2Lbl.Location = New System.Drawing.Point(109, 87)
        Me.ChtGdsIrt2Lbl.Name = "ChtGdsIrt2Lbl"
        Me.ChtGdsIrt2Lbl.Size = New System.Drawing.Size(31, 13)
        '
        'ChtGdsIrt1Lbl
        '
        Me.ChtGdsIrt1Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtGdsIrt1Lbl.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsIrt1Lbl.Location = New System.Drawing.Point(109, 71)
        Me.ChtGdsIrt1Lbl.Name = "ChtGdsIrt1Lbl"
        Me.ChtGdsIrt1Lbl.Size = New System.Drawing.Size(31, 13)
        '
        'ChtGdsIikTxt
        '
        Me.ChtGdsIikTxt.Enabled = False
        Me.ChtGdsIikTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsIikTxt.Location = New System.Drawing.Point(34, 87)
        Me.ChtGdsIikTxt.Name = "ChtGdsIikTxt"
        Me.ChtGdsIikTxt.Size = New System.Drawing.Size(72, 19)
        Me.ChtGdsIikTxt.TabIndex = 139
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Silver
        Me.Button5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Button5.Location = New System.Drawing.Point(0, 87)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(33, 19)
        Me.Button5.TabIndex = 138
        Me.Button5.Text = "예익"
        '
        'ChtGdsWongaTxt
        '
        Me.ChtGdsWongaTxt.Enabled = False
        Me.ChtGdsWongaTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsWongaTxt.Location = New System.Drawing.Point(34, 66)
        Me.ChtGdsWongaTxt.Name = "ChtGdsWongaTxt"
        Me.ChtGdsWongaTxt.Size = New System.Drawing.Size(72, 19)
        Me.ChtGdsWongaTxt.TabIndex = 137
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Silver
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Button2.Location = New System.Drawing.Point(0, 66)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(33, 19)
        Me.Button2.TabIndex = 136
        Me.Button2.Text = "판가"
        '
        'ChtGdsBugaTxt
        '
        Me.ChtGdsBugaTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsBugaTxt.Location = New System.Drawing.Point(49, 44)
        Me.ChtGdsBugaTxt.Name = "ChtGdsBugaTxt"
        Me.ChtGdsBugaTxt.Size = New System.Drawing.Size(94, 21)
        Me.ChtGdsBugaTxt.TabIndex = 135
        '
        'ChtGdsBugaCmd
        '
        Me.ChtGdsBugaCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsBugaCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsBugaCmd.Location = New System.Drawing.Point(0, 44)
        Me.ChtGdsBugaCmd.Name = "ChtGdsBugaCmd"
        Me.ChtGdsBugaCmd.Size = New System.Drawing.Size(48, 21)
        Me.ChtGdsBugaCmd.TabIndex = 134
        Me.ChtGdsBugaCmd.Text = "세액"
        '
        'ChtGdsGumTxt
        '
        Me.ChtGdsGumTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsGumTxt.Location = New System.Drawing.Point(49, 22)
        Me.ChtGdsGumTxt.Name = "ChtGdsGumTxt"
        Me.ChtGdsGumTxt.Size = New System.Drawing.Size(94, 21)
        Me.ChtGdsGumTxt.TabIndex = 133
        '
        'ChtGdsGumCmd
        '
        Me.ChtGdsGumCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsGumCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsGumCmd.Location = New System.Drawing.Point(0, 22)
        Me.ChtGdsGumCmd.Name = "ChtGdsGumCmd"
        Me.ChtGdsGumCmd.Size = New System.Drawing.Size(48, 21)
        Me.ChtGdsGumCmd.TabIndex = 132
        Me.ChtGdsGumCmd.Text = "공급가"
        '
        'ChtGdsGDangaTxt
        '
        Me.ChtGdsGDangaTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsGDangaTxt.Location = New System.Drawing.Point(49, 0)
        Me.ChtGdsGDangaTxt.Name = "ChtGdsGDangaTxt"
        Me.ChtGdsGDangaTxt.Size = New System.Drawing.Size(94, 21)
        Me.ChtGdsGDangaTxt.TabIndex = 131
        '
        'ChtGdsGDangaCmd
        '
        Me.ChtGdsGDangaCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsGDangaCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsGDangaCmd.Location = New System.Drawing.Point(0, 0)
        Me.ChtGdsGDangaCmd.Name = "ChtGdsGDangaCmd"
        Me.ChtGdsGDangaCmd.Size = New System.Drawing.Size(48, 21)
        Me.ChtGdsGDangaCmd.TabIndex = 130
        Me.ChtGdsGDangaCmd.Text = "공단가"
        '
        'ChtGdsSuDanCmd
        '
        Me.ChtGdsSuDanCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsSuDanCmd.Location = New System.Drawing.Point(4, 158)
        Me.ChtGdsSuDanCmd.Name = "ChtGdsSuDanCmd"
        Me.ChtGdsSuDanCmd.Size = New System.Drawing.Size(46, 16)
        Me.ChtGdsSuDanCmd.TabIndex = 344
        Me.ChtGdsSuDanCmd.Text = "일자"
        '
        'ChtGdsTaxCmd
        '
        Me.ChtGdsTaxCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsTaxCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsTaxCmd.Location = New System.Drawing.Point(3, 135)
        Me.ChtGdsTaxCmd.Name = "ChtGdsTaxCmd"
        Me.ChtGdsTaxCmd.Size = New System.Drawing.Size(48, 22)
        Me.ChtGdsTaxCmd.TabIndex = 323
        Me.ChtGdsTaxCmd.Text = "기타↓"
        '
        'ChtGdsMeip1Cmd
        '
        Me.ChtGdsMeip1Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsMeip1Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsMeip1Cmd.ForeColor = System.Drawing.Color.Green
        Me.ChtGdsMeip1Cmd.Location = New System.Drawing.Point(173, 90)
        Me.ChtGdsMeip1Cmd.Name = "ChtGdsMeip1Cmd"
        Me.ChtGdsMeip1Cmd.Size = New System.Drawing.Size(60, 14)
        Me.ChtGdsMeip1Cmd.TabIndex = 302
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label16.ForeColor = System.Drawing.Color.Green
        Me.Label16.Location = New System.Drawing.Point(148, 90)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(24, 14)
        Me.Label16.Text = "입a"
        '
        'ChtGdsBpmChk
        '
        Me.ChtGdsBpmChk.Location = New System.Drawing.Point(199, 49)
        Me.ChtGdsBpmChk.Name = "ChtGdsBpmChk"
        Me.ChtGdsBpmChk.Size = New System.Drawing.Size(34, 17)
        Me.ChtGdsBpmChk.TabIndex = 297
        Me.ChtGdsBpmChk.Text = "B"
        '
        'ChtTpsSu6Cmd
        '
        Me.ChtTpsSu6Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsSu6Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsSu6Cmd.Location = New System.Drawing.Point(51, 250)
        Me.ChtTpsSu6Cmd.Name = "ChtTpsSu6Cmd"
        Me.ChtTpsSu6Cmd.Size = New System.Drawing.Size(39, 14)
        Me.ChtTpsSu6Cmd.TabIndex = 296
        '
        'ChtTpsSu5Cmd
        '
        Me.ChtTpsSu5Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsSu5Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsSu5Cmd.Location = New System.Drawing.Point(51, 235)
        Me.ChtTpsSu5Cmd.Name = "ChtTpsSu5Cmd"
        Me.ChtTpsSu5Cmd.Size = New System.Drawing.Size(39, 14)
        Me.ChtTpsSu5Cmd.TabIndex = 295
        '
        'ChtTpsSu4Cmd
        '
        Me.ChtTpsSu4Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsSu4Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsSu4Cmd.Location = New System.Drawing.Point(51, 220)
        Me.ChtTpsSu4Cmd.Name = "ChtTpsSu4Cmd"
        Me.ChtTpsSu4Cmd.Size = New System.Drawing.Size(39, 14)
        Me.ChtTpsSu4Cmd.TabIndex = 294
        '
        'ChtTpsSu3Cmd
        '
        Me.ChtTpsSu3Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsSu3Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsSu3Cmd.Location = New System.Drawing.Point(51, 205)
        Me.ChtTpsSu3Cmd.Name = "ChtTpsSu3Cmd"
        Me.ChtTpsSu3Cmd.Size = New System.Drawing.Size(39, 14)
        Me.ChtTpsSu3Cmd.TabIndex = 293
        '
        'ChtTpsSu2Cmd
        '
        Me.ChtTpsSu2Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsSu2Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsSu2Cmd.Location = New System.Drawing.Point(51, 190)
        Me.ChtTpsSu2Cmd.Name = "ChtTpsSu2Cmd"
        Me.ChtTpsSu2Cmd.Size = New System.Drawing.Size(39, 14)
        Me.ChtTpsSu2Cmd.TabIndex = 292
        '
        'ChtTpsSu1Cmd
        '
        Me.ChtTpsSu1Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsSu1Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsSu1Cmd.Location = New System.Drawing.Point(51, 175)
        Me.ChtTpsSu1Cmd.Name = "ChtTpsSu1Cmd"
        Me.ChtTpsSu1Cmd.Size = New System.Drawing.Size(39, 14)
        Me.ChtTpsSu1Cmd.TabIndex = 291
        '
        'ChtTpsDanga6Cmd
        '
        Me.ChtTpsDanga6Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDanga6Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDanga6Cmd.Location = New System.Drawing.Point(91, 250)
        Me.ChtTpsDanga6Cmd.Name = "ChtTpsDanga6Cmd"
        Me.ChtTpsDanga6Cmd.Size = New System.Drawing.Size(55, 14)
        Me.ChtTpsDanga6Cmd.TabIndex = 288
        '
        'ChtTpsDate6Lbl
        '
        Me.ChtTpsDate6Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDate6Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDate6Lbl.Location = New System.Drawing.Point(3, 250)
        Me.ChtTpsDate6Lbl.Name = "ChtTpsDate6Lbl"
        Me.ChtTpsDate6Lbl.Size = New System.Drawing.Size(47, 14)
        Me.ChtTpsDate6Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTpsDanga5Cmd
        '
        Me.ChtTpsDanga5Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDanga5Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDanga5Cmd.Location = New System.Drawing.Point(91, 235)
        Me.ChtTpsDanga5Cmd.Name = "ChtTpsDanga5Cmd"
        Me.ChtTpsDanga5Cmd.Size = New System.Drawing.Size(55, 14)
        Me.ChtTpsDanga5Cmd.TabIndex = 283
        '
        'ChtTpsDate5Lbl
        '
        Me.ChtTpsDate5Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDate5Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDate5Lbl.Location = New System.Drawing.Point(3, 235)
        Me.ChtTpsDate5Lbl.Name = "ChtTpsDate5Lbl"
        Me.ChtTpsDate5Lbl.Size = New System.Drawing.Size(47, 14)
        Me.ChtTpsDate5Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTpsDanga4Cmd
        '
        Me.ChtTpsDanga4Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDanga4Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDanga4Cmd.Location = New System.Drawing.Point(91, 220)
        Me.ChtTpsDanga4Cmd.Name = "ChtTpsDanga4Cmd"
        Me.ChtTpsDanga4Cmd.Size = New System.Drawing.Size(55, 14)
        Me.ChtTpsDanga4Cmd.TabIndex = 278
        '
        'ChtTpsDate4Lbl
        '
        Me.ChtTpsDate4Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDate4Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDate4Lbl.Location = New System.Drawing.Point(3, 220)
        Me.ChtTpsDate4Lbl.Name = "ChtTpsDate4Lbl"
        Me.ChtTpsDate4Lbl.Size = New System.Drawing.Size(47, 14)
        Me.ChtTpsDate4Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTpsDanga3Cmd
        '
        Me.ChtTpsDanga3Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDanga3Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDanga3Cmd.Location = New System.Drawing.Point(91, 205)
        Me.ChtTpsDanga3Cmd.Name = "ChtTpsDanga3Cmd"
        Me.ChtTpsDanga3Cmd.Size = New System.Drawing.Size(55, 14)
        Me.ChtTpsDanga3Cmd.TabIndex = 273
        '
        'ChtTpsDate3Lbl
        '
        Me.ChtTpsDate3Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDate3Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDate3Lbl.Location = New System.Drawing.Point(3, 205)
        Me.ChtTpsDate3Lbl.Name = "ChtTpsDate3Lbl"
        Me.ChtTpsDate3Lbl.Size = New System.Drawing.Size(47, 14)
        Me.ChtTpsDate3Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTpsDanga2Cmd
        '
        Me.ChtTpsDanga2Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDanga2Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDanga2Cmd.Location = New System.Drawing.Point(91, 190)
        Me.ChtTpsDanga2Cmd.Name = "ChtTpsDanga2Cmd"
        Me.ChtTpsDanga2Cmd.Size = New System.Drawing.Size(55, 14)
        Me.ChtTpsDanga2Cmd.TabIndex = 268
        '
        'ChtTpsDate2Lbl
        '
        Me.ChtTpsDate2Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDate2Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDate2Lbl.Location = New System.Drawing.Point(3, 190)
        Me.ChtTpsDate2Lbl.Name = "ChtTpsDate2Lbl"
        Me.ChtTpsDate2Lbl.Size = New System.Drawing.Size(47, 14)
        Me.ChtTpsDate2Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTpsDanga1Cmd
        '
        Me.ChtTpsDanga1Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDanga1Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDanga1Cmd.Location = New System.Drawing.Point(91, 175)
        Me.ChtTpsDanga1Cmd.Name = "ChtTpsDanga1Cmd"
        Me.ChtTpsDanga1Cmd.Size = New System.Drawing.Size(55, 14)
        Me.ChtTpsDanga1Cmd.TabIndex = 265
        '
        'ChtTpsDate1Lbl
        '
        Me.ChtTpsDate1Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTpsDate1Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTpsDate1Lbl.Location = New System.Drawing.Point(3, 175)
        Me.ChtTpsDate1Lbl.Name = "ChtTpsDate1Lbl"
        Me.ChtTpsDate1Lbl.Size = New System.Drawing.Size(47, 14)
        Me.ChtTpsDate1Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label14.Location = New System.Drawing.Point(91, 159)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 14)
        Me.Label14.Text = "단가"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label12.Location = New System.Drawing.Point(51, 159)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 14)
        Me.Label12.Text = "수량"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label11.Location = New System.Drawing.Point(3, 159)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 14)
        Me.Label11.Text = "일자"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label9.Location = New System.Drawing.Point(148, 250)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 14)
        Me.Label9.Text = "소a"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label10.Location = New System.Drawing.Point(148, 234)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 14)
        Me.Label10.Text = "종a"
        '
        'ChtGdsLstDan1Cmd
        '
        Me.ChtGdsLstDan1Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsLstDan1Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsLstDan1Cmd.Location = New System.Drawing.Point(173, 233)
        Me.ChtGdsLstDan1Cmd.Name = "ChtGdsLstDan1Cmd"
        Me.ChtGdsLstDan1Cmd.Size = New System.Drawing.Size(60, 15)
        Me.ChtGdsLstDan1Cmd.TabIndex = 235
        '
        'ChtGdsSome1Cmd
        '
        Me.ChtGdsSome1Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsSome1Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsSome1Cmd.Location = New System.Drawing.Point(173, 249)
        Me.ChtGdsSome1Cmd.Name = "ChtGdsSome1Cmd"
        Me.ChtGdsSome1Cmd.Size = New System.Drawing.Size(60, 15)
        Me.ChtGdsSome1Cmd.TabIndex = 234
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(148, 218)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 14)
        Me.Label5.Text = "지b"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(148, 202)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 14)
        Me.Label6.Text = "지a"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label7.Location = New System.Drawing.Point(148, 186)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 14)
        Me.Label7.Text = "판c"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.Location = New System.Drawing.Point(148, 170)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 14)
        Me.Label8.Text = "판b"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(148, 154)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 14)
        Me.Label3.Text = "판a"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(148, 138)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 14)
        Me.Label4.Text = "단c"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(148, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 14)
        Me.Label2.Text = "단b"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(148, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 14)
        Me.Label1.Text = "단a"
        '
        'ChtGdsTsPrs1Cmd
        '
        Me.ChtGdsTsPrs1Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsTsPrs1Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsTsPrs1Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtGdsTsPrs1Cmd.Location = New System.Drawing.Point(173, 201)
        Me.ChtGdsTsPrs1Cmd.Name = "ChtGdsTsPrs1Cmd"
        Me.ChtGdsTsPrs1Cmd.Size = New System.Drawing.Size(60, 15)
        Me.ChtGdsTsPrs1Cmd.TabIndex = 216
        '
        'ChtGdsTsPrs2Cmd
        '
        Me.ChtGdsTsPrs2Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsTsPrs2Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsTsPrs2Cmd.Location = New System.Drawing.Point(173, 217)
        Me.ChtGdsTsPrs2Cmd.Name = "ChtGdsTsPrs2Cmd"
        Me.ChtGdsTsPrs2Cmd.Size = New System.Drawing.Size(60, 15)
        Me.ChtGdsTsPrs2Cmd.TabIndex = 215
        '
        'ChtGdsDanga1Cmd
        '
        Me.ChtGdsDanga1Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsDanga1Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsDanga1Cmd.Location = New System.Drawing.Point(173, 105)
        Me.ChtGdsDanga1Cmd.Name = "ChtGdsDanga1Cmd"
        Me.ChtGdsDanga1Cmd.Size = New System.Drawing.Size(60, 15)
        Me.ChtGdsDanga1Cmd.TabIndex = 214
        '
        'ChtGdsMech1Cmd
        '
        Me.ChtGdsMech1Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsMech1Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsMech1Cmd.Location = New System.Drawing.Point(173, 153)
        Me.ChtGdsMech1Cmd.Name = "ChtGdsMech1Cmd"
        Me.ChtGdsMech1Cmd.Size = New System.Drawing.Size(60, 15)
        Me.ChtGdsMech1Cmd.TabIndex = 213
        '
        'ChtGdsDanga3Cmd
        '
        Me.ChtGdsDanga3Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsDanga3Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsDanga3Cmd.Location = New System.Drawing.Point(173, 137)
        Me.ChtGdsDanga3Cmd.Name = "ChtGdsDanga3Cmd"
        Me.ChtGdsDanga3Cmd.Size = New System.Drawing.Size(60, 15)
        Me.ChtGdsDanga3Cmd.TabIndex = 212
        '
        'ChtGdsDanga2Cmd
        '
        Me.ChtGdsDanga2Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsDanga2Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsDanga2Cmd.Location = New System.Drawing.Point(173, 121)
        Me.ChtGdsDanga2Cmd.Name = "ChtGdsDanga2Cmd"
        Me.ChtGdsDanga2Cmd.Size = New System.Drawing.Size(60, 15)
        Me.ChtGdsDanga2Cmd.TabIndex = 211
        '
        'ChtGdsMech2Cmd
        '
        Me.ChtGdsMech2Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsMech2Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsMech2Cmd.Location = New System.Drawing.Point(173, 169)
        Me.ChtGdsMech2Cmd.Name = "ChtGdsMech2Cmd"
        Me.ChtGdsMech2Cmd.Size = New System.Drawing.Size(60, 15)
        Me.ChtGdsMech2Cmd.TabIndex = 210
        '
        'ChtGdsMech3Cmd
        '
        Me.ChtGdsMech3Cmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsMech3Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsMech3Cmd.Location = New System.Drawing.Point(173, 185)
        Me.ChtGdsMech3Cmd.Name = "ChtGdsMech3Cmd"
        Me.ChtGdsMech3Cmd.Size = New System.Drawing.Size(60, 15)
        Me.ChtGdsMech3Cmd.TabIndex = 209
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
        'ChtGdsHabTxt
        '
        Me.ChtGdsHabTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsHabTxt.Location = New System.Drawing.Point(52, 113)
        Me.ChtGdsHabTxt.Name = "ChtGdsHabTxt"
        Me.ChtGdsHabTxt.Size = New System.Drawing.Size(94, 21)
        Me.ChtGdsHabTxt.TabIndex = 129
        '
        'ChtGdsHabCmd
        '
        Me.ChtGdsHabCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsHabCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsHabCmd.Location = New System.Drawing.Point(3, 113)
        Me.ChtGdsHabCmd.Name = "ChtGdsHabCmd"
        Me.ChtGdsHabCmd.Size = New System.Drawing.Size(48, 21)
        Me.ChtGdsHabCmd.TabIndex = 128
        Me.ChtGdsHabCmd.Text = "금액"
        '
        'ChtGdsDangaTxt
        '
        Me.ChtGdsDangaTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGdsDangaTxt.Location = New System.Drawing.Point(52, 91)
        Me.ChtGdsDangaTxt.Name = "ChtGdsDangaTxt"
        Me.ChtGdsDangaTxt.Size = New System.Drawing.Size(94, 21)
        Me.ChtGdsDangaTxt.TabIndex = 127
        '
        'ChtGdsDangaCmd
        '
        Me.ChtGdsDangaCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtGdsDangaCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtGdsDangaCmd.Location = New System.Drawing.Point(3, 91)
        Me.ChtGdsDangaCmd.Name = "ChtGdsDangaCmd"
        Me.ChtGdsDangaCmd.Size = New System.Drawing.Size(48, 21)
        Me.ChtGdsDangaCmd.TabIndex = 126
        Me.ChtGdsDangaCmd.Text = "단가"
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
        'MipChitFrm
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
        Me.Controls.Add(Me.ChtClearTxt)
        Me.Controls.Add(Me.ChtTotalCmd)
        Me.Controls.Add(Me.ChtTrsChkLbl)
        Me.Controls.Add(Me.TrsWnjgCmd)
        Me.Controls.Add(Me.TrsViewCmd)
        Me.Controls.Add(Me.PsnViewCmd)
        Me.Controls.Add(Me.ChtTrsPsnTxt)
        Me.Controls.Add(Me.ChtWriteCmd)
        Me.Controls.Add(Me.ChtNoLockLbl)
        Me.Controls.Add(Me.ChtCancelCmd)
        Me.Controls.Add(Me.ChtNowCmd)
        Me.Controls.Add(Me.ChtNowTxt)
        Me.Controls.Add(Me.ChtCarryCmd)
        Me.Controls.Add(Me.ChtCarryTxt)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.Controls.Add(Me.ChtBigoCmd)
        Me.Controls.Add(Me.ChtBigoTxt)
        Me.Controls.Add(Me.ChtOisangCmd)
        Me.Controls.Add(Me.ChtOisangTxt)
        Me.Controls.Add(Me.ChtDcCmd)
        Me.Controls.Add(Me.ChtDcTxt)
        Me.Controls.Add(Me.ChtSugumCmd)
        Me.Controls.Add(Me.ChtSugumTxt)
        Me.Controls.Add(Me.ChtHabCmd)
        Me.Controls.Add(Me.ChtHabTxt)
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
        Me.Controls.Add(Me.ChtTrsHelpCmd)
        Me.Controls.Add(Me.ChtPsnHelpCmd)
        Me.Controls.Add(Me.ChtTrsNoCmd)
        Me.Controls.Add(Me.ChtPsnNameTxt)
        Me.Controls.Add(Me.ChtPsnNoTxt)
        Me.Controls.Add(Me.ChtTrsNameTxt)
        Me.Controls.Add(Me.ChtTrsNoTxt)
        Me.Controls.Add(Me.ChtPsnNoCmd)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Name = "MipChitFrm"
        Me.Text = "매입 전표 등록"
        Me.ChtSetsFme.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GdsInputFme.ResumeLayout(False)
        Me.GdsInputExtFme.ResumeLayout(False)
        Me.GdsEditFme.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
