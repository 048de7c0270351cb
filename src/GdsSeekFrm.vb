' Declares a Windows Forms form whose constructor builds its controls through InitializeComponent
' and whose Dispose override releases the designer's component container. The text boxes and
' buttons are Friend WithEvents fields, so Handles clauses can attach to their events. The
' remaining private fields hold form-wide state shared by the form's methods.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GdsSeekFrm
    Inherits System.Windows.Forms.Form

#Region " Windows 양식 디자이너에서 생성한 코드 "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form is constructed first so that InitializeComponent has a live form to add
        ' its controls to.
        MyBase.New()

        '이 호출은 Windows 양식 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    '폼이 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' Components are released only on an explicit dispose, and components stays Nothing
            ' when no designer component needed a container.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base dispose runs on every call, whether or not disposing is set.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 양식 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ChtTrsNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPsnNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsKygTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo2Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo1Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Cmd As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ChtGdsViewCmd As System.Windows.Forms.Button
#End Region

    Dim fiSw As Integer
    Dim fsSeltSQL As String

    Dim foMaxRow As Long
    Dim foMaxCol As Long

    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer

    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer

    Dim fcSetPsnKey As Decimal
    Dim foSetPsnNo As Long

    Dim fcSetTrsKey As Decimal
    Dim foSetTrsNo As Long
    Dim fcSetGdsKey As Decimal
    Dim fcSetGdsNos As Decimal

End Class
