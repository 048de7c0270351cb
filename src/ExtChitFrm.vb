' Builds a Windows Forms form from designer code and declares its private working state. The
' constructor creates the controls, and Dispose releases the component container. The control
' fields cover a DataGrid, navigation and column buttons, and a panel of goods text boxes, each
' paired with a button. The state fields hold date parts, a chit record, fixed-size goods arrays,
' and backup copies of quantities and goods numbers.
Imports System.Data.SqlServerCe
Imports bbpdaapi.WinCall

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ExtChitFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The base constructor runs first, then InitializeComponent creates every WithEvents control,
    ''' so any code that reads those fields has to run after construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub

    'Form은 컴포넌트 목록을 정리하는데 사용하는
    'Dispose를 재정의합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only when disposing is True, which means an explicit
        ' Dispose call and not finalization, and the Nothing check covers a form that never
        ' created a component container.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form disposal runs whether or not disposing is True, so the form's own
        ' resources are released on both paths.
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    'Windows Form 디자이너에는 Windows Form 디자이너를 사용하여
    '수정하는 방법이 필요합니다.
    '코드 편집기를 사용하여 수정하지 마십시오.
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
    Friend WithEvents ChtGdsHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo2Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo1Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Cmd As System.Windows.Forms.Button

#End Region
    ''' <summary>
    ''' Until they are assigned, the Integer and Long fields read as 0 and the String fields read as
    ''' Nothing, so the date parts, switches and counters start at zero.
    ''' </summary>
    Private fiSw As Integer
    Private fiYear As Integer
    Private fiMon As Integer
    Private fiDay As Integer
    Private foExtChitChtNo As Long
    Private fiExtChitIO As Integer

    Private fiChitInput As Integer
    Private fiGodsInput As Integer
    Private fiEditRow As Integer
    Private fiEditCol As Integer
    Private fiGdsHelpRun As Integer

    Private fsTextBak As String

    Private Eip As ExtChit                                     '영수증 구조체 
    ''' <summary>
    ''' VB array bounds are inclusive, so Eig(150) and each Gcd array hold 151 slots with indices 0
    ''' through 150, and their equal sizes let one index address the same slot in each.
    ''' </summary>
    Private Eig(150) As ExtGods                                '영수증 상품 구조체
    Private GcdNo(150) As Decimal
    Private GcdName(150) As String
    Private GcdKyg(150) As String
    Private GcdBarcode(150) As String
    Private GcdTax(150) As Integer
    Private GcdZtax(150) As Integer
    Private GcdBoxSu(150) As Decimal
    ''' <summary>
    ''' These Bak Decimals match the fcEcgSu, fcEcgBox and fcEcgEa fields below in name and type, so
    ''' each current value has a slot that can hold an earlier copy.
    ''' </summary>
    Private fcBakEcgSu As Decimal
    Private fcBakEcgBox As Decimal
    Private fcBakEcgEa As Decimal
    Private fcEcgGdsKey As Decimal
    Private fcBakGdsKey As Decimal
    Private fcEcgSu As Decimal
    Private fcEcgBox As Decimal
    Private fcEcgEa As Decimal
    Private fcEcgSu2 As Decimal
    Private fiEcgSss1 As Integer
    Private fiEcgSss2 As Integer
    Private fiEcgSss3 As Integer
    Private fiEcgSss4 As Integer
    Private fiEcgSss5 As Integer
    Private fcGcdNo As Decimal
    Private fiBakGdsNo0 As Integer
    Private fiBakGdsNo1 As Integer
    Private fiBakGdsNo2 As Integer
    Private fsGcdName As String
    Private fsGcdKyg As String
    Private fsGcdBarcode As String
    Private fiGcdTax As Integer
    Private fiGcdZtax As Integer
    Private fcGcdBoxSu As Decimal
    Private foPsnNo As Long
    Private fsPsnName As String
    Private foTrsNo As Long
    Private fsTrsName As String
    Private fsTrsPsn As String
    Private foBnkNo As Long
    Private fsBnkName As String
    Private foBnkNo2 As Long
    Private fsBnkName2 As String
    Private foSetPsnNo As Long
    Private foSetBnkNo As Long
    ''' <summary>
    ''' foMaxRow and foMaxCol are Long while fiEditRow and fiEditCol are Integer, so comparing them
    ''' widens the Integer side before the test.
    ''' </summary>
    Private foMaxRow As Long
    Private foMaxCol As Long

End Class
