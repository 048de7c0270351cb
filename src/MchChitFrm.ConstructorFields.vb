' Sets up the form through designer initialization, disposes its component container on explicit
' disposal, and declares per-form arrays for goods data.
Imports System.Data.SqlServerCe

Partial Public Class MchChitFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    '폼이 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True, while MyBase.Dispose runs in both
        ' cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.

#End Region

    ''' <summary>
    ''' Each array has upper bound 150, so it holds 151 slots, indices 0 through 150.
    ''' </summary>
    Dim Mig(150) As basChitWrite.MipGods
    Dim GcdNo(150) As Decimal
    Dim GcdName(150) As String
    Dim GcdKyg(150) As String
    Dim GcdBarcode(150) As String    '2009.06.04
    Dim GcdTax(150) As Integer
    Dim GcdZtax(150) As Integer
    Dim GcdBoxSu(150) As Decimal
    '도매.메이커  '2011.07.20
    Dim TpsMeip1(150) As Decimal
    Dim TpsMeip2(150) As Decimal
    Dim TpsMech1(150) As Decimal
    Dim TpsMech2(150) As Decimal
    Dim TpsBarcode(150) As String   '2020.05.25

End Class
