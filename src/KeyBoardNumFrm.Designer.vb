<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeyBoardNumFrm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '필수입니다.
    Private components As System.ComponentModel.IContainer

    'Windows Form 디자이너에 필요합니다.
    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.KeyLenTxt = New System.Windows.Forms.TextBox
        Me.KeyCalCmd = New System.Windows.Forms.Button
        Me.KeyRetCmd = New System.Windows.Forms.Button
        Me.KeyClsCmd = New System.Windows.Forms.Button
        Me.KeyBsCmd = New System.Windows.Forms.Button
        Me.KeyEscCmd = New System.Windows.Forms.Button
        Me.KeyPlusCmd = New System.Windows.Forms.Button
        Me.KeyEnterCmd = New System.Windows.Forms.Button
        Me.KeyPointCmd = New System.Windows.Forms.Button
        Me.KeyMinusCmd = New System.Windows.Forms.Button
        Me.Key9Cmd = New System.Windows.Forms.Button
        Me.Key8Cmd = New System.Windows.Forms.Button
        Me.Key7Cmd = New System.Windows.Forms.Button
        Me.Key000Cmd = New System.Windows.Forms.Button
        Me.Key00Cmd = New System.Windows.Forms.Button
        Me.Key0Cmd = New System.Windows.Forms.Button
        Me.Key3Cmd = New System.Windows.Forms.Button
        Me.Key2Cmd = New System.Windows.Forms.Button
        Me.Key1Cmd = New System.Windows.Forms.Button
        Me.Key6Cmd = New System.Windows.Forms.Button
        Me.Key5Cmd = New System.Windows.Forms.Button
        Me.Key4Cmd = New System.Windows.Forms.Button
        Me.KeyEditTxt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'KeyLenTxt
        '
        Me.KeyLenTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.KeyLenTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.KeyLenTxt.Location = New System.Drawing.Point(162, 7)
        Me.KeyLenTxt.Name = "KeyLenTxt"
        Me.KeyLenTxt.Size = New System.Drawing.Size(20, 19)
        Me.KeyLenTxt.TabIndex = 126
        '
        'KeyCalCmd
        '
        Me.KeyCalCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyCalCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.KeyCalCmd.Location = New System.Drawing.Point(44, 31)
        Me.KeyCalCmd.Name = "KeyCalCmd"
        Me.KeyCalCmd.Size = New System.Drawing.Size(27, 22)
        Me.KeyCalCmd.TabIndex = 125
        Me.KeyCalCmd.Text = "Cal"
        '
        'KeyRetCmd
        '
        Me.KeyRetCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyRetCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.KeyRetCmd.Location = New System.Drawing.Point(140, 31)
        Me.KeyRetCmd.Name = "KeyRetCmd"
        Me.KeyRetCmd.Size = New System.Drawing.Size(44, 22)
        Me.KeyRetCmd.TabIndex = 124
        Me.KeyRetCmd.Text = "확인"
        '
        'KeyClsCmd
        '
        Me.KeyClsCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyClsCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.KeyClsCmd.Location = New System.Drawing.Point(72, 31)
        Me.KeyClsCmd.Name = "KeyClsCmd"
        Me.KeyClsCmd.Size = New System.Drawing.Size(37, 22)
        Me.KeyClsCmd.TabIndex = 123
        Me.KeyClsCmd.Text = "삭제"
        '
        'KeyBsCmd
        '
        Me.KeyBsCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyBsCmd.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.KeyBsCmd.Location = New System.Drawing.Point(110, 31)
        Me.KeyBsCmd.Name = "KeyBsCmd"
        Me.KeyBsCmd.Size = New System.Drawing.Size(29, 22)
        Me.KeyBsCmd.TabIndex = 121
        Me.KeyBsCmd.Text = "←"
        '
        'KeyEscCmd
        '
        Me.KeyEscCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyEscCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.KeyEscCmd.Location = New System.Drawing.Point(5, 31)
        Me.KeyEscCmd.Name = "KeyEscCmd"
        Me.KeyEscCmd.Size = New System.Drawing.Size(38, 22)
        Me.KeyEscCmd.TabIndex = 120
        Me.KeyEscCmd.Text = "취소"
        '
        'KeyPlusCmd
        '
        Me.KeyPlusCmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.KeyPlusCmd.Location = New System.Drawing.Point(140, 54)
        Me.KeyPlusCmd.Name = "KeyPlusCmd"
        Me.KeyPlusCmd.Size = New System.Drawing.Size(44, 38)
        Me.KeyPlusCmd.TabIndex = 119
        Me.KeyPlusCmd.Text = "+"
        '
        'KeyEnterCmd
        '
        Me.KeyEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KeyEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.KeyEnterCmd.Location = New System.Drawing.Point(140, 171)
        Me.KeyEnterCmd.Name = "KeyEnterCmd"
        Me.KeyEnterCmd.Size = New System.Drawing.Size(44, 38)
        Me.KeyEnterCmd.TabIndex = 118
        Me.KeyEnterCmd.Text = "확인"
        '
        'KeyPointCmd
        '
        Me.KeyPointCmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.KeyPointCmd.Location = New System.Drawing.Point(140, 132)
        Me.KeyPointCmd.Name = "KeyPointCmd"
        Me.KeyPointCmd.Size = New System.Drawing.Size(44, 38)
        Me.KeyPointCmd.TabIndex = 117
        Me.KeyPointCmd.Text = "."
        '
        'KeyMinusCmd
        '
        Me.KeyMinusCmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.KeyMinusCmd.Location = New System.Drawing.Point(140, 93)
        Me.KeyMinusCmd.Name = "KeyMinusCmd"
        Me.KeyMinusCmd.Size = New System.Drawing.Size(44, 38)
        Me.KeyMinusCmd.TabIndex = 116
        Me.KeyMinusCmd.Text = "-"
        '
        'Key9Cmd
        '
        Me.Key9Cmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Key9Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key9Cmd.Location = New System.Drawing.Point(95, 54)
        Me.Key9Cmd.Name = "Key9Cmd"
        Me.Key9Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key9Cmd.TabIndex = 115
        Me.Key9Cmd.Text = "9"
        '
        'Key8Cmd
        '
        Me.Key8Cmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Key8Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key8Cmd.Location = New System.Drawing.Point(50, 54)
        Me.Key8Cmd.Name = "Key8Cmd"
        Me.Key8Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key8Cmd.TabIndex = 114
        Me.Key8Cmd.Text = "8"
        '
        'Key7Cmd
        '
        Me.Key7Cmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Key7Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key7Cmd.Location = New System.Drawing.Point(5, 54)
        Me.Key7Cmd.Name = "Key7Cmd"
        Me.Key7Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key7Cmd.TabIndex = 113
        Me.Key7Cmd.Text = "7"
        '
        'Key000Cmd
        '
        Me.Key000Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Key000Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key000Cmd.Location = New System.Drawing.Point(95, 171)
        Me.Key000Cmd.Name = "Key000Cmd"
        Me.Key000Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key000Cmd.TabIndex = 112
        Me.Key000Cmd.Text = "000"
        '
        'Key00Cmd
        '
        Me.Key00Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key00Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key00Cmd.Location = New System.Drawing.Point(50, 171)
        Me.Key00Cmd.Name = "Key00Cmd"
        Me.Key00Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key00Cmd.TabIndex = 111
        Me.Key00Cmd.Text = "00"
        '
        'Key0Cmd
        '
        Me.Key0Cmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Key0Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key0Cmd.Location = New System.Drawing.Point(5, 171)
        Me.Key0Cmd.Name = "Key0Cmd"
        Me.Key0Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key0Cmd.TabIndex = 110
        Me.Key0Cmd.Text = "0"
        '
        'Key3Cmd
        '
        Me.Key3Cmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Key3Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key3Cmd.Location = New System.Drawing.Point(95, 132)
        Me.Key3Cmd.Name = "Key3Cmd"
        Me.Key3Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key3Cmd.TabIndex = 109
        Me.Key3Cmd.Text = "3"
        '
        'Key2Cmd
        '
        Me.Key2Cmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Key2Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key2Cmd.Location = New System.Drawing.Point(50, 132)
        Me.Key2Cmd.Name = "Key2Cmd"
        Me.Key2Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key2Cmd.TabIndex = 108
        Me.Key2Cmd.Text = "2"
        '
        'Key1Cmd
        '
        Me.Key1Cmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Key1Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key1Cmd.Location = New System.Drawing.Point(5, 132)
        Me.Key1Cmd.Name = "Key1Cmd"
        Me.Key1Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key1Cmd.TabIndex = 107
        Me.Key1Cmd.Text = "1"
        '
        'Key6Cmd
        '
        Me.Key6Cmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Key6Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key6Cmd.Location = New System.Drawing.Point(95, 93)
        Me.Key6Cmd.Name = "Key6Cmd"
        Me.Key6Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key6Cmd.TabIndex = 106
        Me.Key6Cmd.Text = "6"
        '
        'Key5Cmd
        '
        Me.Key5Cmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Key5Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key5Cmd.Location = New System.Drawing.Point(50, 93)
        Me.Key5Cmd.Name = "Key5Cmd"
        Me.Key5Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key5Cmd.TabIndex = 105
        Me.Key5Cmd.Text = "5"
        '
        'Key4Cmd
        '
        Me.Key4Cmd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Key4Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key4Cmd.Location = New System.Drawing.Point(5, 93)
        Me.Key4Cmd.Name = "Key4Cmd"
        Me.Key4Cmd.Size = New System.Drawing.Size(44, 38)
        Me.Key4Cmd.TabIndex = 104
        Me.Key4Cmd.Text = "4"
        '
        'KeyEditTxt
        '
        Me.KeyEditTxt.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.KeyEditTxt.Location = New System.Drawing.Point(5, 5)
        Me.KeyEditTxt.Name = "KeyEditTxt"
        Me.KeyEditTxt.Size = New System.Drawing.Size(179, 24)
        Me.KeyEditTxt.TabIndex = 103
        '
        'KeyBoardNumFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(189, 214)
        Me.Controls.Add(Me.KeyLenTxt)
        Me.Controls.Add(Me.KeyCalCmd)
        Me.Controls.Add(Me.KeyRetCmd)
        Me.Controls.Add(Me.KeyClsCmd)
        Me.Controls.Add(Me.KeyBsCmd)
        Me.Controls.Add(Me.KeyEscCmd)
        Me.Controls.Add(Me.KeyPlusCmd)
        Me.Controls.Add(Me.KeyEnterCmd)
        Me.Controls.Add(Me.KeyPointCmd)
        Me.Controls.Add(Me.KeyMinusCmd)
        Me.Controls.Add(Me.Key9Cmd)
        Me.Controls.Add(Me.Key8Cmd)
        Me.Controls.Add(Me.Key7Cmd)
        Me.Controls.Add(Me.Key000Cmd)
        Me.Controls.Add(Me.Key00Cmd)
        Me.Controls.Add(Me.Key0Cmd)
        Me.Controls.Add(Me.Key3Cmd)
        Me.Controls.Add(Me.Key2Cmd)
        Me.Controls.Add(Me.Key1Cmd)
        Me.Controls.Add(Me.Key6Cmd)
        Me.Controls.Add(Me.Key5Cmd)
        Me.Controls.Add(Me.Key4Cmd)
        Me.Controls.Add(Me.KeyEditTxt)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "KeyBoardNumFrm"
        Me.Text = "키보드(숫자)"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KeyLenTxt As System.Windows.Forms.TextBox
    Friend WithEvents KeyCalCmd As System.Windows.Forms.Button
    Friend WithEvents KeyRetCmd As System.Windows.Forms.Button
    Friend WithEvents KeyClsCmd As System.Windows.Forms.Button
    Friend WithEvents KeyBsCmd As System.Windows.Forms.Button
    Friend WithEvents KeyEscCmd As System.Windows.Forms.Button
    Friend WithEvents KeyPlusCmd As System.Windows.Forms.Button
    Friend WithEvents KeyEnterCmd As System.Windows.Forms.Button
    Friend WithEvents KeyPointCmd As System.Windows.Forms.Button
    Friend WithEvents KeyMinusCmd As System.Windows.Forms.Button
    Friend WithEvents Key9Cmd As System.Windows.Forms.Button
    Friend WithEvents Key8Cmd As System.Windows.Forms.Button
    Friend WithEvents Key7Cmd As System.Windows.Forms.Button
    Friend WithEvents Key000Cmd As System.Windows.Forms.Button
    Friend WithEvents Key00Cmd As System.Windows.Forms.Button
    Friend WithEvents Key0Cmd As System.Windows.Forms.Button
    Friend WithEvents Key3Cmd As System.Windows.Forms.Button
    Friend WithEvents Key2Cmd As System.Windows.Forms.Button
    Friend WithEvents Key1Cmd As System.Windows.Forms.Button
    Friend WithEvents Key6Cmd As System.Windows.Forms.Button
    Friend WithEvents Key5Cmd As System.Windows.Forms.Button
    Friend WithEvents Key4Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyEditTxt As System.Windows.Forms.TextBox
End Class
