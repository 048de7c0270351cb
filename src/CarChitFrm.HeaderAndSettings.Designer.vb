Partial Class CarChitFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PsnViewCmd As System.Windows.Forms.Button
    Friend WithEvents ChtWriteCmd As System.Windows.Forms.Button
    Friend WithEvents ChtJumunChk As System.Windows.Forms.CheckBox
    Friend WithEvents ChtNoLockLbl As System.Windows.Forms.Label
    Friend WithEvents ChtCancelCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtBigoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtBigoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtBnkHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtBnkNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtBnkNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtBnkNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPrintCmd As System.Windows.Forms.Button
    Friend WithEvents ChtDeltCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsTextTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsEditCmd As System.Windows.Forms.Button
    Friend WithEvents ChtInputCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPsnHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPsnNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoCmd As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents ChtCloseCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetBnkNameTxt As System.Windows.Forms.TextBox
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
End Class
