' Loads, clears, stamps, copies and displays one goods slip. The slip lives in a header record
' (Mip) and 150 line slots (Mig), plus parallel arrays (Gcd*, Tps*) that share the same 1-based
' slot index. ftReadMchChit copies a slip from the read buffers into these working buffers, and
' ftMipChitClear blanks them. ftComputeChitRtn stamps the form's date and slip number on them, and
' ftMoveMipToMct copies them into Mct/Mcg. For display, ftDisplayGdsEditRtn builds the grid's rows
' from ChtEditPda, ftInitColsRtn styles its columns, and ftDisplayChtGods fills grid row n from
' slot n+1; the goods-help button adds selected goods into empty slots.
Option Explicit On

Imports System.Data.SqlServerCe
Imports System.Data
Imports bbpdaapi.bbpdaapi

Partial Public Class MchChitFrm
    Inherits System.Windows.Forms.Form

    '전표조회후 수정처리

    ' 전표작성처리

    ' 화면 상품 처리정보

    ' 2015/03/09 추가

    Private Sub ftReadMchChit()
        ' 전표 데이타 읽기
        GtReadMchChit(fiYear, fiMon, fiDay, CLng(Val(ChtNoTxt.Text)), 0)

        ' FmChit에 읽어온 데이타 설정
        Mip.GiMctYear = MctRead.GiMctYear
        Mip.GiMctMon = MctRead.GiMctMon
        Mip.GiMctDay = MctRead.GiMctDay
        Mip.GsMctDate = MctRead.GsMctDate
        Mip.GiMctIO = MctRead.GiMctIO
        Mip.GoMctChtNo = MctRead.GoMctChtNo
        Mip.GiMctGubun = MctRead.GiMctGubun
        Mip.GiMctTax = MctRead.GiMctTax
        Mip.GiMctCarBank = MctRead.GiMctCarBank

        ' Keys to the branch, trading partner and bank; the lookups below turn them into names for
        ' display.
        Mip.GcMctPsnKey = MctRead.GcMctPsnKey
        Mip.GcMctTrsKey = MctRead.GcMctTrsKey
        Mip.GcMctBankKey = MctRead.GcMctBankKey
        Mip.GcMctHab = MctRead.GcMctHab
        Mip.GcMctGum = MctRead.GcMctGum
        Mip.GcMctBuga = MctRead.GcMctBuga
        Mip.GcMctNtx = MctRead.GcMctNtx
        Mip.GcMctZtax = MctRead.GcMctZtax
        Mip.GcMctDc = MctRead.GcMctDc


        Mip.GcMctJikup = MctRead.GcMctJikup
        Mip.GcMctMiji = MctRead.GcMctMiji
        Mip.GcMctBanpum = MctRead.GcMctBanpum
        Mip.GcMctPason = MctRead.GcMctPason
        Mip.GcMctIik = MctRead.GcMctIik
        Mip.GcMctIrt1 = MctRead.GcMctIrt1
        Mip.GcMctIrt2 = MctRead.GcMctIrt2
        Mip.GcMctChaek = MctRead.GcMctChaek
        ' 2016/02/05 추가
        Mip.GcMctUnban = MctRead.GcMctUnban
        Mip.GcMctSangha = MctRead.GcMctSangha
        ' 2016/02/05 추가 끝

        Mip.GcMctBillKey = MctRead.GcMctBillKey
        Mip.GcMctBill = MctRead.GcMctBill

        Mip.GsMctJikupdt = MctRead.GsMctJikupdt
        Mip.GsMctBigo1 = MctRead.GsMctBigo1
        Mip.GsMctBigo2 = MctRead.GsMctBigo2
        Mip.GsMctWrtDate = MctRead.GsMctWrtDate
        Mip.GsMctWrtTime = MctRead.GsMctWrtTime

        Mip.GiMctSss1 = MctRead.GiMctSss1
        Mip.GiMctSss2 = MctRead.GiMctSss2
        Mip.GiMctSss3 = MctRead.GiMctSss3
        Mip.GiMctSss4 = MctRead.GiMctSss4
        Mip.GiMctSss5 = MctRead.GiMctSss5
        Mip.GiMctSss6 = MctRead.GiMctSss6
        Mip.GiMctSss7 = MctRead.GiMctSss7
        Mip.GiMctSss8 = MctRead.GiMctSss8
        Mip.GiMctSss9 = MctRead.GiMctSss9
        Mip.GiMctSss10 = MctRead.GiMctSss10

        '   Module 내에서 사업장/거래처/은행 명칭 변수 세팅
        foPsnNo = GcPSkeyToPSno(Mip.GcMctPsnKey)
        ' The lookup returns 0 when nothing is found; only a nonzero result copies the name and
        ' Sangcha from the shared GsCdeName/GiCdeSangcha, so on 0 the previous fsPsnName and
        ' fiPsnSangcha are kept.
        If foPsnNo <> 0 Then
            fsPsnName = GsCdeName
            fiPsnSangcha = GiCdeSangcha
        End If

        ' Same pattern for the trading partner: name, Psn, IO and Dam are taken from shared lookup
        ' results only when the number is nonzero, otherwise the older values stay.
        foTrsNo = GcTSkeyToTSno(Mip.GcMctTrsKey)
        If foTrsNo <> 0 Then
            fsTrsName = GsCdeName
            fsTrsPsn = GsCdePsn
            fiTrsIO = GiTrsIO
            foTrsDam = GcCdeDamNo
        End If

        ' The bank lookup passes an extra argument; a zero result leaves fsBnkName unchanged.
        foBnkNo = GcESkeyToESno(Mip.GcMctBankKey, 107)
        If foBnkNo <> 0 Then
            fsBnkName = GsCdeName
        End If

        ' The second bank is always reset here rather than read from the slip.
        foBnkNo2 = 0
        fsBnkName2 = ""

        ' 전표 상품 데이타 설정
        For ix = 1 To 150
            ' All 150 slots are copied, including slots past the slip's last goods line, so empty
            ' slots take whatever McgRead holds for them.
            Mig(ix).GiMcgYear = McgRead(ix).GiMcgYear
            Mig(ix).GiMcgMon = McgRead(ix).GiMcgMon
            Mig(ix).GiMcgDay = McgRead(ix).GiMcgDay
            Mig(ix).GsMcgDate = McgRead(ix).GsMcgDate
            Mig(ix).GiMcgIO = McgRead(ix).GiMcgIO
            Mig(ix).GoMcgChtNo = McgRead(ix).GoMcgChtNo
            Mig(ix).GoMcgSeq = McgRead(ix).GoMcgSeq
            Mig(ix).GcMcgGdsKey = McgRead(ix).GcMcgGdsKey
            Mig(ix).GcMcgSu = McgRead(ix).GcMcgSu
            Mig(ix).GcMcgSu2 = McgRead(ix).GcMcgSu2
            Mig(ix).GcMcgDanga = McgRead(ix).GcMcgDanga
            Mig(ix).GcMcgGDanga = McgRead(ix).GcMcgGDanga
            Mig(ix).GcMcgHab = McgRead(ix).GcMcgHab
            Mig(ix).GcMcgGum = McgRead(ix).GcMcgGum
            Mig(ix).GcMcgBuga = McgRead(ix).GcMcgBuga
            Mig(ix).GcMcgNtx = McgRead(ix).GcMcgNtx
            Mig(ix).GcMcgZtax = McgRead(ix).GcMcgZtax
            Mig(ix).GiMcgPasonChk = McgRead(ix).GiMcgPasonChk
            Mig(ix).GcMcgPDanga = McgRead(ix).GcMcgPDanga
            Mig(ix).GcMcgIik = McgRead(ix).GcMcgIik
            Mig(ix).GcMcgChaek = McgRead(ix).GcMcgChaek

            ' 2015/03/06 수정
            Mig(ix).GiMcgChaChk = McgRead(ix).GiMcgChaChk
            ' 2015/03/06 수정 끝

            Mig(ix).GiMcgSss1 = McgRead(ix).GiMcgSss1
            Mig(ix).GiMcgSss2 = McgRead(ix).GiMcgSss2
            Mig(ix).GiMcgSss3 = McgRead(ix).GiMcgSss3
            Mig(ix).GiMcgSss4 = McgRead(ix).GiMcgSss4
            Mig(ix).GiMcgSss5 = McgRead(ix).GiMcgSss5

            ' These parallel arrays use the same index as Mig, so Mig(ix), GcdName(ix) and
            ' TpsMech1(ix) all describe one line; ftDisplayChtGods depends on this pairing.
            GcdNo(ix) = GcdReadNo(ix)
            GcdName(ix) = GcdReadName(ix)
            GcdKyg(ix) = GcdReadKyg(ix)
            GcdBarcode(ix) = GcdReadBarcode(ix)
            GcdTax(ix) = GcdReadTax(ix)
            GcdZtax(ix) = GcdReadZtax(ix)
            GcdBoxSu(ix) = GcdReadBoxSu(ix)

            ' TpsMech1 is later compared with the line's unit price to choose the marker in the
            ' quantity column.
            TpsMeip1(ix) = TpsReadMeip1(ix)
            TpsMeip2(ix) = TpsReadMeip2(ix)
            TpsMech1(ix) = TpsReadMech1(ix)
            TpsMech2(ix) = TpsReadMech2(ix)

            TpsBarcode(ix) = TpsReadBarcode(ix)

        Next ix
    End Sub

    ''' <summary>
    ''' Resets the header, the name fields and all 150 slots to a blank slip. Most numeric fields
    ''' become 0, but GiMctSss1 and fiTrsIO become 1. GcdNo(ix) = 0 is what ftGdsSeltMoveRtn treats
    ''' as a free slot.
    ''' </summary>
    Private Sub ftMipChitClear()
        ' 전표 Clear
        Mip.GiMctYear = 0
        Mip.GiMctMon = 0
        Mip.GiMctDay = 0
        Mip.GsMctDate = ""
        Mip.GiMctIO = 0
        Mip.GoMctChtNo = 0
        Mip.GiMctGubun = 0
        Mip.GiMctTax = 0
        Mip.GiMctCarBank = 0
        Mip.GcMctPsnKey = 0
        Mip.GcMctTrsKey = 0
        Mip.GcMctBankKey = 0
        Mip.GcMctHab = 0
        Mip.GcMctGum = 0
        Mip.GcMctBuga = 0
        Mip.GcMctNtx = 0
        Mip.GcMctZtax = 0
        Mip.GcMctDc = 0
        Mip.GcMctJikup = 0
        Mip.GcMctMiji = 0
        Mip.GcMctBanpum = 0
        Mip.GcMctPason = 0
        Mip.GcMctIik = 0
        Mip.GcMctIrt1 = 0
        Mip.GcMctIrt2 = 0
        Mip.GcMctChaek = 0
        ' 2016/02/05 추가
        Mip.GcMctUnban = 0  '대리점운반비
        Mip.GcMctSangha = 0 '상하차운반비
        ' 2016/02/05 추가 끝

        Mip.GcMctBillKey = 0
        Mip.GcMctBill = 0
        Mip.GsMctJikupdt = ""
        Mip.GsMctBigo1 = ""
        Mip.GsMctBigo2 = ""
        Mip.GsMctWrtDate = ""
        Mip.GsMctWrtTime = ""

        ' Sss1 starts at 1, the same value ftComputeChitRtn stamps, so a cleared slip and a
        ' computed slip agree on it.
        Mip.GiMctSss1 = 1
        Mip.GiMctSss2 = 0
        Mip.GiMctSss3 = 0
        Mip.GiMctSss4 = 0
        Mip.GiMctSss5 = 0
        Mip.GiMctSss6 = 0
        Mip.GiMctSss7 = 0
        Mip.GiMctSss8 = 0
        Mip.GiMctSss9 = 0
        Mip.GiMctSss10 = 0

        '  거래처 명칭 클리어
        foPsnNo = 0
        fsPsnName = ""
        fiPsnSangcha = 0
        foTrsNo = 0
        fsTrsName = ""
        fsTrsPsn = ""
        ' Trade IO resets to 1, not 0, unlike the other cleared fields.
        fiTrsIO = 1
        foTrsDam = 0
        foBnkNo = 0
        fsBnkName = ""
        foBnkNo2 = 0
        fsBnkName2 = ""

        ' 전표 상품 Clear
        For ix = 1 To 150
            ' Every slot is cleared, not only the used ones, so no earlier slip's goods can show
            ' through in the grid.
            Mig(ix).GiMcgYear = 0
            Mig(ix).GiMcgMon = 0
            Mig(ix).GiMcgDay = 0
            Mig(ix).GsMcgDate = ""
            Mig(ix).GiMcgIO = 0
            Mig(ix).GoMcgChtNo = 0
            Mig(ix).GoMcgSeq = 0
            Mig(ix).GcMcgGdsKey = 0
            Mig(ix).GcMcgSu = 0
            Mig(ix).GcMcgSu2 = 0
            Mig(ix).GcMcgDanga = 0
            Mig(ix).GcMcgGDanga = 0
            Mig(ix).GcMcgHab = 0
            Mig(ix).GcMcgGum = 0
            Mig(ix).GcMcgBuga = 0
            Mig(ix).GcMcgNtx = 0
            Mig(ix).GcMcgZtax = 0
            Mig(ix).GiMcgPasonChk = 0
            Mig(ix).GcMcgPDanga = 0
            Mig(ix).GcMcgIik = 0
            Mig(ix).GcMcgChaek = 0

            ' 2015/03/06 수정
            Mig(ix).GiMcgChaChk = 0
            ' 2015/03/06 수정 끝

            Mig(ix).GiMcgSss1 = 0
            Mig(ix).GiMcgSss2 = 0
            Mig(ix).GiMcgSss3 = 0
            Mig(ix).GiMcgSss4 = 0
            Mig(ix).GiMcgSss5 = 0

            GcdNo(ix) = 0
            GcdName(ix) = ""
            GcdKyg(ix) = ""
            GcdBarcode(ix) = ""
            GcdTax(ix) = 0
            GcdZtax(ix) = 0
            GcdBoxSu(ix) = 0

            TpsMeip1(ix) = 0
            TpsMeip2(ix) = 0
            TpsMech1(ix) = 0
            TpsMech2(ix) = 0
            TpsBarcode(ix) = ""

        Next ix

        ' 2015/09/23 원장이월미수금액 추가
        fcChtNmiji = 0
        ' 2015/09/23 원장이월미수금액 추가 끝

    End Sub

    ''' <summary>
    ''' Stamps the header and every slot with the form's date and slip number; amounts, keys and
    ''' goods data are left untouched. The header IO is always 2 here.
    ''' </summary>
    Private Sub ftComputeChitRtn()
        ' 전표 템프 데이타 생성
        Mip.GiMctYear = fiYear
        Mip.GiMctMon = fiMon
        Mip.GiMctDay = fiDay
        ' The same 8-character date string is built again for each slot below.
        Mip.GsMctDate = GsDate8(fiYear, fiMon, fiDay, 0, 0)
        Mip.GiMctIO = 2
        ' Val gives 0 for non-numeric text, so an empty slip-number box yields slip number 0.
        Mip.GoMctChtNo = CLng(Val(ChtNoTxt.Text))
        Mip.GsMctWrtDate = GsNowDate8(0)
        Mip.GsMctWrtTime = GsNowTime6(0)
        Mip.GiMctSss1 = 1

        ' The order checkbox sets Sss10 to 1 and each slot's IO to 3, while the header IO stays 2.
        If ChtJumunChk.Checked = False Then
            Mip.GiMctSss10 = 0
        Else
            Mip.GiMctSss10 = 1
        End If ' 2016/03/17

        For ix = 1 To 150
            Mig(ix).GiMcgYear = fiYear
            Mig(ix).GiMcgMon = fiMon
            Mig(ix).GiMcgDay = fiDay
            Mig(ix).GsMcgDate = GsDate8(fiYear, fiMon, fiDay, 0, 0)

            If ChtJumunChk.Checked = False Then
                Mig(ix).GiMcgIO = 2
            Else
                Mig(ix).GiMcgIO = 3 ' 주문
            End If

            Mig(ix).GoMcgChtNo = CLng(Val(ChtNoTxt.Text))
            ' Seq is the slot index 1..150, whether or not the slot holds goods.
            Mig(ix).GoMcgSeq = ix
        Next ix

        '     CARBANK: 0 : 카드구분이 조회 1 : 매출계좌번호,입금은행계좌 조회
        If Mip.GiMctIO = 1 Then
            If Mip.GcMctBankKey <> 0 Then   ' 통장번호가 있을 때
                Mip.GiMctCarBank = 0
            Else
                Mip.GiMctCarBank = 1
            End If
        End If
        ' GiMctIO was set to 2 above, so only this branch takes effect: no bank key gives CarBank
        ' 0 and any bank key gives 1, e.g. BankKey 0 → 0. The IO = 1 branch above maps the other
        ' way round.
        If Mip.GiMctIO = 2 Then
            If Mip.GcMctBankKey = 0 Then    ' 통장번호가 없을 때
                Mip.GiMctCarBank = 0
            Else
                Mip.GiMctCarBank = 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Afterwards Mct matches Mip and each Mcg(ix) matches Mig(ix); the header assignment repeats
    ''' on each pass with the same result.
    ''' </summary>
    Private Sub ftMoveMipToMct()
        ' 전표 원장 데이타 생성
        For ix = 1 To 150
            Mct = Mip
            Mcg(ix) = Mig(ix)
        Next ix

    End Sub

    Private Sub ftDisplayGdsEditRtn()
        ' 전표 화면 표시
        Dim cSQL As String
        ' Only ChtSeq comes from ChtEditPda (rows with ChtSeq > 0); the other columns are
        ' empty-string placeholders that give the grid its 26 named columns. ftInitColsRtn maps
        ' its styles to these names, and the number of rows decides how many grid rows exist.
        cSQL = " Select  ChtSeq As No,  " & _
                    "        '' As 상품명,  " & _
                    "       '' As 규격,  " & _
                    "        '' As 수량,  " & _
                    "        '' As 단가,  " & _
                    "        '' As 금액,  " & _
                    "        '' As 구분,  " & _
                    "        '' As 번호,  " & _
                    "        '' As 바코드,  " & _
                    "        '' As 박스수량,  " & _
                    "        '' As 박스,  " & _
                    "        '' As 낱개,  " & _
                    "        '' As 차액,  " & _
                    "        '' As 반품,  " & _
                    "        '' As 과세매출,  " & _
                    "        '' As 공급단가,  " & _
                    "        '' As 공급가,  " & _
                    "        '' As 세액,  " & _
                    "        '' As 면세매출,  " & _
                    "        '' As 영세매출,  " & _
                    "        '' As 원가단가,  " & _
                    "        '' As 매출원가,  " & _
                    "        '' As 매출이익,  " & _
                    "        '' As 매익율,  " & _
                    "        '' As 이익율,  " & _
                    "        '' As 기타  " & _
                "from    ChtEditPda  " & _
                "Where   ChtSeq>0  " & _
                "Order by ChtSeq "

        ' The grid stays hidden while it is rebound and its cells are written, then is shown again
        ' below.
        DataGrid1.Visible = False

        Dim oDA As New SqlCeDataAdapter(cSQL, GAdoCon)

        ' The table name must equal the MappingName set in ftInitColsRtn, or the column styles
        ' will not apply.
        Dim oDT As New DataTable("WelderixDataTable")
        Dim oDS As New BindingSource

        ' Finally disposes the command and adapter even if Fill throws; the exception still
        ' propagates to the caller.
        Try
            oDA.Fill(oDT)
        Finally
            oDA.SelectCommand.Dispose()
            oDA.Dispose()
        End Try
        oDS.DataSource = oDT

        DataGrid1.DataSource = oDS

        ' foMaxCol 26 matches the number of entries in ftInitColsRtn's column list, which loops up
        ' to it.
        foMaxRow = oDS.Count    ' 2015/06/30
        foMaxCol = 26           ' 2015/06/30

        ' With no rows, column styling and cell filling are skipped and the grid is shown empty.
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True

        ' With foMaxRow 0 this call does nothing.
        Call ftGotoDataGrid(0)
        Me.ChtTitleCmd.Text = ""

    End Sub

    ''' <summary>
    ''' Grid row iRow pairs with slot iRow + 1, and rows whose slot has goods key 0 keep the empty
    ''' cells from the query. Example: foMaxRow 3 with slot 2 empty fills rows 0 and 2 only.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim iRow As Long    ' 2012/01/05

        For iRow = 0 To foMaxRow - 1         ' 2012/01/05
            If Mig(iRow + 1).GcMcgGdsKey <> 0 Then
                Call ftDisplayChtGods(iRow)           ' 2012/01/05
            End If
        Next iRow
    End Sub

    ''' <summary>
    ''' Clears columns 1–25 and then fills them from slot iRow + 1. Column 0 (No) keeps the ChtSeq
    ''' value, and column 25 is left empty.
    ''' </summary>
    Private Sub ftDisplayChtGods(ByVal iRow As Integer)
        ' 전표 상품 화면 표시/출력
        Dim iX As Integer   ' 2011/08/27
        Dim cSu As String

        ' 2015/03/09 ADD
        iX = iRow + 1

        DataGrid1.Item(iRow, 1) = ""
        DataGrid1.Item(iRow, 2) = ""
        DataGrid1.Item(iRow, 3) = ""
        DataGrid1.Item(iRow, 4) = ""
        DataGrid1.Item(iRow, 5) = ""

        DataGrid1.Item(iRow, 6) = ""
        DataGrid1.Item(iRow, 7) = ""
        DataGrid1.Item(iRow, 8) = ""
        DataGrid1.Item(iRow, 9) = ""

        DataGrid1.Item(iRow, 10) = ""
        DataGrid1.Item(iRow, 11) = ""
        DataGrid1.Item(iRow, 12) = ""
        DataGrid1.Item(iRow, 13) = ""
        DataGrid1.Item(iRow, 14) = ""
        DataGrid1.Item(iRow, 15) = ""
        DataGrid1.Item(iRow, 16) = ""
        DataGrid1.Item(iRow, 17) = ""       ' 2015/03/10 수정
        DataGrid1.Item(iRow, 18) = ""
        DataGrid1.Item(iRow, 19) = ""
        ' 2015/07/29 수정
        DataGrid1.Item(iRow, 20) = ""
        DataGrid1.Item(iRow, 21) = ""
        DataGrid1.Item(iRow, 22) = ""
        DataGrid1.Item(iRow, 23) = ""
        DataGrid1.Item(iRow, 24) = ""
        DataGrid1.Item(iRow, 25) = ""
        ' 2015/07/29 수정 끝

        If Mig(iX).GcMcgGdsKey = 0 Then
        Else
            DataGrid1.Item(iRow, 1) = Trim(GcdName(iX))

            DataGrid1.Item(iRow, 2) = Trim(GcdKyg(iX))
            ' The quantity gets a marker only when TpsMech1 is nonzero, comparing absolute values
            ' with the unit price. Equal gives ●, a difference under 10 gives ○, a higher price
            ' gives ▲, and otherwise ▼. Example: TpsMech1 1000 with price 1005 gives ○, and with
            ' price 1200 gives ▲.
            cSu = GsCurToString122int(Mig(iX).GcMcgSu, 0)
            If TpsMech1(iX) <> 0 Then
                If GcAbs(TpsMech1(iX)) = GcAbs(Mig(iX).GcMcgDanga) Then
                    cSu = cSu & "●"
                ElseIf GcAbs(GcSub(GcAbs(TpsMech1(iX)), GcAbs(Mig(iX).GcMcgDanga), 2)) < 10 Then
                    cSu = cSu & "○"
                ElseIf GcAbs(Mig(iX).GcMcgDanga) > GcAbs(TpsMech1(iX)) Then
                    cSu = cSu & "▲"
                Else
                    cSu = cSu & "▼"
                End If
            End If

            DataGrid1.Item(iRow, 3) = cSu

            ' ChaChk codes 1, 11, 2 and 12 add △, ▲, ▽ and ▼ to the unit price; any other value
            ' adds nothing.
            cSu = GsCurToString122int(Mig(iX).GcMcgDanga, 0)

            ' 2015/03/09 수정
            Select Case Mig(iX).GiMcgChaChk   ' 2015/06/30
                Case 1
                    cSu = cSu & "△"
                Case 11
                    cSu = cSu & "▲"
                Case 2
                    cSu = cSu & "▽"
                Case 12
                    cSu = cSu & "▼"
                Case Else
            End Select

            DataGrid1.Item(iRow, 4) = cSu

            cSu = GsCurToString140(Mig(iX).GcMcgHab, 0)
            ' The amount is marked ▼ when the unit price is below PDanga, which is also shown in
            ' column 20.
            If Mig(iX).GcMcgDanga < Mig(iX).GcMcgPDanga Then ' 2015/08/26 단가와 전평단가 비교 저장값
                cSu = cSu & "▼"
            End If
            DataGrid1.Item(iRow, 5) = cSu

            ' Tax 0 shows blank; otherwise Ztax 0 shows 면세 and any other Ztax shows 영세.
            DataGrid1.Item(iRow, 6) = IIf(GcdTax(iX) = 0, "", IIf(GcdZtax(iX) = 0, "면세", "영세"))
            DataGrid1.Item(iRow, 7) = GsNos10(GcdNo(iX), 0)
            DataGrid1.Item(iRow, 8) = Trim(GcdBarcode(iX))

            DataGrid1.Item(iRow, 9) = GsCurToString122int(GcdBoxSu(iX), 0)
            ' The conversion leaves its results in the shared GcBox and GcEa, which are read on
            ' the next two lines before any other call can change them.
            Call GtSuBxConvertBoxEa(Mig(iX).GcMcgSu, GcdBoxSu(iX))
            DataGrid1.Item(iRow, 10) = GsCurToString122int(GcBox, 0)
            DataGrid1.Item(iRow, 11) = GsCurToString122int(GcEa, 0)

            DataGrid1.Item(iRow, 12) = GsCurToString140(Mig(iX).GcMcgChaek, 0)

            ' Column 13 shows 반품 only when PasonChk is 1. Column 14 is the supply value plus tax,
            ' e.g. Gum 10000 and Buga 1000 give 11000.
            DataGrid1.Item(iRow, 13) = IIf(Mig(iX).GiMcgPasonChk = 1, "반품", "") ' 반품 표시

            ' 과세매출/공급단가/공급가/세액
            DataGrid1.Item(iRow, 14) = GsCurToString140(Mig(iX).GcMcgGum + Mig(iX).GcMcgBuga, 0)
            DataGrid1.Item(iRow, 15) = GsCurToString122int(Mig(iX).GcMcgGDanga, 0)
            DataGrid1.Item(iRow, 16) = GsCurToString140(Mig(iX).GcMcgGum, 0)
            DataGrid1.Item(iRow, 17) = GsCurToString140(Mig(iX).GcMcgBuga, 0)

            ' 면세매출/영세매출
            DataGrid1.Item(iRow, 18) = GsCurToString140(Mig(iX).GcMcgNtx, 0)
            DataGrid1.Item(iRow, 19) = GsCurToString140(Mig(iX).GcMcgZtax, 0)

            ' 원가단가/매출원가/매출이익/매익율/이익율
            DataGrid1.Item(iRow, 20) = GsCurToString122int(Mig(iX).GcMcgPDanga, 0)
            ' Cost of sales is derived as total minus profit, e.g. Hab 12000 and Iik 3000 give
            ' 9000.
            DataGrid1.Item(iRow, 21) = GsCurToString140(Mig(iX).GcMcgHab - Mig(iX).GcMcgIik, 0)
            DataGrid1.Item(iRow, 22) = GsCurToString140(Mig(iX).GcMcgIik, 0)
            ' Both rate columns come from the same profit and total through GcPiik1 and GcPiik2.
            DataGrid1.Item(iRow, 23) = GsCurToString122int(GcPiik1(Mig(iX).GcMcgIik, Mig(iX).GcMcgHab), 0)
            DataGrid1.Item(iRow, 24) = GsCurToString122int(GcPiik2(Mig(iX).GcMcgIik, Mig(iX).GcMcgHab), 0)
        End If

    End Sub

    ''' <summary>
    ''' Moves the current cell to column 0 of the given row, clamped to the last row, e.g. foMaxRow
    ''' 5 and oRow 9 select row 4. Nothing happens when the grid has no rows.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        ' Datagrid 의 특정 List 로 이동
        If foMaxRow = 0 Then
        Else
            If oRow > foMaxRow - 1 Then
                oRow = foMaxRow - 1
            End If
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            Me.DataGrid1.Select(oRow)
        End If

    End Sub

    ''' <summary>
    ''' foMaxCol stays 0 until a display has run, so before that only the move to row 0 is tried.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)
    End Sub

    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim oDgName As String
        Dim cName As String
        Dim iWidth As Integer
        ' grid 화면 initial

        Dim dsTableStyle As New DataGridTableStyle

        ' Matches the DataTable name used in ftDisplayGdsEditRtn, so this style governs the bound
        ' grid.
        dsTableStyle.MappingName = "WelderixDataTable"
        ' Each entry is a column name followed by its width in brackets; empty brackets fall back
        ' to 50 below.
        cName = "No[30], 상품명[],규격[30], 수량[40], 단가[], 금액[], 구분[30], 번호[70], 바코드[90], 박스수량[40], 박스[30], 낱개[30], 차액[], 반품[30], 과세매출[], 공급단가[], 공급가[], 세액[], 면세매출[], 영세매출[], 원가단가[], 매출원가[], 매출이익[], 매익율[40], 이익율[40], 기타[30] "

        ' The loop below reads the entries as GsString(1..foMaxCol), which this split is relied on
        ' to fill; the returned count in iX is overwritten by the loop.
        Dim iX As Integer = GiGetTxtData(cName, ",")

        dsTableStyle.GridColumnStyles.Clear()

        ' Build a GridColumn object and set its properties
        For iX = 1 To foMaxCol
            Dim dataCol As New DataGridTextBoxColumn

            ' The text before "[" becomes both the mapping name and the header, and the text after
            ' it becomes the width. Example: "No[30]" gives No with width 30, and "상품명[]" parses
            ' to 0, then 50.
            oDgName = GsLeft(GsString(iX), InStr(GsString(iX), "[") - 1)
            iWidth = GiStrToInteger3(Mid$(GsString(iX), InStr(GsString(iX), "[") + 1))
            If iWidth = 0 Then
                iWidth = 50
            End If

            dataCol.MappingName = oDgName
            dataCol.HeaderText = oDgName
            dataCol.Width = iWidth
            dataCol.NullText = ""
            ' iSel 0, used by InitColsCmd, overrides every width with 30.
            If iSel = 0 Then
                dataCol.Width = 30
            End If
            dsTableStyle.GridColumnStyles.Add(dataCol)
        Next iX

        ' Datagridview에서 Columns 프로퍼티는 ReadOnly 이기때문에 GridColumnStyles 에서 변경
        DataGrid1.TableStyles.Clear()
        ' Old styles are cleared first so that only this single style applies to the grid.
        DataGrid1.TableStyles.Add(dsTableStyle)

        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' fiGdsHelpRun blocks re-entry while the help runs. The dialog opens only when GiRunGdsHelpSel
    ''' is 0, and that flag is set to 1 first. Otherwise GiGdsHelpFlg is forced to 0, so nothing is
    ''' moved. The selection comes back through GiGdsHelpFlg and GsGdsHelpString.
    ''' </summary>
    Private Sub ChtViewCmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ChtViewCmd.Click
        If fiGdsHelpRun = 0 Then
            fiGdsHelpRun = 1

            GiGdsHelpTrs = 2
            GcGdsHelpTrs = Mip.GcMctTrsKey
            GsGdsHelpStr = ""
            If GiRunGdsHelpSel = 0 Then
                GiRunGdsHelpSel = 1 ' 2016/09/27 추가
                GdsHelpSelFrm.ShowDialog()
            Else    ' 2016/03/30 추가 시작
                GiGdsHelpFlg = 0
            End If  ' 2016/03/30 추가 끝
            If GiGdsHelpFlg = 1 Then
                If GsGdsHelpString <> "" Then
                    GtMouseWait(1)
                    ' The form is disabled and the wait cursor shown while goods are moved, so no
                    ' input can reach the grid meanwhile.
                    Me.Enabled = False
                    Call ftGdsSeltMoveRtn() ' 추가 (15/08/17)
                    Me.Enabled = True
                    GtMouseWait(0)
                End If
            End If
            fiGdsHelpRun = 0
        End If
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Splits the help string on spaces, then places each nonzero goods key into the first slot
    ''' from ir onward whose GcdNo is 0. The next key's search resumes at that same slot. Example:
    ''' with keys "101 0 205" and slots 1–2 used, 101 goes to slot 3, 0 is skipped, and 205 is
    ''' searched from slot 3.
    ''' </summary>
    Private Sub ftGdsSeltMoveRtn()
        ' 상품 이동
        Dim PGdsKey As Decimal
        Dim ix As Integer
        Dim iY As Integer
        Dim ir As Integer

        Dim iGdsCount As Long
        ' 2015/09/02
        iGdsCount = GiGetTxtDataSpc(Trim(GsGdsHelpString))

        If iGdsCount <> 0 Then
            ir = 1      ' 최소행
            For iY = 1 To iGdsCount Step 1
                ' Val turns non-numeric tokens into 0, which the check below skips.
                PGdsKey = Val(GsString(iY))
                If PGdsKey <> 0 Then
                    For ix = ir To 150 Step 1       ' 2016/02/11 수정
                        If GcdNo(ix) = 0 Then
                            ir = ix                 ' 다음검색은 현재위치
                            Call ftGdsSeltMoveSub(PGdsKey, ir)
                            Exit For
                        End If
                    Next ix
                    ' A scan that finds no free slot leaves ix at 151, so the remaining keys are
                    ' dropped.
                    If ix > 150 Then
                        Exit For
                    End If
                End If
            Next iY
        End If
    End Sub

End Class
