' Keeps this form's gcd and tps working values in fixed-size arrays, builds its designer controls
' on construction, and releases its component container when it is disposed explicitly.
Partial Public Class MipChitFrm
    Inherits System.Windows.Forms.Form

    'Windows Form 디자이너에 필요합니다.

#Region "전역변수"

    'gcd테이블
    Dim Mig(150) As basChitWrite.MipGods
    ''' <summary>
    ''' Bound 150 is the upper index, so each array has 151 slots, 0 through 150; index 151 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim GcdNo(150) As Decimal

    Dim GcdName(150) As String
    Dim GcdKyg(150) As String
    Dim GcdBarcode(150) As String
    Dim GcdTax(150) As Integer
    Dim GcdZtax(150) As Integer
    Dim GcdBoxSu(150) As Decimal

    'tps테이블
    Dim TpsMeip1(150) As Decimal
    Dim TpsMeip2(150) As Decimal
    Dim TpsMech1(150) As Decimal
    Dim TpsMech2(150) As Decimal
    Dim TpsBarcode(150) As String
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because it creates the designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "DISPOSE"
    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added none, and it is only released when
        ' disposing is True.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in every case so the base form still frees its own resources.
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
