Partial Public Class KeyBoardFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Key카Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyUCmd As System.Windows.Forms.Button
    Friend WithEvents KeyKCmd As System.Windows.Forms.Button
    Friend WithEvents KeyACmd As System.Windows.Forms.Button
    Friend WithEvents Key아Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyVCmd As System.Windows.Forms.Button
    Friend WithEvents KeyLCmd As System.Windows.Forms.Button
    Friend WithEvents KeyBCmd As System.Windows.Forms.Button
    Friend WithEvents Key야Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyWCmd As System.Windows.Forms.Button
    Friend WithEvents KeyMCmd As System.Windows.Forms.Button
    Friend WithEvents KeyCCmd As System.Windows.Forms.Button
    Friend WithEvents Key어Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyXCmd As System.Windows.Forms.Button
    Friend WithEvents KeyNCmd As System.Windows.Forms.Button
    Friend WithEvents KeyDCmd As System.Windows.Forms.Button
    Friend WithEvents Key여Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyYCmd As System.Windows.Forms.Button
    Friend WithEvents KeyOCmd As System.Windows.Forms.Button
    Friend WithEvents KeyECmd As System.Windows.Forms.Button
    Friend WithEvents Key오Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyZCmd As System.Windows.Forms.Button
    Friend WithEvents KeyPCmd As System.Windows.Forms.Button
    Friend WithEvents KeyFCmd As System.Windows.Forms.Button
    Friend WithEvents Key요Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyShiftCmd As System.Windows.Forms.Button
    Friend WithEvents KeyQCmd As System.Windows.Forms.Button
    Friend WithEvents KeyGCmd As System.Windows.Forms.Button
    Friend WithEvents Key우Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyRCmd As System.Windows.Forms.Button
    Friend WithEvents KeyHCmd As System.Windows.Forms.Button
    Friend WithEvents Key유Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyReturnCmd As System.Windows.Forms.Button
    Friend WithEvents KeySCmd As System.Windows.Forms.Button
    Friend WithEvents KeyICmd As System.Windows.Forms.Button
    Friend WithEvents Key으Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyTCmd As System.Windows.Forms.Button
    Friend WithEvents KeyJCmd As System.Windows.Forms.Button
    Friend WithEvents Key이Cmd As System.Windows.Forms.Button
    Friend WithEvents KeyClsCmd As System.Windows.Forms.Button
    Friend WithEvents KeyRetCmd As System.Windows.Forms.Button
    Friend WithEvents KeyCalCmd As System.Windows.Forms.Button
End Class
