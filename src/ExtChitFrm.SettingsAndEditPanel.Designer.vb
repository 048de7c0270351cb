Partial Class ExtChitFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ChtSetBnkNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSetPsnNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSetPsnNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSetBnkNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetPsnNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtChitCmd As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ChtPrt1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtPrt0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChtGds1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtGds0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ChtSetIOFme As System.Windows.Forms.Panel
    Friend WithEvents ChtSetIO9Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSetIO8Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSetIO7Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSetIO6Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSetIO5Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSetIO4Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSetIO3Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSetIO2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents GdsEditFme As System.Windows.Forms.Panel
    Friend WithEvents ChtEdtGdsIlboCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtGdsSeekCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtGdsMimcCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtDnCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtUpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtViewCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtDelCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtDeltCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtInsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtInputCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTotCmd As System.Windows.Forms.Button
    Friend WithEvents ChtView2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtViewCmd As System.Windows.Forms.Button
    Friend WithEvents GotoEndCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgDnCmd As System.Windows.Forms.Button
    Friend WithEvents GotoDownCmd As System.Windows.Forms.Button
    Friend WithEvents GotoUpCmd As System.Windows.Forms.Button
End Class
