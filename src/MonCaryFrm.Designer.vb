<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MonCaryFrm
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
        Me.FrMonCmd = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToYearTxt = New System.Windows.Forms.TextBox()
        Me.ToMonTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FrYearTxt = New System.Windows.Forms.TextBox()
        Me.FrYearCmd = New System.Windows.Forms.Button()
        Me.FrMonTxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GdsExitCmd = New System.Windows.Forms.Button()
        Me.GdsWorkCmd = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GmsSelChk = New System.Windows.Forms.CheckBox()
        Me.PmsSelChk = New System.Windows.Forms.CheckBox()
        Me.CmsSelChk = New System.Windows.Forms.CheckBox()
        Me.TmsSelChk = New System.Windows.Forms.CheckBox()
        Me.EmsSelChk = New System.Windows.Forms.CheckBox()
        Me.BmsSelChk = New System.Windows.Forms.CheckBox()
        Me.EmsBigoLbl = New System.Windows.Forms.Label()
        Me.BmsBigoLbl = New System.Windows.Forms.Label()
        Me.CmsBigoLbl = New System.Windows.Forms.Label()
        Me.TmsBigoLbl = New System.Windows.Forms.Label()
        Me.PmsBigoLbl = New System.Windows.Forms.Label()
        Me.GmsBigoLbl = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'FrMonCmd
        '
        Me.FrMonCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FrMonCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FrMonCmd.Location = New System.Drawing.Point(136, 5)
        Me.FrMonCmd.Name = "FrMonCmd"
        Me.FrMonCmd.Size = New System.Drawing.Size(17, 23)
        Me.FrMonCmd.TabIndex = 65
        Me.FrMonCmd.Text = "k"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(118, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 14)
        Me.Label3.Text = "년"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ToYearTxt
        '
        Me.ToYearTxt.Enabled = False
        Me.ToYearTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ToYearTxt.Location = New System.Drawing.Point(75, 29)
        Me.ToYearTxt.Name = "ToYearTxt"
        Me.ToYearTxt.Size = New System.Drawing.Size(41, 23)
        Me.ToYearTxt.TabIndex = 64
        '
        'ToMonTxt
        '
        Me.ToMonTxt.Enabled = False
        Me.ToMonTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToMonTxt.Location = New System.Drawing.Point(155, 29)
        Me.ToMonTxt.Name = "ToMonTxt"
        Me.ToMonTxt.Size = New System.Drawing.Size(25, 21)
        Me.ToMonTxt.TabIndex = 62
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(182, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 14)
        Me.Label4.Text = "월 로"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(118, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 14)
        Me.Label1.Text = "년"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FrYearTxt
        '
        Me.FrYearTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.FrYearTxt.Location = New System.Drawing.Point(75, 5)
        Me.FrYearTxt.Name = "FrYearTxt"
        Me.FrYearTxt.Size = New System.Drawing.Size(41, 23)
        Me.FrYearTxt.TabIndex = 61
        '
        'FrYearCmd
        '
        Me.FrYearCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FrYearCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FrYearCmd.Location = New System.Drawing.Point(5, 5)
        Me.FrYearCmd.Name = "FrYearCmd"
        Me.FrYearCmd.Size = New System.Drawing.Size(68, 23)
        Me.FrYearCmd.TabIndex = 60
        Me.FrYearCmd.Text = "작업일자"
        '
        'FrMonTxt
        '
        Me.FrMonTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.FrMonTxt.Location = New System.Drawing.Point(155, 5)
        Me.FrMonTxt.Name = "FrMonTxt"
        Me.FrMonTxt.Size = New System.Drawing.Size(25, 23)
        Me.FrMonTxt.TabIndex = 59
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(182, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 14)
        Me.Label2.Text = "월 에서"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GdsExitCmd
        '
        Me.GdsExitCmd.BackColor = System.Drawing.Color.Silver
        Me.GdsExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GdsExitCmd.Location = New System.Drawing.Point(160, 243)
        Me.GdsExitCmd.Name = "GdsExitCmd"
        Me.GdsExitCmd.Size = New System.Drawing.Size(72, 23)
        Me.GdsExitCmd.TabIndex = 0
        Me.GdsExitCmd.Text = "닫기"
        '
        'GdsWorkCmd
        '
        Me.GdsWorkCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GdsWorkCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GdsWorkCmd.Location = New System.Drawing.Point(160, 206)
        Me.GdsWorkCmd.Name = "GdsWorkCmd"
        Me.GdsWorkCmd.Size = New System.Drawing.Size(72, 34)
        Me.GdsWorkCmd.TabIndex = 58
        Me.GdsWorkCmd.Text = "이월작업"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(5, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 14)
        Me.Label5.Text = "--->"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(5, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 20)
        Me.Label6.Text = "상품재고"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(5, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 20)
        Me.Label7.Text = "사원미수"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(5, 107)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 20)
        Me.Label8.Text = "거래미수"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(5, 179)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 20)
        Me.Label9.Text = "기타재고"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(5, 155)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 20)
        Me.Label10.Text = "창고재고"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(5, 131)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 20)
        Me.Label11.Text = "차량재고"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GmsSelChk
        '
        Me.GmsSelChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GmsSelChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GmsSelChk.Location = New System.Drawing.Point(75, 59)
        Me.GmsSelChk.Name = "GmsSelChk"
        Me.GmsSelChk.Size = New System.Drawing.Size(56, 20)
        Me.GmsSelChk.TabIndex = 84
        Me.GmsSelChk.Text = "선택"
        '
        'PmsSelChk
        '
        Me.PmsSelChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PmsSelChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PmsSelChk.Location = New System.Drawing.Point(75, 83)
        Me.PmsSelChk.Name = "PmsSelChk"
        Me.PmsSelChk.Size = New System.Drawing.Size(56, 20)
        Me.PmsSelChk.TabIndex = 85
        Me.PmsSelChk.Text = "선택"
        '
        'CmsSelChk
        '
        Me.CmsSelChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CmsSelChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.CmsSelChk.Location = New System.Drawing.Point(75, 131)
        Me.CmsSelChk.Name = "CmsSelChk"
        Me.CmsSelChk.Size = New System.Drawing.Size(56, 20)
        Me.CmsSelChk.TabIndex = 87
        Me.CmsSelChk.Text = "선택"
        '
        'TmsSelChk
        '
        Me.TmsSelChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TmsSelChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TmsSelChk.Location = New System.Drawing.Point(75, 107)
        Me.TmsSelChk.Name = "TmsSelChk"
        Me.TmsSelChk.Size = New System.Drawing.Size(56, 20)
        Me.TmsSelChk.TabIndex = 86
        Me.TmsSelChk.Text = "선택"
        '
        'EmsSelChk
        '
        Me.EmsSelChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.EmsSelChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.EmsSelChk.Location = New System.Drawing.Point(75, 179)
        Me.EmsSelChk.Name = "EmsSelChk"
        Me.EmsSelChk.Size = New System.Drawing.Size(56, 20)
        Me.EmsSelChk.TabIndex = 89
        Me.EmsSelChk.Text = "선택"
        '
        'BmsSelChk
        '
        Me.BmsSelChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BmsSelChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.BmsSelChk.Location = New System.Drawing.Point(75, 155)
        Me.BmsSelChk.Name = "BmsSelChk"
        Me.BmsSelChk.Size = New System.Drawing.Size(56, 20)
        Me.BmsSelChk.TabIndex = 88
        Me.BmsSelChk.Text = "선택"
        '
        'EmsBigoLbl
        '
        Me.EmsBigoLbl.BackColor = System.Drawing.Color.White
        Me.EmsBigoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.EmsBigoLbl.Location = New System.Drawing.Point(134, 179)
        Me.EmsBigoLbl.Name = "EmsBigoLbl"
        Me.EmsBigoLbl.Size = New System.Drawing.Size(97, 20)
        '
        'BmsBigoLbl
        '
        Me.BmsBigoLbl.BackColor = System.Drawing.Color.White
        Me.BmsBigoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.BmsBigoLbl.Location = New System.Drawing.Point(134, 155)
        Me.BmsBigoLbl.Name = "BmsBigoLbl"
        Me.BmsBigoLbl.Size = New System.Drawing.Size(97, 20)
        '
        'CmsBigoLbl
        '
        Me.CmsBigoLbl.BackColor = System.Drawing.Color.White
        Me.CmsBigoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.CmsBigoLbl.Location = New System.Drawing.Point(134, 131)
        Me.CmsBigoLbl.Name = "CmsBigoLbl"
        Me.CmsBigoLbl.Size = New System.Drawing.Size(97, 20)
        '
        'TmsBigoLbl
        '
        Me.TmsBigoLbl.BackColor = System.Drawing.Color.White
        Me.TmsBigoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TmsBigoLbl.Location = New System.Drawing.Point(134, 107)
        Me.TmsBigoLbl.Name = "TmsBigoLbl"
        Me.TmsBigoLbl.Size = New System.Drawing.Size(97, 20)
        '
        'PmsBigoLbl
        '
        Me.PmsBigoLbl.BackColor = System.Drawing.Color.White
        Me.PmsBigoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PmsBigoLbl.Location = New System.Drawing.Point(134, 83)
        Me.PmsBigoLbl.Name = "PmsBigoLbl"
        Me.PmsBigoLbl.Size = New System.Drawing.Size(97, 20)
        '
        'GmsBigoLbl
        '
        Me.GmsBigoLbl.BackColor = System.Drawing.Color.White
        Me.GmsBigoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.GmsBigoLbl.Location = New System.Drawing.Point(134, 59)
        Me.GmsBigoLbl.Name = "GmsBigoLbl"
        Me.GmsBigoLbl.Size = New System.Drawing.Size(97, 20)
        '
        'MonCaryFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.EmsBigoLbl)
        Me.Controls.Add(Me.BmsBigoLbl)
        Me.Controls.Add(Me.CmsBigoLbl)
        Me.Controls.Add(Me.TmsBigoLbl)
        Me.Controls.Add(Me.PmsBigoLbl)
        Me.Controls.Add(Me.GmsBigoLbl)
        Me.Controls.Add(Me.EmsSelChk)
        Me.Controls.Add(Me.BmsSelChk)
        Me.Controls.Add(Me.CmsSelChk)
        Me.Controls.Add(Me.TmsSelChk)
        Me.Controls.Add(Me.PmsSelChk)
        Me.Controls.Add(Me.GmsSelChk)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.FrMonCmd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ToYearTxt)
        Me.Controls.Add(Me.ToMonTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FrYearTxt)
        Me.Controls.Add(Me.FrYearCmd)
        Me.Controls.Add(Me.FrMonTxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GdsExitCmd)
        Me.Controls.Add(Me.GdsWorkCmd)
        Me.Name = "MonCaryFrm"
        Me.Text = "재고 이월 작업"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FrMonCmd As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToYearTxt As System.Windows.Forms.TextBox
    Friend WithEvents ToMonTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FrYearTxt As System.Windows.Forms.TextBox
    Friend WithEvents FrYearCmd As System.Windows.Forms.Button
    Friend WithEvents FrMonTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GdsExitCmd As System.Windows.Forms.Button
    Friend WithEvents GdsWorkCmd As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GmsSelChk As System.Windows.Forms.CheckBox
    Friend WithEvents PmsSelChk As System.Windows.Forms.CheckBox
    Friend WithEvents CmsSelChk As System.Windows.Forms.CheckBox
    Friend WithEvents TmsSelChk As System.Windows.Forms.CheckBox
    Friend WithEvents EmsSelChk As System.Windows.Forms.CheckBox
    Friend WithEvents BmsSelChk As System.Windows.Forms.CheckBox
    Friend WithEvents EmsBigoLbl As System.Windows.Forms.Label
    Friend WithEvents BmsBigoLbl As System.Windows.Forms.Label
    Friend WithEvents CmsBigoLbl As System.Windows.Forms.Label
    Friend WithEvents TmsBigoLbl As System.Windows.Forms.Label
    Friend WithEvents PmsBigoLbl As System.Windows.Forms.Label
    Friend WithEvents GmsBigoLbl As System.Windows.Forms.Label
End Class
