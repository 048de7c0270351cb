Partial Class CarChitFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button3 As System.Windows.Forms.Button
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
    Friend WithEvents GotoPgUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoHomeCmd As System.Windows.Forms.Button
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents InitColsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTitleCmd As System.Windows.Forms.Button
    Friend WithEvents GdsInputFme As System.Windows.Forms.Panel
    Friend WithEvents ChtGdsExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsEnterCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsEaCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsBoxCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsEaTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsBoxTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsViewCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsBoxSuTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsTaxTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsBarcodeTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsKygTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsSuTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsSuCmd As System.Windows.Forms.Button
End Class
