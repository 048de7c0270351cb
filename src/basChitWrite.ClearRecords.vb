' Resets a set of shared record buffers to zeros and empty strings, restores one goods-line array
' from a backup array, and defines the record structures those buffers hold. The chit headers
' (Mct, Ect) describe one voucher, and the goods-line arrays (Mcg, Ecg) hold its lines in slots 1
' to 150. The master records (Gms, Pms, Tms, Cms, Bms, Ems, Pts) each carry one or two keys
' followed by quantities or amounts, and several split these into a previous-day Mi run and a
' current-day Mc run. Each clear routine resets exactly one buffer, so a caller reusing several
' buffers must call each matching routine. Text fields are set to an empty string rather than left
' as Nothing, which is what a freshly declared structure would hold.
Partial Module basChitWrite

    ''' <summary>
    ''' Copies slots 1 through 150 of BkEcg back into Ecg, overwriting whatever the live goods lines
    ''' hold; slot 0 and anything above 150 are left as they are. For example, if BkEcg(3).GcEcgSu
    ''' is 12 and Ecg(3).GcEcgSu is 5, Ecg(3).GcEcgSu reads 12 afterwards. BkEcg must already be
    ''' filled, because unfilled backup slots would replace the live lines with default values.
    ''' </summary>
    Private Sub GtMoveBackToEcg()
        ' Both arrays need an upper bound of at least 150. Otherwise the assignment throws
        ' IndexOutOfRangeException partway through, and the slots before the failing one stay
        ' already restored.
        For I As Integer = 1 To 150
            Ecg(I) = BkEcg(I)
        Next
    End Sub

    ''' <summary>
    ''' Zeroes every numeric field of the Mct header and empties its text fields, so the next chit
    ''' carries no date, keys, amounts or status values over from the last one. Assigning New
    ''' MipChit instead would leave the strings as Nothing, and .NET string members such as Length
    ''' or Trim throw on Nothing.
    ''' </summary>
    Private Sub GtMipChitClear()                                                                        '외상-장부-장부에 대한 필드 정리
        Mct.GiMctYear = 0
        Mct.GiMctMon = 0
        Mct.GiMctDay = 0
        ' The numeric year, month and day and the text date are cleared together, so after a reset
        ' neither form of the date can disagree with the other.
        Mct.GsMctDate = ""
        Mct.GiMctIO = 0
        Mct.GoMctChtNo = 0
        Mct.GiMctGubun = 0
        Mct.GiMctTax = 0
        Mct.GiMctCarBank = 0
        Mct.GcMctPsnKey = 0
        Mct.GcMctTrsKey = 0
        Mct.GcMctBankKey = 0
        ' The amount and key fields are Decimal. Assigning the literal 0 gives a Decimal with
        ' scale zero, so a cleared amount formats as 0 with no trailing decimal places.
        Mct.GcMctHab = 0
        Mct.GcMctGum = 0
        Mct.GcMctBuga = 0
        Mct.GcMctNtx = 0
        Mct.GcMctZtax = 0
        Mct.GcMctDc = 0
        Mct.GcMctJikup = 0
        Mct.GcMctMiji = 0
        Mct.GcMctBanpum = 0
        Mct.GcMctPason = 0
        Mct.GcMctIik = 0
        Mct.GcMctIrt1 = 0
        Mct.GcMctIrt2 = 0
        Mct.GcMctChaek = 0
        Mct.GcMctUnban = 0
        Mct.GcMctSangha = 0
        Mct.GcMctBillKey = 0
        Mct.GcMctBill = 0
        ' All five text fields are emptied, including the write date and write time. A record
        ' written straight after a clear therefore carries blank stamps unless the caller fills
        ' them in.
        Mct.GsMctJikupdt = ""
        Mct.GsMctBigo1 = ""
        Mct.GsMctBigo2 = ""
        Mct.GsMctWrtDate = ""
        Mct.GsMctWrtTime = ""
        ' The ten Sss fields of MipChit are Long, and the Integer literal 0 widens to Long without
        ' loss. They are cleared as a block in the same order as they are declared.
        Mct.GiMctSss1 = 0
        Mct.GiMctSss2 = 0
        Mct.GiMctSss3 = 0
        Mct.GiMctSss4 = 0
        Mct.GiMctSss5 = 0
        Mct.GiMctSss6 = 0
        Mct.GiMctSss7 = 0
        Mct.GiMctSss8 = 0
        Mct.GiMctSss9 = 0
        Mct.GiMctSss10 = 0
    End Sub

    ''' <summary>
    ''' Resets the goods lines of the Mip chit by looping over Mcg slots 1 to 150 and zeroing every
    ''' field of each slot, including its date, chit number and sequence. Slot 0 is not touched by
    ''' this loop. The array must have at least 151 elements, or the loop throws at the first
    ''' missing slot.
    ''' </summary>
    Private Sub GtMipGodsClear()                                                                        '외상-장부-상품에 대한 필드 정리
        For II As Long = 1 To 150
            Mcg(II).GiMcgYear = 0
            Mcg(II).GiMcgMon = 0
            Mcg(II).GiMcgDay = 0
            Mcg(II).GsMcgDate = ""
            Mcg(II).GiMcgIO = 0
            ' Chit number and line sequence both go back to 0, so a cleared slot keeps no link to
            ' an earlier chit line through these fields.
            Mcg(II).GoMcgChtNo = 0
            Mcg(II).GoMcgSeq = 0
            Mcg(II).GcMcgGdsKey = 0
            Mcg(II).GcMcgSu = 0
            Mcg(II).GcMcgSu2 = 0
            Mcg(II).GcMcgDanga = 0
            Mcg(II).GcMcgGDanga = 0
            Mcg(II).GcMcgHab = 0
            Mcg(II).GcMcgGum = 0
            Mcg(II).GcMcgBuga = 0
            Mcg(II).GcMcgNtx = 0
            Mcg(II).GcMcgZtax = 0
            ' GiMcgPasonChk here and GiMcgChaChk below are Integer fields placed between Decimal
            ' price and amount fields, and they are reset along with them.
            Mcg(II).GiMcgPasonChk = 0
            Mcg(II).GcMcgPDanga = 0
            Mcg(II).GcMcgIik = 0
            Mcg(II).GcMcgChaek = 0
            Mcg(II).GiMcgChaChk = 0
            Mcg(II).GiMcgSss1 = 0
            Mcg(II).GiMcgSss2 = 0
            Mcg(II).GiMcgSss3 = 0
            Mcg(II).GiMcgSss4 = 0
            Mcg(II).GiMcgSss5 = 0
        Next
    End Sub

    ''' <summary>
    ''' Clears the Ect header the same way GtMipChitClear clears Mct: numbers become 0 and strings
    ''' become empty. ExtChit has no amount totals, only keys, remarks, write stamps and ten status
    ''' fields, so the list is shorter.
    ''' </summary>
    Private Sub GtExtChitClear()                                                                        '외상-부대장부
        Ect.GiEctYear = 0
        Ect.GiEctMon = 0
        Ect.GiEctDay = 0
        Ect.GsEctDate = ""
        Ect.GiEctIO = 0
        Ect.GoEctChtNo = 0
        ' GiEctSangha is an Integer, while the same-named field in MipChit, GcMctSangha, is a
        ' Decimal. Moving a value from the Mip header into this field is therefore a narrowing
        ' conversion.
        Ect.GiEctSangha = 0
        Ect.GcEctPsnKey = 0
        Ect.GcEctTrsKey = 0
        Ect.GcEctBankKey = 0
        ' GcEctBank2Key is a second bank key that only ExtChit carries, and it is cleared
        ' alongside the first one.
        Ect.GcEctBank2Key = 0
        Ect.GsEctBigo1 = ""
        Ect.GsEctBigo2 = ""
        Ect.GsEctWrtDate = ""
        Ect.GsEctWrtTime = ""
        ' The status comment on GiEctSss1 in ExtChit gives 0 a meaning of its own. Clearing to 0
        ' therefore puts the record into the first listed state rather than into a neutral one.
        Ect.GiEctSss1 = 0
        Ect.GiEctSss2 = 0
        Ect.GiEctSss3 = 0
        Ect.GiEctSss4 = 0
        Ect.GiEctSss5 = 0
        Ect.GiEctSss6 = 0
        Ect.GiEctSss7 = 0
        Ect.GiEctSss8 = 0
        Ect.GiEctSss9 = 0
        Ect.GiEctSss10 = 0
    End Sub

    ''' <summary>
    ''' Zeroes Ecg slots 1 to 150. ExtGods has dates, a chit number, a sequence, a goods key, two
    ''' quantities and five Sss fields, with no price or tax amounts, so each slot has fewer fields
    ''' to reset than in GtMipGodsClear. Calling GtMoveBackToEcg after this routine overwrites the
    ''' same slots from BkEcg and so undoes the clear.
    ''' </summary>
    Private Sub GtExtGodsClear()                                                                        '외상-부대장부-물건
        For II As Long = 1 To 150
            Ecg(II).GiEcgYear = 0
            Ecg(II).GiEcgMon = 0
            Ecg(II).GiEcgDay = 0
            Ecg(II).GsEcgDate = ""
            Ecg(II).GiEcgIO = 0
            Ecg(II).GoEcgChtNo = 0
            Ecg(II).GoEcgSeq = 0
            Ecg(II).GcEcgGdsKey = 0
            Ecg(II).GcEcgSu = 0
            Ecg(II).GcEcgSu2 = 0
            Ecg(II).GiEcgSss1 = 0
            Ecg(II).GiEcgSss2 = 0
            Ecg(II).GiEcgSss3 = 0
            Ecg(II).GiEcgSss4 = 0
            Ecg(II).GiEcgSss5 = 0
        Next
    End Sub

    ''' <summary>
    ''' Resets the single Gms goods master record. After the key come two runs of 18 fields each,
    ''' declared in the same order. The Mi run holds previous-day figures and the Mc run current-day
    ''' ones: quantities in three forms with a 2 variant of each, then unit prices, sales, tax,
    ''' profit and related amounts.
    ''' </summary>
    Private Sub GtGdsMastClear()                                                                        '화일-물건
        Gms.GiGmsYear = 0
        Gms.GiGmsMon = 0
        Gms.GiGmsDay = 0
        Gms.GsGmsDate = ""
        Gms.GcGmsGdsKey = 0
        Gms.GcGmsMisu = 0
        Gms.GcGmsMisubapu = 0
        Gms.GcGmsMisupaso = 0
        Gms.GcGmsMisu2 = 0
        Gms.GcGmsMisubapu2 = 0
        Gms.GcGmsMisupaso2 = 0
        Gms.GcGmsMidanga = 0
        Gms.GcGmsMigdanga = 0
        Gms.GcGmsMihab = 0
        Gms.GcGmsMigum = 0
        Gms.GcGmsMibuga = 0
        Gms.GcGmsMintx = 0
        Gms.GcGmsMiztax = 0
        Gms.GcGmsMibanpum = 0
        Gms.GcGmsMipason = 0
        Gms.GcGmsMiiik = 0
        Gms.GcGmsMichaek = 0
        Gms.GcGmsMiaviik = 0
        ' The Mc run starts here and mirrors the Mi run field for field. Any field added to the
        ' structure must also be listed in this routine, because fields left out keep their old
        ' values across a clear.
        Gms.GcGmsMcSu = 0
        Gms.GcGmsMcsubapu = 0
        Gms.GcGmsMcsupaso = 0
        Gms.GcGmsMcSu2 = 0
        Gms.GcGmsMcsubapu2 = 0
        Gms.GcGmsMcsupaso2 = 0
        Gms.GcGmsMcdanga = 0
        Gms.GcGmsMcgdanga = 0
        Gms.GcGmsMchab = 0
        Gms.GcGmsMcGum = 0
        Gms.GcGmsMcBuga = 0
        Gms.GcGmsMcNtx = 0
        Gms.GcGmsMcztax = 0
        Gms.GcGmsMcbanpum = 0
        Gms.GcGmsMcpason = 0
        Gms.GcGmsMcIik = 0
        Gms.GcGmsMcChaek = 0
        Gms.GcGmsMcaviik = 0
    End Sub

    ''' <summary>
    ''' Resets the Pms partner master. After the key come GcPmsMeip, a 14-field Mi run, GcPmsMech
    ''' and a 14-field Mc run. The runs do not pair one to one: the Mc run has Mcsugum and Mcmisu
    ''' where the Mi run has Mijikup and Mimiji.
    ''' </summary>
    Private Sub GtPsnMastClear()                                                                        '화일-거래처
        Pms.GiPmsYear = 0
        Pms.GiPmsMon = 0
        Pms.GiPmsDay = 0
        Pms.GsPmsDate = ""
        Pms.GcPmsPsnKey = 0
        Pms.GcPmsMeip = 0
        Pms.GcPmsMigum = 0
        Pms.GcPmsMibuga = 0
        Pms.GcPmsMintx = 0
        Pms.GcPmsMiztax = 0
        Pms.GcPmsMidc = 0
        Pms.GcPmsMijikup = 0
        Pms.GcPmsMimiji = 0
        Pms.GcPmsMibanpum = 0
        Pms.GcPmsMipason = 0
        Pms.GcPmsMiiik = 0
        Pms.GcPmsMichaek = 0
        Pms.GcPmsMiaviik = 0
        Pms.GcPmsMiunban = 0
        Pms.GcPmsMisangha = 0
        ' GcPmsMech sits between the two runs and has no Mc counterpart. It is cleared here in
        ' declaration order.
        Pms.GcPmsMech = 0
        Pms.GcPmsMcgum = 0
        Pms.GcPmsMcbuga = 0
        Pms.GcPmsMcntx = 0
        Pms.GcPmsMcztax = 0
        Pms.GcPmsMcdc = 0
        Pms.GcPmsMcsugum = 0
        Pms.GcPmsMcmisu = 0
        Pms.GcPmsMcbanpum = 0
        Pms.GcPmsMcpason = 0
        Pms.GcPmsMciik = 0
        Pms.GcPmsMcchaek = 0
        Pms.GcPmsMcaviik = 0
        Pms.GcPmsMcunban = 0
        Pms.GcPmsMcsangha = 0
    End Sub

    ''' <summary>
    ''' Resets the Tms transport-company master. Its fields line up one for one with PsnMast, apart
    ''' from the Tms prefix, TrsKey in place of PsnKey, and letter case, which Visual Basic ignores
    ''' in names. The same Mi and Mc runs, including the two unpaired fields on each side, are
    ''' cleared in the same order as in GtPsnMastClear.
    ''' </summary>
    Private Sub GtTrsMastClear()                                                                        '화일-운송회사
        Tms.GiTmsYear = 0
        Tms.GiTmsMon = 0
        Tms.GiTmsDay = 0
        Tms.GsTmsDate = ""
        Tms.GcTmsTrsKey = 0
        Tms.GcTmsMeip = 0
        Tms.GcTmsMigum = 0
        Tms.GcTmsMibuga = 0
        Tms.GcTmsMintx = 0
        Tms.GcTmsMiztax = 0
        Tms.GcTmsMidc = 0
        Tms.GcTmsMijikup = 0
        Tms.GcTmsMimiji = 0
        Tms.GcTmsMibanpum = 0
        Tms.GcTmsMipason = 0
        Tms.GcTmsMiiik = 0
        Tms.GcTmsMichaek = 0
        Tms.GcTmsMiaviik = 0
        Tms.GcTmsMiunban = 0
        Tms.GcTmsMisangha = 0
        Tms.GcTmsMech = 0
        Tms.GcTmsMcGum = 0
        Tms.GcTmsMcBuga = 0
        Tms.GcTmsMcNtx = 0
        Tms.GcTmsMcztax = 0
        Tms.GcTmsMcDC = 0
        Tms.GcTmsMcSugum = 0
        Tms.GcTmsMcMisu = 0
        Tms.GcTmsMcBanpum = 0
        Tms.GcTmsMcPason = 0
        Tms.GcTmsMcIik = 0
        Tms.GcTmsMcChaek = 0
        Tms.GcTmsMcaviik = 0
        Tms.GcTmsMcUnban = 0
        Tms.GcTmsMcSangha = 0
    End Sub

    ''' <summary>
    ''' Resets the Cms record, which has both a partner key and a goods key, followed by four
    ''' quantity pairs in which each field has a 2 variant.
    ''' </summary>
    Private Sub GtCarMastClear()                                                                        '전표입력 - 화일
        Cms.GiCmsYear = 0
        Cms.GiCmsMon = 0
        Cms.GiCmsDay = 0
        Cms.GsCmsDate = ""
        Cms.GcCmsPsnKey = 0
        Cms.GcCmsGdsKey = 0
        Cms.GcCmsMisu = 0
        Cms.GcCmsMisu2 = 0
        Cms.GcCmsMcSu = 0
        Cms.GcCmsMcSu2 = 0
        Cms.GcCmsSasu = 0
        Cms.GcCmsSasu2 = 0
        Cms.GcCmsHasu = 0
        Cms.GcCmsHasu2 = 0
    End Sub

    ''' <summary>
    ''' Resets the Bms record, which has a bank key, a goods key and twenty quantity pairs. That is
    ''' more pairs than any other record in this module, and each field is followed by its 2
    ''' variant.
    ''' </summary>
    Private Sub GtBnkMastClear()                                                                        '전표입력 - 화일
        Bms.GiBmsYear = 0
        Bms.GiBmsMon = 0
        Bms.GiBmsDay = 0
        Bms.GsBmsDate = ""
        Bms.GcBmsBankKey = 0
        Bms.GcBmsGdsKey = 0
        Bms.GcBmsMisu = 0
        Bms.GcBmsMisu2 = 0
        Bms.GcBmsMcSu = 0
        Bms.GcBmsMcSu2 = 0
        Bms.GcBmsBisu = 0
        Bms.GcBmsBisu2 = 0
        Bms.GcBmsBosu = 0
        Bms.GcBmsBosu2 = 0
        Bms.GcBmsSasu = 0
        Bms.GcBmsSasu2 = 0
        Bms.GcBmsHasu = 0
        Bms.GcBmsHasu2 = 0
        ' From here on the pairs come in b and w couples, such as Msbsu with Mswsu and Mcbsu with
        ' Mcwsu. Going by the structure's comments, the b field counts cases and the w field holds
        ' a quantity, which gives four fields per activity once the 2 variants are included.
        Bms.GcBmsMsbsu = 0
        Bms.GcBmsMsbsu2 = 0
        Bms.GcBmsMswsu = 0
        Bms.GcBmsMswsu2 = 0
        Bms.GcBmsMcbsu = 0
        Bms.GcBmsMcbsu2 = 0
        Bms.GcBmsMcwsu = 0
        Bms.GcBmsMcwsu2 = 0
        Bms.GcBmsCibsu = 0
        Bms.GcBmsCibsu2 = 0
        Bms.GcBmsCiwsu = 0
        Bms.GcBmsCiwsu2 = 0
        Bms.GcBmsDybsu = 0
        Bms.GcBmsDybsu2 = 0
        Bms.GcBmsDywsu = 0
        Bms.GcBmsDywsu2 = 0
        Bms.GcBmsBpbsu = 0
        Bms.GcBmsBpbsu2 = 0
        Bms.GcBmsBpwsu = 0
        Bms.GcBmsBpwsu2 = 0
        Bms.GcBmsPsbsu = 0
        Bms.GcBmsPsbsu2 = 0
        Bms.GcBmsPswsu = 0
        Bms.GcBmsPswsu2 = 0
        Bms.GcBmsSsbsu = 0
        Bms.GcBmsSsbsu2 = 0
        Bms.GcBmsSswsu = 0
        Bms.GcBmsSswsu2 = 0
    End Sub

    ''' <summary>
    ''' Resets the Ems record. Like PtsList, and unlike the other masters, it has an IO field next
    ''' to its date, followed by a transport key, a goods key and two quantity pairs.
    ''' </summary>
    Private Sub GtExtMastClear()                                                                        '전표입력 - 화일
        Ems.GiEmsYear = 0
        Ems.GiEmsMon = 0
        Ems.GiEmsDay = 0
        Ems.GsEmsDate = ""
        Ems.GiEmsIO = 0
        Ems.GcEmsTrsKey = 0
        Ems.GcEmsGdsKey = 0
        Ems.GcEmsBasu = 0
        Ems.GcEmsBasu2 = 0
        Ems.GcEmsWasu = 0
        Ems.GcEmsWasu2 = 0
    End Sub

    ''' <summary>
    ''' Resets the Pts combined-list record. Its fields are ordered differently from the other
    ''' masters, with GiPtlSel, GiPtlIO and the key placed before the day and the date text. Each
    ''' assignment here stands on its own, so the order of the clears has no effect on the result.
    ''' </summary>
    Private Sub GtPtsListClear()                                                                        '화일 - 물건/거래처 화일
        Pts.GiPtlYear = 0
        Pts.GiPtlMon = 0
        Pts.GiPtlSel = 0
        Pts.GiPtlIO = 0
        Pts.GcPtlPtsKey = 0
        Pts.GiPtlDay = 0
        Pts.GsPtlDate = ""
        Pts.GcPtlMech = 0
        Pts.GcPtlDc = 0
        Pts.GcPtlPanme = 0
        Pts.GcPtlSugum = 0
        Pts.GcPtlMnyPan = 0
        Pts.GcPtlOisPan = 0
        Pts.GcPtlOiWhesu = 0
    End Sub
    '*******************************************************************************
    '*******************************************************************************
    Public Structure BnkMast                                                                            '화일 - 빵 - 거래처
        ''' <summary>
        ''' The day is stored twice, as three Integers and as the GsBmsDate text. Nothing in the
        ''' structure ties the two forms together, so code that writes one must also write the
        ''' other.
        ''' </summary>
        Dim GiBmsYear As Integer
        Dim GiBmsMon As Integer
        Dim GiBmsDay As Integer
        Dim GsBmsDate As String
        Dim GcBmsBankKey As Decimal
        Dim GcBmsGdsKey As Decimal
        ''' <summary>
        ''' Every quantity here is Decimal, even where the comments describe counts, so fractional
        ''' values can be stored and no Integer overflow limit applies.
        ''' </summary>
        Dim GcBmsMisu As Decimal        '전일미수수량
        Dim GcBmsMisu2 As Decimal       '전일미수수량
        Dim GcBmsMcSu As Decimal      '월평균입고수량
        Dim GcBmsMcSu2 As Decimal       '월평균입고수량
        Dim GcBmsBisu As Decimal        '금일회수수량
        Dim GcBmsBisu2 As Decimal       '금일회수수량
        Dim GcBmsBosu As Decimal        '금일파손수량
        Dim GcBmsBosu2 As Decimal       '금일파손수량
        Dim GcBmsSasu As Decimal        '금일사용수량
        Dim GcBmsSasu2 As Decimal       '금일사용수량
        Dim GcBmsHasu As Decimal        '금일공급수량
        Dim GcBmsHasu2 As Decimal       '금일공급수량
        Dim GcBmsMsbsu As Decimal       '금일누계판매건
        Dim GcBmsMsbsu2 As Decimal      '금일누계판매건
        Dim GcBmsMswsu As Decimal
        Dim GcBmsMswsu2 As Decimal
        Dim GcBmsMcbsu As Decimal    '금일누계반품건
        Dim GcBmsMcbsu2 As Decimal      '금일누계반품건
        Dim GcBmsMcwsu As Decimal       '금일누계반품량
        Dim GcBmsMcwsu2 As Decimal      '금일누계반품량
        Dim GcBmsCibsu As Decimal       '입고건
        Dim GcBmsCibsu2 As Decimal
        Dim GcBmsCiwsu As Decimal
        Dim GcBmsCiwsu2 As Decimal
        Dim GcBmsDybsu As Decimal
        Dim GcBmsDybsu2 As Decimal
        Dim GcBmsDywsu As Decimal
        Dim GcBmsDywsu2 As Decimal
        Dim GcBmsBpbsu As Decimal   '반품건
        Dim GcBmsBpbsu2 As Decimal
        Dim GcBmsBpwsu As Decimal    '반품수량
        Dim GcBmsBpwsu2 As Decimal
        Dim GcBmsPsbsu As Decimal    '폐기건
        Dim GcBmsPsbsu2 As Decimal
        Dim GcBmsPswsu As Decimal   '폐기수량
        Dim GcBmsPswsu2 As Decimal
        Dim GcBmsSsbsu As Decimal '사고건
        Dim GcBmsSsbsu2 As Decimal
        Dim GcBmsSswsu As Decimal '사고수량
        Dim GcBmsSswsu2 As Decimal
    End Structure
    '*******************************************************************************
    Public Structure CarMast                                                                            '화일 - 자동차
        ''' <summary>
        ''' CarMast has GcCmsPsnKey where BnkMast has a bank key. Apart from that, it repeats the
        ''' Misu, McSu, Sasu and Hasu pairs that BnkMast also carries, with the same comments.
        ''' </summary>
        Dim GiCmsYear As Integer
        Dim GiCmsMon As Integer
        Dim GiCmsDay As Integer
        Dim GsCmsDate As String
        Dim GcCmsPsnKey As Decimal
        Dim GcCmsGdsKey As Decimal
        Dim GcCmsMisu As Decimal      '전일미수수량
        Dim GcCmsMisu2 As Decimal     '전일미수수량
        Dim GcCmsMcSu As Decimal    '월평균입고수량
        Dim GcCmsMcSu2 As Decimal     '월평균입고수량
        Dim GcCmsSasu As Decimal      '금일사용수량
        Dim GcCmsSasu2 As Decimal     '금일사용수량
        Dim GcCmsHasu As Decimal      '금일공급수량
        Dim GcCmsHasu2 As Decimal     '금일공급수량
    End Structure
    '*******************************************************************************
    Public Structure ExtChit                                                                            '외상부대장부
        ''' <summary>
        ''' ExtChit shares year, month, day, date text, IO and a Long chit number with ExtGods, and
        ''' ExtGods adds a Long GoEcgSeq on top of these.
        ''' </summary>
        Dim GiEctYear As Integer
        Dim GiEctMon As Integer
        Dim GiEctDay As Integer
        Dim GsEctDate As String
        Dim GiEctIO As Integer
        Dim GoEctChtNo As Long
        Dim GiEctSangha As Integer
        Dim GcEctPsnKey As Decimal
        Dim GcEctTrsKey As Decimal
        Dim GcEctBankKey As Decimal
        Dim GcEctBank2Key As Decimal
        Dim GsEctBigo1 As String
        Dim GsEctBigo2 As String
        Dim GsEctWrtDate As String
        Dim GsEctWrtTime As String
        ''' <summary>
        ''' All ten status fields are Long, even though the Gi prefix marks Integer fields elsewhere
        ''' in this structure. They therefore take Long range and Long arithmetic.
        ''' </summary>
        Dim GiEctSss1 As Long    '0-수정, 1-삭제, 2-추가 확인
        Dim GiEctSss2 As Long
        Dim GiEctSss3 As Long
        Dim GiEctSss4 As Long
        Dim GiEctSss5 As Long
        Dim GiEctSss6 As Long
        Dim GiEctSss7 As Long
        Dim GiEctSss8 As Long
        Dim GiEctSss9 As Long
        Dim GiEctSss10 As Long
    End Structure
    '*******************************************************************************
    Public Structure ExtGods                                                                            '외상부대장부 상품
        ''' <summary>
        ''' The first ten fields, up to GcEcgSu2, match the first ten fields of MipGods in name
        ''' pattern and type. The five Sss fields here are Integer, unlike the Long status fields of
        ''' ExtChit.
        ''' </summary>
        Dim GiEcgYear As Integer
        Dim GiEcgMon As Integer
        Dim GiEcgDay As Integer
        Dim GsEcgDate As String
        Dim GiEcgIO As Integer
        Dim GoEcgChtNo As Long
        Dim GoEcgSeq As Long
        Dim GcEcgGdsKey As Decimal
        Dim GcEcgSu As Decimal
        Dim GcEcgSu2 As Decimal
        Dim GiEcgSss1 As Integer
        Dim GiEcgSss2 As Integer
        Dim GiEcgSss3 As Integer
        Dim GiEcgSss4 As Integer
        Dim GiEcgSss5 As Integer
    End Structure
    '*******************************************************************************
    Public Structure ExtMast                                                                           '화일 - 외상
        ''' <summary>
        ''' One ExtMast record holds both a transport key and a goods key. The Basu and Wasu
        ''' quantities each come with a 2 variant.
        ''' </summary>
        Dim GiEmsYear As Integer
        Dim GiEmsMon As Integer
        Dim GiEmsDay As Integer
        Dim GsEmsDate As String
        Dim GiEmsIO As Integer
        Dim GcEmsTrsKey As Decimal
        Dim GcEmsGdsKey As Decimal
        Dim GcEmsBasu As Decimal
        Dim GcEmsBasu2 As Decimal
        Dim GcEmsWasu As Decimal
        Dim GcEmsWasu2 As Decimal
    End Structure
    '*******************************************************************************
    Public Structure GdsMast                                                                            '화일-물건
        ''' <summary>
        ''' The Mi run and the Mc run below each have 18 Decimal fields in the same order.
        ''' Quantities come first in plain, bread-unit and damage-unit forms, each with a 2 variant,
        ''' followed by prices and money amounts.
        ''' </summary>
        Dim GiGmsYear As Integer
        Dim GiGmsMon As Integer
        Dim GiGmsDay As Integer
        Dim GsGmsDate As String
        Dim GcGmsGdsKey As Decimal                                                                      '물건의 key
        Dim GcGmsMisu As Decimal                                                          '전일미수수량
        Dim GcGmsMisubapu As Decimal                                                      '전일미수수량-빵단위
        Dim GcGmsMisupaso As Decimal                                                      '전일미수수량-파손단위
        Dim GcGmsMisu2 As Decimal                                                         '전일미수수량-단위2
        Dim GcGmsMisubapu2 As Decimal                                                     '전일미수수량-빵단위2
        Dim GcGmsMisupaso2 As Decimal                                                     '전일미수수량-파손단위2
        Dim GcGmsMidanga As Decimal                                                       '전일실판매단가
        Dim GcGmsMigdanga As Decimal                                                      '전일판매단가
        Dim GcGmsMihab As Decimal                                                         '전일판매공급가
        Dim GcGmsMigum As Decimal                                                         '전일현금
        Dim GcGmsMibuga As Decimal                                                        '전일부가세
        Dim GcGmsMintx As Decimal                                                         '전일일반과세매출
        Dim GcGmsMiztax As Decimal                                                        '전일영세율매출
        Dim GcGmsMibanpum As Decimal                                                      '전일일판매건수
        Dim GcGmsMipason As Decimal                                                       '전일폐기금액
        Dim GcGmsMiiik As Decimal                                                         '전일이익
        Dim GcGmsMichaek As Decimal                                                       '전일외상
        Dim GcGmsMiaviik As Decimal                                                       '전일회수금액
        Dim GcGmsMcSu As Decimal                                                        '금일입고수량
        Dim GcGmsMcsubapu As Decimal                                                    '금일입고수량-빵단위
        Dim GcGmsMcsupaso As Decimal                                                    '금일입고수량-파손단위
        Dim GcGmsMcSu2 As Decimal                                                       '금일입고수량-단위2
        Dim GcGmsMcsubapu2 As Decimal                                                   '금일입고수량-빵단위
        Dim GcGmsMcsupaso2 As Decimal                                                   '금일입고수량-파손단위2
        Dim GcGmsMcdanga As Decimal                                                     '금일실제판매단가
        Dim GcGmsMcgdanga As Decimal                                                      '금일판매단가
        Dim GcGmsMchab As Decimal                                                         '금일판매공급가
        Dim GcGmsMcGum As Decimal                                                         '금일현금
        Dim GcGmsMcBuga As Decimal                                                        '금일부가세
        Dim GcGmsMcNtx As Decimal                                                         '금일일반과세매출
        Dim GcGmsMcztax As Decimal                                                        '금일영세율매출
        Dim GcGmsMcbanpum As Decimal                                                      '금일일판매건수
        Dim GcGmsMcpason As Decimal                                                       '금일폐기금액
        Dim GcGmsMcIik As Decimal                                                         '금일이익
        Dim GcGmsMcChaek As Decimal                                                       '금일외상
        Dim GcGmsMcaviik As Decimal                                                       '금일회수금액
    End Structure
    '*******************************************************************************
    Public Structure MipChit                                                                            '미입금-장부
        ''' <summary>
        ''' MipChit shares year, month, day, date text, IO and a Long chit number with MipGods.
        ''' Unlike ExtChit, it carries amount totals, and some of their names (Hab, Gum, Buga, Ntx,
        ''' Ztax, Iik, Chaek) also appear on the MipGods lines.
        ''' </summary>
        Dim GiMctYear As Integer
        Dim GiMctMon As Integer
        Dim GiMctDay As Integer
        Dim GsMctDate As String
        Dim GiMctIO As Integer
        Dim GoMctChtNo As Long
        ''' <summary>
        ''' Gubun, Tax and CarBank are Integers, while every key and amount in this header,
        ''' including the bill key and bill amount, is Decimal.
        ''' </summary>
        Dim GiMctGubun As Integer
        Dim GiMctTax As Integer
        Dim GiMctCarBank As Integer
        Dim GcMctPsnKey As Decimal
        Dim GcMctTrsKey As Decimal
        Dim GcMctBankKey As Decimal
        Dim GcMctHab As Decimal
        Dim GcMctGum As Decimal
        Dim GcMctBuga As Decimal
        Dim GcMctNtx As Decimal
        Dim GcMctZtax As Decimal
        Dim GcMctDc As Decimal
        Dim GcMctJikup As Decimal
        Dim GcMctMiji As Decimal
        Dim GcMctBanpum As Decimal
        Dim GcMctPason As Decimal
        Dim GcMctIik As Decimal
        Dim GcMctIrt1 As Decimal
        Dim GcMctIrt2 As Decimal
        Dim GcMctChaek As Decimal
        Dim GcMctUnban As Decimal
        Dim GcMctSangha As Decimal
        Dim GcMctBillKey As Decimal
        Dim GcMctBill As Decimal
        Dim GsMctJikupdt As String
        Dim GsMctBigo1 As String
        Dim GsMctBigo2 As String
        Dim GsMctWrtDate As String
        Dim GsMctWrtTime As String
        ''' <summary>
        ''' As in ExtChit, the status fields here are Long, while four of the five Sss fields on
        ''' MipGods are Integer.
        ''' </summary>
        Dim GiMctSss1 As Long
        Dim GiMctSss2 As Long
        Dim GiMctSss3 As Long
        Dim GiMctSss4 As Long
        Dim GiMctSss5 As Long
        Dim GiMctSss6 As Long
        Dim GiMctSss7 As Long
        Dim GiMctSss8 As Long
        Dim GiMctSss9 As Long
        Dim GiMctSss10 As Long
    End Structure
    '*******************************************************************************
    Public Structure MipGods                                                                            '미입금-장부-물건
        Dim GiMcgYear As Integer
        Dim GiMcgMon As Integer
        Dim GiMcgDay As Integer
        Dim GsMcgDate As String
        Dim GiMcgIO As Integer
        Dim GoMcgChtNo As Long
        Dim GoMcgSeq As Long
        Dim GcMcgGdsKey As Decimal
        Dim GcMcgSu As Decimal
        Dim GcMcgSu2 As Decimal
        Dim GcMcgDanga As Decimal
        Dim GcMcgGDanga As Decimal
        Dim GcMcgHab As Decimal
        Dim GcMcgGum As Decimal
        Dim GcMcgBuga As Decimal
        Dim GcMcgNtx As Decimal
        Dim GcMcgZtax As Decimal
        Dim GiMcgPasonChk As Integer
        Dim GcMcgPDanga As Decimal
        ''' <summary>
        ''' Like the other amounts on the line, the profit field is Decimal, so fractional money
        ''' values are stored exactly rather than as binary floating point.
        ''' </summary>
        Dim GcMcgIik As Decimal  '이익금액
        Dim GcMcgChaek As Decimal
        Dim GiMcgChaChk As Integer
        Dim GiMcgSss1 As Integer
        ''' <summary>
        ''' GiMcgSss2 is the only Long among the five Sss fields of MipGods. The others are Integer,
        ''' so a value stored here may not fit into them.
        ''' </summary>
        Dim GiMcgSss2 As Long
        Dim GiMcgSss3 As Integer
        Dim GiMcgSss4 As Integer
        Dim GiMcgSss5 As Integer
    End Structure
    '*******************************************************************************
    Public Structure PsnMast                                                                            '화일-거래처
        ''' <summary>
        ''' After the key the order is GcPmsMeip, the Mi run, GcPmsMech, then the Mc run.
        ''' GtPsnMastClear resets them in this same order, which makes it easy to check that a newly
        ''' added field is also cleared there.
        ''' </summary>
        Dim GiPmsYear As Integer
        Dim GiPmsMon As Integer
        Dim GiPmsDay As Integer
        Dim GsPmsDate As String
        Dim GcPmsPsnKey As Decimal                                                                      '거래처의 key
        Dim GcPmsMeip As Decimal                                                        '전일누계입금액
        Dim GcPmsMigum As Decimal                                                       '전일현금결제
        Dim GcPmsMibuga As Decimal                                                      '전일부가세금액
        Dim GcPmsMintx As Decimal                                                       '전일일반과세매출액
        Dim GcPmsMiztax As Decimal                                                      '전일영세율매출액
        Dim GcPmsMidc As Decimal                                                        '전일할인금액
        Dim GcPmsMijikup As Decimal                                                     '전일직원급식
        Dim GcPmsMimiji As Decimal                                                      '전일미지구매
        Dim GcPmsMibanpum As Decimal                                                    '전일판매건수
        Dim GcPmsMipason As Decimal                                                     '전일폐기금액
        Dim GcPmsMiiik As Decimal                                                       '전일이익금액
        Dim GcPmsMichaek As Decimal                                                     '전일외상금액
        Dim GcPmsMiaviik As Decimal                                                     '전일회수금액
        Dim GcPmsMiunban As Decimal                                                     '전일운반비금액
        Dim GcPmsMisangha As Decimal                                                    '전일상환금액
        Dim GcPmsMech As Decimal                                                        '전일환출금액
        Dim GcPmsMcgum As Decimal                                                       '금일현금결제
        Dim GcPmsMcbuga As Decimal                                                      '금일부가세금액
        Dim GcPmsMcntx As Decimal                                                       '금일일반과세매출액
        Dim GcPmsMcztax As Decimal                                                      '금일영세율매출액
        Dim GcPmsMcdc As Decimal                                                        '금일할인금액
        Dim GcPmsMcsugum As Decimal                                                     '금일수금액 '2006-09-24
        Dim GcPmsMcmisu As Decimal                                                      '금일현재미수액 '2006-10-01
        Dim GcPmsMcbanpum As Decimal                                                    '금일판매건수
        Dim GcPmsMcpason As Decimal                                                     '금일폐기금액
        Dim GcPmsMciik As Decimal                                                       '금일이익금액
        Dim GcPmsMcchaek As Decimal                                                     '금일외상금액
        Dim GcPmsMcaviik As Decimal                                                     '금일회수금액
        Dim GcPmsMcunban As Decimal                                                     '금일운반비금액
        Dim GcPmsMcsangha As Decimal                                                    '금일상환금액
    End Structure
    '*******************************************************************************
    Public Structure PtsList                                                                            '물건과 거래처 복합화일
        ''' <summary>
        ''' Unlike the other masters, PtsList stores GiPtlDay after the key rather than next to year
        ''' and month. Its amounts are single totals with no split into previous-day and current-day
        ''' runs.
        ''' </summary>
        Dim GiPtlYear As Integer
        Dim GiPtlMon As Integer
        Dim GiPtlSel As Integer
        Dim GiPtlIO As Integer
        Dim GcPtlPtsKey As Decimal                                                                      '물건 또는 거래처의 key
        Dim GiPtlDay As Integer
        Dim GsPtlDate As String
        Dim GcPtlMech As Decimal                                                          '환출액
        Dim GcPtlDc As Decimal                                                            '할인액
        Dim GcPtlPanme As Decimal                                                         '판매액
        Dim GcPtlSugum As Decimal                                                         '수금총액
        Dim GcPtlMnyPan As Decimal                                                        '금전판매액
        Dim GcPtlOisPan As Decimal                                                        '외상판매액
        ''' <summary>
        ''' GcPtlOiWhesu is Decimal even though its comment describes a count. It must be converted
        ''' before it is used where an Integer is needed, such as an array index.
        ''' </summary>
        Dim GcPtlOiWhesu As Decimal     '외상건수        ''02.10.18
    End Structure
    '*******************************************************************************
    Public Structure TrsMast                                                                            '화일-거래처
        ''' <summary>
        ''' Field for field, this matches PsnMast with TrsKey in place of PsnKey. Code that maps one
        ''' structure onto the other can pair the fields by the name that follows the prefix, since
        ''' Visual Basic ignores case differences such as McDC versus Mcdc.
        ''' </summary>
        Dim GiTmsYear As Integer
        Dim GiTmsMon As Integer
        Dim GiTmsDay As Integer
        Dim GsTmsDate As String
        Dim GcTmsTrsKey As Decimal
        Dim GcTmsMeip As Decimal                                                  '전일입금총액
        Dim GcTmsMigum As Decimal                                                       '전일현금결재
        Dim GcTmsMibuga As Decimal                                                      '전일부가세
        Dim GcTmsMintx As Decimal                                                       '전일일반과세액
        Dim GcTmsMiztax As Decimal                                                      '전일영세율매출
        Dim GcTmsMidc As Decimal                                                        '전일할인금액
        Dim GcTmsMijikup As Decimal                                               '전일직원급식
        Dim GcTmsMimiji As Decimal                                                      '전일미지구매
        Dim GcTmsMibanpum As Decimal                                                    '전일일판매건수
        Dim GcTmsMipason As Decimal                                                     '전일폐기금액
        Dim GcTmsMiiik As Decimal                                                       '전일이익
        Dim GcTmsMichaek As Decimal                                                     '전일외상금액
        Dim GcTmsMiaviik As Decimal                                               '전일회수금액
        Dim GcTmsMiunban As Decimal                                               '전일운반비금액
        Dim GcTmsMisangha As Decimal                                              '전일상환금액
        Dim GcTmsMech As Decimal                                                  '전일환출금액
        Dim GcTmsMcGum As Decimal                                                       '금일현금결재
        Dim GcTmsMcBuga As Decimal                                                      '금일부가세
        Dim GcTmsMcNtx As Decimal                                                       '금일일반과세매출
        Dim GcTmsMcztax As Decimal                                                      '금일영세율매출
        Dim GcTmsMcDC As Decimal                                                        '금일할인금액
        Dim GcTmsMcSugum As Decimal                                               '금일수금액  2006-09-24
        Dim GcTmsMcMisu As Decimal                                                '금일현재미수액 2006-10-01
        Dim GcTmsMcBanpum As Decimal                                                    '금일판매건수
        Dim GcTmsMcPason As Decimal                                                     '금일폐기금액
        Dim GcTmsMcIik As Decimal                                                       '금일이익금액
        Dim GcTmsMcChaek As Decimal                                                     '금일부금액
        Dim GcTmsMcaviik As Decimal                                                     '금일상환금액
        Dim GcTmsMcUnban As Decimal                                                     '금일운반비금액
        Dim GcTmsMcSangha As Decimal                                                    '금일상환금액
    End Structure
End Module
