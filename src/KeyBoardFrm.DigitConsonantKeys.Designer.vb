Partial Class KeyBoardFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KeyEditTxt As System.Windows.Forms.TextBox
    Friend WithEvents Key4Cmd As System.Windows.Forms.Button
    Friend WithEvents Key5Cmd As System.Windows.Forms.Button
    Friend WithEvents Key6Cmd As System.Windows.Forms.Button
    Friend WithEvents Key3Cmd As System.Windows.Forms.Button
    Friend WithEvents Key2Cmd As System.Windows.Forms.Button
    Friend WithEvents Key1Cmd As System.Windows.Forms.Button
    Friend WithEvents Key000Cmd As System.Windows.Forms.Button
    Friend WithEvents Key00Cmd As System.Windows.Forms.Button
    Friend WithEvents Key0Cmd As System.Windows.Forms.Button
    Friend WithEvents Key9Cmd As System.Windows.Forms.Button
    Friend WithEvents Key8Cmd As System.Windows.Forms.Button
    Friend WithEvents Key7Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyPlusCmd As System.Windows.Forms.Button
    Friend WithEvents KeyEnterCmd As System.Windows.Forms.Button
    Friend WithEvents KeyPointCmd As System.Windows.Forms.Button
    Friend WithEvents KeyMinusCmd As System.Windows.Forms.Button
    Friend WithEvents KeyEscCmd As System.Windows.Forms.Button
    Friend WithEvents KeyBsCmd As System.Windows.Forms.Button
    Friend WithEvents Key얘Cmd As System.Windows.Forms.Button
    Friend WithEvents Key싸Cmd As System.Windows.Forms.Button
    Friend WithEvents Key까Cmd As System.Windows.Forms.Button
    Friend WithEvents Key따Cmd As System.Windows.Forms.Button
    Friend WithEvents Key짜Cmd As System.Windows.Forms.Button
    Friend WithEvents Key빠Cmd As System.Windows.Forms.Button
    Friend WithEvents Key애Cmd As System.Windows.Forms.Button
    Friend WithEvents Key사Cmd As System.Windows.Forms.Button
    Friend WithEvents Key가Cmd As System.Windows.Forms.Button
    Friend WithEvents Key다Cmd As System.Windows.Forms.Button
    Friend WithEvents Key자Cmd As System.Windows.Forms.Button
    Friend WithEvents Key바Cmd As System.Windows.Forms.Button
    Friend WithEvents Key예Cmd As System.Windows.Forms.Button
    Friend WithEvents Key하Cmd As System.Windows.Forms.Button
    Friend WithEvents Key라Cmd As System.Windows.Forms.Button
    Friend WithEvents Key이응Cmd As System.Windows.Forms.Button
    Friend WithEvents Key나Cmd As System.Windows.Forms.Button
    Friend WithEvents Key마Cmd As System.Windows.Forms.Button
    Friend WithEvents Key에Cmd As System.Windows.Forms.Button
    Friend WithEvents KeySpcCmd As System.Windows.Forms.Button
    Friend WithEvents Key파Cmd As System.Windows.Forms.Button
    Friend WithEvents Key차Cmd As System.Windows.Forms.Button
    Friend WithEvents Key타Cmd As System.Windows.Forms.Button
End Class
