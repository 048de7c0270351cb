Partial Class MipChitFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ChtTrsChkLbl As System.Windows.Forms.Label
    Friend WithEvents TrsWnjgCmd As System.Windows.Forms.Button
    Friend WithEvents TrsViewCmd As System.Windows.Forms.Button
    Friend WithEvents PsnViewCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTrsPsnTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtWriteCmd As System.Windows.Forms.Button
    Friend WithEvents ChtNoLockLbl As System.Windows.Forms.Label
    Friend WithEvents ChtCancelCmd As System.Windows.Forms.Button
    Friend WithEvents ChtNowCmd As System.Windows.Forms.Button
    Friend WithEvents ChtNowTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtCarryCmd As System.Windows.Forms.Button
    Friend WithEvents ChtCarryTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtBigoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtBigoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtOisangCmd As System.Windows.Forms.Button
    Friend WithEvents ChtOisangTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtDcCmd As System.Windows.Forms.Button
    Friend WithEvents ChtDcTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSugumCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSugumTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtHabCmd As System.Windows.Forms.Button
    Friend WithEvents ChtHabTxt As System.Windows.Forms.TextBox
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
End Class
