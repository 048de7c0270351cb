' Declares the controls and private working state of the MchChitFrm Windows Forms form, with no
' methods or logic. The controls are buttons, text boxes, labels, panels, check boxes and radio
' buttons. The state fields form groups: current entry values (Mcg), their Bak counterparts, goods
' and price values (Gcd, Tps), the five Sss fields with their own comments, and customer, bank and
' setting numbers.
Imports System
Imports basChitWrite = bbpdaapi.basChitWrite
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MchChitFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disposing this IContainer disposes every component added to it, so anything placed in it
    ''' ends with the container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend makes each control reachable anywhere in the assembly, and WithEvents lets methods
    ''' bind to its events with Handles; assigning a different control to one of these fields moves
    ''' that binding to the new instance.
    ''' </summary>
    Friend WithEvents ChtTotCmd As System.Windows.Forms.Button
    Friend WithEvents ChtView2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtViewCmd As System.Windows.Forms.Button
    Friend WithEvents GotoEndCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgDnCmd As System.Windows.Forms.Button
    Friend WithEvents GotoDownCmd As System.Windows.Forms.Button
    Friend WithEvents GotoUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoPgUpCmd As System.Windows.Forms.Button
    Friend WithEvents GotoHomeCmd As System.Windows.Forms.Button
    Friend WithEvents InitColsCmd As System.Windows.Forms.Button
    Friend WithEvents ChtTitleCmd As System.Windows.Forms.Button
    Friend WithEvents GdsInputFme As System.Windows.Forms.Panel
    Friend WithEvents GdsInputExtFme As System.Windows.Forms.Panel
    Friend WithEvents ChtGdsIrt2Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtGdsIrt1Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtGdsIikTxt As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ChtGdsWongaTxt As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents ChtGdsBugaTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsBugaCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsGumTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsGumCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsGDangaTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsGDangaCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsTaxCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsDanga1Cmd As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ChtGdsBpmChk As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The Tps controls come in numbered sets: Su1 to Su6, and Danga3 to Danga6 with matching Date
    ''' labels, so code that addresses them by number must keep that numbering aligned.
    ''' </summary>
    Friend WithEvents ChtTpsSu6Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsSu5Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsSu4Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsSu3Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsSu2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsSu1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsDanga6Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsDate6Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTpsDanga5Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsDate5Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTpsDanga4Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsDate4Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtTpsDanga3Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTpsDate3Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtGdsSuTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsSuCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsHelpCmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtGdsNo2Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo1Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Txt As System.Windows.Forms.TextBox
    Friend WithEvents ChtGdsNo0Cmd As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' RadioButtons exclude each other only within the same parent container, so ChtMsu0Opt and
    ''' ChtMsu1Opt act as one choice only while they share a parent.
    ''' </summary>
    Friend WithEvents ChtMsu1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents ChtMsu0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ChtGdsSuChk As System.Windows.Forms.CheckBox
    Friend WithEvents ChtGdsSuDanCmd As System.Windows.Forms.Button
    Friend WithEvents ChtPsnTrsChk As System.Windows.Forms.CheckBox
    Friend WithEvents ChtPrsSeltCmd As System.Windows.Forms.Button

    ''' <summary>
    ''' Class-level Dim fields are Private; numeric fields start at zero, while String fields start
    ''' as Nothing rather than an empty string, so reads before the first assignment must allow for
    ''' Nothing.
    ''' </summary>
    Dim fiSw As Int32
    Dim fsCc As String
    Dim fiYear As Int32
    Dim fiMon As Int32
    Dim fiDay As Int32
    Dim fiGsPdanga As Int32
    Dim fiGsBgBanol As Int32
    Dim fiDcIik As Int32
    Dim fiYsIik As Int32
    Dim fiYsIik2 As Int32
    ''' <summary>
    ''' Int64, like fiMcgSss2, so a value can pass between the two without narrowing.
    ''' </summary>
    Dim foMchChitChtNo As Int64

    Dim fiChitInput As Int32
    Dim fiGodsInput As Int32
    Dim fiEditRow As Int32
    Dim fiEditCol As Int32
    Dim fiGdsHelpRun As Int32

    ''백 키
    Dim fsCarryBak As String
    Dim fsNowBak As String
    Dim fsHabBak As String
    Dim fsOisangBak As String
    Dim fsTextBak As String
    Dim fcChtNmiji As Decimal

    ''전표 및 상품 변수선언
    Dim Mip As basChitWrite.MipChit

    ''' <summary>
    ''' Each fcBak decimal has a current fcMcg field with the same suffix and type (Su, Box, Ea,
    ''' Danga, Hab, GDanga, EdtGum, Buga), so copying between a pair keeps full precision.
    ''' </summary>
    Dim fcBakMcgSu As Decimal
    Dim fcBakMcgBox As Decimal
    Dim fcBakMcgEa As Decimal
    Dim fcBakMcgDanga As Decimal
    Dim fcBakMcgHab As Decimal
    Dim fcBakMcgGDanga As Decimal

    Dim fcMcgEdtGum As Decimal
    Dim fcBakMcgEdtGum As Decimal
    Dim fcBakMcgBuga As Decimal

    Dim fcMcgGdsKey As Decimal      '' 자동입력된 상품코드
    Dim fcBakGdsKey As Decimal      '' 백키

    ''' <summary>
    ''' Decimal keeps quantities and amounts in base ten, so a sum such as 0.1 + 0.2 is exactly 0.3,
    ''' where Double would round.
    ''' </summary>
    Dim fcMcgSu As Decimal
    Dim fcMcgBox As Decimal
    Dim fcMcgEa As Decimal
    Dim fcMcgSu2 As Decimal

    Dim fcMcgDanga As Decimal
    Dim fcMcgGDanga As Decimal
    Dim fcMcgHab As Decimal
    Dim fcMcgGum As Decimal
    Dim fcMcgBuga As Decimal
    Dim fcMcgNtx As Decimal
    Dim fcMcgZtax As Decimal
    Dim fiMcgPasonChk As Int32
    Dim fcMcgPDanga As Decimal

    Dim fcMcgIik As Decimal
    Dim fcMcgIrt1 As Decimal        ' 전표상세에서 사용
    Dim fcMcgIrt2 As Decimal

    Dim fcMcgChaek As Decimal
    Dim fiMcgChaChk As Int32

    ''' <summary>
    ''' Of the five Sss fields, only Sss2 is Int64, matching foMchChitChtNo.
    ''' </summary>
    Dim fiMcgSss1 As Int32          '거래일자
    Dim fiMcgSss2 As Int64          '전표번호
    Dim fiMcgSss3 As Int32          '거래구분
    Dim fiMcgSss4 As Int32          '정리번호
    Dim fiMcgSss5 As Int32          '회계연도

    ''상품코드
    Dim fcGcdNo As Decimal
    ''' <summary>
    ''' Int32, while fcGcdNo is Decimal, so converting a code between them rounds away any fraction
    ''' and overflows outside the Int32 range.
    ''' </summary>
    Dim fiBakGdsNo0 As Int32
    Dim fiBakGdsNo1 As Int32
    Dim fiBakGdsNo2 As Int32

    Dim fsGcdName As String         '' 화면에 출력
    Dim fsGcdKyg As String          '' 화면에 출력
    Dim fsGcdBarcode As String            '' 화면에 출력
    ''' <summary>
    ''' Int32 does not limit the field to the two listed codes, so other values are not excluded by
    ''' the type.
    ''' </summary>
    Dim fiGcdTax As Int32           '' 과세구분  1 과세    2 면세
    Dim fiGcdZtax As Int32          '' 전표세구분 1 과세    2 면세
    Dim fcGcdBoxSu As Decimal       '' 박스당 수량

    Dim fcTpsMeip1 As Decimal       '' 화면에 출력
    Dim fcTpsMeip2 As Decimal       '' 화면에 출력
    Dim fcTpsMech1 As Decimal       '' 화면에 출력
    Dim fcTpsMech2 As Decimal       '' 화면에 출력
    Dim fsTpsBarcode As String            '' 화면에 출력

    Dim fcLstDanga As Decimal       '' 화면에 출력
    Dim fcGcdMeip As Decimal        '' 화면에 출력
    Dim fcGcdDanga As Decimal       '' 화면에 출력
    Dim fcGcdDanga2 As Decimal      '' 화면에 출력
    Dim fcGcdDanga3 As Decimal      '' 화면에 출력

    Dim fcGcdMech As Decimal        '' 화면에 출력
    Dim fcGcdMech2 As Decimal      '' 데이터 베이스
    Dim fcGcdMech3 As Decimal      '' 데이터 베이스

    Dim fcGcdSpMech As Decimal      '' 화면에 출력
    Dim fcGcdSpMech2 As Decimal      '' 화면에 출력
    Dim fcGcdSpMech3 As Decimal      '' 화면에 출력

    Dim fcGcdSome As Decimal      '' 특매수량 
    Dim fcGcdSome2 As Decimal      '' 특매수량 

    Dim fcGcdYsIrt As Decimal       '' 화면에 출력

    '' 거래처 관련변수
    Dim foPsnNo As Int64
    ''' <summary>
    ''' Each of these fields pairs an Int64 number with a String name: foPsnNo with fsPsnName,
    ''' foTrsNo with fsTrsName, foBnkNo with fsBnkName, and foBnkNo2 with fsBnkName2.
    ''' </summary>
    Dim fsPsnName As String
    Dim fiPsnSangcha As Int32

    Dim foTrsNo As Int64
    Dim fsTrsName As String
    Dim fsTrsPsn As String
    Dim fiTrsIO As Int32
    Dim foTrsDam As Int64

    Dim foBnkNo As Int64
    Dim fsBnkName As String

    Dim foBnkNo2 As Int64
    Dim fsBnkName2 As String

    ''' <summary>
    ''' foSetPsnNo and foSetBnkNo have the same types as foPsnNo and foBnkNo, so values assign
    ''' directly between the Set fields and the current ones.
    ''' </summary>
    Dim foSetPsnNo As Int64
    Dim foSetBnkNo As Int64
    Dim fiSetAuto As Int32

    ''' <summary>
    ''' Int64, while fiEditRow and fiEditCol are Int32: a comparison widens the Int32 side, but
    ''' copying a value above Int32.MaxValue into them raises OverflowException.
    ''' </summary>
    Dim foMaxRow As Int64
    Dim foMaxCol As Int64

End Class
