Partial Class KeyBoardFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.KeyEditTxt = New System.Windows.Forms.TextBox
        Me.Key4Cmd = New System.Windows.Forms.Button
        Me.Key5Cmd = New System.Windows.Forms.Button
        Me.Key6Cmd = New System.Windows.Forms.Button
        Me.Key3Cmd = New System.Windows.Forms.Button
        Me.Key2Cmd = New System.Windows.Forms.Button
        Me.Key1Cmd = New System.Windows.Forms.Button
        Me.Key000Cmd = New System.Windows.Forms.Button
        Me.Key00Cmd = New System.Windows.Forms.Button
        Me.Key0Cmd = New System.Windows.Forms.Button
        Me.Key9Cmd = New System.Windows.Forms.Button
        Me.Key8Cmd = New System.Windows.Forms.Button
        Me.Key7Cmd = New System.Windows.Forms.Button
        Me.KeyPlusCmd = New System.Windows.Forms.Button
        Me.KeyEnterCmd = New System.Windows.Forms.Button
        Me.KeyPointCmd = New System.Windows.Forms.Button
        Me.KeyMinusCmd = New System.Windows.Forms.Button
        Me.KeyEscCmd = New System.Windows.Forms.Button
        Me.KeyBsCmd = New System.Windows.Forms.Button
        Me.Key얘Cmd = New System.Windows.Forms.Button
        Me.Key싸Cmd = New System.Windows.Forms.Button
        Me.Key까Cmd = New System.Windows.Forms.Button
        Me.Key따Cmd = New System.Windows.Forms.Button
        Me.Key짜Cmd = New System.Windows.Forms.Button
        Me.Key빠Cmd = New System.Windows.Forms.Button
        Me.Key애Cmd = New System.Windows.Forms.Button
        Me.Key사Cmd = New System.Windows.Forms.Button
        Me.Key가Cmd = New System.Windows.Forms.Button
        Me.Key다Cmd = New System.Windows.Forms.Button
        Me.Key자Cmd = New System.Windows.Forms.Button
        Me.Key바Cmd = New System.Windows.Forms.Button
        Me.Key예Cmd = New System.Windows.Forms.Button
        Me.Key하Cmd = New System.Windows.Forms.Button
        Me.Key라Cmd = New System.Windows.Forms.Button
        Me.Key이응Cmd = New System.Windows.Forms.Button
        Me.Key나Cmd = New System.Windows.Forms.Button
        Me.Key마Cmd = New System.Windows.Forms.Button
        Me.Key에Cmd = New System.Windows.Forms.Button
        Me.KeySpcCmd = New System.Windows.Forms.Button
        Me.Key파Cmd = New System.Windows.Forms.Button
        Me.Key차Cmd = New System.Windows.Forms.Button
        Me.Key타Cmd = New System.Windows.Forms.Button
        Me.Key카Cmd = New System.Windows.Forms.Button
        Me.KeyUCmd = New System.Windows.Forms.Button
        Me.KeyKCmd = New System.Windows.Forms.Button
        Me.KeyACmd = New System.Windows.Forms.Button
        Me.Key아Cmd = New System.Windows.Forms.Button
        Me.KeyVCmd = New System.Windows.Forms.Button
        Me.KeyLCmd = New System.Windows.Forms.Button
        Me.KeyBCmd = New System.Windows.Forms.Button
        Me.Key야Cmd = New System.Windows.Forms.Button
        Me.KeyWCmd = New System.Windows.Forms.Button
        Me.KeyMCmd = New System.Windows.Forms.Button
        Me.KeyCCmd = New System.Windows.Forms.Button
        Me.Key어Cmd = New System.Windows.Forms.Button
        Me.KeyXCmd = New System.Windows.Forms.Button
        Me.KeyNCmd = New System.Windows.Forms.Button
        Me.KeyDCmd = New System.Windows.Forms.Button
        Me.Key여Cmd = New System.Windows.Forms.Button
        Me.KeyYCmd = New System.Windows.Forms.Button
        Me.KeyOCmd = New System.Windows.Forms.Button
        Me.KeyECmd = New System.Windows.Forms.Button
        Me.Key오Cmd = New System.Windows.Forms.Button
        Me.KeyZCmd = New System.Windows.Forms.Button
        Me.KeyPCmd = New System.Windows.Forms.Button
        Me.KeyFCmd = New System.Windows.Forms.Button
        Me.Key요Cmd = New System.Windows.Forms.Button
        Me.KeyShiftCmd = New System.Windows.Forms.Button
        Me.KeyQCmd = New System.Windows.Forms.Button
        Me.KeyGCmd = New System.Windows.Forms.Button
        Me.Key우Cmd = New System.Windows.Forms.Button
        Me.KeyRCmd = New System.Windows.Forms.Button
        Me.KeyHCmd = New System.Windows.Forms.Button
        Me.Key유Cmd = New System.Windows.Forms.Button
        Me.KeyReturnCmd = New System.Windows.Forms.Button
        Me.KeySCmd = New System.Windows.Forms.Button
        Me.KeyICmd = New System.Windows.Forms.Button
        Me.Key으Cmd = New System.Windows.Forms.Button
        Me.KeyTCmd = New System.Windows.Forms.Button
        Me.KeyJCmd = New System.Windows.Forms.Button
        Me.Key이Cmd = New System.Windows.Forms.Button
        Me.KeyClsCmd = New System.Windows.Forms.Button
        Me.KeyRetCmd = New System.Windows.Forms.Button
        Me.KeyCalCmd = New System.Windows.Forms.Button
        Me.KeyLenTxt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'KeyEditTxt
        '
        Me.KeyEditTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyEditTxt.Location = New System.Drawing.Point(4, 5)
        Me.KeyEditTxt.Name = "KeyEditTxt"
        Me.KeyEditTxt.Size = New System.Drawing.Size(229, 23)
        Me.KeyEditTxt.TabIndex = 0
        '
        'Key4Cmd
        '
        Me.Key4Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key4Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key4Cmd.Location = New System.Drawing.Point(142, 79)
        Me.Key4Cmd.Name = "Key4Cmd"
        Me.Key4Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key4Cmd.TabIndex = 1
        Me.Key4Cmd.Text = "4"
        '
        'Key5Cmd
        '
        Me.Key5Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key5Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key5Cmd.Location = New System.Drawing.Point(165, 79)
        Me.Key5Cmd.Name = "Key5Cmd"
        Me.Key5Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key5Cmd.TabIndex = 2
        Me.Key5Cmd.Text = "5"
        '
        'Key6Cmd
        '
        Me.Key6Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key6Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key6Cmd.Location = New System.Drawing.Point(188, 79)
        Me.Key6Cmd.Name = "Key6Cmd"
        Me.Key6Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key6Cmd.TabIndex = 3
        Me.Key6Cmd.Text = "6"
        '
        'Key3Cmd
        '
        Me.Key3Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key3Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key3Cmd.Location = New System.Drawing.Point(188, 102)
        Me.Key3Cmd.Name = "Key3Cmd"
        Me.Key3Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key3Cmd.TabIndex = 6
        Me.Key3Cmd.Text = "3"
        '
        'Key2Cmd
        '
        Me.Key2Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key2Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key2Cmd.Location = New System.Drawing.Point(165, 102)
        Me.Key2Cmd.Name = "Key2Cmd"
        Me.Key2Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key2Cmd.TabIndex = 5
        Me.Key2Cmd.Text = "2"
        '
        'Key1Cmd
        '
        Me.Key1Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key1Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key1Cmd.Location = New System.Drawing.Point(142, 102)
        Me.Key1Cmd.Name = "Key1Cmd"
        Me.Key1Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key1Cmd.TabIndex = 4
        Me.Key1Cmd.Text = "1"
        '
        'Key000Cmd
        '
        Me.Key000Cmd.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.Key000Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key000Cmd.Location = New System.Drawing.Point(188, 125)
        Me.Key000Cmd.Name = "Key000Cmd"
        Me.Key000Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key000Cmd.TabIndex = 9
        Me.Key000Cmd.Text = "000"
        '
        'Key00Cmd
        '
        Me.Key00Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Key00Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key00Cmd.Location = New System.Drawing.Point(165, 125)
        Me.Key00Cmd.Name = "Key00Cmd"
        Me.Key00Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key00Cmd.TabIndex = 8
        Me.Key00Cmd.Text = "00"
        '
        'Key0Cmd
        '
        Me.Key0Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key0Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key0Cmd.Location = New System.Drawing.Point(142, 125)
        Me.Key0Cmd.Name = "Key0Cmd"
        Me.Key0Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key0Cmd.TabIndex = 7
        Me.Key0Cmd.Text = "0"
        '
        'Key9Cmd
        '
        Me.Key9Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key9Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key9Cmd.Location = New System.Drawing.Point(188, 56)
        Me.Key9Cmd.Name = "Key9Cmd"
        Me.Key9Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key9Cmd.TabIndex = 12
        Me.Key9Cmd.Text = "9"
        '
        'Key8Cmd
        '
        Me.Key8Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key8Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key8Cmd.Location = New System.Drawing.Point(165, 56)
        Me.Key8Cmd.Name = "Key8Cmd"
        Me.Key8Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key8Cmd.TabIndex = 11
        Me.Key8Cmd.Text = "8"
        '
        'Key7Cmd
        '
        Me.Key7Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key7Cmd.ForeColor = System.Drawing.Color.Blue
        Me.Key7Cmd.Location = New System.Drawing.Point(142, 56)
        Me.Key7Cmd.Name = "Key7Cmd"
        Me.Key7Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key7Cmd.TabIndex = 10
        Me.Key7Cmd.Text = "7"
        '
        'KeyPlusCmd
        '
        Me.KeyPlusCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyPlusCmd.Location = New System.Drawing.Point(211, 56)
        Me.KeyPlusCmd.Name = "KeyPlusCmd"
        Me.KeyPlusCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyPlusCmd.TabIndex = 16
        Me.KeyPlusCmd.Text = "+"
        '
        'KeyEnterCmd
        '
        Me.KeyEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KeyEnterCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.KeyEnterCmd.Location = New System.Drawing.Point(211, 125)
        Me.KeyEnterCmd.Name = "KeyEnterCmd"
        Me.KeyEnterCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyEnterCmd.TabIndex = 15
        Me.KeyEnterCmd.Text = "Ent"
        '
        'KeyPointCmd
        '
        Me.KeyPointCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyPointCmd.Location = New System.Drawing.Point(211, 102)
        Me.KeyPointCmd.Name = "KeyPointCmd"
        Me.KeyPointCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyPointCmd.TabIndex = 14
        Me.KeyPointCmd.Text = "."
        '
        'KeyMinusCmd
        '
        Me.KeyMinusCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyMinusCmd.Location = New System.Drawing.Point(211, 79)
        Me.KeyMinusCmd.Name = "KeyMinusCmd"
        Me.KeyMinusCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyMinusCmd.TabIndex = 13
        Me.KeyMinusCmd.Text = "-"
        '
        'KeyEscCmd
        '
        Me.KeyEscCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyEscCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.KeyEscCmd.Location = New System.Drawing.Point(4, 32)
        Me.KeyEscCmd.Name = "KeyEscCmd"
        Me.KeyEscCmd.Size = New System.Drawing.Size(45, 22)
        Me.KeyEscCmd.TabIndex = 17
        Me.KeyEscCmd.Text = "취소"
        '
        'KeyBsCmd
        '
        Me.KeyBsCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyBsCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.KeyBsCmd.Location = New System.Drawing.Point(119, 32)
        Me.KeyBsCmd.Name = "KeyBsCmd"
        Me.KeyBsCmd.Size = New System.Drawing.Size(45, 22)
        Me.KeyBsCmd.TabIndex = 26
        Me.KeyBsCmd.Text = "←"
        '
        'Key얘Cmd
        '
        Me.Key얘Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key얘Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key얘Cmd.Location = New System.Drawing.Point(211, 148)
        Me.Key얘Cmd.Name = "Key얘Cmd"
        Me.Key얘Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key얘Cmd.TabIndex = 32
        Me.Key얘Cmd.Text = "ㅒ"
        '
        'Key싸Cmd
        '
        Me.Key싸Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key싸Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key싸Cmd.Location = New System.Drawing.Point(96, 56)
        Me.Key싸Cmd.Name = "Key싸Cmd"
        Me.Key싸Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key싸Cmd.TabIndex = 31
        Me.Key싸Cmd.Text = "ㅆ"
        '
        'Key까Cmd
        '
        Me.Key까Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key까Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key까Cmd.Location = New System.Drawing.Point(73, 56)
        Me.Key까Cmd.Name = "Key까Cmd"
        Me.Key까Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key까Cmd.TabIndex = 30
        Me.Key까Cmd.Text = "ㄲ"
        '
        'Key따Cmd
        '
        Me.Key따Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key따Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key따Cmd.Location = New System.Drawing.Point(50, 56)
        Me.Key따Cmd.Name = "Key따Cmd"
        Me.Key따Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key따Cmd.TabIndex = 29
        Me.Key따Cmd.Text = "ㄸ"
        '
        'Key짜Cmd
        '
        Me.Key짜Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key짜Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key짜Cmd.Location = New System.Drawing.Point(27, 56)
        Me.Key짜Cmd.Name = "Key짜Cmd"
        Me.Key짜Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key짜Cmd.TabIndex = 28
        Me.Key짜Cmd.Text = "ㅉ"
        '
        'Key빠Cmd
        '
        Me.Key빠Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key빠Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key빠Cmd.Location = New System.Drawing.Point(4, 56)
        Me.Key빠Cmd.Name = "Key빠Cmd"
        Me.Key빠Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key빠Cmd.TabIndex = 27
        Me.Key빠Cmd.Text = "ㅃ"
        '
        'Key애Cmd
        '
        Me.Key애Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key애Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key애Cmd.Location = New System.Drawing.Point(188, 148)
        Me.Key애Cmd.Name = "Key애Cmd"
        Me.Key애Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key애Cmd.TabIndex = 38
        Me.Key애Cmd.Text = "ㅐ"
        '
        'Key사Cmd
        '
        Me.Key사Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key사Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key사Cmd.Location = New System.Drawing.Point(96, 79)
        Me.Key사Cmd.Name = "Key사Cmd"
        Me.Key사Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key사Cmd.TabIndex = 37
        Me.Key사Cmd.Text = "ㅅ"
        '
        'Key가Cmd
        '
        Me.Key가Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key가Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key가Cmd.Location = New System.Drawing.Point(73, 79)
        Me.Key가Cmd.Name = "Key가Cmd"
        Me.Key가Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key가Cmd.TabIndex = 36
        Me.Key가Cmd.Text = "ㄱ"
        '
        'Key다Cmd
        '
        Me.Key다Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key다Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key다Cmd.Location = New System.Drawing.Point(50, 79)
        Me.Key다Cmd.Name = "Key다Cmd"
        Me.Key다Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key다Cmd.TabIndex = 35
        Me.Key다Cmd.Text = "ㄷ"
        '
        'Key자Cmd
        '
        Me.Key자Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key자Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key자Cmd.Location = New System.Drawing.Point(27, 79)
        Me.Key자Cmd.Name = "Key자Cmd"
        Me.Key자Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key자Cmd.TabIndex = 34
        Me.Key자Cmd.Text = "ㅈ"
        '
        'Key바Cmd
        '
        Me.Key바Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key바Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key바Cmd.Location = New System.Drawing.Point(4, 79)
        Me.Key바Cmd.Name = "Key바Cmd"
        Me.Key바Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key바Cmd.TabIndex = 33
        Me.Key바Cmd.Text = "ㅂ"
        '
        'Key예Cmd
        '
        Me.Key예Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key예Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key예Cmd.Location = New System.Drawing.Point(165, 148)
        Me.Key예Cmd.Name = "Key예Cmd"
        Me.Key예Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key예Cmd.TabIndex = 44
        Me.Key예Cmd.Text = "ㅖ"
        '
        'Key하Cmd
        '
        Me.Key하Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key하Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key하Cmd.Location = New System.Drawing.Point(96, 102)
        Me.Key하Cmd.Name = "Key하Cmd"
        Me.Key하Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key하Cmd.TabIndex = 43
        Me.Key하Cmd.Text = "ㅎ"
        '
        'Key라Cmd
        '
        Me.Key라Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key라Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key라Cmd.Location = New System.Drawing.Point(73, 102)
        Me.Key라Cmd.Name = "Key라Cmd"
        Me.Key라Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key라Cmd.TabIndex = 42
        Me.Key라Cmd.Text = "ㄹ"
        '
        'Key이응Cmd
        '
        Me.Key이응Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key이응Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key이응Cmd.Location = New System.Drawing.Point(50, 102)
        Me.Key이응Cmd.Name = "Key이응Cmd"
        Me.Key이응Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key이응Cmd.TabIndex = 41
        Me.Key이응Cmd.Text = "ㅇ"
        '
        'Key나Cmd
        '
        Me.Key나Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key나Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key나Cmd.Location = New System.Drawing.Point(27, 102)
        Me.Key나Cmd.Name = "Key나Cmd"
        Me.Key나Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key나Cmd.TabIndex = 40
        Me.Key나Cmd.Text = "ㄴ"
        '
        'Key마Cmd
        '
        Me.Key마Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key마Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key마Cmd.Location = New System.Drawing.Point(4, 102)
        Me.Key마Cmd.Name = "Key마Cmd"
        Me.Key마Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key마Cmd.TabIndex = 39
        Me.Key마Cmd.Text = "ㅁ"
        '
        'Key에Cmd
        '
        Me.Key에Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key에Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key에Cmd.Location = New System.Drawing.Point(142, 148)
        Me.Key에Cmd.Name = "Key에Cmd"
        Me.Key에Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key에Cmd.TabIndex = 50
        Me.Key에Cmd.Text = "ㅔ"
        '
        'KeySpcCmd
        '
        Me.KeySpcCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeySpcCmd.Location = New System.Drawing.Point(96, 125)
        Me.KeySpcCmd.Name = "KeySpcCmd"
        Me.KeySpcCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeySpcCmd.TabIndex = 49
        '
        'Key파Cmd
        '
        Me.Key파Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key파Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key파Cmd.Location = New System.Drawing.Point(73, 125)
        Me.Key파Cmd.Name = "Key파Cmd"
        Me.Key파Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key파Cmd.TabIndex = 48
        Me.Key파Cmd.Text = "ㅍ"
        '
        'Key차Cmd
        '
        Me.Key차Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key차Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key차Cmd.Location = New System.Drawing.Point(50, 125)
        Me.Key차Cmd.Name = "Key차Cmd"
        Me.Key차Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key차Cmd.TabIndex = 47
        Me.Key차Cmd.Text = "ㅊ"
        '
        'Key타Cmd
        '
        Me.Key타Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key타Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key타Cmd.Location = New System.Drawing.Point(27, 125)
        Me.Key타Cmd.Name = "Key타Cmd"
        Me.Key타Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key타Cmd.TabIndex = 46
        Me.Key타Cmd.Text = "ㅌ"
        '
        'Key카Cmd
        '
        Me.Key카Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key카Cmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Key카Cmd.Location = New System.Drawing.Point(4, 125)
        Me.Key카Cmd.Name = "Key카Cmd"
        Me.Key카Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key카Cmd.TabIndex = 45
        Me.Key카Cmd.Text = "ㅋ"
        '
        'KeyUCmd
        '
        Me.KeyUCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyUCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyUCmd.Location = New System.Drawing.Point(142, 171)
        Me.KeyUCmd.Name = "KeyUCmd"
        Me.KeyUCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyUCmd.TabIndex = 54
        Me.KeyUCmd.Text = "U"
        '
        'KeyKCmd
        '
        Me.KeyKCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyKCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyKCmd.Location = New System.Drawing.Point(165, 194)
        Me.KeyKCmd.Name = "KeyKCmd"
        Me.KeyKCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyKCmd.TabIndex = 53
        Me.KeyKCmd.Text = "K"
        '
        'KeyACmd
        '
        Me.KeyACmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyACmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyACmd.Location = New System.Drawing.Point(4, 194)
        Me.KeyACmd.Name = "KeyACmd"
        Me.KeyACmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyACmd.TabIndex = 52
        Me.KeyACmd.Text = "A"
        '
        'Key아Cmd
        '
        Me.Key아Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key아Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key아Cmd.Location = New System.Drawing.Point(119, 56)
        Me.Key아Cmd.Name = "Key아Cmd"
        Me.Key아Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key아Cmd.TabIndex = 51
        Me.Key아Cmd.Text = "ㅏ"
        '
        'KeyVCmd
        '
        Me.KeyVCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyVCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyVCmd.Location = New System.Drawing.Point(73, 217)
        Me.KeyVCmd.Name = "KeyVCmd"
        Me.KeyVCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyVCmd.TabIndex = 59
        Me.KeyVCmd.Text = "V"
        '
        'KeyLCmd
        '
        Me.KeyLCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyLCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyLCmd.Location = New System.Drawing.Point(188, 194)
        Me.KeyLCmd.Name = "KeyLCmd"
        Me.KeyLCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyLCmd.TabIndex = 58
        Me.KeyLCmd.Text = "L"
        '
        'KeyBCmd
        '
        Me.KeyBCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyBCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyBCmd.Location = New System.Drawing.Point(96, 217)
        Me.KeyBCmd.Name = "KeyBCmd"
        Me.KeyBCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyBCmd.TabIndex = 57
        Me.KeyBCmd.Text = "B"
        '
        'Key야Cmd
        '
        Me.Key야Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key야Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key야Cmd.Location = New System.Drawing.Point(119, 79)
        Me.Key야Cmd.Name = "Key야Cmd"
        Me.Key야Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key야Cmd.TabIndex = 56
        Me.Key야Cmd.Text = "ㅑ"
        '
        'KeyWCmd
        '
        Me.KeyWCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyWCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyWCmd.Location = New System.Drawing.Point(27, 171)
        Me.KeyWCmd.Name = "KeyWCmd"
        Me.KeyWCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyWCmd.TabIndex = 64
        Me.KeyWCmd.Text = "W"
        '
        'KeyMCmd
        '
        Me.KeyMCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyMCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyMCmd.Location = New System.Drawing.Point(211, 194)
        Me.KeyMCmd.Name = "KeyMCmd"
        Me.KeyMCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyMCmd.TabIndex = 63
        Me.KeyMCmd.Text = "M"
        '
        'KeyCCmd
        '
        Me.KeyCCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyCCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyCCmd.Location = New System.Drawing.Point(50, 217)
        Me.KeyCCmd.Name = "KeyCCmd"
        Me.KeyCCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyCCmd.TabIndex = 62
        Me.KeyCCmd.Text = "C"
        '
        'Key어Cmd
        '
        Me.Key어Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key어Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key어Cmd.Location = New System.Drawing.Point(119, 102)
        Me.Key어Cmd.Name = "Key어Cmd"
        Me.Key어Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key어Cmd.TabIndex = 61
        Me.Key어Cmd.Text = "ㅓ"
        '
        'KeyXCmd
        '
        Me.KeyXCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyXCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyXCmd.Location = New System.Drawing.Point(27, 217)
        Me.KeyXCmd.Name = "KeyXCmd"
        Me.KeyXCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyXCmd.TabIndex = 69
        Me.KeyXCmd.Text = "X"
        '
        'KeyNCmd
        '
        Me.KeyNCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyNCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyNCmd.Location = New System.Drawing.Point(119, 217)
        Me.KeyNCmd.Name = "KeyNCmd"
        Me.KeyNCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyNCmd.TabIndex = 68
        Me.KeyNCmd.Text = "N"
        '
        'KeyDCmd
        '
        Me.KeyDCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyDCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyDCmd.Location = New System.Drawing.Point(50, 194)
        Me.KeyDCmd.Name = "KeyDCmd"
        Me.KeyDCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyDCmd.TabIndex = 67
        Me.KeyDCmd.Text = "D"
        '
        'Key여Cmd
        '
        Me.Key여Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key여Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key여Cmd.Location = New System.Drawing.Point(119, 125)
        Me.Key여Cmd.Name = "Key여Cmd"
        Me.Key여Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key여Cmd.TabIndex = 66
        Me.Key여Cmd.Text = "ㅕ"
        '
        'KeyYCmd
        '
        Me.KeyYCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyYCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyYCmd.Location = New System.Drawing.Point(119, 171)
        Me.KeyYCmd.Name = "KeyYCmd"
        Me.KeyYCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyYCmd.TabIndex = 74
        Me.KeyYCmd.Text = "Y"
        '
        'KeyOCmd
        '
        Me.KeyOCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyOCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyOCmd.Location = New System.Drawing.Point(188, 171)
        Me.KeyOCmd.Name = "KeyOCmd"
        Me.KeyOCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyOCmd.TabIndex = 73
        Me.KeyOCmd.Text = "O"
        '
        'KeyECmd
        '
        Me.KeyECmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyECmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyECmd.Location = New System.Drawing.Point(50, 171)
        Me.KeyECmd.Name = "KeyECmd"
        Me.KeyECmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyECmd.TabIndex = 72
        Me.KeyECmd.Text = "E"
        '
        'Key오Cmd
        '
        Me.Key오Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key오Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key오Cmd.Location = New System.Drawing.Point(4, 148)
        Me.Key오Cmd.Name = "Key오Cmd"
        Me.Key오Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key오Cmd.TabIndex = 71
        Me.Key오Cmd.Text = "ㅗ"
        '
        'KeyZCmd
        '
        Me.KeyZCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyZCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyZCmd.Location = New System.Drawing.Point(4, 217)
        Me.KeyZCmd.Name = "KeyZCmd"
        Me.KeyZCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyZCmd.TabIndex = 79
        Me.KeyZCmd.Text = "Z"
        '
        'KeyPCmd
        '
        Me.KeyPCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyPCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyPCmd.Location = New System.Drawing.Point(211, 171)
        Me.KeyPCmd.Name = "KeyPCmd"
        Me.KeyPCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyPCmd.TabIndex = 78
        Me.KeyPCmd.Text = "P"
        '
        'KeyFCmd
        '
        Me.KeyFCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyFCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyFCmd.Location = New System.Drawing.Point(73, 194)
        Me.KeyFCmd.Name = "KeyFCmd"
        Me.KeyFCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyFCmd.TabIndex = 77
        Me.KeyFCmd.Text = "F"
        '
        'Key요Cmd
        '
        Me.Key요Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key요Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key요Cmd.Location = New System.Drawing.Point(27, 148)
        Me.Key요Cmd.Name = "Key요Cmd"
        Me.Key요Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key요Cmd.TabIndex = 76
        Me.Key요Cmd.Text = "ㅛ"
        '
        'KeyShiftCmd
        '
        Me.KeyShiftCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyShiftCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.KeyShiftCmd.Location = New System.Drawing.Point(142, 217)
        Me.KeyShiftCmd.Name = "KeyShiftCmd"
        Me.KeyShiftCmd.Size = New System.Drawing.Size(45, 22)
        Me.KeyShiftCmd.TabIndex = 84
        Me.KeyShiftCmd.Text = "대/소"
        '
        'KeyQCmd
        '
        Me.KeyQCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyQCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyQCmd.Location = New System.Drawing.Point(4, 171)
        Me.KeyQCmd.Name = "KeyQCmd"
        Me.KeyQCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyQCmd.TabIndex = 83
        Me.KeyQCmd.Text = "Q"
        '
        'KeyGCmd
        '
        Me.KeyGCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyGCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyGCmd.Location = New System.Drawing.Point(96, 194)
        Me.KeyGCmd.Name = "KeyGCmd"
        Me.KeyGCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyGCmd.TabIndex = 82
        Me.KeyGCmd.Text = "G"
        '
        'Key우Cmd
        '
        Me.Key우Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key우Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key우Cmd.Location = New System.Drawing.Point(50, 148)
        Me.Key우Cmd.Name = "Key우Cmd"
        Me.Key우Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key우Cmd.TabIndex = 81
        Me.Key우Cmd.Text = "ㅜ"
        '
        'KeyRCmd
        '
        Me.KeyRCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyRCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyRCmd.Location = New System.Drawing.Point(73, 171)
        Me.KeyRCmd.Name = "KeyRCmd"
        Me.KeyRCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyRCmd.TabIndex = 88
        Me.KeyRCmd.Text = "R"
        '
        'KeyHCmd
        '
        Me.KeyHCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyHCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyHCmd.Location = New System.Drawing.Point(119, 194)
        Me.KeyHCmd.Name = "KeyHCmd"
        Me.KeyHCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyHCmd.TabIndex = 87
        Me.KeyHCmd.Text = "H"
        '
        'Key유Cmd
        '
        Me.Key유Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key유Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key유Cmd.Location = New System.Drawing.Point(73, 148)
        Me.Key유Cmd.Name = "Key유Cmd"
        Me.Key유Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key유Cmd.TabIndex = 86
        Me.Key유Cmd.Text = "ㅠ"
        '
        'KeyReturnCmd
        '
        Me.KeyReturnCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KeyReturnCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.KeyReturnCmd.Location = New System.Drawing.Point(188, 217)
        Me.KeyReturnCmd.Name = "KeyReturnCmd"
        Me.KeyReturnCmd.Size = New System.Drawing.Size(45, 22)
        Me.KeyReturnCmd.TabIndex = 94
        Me.KeyReturnCmd.Text = "확인"
        '
        'KeySCmd
        '
        Me.KeySCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeySCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeySCmd.Location = New System.Drawing.Point(27, 194)
        Me.KeySCmd.Name = "KeySCmd"
        Me.KeySCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeySCmd.TabIndex = 93
        Me.KeySCmd.Text = "S"
        '
        'KeyICmd
        '
        Me.KeyICmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyICmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyICmd.Location = New System.Drawing.Point(165, 171)
        Me.KeyICmd.Name = "KeyICmd"
        Me.KeyICmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyICmd.TabIndex = 92
        Me.KeyICmd.Text = "I"
        '
        'Key으Cmd
        '
        Me.Key으Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key으Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key으Cmd.Location = New System.Drawing.Point(96, 148)
        Me.Key으Cmd.Name = "Key으Cmd"
        Me.Key으Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key으Cmd.TabIndex = 91
        Me.Key으Cmd.Text = "ㅡ"
        '
        'KeyTCmd
        '
        Me.KeyTCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyTCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyTCmd.Location = New System.Drawing.Point(96, 171)
        Me.KeyTCmd.Name = "KeyTCmd"
        Me.KeyTCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyTCmd.TabIndex = 98
        Me.KeyTCmd.Text = "T"
        '
        'KeyJCmd
        '
        Me.KeyJCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.KeyJCmd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.KeyJCmd.Location = New System.Drawing.Point(142, 194)
        Me.KeyJCmd.Name = "KeyJCmd"
        Me.KeyJCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyJCmd.TabIndex = 97
        Me.KeyJCmd.Text = "J"
        '
        'Key이Cmd
        '
        Me.Key이Cmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Key이Cmd.ForeColor = System.Drawing.Color.Maroon
        Me.Key이Cmd.Location = New System.Drawing.Point(119, 148)
        Me.Key이Cmd.Name = "Key이Cmd"
        Me.Key이Cmd.Size = New System.Drawing.Size(22, 22)
        Me.Key이Cmd.TabIndex = 96
        Me.Key이Cmd.Text = "ㅣ"
        '
        'KeyClsCmd
        '
        Me.KeyClsCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyClsCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.KeyClsCmd.Location = New System.Drawing.Point(73, 32)
        Me.KeyClsCmd.Name = "KeyClsCmd"
        Me.KeyClsCmd.Size = New System.Drawing.Size(45, 22)
        Me.KeyClsCmd.TabIndex = 99
        Me.KeyClsCmd.Text = "삭제"
        '
        'KeyRetCmd
        '
        Me.KeyRetCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyRetCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.KeyRetCmd.Location = New System.Drawing.Point(165, 32)
        Me.KeyRetCmd.Name = "KeyRetCmd"
        Me.KeyRetCmd.Size = New System.Drawing.Size(68, 22)
        Me.KeyRetCmd.TabIndex = 100
        Me.KeyRetCmd.Text = "확인"
        '
        'KeyCalCmd
        '
        Me.KeyCalCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyCalCmd.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.KeyCalCmd.Location = New System.Drawing.Point(50, 32)
        Me.KeyCalCmd.Name = "KeyCalCmd"
        Me.KeyCalCmd.Size = New System.Drawing.Size(22, 22)
        Me.KeyCalCmd.TabIndex = 101
        Me.KeyCalCmd.Text = "Cal"
        '
        'KeyLenTxt
        '
        Me.KeyLenTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.KeyLenTxt.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.KeyLenTxt.Location = New System.Drawing.Point(211, 7)
        Me.KeyLenTxt.Name = "KeyLenTxt"
        Me.KeyLenTxt.Size = New System.Drawing.Size(19, 18)
        Me.KeyLenTxt.TabIndex = 102
        '
        'KeyBoardFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(238, 245)
        Me.Controls.Add(Me.KeyLenTxt)
        Me.Controls.Add(Me.KeyCalCmd)
        Me.Controls.Add(Me.KeyRetCmd)
        Me.Controls.Add(Me.KeyClsCmd)
        Me.Controls.Add(Me.KeyTCmd)
        Me.Controls.Add(Me.KeyJCmd)
        Me.Controls.Add(Me.Key이Cmd)
        Me.Controls.Add(Me.KeyReturnCmd)
        Me.Controls.Add(Me.KeySCmd)
        Me.Controls.Add(Me.KeyICmd)
        Me.Controls.Add(Me.Key으Cmd)
        Me.Controls.Add(Me.KeyRCmd)
        Me.Controls.Add(Me.KeyHCmd)
        Me.Controls.Add(Me.Key유Cmd)
        Me.Controls.Add(Me.KeyShiftCmd)
        Me.Controls.Add(Me.KeyQCmd)
        Me.Controls.Add(Me.KeyGCmd)
        Me.Controls.Add(Me.Key우Cmd)
        Me.Controls.Add(Me.KeyZCmd)
        Me.Controls.Add(Me.KeyPCmd)
        Me.Controls.Add(Me.KeyFCmd)
        Me.Controls.Add(Me.Key요Cmd)
        Me.Controls.Add(Me.KeyYCmd)
        Me.Controls.Add(Me.KeyOCmd)
        Me.Controls.Add(Me.KeyECmd)
        Me.Controls.Add(Me.Key오Cmd)
        Me.Controls.Add(Me.KeyXCmd)
        Me.Controls.Add(Me.KeyNCmd)
        Me.Controls.Add(Me.KeyDCmd)
        Me.Controls.Add(Me.Key여Cmd)
        Me.Controls.Add(Me.KeyWCmd)
        Me.Controls.Add(Me.KeyMCmd)
        Me.Controls.Add(Me.KeyCCmd)
        Me.Controls.Add(Me.Key어Cmd)
        Me.Controls.Add(Me.KeyVCmd)
        Me.Controls.Add(Me.KeyLCmd)
        Me.Controls.Add(Me.KeyBCmd)
        Me.Controls.Add(Me.Key야Cmd)
        Me.Controls.Add(Me.KeyUCmd)
        Me.Controls.Add(Me.KeyKCmd)
        Me.Controls.Add(Me.KeyACmd)
        Me.Controls.Add(Me.Key아Cmd)
        Me.Controls.Add(Me.Key에Cmd)
        Me.Controls.Add(Me.KeySpcCmd)
        Me.Controls.Add(Me.Key파Cmd)
        Me.Controls.Add(Me.Key차Cmd)
        Me.Controls.Add(Me.Key타Cmd)
        Me.Controls.Add(Me.Key카Cmd)
        Me.Controls.Add(Me.Key예Cmd)
        Me.Controls.Add(Me.Key하Cmd)
        Me.Controls.Add(Me.Key라Cmd)
        Me.Controls.Add(Me.Key이응Cmd)
        Me.Controls.Add(Me.Key나Cmd)
        Me.Controls.Add(Me.Key마Cmd)
        Me.Controls.Add(Me.Key애Cmd)
        Me.Controls.Add(Me.Key사Cmd)
        Me.Controls.Add(Me.Key가Cmd)
        Me.Controls.Add(Me.Key다Cmd)
        Me.Controls.Add(Me.Key자Cmd)
        Me.Controls.Add(Me.Key바Cmd)
        Me.Controls.Add(Me.Key얘Cmd)
        Me.Controls.Add(Me.Key싸Cmd)
        Me.Controls.Add(Me.Key까Cmd)
        Me.Controls.Add(Me.Key따Cmd)
        Me.Controls.Add(Me.Key짜Cmd)
        Me.Controls.Add(Me.Key빠Cmd)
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "KeyBoardFrm"
        Me.Text = "키보드"
        Me.ResumeLayout(False)

    End Sub

End Class
