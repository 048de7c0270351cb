Partial Class MchChitFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ChtTpsDanga2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsDate2Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTpsDanga1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsDate1Lbl As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ChtGdsExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsEnterCmd As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ChtGdsLstDan1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsSome1Cmd As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChtGdsTsPrs1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsTsPrs2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsMech1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsSpmc1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsMech3Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsMech2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsSpmc2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsSpmc3Cmd As System.Windows.Forms.Button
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
    Friend WithEvents ChtGdsHabTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsHabCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsDangaTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsDangaCmd As System.Windows.Forms.Button
End Class
