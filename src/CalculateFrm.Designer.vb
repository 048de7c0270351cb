<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalculateFrm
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CalExitCmd = New System.Windows.Forms.Button
        Me.CalEnterCmd = New System.Windows.Forms.Button
        Me.CalResultTxt = New System.Windows.Forms.TextBox
        Me.CalStringTxt = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.KeyRightCmd = New System.Windows.Forms.Button
        Me.KeyLeftCmd = New System.Windows.Forms.Button
        Me.CalResult2Txt = New System.Windows.Forms.TextBox
        Me.CalTextTxt = New System.Windows.Forms.TextBox
        Me.KeyEqualCmd = New System.Windows.Forms.Button
        Me.KeyPointCmd = New System.Windows.Forms.Button
        Me.KeyChgCmd = New System.Windows.Forms.Button
        Me.KeyPlusCmd = New System.Windows.Forms.Button
        Me.Key000Cmd = New System.Windows.Forms.Button
        Me.Key00Cmd = New System.Windows.Forms.Button
        Me.Key0Cmd = New System.Windows.Forms.Button
        Me.KeyBsCmd = New System.Windows.Forms.Button
        Me.KeyClsCmd = New System.Windows.Forms.Button
        Me.KeyPercentCmd = New System.Windows.Forms.Button
        Me.KeyDivCmd = New System.Windows.Forms.Button
        Me.KeyMinusCmd = New System.Windows.Forms.Button
        Me.KeyMulCmd = New System.Windows.Forms.Button
        Me.Key9Cmd = New System.Windows.Forms.Button
        Me.Key8Cmd = New System.Windows.Forms.Button
        Me.Key7Cmd = New System.Windows.Forms.Button
        Me.Key3Cmd = New System.Windows.Forms.Button
        Me.Key2Cmd = New System.Windows.Forms.Button
        Me.Key1Cmd = New System.Windows.Forms.Button
        Me.Key6Cmd = New System.Windows.Forms.Button
        Me.Key5Cmd = New System.Windows.Forms.Button
        Me.Key4Cmd = New System.Windows.Forms.Button
        Me.CalAutoChk = New System.Windows.Forms.CheckBox
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.CalExitCmd)
        Me.Panel1.Controls.Add(Me.CalEnterCmd)
        Me.Panel1.Controls.Add(Me.CalResultTxt)
        Me.Panel1.Controls.Add(Me.CalStringTxt)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(228, 50)
        '
        'CalExitCmd
        '
        Me.CalExitCmd.BackColor = System.Drawing.Color.Silver
        Me.CalExitCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.CalExitCmd.Location = New System.Drawing.Point(193, 26)
        Me.CalExitCmd.Name = "CalExitCmd"
        Me.CalExitCmd.Size = New System.Drawing.Size(32, 21)
        Me.CalExitCmd.TabIndex = 6
        Me.CalExitCmd.Text = "취소"
        '
        'CalEnterCmd
        '
        Me.CalEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CalEnterCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.CalEnterCmd.Location = New System.Drawing.Point(159, 26)
        Me.CalEnterCmd.Name = "CalEnterCmd"
        Me.CalEnterCmd.Size = New System.Drawing.Size(32, 21)
        Me.CalEnterCmd.TabIndex = 5
        Me.CalEnterCmd.Text = "확인"
        '
        'CalResultTxt
        '
        Me.CalResultTxt.Enabled = False
        Me.CalResultTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CalResultTxt.Location = New System.Drawing.Point(48, 26)
        Me.CalResultTxt.Name = "CalResultTxt"
        Me.CalResultTxt.Size = New System.Drawing.Size(108, 21)
        Me.CalResultTxt.TabIndex = 4
        '
        'CalStringTxt
        '
        Me.CalStringTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.CalStringTxt.Location = New System.Drawing.Point(48, 3)
        Me.CalStringTxt.Name = "CalStringTxt"
        Me.CalStringTxt.Size = New System.Drawing.Size(177, 21)
        Me.CalStringTxt.TabIndex = 0
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Button2.Location = New System.Drawing.Point(3, 26)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(43, 21)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "결  과"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Button1.Location = New System.Drawing.Point(3, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(43, 21)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "계산식"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.Controls.Add(Me.KeyRightCmd)
        Me.Panel2.Controls.Add(Me.KeyLeftCmd)
        Me.Panel2.Controls.Add(Me.CalResult2Txt)
        Me.Panel2.Controls.Add(Me.CalTextTxt)
        Me.Panel2.Controls.Add(Me.KeyEqualCmd)
        Me.Panel2.Controls.Add(Me.KeyPointCmd)
        Me.Panel2.Controls.Add(Me.KeyChgCmd)
        Me.Panel2.Controls.Add(Me.KeyPlusCmd)
        Me.Panel2.Controls.Add(Me.Key000Cmd)
        Me.Panel2.Controls.Add(Me.Key00Cmd)
        Me.Panel2.Controls.Add(Me.Key0Cmd)
        Me.Panel2.Controls.Add(Me.KeyBsCmd)
        Me.Panel2.Controls.Add(Me.KeyClsCmd)
        Me.Panel2.Controls.Add(Me.KeyPercentCmd)
        Me.Panel2.Controls.Add(Me.KeyDivCmd)
        Me.Panel2.Controls.Add(Me.KeyMinusCmd)
        Me.Panel2.Controls.Add(Me.KeyMulCmd)
        Me.Panel2.Controls.Add(Me.Key9Cmd)
        Me.Panel2.Controls.Add(Me.Key8Cmd)
        Me.Panel2.Controls.Add(Me.Key7Cmd)
        Me.Panel2.Controls.Add(Me.Key3Cmd)
        Me.Panel2.Controls.Add(Me.Key2Cmd)
        Me.Panel2.Controls.Add(Me.Key1Cmd)
        Me.Panel2.Controls.Add(Me.Key6Cmd)
        Me.Panel2.Controls.Add(Me.Key5Cmd)
        Me.Panel2.Controls.Add(Me.Key4Cmd)
        Me.Panel2.Location = New System.Drawing.Point(5, 58)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(228, 182)
        '
        'KeyRightCmd
        '
        Me.KeyRightCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.KeyRightCmd.Location = New System.Drawing.Point(169, 148)
        Me.KeyRightCmd.Name = "KeyRightCmd"
        Me.KeyRightCmd.Size = New System.Drawing.Size(17, 28)
        Me.KeyRightCmd.TabIndex = 77
        Me.KeyRightCmd.Text = ")"
        '
        'KeyLeftCmd
        '
        Me.KeyLeftCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.KeyLeftCmd.Location = New System.Drawing.Point(151, 148)
        Me.KeyLeftCmd.Name = "KeyLeftCmd"
        Me.KeyLeftCmd.Size = New System.Drawing.Size(17, 28)
        Me.KeyLeftCmd.TabIndex = 76
        Me.KeyLeftCmd.Text = "("
        '
        'CalResult2Txt
        '
        Me.CalResult2Txt.Enabled = False
        Me.CalResult2Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CalResult2Txt.Location = New System.Drawing.Point(3, 155)
        Me.CalResult2Txt.Name = "CalResult2Txt"
        Me.CalResult2Txt.Size = New System.Drawing.Size(121, 21)
        Me.CalResult2Txt.TabIndex = 75
        '
        'CalTextTxt
        '
        Me.CalTextTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.CalTextTxt.Location = New System.Drawing.Point(3, 3)
        Me.CalTextTxt.Multiline = True
        Me.CalTextTxt.Name = "CalTextTxt"
        Me.CalTextTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CalTextTxt.Size = New System.Drawing.Size(121, 150)
        Me.CalTextTxt.TabIndex = 74
        Me.CalTextTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'KeyEqualCmd
        '
        Me.KeyEqualCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KeyEqualCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyEqualCmd.Location = New System.Drawing.Point(187, 148)
        Me.KeyEqualCmd.Name = "KeyEqualCmd"
        Me.KeyEqualCmd.Size = New System.Drawing.Size(38, 28)
        Me.KeyEqualCmd.TabIndex = 73
        Me.KeyEqualCmd.Text = "="
        '
        'KeyPointCmd
        '
        Me.KeyPointCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyPointCmd.Location = New System.Drawing.Point(126, 148)
        Me.KeyPointCmd.Name = "KeyPointCmd"
        Me.KeyPointCmd.Size = New System.Drawing.Size(24, 28)
        Me.KeyPointCmd.TabIndex = 72
        Me.KeyPointCmd.Text = "."
        '
        'KeyChgCmd
        '
        Me.KeyChgCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyChgCmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.KeyChgCmd.Location = New System.Drawing.Point(201, 3)
        Me.KeyChgCmd.Name = "KeyChgCmd"
        Me.KeyChgCmd.Size = New System.Drawing.Size(24, 28)
        Me.KeyChgCmd.TabIndex = 71
        Me.KeyChgCmd.Text = "±"
        '
        'KeyPlusCmd
        '
        Me.KeyPlusCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyPlusCmd.Location = New System.Drawing.Point(201, 119)
        Me.KeyPlusCmd.Name = "KeyPlusCmd"
        Me.KeyPlusCmd.Size = New System.Drawing.Size(24, 28)
        Me.KeyPlusCmd.TabIndex = 70
        Me.KeyPlusCmd.Text = "＋"
        '
        'Key000Cmd
        '
        Me.Key000Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Key000Cmd.Location = New System.Drawing.Point(176, 119)
        Me.Key000Cmd.Name = "Key000Cmd"
        Me.Key000Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key000Cmd.TabIndex = 69
        Me.Key000Cmd.Text = "000"
        '
        'Key00Cmd
        '
        Me.Key00Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Key00Cmd.Location = New System.Drawing.Point(151, 119)
        Me.Key00Cmd.Name = "Key00Cmd"
        Me.Key00Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key00Cmd.TabIndex = 68
        Me.Key00Cmd.Text = "00"
        '
        'Key0Cmd
        '
        Me.Key0Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key0Cmd.Location = New System.Drawing.Point(126, 119)
        Me.Key0Cmd.Name = "Key0Cmd"
        Me.Key0Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key0Cmd.TabIndex = 67
        Me.Key0Cmd.Text = "0"
        '
        'KeyBsCmd
        '
        Me.KeyBsCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyBsCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyBsCmd.Location = New System.Drawing.Point(126, 3)
        Me.KeyBsCmd.Name = "KeyBsCmd"
        Me.KeyBsCmd.Size = New System.Drawing.Size(24, 28)
        Me.KeyBsCmd.TabIndex = 66
        Me.KeyBsCmd.Text = "←"
        '
        'KeyClsCmd
        '
        Me.KeyClsCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyClsCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyClsCmd.Location = New System.Drawing.Point(151, 3)
        Me.KeyClsCmd.Name = "KeyClsCmd"
        Me.KeyClsCmd.Size = New System.Drawing.Size(24, 28)
        Me.KeyClsCmd.TabIndex = 65
        Me.KeyClsCmd.Text = "C"
        '
        'KeyPercentCmd
        '
        Me.KeyPercentCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyPercentCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyPercentCmd.Location = New System.Drawing.Point(176, 3)
        Me.KeyPercentCmd.Name = "KeyPercentCmd"
        Me.KeyPercentCmd.Size = New System.Drawing.Size(24, 28)
        Me.KeyPercentCmd.TabIndex = 63
        Me.KeyPercentCmd.Text = "%"
        '
        'KeyDivCmd
        '
        Me.KeyDivCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyDivCmd.Location = New System.Drawing.Point(201, 32)
        Me.KeyDivCmd.Name = "KeyDivCmd"
        Me.KeyDivCmd.Size = New System.Drawing.Size(24, 28)
        Me.KeyDivCmd.TabIndex = 62
        Me.KeyDivCmd.Text = "÷"
        '
        'KeyMinusCmd
        '
        Me.KeyMinusCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyMinusCmd.Location = New System.Drawing.Point(201, 90)
        Me.KeyMinusCmd.Name = "KeyMinusCmd"
        Me.KeyMinusCmd.Size = New System.Drawing.Size(24, 28)
        Me.KeyMinusCmd.TabIndex = 61
        Me.KeyMinusCmd.Text = "－"
        '
        'KeyMulCmd
        '
        Me.KeyMulCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyMulCmd.Location = New System.Drawing.Point(201, 61)
        Me.KeyMulCmd.Name = "KeyMulCmd"
        Me.KeyMulCmd.Size = New System.Drawing.Size(24, 28)
        Me.KeyMulCmd.TabIndex = 60
        Me.KeyMulCmd.Text = "×"
        '
        'Key9Cmd
        '
        Me.Key9Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key9Cmd.Location = New System.Drawing.Point(176, 32)
        Me.Key9Cmd.Name = "Key9Cmd"
        Me.Key9Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key9Cmd.TabIndex = 59
        Me.Key9Cmd.Text = "9"
        '
        'Key8Cmd
        '
        Me.Key8Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key8Cmd.Location = New System.Drawing.Point(151, 32)
        Me.Key8Cmd.Name = "Key8Cmd"
        Me.Key8Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key8Cmd.TabIndex = 58
        Me.Key8Cmd.Text = "8"
        '
        'Key7Cmd
        '
        Me.Key7Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key7Cmd.Location = New System.Drawing.Point(126, 32)
        Me.Key7Cmd.Name = "Key7Cmd"
        Me.Key7Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key7Cmd.TabIndex = 57
        Me.Key7Cmd.Text = "7"
        '
        'Key3Cmd
        '
        Me.Key3Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key3Cmd.Location = New System.Drawing.Point(176, 90)
        Me.Key3Cmd.Name = "Key3Cmd"
        Me.Key3Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key3Cmd.TabIndex = 56
        Me.Key3Cmd.Text = "3"
        '
        'Key2Cmd
        '
        Me.Key2Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key2Cmd.Location = New System.Drawing.Point(151, 90)
        Me.Key2Cmd.Name = "Key2Cmd"
        Me.Key2Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key2Cmd.TabIndex = 55
        Me.Key2Cmd.Text = "2"
        '
        'Key1Cmd
        '
        Me.Key1Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key1Cmd.Location = New System.Drawing.Point(126, 90)
        Me.Key1Cmd.Name = "Key1Cmd"
        Me.Key1Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key1Cmd.TabIndex = 54
        Me.Key1Cmd.Text = "1"
        '
        'Key6Cmd
        '
        Me.Key6Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key6Cmd.Location = New System.Drawing.Point(176, 61)
        Me.Key6Cmd.Name = "Key6Cmd"
        Me.Key6Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key6Cmd.TabIndex = 53
        Me.Key6Cmd.Text = "6"
        '
        'Key5Cmd
        '
        Me.Key5Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key5Cmd.Location = New System.Drawing.Point(151, 61)
        Me.Key5Cmd.Name = "Key5Cmd"
        Me.Key5Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key5Cmd.TabIndex = 52
        Me.Key5Cmd.Text = "5"
        '
        'Key4Cmd
        '
        Me.Key4Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key4Cmd.Location = New System.Drawing.Point(126, 61)
        Me.Key4Cmd.Name = "Key4Cmd"
        Me.Key4Cmd.Size = New System.Drawing.Size(24, 28)
        Me.Key4Cmd.TabIndex = 51
        Me.Key4Cmd.Text = "4"
        '
        'CalAutoChk
        '
        Me.CalAutoChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CalAutoChk.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.CalAutoChk.Location = New System.Drawing.Point(10, 53)
        Me.CalAutoChk.Name = "CalAutoChk"
        Me.CalAutoChk.Size = New System.Drawing.Size(48, 7)
        Me.CalAutoChk.TabIndex = 7
        Me.CalAutoChk.Text = "Auto"
        '
        'CalculateFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(238, 245)
        Me.Controls.Add(Me.CalAutoChk)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalculateFrm"
        Me.Text = "계산기"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CalExitCmd As System.Windows.Forms.Button
    Friend WithEvents CalEnterCmd As System.Windows.Forms.Button
    Friend WithEvents CalResultTxt As System.Windows.Forms.TextBox
    Friend WithEvents CalStringTxt As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents KeyBsCmd As System.Windows.Forms.Button
    Friend WithEvents KeyClsCmd As System.Windows.Forms.Button
    Friend WithEvents KeyPercentCmd As System.Windows.Forms.Button
    Friend WithEvents KeyDivCmd As System.Windows.Forms.Button
    Friend WithEvents KeyMinusCmd As System.Windows.Forms.Button
    Friend WithEvents KeyMulCmd As System.Windows.Forms.Button
    Friend WithEvents Key9Cmd As System.Windows.Forms.Button
    Friend WithEvents Key8Cmd As System.Windows.Forms.Button
    Friend WithEvents Key7Cmd As System.Windows.Forms.Button
    Friend WithEvents Key3Cmd As System.Windows.Forms.Button
    Friend WithEvents Key2Cmd As System.Windows.Forms.Button
    Friend WithEvents Key1Cmd As System.Windows.Forms.Button
    Friend WithEvents Key6Cmd As System.Windows.Forms.Button
    Friend WithEvents Key5Cmd As System.Windows.Forms.Button
    Friend WithEvents Key4Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyEqualCmd As System.Windows.Forms.Button
    Friend WithEvents KeyPointCmd As System.Windows.Forms.Button
    Friend WithEvents KeyChgCmd As System.Windows.Forms.Button
    Friend WithEvents KeyPlusCmd As System.Windows.Forms.Button
    Friend WithEvents Key000Cmd As System.Windows.Forms.Button
    Friend WithEvents Key00Cmd As System.Windows.Forms.Button
    Friend WithEvents Key0Cmd As System.Windows.Forms.Button
    Friend WithEvents CalResult2Txt As System.Windows.Forms.TextBox
    Friend WithEvents CalTextTxt As System.Windows.Forms.TextBox
    Friend WithEvents KeyRightCmd As System.Windows.Forms.Button
    Friend WithEvents KeyLeftCmd As System.Windows.Forms.Button
    Friend WithEvents CalAutoChk As System.Windows.Forms.CheckBox
End Class
