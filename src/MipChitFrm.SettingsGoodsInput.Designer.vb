Partial Class MipChitFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ChtPsnNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtTrsNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtTrsNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoCmd As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents ChtCloseCmd As System.Windows.Forms.Button
    Friend WithEvents ChtClearTxt As System.Windows.Forms.Button
    Friend WithEvents ChtTotalCmd As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ChtPrt1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrt0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChtGds1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtGds0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ChtChitCmd As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ChtSetBnkNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetPsnNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetPsnNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSetPsnNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSetBnkNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSetBnkNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents GdsInputFme As System.Windows.Forms.Panel
    Friend WithEvents ChtGdsHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo2Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo1Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsSuTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsSuCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsHabTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsHabCmd As System.Windows.Forms.Button
End Class
