Partial Class GdsSeekFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents ChtCloseCmd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChtOdr2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtOdr1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents InitColsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtViewCmd As System.Windows.Forms.Button
    Friend WithEvents GotoEndCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgDnCmd As System.Windows.Forms.Button
    Friend WithEvents GotoDownCmd As System.Windows.Forms.Button
    Friend WithEvents GotoUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoHomeCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPrintCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSeltCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEditCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents ChtView2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTitleFme As System.Windows.Forms.Panel
    Friend WithEvents ChtTitleCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTotCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTotFme As System.Windows.Forms.Panel
    Friend WithEvents ChtTotCloseCmd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum7Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle7Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum6Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle6Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum5Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle5Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum4Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle4Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum3Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle3Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum2Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle2Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotGum1Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTotTitle1Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTrsHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPsnHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTrsNoCmd As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ChtPsnNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtTrsNameTxt As System.Windows.Forms.TextBox

End Class
