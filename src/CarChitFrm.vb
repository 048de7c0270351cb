' Declares a Windows Forms form, built with the designer, that holds entry-screen state in private
' fields. The fields include date parts, stage counters, backup and current quantities, and
' fixed-size arrays sized to the same bound. Dispose frees the designer's component container and
' then always hands off to the base form. The constructor only runs InitializeComponent.
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Imports bbpdaapi.bbMenhwaSys
Imports bbpdaapi.bbMainSys

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CarChitFrm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True for an explicit Dispose call and False when run from the finalizer, so
        ' managed components are released only on the explicit path.
        If disposing Then
            ' The container stays Nothing when the designer created no components that need one,
            ' so this check avoids a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs whether disposing is True or False, so the base form always cleans up its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event procedures to these buttons and text boxes.
    ''' </summary>
    Friend WithEvents ChtGdsHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo2Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo1Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Cmd As System.Windows.Forms.Button

#Region "[ Class Variable Part ]"

    '==============================================================================
    '=============================================================[ Class Variable ]
    Private fiSw As Integer                                     '------ fiSw ---------
    ''' <summary>
    ''' Year, month and day are kept as separate integers rather than as one date value.
    ''' </summary>
    Private fiYear, fiMon, fiDay As Integer                     '------ 날짜일자 변수 ----
    Private foCarChitChtNo As Long                              '------ foCarChitChtNo ------

    '------ 거래처 도움말 변수 -----------------------
    Private fiChitInput As Integer                              '----- 장부입력단계 -------
    Private fiGodsInput As Integer                              '----- 물품입력단계 -------
    Private fiEditRow As Integer                                '----- 물품수정 행번호 -----
    Private fiEditCol As Integer                                '----- 물품수정 열번호 -----
    Private fiGdsHelpRun As Integer                             '------ 물품도움말 실행여부 --------------

    '------ 수정 및 저장용 변수 ----------------------
    Private fsTextBak As String
    Private Eip As basChitWrite.ExtChit
    ''' <summary>
    ''' VB array bounds are inclusive, so each of these arrays has 151 slots, indexed 0 to 150.
    ''' </summary>
    Private Eig(150) As basChitWrite.ExtGods
    ''' <summary>
    ''' These arrays share one bound, so a single row index can address the same slot in each of
    ''' them.
    ''' </summary>
    Private GcdNo(150) As Decimal
    Private GcdName(150), GcdKyg(150), GcdBarcode(150) As String
    Private GcdTax(150), GcdZtax(150) As Integer
    Private GcdBoxSu(150) As Decimal
    ''' <summary>
    ''' The Bak values sit beside the current values in the next line and can hold an earlier copy
    ''' of them.
    ''' </summary>
    Private fcBakEcgSu, fcBakEcgBox, fcBakEcgEa As Decimal
    Private fcEcgGdsKey, fcBakGdsKey, fcEcgSu, fcEcgBox, fcEcgEa As Decimal
    Private fcEcgSu2 As Decimal                                 '------ 반품 원수량 ---------------------
    Private fiEcgSss1, fiEcgSss2, fiEcgSss3 As Integer          '------ 재고이동번호(보낸, 받은, 지점) -----------
    Private fiEcgSss4, fiEcgSss5 As Integer                     '------ 재고반품(반품창고) , 공급원장번호 -----------
    Private fcGcdNo As Decimal
    Private fiBakGdsNo0 As Integer
    Private fiBakGdsNo1 As Integer
    Private fiBakGdsNo2 As Integer
    Private fsGcdName, fsGcdKyg, fsGcdBarcode As String
    Private fiGcdTax, fiGcdZtax As Integer
    Private fcGcdBoxSu As Decimal

    '------ 고객 및 거래처 도움말 변수 --------------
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

    '------ 행, 열 변수 ------------------------------
    Private foMaxRow As Long
    Private foMaxCol As Long

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
