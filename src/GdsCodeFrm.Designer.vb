<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GdsCodeFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Me.GdsBigoLbl = New System.Windows.Forms.Label
        Me.GdsSome1Lbl = New System.Windows.Forms.Label
        Me.GdsSpMc1Lbl = New System.Windows.Forms.Label
        Me.GdsMech1Lbl = New System.Windows.Forms.Label
        Me.GdsDanga1Lbl = New System.Windows.Forms.Label
        Me.GdsMeip1Lbl = New System.Windows.Forms.Label
        Me.GdsBBoxBarcodeLbl = New System.Windows.Forms.Label
        Me.GdsMBoxBarcodeLbl = New System.Windows.Forms.Label
        Me.GdsBoxBarcodeLbl = New System.Windows.Forms.Label
        Me.GdsBarcodeLbl = New System.Windows.Forms.Label
        Me.GdsDanwiLbl = New System.Windows.Forms.Label
        Me.GdsKygLbl = New System.Windows.Forms.Label
        Me.GdsNameLbl = New System.Windows.Forms.Label
        Me.GdsNoLbl = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.GdsMipNameLbl = New System.Windows.Forms.Label
        Me.GdsMipNoLbl = New System.Windows.Forms.Label
        Me.GdsSeltLbl = New System.Windows.Forms.Label
        Me.GdsDegreeLbl = New System.Windows.Forms.Label
        Me.GdsTaxLbl = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.GdsBoxSuLbl = New System.Windows.Forms.Label
        Me.GdsMBoxBoxSuLbl = New System.Windows.Forms.Label
        Me.GdsBBoxBoxSuLbl = New System.Windows.Forms.Label
        Me.GdsSome2Lbl = New System.Windows.Forms.Label
        Me.GdsSpMc2Lbl = New System.Windows.Forms.Label
        Me.GdsMech2Lbl = New System.Windows.Forms.Label
        Me.GdsDanga2Lbl = New System.Windows.Forms.Label
        Me.GdsMeip2Lbl = New System.Windows.Forms.Label
        Me.GdsSpMc3Lbl = New System.Windows.Forms.Label
        Me.GdsMech3Lbl = New System.Windows.Forms.Label
        Me.GdsDanga3Lbl = New System.Windows.Forms.Label
        Me.GdsMeip3Lbl = New System.Windows.Forms.Label
        Me.GdsYsIrtLbl = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.GdsIlboCmd = New System.Windows.Forms.Button
        Me.GdsMimcCmd = New System.Windows.Forms.Button
        Me.GdsSeekCmd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'GdsBigoLbl
        '
        Me.GdsBigoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsBigoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsBigoLbl.Location = New System.Drawing.Point(67, 226)
        Me.GdsBigoLbl.Name = "GdsBigoLbl"
        Me.GdsBigoLbl.Size = New System.Drawing.Size(166, 15)
        '
        'GdsSome1Lbl
        '
        Me.GdsSome1Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsSome1Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsSome1Lbl.Location = New System.Drawing.Point(67, 209)
        Me.GdsSome1Lbl.Name = "GdsSome1Lbl"
        Me.GdsSome1Lbl.Size = New System.Drawing.Size(83, 15)
        Me.GdsSome1Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsSpMc1Lbl
        '
        Me.GdsSpMc1Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsSpMc1Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsSpMc1Lbl.Location = New System.Drawing.Point(67, 192)
        Me.GdsSpMc1Lbl.Name = "GdsSpMc1Lbl"
        Me.GdsSpMc1Lbl.Size = New System.Drawing.Size(55, 15)
        Me.GdsSpMc1Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsMech1Lbl
        '
        Me.GdsMech1Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsMech1Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsMech1Lbl.Location = New System.Drawing.Point(67, 175)
        Me.GdsMech1Lbl.Name = "GdsMech1Lbl"
        Me.GdsMech1Lbl.Size = New System.Drawing.Size(55, 15)
        Me.GdsMech1Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsDanga1Lbl
        '
        Me.GdsDanga1Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsDanga1Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GdsDanga1Lbl.Location = New System.Drawing.Point(67, 158)
        Me.GdsDanga1Lbl.Name = "GdsDanga1Lbl"
        Me.GdsDanga1Lbl.Size = New System.Drawing.Size(55, 15)
        Me.GdsDanga1Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsMeip1Lbl
        '
        Me.GdsMeip1Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsMeip1Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GdsMeip1Lbl.Location = New System.Drawing.Point(67, 141)
        Me.GdsMeip1Lbl.Name = "GdsMeip1Lbl"
        Me.GdsMeip1Lbl.Size = New System.Drawing.Size(55, 15)
        Me.GdsMeip1Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsBBoxBarcodeLbl
        '
        Me.GdsBBoxBarcodeLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsBBoxBarcodeLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsBBoxBarcodeLbl.Location = New System.Drawing.Point(67, 124)
        Me.GdsBBoxBarcodeLbl.Name = "GdsBBoxBarcodeLbl"
        Me.GdsBBoxBarcodeLbl.Size = New System.Drawing.Size(100, 15)
        '
        'GdsMBoxBarcodeLbl
        '
        Me.GdsMBoxBarcodeLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsMBoxBarcodeLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsMBoxBarcodeLbl.Location = New System.Drawing.Point(67, 107)
        Me.GdsMBoxBarcodeLbl.Name = "GdsMBoxBarcodeLbl"
        Me.GdsMBoxBarcodeLbl.Size = New System.Drawing.Size(100, 15)
        '
        'GdsBoxBarcodeLbl
        '
        Me.GdsBoxBarcodeLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsBoxBarcodeLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsBoxBarcodeLbl.Location = New System.Drawing.Point(67, 90)
        Me.GdsBoxBarcodeLbl.Name = "GdsBoxBarcodeLbl"
        Me.GdsBoxBarcodeLbl.Size = New System.Drawing.Size(111, 15)
        '
        'GdsBarcodeLbl
        '
        Me.GdsBarcodeLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsBarcodeLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsBarcodeLbl.Location = New System.Drawing.Point(67, 73)
        Me.GdsBarcodeLbl.Name = "GdsBarcodeLbl"
        Me.GdsBarcodeLbl.Size = New System.Drawing.Size(166, 15)
        '
        'GdsDanwiLbl
        '
        Me.GdsDanwiLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsDanwiLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsDanwiLbl.Location = New System.Drawing.Point(67, 56)
        Me.GdsDanwiLbl.Name = "GdsDanwiLbl"
        Me.GdsDanwiLbl.Size = New System.Drawing.Size(64, 15)
        '
        'GdsKygLbl
        '
        Me.GdsKygLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsKygLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsKygLbl.Location = New System.Drawing.Point(67, 39)
        Me.GdsKygLbl.Name = "GdsKygLbl"
        Me.GdsKygLbl.Size = New System.Drawing.Size(96, 15)
        '
        'GdsNameLbl
        '
        Me.GdsNameLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsNameLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsNameLbl.Location = New System.Drawing.Point(67, 22)
        Me.GdsNameLbl.Name = "GdsNameLbl"
        Me.GdsNameLbl.Size = New System.Drawing.Size(166, 15)
        '
        'GdsNoLbl
        '
        Me.GdsNoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsNoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsNoLbl.Location = New System.Drawing.Point(67, 5)
        Me.GdsNoLbl.Name = "GdsNoLbl"
        Me.GdsNoLbl.Size = New System.Drawing.Size(93, 15)
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label11.Location = New System.Drawing.Point(5, 226)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 15)
        Me.Label11.Text = "비고"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label12.Location = New System.Drawing.Point(5, 209)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 15)
        Me.Label12.Text = "소매가"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label13.Location = New System.Drawing.Point(5, 192)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 15)
        Me.Label13.Text = "특판가"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label14.Location = New System.Drawing.Point(5, 175)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 15)
        Me.Label14.Text = "판매가"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.Location = New System.Drawing.Point(5, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 15)
        Me.Label6.Text = "단가"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label7.Location = New System.Drawing.Point(5, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 15)
        Me.Label7.Text = "매입가"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.Location = New System.Drawing.Point(5, 124)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 15)
        Me.Label8.Text = "바코드4"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label9.Location = New System.Drawing.Point(5, 107)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 15)
        Me.Label9.Text = "바코드3"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label10.Location = New System.Drawing.Point(5, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 15)
        Me.Label10.Text = "바코드2"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(5, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 15)
        Me.Label5.Text = "바코드"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(5, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 15)
        Me.Label4.Text = "단위"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(5, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 15)
        Me.Label3.Text = "규격"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(5, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 15)
        Me.Label2.Text = "상품명"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 15)
        Me.Label1.Text = "번호"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExitCmd.Location = New System.Drawing.Point(160, 243)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(72, 23)
        Me.ChtExitCmd.TabIndex = 0
        Me.ChtExitCmd.Text = "닫기"
        '
        'GdsMipNameLbl
        '
        Me.GdsMipNameLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsMipNameLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsMipNameLbl.Location = New System.Drawing.Point(67, 246)
        Me.GdsMipNameLbl.Name = "GdsMipNameLbl"
        Me.GdsMipNameLbl.Size = New System.Drawing.Size(89, 15)
        '
        'GdsMipNoLbl
        '
        Me.GdsMipNoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GdsMipNoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsMipNoLbl.Location = New System.Drawing.Point(5, 246)
        Me.GdsMipNoLbl.Name = "GdsMipNoLbl"
        Me.GdsMipNoLbl.Size = New System.Drawing.Size(60, 15)
        Me.GdsMipNoLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsSeltLbl
        '
        Me.GdsSeltLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsSeltLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsSeltLbl.Location = New System.Drawing.Point(200, 5)
        Me.GdsSeltLbl.Name = "GdsSeltLbl"
        Me.GdsSeltLbl.Size = New System.Drawing.Size(33, 15)
        '
        'GdsDegreeLbl
        '
        Me.GdsDegreeLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsDegreeLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsDegreeLbl.Location = New System.Drawing.Point(162, 5)
        Me.GdsDegreeLbl.Name = "GdsDegreeLbl"
        Me.GdsDegreeLbl.Size = New System.Drawing.Size(36, 15)
        '
        'GdsTaxLbl
        '
        Me.GdsTaxLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsTaxLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsTaxLbl.Location = New System.Drawing.Point(200, 39)
        Me.GdsTaxLbl.Name = "GdsTaxLbl"
        Me.GdsTaxLbl.Size = New System.Drawing.Size(33, 15)
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label15.Location = New System.Drawing.Point(133, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 15)
        Me.Label15.Text = "입수"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsBoxSuLbl
        '
        Me.GdsBoxSuLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsBoxSuLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsBoxSuLbl.Location = New System.Drawing.Point(168, 56)
        Me.GdsBoxSuLbl.Name = "GdsBoxSuLbl"
        Me.GdsBoxSuLbl.Size = New System.Drawing.Size(65, 15)
        Me.GdsBoxSuLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsMBoxBoxSuLbl
        '
        Me.GdsMBoxBoxSuLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsMBoxBoxSuLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsMBoxBoxSuLbl.Location = New System.Drawing.Point(169, 107)
        Me.GdsMBoxBoxSuLbl.Name = "GdsMBoxBoxSuLbl"
        Me.GdsMBoxBoxSuLbl.Size = New System.Drawing.Size(64, 15)
        Me.GdsMBoxBoxSuLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsBBoxBoxSuLbl
        '
        Me.GdsBBoxBoxSuLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsBBoxBoxSuLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsBBoxBoxSuLbl.Location = New System.Drawing.Point(169, 124)
        Me.GdsBBoxBoxSuLbl.Name = "GdsBBoxBoxSuLbl"
        Me.GdsBBoxBoxSuLbl.Size = New System.Drawing.Size(64, 15)
        Me.GdsBBoxBoxSuLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsSome2Lbl
        '
        Me.GdsSome2Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsSome2Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsSome2Lbl.Location = New System.Drawing.Point(152, 209)
        Me.GdsSome2Lbl.Name = "GdsSome2Lbl"
        Me.GdsSome2Lbl.Size = New System.Drawing.Size(81, 15)
        Me.GdsSome2Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsSpMc2Lbl
        '
        Me.GdsSpMc2Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsSpMc2Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsSpMc2Lbl.Location = New System.Drawing.Point(124, 192)
        Me.GdsSpMc2Lbl.Name = "GdsSpMc2Lbl"
        Me.GdsSpMc2Lbl.Size = New System.Drawing.Size(54, 15)
        Me.GdsSpMc2Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsMech2Lbl
        '
        Me.GdsMech2Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsMech2Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsMech2Lbl.Location = New System.Drawing.Point(124, 175)
        Me.GdsMech2Lbl.Name = "GdsMech2Lbl"
        Me.GdsMech2Lbl.Size = New System.Drawing.Size(54, 15)
        Me.GdsMech2Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsDanga2Lbl
        '
        Me.GdsDanga2Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsDanga2Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GdsDanga2Lbl.Location = New System.Drawing.Point(124, 158)
        Me.GdsDanga2Lbl.Name = "GdsDanga2Lbl"
        Me.GdsDanga2Lbl.Size = New System.Drawing.Size(54, 15)
        Me.GdsDanga2Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsMeip2Lbl
        '
        Me.GdsMeip2Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsMeip2Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GdsMeip2Lbl.Location = New System.Drawing.Point(124, 141)
        Me.GdsMeip2Lbl.Name = "GdsMeip2Lbl"
        Me.GdsMeip2Lbl.Size = New System.Drawing.Size(54, 15)
        Me.GdsMeip2Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsSpMc3Lbl
        '
        Me.GdsSpMc3Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsSpMc3Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsSpMc3Lbl.Location = New System.Drawing.Point(180, 192)
        Me.GdsSpMc3Lbl.Name = "GdsSpMc3Lbl"
        Me.GdsSpMc3Lbl.Size = New System.Drawing.Size(53, 15)
        Me.GdsSpMc3Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsMech3Lbl
        '
        Me.GdsMech3Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsMech3Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsMech3Lbl.Location = New System.Drawing.Point(180, 175)
        Me.GdsMech3Lbl.Name = "GdsMech3Lbl"
        Me.GdsMech3Lbl.Size = New System.Drawing.Size(53, 15)
        Me.GdsMech3Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsDanga3Lbl
        '
        Me.GdsDanga3Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsDanga3Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GdsDanga3Lbl.Location = New System.Drawing.Point(180, 158)
        Me.GdsDanga3Lbl.Name = "GdsDanga3Lbl"
        Me.GdsDanga3Lbl.Size = New System.Drawing.Size(53, 15)
        Me.GdsDanga3Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsMeip3Lbl
        '
        Me.GdsMeip3Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsMeip3Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GdsMeip3Lbl.Location = New System.Drawing.Point(180, 141)
        Me.GdsMeip3Lbl.Name = "GdsMeip3Lbl"
        Me.GdsMeip3Lbl.Size = New System.Drawing.Size(53, 15)
        Me.GdsMeip3Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsYsIrtLbl
        '
        Me.GdsYsIrtLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GdsYsIrtLbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.GdsYsIrtLbl.Location = New System.Drawing.Point(198, 90)
        Me.GdsYsIrtLbl.Name = "GdsYsIrtLbl"
        Me.GdsYsIrtLbl.Size = New System.Drawing.Size(35, 15)
        Me.GdsYsIrtLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label30.Location = New System.Drawing.Point(180, 90)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(16, 15)
        Me.Label30.Text = "%"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label16.Location = New System.Drawing.Point(165, 39)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 15)
        Me.Label16.Text = "구분"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GdsIlboCmd
        '
        Me.GdsIlboCmd.BackColor = System.Drawing.Color.Silver
        Me.GdsIlboCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsIlboCmd.Location = New System.Drawing.Point(162, 225)
        Me.GdsIlboCmd.Name = "GdsIlboCmd"
        Me.GdsIlboCmd.Size = New System.Drawing.Size(34, 17)
        Me.GdsIlboCmd.TabIndex = 62
        Me.GdsIlboCmd.Text = "일보"
        '
        'GdsMimcCmd
        '
        Me.GdsMimcCmd.BackColor = System.Drawing.Color.Silver
        Me.GdsMimcCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsMimcCmd.Location = New System.Drawing.Point(197, 225)
        Me.GdsMimcCmd.Name = "GdsMimcCmd"
        Me.GdsMimcCmd.Size = New System.Drawing.Size(34, 17)
        Me.GdsMimcCmd.TabIndex = 61
        Me.GdsMimcCmd.Text = "수불"
        '
        'GdsSeekCmd
        '
        Me.GdsSeekCmd.BackColor = System.Drawing.Color.Silver
        Me.GdsSeekCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GdsSeekCmd.Location = New System.Drawing.Point(127, 225)
        Me.GdsSeekCmd.Name = "GdsSeekCmd"
        Me.GdsSeekCmd.Size = New System.Drawing.Size(34, 17)
        Me.GdsSeekCmd.TabIndex = 63
        Me.GdsSeekCmd.Text = "전표"
        '
        'GdsCodeFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.GdsSeekCmd)
        Me.Controls.Add(Me.GdsIlboCmd)
        Me.Controls.Add(Me.GdsMimcCmd)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.GdsYsIrtLbl)
        Me.Controls.Add(Me.GdsSpMc3Lbl)
        Me.Controls.Add(Me.GdsMech3Lbl)
        Me.Controls.Add(Me.GdsDanga3Lbl)
        Me.Controls.Add(Me.GdsMeip3Lbl)
        Me.Controls.Add(Me.GdsSome2Lbl)
        Me.Controls.Add(Me.GdsSpMc2Lbl)
        Me.Controls.Add(Me.GdsMech2Lbl)
        Me.Controls.Add(Me.GdsDanga2Lbl)
        Me.Controls.Add(Me.GdsMeip2Lbl)
        Me.Controls.Add(Me.GdsBBoxBoxSuLbl)
        Me.Controls.Add(Me.GdsMBoxBoxSuLbl)
        Me.Controls.Add(Me.GdsBoxSuLbl)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.GdsTaxLbl)
        Me.Controls.Add(Me.GdsDegreeLbl)
        Me.Controls.Add(Me.GdsSeltLbl)
        Me.Controls.Add(Me.GdsMipNameLbl)
        Me.Controls.Add(Me.GdsMipNoLbl)
        Me.Controls.Add(Me.GdsBigoLbl)
        Me.Controls.Add(Me.GdsSome1Lbl)
        Me.Controls.Add(Me.GdsSpMc1Lbl)
        Me.Controls.Add(Me.GdsMech1Lbl)
        Me.Controls.Add(Me.GdsDanga1Lbl)
        Me.Controls.Add(Me.GdsMeip1Lbl)
        Me.Controls.Add(Me.GdsBBoxBarcodeLbl)
        Me.Controls.Add(Me.GdsMBoxBarcodeLbl)
        Me.Controls.Add(Me.GdsBoxBarcodeLbl)
        Me.Controls.Add(Me.GdsBarcodeLbl)
        Me.Controls.Add(Me.GdsDanwiLbl)
        Me.Controls.Add(Me.GdsKygLbl)
        Me.Controls.Add(Me.GdsNameLbl)
        Me.Controls.Add(Me.GdsNoLbl)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.Name = "GdsCodeFrm"
        Me.Text = "상품 코드 등록"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GdsBigoLbl As System.Windows.Forms.Label
    Friend WithEvents GdsSome1Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsSpMc1Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsMech1Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsDanga1Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsMeip1Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsBBoxBarcodeLbl As System.Windows.Forms.Label
    Friend WithEvents GdsMBoxBarcodeLbl As System.Windows.Forms.Label
    Friend WithEvents GdsBoxBarcodeLbl As System.Windows.Forms.Label
    Friend WithEvents GdsBarcodeLbl As System.Windows.Forms.Label
    Friend WithEvents GdsDanwiLbl As System.Windows.Forms.Label
    Friend WithEvents GdsKygLbl As System.Windows.Forms.Label
    Friend WithEvents GdsNameLbl As System.Windows.Forms.Label
    Friend WithEvents GdsNoLbl As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents GdsMipNameLbl As System.Windows.Forms.Label
    Friend WithEvents GdsMipNoLbl As System.Windows.Forms.Label
    Friend WithEvents GdsSeltLbl As System.Windows.Forms.Label
    Friend WithEvents GdsDegreeLbl As System.Windows.Forms.Label
    Friend WithEvents GdsTaxLbl As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GdsBoxSuLbl As System.Windows.Forms.Label
    Friend WithEvents GdsMBoxBoxSuLbl As System.Windows.Forms.Label
    Friend WithEvents GdsBBoxBoxSuLbl As System.Windows.Forms.Label
    Friend WithEvents GdsSome2Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsSpMc2Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsMech2Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsDanga2Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsMeip2Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsSpMc3Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsMech3Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsDanga3Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsMeip3Lbl As System.Windows.Forms.Label
    Friend WithEvents GdsYsIrtLbl As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GdsIlboCmd As System.Windows.Forms.Button
    Friend WithEvents GdsMimcCmd As System.Windows.Forms.Button
    Friend WithEvents GdsSeekCmd As System.Windows.Forms.Button
End Class
