' Copies the current row of a SqlServerCe data reader into shared module-level records, with one
' read method per slip or ledger table, and takes or restores snapshots of the slip header and
' line arrays. Each read method looks up columns by name through GcGetNullValue or
' GsGetNullString. Numeric columns are narrowed with CInt or CLng, and the result lands in shared
' variables (Ect, Ecg, Gms, Pms, Tms, Cms, Bms, Ems, Pts) rather than being returned, so each call
' overwrites what the previous call left there. The backup methods work in pairs: a ToBack call
' has to run before its BackTo counterpart, and the array copies cover slots 1 through 150.
Imports System.Data.SqlServerCe

Partial Module basChitWrite

    '---------------------------------------------------------------------------
    '   Function 명 : GsExtChitRget(ByVal fAdoRst as ADODB.Recordset)
    'G Mct 관련 Rget Method
    '   Function 설명 : Ect Structure 에 대해서 recordset Rget 처리
    '---------------------------------------------------------------------------
    Private Sub GsExtChitRget(ByRef fAdoRst As SqlCeDataReader)
        '기타전표 RECORDSET READ
        Ect.GiEctYear = CInt(GcGetNullValue(fAdoRst, "EctYear"))   '년
        ' CInt rounds a fractional value to the nearest even integer, so 2.5 becomes 2 and 3.5
        ' becomes 4. It throws on a non-numeric value or one outside Integer range, so the
        ' calendar columns must hold whole numbers.
        Ect.GiEctMon = CInt(GcGetNullValue(fAdoRst, "EctMon"))  '월
        Ect.GiEctDay = CInt(GcGetNullValue(fAdoRst, "EctDay"))  '일
        ' Both the split year, month and day and the string date are kept. Nothing here checks
        ' that the two forms agree.
        Ect.GsEctDate = GsGetNullString(fAdoRst, "EctDate")     '일자(yyyymmdd)
        ' Any integer is accepted here. The 0 or 1 meaning is not enforced by this read.
        Ect.GiEctIO = CInt(GcGetNullValue(fAdoRst, "EctIO"))  '입출고구분(0입고 1출고)
        ' CLng lets the slip number exceed Integer range. A value such as 3000000000 would
        ' overflow CInt but fits here.
        Ect.GoEctChtNo = CLng(GcGetNullValue(fAdoRst, "EctChtNo"))  '전표번호
        Ect.GiEctSangha = CInt(GcGetNullValue(fAdoRst, "EctSangha"))      '0일반전표 1상하차전표
        ' Key columns are stored without conversion, so each field receives whatever type
        ' GcGetNullValue hands back.
        Ect.GcEctPsnKey = GcGetNullValue(fAdoRst, "EctPsnKey")            '부서
        Ect.GcEctTrsKey = GcGetNullValue(fAdoRst, "EctTrsKey")            '거래처
        Ect.GcEctBankKey = GcGetNullValue(fAdoRst, "EctBankKey")
        Ect.GcEctBank2Key = GcGetNullValue(fAdoRst, "EctBank2Key")
        ' Remark strings are taken as returned. Unlike the PmsDate read, they are not trimmed.
        Ect.GsEctBigo1 = GsGetNullString(fAdoRst, "EctBigo1")            '비고
        Ect.GsEctBigo2 = GsGetNullString(fAdoRst, "EctBigo2")            '비고
        ' The terminal write date and time stay strings and are not parsed or validated here.
        Ect.GsEctWrtDate = GsGetNullString(fAdoRst, "EctWrtdate")        '기록된단말기일자
        Ect.GsEctWrtTime = GsGetNullString(fAdoRst, "EctWrttime")           '기록된단말기시간
        ' The header's Sss columns go through CLng, while the line reader converts its Sss columns
        ' with CInt. A value above 2147483647 therefore passes here but throws in GsExtGodsRget.
        Ect.GiEctSss1 = CLng(GcGetNullValue(fAdoRst, "EctSss1"))        '시스템년
        Ect.GiEctSss2 = CLng(GcGetNullValue(fAdoRst, "EctSss2"))        '시스템월
        '#########################################################################
        'Bug_No : K20170103_582
        'Bug Descript : 일*시i가 Null 일경우 처리
        '#########################################################################
        Ect.GiEctSss3 = CLng(GcGetNullValue(fAdoRst, "EctSss3"))       '일
        ' If any conversion from here on throws, the assignments after it never run. Ect is then
        ' left holding this row's earlier fields mixed with the previous row's later fields.
        Ect.GiEctSss4 = CLng(GcGetNullValue(fAdoRst, "EctSss4"))       '시
        Ect.GiEctSss5 = CLng(GcGetNullValue(fAdoRst, "EctSss5"))       '분
        Ect.GiEctSss6 = CLng(GcGetNullValue(fAdoRst, "EctSss6"))       '초
        Ect.GiEctSss7 = CLng(GcGetNullValue(fAdoRst, "EctSss7"))       '요일
        Ect.GiEctSss8 = CLng(GcGetNullValue(fAdoRst, "EctSss8"))       '요일
        Ect.GiEctSss9 = CLng(GcGetNullValue(fAdoRst, "EctSss9"))       '요일
        Ect.GiEctSss10 = CLng(GcGetNullValue(fAdoRst, "EctSss10"))       '요일
    End Sub
    '---------------------------------------------------------------------------
    '   Function 명 : GsExtGodsRget(ByVal fAdoRst as ADODB.Recordset,Byval idx as integer)
    '   Function 설명 : Ecg Structure Array idx번째에 대해서 recordset Rget 처리
    '---------------------------------------------------------------------------
    Private Sub GsExtGodsRget(ByRef fAdoRst As SqlCeDataReader, ByVal idx As Long)
        ' The index is copied into a Long local. VB narrows it to Integer when indexing the array,
        ' so a value beyond Integer range overflows, and one outside Ecg's bounds throws on the
        ' first assignment.
        Dim fi As Long
        fi = idx
        ' Each call fills only slot fi. The caller decides which row goes where, and calling again
        ' with the same index overwrites that slot.
        Ecg(fi).GiEcgYear = CInt(GcGetNullValue(fAdoRst, "EcgYear"))
        Ecg(fi).GiEcgMon = CInt(GcGetNullValue(fAdoRst, "EcgMon"))
        Ecg(fi).GiEcgDay = CInt(GcGetNullValue(fAdoRst, "EcgDay"))
        Ecg(fi).GsEcgDate = GsGetNullString(fAdoRst, "EcgDate")
        Ecg(fi).GiEcgIO = CInt(GcGetNullValue(fAdoRst, "EcgIO"))
        ' The slip number and sequence use CLng so large values fit. The calendar and Sss columns
        ' in this method use CInt and are limited to Integer range.
        Ecg(fi).GoEcgChtNo = CLng(GcGetNullValue(fAdoRst, "EcgChtNo"))
        Ecg(fi).GoEcgSeq = CLng(GcGetNullValue(fAdoRst, "EcgSeq"))
        ' The goods key and both quantities are stored unconverted, in whatever form
        ' GcGetNullValue returns them.
        Ecg(fi).GcEcgGdsKey = GcGetNullValue(fAdoRst, "EcgGdsKey")
        Ecg(fi).GcEcgSu = GcGetNullValue(fAdoRst, "EcgSu")
        Ecg(fi).GcEcgSu2 = GcGetNullValue(fAdoRst, "EcgSu2")
        ' As with the header read, a failed conversion here stops the method partway. The slot
        ' keeps this row's earlier fields and the old values for the rest.
        Ecg(fi).GiEcgSss1 = CInt(GcGetNullValue(fAdoRst, "EcgSss1"))
        Ecg(fi).GiEcgSss2 = CInt(GcGetNullValue(fAdoRst, "EcgSss2"))
        Ecg(fi).GiEcgSss3 = CInt(GcGetNullValue(fAdoRst, "EcgSss3"))
        Ecg(fi).GiEcgSss4 = CInt(GcGetNullValue(fAdoRst, "EcgSss4"))
        Ecg(fi).GiEcgSss5 = CInt(GcGetNullValue(fAdoRst, "EcgSss5"))
    End Sub
    '---------------------------------------------------------------------------
    '   Function 명 : GsGdsMastRget(ByVal fAdoRst as ADODB.Recordset)
    '   Function 설명 :물건원장 RECORD READ
    '---------------------------------------------------------------------------
    Private Sub GsGdsMastRget(ByRef fAdoRst As SqlCeDataReader)
        '물건원장 RECORDSET READ
        Gms.GiGmsYear = CInt(GcGetNullValue(fAdoRst, "GmsYear"))    '년
        ' Date parts are converted individually, so a fractional or out-of-range value throws
        ' before the remaining goods-ledger fields are read.
        Gms.GiGmsMon = CInt(GcGetNullValue(fAdoRst, "GmsMon"))  '월
        Gms.GiGmsDay = CInt(GcGetNullValue(fAdoRst, "GmsDay"))  '일
        ' The goods-ledger date string is kept untrimmed. Comparing it with the trimmed PmsDate
        ' can fail if either value carries padding.
        Gms.GsGmsDate = GsGetNullString(fAdoRst, "GmsDate")
        Gms.GcGmsGdsKey = GcGetNullValue(fAdoRst, "GmsGdsKey")            '물건키
        ' The previous-month block is read here. The current-month block further down has a
        ' matching column in the same order for each one.
        Gms.GcGmsMisu = GcGetNullValue(fAdoRst, "GmsMisu")            '전월수량
        Gms.GcGmsMisubapu = GcGetNullValue(fAdoRst, "GmsMisubapu")            '전월수량박스
        Gms.GcGmsMisupaso = GcGetNullValue(fAdoRst, "GmsMisupaso")            '전월수량파소
        Gms.GcGmsMisu2 = GcGetNullValue(fAdoRst, "GmsMisu2")            '전월수량
        Gms.GcGmsMisubapu2 = GcGetNullValue(fAdoRst, "GmsMisubapu2")            '전월수량박스
        Gms.GcGmsMisupaso2 = GcGetNullValue(fAdoRst, "GmsMisupaso2")            '전월수량파소
        Gms.GcGmsMidanga = GcGetNullValue(fAdoRst, "GmsMidanga")          '전월단가
        Gms.GcGmsMigdanga = GcGetNullValue(fAdoRst, "GmsMigdanga")              '전월관리단가
        Gms.GcGmsMihab = GcGetNullValue(fAdoRst, "GmsMihab")          '전월합계
        Gms.GcGmsMigum = GcGetNullValue(fAdoRst, "GmsMigum")          '전월공급가
        Gms.GcGmsMibuga = GcGetNullValue(fAdoRst, "GmsMibuga")            '전월부가가치세
        Gms.GcGmsMintx = GcGetNullValue(fAdoRst, "GmsMintx")          '전월내포세액
        ' The zero-rate flag is assigned without conversion, just like the money columns around
        ' it.
        Gms.GcGmsMiztax = GcGetNullValue(fAdoRst, "GmsMiztax")            '영세율구분
        Gms.GcGmsMibanpum = GcGetNullValue(fAdoRst, "GmsMibanpum")            '반품
        Gms.GcGmsMipason = GcGetNullValue(fAdoRst, "GmsMipason")          '파손
        Gms.GcGmsMiiik = GcGetNullValue(fAdoRst, "GmsMiiik")          '이익
        Gms.GcGmsMichaek = GcGetNullValue(fAdoRst, "GmsMichaek")              '차액
        Gms.GcGmsMiaviik = GcGetNullValue(fAdoRst, "GmsMiaviik")          '평균이익
        ' The current-month block starts here and mirrors the previous-month block field for
        ' field. A change to one block should be matched in the other.
        Gms.GcGmsMcSu = GcGetNullValue(fAdoRst, "GmsMcSu")            '당월수량
        Gms.GcGmsMcsubapu = GcGetNullValue(fAdoRst, "Gmsmcsubapu")                '당월수량박스
        Gms.GcGmsMcsupaso = GcGetNullValue(fAdoRst, "GmsMcsupaso")                '당월수량파소
        Gms.GcGmsMcSu2 = GcGetNullValue(fAdoRst, "GmsMcSu2")            '당월수량
        Gms.GcGmsMcsubapu2 = GcGetNullValue(fAdoRst, "GmsMcsubapu2")                '당월수량박스
        Gms.GcGmsMcsupaso2 = GcGetNullValue(fAdoRst, "GmsMcsupaso2")                '당월수량파소
        Gms.GcGmsMcdanga = GcGetNullValue(fAdoRst, "GmsMcdanga")          '당월단가
        Gms.GcGmsMcgdanga = GcGetNullValue(fAdoRst, "GmsMcgdanga") '당월관리단가
        Gms.GcGmsMchab = GcGetNullValue(fAdoRst, "GmsMchab")          '당월합계
        Gms.GcGmsMcGum = GcGetNullValue(fAdoRst, "GmsMcGum")          '당월공급가
        Gms.GcGmsMcBuga = GcGetNullValue(fAdoRst, "GmsMcBuga")            '당월부가가치세
        Gms.GcGmsMcNtx = GcGetNullValue(fAdoRst, "GmsMcNtx")          '당월내포세액
        Gms.GcGmsMcztax = GcGetNullValue(fAdoRst, "GmsMcztax")            '영세율구분
        Gms.GcGmsMcbanpum = GcGetNullValue(fAdoRst, "GmsMcbanpum")            '반품
        Gms.GcGmsMcpason = GcGetNullValue(fAdoRst, "GmsMcpason")          '파손
        Gms.GcGmsMcIik = GcGetNullValue(fAdoRst, "GmsMcIik")          '이익
        Gms.GcGmsMcChaek = GcGetNullValue(fAdoRst, "GmsMcChaek")              '차액
        Gms.GcGmsMcaviik = GcGetNullValue(fAdoRst, "GmsMcaviik")          '평균이익
    End Sub

    '---------------------------------------------------------------------------
    '   Function 명 : GsPsnMastRget(ByVal fAdoRst as ADODB.Recordset)
    'A FMS 관련 Rget Method
    '   Function 설명 : 부서원장 Record READ
    '---------------------------------------------------------------------------
    Private Sub GsPsnMastRget(ByRef fAdoRst As SqlCeDataReader)
        ' The department ledger reads by column name, so the order of these assignments does not
        ' depend on the column order of the query.
        Pms.GiPmsYear = CInt(GcGetNullValue(fAdoRst, "PmsYear"))  '년
        Pms.GiPmsMon = CInt(GcGetNullValue(fAdoRst, "PmsMon"))  '월
        Pms.GiPmsDay = CInt(GcGetNullValue(fAdoRst, "PmsDay"))  '일
        ' Only this date is trimmed, so a padded value such as "yyyymmdd  " comes back as its
        ' eight characters. The other tables keep any padding their date columns hold.
        Pms.GsPmsDate = Trim(GsGetNullString(fAdoRst, "PmsDate"))       '일자(yyyymmdd)
        Pms.GcPmsPsnKey = GcGetNullValue(fAdoRst, "PmsPsnKey")         '부서키
        ' Meip is read only for the previous month. It has no current-month counterpart in this
        ' method.
        Pms.GcPmsMeip = GcGetNullValue(fAdoRst, "PmsMeip")  '전월매입수량
        Pms.GcPmsMigum = GcGetNullValue(fAdoRst, "PmsMigum")  '전월매입금액
        Pms.GcPmsMibuga = GcGetNullValue(fAdoRst, "PmsMibuga")    '전월매입부가세
        Pms.GcPmsMintx = GcGetNullValue(fAdoRst, "PmsMintx")  '전월매입내포세액
        Pms.GcPmsMiztax = GcGetNullValue(fAdoRst, "PmsMiztax")   '전월매입영세율구분
        Pms.GcPmsMidc = GcGetNullValue(fAdoRst, "PmsMidc")   '전월매입D.C금액(금액)
        Pms.GcPmsMijikup = GcGetNullValue(fAdoRst, "PmsMijikup") '전월매입직불금액
        Pms.GcPmsMimiji = GcGetNullValue(fAdoRst, "PmsMimiji")   '전월매입미지급금액
        Pms.GcPmsMibanpum = GcGetNullValue(fAdoRst, "PmsMibanpum")
        Pms.GcPmsMipason = GcGetNullValue(fAdoRst, "PmsMipason")
        Pms.GcPmsMiiik = GcGetNullValue(fAdoRst, "PmsMiiik")
        Pms.GcPmsMichaek = GcGetNullValue(fAdoRst, "PmsMichaek")
        Pms.GcPmsMiaviik = GcGetNullValue(fAdoRst, "PmsMiaviik")
        Pms.GcPmsMiunban = GcGetNullValue(fAdoRst, "PmsMiunban")
        Pms.GcPmsMisangha = GcGetNullValue(fAdoRst, "PmsMisangha")
        ' Mech sits between the two blocks and is read once, without a month prefix.
        Pms.GcPmsMech = GcGetNullValue(fAdoRst, "PmsMech")
        ' The current-month block has Sugum and Misu where the previous-month block has Jikup and
        ' Mimiji. The two halves are therefore not exact mirrors.
        Pms.GcPmsMcgum = GcGetNullValue(fAdoRst, "PmsMcgum")
        Pms.GcPmsMcbuga = GcGetNullValue(fAdoRst, "PmsMcbuga")
        Pms.GcPmsMcntx = GcGetNullValue(fAdoRst, "PmsMcntx")
        Pms.GcPmsMcztax = GcGetNullValue(fAdoRst, "PmsMcztax")
        Pms.GcPmsMcdc = GcGetNullValue(fAdoRst, "PmsMcdc")
        Pms.GcPmsMcsugum = GcGetNullValue(fAdoRst, "PmsMcsugum")
        Pms.GcPmsMcmisu = GcGetNullValue(fAdoRst, "PmsMcmisu")
        Pms.GcPmsMcbanpum = GcGetNullValue(fAdoRst, "PmsMcbanpum")
        Pms.GcPmsMcpason = GcGetNullValue(fAdoRst, "PmsMcpason")
        Pms.GcPmsMciik = GcGetNullValue(fAdoRst, "PmsMciik")
        Pms.GcPmsMcchaek = GcGetNullValue(fAdoRst, "PmsMcchaek")
        Pms.GcPmsMcaviik = GcGetNullValue(fAdoRst, "PmsMcaviik")
        Pms.GcPmsMcunban = GcGetNullValue(fAdoRst, "PmsMcunban")
        Pms.GcPmsMcsangha = GcGetNullValue(fAdoRst, "PmsMcsangha")
    End Sub
    '---------------------------------------------------------------------------
    '   Function 명 : GsTrsMastRget(ByVal fAdoRst as ADODB.Recordset)
    '   Function 설명 : 거래처원장 RECORD READ
    '---------------------------------------------------------------------------
    Private Sub GsTrsMastRget(ByRef fAdoRst As SqlCeDataReader)
        ' The customer ledger is read column for column like the department ledger, with a Tms
        ' prefix. The only difference is that its date is not trimmed, so compare the two when
        ' changing either.
        Tms.GiTmsYear = CInt(GcGetNullValue(fAdoRst, "TmsYear"))  '년
        Tms.GiTmsMon = CInt(GcGetNullValue(fAdoRst, "TmsMon"))  '월
        Tms.GiTmsDay = CInt(GcGetNullValue(fAdoRst, "TmsDay"))  '일
        Tms.GsTmsDate = GsGetNullString(fAdoRst, "TmsDate")     '일자(yyyymmdd)
        ' The customer key is stored unconverted.
        Tms.GcTmsTrsKey = GcGetNullValue(fAdoRst, "TmsTrsKey")         '거래처키
        Tms.GcTmsMeip = GcGetNullValue(fAdoRst, "TmsMeip")  '전월매입수량
        Tms.GcTmsMigum = GcGetNullValue(fAdoRst, "TmsMigum")  '전월매입금액
        Tms.GcTmsMibuga = GcGetNullValue(fAdoRst, "TmsMibuga")    '전월매입부가세
        Tms.GcTmsMintx = GcGetNullValue(fAdoRst, "TmsMintx")  '전월매입내포세액
        Tms.GcTmsMiztax = GcGetNullValue(fAdoRst, "TmsMiztax")   '전월매입영세율구분
        Tms.GcTmsMidc = GcGetNullValue(fAdoRst, "TmsMidc")   '전월매입D.C금액(금액)
        Tms.GcTmsMijikup = GcGetNullValue(fAdoRst, "TmsMijikup") '전월매입직불금액
        Tms.GcTmsMimiji = GcGetNullValue(fAdoRst, "TmsMimiji")   '전월매입미지급금액
        Tms.GcTmsMibanpum = GcGetNullValue(fAdoRst, "TmsMibanpum")
        Tms.GcTmsMipason = GcGetNullValue(fAdoRst, "TmsMipason")
        Tms.GcTmsMiiik = GcGetNullValue(fAdoRst, "TmsMiiik")
        Tms.GcTmsMichaek = GcGetNullValue(fAdoRst, "TmsMichaek")
        Tms.GcTmsMiaviik = GcGetNullValue(fAdoRst, "TmsMiaviik")
        Tms.GcTmsMiunban = GcGetNullValue(fAdoRst, "TmsMiunban")
        Tms.GcTmsMisangha = GcGetNullValue(fAdoRst, "TmsMisangha")
        Tms.GcTmsMech = GcGetNullValue(fAdoRst, "TmsMech")
        ' As in the department read, the current-month columns swap Jikup and Mimiji for Sugum and
        ' Misu and have no Meip.
        Tms.GcTmsMcGum = GcGetNullValue(fAdoRst, "TmsMcGum")
        Tms.GcTmsMcBuga = GcGetNullValue(fAdoRst, "TmsMcBuga")
        Tms.GcTmsMcNtx = GcGetNullValue(fAdoRst, "TmsMcNtx")
        Tms.GcTmsMcztax = GcGetNullValue(fAdoRst, "TmsMcztax")
        Tms.GcTmsMcDC = GcGetNullValue(fAdoRst, "TmsMcDC")
        Tms.GcTmsMcSugum = GcGetNullValue(fAdoRst, "TmsMcSugum")
        Tms.GcTmsMcMisu = GcGetNullValue(fAdoRst, "TmsMcMisu")
        Tms.GcTmsMcBanpum = GcGetNullValue(fAdoRst, "TmsMcBanpum")
        Tms.GcTmsMcPason = GcGetNullValue(fAdoRst, "TmsMcPason")
        Tms.GcTmsMcIik = GcGetNullValue(fAdoRst, "TmsMcIik")
        Tms.GcTmsMcChaek = GcGetNullValue(fAdoRst, "TmsMcChaek")
        Tms.GcTmsMcaviik = GcGetNullValue(fAdoRst, "TmsMcaviik")
        Tms.GcTmsMcUnban = GcGetNullValue(fAdoRst, "TmsMcUnban")
        Tms.GcTmsMcSangha = GcGetNullValue(fAdoRst, "TmsMcSangha")
    End Sub

    '---------------------------------------------------------------------------
    '   Function 명 : GsCarMastRget(ByVal fAdoRst as ADODB.Recordset)
    '   Function 설명 : 운전자원장 RECORD READ
    '---------------------------------------------------------------------------
    Private Sub GsCarMastRget(ByRef fAdoRst As SqlCeDataReader)
        ' This ledger carries both a department key and a goods key, read into separate fields.
        Cms.GiCmsYear = CInt(GcGetNullValue(fAdoRst, "CmsYear"))    '년
        Cms.GiCmsMon = CInt(GcGetNullValue(fAdoRst, "CmsMon"))  '월
        Cms.GiCmsDay = CInt(GcGetNullValue(fAdoRst, "CmsDay"))  '일
        Cms.GsCmsDate = GsGetNullString(fAdoRst, "CmsDate")     '일자(yyyymmdd)
        Cms.GcCmsPsnKey = GcGetNullValue(fAdoRst, "CmsPsnKey")     '부서키
        Cms.GcCmsGdsKey = GcGetNullValue(fAdoRst, "CmsGdsKey")
        ' Every quantity is read together with a twin carrying a 2 suffix, and the two are stored
        ' side by side.
        Cms.GcCmsMisu = GcGetNullValue(fAdoRst, "CmsMisu")     '전월매출수량
        Cms.GcCmsMisu2 = GcGetNullValue(fAdoRst, "CmsMisu2")     '전월매출수량
        Cms.GcCmsMcSu = GcGetNullValue(fAdoRst, "CmsMcSu")     '당월매출수량
        Cms.GcCmsMcSu2 = GcGetNullValue(fAdoRst, "CmsMcSu2")     '당월매출수량
        ' Sasu and Hasu follow the same pattern of a plain column plus a 2-suffixed twin.
        Cms.GcCmsSasu = GcGetNullValue(fAdoRst, "CmsSasu")
        Cms.GcCmsSasu2 = GcGetNullValue(fAdoRst, "CmsSasu2")
        Cms.GcCmsHasu = GcGetNullValue(fAdoRst, "CmsHasu")
        Cms.GcCmsHasu2 = GcGetNullValue(fAdoRst, "CmsHasu2")
    End Sub

    '---------------------------------------------------------------------------
    '   Function 명 : GsBnkMastRget(ByVal fAdoRst as ADODB.Recordset)
    'F 은행원장 관련 Rget, move Method
    '   Function 설명 : 은행원장 로컬 변수로 READ
    '---------------------------------------------------------------------------
    Private Sub GsBnkMastRget(ByRef fAdoRst As SqlCeDataReader)
        ' Only the calendar parts are converted. Every other bank-ledger column is stored as
        ' GcGetNullValue returns it.
        Bms.GiBmsYear = CInt(GcGetNullValue(fAdoRst, "BmsYear"))    '년
        Bms.GiBmsMon = CInt(GcGetNullValue(fAdoRst, "BmsMon"))  '월
        Bms.GiBmsDay = CInt(GcGetNullValue(fAdoRst, "BmsDay"))  '일
        Bms.GsBmsDate = GsGetNullString(fAdoRst, "BmsDate")     '일자(yyyymmdd)
        ' The bank ledger holds both a bank code and a goods key.
        Bms.GcBmsBankKey = GcGetNullValue(fAdoRst, "BmsBankKey")   '은행코드
        Bms.GcBmsGdsKey = GcGetNullValue(fAdoRst, "BmsGdsKey")
        Bms.GcBmsMisu = GcGetNullValue(fAdoRst, "BmsMisu")
        Bms.GcBmsMisu2 = GcGetNullValue(fAdoRst, "BmsMisu2")
        Bms.GcBmsMcSu = GcGetNullValue(fAdoRst, "BmsMcSu")
        Bms.GcBmsMcSu2 = GcGetNullValue(fAdoRst, "BmsMcSu2")
        Bms.GcBmsBisu = GcGetNullValue(fAdoRst, "BmsBisu")
        Bms.GcBmsBisu2 = GcGetNullValue(fAdoRst, "BmsBisu2")
        Bms.GcBmsBosu = GcGetNullValue(fAdoRst, "BmsBosu")
        Bms.GcBmsBosu2 = GcGetNullValue(fAdoRst, "BmsBosu2")
        Bms.GcBmsSasu = GcGetNullValue(fAdoRst, "BmsSasu")
        Bms.GcBmsSasu2 = GcGetNullValue(fAdoRst, "BmsSasu2")
        Bms.GcBmsHasu = GcGetNullValue(fAdoRst, "BmsHasu")
        Bms.GcBmsHasu2 = GcGetNullValue(fAdoRst, "BmsHasu2")
        ' From here the columns come in groups of four per prefix (Ms, Mc, Ci, Dy, Bp, Ps, Ss): a
        ' b and a w variant, each with a 2-suffixed twin. That makes 28 assignments, and a new
        ' prefix would need all four.
        Bms.GcBmsMsbsu = GcGetNullValue(fAdoRst, "BmsMsbsu")
        Bms.GcBmsMsbsu2 = GcGetNullValue(fAdoRst, "BmsMsbsu2")
        Bms.GcBmsMswsu = GcGetNullValue(fAdoRst, "BmsMswsu")
        Bms.GcBmsMswsu2 = GcGetNullValue(fAdoRst, "BmsMswsu2")
        Bms.GcBmsMcbsu = GcGetNullValue(fAdoRst, "BmsMcbsu")
        Bms.GcBmsMcbsu2 = GcGetNullValue(fAdoRst, "BmsMcbsu2")
        Bms.GcBmsMcwsu = GcGetNullValue(fAdoRst, "BmsMcwsu")
        Bms.GcBmsMcwsu2 = GcGetNullValue(fAdoRst, "BmsMcwsu2")
        Bms.GcBmsCibsu = GcGetNullValue(fAdoRst, "BmsCibsu")
        Bms.GcBmsCibsu2 = GcGetNullValue(fAdoRst, "BmsCibsu2")
        Bms.GcBmsCiwsu = GcGetNullValue(fAdoRst, "BmsCiwsu")
        Bms.GcBmsCiwsu2 = GcGetNullValue(fAdoRst, "BmsCiwsu2")
        Bms.GcBmsDybsu = GcGetNullValue(fAdoRst, "BmsDybsu")
        Bms.GcBmsDybsu2 = GcGetNullValue(fAdoRst, "BmsDybsu2")
        Bms.GcBmsDywsu = GcGetNullValue(fAdoRst, "BmsDywsu")
        Bms.GcBmsDywsu2 = GcGetNullValue(fAdoRst, "BmsDywsu2")
        Bms.GcBmsBpbsu = GcGetNullValue(fAdoRst, "BmsBpbsu")
        Bms.GcBmsBpbsu2 = GcGetNullValue(fAdoRst, "BmsBpbsu2")
        Bms.GcBmsBpwsu = GcGetNullValue(fAdoRst, "BmsBpwsu")
        Bms.GcBmsBpwsu2 = GcGetNullValue(fAdoRst, "BmsBpwsu2")
        Bms.GcBmsPsbsu = GcGetNullValue(fAdoRst, "BmsPsbsu")
        Bms.GcBmsPsbsu2 = GcGetNullValue(fAdoRst, "BmsPsbsu2")
        Bms.GcBmsPswsu = GcGetNullValue(fAdoRst, "BmsPswsu")
        Bms.GcBmsPswsu2 = GcGetNullValue(fAdoRst, "BmsPswsu2")
        Bms.GcBmsSsbsu = GcGetNullValue(fAdoRst, "BmsSsbsu")
        Bms.GcBmsSsbsu2 = GcGetNullValue(fAdoRst, "BmsSsbsu2")
        Bms.GcBmsSswsu = GcGetNullValue(fAdoRst, "BmsSswsu")
        Bms.GcBmsSswsu2 = GcGetNullValue(fAdoRst, "BmsSswsu2")
    End Sub

    '---------------------------------------------------------------------------
    '   Function 명 : GsExtMastRget(ByVal fAdoRst as ADODB.Recordset)
    '   Function 설명 : 기타원장 RECORD READ
    '---------------------------------------------------------------------------
    Private Sub GsExtMastRget(ByRef fAdoRst As SqlCeDataReader)
        ' The extra ledger converts its calendar parts and IO flag with CInt. A non-numeric value
        ' in any of these stops the read before the keys are set.
        Ems.GiEmsYear = CInt(GcGetNullValue(fAdoRst, "EmsYear"))    '년
        Ems.GiEmsMon = CInt(GcGetNullValue(fAdoRst, "EmsMon"))  '월
        Ems.GiEmsDay = CInt(GcGetNullValue(fAdoRst, "EmsDay"))  '일
        Ems.GsEmsDate = GsGetNullString(fAdoRst, "EmsDate")     '일자(yyyymmdd)
        Ems.GiEmsIO = CInt(GcGetNullValue(fAdoRst, "EmsIO"))  '입출고구분(0입고 1출고)
        Ems.GcEmsTrsKey = GcGetNullValue(fAdoRst, "EmsTrsKey")         '거래처키
        ' Both keys are stored unconverted.
        Ems.GcEmsGdsKey = GcGetNullValue(fAdoRst, "EmsGdsKey")          '기타키
        ' The base and change quantities each come with a 2-suffixed twin.
        Ems.GcEmsBasu = GcGetNullValue(fAdoRst, "EmsBasu")    '기초수량
        Ems.GcEmsBasu2 = GcGetNullValue(fAdoRst, "EmsBasu2")    '기초수량
        Ems.GcEmsWasu = GcGetNullValue(fAdoRst, "EmsWasu")    '증감수량
        Ems.GcEmsWasu2 = GcGetNullValue(fAdoRst, "EmsWasu2")    '증감수량
    End Sub
    '---------------------------------------------------------------------------
    '   Function 명 : GsPtsListRget(ByVal fAdoRst as ADODB.Recordset)
    '   Function 설명 :현금예금내역 RECORD READ
    '---------------------------------------------------------------------------
    Private Sub GsPtsListRget(ByRef fAdoRst As SqlCeDataReader)
        ' Pts fields use the Ptl prefix for both field and column names.
        Pts.GiPtlYear = CInt(GcGetNullValue(fAdoRst, "PtlYear"))    '년
        Pts.GiPtlMon = CInt(GcGetNullValue(fAdoRst, "PtlMon"))  '월
        ' Sel, IO and the key are read before Day. Lookups are by name, so this order has no
        ' effect on the values obtained.
        Pts.GiPtlSel = CInt(GcGetNullValue(fAdoRst, "PtlSel"))
        Pts.GiPtlIO = CInt(GcGetNullValue(fAdoRst, "PtlIO"))  '입출고구분(0입고 1출고)
        Pts.GcPtlPtsKey = GcGetNullValue(fAdoRst, "PtlPtsKey")
        Pts.GiPtlDay = CInt(GcGetNullValue(fAdoRst, "PtlDay"))  '일
        Pts.GsPtlDate = GsGetNullString(fAdoRst, "PtlDate")     '일자
        ' The money columns from here down are stored unconverted.
        Pts.GcPtlMech = GcGetNullValue(fAdoRst, "PtlMech")     '전잔액현금
        Pts.GcPtlDc = GcGetNullValue(fAdoRst, "PtlDc")
        Pts.GcPtlPanme = GcGetNullValue(fAdoRst, "PtlPanme")
        Pts.GcPtlSugum = GcGetNullValue(fAdoRst, "PtlSugum")
        Pts.GcPtlMnyPan = GcGetNullValue(fAdoRst, "PtlMnyPan")
        Pts.GcPtlOisPan = GcGetNullValue(fAdoRst, "PtlOisPan")
        Pts.GcPtlOiWhesu = GcGetNullValue(fAdoRst, "PtlOiWhesu")
    End Sub

    '---------------------------------------------------------------------------
    '   Function 명 : GtMoveMctToBack()
    'A FMS 관련 Rget, move Method
    '   Function 설명 : Mct Structure를 복사해둔다.
    '---------------------------------------------------------------------------
    Private Sub GtMoveMctToBack()
        ' Snapshots the header into BkMct for GtMoveBackToMct to restore. If Mct is a structure,
        ' the assignment copies its fields. If it is a class, both names would refer to the same
        ' object and later edits to Mct would show in the backup.
        BkMct = Mct
    End Sub
    '---------------------------------------------------------------------------
    '   Function 명 : GtMoveMcgToBack()
    '   Function 설명 : Mcg Structure 배열을 복사해둔다.
    '               반드시 BkMct까지 mapping되었을때 처리 PanGoNoPrint참조
    '---------------------------------------------------------------------------
    Private Sub GtMoveMcgToBack()
        ' The Integer counter is enough for the fixed 1 to 150 range.
        Dim fi As Integer
        ' Slot 0 and any slot above 150 are never copied. If either array ends below index 150,
        ' the loop throws partway and leaves BkMcg partly updated.
        For fi = 1 To 150
            ' Copies each element individually, so BkMcg must already be allocated with at least
            ' 151 slots.
            BkMcg(fi) = Mcg(fi)
        Next
    End Sub

    '   Function 명 : GtMoveMctToBack2()
    'A FMS 관련 Rget, move Method
    '   Function 설명 : Mct Structure를 복사해둔다.
    '---------------------------------------------------------------------------
    Private Sub GtMoveMctToBack2()
        ' Writing BackMct leaves BkMct untouched. GtMoveBackToMct restores from BkMct, so it never
        ' reads this second snapshot.
        BackMct = Mct
    End Sub
    '---------------------------------------------------------------------------
    '   Function 명 : GtMoveMcgToBack2()
    '   Function 설명 : Mcg Structure 배열을 복사해둔다.
    '               반드시 BackMct까지 mapping되었을때 처리 PanGoNoPrint참조
    '---------------------------------------------------------------------------
    Private Sub GtMoveMcgToBack2()
        ' The loop uses the same fixed 1 to 150 range as the first line copy.
        Dim fi As Integer
        ' BackMcg needs an upper bound of at least 150, or the copy throws before reaching the
        ' end.
        For fi = 1 To 150
            ' Slot 0 of BackMcg is never written by this loop.
            BackMcg(fi) = Mcg(fi)
        Next
    End Sub
    '   Function 명 : GtMoveBackToMct()
    'A FMS 관련 Rget, move Method
    '   Function 설명 : 복사해둔 Mct Structure를 되돌린다.
    '---------------------------------------------------------------------------
    Private Sub GtMoveBackToMct()
        ' Restores whatever BkMct last held. Calling this before GtMoveMctToBack puts a stale or
        ' default header into Mct.
        Mct = BkMct
    End Sub

    '---------------------------------------------------------------------------
    '   Function 명 : GtMoveBackToMcg()
    '   Function 설명 : 복사해둔 Mcg Structure 배열을 되돌린다.
    '---------------------------------------------------------------------------
    Private Sub GtMoveBackToMcg()
        ' The restore uses the same 1 to 150 range as the backup.
        Dim fi As Integer
        ' Slots 0 and above 150 keep their current Mcg values, since the backup never captured
        ' them.
        For fi = 1 To 150
            ' Each element is overwritten with its BkMcg counterpart. Rows edited in Mcg since the
            ' snapshot are lost.
            Mcg(fi) = BkMcg(fi)
        Next
    End Sub

    '---------------------------------------------------------------------------
    '   Function 명 : GtMoveEctToBack()
    'B MipFiles 에 대해서 Rot, Wot, Dot 함수
    '   Function 설명 : Ect Structure를 복사해둔다.
    '---------------------------------------------------------------------------
    Private Sub GtMoveEctToBack()
        ' Snapshots the extra slip header into BkEct, the slot GtMoveBackToEct reads back.
        BkEct = Ect
    End Sub

    '---------------------------------------------------------------------------
    '   Function 명 : GtMoveEcgToBack()
    '   Function 설명 : Ecg Structure 배열을 복사해둔다.
    '---------------------------------------------------------------------------
    Private Sub GtMoveEcgToBack()
        ' The extra slip lines are copied over the same fixed range as the Mcg lines.
        Dim fi As Integer
        ' Slot 0 and anything above 150 are skipped. Both arrays must reach index 150 or the loop
        ' throws midway.
        For fi = 1 To 150
            ' BkEcg ends up holding the line rows as they stood at the moment of the call.
            BkEcg(fi) = Ecg(fi)
        Next
    End Sub

    '---------------------------------------------------------------------------
    '   Function 명 : GtMoveEctToBack2()
    'B MipFiles 에 대해서 Rot, Wot, Dot 함수
    '   Function 설명 : Ect Structure를 복사해둔다.
    '---------------------------------------------------------------------------
    Private Sub GtMoveEctToBack2()
        ' Uses a second slot, so an earlier snapshot in BkEct survives this call.
        BackEct = Ect
    End Sub

    '---------------------------------------------------------------------------
    '   Function 명 : GtMoveEcgToBack2()
    '   Function 설명 : Ecg Structure 배열을 복사해둔다.
    '               반드시 BackEct까지 mapping되었을때 처리 PanGoNoPrint참조
    '---------------------------------------------------------------------------
    Private Sub GtMoveEcgToBack2()
        ' This copy goes to BackEcg, separate from BkEcg, with the same 1 to 150 range.
        Dim fi As Integer
        ' BackEcg must be sized to at least index 150.
        For fi = 1 To 150
            ' Slot 0 of BackEcg is left as it was.
            BackEcg(fi) = Ecg(fi)
        Next
    End Sub

    '---------------------------------------------------------------------------
    '   Function 명 : GtMoveBackToEct()
    'B MipFiles 에 대해서 Rot, Wot, Dot 함수
    '   Function 설명 : 복사해둔 Ect Structure를 되돌린다.
    '---------------------------------------------------------------------------
    Private Sub GtMoveBackToEct()
        ' Brings back the header last stored by GtMoveEctToBack. Any edits to Ect since that call
        ' are discarded, and the line array Ecg is not touched.
        Ect = BkEct
    End Sub

End Module
