Partial Class GdsSeekFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ChtJmnChk As System.Windows.Forms.CheckBox
    Friend WithEvents ChtMipChk As System.Windows.Forms.CheckBox
    Friend WithEvents ChtCarChk As System.Windows.Forms.CheckBox
    Friend WithEvents ChtMchChk As System.Windows.Forms.CheckBox
End Class
