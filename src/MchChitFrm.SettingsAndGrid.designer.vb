Partial Class MchChitFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ChtTrsPsnTxt As System.Windows.Forms.TextBox
    Friend WithEvents TrsViewCmd As System.Windows.Forms.Button
    Friend WithEvents PsnViewCmd As System.Windows.Forms.Button
    Friend WithEvents TrsWnjgCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPsnChkLbl As System.Windows.Forms.Label
    Friend WithEvents ChtTrsChkLbl As System.Windows.Forms.Label
    Friend WithEvents ChtGdsEditCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsTextTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents ChtCloseCmd As System.Windows.Forms.Button
    Friend WithEvents ChtClearTxt As System.Windows.Forms.Button
    Friend WithEvents ChtTotalCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetBnkNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSetBnkNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSetPsnNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSetPsnNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ChtSetAuto1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtSetAuto0Opt As System.Windows.Forms.RadioButton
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
    Friend WithEvents GdsEditFme As System.Windows.Forms.Panel
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents ChtEdtDelCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtDeltCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtInsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtInputCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtViewCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtDnCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtUpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtGdsIlboCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtGdsSeekCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEdtGdsMimcCmd As System.Windows.Forms.Button

End Class
