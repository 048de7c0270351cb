Partial Public Class GdsAmntFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents GdsInputCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTitleFme As System.Windows.Forms.Panel
    Friend WithEvents ChtTitleCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents ChtCloseCmd As System.Windows.Forms.Button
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
    Friend WithEvents GdsEditCmd As System.Windows.Forms.Button
    Friend WithEvents GdsDeleteCmd As System.Windows.Forms.Button
    Friend WithEvents InitColsCmd As System.Windows.Forms.Button
    Friend WithEvents GdsInputFme As System.Windows.Forms.Panel
    Friend WithEvents ChtGdsExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsEnterCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsEaCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsBoxCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsEaTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsBoxTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsBoxSuTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsTaxTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsBarcodeTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsKygTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsSuTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsSuCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo2Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo1Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Txt As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ChtGdsBarcodeCmd As System.Windows.Forms.Button
End Class
