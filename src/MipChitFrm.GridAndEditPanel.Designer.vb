Imports System.Data.SqlServerCe
Partial Class MipChitFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ChtTpsDate3Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTpsDanga2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsDate2Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTpsDanga1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsSu6Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsSu5Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsSu4Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsSu3Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsSu2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsSu1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsBpmChk As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ChtGdsMeip1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsTaxCmd As System.Windows.Forms.Button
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
    Friend WithEvents GdsInputExtFme As System.Windows.Forms.Panel
    Friend WithEvents ChtGdsBugaTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsBugaCmd As System.Windows.Forms.Button
End Class
