Imports bbpdaapi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GdsAmntFrm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the runtime finalizer calls this, and managed objects must not
        ' be touched then. components stays Nothing when the designer added no non-control
        ' components, so both checks are needed.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the form's own window handle and child controls are still released
        ' when the components branch is skipped.
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ChtGdsPanmeTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsDangaTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsBarClsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNotChk As System.Windows.Forms.CheckBox
    Friend WithEvents ChtGdsAbcdTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtSeqLbl As System.Windows.Forms.Label
    Friend WithEvents ChtDeleteCmd As System.Windows.Forms.Button

    Friend WithEvents ChtSendCmd As System.Windows.Forms.Button
    Friend WithEvents ChtSendMsgLbl As System.Windows.Forms.Label

    Dim fiSw As Integer
    Dim fsSeltSQL As String
    Dim foMaxRow As Long
    Dim foMaxCol As Long

    Dim fiTotRow As Integer                                      'Datatable의 총건수..
    Dim fiLastRow As Integer
    Dim fiGdsRow As Integer

    Dim fiGdsEdit As Integer
    Dim fiGdsHelpRun As Integer                                  '상품검색을 요청하였을때의 KEY VALUE..
    ''' <summary>
    ''' A field initializer runs when the form is constructed, before InitializeComponent, so this
    ''' printer object exists for the form's whole lifetime even if nothing is printed.
    ''' </summary>
    Dim BbPrt As New Bluebird.BIP.Printer.Printer          'BlueBird POS프린터..
    '환경파일에 접속된 MSSQL DB를 사용한다..
    Dim fiWelderixDbConnect As Integer                                '환경파일내 설정한 접속DB의 coding..
    ''' <summary>
    ''' Each barcode is stored once per product, so a barcode that is already stored identifies an
    ''' existing product rather than a new one.
    ''' </summary>
    Dim fsGdsBar As String                                       '상품을 구분할 수 있는 바코드(상품마다 중복되지않는 유일값)
    Dim fcGdsKey As Decimal
    Dim fiGdsNo0 As Integer                                      '코드 AREA 0번째..
    Dim fiGdsNo1 As Integer                                      '코드 AREA 1번째..
    Dim fiGdsNo2 As Integer                                      '코드 AREA 2번째..
    Dim fsGdsName As String                                      '상품명..
    Dim fsGdsKyg As String                                       '확정영업기준 의상품명과.동일..
    Dim fcGdsBoxSu As Decimal                                   'BOX당 낱개수량.(CF기준)
    Dim fcGdsBox As Decimal                                     'BOX수량
    Dim fcGdsEa As Decimal                                       '낱개수량..
    Dim fcGdsSu As Decimal                                      '실제수량(PC에서 환산 EA)
    ''' <summary>
    ''' These Bak fields are a separate set from fsGdsBar, fcGdsSu, fcGdsBox and fcGdsEa, so
    ''' assigning one set leaves the other unchanged.
    ''' </summary>
    Dim fsBakGdsBar As String                                    '상품을 구분할 수 있는 바코드(상품마다 중복되지않는 유일값)
    Dim fcBakGdsSu As Decimal                                   '실제수량(PC에서 환산 EA)
    Dim fcBakGdsBox As Decimal
    Dim fcBakGdsEa As Decimal

    '거래 Table컬럼 필드변수..
    Dim foHanNos As Long                                         '자동 SEQ       (IDENTITY만 가능)
    ''' <summary>
    ''' Kept as Long because a date prefix followed by four digits passes Integer's 2,147,483,647
    ''' limit once the prefix reaches seven digits.
    ''' </summary>
    Dim foHanNo As Long                                          'GDS_DATE+0000 (SEQ 대신 자동설정)
    Dim fsHanBarcode As String                                   'L3_BARCODE     (화면입력)
    Dim fsHanBarcdchk As String                                  '체크바코드      (화면입력)
    Dim fcHanGdsKey As Decimal                                  'GDS_KEY        (화면입력)
    Dim fcHanGdsNo As Decimal                                   '입력순서        (입력후 자동치환하여 변경가능..)
    Dim fsHanGdsName As String                                   'GDS_NAME      (화면입력)
    Dim fsHanGdsKyg As String                                    'KYG_NAME      (상품데이타 Read후 설정)
    Dim fiHanTax As Integer                                      'TAX_FREE       (상품데이타 Read후 설정기본은 0(Dft,1.면세,2.소주,5.과세) DataGrid에서 변경가능..)
    Dim foHanBoxsu As Long                                       'BOX_SU1        (상품데이타 Read후 설정)
    Dim fcHanMeip As Decimal                                     'MEIP
    Dim fcHanIdanga As Decimal                                   'IDANGA
    Dim fcHanMeip2 As Decimal                                    'MEIP2
    Dim fcHanIdanga2 As Decimal                                  'IDANGA2
    Dim fcHanMech As Decimal                                     'MECH
    Dim fcHanMech2 As Decimal                                    'MECH2

    ''' <summary>
    ''' Box and unit counts are whole numbers held as Long, while fcHanSu is Decimal and can carry a
    ''' fractional quantity.
    ''' </summary>
    Dim foHanBox As Long                                         'BOX
    Dim foHanEa As Long                                          'EA
    Dim fcHanSu As Decimal                                       'SU
    Dim fcHanDanga As Decimal                                    'DANGA
    Dim fcHanGdanga As Decimal                                   'GDANGA
    Dim fcHanHab As Decimal                                      'HAB
    Dim fcHanGum As Decimal                                      'GUM
    Dim fcHanBuga As Decimal                                     'BUGA
    Dim fiHanBpsss As Integer                                    'BPSSS          (등록시자동설정 1)
    Dim fiHanDcsss As Integer                                    'DCSSS          (등록시자동설정 1)
    Dim fiHanDel As Integer                                      'DEL            (등록시자동설정 1)

    Dim fiHanSss1 As Integer                                     'SSS1           (전송시자동설정 0,전송후 1)
    Dim fiHanSss2 As Integer                                     'SSS2           (전송시자동설정 0,1차전송후 1,)
    Dim fiHanSss3 As Integer                                     'SSS3           (전송시자동설정 0,2차전송후 1,)
    Dim fiHanSss4 As Integer                                     'SSS4           (전송시자동설정 0,3차전송후 1,)
    Dim fiHanSss5 As Integer                                     'SSS5           (전송시자동설정 0,4차전송후 1,)

    ''' <summary>
    ''' InitializeComponent creates the controls and fills the WithEvents fields above. Until it
    ''' returns they are Nothing, and any code that uses a control must run after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
