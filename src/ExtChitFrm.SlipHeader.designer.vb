Partial Class ExtChitFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents TrsViewCmd As System.Windows.Forms.Button
    Friend WithEvents PsnViewCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTrsPsnTxt As System.Windows.Forms.TextBox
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
    Friend WithEvents ChtTrsHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPsnHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTrsNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPsnNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtTrsNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtTrsNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoCmd As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ChtBnkHelp2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtBnkNo2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtBnkName2Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtBnkNo2Txt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents ChtCloseCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetBnkNameTxt As System.Windows.Forms.TextBox

End Class
