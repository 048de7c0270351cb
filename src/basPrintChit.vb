''' <summary>
''' Prints chit documents through the module's printer object and records each print in the chit
''' log. Each public routine (GtPrintChitRtn, GtPrintCBarRtn, GtPrintEchtRtn) works in the same
''' order. It builds SQL for one chit's header and its detail rows, and loads them through the foGet
''' readers into module fields and fixed arrays. It then copies names and contact data out of
''' basDbFunction lookups and hands off to a private ft...Sub that lays out the text, waits for the
''' printer and shows a status box. Every routine shares the same module fields and the single
''' printer object, so each print must finish its read, lookup and print steps before the next one
''' starts reading. The GsSu... helpers pack quantity, price and box/each figures into fixed-width
''' columns for the printed rows.
''' </summary>
Module basPrintChit

    ''' <summary>
    ''' One printer object shared by every print routine; each ft...Sub closes it if it is still
    ''' open, sets density and line spacing, opens it, and closes it again after WaitUntilPrintEnd.
    ''' </summary>
    Dim BbPrt As New Bluebird.BIP.Printer.Printer
    ''' <summary>
    ''' PDA number and the date/time stamp printed in every footer; the public routines set them
    ''' once before printing, so both copies of a two-copy statement carry the same stamp.
    ''' </summary>
    Dim fsPrtPda As String
    Dim fsPrtDate As String
    Dim fsPrtTime As String


    'MctChit (Head)
    Dim fiMctYear As Integer
    ''' <summary>
    ''' Header values from MipChit. foGetMipChit resets them with ftClearMipChit and then copies
    ''' every row read, so afterwards they hold the last matching row, or zeros and empty strings
    ''' when no row matched.
    ''' </summary>
    Dim fiMctMon As Integer
    Dim fiMctIO As Integer
    Dim fiMctDay As Integer
    Dim fsMctDate As String
    Dim foMctChtNo As Long
    Dim fiMctGubun As Integer
    Dim fiMctTax As Integer
    Dim fiMctCarBank As Integer
    Dim fcMctPsnKey As Decimal
    Dim fcMctTrsKey As Decimal
    Dim fcMctBankKey As Decimal
    Dim fcMctHab As Decimal
    Dim fcMctGum As Decimal
    Dim fcMctBuga As Decimal
    Dim fcMctNtx As Decimal
    Dim fcMctZtax As Decimal
    Dim fcMctDc As Decimal
    Dim fcMctJikup As Decimal
    Dim fcMctMiji As Decimal
    Dim fcMctBanpum As Decimal
    Dim fcMctPason As Decimal
    Dim fcMctIik As Decimal
    Dim fcMctIrt1 As Decimal

    Dim fcMctIrt2 As Decimal
    Dim fcMctChaek As Decimal
    Dim fcMctUnban As Decimal
    Dim fcMctSangha As Decimal
    Dim fsMctBigo1 As String
    Dim fsMctBigo2 As String
    Dim fsMctWrtDate As String
    Dim fsMctWrtTime As String
    Dim foMctSss1 As Long
    Dim foMctSss2 As Long
    Dim foMctSss3 As Long
    Dim foMctSss4 As Long
    Dim foMctSss5 As Long
    Dim foMctSss6 As Long
    Dim foMctSss7 As Long
    Dim foMctSss8 As Long
    Dim foMctSss9 As Long
    Dim foMctSss10 As Long

    'MctChit (Goods)
    Dim fiMcgYear(150) As Integer
    ''' <summary>
    ''' Detail rows from MipGods, one element per row in McgSeq order starting at index 1; index 0
    ''' is never filled. The arrays end at index 150, so a chit must have at most 150 detail rows
    ''' for them to hold it.
    ''' </summary>
    Dim fiMcgMon(150) As Integer
    Dim fiMcgIO(150) As Integer
    Dim fiMcgDay(150) As Integer
    Dim fsMcgDate(150) As String
    Dim foMcgChtNo(150) As Long
    Dim fiMcgSeq(150) As Integer
    Dim fcMcgGdsKey(150) As Decimal
    Dim fcMcgSu(150) As Decimal
    Dim fcMcgDanga(150) As Decimal
    Dim fcMcgGdanga(150) As Decimal
    Dim fcMcgHab(150) As Decimal
    Dim fcMcgGum(150) As Decimal
    Dim fcMcgBuga(150) As Decimal
    Dim fcMcgNtx(150) As Decimal
    Dim fcMcgZtax(150) As Decimal
    Dim foMcgPasonChk(150) As Long
    Dim fcMcgPdanga(150) As Decimal
    Dim fcMcgIik(150) As Decimal
    Dim fcMcgChaek(150) As Decimal
    Dim foMcgChaChk(150) As Long
    Dim foMcgSss1(150) As Long
    Dim foMcgSss2(150) As Long
    Dim foMcgSss3(150) As Long
    Dim foMcgSss4(150) As Long
    Dim foMcgSss5(150) As Long

    'ExtChit (Head)
    Dim fiEctYear As Integer
    ''' <summary>
    ''' ExtChit header values, filled by foGetExtChit the same way as the MipChit header: cleared
    ''' first, then overwritten by each row so the last row is kept.
    ''' </summary>
    Dim fiEctMon As Integer
    Dim fiEctIO As Integer
    Dim fiEctDay As Integer
    Dim fsEctDate As String
    Dim foEctChtNo As Long
    Dim fiEctSangHa As Integer
    Dim fcEctPsnKey As Decimal
    Dim fcEctTrsKey As Decimal
    Dim fcEctBankKey As Decimal
    Dim fcEctBank2Key As Decimal
    Dim fsEctBigo1 As String
    Dim fsEctBigo2 As String
    Dim fsEctWrtDate As String
    Dim fsEctWrtTime As String
    Dim foEctSss1 As Integer
    Dim foEctSss2 As Integer
    Dim foEctSss3 As Integer
    Dim foEctSss4 As Integer
    Dim foEctSss5 As Integer
    Dim foEctSss6 As Integer
    Dim foEctSss7 As Integer
    Dim foEctSss8 As Integer
    Dim foEctSss9 As Integer
    Dim foEctSss10 As Integer

    'ExtChit (Goods)
    Dim fiEcgYear(150) As Integer
    ''' <summary>
    ''' ExtGods detail rows indexed from 1 in EcgSeq order; ftClearExtGods resets indexes 1 to 150
    ''' before each read.
    ''' </summary>
    Dim fiEcgMon(150) As Integer
    Dim fiEcgIO(150) As Integer
    Dim fiEcgDay(150) As Integer
    Dim fsEcgDate(150) As String
    Dim foEcgChtNo(150) As Integer
    Dim fiEcgSeq(150) As Integer
    Dim fcEcgGdsKey(150) As Decimal
    Dim fcEcgSu(150) As Decimal
    Dim foEcgSss1(150) As Integer
    Dim foEcgSss2(150) As Integer
    Dim foEcgSss3(150) As Integer
    Dim foEcgSss4(150) As Integer
    Dim foEcgSss5(150) As Integer

    'GdsCode (Goods)
    Dim fcGcdKey(150) As Decimal
    ''' <summary>
    ''' Goods master and TrsPris columns, indexed in step with whichever detail arrays were read
    ''' last. foGetMipGods and foGetExtGods both write here, and both clear routines reset them, so
    ''' the values belong only to the most recent goods read. fsTpsBarcode and fcTpsMech2 are filled
    ''' only by foGetMipGods; after an ExtGods read they stay empty and zero.
    ''' </summary>
    Dim fcGcdNo(150) As Decimal
    Dim fsGcdName(150) As String
    Dim fsGcdKyg(150) As String
    Dim fsGcdBarcode(150) As String
    Dim fiGcdTax(150) As Integer
    Dim fiGcdZtax(150) As Integer
    Dim fcGcdBoxSu(150) As Decimal
    Dim fsGcdDanwi(150) As String
    Dim fcGcdDanga(150) As Decimal
    Dim fcGcdMech(150) As Decimal
    Dim fcGcdSome(150) As Decimal
    Dim fsTpsBarcode(150) As String
    Dim fcTpsMech2(150) As Decimal
    ''' <summary>
    ''' Per-row price shown in the {판매가} column; ftPrintChitSub resets it to zero for every row and
    ''' sets it only when GiPrintChtBar is 1.
    ''' </summary>
    Dim fcGdsPanme As Decimal

    ''' <summary>
    ''' Names, numbers and contact details copied out of basDbFunction right after each key lookup;
    ''' they feed the person, trading-partner and bank parts of the printed chit.
    ''' </summary>
    Dim foPrtPsnNo As Long
    Dim fsPrtPsnName As String
    Dim fsPrtPsnHp As String
    Dim foPrtTrsNo As Long
    Dim fsPrtTrsName As String
    Dim fsPrtTrsPsn As String
    Dim fiPrtTrsIo As Integer
    Dim foPrtDamNo As Long
    Dim fsPrtDamName As String
    Dim fsPrtDamHp As String
    Dim fsPrtTrsSaupNo As String
    Dim fsPrtTrsUpte As String
    Dim fsPrtTrsJongmok As String
    Dim fsPrtTrsJuso As String
    Dim fsPrtTrsTele1 As String
    Dim fsPrtTrsTele2 As String
    Dim fsPrtTrsHp As String
    Dim fsPrtTrsDamName As String
    Dim fsPrtTrsDamTele As String
    Dim foPrtBnkNo As Long
    Dim fsPrtBnkName As String
    Dim foPrtBnkNo2 As Long
    Dim fsPrtBnkName2 As String
    ''' <summary>
    ''' Printed as the previous-balance line; stays zero unless GiPrintChtMisu is 0 and the chit
    ''' side is 1 or 2, in which case GtPrintChitRtn derives it from the balance lookup.
    ''' </summary>
    Dim fcPrtCarry As Decimal
    ''' <summary>
    ''' Printed as the current-balance line; GtPrintChitRtn sets it from the balance lookup, then
    ''' ftPrintChitSub recomputes it from fcPrtCarry and the header amounts.
    ''' </summary>
    Dim fcPrtNow As Decimal

    'ChgLogs
    Dim iClgIO As Integer
    ''' <summary>
    ''' Values passed to basChitWrite.GtChtLogsInsert after a print: the sheet code (11, 12 or 13
    ''' for MipChit prints, the raw side for ExtChit prints), a selector, and text whose line breaks
    ''' are stored as "&lt;BR&gt;".
    ''' </summary>
    Dim iClgSel As Integer
    Dim sClgText As String

    ''' <summary>
    ''' Prints one MipChit as a purchase or sales statement or as an order sheet, then logs it. The
    ''' chit is identified by side iIO, by sDate read as year (characters 1-4), month (5-6) and day
    ''' (7-8), and by chit number oChtNo. The steps must run in this order: header read, goods read
    ''' (its TrsPris join needs the header's trader key), basDbFunction lookups, balance lookup,
    ''' print, log. When no header row matches, the goods query still runs but nothing is printed or
    ''' logged.
    ''' </summary>
    Public Sub GtPrintChitRtn(ByVal iIO As Integer, ByVal sDate As String, ByVal oChtNo As Long)

        ' The log fields are module state left over from the previous print, so they are reset
        ' before anything else.
        iClgIO = 0
        iClgSel = 0
        sClgText = ""

        ' The PDA number is prefixed with "00" and cut by GsRight to two characters, e.g. 5 gives
        ' "05". The date and time are taken here once, so every copy printed below shows the same
        ' stamp.
        fsPrtPda = basString.GsRight("00" & basCommon.GiDB_PdaNo, 2)
        fsPrtDate = basDateTime.GsNowDate8(1)
        fsPrtTime = basDateTime.GsNowTime6(1)

        ' fAdoCmd refers to the shared basCommon.GAdoCmd object, so setting its CommandText and
        ' calling basCommon.GAdoCmd.ExecuteReader act on the same command. The header reader stays
        ' open while the goods query reuses that command; both readers are closed only at the end
        ' of this routine.
        Dim fAdoCmd As System.Data.SqlServerCe.SqlCeCommand = basCommon.GAdoCmd
        Dim fAdoRst1 As System.Data.SqlServerCe.SqlCeDataReader
        Dim fAdoRst2 As System.Data.SqlServerCe.SqlCeDataReader
        Dim fResult1 As Long
        Dim fResult2 As Long
        Dim iSheet As Integer

        With fAdoCmd
            ' The keys are concatenated into the SQL text. Val turns each slice of sDate into a
            ' number, so "03" in the month position compares as 3.
            .CommandText = " Select  MctYear, MctMon, MctIO," & _
                           "          MctDay, MctDate, MctChtNo," & _
                           "          MctGubun, MctTax, MctCarBank," & _
                           "          MctPsnKey, MctTrsKey, MctBankKey," & _
                           "          MctHab, MctGum, MctBuga, MctNtx, MctZtax," & _
                           "          MctDc, MctJikup, MctMiji," & _
                           "          MctBanpum, MctPason, MctIik, MctIrt1, MctIrt2," & _
                           "          MctChaek, MctUnban, MctSangha," & _
                           "          MctBigo1, MctBigo2, MctWrtDate, MctWrtTime," & _
                           "          MctSss1, MctSss2, MctSss3, MctSss4, MctSss5," & _
                           "          MctSss6, MctSss7, MctSss8, MctSss9, MctSss10 " & _
                      " from    MipChit " & _
                      " Where   MctYear=" & Val(Mid(sDate, 1, 4)) & _
                      "    And   MctMon=" & Val(Mid(sDate, 5, 2)) & _
                      "    And   MctIO=" & iIO & _
                      "    And   MctDay=" & Val(Mid(sDate, 7, 2)) & _
                      "    And   MctChtNo=" & oChtNo & _
                      " "
            fAdoRst1 = basCommon.GAdoCmd.ExecuteReader
        End With

        ' foGetMipChit returns the number of header rows it read and leaves the last one in the
        ' Mct fields, which decide the sheet kind below.
        fResult1 = foGetMipChit(fAdoRst1, iIO, sDate, oChtNo)
        ' Side 1 gives sheet 1 and log code 11. Any other side with foMctSss10 = 0 gives sheet 2
        ' and code 12. Any nonzero foMctSss10 gives sheet 3 and code 13, the order sheet. When no
        ' header row matched, fiMctIO and foMctSss10 are both 0, so the sheet-2 branch is taken.
        If fiMctIO = 1 Then
            iSheet = 1
            iClgIO = 11
            sClgText = "거래명세표(매입)" & vbCrLf
            ' The log's second line names the database selection, its note and the user, cut by
            ' GsGetDbLeftHan to 30 and wrapped in "[[ PDA -> ... ]]"; the blank line after it
            ' separates it from the figures appended after printing.
            sClgText &= "[[ PDA -> " & basString.GsGetDbLeftHan(basCommon.GiDBA_Selt & ":" & basCommon.GsDB_Bigo & "[" & basCommon.GsUserName & "]", 30) & " ]]" & vbCrLf
            sClgText &= vbCrLf
        Else
            ' ftPrintChitSub reads the same foMctSss10 to pick the order-sheet title and to hide
            ' balances, so the two decisions always agree.
            If foMctSss10 = 0 Then
                iSheet = 2
                iClgIO = 12
                sClgText = "거래명세표(매출)" & vbCrLf
                sClgText &= "[[ PDA -> " & basString.GsGetDbLeftHan(basCommon.GiDBA_Selt & ":" & basCommon.GsDB_Bigo & "[" & basCommon.GsUserName & "]", 30) & " ]]" & vbCrLf
                sClgText &= vbCrLf
            Else
                iSheet = 3
                iClgIO = 13
                sClgText = "주문명세표" & vbCrLf
                sClgText &= "[[ PDA -> " & basString.GsGetDbLeftHan(basCommon.GiDBA_Selt & ":" & basCommon.GsDB_Bigo & "[" & basCommon.GsUserName & "]", 30) & " ]]" & vbCrLf
                sClgText &= vbCrLf
            End If
        End If

        ' With GiPrintTrsBar = 1 the goods query also left-joins TrsPris for this chit's trader
        ' (fcMctTrsKey from the header just read), which supplies a per-partner barcode and
        ' TpsMech2. Otherwise the query returns '' and 0 under the same column names, so
        ' foGetMipGods reads an identical column set either way. Detail rows are filtered by
        ' iSheet rather than iIO, so an order sheet reads McgIO = 3 rows even though its header
        ' was found with iIO.
        If basWelderixSetting.GiPrintTrsBar = 1 Then
            fAdoCmd = basCommon.GAdoCmd
            With fAdoCmd
                .CommandText = " Select  McgYear, McgMon, McgIO, McgDay," & _
                               "          McgDate, McgChtNo, McgSeq," & _
                               "          McgGdsKey, McgSu, McgDanga, McgGdanga," & _
                               "          McgHab, McgGum, McgBuga, McgNtx, McgZtax," & _
                               "          McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk," & _
                               "          McgSss1, McgSss2, McgSss3, McgSss4, McgSss5," & _
                               "          GcdKey, GcdNo, GcdName, GcdKyg, GcdBarcode," & _
                               "         GcdTax, GcdZtax, GcdBoxSu, GcdDanwi," & _
                               "          GcdDanga, GcdMech, GcdSome," & _
                               "          TpsBarcode, TpsMech2 " & _
                          " from    (MipGods Left Outer Join GdsCode On McgGdsKey=GcdKey)" & _
                          "          Left Outer Join TrsPris On (McgGdsKey=TpsGdsKey And TpsTrsKey=" & fcMctTrsKey & ") " & _
                          " Where   McgYear=" & Val(Mid(sDate, 1, 4)) & _
                          "    And   McgMon=" & Val(Mid(sDate, 5, 2)) & _
                          "    And   McgIO=" & iSheet & _
                          "    And   McgDay=" & Val(Mid(sDate, 7, 2)) & _
                          "    And   McgChtNo=" & oChtNo & _
                          "  Order by McgSeq "
            End With
        Else
            fAdoCmd = basCommon.GAdoCmd
            With fAdoCmd
                .CommandText = " Select  McgYear, McgMon, McgIO, McgDay," & _
                               "          McgDate, McgChtNo, McgSeq," & _
                               "          McgGdsKey, McgSu, McgDanga, McgGdanga," & _
                               "          McgHab, McgGum, McgBuga, McgNtx, McgZtax," & _
                               "          McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk," & _
                               "          McgSss1, McgSss2, McgSss3, McgSss4, McgSss5," & _
                               "          GcdKey, GcdNo, GcdName, GcdKyg, GcdBarcode," & _
                               "         GcdTax, GcdZtax, GcdBoxSu, GcdDanwi," & _
                               "          GcdDanga, GcdMech, GcdSome," & _
                               "          '' As TpsBarcode, 0 As TpsMech2 " & _
                          " from    MipGods Left Outer Join GdsCode On McgGdsKey=GcdKey " & _
                          " Where   McgYear=" & Val(Mid(sDate, 1, 4)) & _
                          "    And   McgMon=" & Val(Mid(sDate, 5, 2)) & _
                          "    And   McgIO=" & iSheet & _
                          "    And   McgDay=" & Val(Mid(sDate, 7, 2)) & _
                          "    And   McgChtNo=" & oChtNo & _
                          "  Order by McgSeq "
            End With

        End If
        ' Runs whichever goods CommandText was just assigned to the shared command.
        fAdoRst2 = basCommon.GAdoCmd.ExecuteReader

        ' foGetMipGods fills the Mcg, Gcd and Tps arrays from index 1 and returns the row count,
        ' which bounds the print loop in ftPrintChitSub.
        fResult2 = foGetMipGods(fAdoRst2, iIO, sDate, oChtNo)


        ' Lookups, printing and logging run only when a header row exists; a chit with a header
        ' but no detail rows still prints, with the goods table left out.
        If fResult1 <> 0 Then

            ' Each basDbFunction key lookup refreshes shared basDbFunction fields such as
            ' GsCdeName, so every value is copied right after its own lookup. The contact,
            ' business-number, address and phone fields are read after the trader lookup and
            ' before the bank lookup, which would replace GsCdeName.
            foPrtPsnNo = CLng(basDbFunction.GcPSkeyToPSno(fcMctPsnKey))
            fsPrtPsnName = basDbFunction.GsCdeName
            fsPrtPsnHp = basDbFunction.GsCdeMbTele

            foPrtTrsNo = CLng(basDbFunction.GcTSkeyToTSno(fcMctTrsKey))
            fsPrtTrsName = basDbFunction.GsCdeName
            fsPrtTrsPsn = basDbFunction.GsCdePsn
            fiPrtTrsIo = basDbFunction.GiTrsIO

            foPrtDamNo = CLng(basDbFunction.GcCdeDamNo)
            fsPrtDamName = basDbFunction.GsCdeDamName
            fsPrtDamHp = basDbFunction.GsCdeDamMbTele

            fsPrtTrsSaupNo = basDbFunction.GsCdeSaupNo

            fsPrtTrsUpte = basDbFunction.GsCdeUpte
            fsPrtTrsJongmok = basDbFunction.GsCdeJongmok

            fsPrtTrsJuso = basDbFunction.GsCdeAddress
            fsPrtTrsTele1 = basDbFunction.GsCdeTele
            fsPrtTrsTele2 = basDbFunction.GsCdeTele2
            fsPrtTrsHp = basDbFunction.GsCdeMbTele

            fsPrtTrsDamName = basDbFunction.GsCdeTrsDamName
            fsPrtTrsDamTele = basDbFunction.GsCdeTrsDamTele

            ' A zero bank key means no bank: the number becomes 0 and the name empty, which also
            ' drops the " B" suffix from the printed header line.
            If fcMctBankKey <> 0 Then
                foPrtBnkNo = CLng(basDbFunction.GcESkeyToESno(fcMctBankKey, 107))
                fsPrtBnkName = basDbFunction.GsCdeName
            Else
                foPrtBnkNo = 0
                fsPrtBnkName = ""
            End If


            ' Balances restart at zero so a previous print's figures never reach this chit when
            ' the balance option is off or the side is neither 1 nor 2.
            fcPrtCarry = 0
            fcPrtNow = 0

            ' With GiPrintChtMisu = 0, GcGetMipChit (side 1) or GcGetMchChit (side 2) sets
            ' basDbFunction.GcChtNmiji, taken as the balance after this chit; the previous balance
            ' is that figure minus this chit's fcMctMiji. For example, GcChtNmiji 12,500 and
            ' fcMctMiji 2,500 give fcPrtCarry 10,000 and fcPrtNow 12,500.
            If basWelderixSetting.GiPrintChtMisu = 0 Then
                If iIO = 1 Then
                    basDbFunction.GcGetMipChit(fcMctTrsKey, sDate, oChtNo, 0)
                    fcPrtCarry = basDbFunction.GcChtNmiji - fcMctMiji
                    fcPrtNow = basDbFunction.GcChtNmiji
                End If
                If iIO = 2 Then
                    basDbFunction.GcGetMchChit(fcMctTrsKey, sDate, oChtNo, 0)
                    fcPrtCarry = basDbFunction.GcChtNmiji - fcMctMiji
                    fcPrtNow = basDbFunction.GcChtNmiji
                End If
            End If

            ' GiPrintChtCnt = 0 prints one copy with iSel 0; any other value prints two copies
            ' with iSel 1 and then 2, and only copies with iSel 0 or 2 get the signature block.
            ' Each call reopens and closes the printer and shows its own status box.
            If basWelderixSetting.GiPrintChtCnt = 0 Then
                ftPrintChitSub(iIO, sDate, oChtNo, fResult2, 0)
                sClgText &= "인쇄매수: 1" & vbCrLf
            Else
                ftPrintChitSub(iIO, sDate, oChtNo, fResult2, 1)
                ftPrintChitSub(iIO, sDate, oChtNo, fResult2, 2)
                sClgText &= "인쇄매수: 2" & vbCrLf
            End If

            ' Balance lines are logged only under the same setting that prints them. fcPrtNow here
            ' holds the value last set inside ftPrintChitSub, i.e. fcPrtCarry + fcMctHab - fcMctDc
            ' - fcMctJikup.
            If basWelderixSetting.GiPrintChtMisu = 0 Then
                sClgText &= "이전잔액: " & basValue.GsCurToString140(fcPrtCarry, 0) & vbCrLf
            End If
            sClgText &= "거래금액: " & basValue.GsCurToString140(fcMctHab, 0) & vbCrLf
            sClgText &= "할    인: " & basValue.GsCurToString140(fcMctDc, 0) & vbCrLf
            sClgText &= "지급수금: " & basValue.GsCurToString140(fcMctJikup, 0) & vbCrLf
            If basWelderixSetting.GiPrintChtMisu = 0 Then
                sClgText &= "현재잔액: " & basValue.GsCurToString140(fcPrtNow, 0) & vbCrLf
            End If
            ' The log row is keyed by year, month and day parsed from sDate, the sheet code, the
            ' selector and the chit number; line breaks in the text become "<BR>" before it is
            ' stored.
            Call basChitWrite.GtChtLogsInsert(4, Val(Mid(sDate, 1, 4)), Val(Mid(sDate, 5, 2)), Val(Mid(sDate, 7, 2)), iClgIO, iClgSel, oChtNo, Replace(sClgText, vbCrLf, "<BR>"))

        End If


        ' Both readers are closed and disposed whether or not a header row was found.
        fAdoRst1.Close()
        fAdoRst2.Close()

        fAdoRst1.Dispose()
        fAdoRst2.Dispose()

    End Sub

    ''' <summary>
    ''' Lays out and prints one copy of a MipChit statement from the module fields, so it must run
    ''' after GtPrintChitRtn has loaded the header, goods, lookup and balance fields. fResult2 is
    ''' the number of detail rows to print, and iSel (0, 1 or 2) only decides whether the signature
    ''' block appears. It ends by waiting for the printer, closing it and showing a message for
    ''' status 0, 1 or 3; any other status shows nothing.
    ''' </summary>
    Private Sub ftPrintChitSub(ByVal iIO As Integer, ByVal sDate As String, ByVal oChtNo As Long, ByVal fResult2 As Long, ByVal iSel As Integer)

        ' Closing a printer that is still open makes SetDensity and SetLineSpacing apply to a
        ' fresh Open.
        If BbPrt.IsOpened = True Then BbPrt.Close()

        With BbPrt
            .SetDensity(3)
            .SetLineSpacing(24)
            .Open(0)
        End With

        Dim iRow As Integer
        Dim d_io As Integer

        ' d_io is 0 for a purchase or sales statement and 1 for an order sheet (not side 1, with
        ' nonzero foMctSss10); a value of 1 hides both balance lines further down. The title is
        ' printed with second argument 24, section headings with 8 and body lines with 0.
        If iIO = 1 Then
            d_io = 0
            BbPrt.PrintText("     거래명세표" & vbCrLf, 24)
            BbPrt.PrintText(" " & vbCrLf, 0)
        Else
            If foMctSss10 = 0 Then
                d_io = 0
                BbPrt.PrintText("     거래명세표" & vbCrLf, 24)
                BbPrt.PrintText(" " & vbCrLf, 0)
            Else
                d_io = 1
                BbPrt.PrintText("     주문명세표" & vbCrLf, 24)
                BbPrt.PrintText(" " & vbCrLf, 0)
            End If
        End If

        ' One-character mark after the chit number: "P" when foMctSss1 is 1, "s" when it is 2, and
        ' a space otherwise, so the header line keeps its length.
        Dim sOwi1 As String = " "
        If foMctSss1 = 1 Then sOwi1 = "P"
        If foMctSss1 = 2 Then sOwi1 = "s"

        ' The header line holds the date as yyyy.MM.dd from sDate and the chit number zero-padded
        ' to six digits (42 gives "000042"). It adds the mark and the side label, then the person
        ' name cut to 14 by GsGetDbLeftHan, then " B" plus the bank number when a bank is set.
        BbPrt.PrintText("" & Mid(sDate, 1, 4) & "." & Mid(sDate, 5, 2) & "." & Mid(sDate, 7, 2) & " " & basString.GsRight("000000" & oChtNo, 6) & sOwi1 & " " & IIf(iIO = 1, "매입자", "판매자") & ":" & basString.GsGetDbLeftHan(fsPrtPsnName, 14) & IIf(foPrtBnkNo <> 0, " B" & foPrtBnkNo & "", "") & "" & vbCrLf, 0)
        ' Both business numbers are padded or cut to ten characters by GsGetDbLeftHanSpace, so the
        ' Mid slices below always give a 3-2-5 split; "1234567890" prints as "123-45-67890".
        Dim sSaupNo As String = basString.GsGetDbLeftHanSpace(basCommon.GsComSaupNo, 10)
        Dim sSaupNo2 As String = basString.GsGetDbLeftHanSpace(fsPrtTrsSaupNo, 10)

        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText("     공  급  자" & vbCrLf, 8)
        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)

        ' On side 1 the trading partner is the supplier and this company the receiver; on every
        ' other side the roles swap. The partner's business-number line always carries its
        ' six-digit trader number in brackets. Partner representative, address and phone lines
        ' print only when GiPrintChtTrs is 0, each only when non-empty.
        If iIO = 1 Then
            BbPrt.PrintText("상    호: " & fsPrtTrsName & vbCrLf, 0)
            BbPrt.PrintText("사업자No: " & Mid(sSaupNo2, 1, 3) & "-" & Mid(sSaupNo2, 4, 2) & "-" & Mid(sSaupNo2, 6, 5) & "          [" & basString.GsRight("000000" & foPrtTrsNo, 6) & "]" & vbCrLf, 0)
            If basWelderixSetting.GiPrintChtTrs = 0 Then
                If fsPrtTrsPsn <> "" Then BbPrt.PrintText("대    표: " & fsPrtTrsPsn & vbCrLf, 0)
                If fsPrtTrsJuso <> "" Then BbPrt.PrintText("주    소: " & fsPrtTrsJuso & vbCrLf, 0)
                If fsPrtTrsTele1 <> "" Then BbPrt.PrintText("전화번호: " & fsPrtTrsTele1 & vbCrLf, 0)
            End If

        Else
            ' As supplier, this company's representative, address and phone are not gated by
            ' GiPrintChtTrs; each prints when non-empty.
            BbPrt.PrintText("상    호: " & basCommon.GsComName & vbCrLf, 0)
            BbPrt.PrintText("사업자No: " & Mid(sSaupNo, 1, 3) & "-" & Mid(sSaupNo, 4, 2) & "-" & Mid(sSaupNo, 6, 5) & vbCrLf, 0)
            If basCommon.GsComPsn <> "" Then BbPrt.PrintText("대    표: " & basCommon.GsComPsn & vbCrLf, 0)
            If basCommon.GsComAddr <> "" Then BbPrt.PrintText("주    소: " & basCommon.GsComAddr & vbCrLf, 0)
            If basCommon.GsComTel <> "" Then BbPrt.PrintText("전화번호: " & basCommon.GsComTel & vbCrLf, 0)
            ' The contact-person line depends only on GiPrintChtDam = 0, with name and phone
            ' padded to 10 and 20 characters.
            If basWelderixSetting.GiPrintChtDam = 0 Then
                BbPrt.PrintText("담    당: " & basString.GsGetDbLeftHanSpace(fsPrtDamName, 10) & basString.GsGetDbLeftHanSpace(fsPrtDamHp, 20) & vbCrLf, 0)
            End If
        End If

        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText("     공급받는자" & vbCrLf, 8)
        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)

        If iIO = 1 Then
            BbPrt.PrintText("상    호: " & basCommon.GsComName & vbCrLf, 0)
            BbPrt.PrintText("사업자No: " & Mid(sSaupNo, 1, 3) & "-" & Mid(sSaupNo, 4, 2) & "-" & Mid(sSaupNo, 6, 5) & vbCrLf, 0)
            ' As receiver on side 1, this company's details follow GiPrintChtTrs, the same setting
            ' that gates the partner's details.
            If basWelderixSetting.GiPrintChtTrs = 0 Then
                If basCommon.GsComPsn <> "" Then BbPrt.PrintText("대    표: " & basCommon.GsComPsn & vbCrLf, 0)
                If basCommon.GsComAddr <> "" Then BbPrt.PrintText("주    소: " & basCommon.GsComAddr & vbCrLf, 0)
                If basCommon.GsComTel <> "" Then BbPrt.PrintText("전화번호: " & basCommon.GsComTel & vbCrLf, 0)
            End If
        Else
            BbPrt.PrintText("상    호: " & fsPrtTrsName & vbCrLf, 0)
            BbPrt.PrintText("사업자No: " & Mid(sSaupNo2, 1, 3) & "-" & Mid(sSaupNo2, 4, 2) & "-" & Mid(sSaupNo2, 6, 5) & "          [" & basString.GsRight("000000" & foPrtTrsNo, 6) & "]" & vbCrLf, 0)
            If basWelderixSetting.GiPrintChtTrs = 0 Then
                If fsPrtTrsPsn <> "" Then BbPrt.PrintText("대    표: " & fsPrtTrsPsn & vbCrLf, 0)
                If fsPrtTrsJuso <> "" Then BbPrt.PrintText("주    소: " & fsPrtTrsJuso & vbCrLf, 0)
                If fsPrtTrsTele1 <> "" Then BbPrt.PrintText("전화번호: " & fsPrtTrsTele1 & vbCrLf, 0)
            End If
        End If

        BbPrt.PrintText("========================================" & vbCrLf, 0)

        ' The goods table prints only when detail rows were read; the totals block and footer
        ' below print either way.
        If fResult2 > 0 Then

            ' GiPrintChtBar picks the row layout. A value of 2 gives two lines with the barcode on
            ' the name line. A value of 0 or 1 gives three lines, with a barcode/unit/price line
            ' in between. Any other value gives the name and quantity lines only. The column
            ' headings follow the same choice.
            If basWelderixSetting.GiPrintChtBar = 2 Then
                BbPrt.PrintText("상품명            규격     바코드       " & vbCrLf, 0)
                BbPrt.PrintText("   수량    단가      금액 (Box/ Ea )입수" & vbCrLf, 0)
            Else
                BbPrt.PrintText("상품명              규격       구분 입수" & vbCrLf, 0)
                If basWelderixSetting.GiPrintChtBar = 0 Or basWelderixSetting.GiPrintChtBar = 1 Then
                    BbPrt.PrintText("바코드        단위              {판매가}" & vbCrLf, 0)
                End If
                BbPrt.PrintText("     수량     단가       금액 (Box/ Ea )" & vbCrLf, 0)
            End If
            BbPrt.PrintText("========================================" & vbCrLf, 0)

            Dim sGdsBarcode As String
            Dim sTax As String

            For iRow = 1 To fResult2 Step 1

                ' The price column is reset for each row so the previous row's value never carries
                ' over. With GiPrintChtBar = 1, side-1 rows use fcMcgPdanga; other rows use
                ' fcGcdSome unless the partner price fcTpsMech2 is nonzero, which then wins. A
                ' zero result prints as "-".
                fcGdsPanme = 0
                If basWelderixSetting.GiPrintChtBar = 1 Then
                    If iIO = 1 Then
                        fcGdsPanme = fcMcgPdanga(iRow)
                    Else
                        fcGdsPanme = fcGcdSome(iRow)
                        If fcTpsMech2(iRow) <> 0 Then fcGdsPanme = fcTpsMech2(iRow)
                    End If
                End If

                ' The tax label is four spaces unless GiPrintChtTax is 0 and the goods has
                ' fiGcdTax = 1. In that case fiGcdZtax 0 gives "면세" and any other value "영세".
                sTax = Space(4)
                If basWelderixSetting.GiPrintChtTax = 0 Then
                    If fiGcdTax(iRow) = 1 Then
                        If fiGcdZtax(iRow) = 0 Then
                            sTax = "면세"
                        Else
                            sTax = "영세"
                        End If
                    End If
                End If

                ' In this layout name, spec and barcode are padded or cut to 18, 8 and 13, using
                ' the partner barcode when present and otherwise the goods barcode. The quantity
                ' line joins GsSu7Dan8String (15 columns), the row amount in 11, GsSuToBoxEa10 (10
                ' columns) and the box count in 4, shown as "-" when fcGcdBoxSu is 0.
                If basWelderixSetting.GiPrintChtBar = 2 Then
                    BbPrt.PrintText("" & basString.GsGetDbLeftHanSpace(fsGcdName(iRow), 18) & "" & basString.GsGetDbLeftHanSpace(fsGcdKyg(iRow), 8) & " " & IIf(fsTpsBarcode(iRow) = "", basString.GsGetDbLeftHanSpace(fsGcdBarcode(iRow), 13), basString.GsGetDbLeftHanSpace(fsTpsBarcode(iRow), 13)) & "" & vbCrLf, 0)
                    BbPrt.PrintText("" & GsSu7Dan8String(fcMcgSu(iRow), fcMcgDanga(iRow)) & basString.GsRight(Space(11) & basValue.GsCurToString140(fcMcgHab(iRow), 0), 11) & GsSuToBoxEa10(fcMcgSu(iRow), fcGcdBoxSu(iRow)) & basString.GsRight(Space(4) + IIf(fcGcdBoxSu(iRow) = 0, "-", CStr(fcGcdBoxSu(iRow))), 4) & vbCrLf, 0)
                Else
                    ' Wider layout: name 20, spec 10, tax label and box count in 5. Its quantity
                    ' line uses GsSu9Dan9String (18 columns) and a space before the box/each
                    ' field.
                    BbPrt.PrintText("" & basString.GsGetDbLeftHanSpace(fsGcdName(iRow), 20) & "" & basString.GsGetDbLeftHanSpace(fsGcdKyg(iRow), 10) & " " & sTax & basString.GsRight(Space(5) + IIf(fcGcdBoxSu(iRow) = 0, "-", CStr(fcGcdBoxSu(iRow))), 5) & vbCrLf, 0)

                    If basWelderixSetting.GiPrintChtBar = 0 Or basWelderixSetting.GiPrintChtBar = 1 Then
                        BbPrt.PrintText("" & IIf(fsTpsBarcode(iRow) = "", basString.GsGetDbLeftHanSpace(fsGcdBarcode(iRow), 13), basString.GsGetDbLeftHanSpace(fsTpsBarcode(iRow), 13)) & " " & basString.GsGetDbLeftHanSpace(fsGcdDanwi(iRow), 10) & Space(7) & basString.GsRight(Space(9) + IIf(fcGdsPanme = 0, "-", basValue.GsCurToString140(fcGdsPanme, 0)), 9) & "" & vbCrLf, 0)
                    End If
                    BbPrt.PrintText("" & GsSu9Dan9String(fcMcgSu(iRow), fcMcgDanga(iRow)) & basString.GsRight(Space(11) & basValue.GsCurToString140(fcMcgHab(iRow), 0), 11) & " " & GsSuToBoxEa10(fcMcgSu(iRow), fcGcdBoxSu(iRow)) & vbCrLf, 0)
                End If

                ' Barcode graphics print only with GiPrintChtBarPrt = 1, and only for all-digit
                ' codes of length 13, 8 or 12. These are sent without their last digit (12, 7 or
                ' 11 digits), with a different type argument for each length; any other length
                ' prints no graphic.
                If basWelderixSetting.GiPrintChtBarPrt = 1 Then
                    sGdsBarcode = IIf(fsTpsBarcode(iRow) = "", fsGcdBarcode(iRow), fsTpsBarcode(iRow))
                    If basCheck.GiStrIsNumber09(sGdsBarcode) = 1 Then
                        If Len(sGdsBarcode) = 13 Then BbPrt.PrintBarcode(GsLeft(sGdsBarcode, 12), 50, 3, 67, 2)
                        If Len(sGdsBarcode) = 8 Then BbPrt.PrintBarcode(GsLeft(sGdsBarcode, 7), 50, 3, 68, 2)
                        If Len(sGdsBarcode) = 12 Then BbPrt.PrintBarcode(GsLeft(sGdsBarcode, 11), 50, 3, 65, 2)
                    End If
                End If

            Next

            ' The total line shows the header's fcMctHab, not a sum of the printed rows.
            BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)
            BbPrt.PrintText("합  계" & basString.GsRight(Space(14) & basValue.GsCurToString140(fcMctHab, 0), 14) & vbCrLf, 8)
            BbPrt.PrintText("========================================" & vbCrLf, 0)

        End If

        ' The balance after this chit is recomputed from the header: carry 10,000, fcMctHab 5,000,
        ' fcMctDc 500 and fcMctJikup 2,000 give 12,500. This replaces the value GtPrintChitRtn
        ' set, and that caller logs the replaced value afterwards. With the balance option off,
        ' fcPrtCarry is 0 and the result is not printed.
        fcPrtNow = fcPrtCarry + fcMctHab - fcMctDc - fcMctJikup

        If basWelderixSetting.GiPrintChtMisu = 0 Then
            If d_io = 0 Then
                BbPrt.PrintText("이전잔액:" & Space(16) & basString.GsRight(Space(15) & basValue.GsCurToString140(fcPrtCarry, 0), 15) & vbCrLf, 0)
            End If
        End If

        ' Amount, discount and payment lines print only when nonzero, with side-dependent labels;
        ' each value is right-aligned to 15 after 16 spaces.
        If fcMctHab <> 0 Then
            BbPrt.PrintText("" & IIf(iIO = 1, "매입금액", "매출금액") & ":" & Space(16) & basString.GsRight(Space(15) & basValue.GsCurToString140(fcMctHab, 0), 15) & "" & vbCrLf, 0)
        End If
        If fcMctDc <> 0 Then
            BbPrt.PrintText("할    인:" & Space(16) & basString.GsRight(Space(15) & basValue.GsCurToString140(fcMctDc, 0), 15) & vbCrLf, 0)
        End If
        If fcMctJikup <> 0 Then
            BbPrt.PrintText("" & IIf(iIO = 1, "지급금액", "수금금액") & ":" & Space(16) & basString.GsRight(Space(15) & basValue.GsCurToString140(fcMctJikup, 0), 15) & "" & vbCrLf, 0)
        End If

        If basWelderixSetting.GiPrintChtMisu = 0 Then
            If d_io = 0 Then
                BbPrt.PrintText("현재잔액:" & Space(16) & basString.GsRight(Space(15) & basValue.GsCurToString140(fcPrtNow, 0), 15) & vbCrLf, 0)
            End If
        End If

        ' The bank-account line prints only on sides other than 1 and only with GiPrintChtBank =
        ' 0; Trim removes the outer spaces left when bank, account or holder is empty.
        If iIO = 2 Then
            If basWelderixSetting.GiPrintChtBank = 0 Then
                BbPrt.PrintText("계좌번호: " & Trim(basCommon.GsComBank & " " & basCommon.GsComBankNo & " " & basCommon.GsComBankPsn) & vbCrLf, 0)
            End If
        End If

        BbPrt.PrintText("========================================" & vbCrLf, 0)

        ' The signature block appears when GiPrintChtSign is 0 and iSel is 0 (single copy) or 2
        ' (second of two copies).
        If basWelderixSetting.GiPrintChtSign = 0 Then
            If iSel = 0 Or iSel = 2 Then
                BbPrt.PrintText(" " & vbCrLf, 0)
                BbPrt.PrintText("서명:" & vbCrLf, 8)
                BbPrt.PrintText(" " & vbCrLf, 0)
                BbPrt.PrintText("========================================" & vbCrLf, 0)
            End If
        End If

        ' Footer with the stamp set once by the caller, followed by five blank lines to feed
        ' paper.
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, 0)

        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)


        Dim ret As Integer
        ' The print status is kept before the printer is closed, so the next copy or print opens
        ' it again from a closed state.
        ret = BbPrt.WaitUntilPrintEnd
        BbPrt.Close()

        If ret = 0 Then MsgBox("* 출력완료 !")
        If ret = 1 Then MsgBox("* 용지부족 !")
        If ret = 3 Then MsgBox("* 과열대기 !")

    End Sub

    ''' <summary>
    ''' Prints an inspection copy of one MipChit, with a barcode graphic tried for every row. It
    ''' uses the same header and goods queries and the same sheet choice as GtPrintChitRtn, but its
    ''' own titles and log text. It prints one copy, shows no balances, and logs only the amount
    ''' line. Printing and logging happen only when the chit has a header and at least one detail
    ''' row.
    ''' </summary>
    Public Sub GtPrintCBarRtn(ByVal iIO As Integer, ByVal sDate As String, ByVal oChtNo As Long)

        ' Log fields are reset because they carry over from the previous print.
        iClgIO = 0
        iClgSel = 0
        sClgText = ""

        fsPrtPda = basString.GsRight("00" & basCommon.GiDB_PdaNo, 2)
        fsPrtDate = basDateTime.GsNowDate8(1)
        fsPrtTime = basDateTime.GsNowTime6(1)

        Dim fAdoCmd As System.Data.SqlServerCe.SqlCeCommand = basCommon.GAdoCmd
        Dim fAdoRst1 As System.Data.SqlServerCe.SqlCeDataReader
        Dim fAdoRst2 As System.Data.SqlServerCe.SqlCeDataReader
        Dim fResult1 As Long
        Dim fResult2 As Long
        Dim iSheet As Integer

        With fAdoCmd
            .CommandText = " Select  MctYear, MctMon, MctIO," & _
                           "          MctDay, MctDate, MctChtNo," & _
                           "          MctGubun, MctTax, MctCarBank," & _
                           "          MctPsnKey, MctTrsKey, MctBankKey," & _
                           "          MctHab, MctGum, MctBuga, MctNtx, MctZtax," & _
                           "          MctDc, MctJikup, MctMiji," & _
                           "          MctBanpum, MctPason, MctIik, MctIrt1, MctIrt2," & _
                           "          MctChaek, MctUnban, MctSangha," & _
                           "          MctBigo1, MctBigo2, MctWrtDate, MctWrtTime," & _
                           "          MctSss1, MctSss2, MctSss3, MctSss4, MctSss5," & _
                           "          MctSss6, MctSss7, MctSss8, MctSss9, MctSss10 " & _
                      " from    MipChit " & _
                      " Where   MctYear=" & Val(Mid(sDate, 1, 4)) & _
                      "    And   MctMon=" & Val(Mid(sDate, 5, 2)) & _
                      "    And   MctIO=" & iIO & _
                      "    And   MctDay=" & Val(Mid(sDate, 7, 2)) & _
                      "    And   MctChtNo=" & oChtNo & _
                      " "
            fAdoRst1 = basCommon.GAdoCmd.ExecuteReader
        End With

        ' Sheet and log code follow the same rule as GtPrintChitRtn: side 1 gives 1/11, otherwise
        ' foMctSss10 = 0 gives 2/12 and any other value 3/13.
        fResult1 = foGetMipChit(fAdoRst1, iIO, sDate, oChtNo)
        If fiMctIO = 1 Then
            iSheet = 1
            iClgIO = 11
            sClgText = "매입검수용" & vbCrLf
            sClgText &= "[[ PDA -> " & basString.GsGetDbLeftHan(basCommon.GiDBA_Selt & ":" & basCommon.GsDB_Bigo & "[" & basCommon.GsUserName & "]", 30) & " ]]" & vbCrLf
            sClgText &= vbCrLf
        Else
            If foMctSss10 = 0 Then
                iSheet = 2
                iClgIO = 12
                sClgText = "매출검수용" & vbCrLf
                sClgText &= "[[ PDA -> " & basString.GsGetDbLeftHan(basCommon.GiDBA_Selt & ":" & basCommon.GsDB_Bigo & "[" & basCommon.GsUserName & "]", 30) & " ]]" & vbCrLf
                sClgText &= vbCrLf
            Else
                iSheet = 3
                iClgIO = 13
                sClgText = "주문검수용" & vbCrLf
                sClgText &= "[[ PDA -> " & basString.GsGetDbLeftHan(basCommon.GiDBA_Selt & ":" & basCommon.GsDB_Bigo & "[" & basCommon.GsUserName & "]", 30) & " ]]" & vbCrLf
                sClgText &= vbCrLf
            End If
        End If

        ' The goods queries match GtPrintChitRtn's, including the TrsPris join keyed by the
        ' header's trader and the iSheet filter.
        If basWelderixSetting.GiPrintTrsBar = 1 Then
            fAdoCmd = basCommon.GAdoCmd
            With fAdoCmd
                .CommandText = " Select  McgYear, McgMon, McgIO, McgDay," & _
                               "          McgDate, McgChtNo, McgSeq," & _
                               "          McgGdsKey, McgSu, McgDanga, McgGdanga," & _
                               "          McgHab, McgGum, McgBuga, McgNtx, McgZtax," & _
                               "          McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk," & _
                               "          McgSss1, McgSss2, McgSss3, McgSss4, McgSss5," & _
                               "          GcdKey, GcdNo, GcdName, GcdKyg, GcdBarcode," & _
                               "         GcdTax, GcdZtax, GcdBoxSu, GcdDanwi," & _
                               "          GcdDanga, GcdMech, GcdSome," & _
                               "          TpsBarcode, TpsMech2 " & _
                          " from    (MipGods Left Outer Join GdsCode On McgGdsKey=GcdKey)" & _
                          "          Left Outer Join TrsPris On (McgGdsKey=TpsGdsKey And TpsTrsKey=" & fcMctTrsKey & ") " & _
                          " Where   McgYear=" & Val(Mid(sDate, 1, 4)) & _
                          "    And   McgMon=" & Val(Mid(sDate, 5, 2)) & _
                          "    And   McgIO=" & iSheet & _
                          "    And   McgDay=" & Val(Mid(sDate, 7, 2)) & _
                          "    And   McgChtNo=" & oChtNo & _
                          "  Order by McgSeq "
            End With
        Else
            fAdoCmd = basCommon.GAdoCmd
            With fAdoCmd
                .CommandText = " Select  McgYear, McgMon, McgIO, McgDay," & _
                               "          McgDate, McgChtNo, McgSeq," & _
                               "          McgGdsKey, McgSu, McgDanga, McgGdanga," & _
                               "          McgHab, McgGum, McgBuga, McgNtx, McgZtax," & _
                               "          McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk," & _
                               "          McgSss1, McgSss2, McgSss3, McgSss4, McgSss5," & _
                               "          GcdKey, GcdNo, GcdName, GcdKyg, GcdBarcode," & _
                               "         GcdTax, GcdZtax, GcdBoxSu, GcdDanwi," & _
                               "          GcdDanga, GcdMech, GcdSome," & _
                               "          '' As TpsBarcode, 0 As TpsMech2 " & _
                          " from    MipGods Left Outer Join GdsCode On McgGdsKey=GcdKey " & _
                          " Where   McgYear=" & Val(Mid(sDate, 1, 4)) & _
                          "    And   McgMon=" & Val(Mid(sDate, 5, 2)) & _
                          "    And   McgIO=" & iSheet & _
                          "    And   McgDay=" & Val(Mid(sDate, 7, 2)) & _
                          "    And   McgChtNo=" & oChtNo & _
                          "  Order by McgSeq "
            End With
        End If
        fAdoRst2 = basCommon.GAdoCmd.ExecuteReader

        fResult2 = foGetMipGods(fAdoRst2, iIO, sDate, oChtNo)


        ' Both counts must be nonzero here, so an empty goods list prints nothing and writes no
        ' log, unlike GtPrintChitRtn.
        If fResult1 <> 0 AndAlso fResult2 <> 0 Then

            ' Only person name, trader number, trader name, business number and bank are looked
            ' up; each is copied right after its lookup because the next lookup replaces
            ' GsCdeName.
            foPrtPsnNo = CLng(basDbFunction.GcPSkeyToPSno(fcMctPsnKey))
            fsPrtPsnName = basDbFunction.GsCdeName

            foPrtTrsNo = CLng(basDbFunction.GcTSkeyToTSno(fcMctTrsKey))
            fsPrtTrsName = basDbFunction.GsCdeName

            fsPrtTrsSaupNo = basDbFunction.GsCdeSaupNo

            If fcMctBankKey <> 0 Then
                foPrtBnkNo = CLng(basDbFunction.GcESkeyToESno(fcMctBankKey, 107))
                fsPrtBnkName = basDbFunction.GsCdeName
            Else
                foPrtBnkNo = 0
                fsPrtBnkName = ""
            End If

            ' iSel 0 is passed, but ftPrintCBarSub reassigns it from the chit kind and prints no
            ' signature block in any case.
            Call ftPrintCBarSub(iIO, sDate, oChtNo, fResult2, 0)
            sClgText &= "거래금액: " & basValue.GsCurToString140(fcMctHab, 0) & vbCrLf
            ' The amount line is appended after printing, then the text is stored with line breaks
            ' turned into "<BR>".
            Call basChitWrite.GtChtLogsInsert(4, Val(Mid(sDate, 1, 4)), Val(Mid(sDate, 5, 2)), Val(Mid(sDate, 7, 2)), iClgIO, iClgSel, oChtNo, Replace(sClgText, vbCrLf, "<BR>"))

        End If


        ' Readers are closed and disposed whether or not anything was printed.
        fAdoRst1.Close()
        fAdoRst2.Close()

        fAdoRst1.Dispose()
        fAdoRst2.Dispose()

    End Sub

    ''' <summary>
    ''' Prints one inspection copy. It has a title by chit kind and the header line, then the
    ''' supplier and receiver with name and business number only. Every detail row follows in the
    ''' two-line barcode layout with a barcode graphic attempt, then the header total and the
    ''' footer. It needs the module fields loaded by GtPrintCBarRtn and fResult2 of at least 1. It
    ''' ignores GiPrintChtBar, GiPrintChtBarPrt, the balance settings and the signature setting.
    ''' </summary>
    Private Sub ftPrintCBarSub(ByVal iIO As Integer, ByVal sDate As String, ByVal oChtNo As Long, ByVal fResult2 As Long, ByVal iSel As Integer)

        If BbPrt.IsOpened = True Then BbPrt.Close()

        With BbPrt
            .SetDensity(3)
            .SetLineSpacing(24)
            .Open(0)
        End With

        Dim iRow As Integer

        ' Title chosen as in ftPrintChitSub: side 1 is purchase, otherwise foMctSss10 = 0 is sales
        ' and any other value is the order title.
        If iIO = 1 Then
            iSel = 0
            BbPrt.PrintText("     매입검수용" & vbCrLf, 24)
            BbPrt.PrintText(" " & vbCrLf, 0)
        Else
            If foMctSss10 = 0 Then
                iSel = 0
                BbPrt.PrintText("     매출검수용" & vbCrLf, 24)
                BbPrt.PrintText(" " & vbCrLf, 0)
            Else
                iSel = 1
                BbPrt.PrintText("     주문검수용" & vbCrLf, 24)
                BbPrt.PrintText(" " & vbCrLf, 0)
            End If
        End If

        Dim sOwi1 As String = " "
        If foMctSss1 = 1 Then sOwi1 = "P"
        If foMctSss1 = 2 Then sOwi1 = "s"

        BbPrt.PrintText("" & Mid(sDate, 1, 4) & "." & Mid(sDate, 5, 2) & "." & Mid(sDate, 7, 2) & " " & basString.GsRight("000000" & oChtNo, 6) & sOwi1 & " " & IIf(iIO = 1, "매입자", "판매자") & ":" & basString.GsGetDbLeftHan(fsPrtPsnName, 14) & IIf(foPrtBnkNo <> 0, " B" & foPrtBnkNo & "", "") & "" & vbCrLf, 0)
        Dim sSaupNo As String = basString.GsGetDbLeftHanSpace(basCommon.GsComSaupNo, 10)
        Dim sSaupNo2 As String = basString.GsGetDbLeftHanSpace(fsPrtTrsSaupNo, 10)

        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText("     공  급  자" & vbCrLf, 8)
        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)

        ' Supplier and receiver roles swap by side as in ftPrintChitSub, without representative,
        ' address, phone or contact lines.
        If iIO = 1 Then
            BbPrt.PrintText("상    호: " & fsPrtTrsName & vbCrLf, 0)
            BbPrt.PrintText("사업자No: " & Mid(sSaupNo2, 1, 3) & "-" & Mid(sSaupNo2, 4, 2) & "-" & Mid(sSaupNo2, 6, 5) & "          [" & basString.GsRight("000000" & foPrtTrsNo, 6) & "]" & vbCrLf, 0)

        Else
            BbPrt.PrintText("상    호: " & basCommon.GsComName & vbCrLf, 0)
            BbPrt.PrintText("사업자No: " & Mid(sSaupNo, 1, 3) & "-" & Mid(sSaupNo, 4, 2) & "-" & Mid(sSaupNo, 6, 5) & vbCrLf, 0)

        End If

        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText("     공급받는자" & vbCrLf, 8)
        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)

        If iIO = 1 Then
            BbPrt.PrintText("상    호: " & basCommon.GsComName & vbCrLf, 0)
            BbPrt.PrintText("사업자No: " & Mid(sSaupNo, 1, 3) & "-" & Mid(sSaupNo, 4, 2) & "-" & Mid(sSaupNo, 6, 5) & vbCrLf, 0)

        Else
            BbPrt.PrintText("상    호: " & fsPrtTrsName & vbCrLf, 0)
            BbPrt.PrintText("사업자No: " & Mid(sSaupNo2, 1, 3) & "-" & Mid(sSaupNo2, 4, 2) & "-" & Mid(sSaupNo2, 6, 5) & "          [" & basString.GsRight("000000" & foPrtTrsNo, 6) & "]" & vbCrLf, 0)

        End If

        BbPrt.PrintText("========================================" & vbCrLf, 0)

        BbPrt.PrintText("상품명            규격     바코드       " & vbCrLf, 0)
        BbPrt.PrintText("   수량    단가      금액 (Box/ Ea )입수" & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)

        Dim sGdsBarcode As String

        For iRow = 1 To fResult2

            ' The partner barcode wins over the goods barcode when non-empty; the chosen string is
            ' printed as text and, if it qualifies, also drawn as a graphic.
            sGdsBarcode = IIf(fsTpsBarcode(iRow) = "", fsGcdBarcode(iRow), fsTpsBarcode(iRow))

            BbPrt.PrintText("" & basString.GsGetDbLeftHanSpace(fsGcdName(iRow), 18) & "" & basString.GsGetDbLeftHanSpace(fsGcdKyg(iRow), 8) & " " & basString.GsGetDbLeftHanSpace(sGdsBarcode, 13) & "" & vbCrLf, 0)
            BbPrt.PrintText("" & GsSu7Dan8String(fcMcgSu(iRow), fcMcgDanga(iRow)) & basString.GsRight(Space(11) & basValue.GsCurToString140(fcMcgHab(iRow), 0), 11) & GsSuToBoxEa10(fcMcgSu(iRow), fcGcdBoxSu(iRow)) & basString.GsRight(Space(4) + IIf(fcGcdBoxSu(iRow) = 0, "-", CStr(fcGcdBoxSu(iRow))), 4) & vbCrLf, 0)

            ' Same digit and length rule as ftPrintChitSub: 13, 8 or 12 digits, sent without the
            ' last digit. Here it is not gated by GiPrintChtBarPrt.
            If basCheck.GiStrIsNumber09(sGdsBarcode) = 1 Then
                If Len(sGdsBarcode) = 13 Then BbPrt.PrintBarcode(GsLeft(sGdsBarcode, 12), 50, 3, 67, 2)
                If Len(sGdsBarcode) = 8 Then BbPrt.PrintBarcode(GsLeft(sGdsBarcode, 7), 50, 3, 68, 2)
                If Len(sGdsBarcode) = 12 Then BbPrt.PrintBarcode(GsLeft(sGdsBarcode, 11), 50, 3, 65, 2)
            End If

        Next

        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)
        BbPrt.PrintText("합  계" & basString.GsRight(Space(14) & basValue.GsCurToString140(fcMctHab, 0), 14) & vbCrLf, 8)
        BbPrt.PrintText("========================================" & vbCrLf, 0)

        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, 0)

        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)


        Dim ret As Integer
        ' Status 0, 1 or 3 each shows its own message after the printer is closed; other statuses
        ' show nothing.
        ret = BbPrt.WaitUntilPrintEnd
        BbPrt.Close()

        If ret = 0 Then MsgBox("* 출력완료 !")
        If ret = 1 Then MsgBox("* 용지부족 !")
        If ret = 3 Then MsgBox("* 과열대기 !")

    End Sub

    ''' <summary>
    ''' Prints and logs one ExtChit together with its ExtGods rows. The side iIO selects both the
    ''' chit and its title, and is logged directly as the sheet code; the log selector is the chit's
    ''' fiEctSangHa. The goods query has no TrsPris join and is filtered by iIO itself. Two bank
    ''' keys are looked up instead of one.
    ''' </summary>
    Public Sub GtPrintEchtRtn(ByVal iIO As Integer, ByVal sDate As String, ByVal oChtNo As Long)

        ' The log code is the side itself, so ExtChit logs use codes 1 to 9 rather than 11 to 13.
        iClgIO = iIO
        iClgSel = 0
        sClgText = ""

        fsPrtPda = basString.GsRight("00" & basCommon.GiDB_PdaNo, 2)
        fsPrtDate = basDateTime.GsNowDate8(1)
        fsPrtTime = basDateTime.GsNowTime6(1)

        Dim fAdoCmd As System.Data.SqlServerCe.SqlCeCommand = basCommon.GAdoCmd
        Dim fAdoRst1 As System.Data.SqlServerCe.SqlCeDataReader
        Dim fAdoRst2 As System.Data.SqlServerCe.SqlCeDataReader
        Dim fResult1 As Long
        Dim fResult2 As Long

        With fAdoCmd
            .CommandText = " Select  EctYear, EctMon, EctIO, EctDay," & _
                           "          EctDate, EctChtNo, EctSangHa," & _
                           "          EctPsnKey, EctTrsKey, EctBankKey, EctBank2Key," & _
                           "          EctBigo1, EctBigo2, EctWrtDate, EctWrtTime," & _
                           "          EctSss1, EctSss2, EctSss3, EctSss4, EctSss5," & _
                           "          EctSss6, EctSss7, EctSss8, EctSss9, EctSss10 " & _
                          " from    ExtChit " & _
                          " Where   EctYear=" & Val(Mid(sDate, 1, 4)) & _
                            "    And   EctMon=" & Val(Mid(sDate, 5, 2)) & _
                            "    And   EctIO=" & iIO & _
                            "    And   EctDay=" & Val(Mid(sDate, 7, 2)) & _
                            "    And   EctChtNo=" & oChtNo & _
                            " "
            fAdoRst1 = basCommon.GAdoCmd.ExecuteReader
        End With

        ' foGetExtChit and foGetExtGods read columns by name on every row. foGetExtGods also
        ' resets the shared Gcd and Tps arrays, replacing goods data left by an earlier MipChit
        ' print.
        fResult1 = foGetExtChit(fAdoRst1, iIO, sDate, oChtNo)

        fAdoCmd = basCommon.GAdoCmd
        With fAdoCmd
            .CommandText = " Select  EcgYear, EcgMon, EcgIO, EcgDay," & _
                           "          EcgDate, EcgChtNo, EcgSeq, EcgGdsKey, EcgSu," & _
                           "          EcgSss1, EcgSss2, EcgSss3, EcgSss4, EcgSss5," & _
                           "          GcdKey, GcdNo, GcdName, GcdKyg, GcdBarcode," & _
                           "         GcdTax, GcdZtax, GcdBoxSu, GcdDanwi," & _
                           "          GcdDanga, GcdMech, GcdSome " & _
                          " from    ExtGods Left Outer Join GdsCode On EcgGdsKey=GcdKey " & _
                          " Where   EcgYear=" & Val(Mid(sDate, 1, 4)) & _
                            "    And   EcgMon=" & Val(Mid(sDate, 5, 2)) & _
                            "    And   EcgIO=" & iIO & _
                            "    And   EcgDay=" & Val(Mid(sDate, 7, 2)) & _
                            "    And   EcgChtNo=" & oChtNo & _
                            "  Order by EcgSeq "
            fAdoRst2 = basCommon.GAdoCmd.ExecuteReader
        End With

        fResult2 = foGetExtGods(fAdoRst2, iIO, sDate, oChtNo)

        ' Nothing prints or logs without a header row; detail rows alone are not enough.
        If fResult1 <> 0 Then

            ' As in the MipChit routines, each basDbFunction lookup refreshes GsCdeName, so person
            ' and trader values are copied right after their own lookup.
            foPrtPsnNo = CLng(basDbFunction.GcPSkeyToPSno(fcEctPsnKey))
            fsPrtPsnName = basDbFunction.GsCdeName
            fsPrtPsnHp = basDbFunction.GsCdeMbTele

            foPrtTrsNo = CLng(basDbFunction.GcTSkeyToTSno(fcEctTrsKey))
            fsPrtTrsName = basDbFunction.GsCdeName
            fsPrtTrsPsn = basDbFunction.GsCdePsn
            fiPrtTrsIo = basDbFunction.GiTrsIO

            ' The first bank key fills the 창고 line and the second, when nonzero, the 입고창고 line.
            ' Each name is copied before the next lookup because that lookup replaces GsCdeName. A
            ' zero key leaves number 0 and an empty name.
            If fcEctBankKey <> 0 Then
                foPrtBnkNo = CLng(basDbFunction.GcESkeyToESno(fcEctBankKey, 107))
                fsPrtBnkName = basDbFunction.GsCdeName
            Else
                foPrtBnkNo = 0
                fsPrtBnkName = ""
            End If
            If fcEctBank2Key <> 0 Then
                foPrtBnkNo2 = CLng(basDbFunction.GcESkeyToESno(fcEctBank2Key, 107))
                fsPrtBnkName2 = basDbFunction.GsCdeName
            Else
                foPrtBnkNo2 = 0
                fsPrtBnkName2 = ""
            End If

            ' The log text is built after printing and replaces the empty text set at the start;
            ' it carries no amounts.
            Call ftPrintEchtSub(iIO, sDate, oChtNo, fResult2, 0)
            iClgSel = fiEctSangHa
            sClgText = "기타명세서"
            sClgText &= "[[ PDA -> " & basString.GsGetDbLeftHan(basCommon.GiDBA_Selt & ":" & basCommon.GsDB_Bigo & "[" & basCommon.GsUserName & "]", 30) & " ]]" & vbCrLf
            sClgText &= vbCrLf
            Call basChitWrite.GtChtLogsInsert(4, Val(Mid(sDate, 1, 4)), Val(Mid(sDate, 5, 2)), Val(Mid(sDate, 7, 2)), iClgIO, iClgSel, oChtNo, Replace(sClgText, vbCrLf, "<BR>"))

        End If


        ' Both readers are closed and disposed whether or not a header row was found.
        fAdoRst1.Close()
        fAdoRst2.Close()

        fAdoRst1.Dispose()
        fAdoRst2.Dispose()

    End Sub

    ''' <summary>
    ''' Prints one ExtChit copy from the Ect fields and the Ecg/Gcd arrays. It prints a title for
    ''' sides 1 to 9 and a header line with the person. Then come a kind line, an optional trader
    ''' line and the warehouse lines, followed by the goods rows with quantities. No totals,
    ''' balances or signature block are printed.
    ''' </summary>
    Private Sub ftPrintEchtSub(ByVal iIO As Integer, ByVal sDate As String, ByVal oChtNo As Long, ByVal fResult2 As Long, ByVal iSel As Integer)

        If BbPrt.IsOpened = True Then BbPrt.Close()

        With BbPrt
            .SetDensity(3)
            .SetLineSpacing(24)
            .Open(0)
        End With

        ' Each side from 1 to 9 has its own title; any other side prints no title line at all.
        If iIO = 1 Then
            BbPrt.PrintText("     차량명세표" & vbCrLf, 24)
            BbPrt.PrintText(" " & vbCrLf, 0)
        End If

        If iIO = 2 Then
            BbPrt.PrintText("     이관명세표" & vbCrLf, 24)
            BbPrt.PrintText(" " & vbCrLf, 0)
        End If

        If iIO = 3 Then
            BbPrt.PrintText("     미송명세표" & vbCrLf, 24)
            BbPrt.PrintText(" " & vbCrLf, 0)
        End If

        If iIO = 4 Then
            BbPrt.PrintText("     미착명세표" & vbCrLf, 24)
            BbPrt.PrintText(" " & vbCrLf, 0)
        End If

        If iIO = 5 Then
            BbPrt.PrintText("     차입명세표" & vbCrLf, 24)
            BbPrt.PrintText(" " & vbCrLf, 0)
        End If

        If iIO = 6 Then
            BbPrt.PrintText("     대여명세표" & vbCrLf, 24)
            BbPrt.PrintText(" " & vbCrLf, 0)
        End If

        If iIO = 7 Then
            BbPrt.PrintText("     반품명세표" & vbCrLf, 24)
            BbPrt.PrintText(" " & vbCrLf, 0)
        End If

        If iIO = 8 Then
            BbPrt.PrintText("     파손명세표" & vbCrLf, 24)
            BbPrt.PrintText(" " & vbCrLf, 0)
        End If

        If iIO = 9 Then
            BbPrt.PrintText("     손실명세표" & vbCrLf, 24)
            BbPrt.PrintText(" " & vbCrLf, 0)
        End If


        Dim iRow As Integer
        Dim sOwi1 As String = " "
        ' Same one-character mark as the MipChit header, taken from foEctSss1: "P" for 1, "s" for
        ' 2, a space otherwise.
        If foEctSss1 = 1 Then sOwi1 = "P"
        If foEctSss1 = 2 Then sOwi1 = "s"

        BbPrt.PrintText("" & Mid(sDate, 1, 4) & "." & Mid(sDate, 5, 2) & "." & Mid(sDate, 7, 2) & " " & basString.GsRight("000000" & oChtNo, 6) & sOwi1 & " 담당자:" & basString.GsGetDbLeftHan(fsPrtPsnName, 14) & "" & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)

        ' The kind label comes from fiEctSangHa and the side. fiEctSangHa 0 with side 1 gives
        ' "상차", and 0 with any other side gives "발생". A nonzero value with side 1 gives "하차", and
        ' with any other side "완결".
        Dim sOuterName As String
        If fiEctSangHa = 0 Then
            If iIO = 1 Then
                sOuterName = "상차"
            Else
                sOuterName = "발생"
            End If
        Else
            If iIO = 1 Then
                sOuterName = "하차"
            Else
                sOuterName = "완결"
            End If
        End If
        BbPrt.PrintText("구    분: " & sOuterName & "" & vbCrLf, 0)

        ' The trader line prints only when the lookup returned a nonzero trader number; the
        ' warehouse line always prints and is empty when fcEctBankKey was 0.
        If foPrtTrsNo <> 0 Then
            BbPrt.PrintText("거 래 처: " & fsPrtTrsName & "" & vbCrLf, 0)
        End If

        BbPrt.PrintText("창    고: " & fsPrtBnkName & "" & vbCrLf, 0)

        If foPrtBnkNo2 <> 0 Then
            BbPrt.PrintText("입고창고: " & fsPrtBnkName2 & "" & vbCrLf, 0)
        End If
        BbPrt.PrintText("========================================" & vbCrLf, 0)

        ' The goods table prints only when ExtGods rows were read; the footer prints either way.
        If fResult2 > 0 Then
            BbPrt.PrintText("상품명            규격     바코드       " & vbCrLf, 0)
            BbPrt.PrintText("   수량    단가      금액 (Box/ Ea )입수" & vbCrLf, 0)
            BbPrt.PrintText("========================================" & vbCrLf, 0)

            For iRow = 1 To fResult2 Step 1

                ' fsTpsBarcode is always empty after foGetExtGods, so this line always shows the
                ' goods barcode.
                BbPrt.PrintText("" & basString.GsGetDbLeftHanSpace(fsGcdName(iRow), 18) & "" & basString.GsGetDbLeftHanSpace(fsGcdKyg(iRow), 8) & " " & IIf(fsTpsBarcode(iRow) = "", basString.GsGetDbLeftHanSpace(fsGcdBarcode(iRow), 13), basString.GsGetDbLeftHanSpace(fsTpsBarcode(iRow), 13)) & "" & vbCrLf, 0)
                ' Price and amount are passed as 0, so those columns show the zero formatting of
                ' GsSu7Dan8String and GsCurToString140, while quantity and box/each come from
                ' fcEcgSu.
                BbPrt.PrintText("" & GsSu7Dan8String(fcEcgSu(iRow), 0) & basString.GsRight(Space(11) & basValue.GsCurToString140(0, 0), 11) & GsSuToBoxEa10(fcEcgSu(iRow), fcGcdBoxSu(iRow)) & basString.GsRight(Space(4) + IIf(fcGcdBoxSu(iRow) = 0, "-", CStr(fcGcdBoxSu(iRow))), 4) & vbCrLf, 0)

            Next


            BbPrt.PrintText("========================================" & vbCrLf, 0)
        End If

        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, 0)

        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)

        Dim ret As Integer
        ret = BbPrt.WaitUntilPrintEnd
        BbPrt.Close()

        If ret = 0 Then MsgBox("* 출력완료 !")
        If ret = 1 Then MsgBox("* 용지부족 !")
        If ret = 3 Then MsgBox("* 과열대기 !")

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////
    '/////////////////////////////////////////////////////////////////////////////////////////
    Public Function GsSu8String(ByVal cSu As Decimal) As String

        ' Formats a quantity for an eight-column field: the GsCurToString122 text with ".00"
        ' removed and outer spaces trimmed, then padded on the left to 8 by GsRight; "1,234.00"
        ' becomes "   1,234".
        GsSu8String = ""

        Dim sSu1 As String
        Dim sSu2 As String

        ' Replace removes the text ".00" wherever it appears, so a figure such as "12.50" keeps
        ' its fraction.
        sSu1 = Trim(Replace(basValue.GsCurToString122(cSu, 0), ".00", ""))
        sSu2 = basString.GsRight(Space(8) & sSu1, 8)

        GsSu8String = sSu2

    End Function

    ''' <summary>
    ''' Formats a quantity as box and each counts in ten columns. GtSuBxConvertBoxEa splits cSu by
    ''' cBoxSu into basValue.GcBox and GcEa, which are read right after the call. GcAbs drops their
    ''' signs, so a negative quantity prints the same as a positive one. Short values come out as
    ''' "(" + box in 3 + "/" + each in 4 + ")"; box 2 and each 3 give "(  2/   3)".
    ''' </summary>
    Public Function GsSuToBoxEa10(ByVal cSu As Decimal, ByVal cBoxSu As Decimal) As String

        GsSuToBoxEa10 = ""

        Dim sBox As String
        Dim sEa As String

        ' The split results come back through basValue's shared GcBox and GcEa rather than as
        ' return values, so they must be read before anything else calls the converter.
        Call basValue.GtSuBxConvertBoxEa(cSu, cBoxSu)
        sBox = basString.GsCstr(basValue.GcAbs(basValue.GcBox), 1)
        sEa = basString.GsCstr(basValue.GcAbs(basValue.GcEa), 1)

        Dim sData As String
        sData = ""

        ' A box text of 4 or more characters takes the place of "(" and the 3 box columns with its
        ' last 4 characters, keeping the box part at 4 columns.
        If Len(sBox) >= 4 Then
            sData &= basString.GsRight(sBox, 4)
        Else
            sData &= "(" & basString.GsRight(Space(3) & sBox, 3)
        End If

        sData &= "/"

        ' An each text of 5 or more characters takes the place of the 4 each columns and ")" with
        ' its last 5, so the whole field still measures 10.
        If Len(sEa) >= 5 Then
            sData &= basString.GsRight(sEa, 5)
        Else
            sData &= basString.GsRight(Space(4) & sEa, 4) & ")"
        End If

        GsSuToBoxEa10 = sData

    End Function

    ''' <summary>
    ''' Packs quantity and unit price into 15 columns: quantity right-aligned in 7 and price in 8
    ''' when both fit. A value that is too long loses its thousand separators. If the two then fit
    ''' together they share the 15 columns; otherwise "?" is printed where a value cannot fit.
    ''' Lengths are measured with basString.GoLen.
    ''' </summary>
    Public Function GsSu7Dan8String(ByVal cSu As Decimal, ByVal cDan As Decimal) As String

        Dim sSu1 As String
        Dim sDan1 As String
        Dim iSpc As Integer
        Dim sTotal As String = ""

        ' The quantity text loses ".00" and outer spaces; the price text is only trimmed.
        sSu1 = Trim(Replace(basValue.GsCurToString122(cSu, 0), ".00", ""))
        sDan1 = Trim(basValue.GsCurToString140(cDan, 0))

        ' Example: quantity "1,234,567" is 9 long, so its commas go and "1234567" fits the 7
        ' columns again. The price loses its commas once it reaches 8 characters.
        If basString.GoLen(sSu1) > 7 Then sSu1 = Replace(sSu1, ",", "")
        If basString.GoLen(sDan1) >= 8 Then sDan1 = Replace(sDan1, ",", "")

        ' Normal case: "12" and "1,500" give "     12" followed by "   1,500".
        If basString.GoLen(sSu1) <= 7 And basString.GoLen(sDan1) < 8 Then
            sTotal = basString.GsRight(Space(7) & sSu1, 7) & basString.GsRight(Space(8) & sDan1, 8)
        Else
            ' One value is still too long but both together are under 15. A long quantity then
            ' sits at the left with spaces before the price: 9 + 4 characters leave 2 spaces.
            ' Otherwise the two are joined by one space and right-aligned in 15.
            If basString.GoLen(sSu1) + basString.GoLen(sDan1) < 15 Then

                If basString.GoLen(sSu1) > 7 Then
                    iSpc = 15 - (basString.GoLen(sSu1) + basString.GoLen(sDan1))
                    sTotal = sSu1 & Space(iSpc) & sDan1
                Else
                    sTotal = basString.GsRight(Space(15) & sSu1 & " " & sDan1, 15)
                End If
            Else
                ' Together they need 15 or more. A quantity of up to 7 keeps its column and the
                ' price becomes "?". A quantity of 8 to 15 fills from the left, followed by "?"
                ' when at least 2 columns remain. A quantity longer than 15 gives "?" in both
                ' fields.
                If basString.GoLen(sSu1) <= 7 Then
                    sTotal = basString.GsRight(Space(7) & sSu1, 7) & basString.GsRight(Space(8) & "?", 8)
                Else
                    If basString.GoLen(sSu1) <= 15 Then
                        iSpc = 15 - basString.GoLen(sSu1)
                        ' A 12-character quantity leaves 3 columns: the quantity, 2 spaces, then
                        ' "?". A 14-character one leaves 1 and gets a single trailing space.
                        If iSpc = 0 Then
                            sTotal = sSu1
                        ElseIf iSpc = 1 Then
                            sTotal = sSu1 & " "
                        Else
                            sTotal = sSu1 & Space(iSpc - 1) & "?"
                        End If
                    Else
                        sTotal = basString.GsRight(Space(7) & "?", 7) & basString.GsRight(Space(8) & "?", 8)
                    End If

                End If

            End If

        End If

        GsSu7Dan8String = sTotal

    End Function

    ''' <summary>
    ''' Same packing rule as GsSu7Dan8String for an 18-column field used by the wider statement
    ''' layout: quantity in 9 and price in 9. Commas are dropped from a quantity longer than 9 and
    ''' from a price of 9 or more. The two are joined when their sum is under 18, with "?"
    ''' otherwise.
    ''' </summary>
    Public Function GsSu9Dan9String(ByVal cSu As Decimal, ByVal cDan As Decimal) As String

        Dim sSu1 As String
        Dim sDan1 As String
        Dim iSpc As Integer
        Dim sTotal As String = ""

        sSu1 = Trim(Replace(basValue.GsCurToString122(cSu, 0), ".00", ""))
        sDan1 = Trim(basValue.GsCurToString140(cDan, 0))

        If basString.GoLen(sSu1) > 9 Then sSu1 = Replace(sSu1, ",", "")
        If basString.GoLen(sDan1) >= 9 Then sDan1 = Replace(sDan1, ",", "")

        ' Normal case: "1,200" and "350" give "    1,200" followed by "      350".
        If basString.GoLen(sSu1) <= 9 And basString.GoLen(sDan1) < 9 Then
            sTotal = basString.GsRight(Space(9) & sSu1, 9) & basString.GsRight(Space(9) & sDan1, 9)
        Else
            If basString.GoLen(sSu1) + basString.GoLen(sDan1) < 18 Then

                If basString.GoLen(sSu1) > 9 Then
                    iSpc = 18 - (basString.GoLen(sSu1) + basString.GoLen(sDan1))
                    sTotal = sSu1 & Space(iSpc) & sDan1
                Else
                    sTotal = basString.GsRight(Space(18) & sSu1 & " " & sDan1, 18)
                End If
            Else
                ' Together they need 18 or more. A quantity of up to 9 keeps its column and the
                ' price becomes "?". A quantity of 10 to 18 fills from the left, ending in "?"
                ' when at least 2 columns remain. A longer quantity gives "?" in both fields.
                If basString.GoLen(sSu1) <= 9 Then
                    sTotal = basString.GsRight(Space(9) & sSu1, 9) & basString.GsRight(Space(9) & "?", 9)
                Else
                    If basString.GoLen(sSu1) <= 18 Then
                        iSpc = 18 - basString.GoLen(sSu1)
                        If iSpc = 0 Then
                            sTotal = sSu1
                        ElseIf iSpc = 1 Then
                            sTotal = sSu1 & " "
                        Else
                            sTotal = sSu1 & Space(iSpc - 1) & "?"
                        End If
                    Else
                        sTotal = basString.GsRight(Space(9) & "?", 9) & basString.GsRight(Space(9) & "?", 9)
                    End If

                End If

            End If

        End If

        GsSu9Dan9String = sTotal

    End Function

    ''' <summary>
    ''' Reads the MipChit reader into the Mct header fields and returns how many rows it read.
    ''' Ordinals are resolved once by name and each row is then read by index; GetOrdinal throws if
    ''' a column is missing, which ties this function to the header select list in the print
    ''' routines. With zero rows the fields stay cleared and the result is 0; with several rows the
    ''' last one wins.
    ''' </summary>
    Private Function foGetMipChit(ByRef fAdoRst As System.Data.SqlServerCe.SqlCeDataReader, ByVal iIO As Integer, ByVal sDate As String, ByVal oChtNo As Long) As Long

        Dim idxMctYear As Integer
        Dim idxMctMon As Integer
        Dim idxMctIO As Integer
        Dim idxMctDay As Integer
        Dim idxMctDate As Integer
        Dim idxMctChtNo As Integer
        Dim idxMctGubun As Integer
        Dim idxMctTax As Integer
        Dim idxMctCarBank As Integer
        Dim idxMctPsnKey As Integer
        Dim idxMctTrsKey As Integer
        Dim idxMctBankKey As Integer
        Dim idxMctHab As Integer
        Dim idxMctGum As Integer
        Dim idxMctBuga As Integer
        Dim idxMctNtx As Integer
        Dim idxMctZtax As Integer
        Dim idxMctDc As Integer
        Dim idxMctJikup As Integer
        Dim idxMctMiji As Integer
        Dim idxMctBanpum As Integer
        Dim idxMctPason As Integer
        Dim idxMctIik As Integer
        Dim idxMctIrt1 As Integer

        Dim idxMctIrt2 As Integer
        Dim idxMctChaek As Integer
        Dim idxMctUnban As Integer
        Dim idxMctSangha As Integer
        Dim idxMctBigo1 As Integer
        Dim idxMctBigo2 As Integer
        Dim idxMctWrtDate As Integer
        Dim idxMctWrtTime As Integer
        Dim idxMctSss1 As Integer
        Dim idxMctSss2 As Integer
        Dim idxMctSss3 As Integer
        Dim idxMctSss4 As Integer
        Dim idxMctSss5 As Integer
        Dim idxMctSss6 As Integer
        Dim idxMctSss7 As Integer
        Dim idxMctSss8 As Integer
        Dim idxMctSss9 As Integer

        Dim idxMctSss10 As Integer

        Dim iRow As Long

        idxMctYear = fAdoRst.GetOrdinal("MctYear")
        idxMctMon = fAdoRst.GetOrdinal("MctMon")
        idxMctIO = fAdoRst.GetOrdinal("MctIO")
        idxMctDay = fAdoRst.GetOrdinal("MctDay")
        idxMctDate = fAdoRst.GetOrdinal("MctDate")
        idxMctChtNo = fAdoRst.GetOrdinal("MctChtNo")
        idxMctGubun = fAdoRst.GetOrdinal("MctGubun")
        idxMctTax = fAdoRst.GetOrdinal("MctTax")
        idxMctCarBank = fAdoRst.GetOrdinal("MctCarBank")
        idxMctPsnKey = fAdoRst.GetOrdinal("MctPsnKey")
        idxMctTrsKey = fAdoRst.GetOrdinal("MctTrsKey")
        idxMctBankKey = fAdoRst.GetOrdinal("MctBankKey")
        idxMctHab = fAdoRst.GetOrdinal("MctHab")
        idxMctGum = fAdoRst.GetOrdinal("MctGum")
        idxMctBuga = fAdoRst.GetOrdinal("MctBuga")
        idxMctNtx = fAdoRst.GetOrdinal("MctNtx")
        idxMctZtax = fAdoRst.GetOrdinal("MctZtax")
        idxMctDc = fAdoRst.GetOrdinal("MctDc")
        idxMctJikup = fAdoRst.GetOrdinal("MctJikup")
        idxMctMiji = fAdoRst.GetOrdinal("MctMiji")
        idxMctBanpum = fAdoRst.GetOrdinal("MctBanpum")
        idxMctPason = fAdoRst.GetOrdinal("MctPason")
        idxMctIik = fAdoRst.GetOrdinal("MctIik")
        idxMctIrt1 = fAdoRst.GetOrdinal("MctIrt1")
        idxMctIrt2 = fAdoRst.GetOrdinal("MctIrt2")
        idxMctChaek = fAdoRst.GetOrdinal("MctChaek")
        idxMctUnban = fAdoRst.GetOrdinal("MctUnban")
        idxMctSangha = fAdoRst.GetOrdinal("MctSangha")
        idxMctBigo1 = fAdoRst.GetOrdinal("MctBigo1")
        idxMctBigo2 = fAdoRst.GetOrdinal("MctBigo2")
        idxMctWrtDate = fAdoRst.GetOrdinal("MctWrtDate")
        idxMctWrtTime = fAdoRst.GetOrdinal("MctWrtTime")
        idxMctSss1 = fAdoRst.GetOrdinal("MctSss1")
        idxMctSss2 = fAdoRst.GetOrdinal("MctSss2")
        idxMctSss3 = fAdoRst.GetOrdinal("MctSss3")
        idxMctSss4 = fAdoRst.GetOrdinal("MctSss4")
        idxMctSss5 = fAdoRst.GetOrdinal("MctSss5")
        idxMctSss6 = fAdoRst.GetOrdinal("MctSss6")
        idxMctSss7 = fAdoRst.GetOrdinal("MctSss7")
        idxMctSss8 = fAdoRst.GetOrdinal("MctSss8")
        idxMctSss9 = fAdoRst.GetOrdinal("MctSss9")
        idxMctSss10 = fAdoRst.GetOrdinal("MctSss10")

        ' Clearing before the loop keeps a chit that has no row from inheriting the previous
        ' chit's header values.
        iRow = 0
        ftClearMipChit()

        Do While fAdoRst.Read()

            iRow += 1
            ' Null columns are handled by basCommon's GcGetIdxNullValue and GsGetIdxNullString;
            ' the results are assigned straight into the typed module fields.
            fiMctYear = basCommon.GcGetIdxNullValue(fAdoRst, idxMctYear)
            fiMctMon = basCommon.GcGetIdxNullValue(fAdoRst, idxMctMon)
            fiMctIO = basCommon.GcGetIdxNullValue(fAdoRst, idxMctIO)
            fiMctDay = basCommon.GcGetIdxNullValue(fAdoRst, idxMctDay)
            fsMctDate = basCommon.GsGetIdxNullString(fAdoRst, idxMctDate)
            foMctChtNo = basCommon.GcGetIdxNullValue(fAdoRst, idxMctChtNo)
            fiMctGubun = basCommon.GcGetIdxNullValue(fAdoRst, idxMctGubun)
            fiMctTax = basCommon.GcGetIdxNullValue(fAdoRst, idxMctTax)
            fiMctCarBank = basCommon.GcGetIdxNullValue(fAdoRst, idxMctCarBank)
            fcMctPsnKey = basCommon.GcGetIdxNullValue(fAdoRst, idxMctPsnKey)
            fcMctTrsKey = basCommon.GcGetIdxNullValue(fAdoRst, idxMctTrsKey)
            fcMctBankKey = basCommon.GcGetIdxNullValue(fAdoRst, idxMctBankKey)
            fcMctHab = basCommon.GcGetIdxNullValue(fAdoRst, idxMctHab)
            fcMctGum = basCommon.GcGetIdxNullValue(fAdoRst, idxMctGum)
            fcMctBuga = basCommon.GcGetIdxNullValue(fAdoRst, idxMctBuga)
            fcMctNtx = basCommon.GcGetIdxNullValue(fAdoRst, idxMctNtx)
            fcMctZtax = basCommon.GcGetIdxNullValue(fAdoRst, idxMctZtax)
            fcMctDc = basCommon.GcGetIdxNullValue(fAdoRst, idxMctDc)
            fcMctJikup = basCommon.GcGetIdxNullValue(fAdoRst, idxMctJikup)
            fcMctMiji = basCommon.GcGetIdxNullValue(fAdoRst, idxMctMiji)
            fcMctBanpum = basCommon.GcGetIdxNullValue(fAdoRst, idxMctBanpum)
            fcMctPason = basCommon.GcGetIdxNullValue(fAdoRst, idxMctPason)
            fcMctIik = basCommon.GcGetIdxNullValue(fAdoRst, idxMctIik)
            fcMctIrt1 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctIrt1)
            fcMctIrt2 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctIrt2)
            fcMctChaek = basCommon.GcGetIdxNullValue(fAdoRst, idxMctChaek)
            fcMctUnban = basCommon.GcGetIdxNullValue(fAdoRst, idxMctUnban)
            fcMctSangha = basCommon.GcGetIdxNullValue(fAdoRst, idxMctSangha)
            fsMctBigo1 = basCommon.GsGetIdxNullString(fAdoRst, idxMctBigo1)
            fsMctBigo2 = basCommon.GsGetIdxNullString(fAdoRst, idxMctBigo2)
            fsMctWrtDate = basCommon.GsGetIdxNullString(fAdoRst, idxMctWrtDate)
            fsMctWrtTime = basCommon.GsGetIdxNullString(fAdoRst, idxMctWrtTime)
            foMctSss1 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctSss1)
            foMctSss2 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctSss2)
            foMctSss3 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctSss3)
            foMctSss4 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctSss4)
            foMctSss5 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctSss5)
            foMctSss6 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctSss6)
            foMctSss7 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctSss7)
            foMctSss8 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctSss8)
            foMctSss9 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctSss9)

            foMctSss10 = basCommon.GcGetIdxNullValue(fAdoRst, idxMctSss10)

        Loop

        foGetMipChit = iRow

    End Function

    ''' <summary>
    ''' Reads the goods reader into the Mcg, Gcd and Tps arrays, row n into index n starting at 1,
    ''' and returns the row count. Ordinals are cached as in foGetMipChit. TpsBarcode and TpsMech2
    ''' must be present, which both goods queries provide either through the TrsPris join or through
    ''' their '' and 0 aliases.
    ''' </summary>
    Private Function foGetMipGods(ByRef fAdoRst As System.Data.SqlServerCe.SqlCeDataReader, ByVal iIO As Integer, ByVal sDate As String, ByVal oChtNo As Long) As Long

        Dim idxMcgYear As Integer
        Dim idxMcgMon As Integer
        Dim idxMcgIO As Integer
        Dim idxMcgDay As Integer
        Dim idxMcgDate As Integer
        Dim idxMcgChtNo As Integer
        Dim idxMcgSeq As Integer
        Dim idxMcgGdsKey As Integer
        Dim idxMcgSu As Integer
        Dim idxMcgDanga As Integer
        Dim idxMcgGdanga As Integer
        Dim idxMcgHab As Integer
        Dim idxMcgGum As Integer
        Dim idxMcgBuga As Integer
        Dim idxMcgNtx As Integer
        Dim idxMcgZtax As Integer
        Dim idxMcgPasonChk As Integer
        Dim idxMcgPdanga As Integer
        Dim idxMcgIik As Integer
        Dim idxMcgChaek As Integer
        Dim idxMcgChaChk As Integer
        Dim idxMcgSss1 As Integer
        Dim idxMcgSss2 As Integer
        Dim idxMcgSss3 As Integer
        Dim idxMcgSss4 As Integer
        Dim idxMcgSss5 As Integer

        Dim idxGcdKey As Integer
        Dim idxGcdNo As Integer
        Dim idxGcdName As Integer
        Dim idxGcdKyg As Integer
        Dim idxGcdBarcode As Integer
        Dim idxGcdTax As Integer
        Dim idxGcdZtax As Integer
        Dim idxGcdBoxSu As Integer
        Dim idxGcdDanwi As Integer
        Dim idxGcdDanga As Integer
        Dim idxGcdMech As Integer
        Dim idxGcdSome As Integer
        Dim idxTpsBarcode As Integer
        Dim idxTpsMech2 As Integer

        Dim iRow As Long

        idxMcgYear = fAdoRst.GetOrdinal("McgYear")
        idxMcgMon = fAdoRst.GetOrdinal("McgMon")
        idxMcgIO = fAdoRst.GetOrdinal("McgIO")
        idxMcgDay = fAdoRst.GetOrdinal("McgDay")
        idxMcgDate = fAdoRst.GetOrdinal("McgDate")
        idxMcgChtNo = fAdoRst.GetOrdinal("McgChtNo")
        idxMcgSeq = fAdoRst.GetOrdinal("McgSeq")
        idxMcgGdsKey = fAdoRst.GetOrdinal("McgGdsKey")
        idxMcgSu = fAdoRst.GetOrdinal("McgSu")
        idxMcgDanga = fAdoRst.GetOrdinal("McgDanga")
        idxMcgGdanga = fAdoRst.GetOrdinal("McgGdanga")
        idxMcgHab = fAdoRst.GetOrdinal("McgHab")
        idxMcgGum = fAdoRst.GetOrdinal("McgGum")
        idxMcgBuga = fAdoRst.GetOrdinal("McgBuga")
        idxMcgNtx = fAdoRst.GetOrdinal("McgNtx")
        idxMcgZtax = fAdoRst.GetOrdinal("McgZtax")
        idxMcgPasonChk = fAdoRst.GetOrdinal("McgPasonChk")
        idxMcgPdanga = fAdoRst.GetOrdinal("McgPdanga")
        idxMcgIik = fAdoRst.GetOrdinal("McgIik")
        idxMcgChaek = fAdoRst.GetOrdinal("McgChaek")
        idxMcgChaChk = fAdoRst.GetOrdinal("McgChaChk")
        idxMcgSss1 = fAdoRst.GetOrdinal("McgSss1")
        idxMcgSss2 = fAdoRst.GetOrdinal("McgSss2")
        idxMcgSss3 = fAdoRst.GetOrdinal("McgSss3")
        idxMcgSss4 = fAdoRst.GetOrdinal("McgSss4")
        idxMcgSss5 = fAdoRst.GetOrdinal("McgSss5")

        idxGcdKey = fAdoRst.GetOrdinal("GcdKey")
        idxGcdNo = fAdoRst.GetOrdinal("GcdNo")
        idxGcdName = fAdoRst.GetOrdinal("GcdName")
        idxGcdKyg = fAdoRst.GetOrdinal("GcdKyg")
        idxGcdBarcode = fAdoRst.GetOrdinal("GcdBarcode")
        idxGcdTax = fAdoRst.GetOrdinal("GcdTax")
        idxGcdZtax = fAdoRst.GetOrdinal("GcdZtax")
        idxGcdBoxSu = fAdoRst.GetOrdinal("GcdBoxSu")
        idxGcdDanwi = fAdoRst.GetOrdinal("GcdDanwi")
        idxGcdDanga = fAdoRst.GetOrdinal("GcdDanga")
        idxGcdMech = fAdoRst.GetOrdinal("GcdMech")
        idxGcdSome = fAdoRst.GetOrdinal("GcdSome")

        idxTpsBarcode = fAdoRst.GetOrdinal("TpsBarcode")
        idxTpsMech2 = fAdoRst.GetOrdinal("TpsMech2")

        ' Arrays are cleared first, so indexes beyond the new row count hold no values from an
        ' earlier chit.
        iRow = 0
        ftClearMipGods()

        ' Rows arrive in McgSeq order from the query, so array order is printed order; the chit
        ' must have at most 150 rows for the arrays to hold them.
        Do While fAdoRst.Read()

            iRow += 1
            Dim ix As Integer = iRow
            fiMcgYear(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgYear)
            fiMcgMon(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgMon)
            fiMcgIO(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgIO)
            fiMcgDay(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgDay)
            fsMcgDate(ix) = basCommon.GsGetIdxNullString(fAdoRst, idxMcgDate)
            foMcgChtNo(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgChtNo)
            fiMcgSeq(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgSeq)
            fcMcgGdsKey(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgGdsKey)
            fcMcgSu(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgSu)
            fcMcgDanga(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgDanga)
            fcMcgGdanga(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgGdanga)
            fcMcgHab(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgHab)
            fcMcgGum(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgGum)
            fcMcgBuga(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgBuga)
            fcMcgNtx(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgNtx)
            fcMcgZtax(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgZtax)
            foMcgPasonChk(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgPasonChk)
            fcMcgPdanga(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgPdanga)
            fcMcgIik(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgIik)
            fcMcgChaek(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgChaek)
            foMcgChaChk(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgChaChk)
            foMcgSss1(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgSss1)
            foMcgSss2(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgSss2)
            foMcgSss3(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgSss3)
            foMcgSss4(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgSss4)
            foMcgSss5(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxMcgSss5)

            fcGcdKey(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxGcdKey)
            fcGcdNo(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxGcdNo)

            fsGcdName(ix) = basCommon.GsGetIdxNullString(fAdoRst, idxGcdName)
            fsGcdKyg(ix) = basCommon.GsGetIdxNullString(fAdoRst, idxGcdKyg)
            fsGcdBarcode(ix) = basCommon.GsGetIdxNullString(fAdoRst, idxGcdBarcode)
            fiGcdTax(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxGcdTax)
            fiGcdZtax(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxGcdZtax)

            fcGcdBoxSu(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxGcdBoxSu)
            fsGcdDanwi(ix) = basCommon.GsGetIdxNullString(fAdoRst, idxGcdDanwi)
            fcGcdDanga(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxGcdDanga)
            fcGcdMech(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxGcdMech)
            fcGcdSome(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxGcdSome)

            fsTpsBarcode(ix) = basCommon.GsGetIdxNullString(fAdoRst, idxTpsBarcode)
            fcTpsMech2(ix) = basCommon.GcGetIdxNullValue(fAdoRst, idxTpsMech2)

        Loop

        foGetMipGods = iRow

    End Function

    ''' <summary>
    ''' Same pattern as foGetMipChit for ExtChit, but each column is looked up by name on every row.
    ''' The fields are cleared first, the last row wins, and the row count is returned.
    ''' </summary>
    Private Function foGetExtChit(ByRef fAdoRst As System.Data.SqlServerCe.SqlCeDataReader, ByVal iIO As Integer, ByVal sDate As String, ByVal oChtNo As Long) As Long

        Dim iRow As Long

        iRow = 0
        ftClearExtChit()

        Do While fAdoRst.Read()

            iRow += 1
            Dim ix As Integer = iRow
            fiEctYear = basCommon.GcGetNullValue(fAdoRst, "EctYear")
            fiEctMon = basCommon.GcGetNullValue(fAdoRst, "EctMon")
            fiEctIO = basCommon.GcGetNullValue(fAdoRst, "EctIO")
            fiEctDay = basCommon.GcGetNullValue(fAdoRst, "EctDay")
            fsEctDate = basCommon.GsGetNullString(fAdoRst, "EctDate")
            foEctChtNo = basCommon.GcGetNullValue(fAdoRst, "EctChtNo")
            fiEctSangHa = basCommon.GcGetNullValue(fAdoRst, "EctSangHa")
            fcEctPsnKey = basCommon.GcGetNullValue(fAdoRst, "EctPsnKey")
            fcEctTrsKey = basCommon.GcGetNullValue(fAdoRst, "EctTrsKey")
            fcEctBankKey = basCommon.GcGetNullValue(fAdoRst, "EctBankKey")
            fcEctBank2Key = basCommon.GcGetNullValue(fAdoRst, "EctBank2Key")
            fsEctBigo1 = basCommon.GsGetNullString(fAdoRst, "EctBigo1")
            fsEctBigo2 = basCommon.GsGetNullString(fAdoRst, "EctBigo2")
            fsEctWrtDate = basCommon.GsGetNullString(fAdoRst, "EctWrtDate")
            fsEctWrtTime = basCommon.GsGetNullString(fAdoRst, "EctWrtTime")
            foEctSss1 = basCommon.GcGetNullValue(fAdoRst, "EctSss1")
            foEctSss2 = basCommon.GcGetNullValue(fAdoRst, "EctSss2")
            foEctSss3 = basCommon.GcGetNullValue(fAdoRst, "EctSss3")
            foEctSss4 = basCommon.GcGetNullValue(fAdoRst, "EctSss4")
            foEctSss5 = basCommon.GcGetNullValue(fAdoRst, "EctSss5")
            foEctSss6 = basCommon.GcGetNullValue(fAdoRst, "EctSss6")
            foEctSss7 = basCommon.GcGetNullValue(fAdoRst, "EctSss7")
            foEctSss8 = basCommon.GcGetNullValue(fAdoRst, "EctSss8")
            foEctSss9 = basCommon.GcGetNullValue(fAdoRst, "EctSss9")
            foEctSss10 = basCommon.GcGetNullValue(fAdoRst, "EctSss10")

        Loop

        foGetExtChit = iRow

    End Function

    ''' <summary>
    ''' Reads ExtGods rows and their GdsCode columns into index 1 onward, looking columns up by name
    ''' on each row. It writes the shared Gcd arrays but never the Tps ones, which ftClearExtGods
    ''' has just emptied.
    ''' </summary>
    Private Function foGetExtGods(ByRef fAdoRst As System.Data.SqlServerCe.SqlCeDataReader, ByVal iIO As Integer, ByVal sDate As String, ByVal oChtNo As Long) As Long
        Dim iRow As Long

        iRow = 0
        ftClearExtGods()

        Do While fAdoRst.Read()

            iRow += 1
            Dim ix As Integer = iRow
            fiEcgYear(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgYear")
            fiEcgMon(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgMon")
            fiEcgIO(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgIO")
            fiEcgDay(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgDay")
            fsEcgDate(ix) = basCommon.GsGetNullString(fAdoRst, "EcgDate")
            foEcgChtNo(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgChtNo")
            fiEcgSeq(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgSeq")
            fcEcgGdsKey(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgGdsKey")
            fcEcgSu(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgSu")
            foEcgSss1(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgSss1")
            foEcgSss2(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgSss2")
            foEcgSss3(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgSss3")
            foEcgSss4(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgSss4")
            foEcgSss5(ix) = basCommon.GcGetNullValue(fAdoRst, "EcgSss5")


            fcGcdKey(ix) = basCommon.GcGetNullValue(fAdoRst, "GcdKey")
            fcGcdNo(ix) = basCommon.GcGetNullValue(fAdoRst, "GcdNo")
            fsGcdName(ix) = basCommon.GsGetNullString(fAdoRst, "GcdName")
            fsGcdKyg(ix) = basCommon.GsGetNullString(fAdoRst, "GcdKyg")
            fsGcdBarcode(ix) = basCommon.GsGetNullString(fAdoRst, "GcdBarcode")
            fiGcdTax(ix) = basCommon.GcGetNullValue(fAdoRst, "GcdTax")
            fiGcdZtax(ix) = basCommon.GcGetNullValue(fAdoRst, "GcdZtax")
            fcGcdBoxSu(ix) = basCommon.GcGetNullValue(fAdoRst, "GcdBoxSu")
            fsGcdDanwi(ix) = basCommon.GsGetNullString(fAdoRst, "GcdDanwi")
            fcGcdDanga(ix) = basCommon.GcGetNullValue(fAdoRst, "GcdDanga")
            fcGcdMech(ix) = basCommon.GcGetNullValue(fAdoRst, "GcdMech")
            fcGcdSome(ix) = basCommon.GcGetNullValue(fAdoRst, "GcdSome")

        Loop

        foGetExtGods = iRow

    End Function

    '///////////////////////////////////////////////////////////////////
    '///////////////////////////////////////////////////////////////////
    Private Sub ftClearMipChit()

        ' Resets every Mct header field to zero or an empty string; foGetMipChit calls it before
        ' reading so a missing row leaves no old values.
        fiMctYear = 0
        fiMctMon = 0
        fiMctIO = 0
        fiMctDay = 0
        fsMctDate = ""
        foMctChtNo = 0
        fiMctGubun = 0
        fiMctTax = 0
        fiMctCarBank = 0
        fcMctPsnKey = 0
        fcMctTrsKey = 0
        fcMctBankKey = 0
        fcMctHab = 0
        fcMctGum = 0
        fcMctBuga = 0
        fcMctNtx = 0
        fcMctZtax = 0
        fcMctDc = 0
        fcMctJikup = 0
        fcMctMiji = 0
        fcMctBanpum = 0
        fcMctPason = 0
        fcMctIik = 0
        fcMctIrt1 = 0
        fcMctIrt2 = 0
        fcMctChaek = 0
        fcMctUnban = 0
        fcMctSangha = 0
        fsMctBigo1 = ""
        fsMctBigo2 = ""
        fsMctWrtDate = ""
        fsMctWrtTime = ""
        foMctSss1 = 0
        foMctSss2 = 0
        foMctSss3 = 0
        foMctSss4 = 0
        foMctSss5 = 0
        foMctSss6 = 0
        foMctSss7 = 0
        foMctSss8 = 0
        foMctSss9 = 0

        foMctSss10 = 0
    End Sub

    ''' <summary>
    ''' Resets indexes 1 to 150 of the Mcg arrays and of the shared Gcd and Tps arrays; index 0 is
    ''' left alone because no reader writes it.
    ''' </summary>
    Private Sub ftClearMipGods()

        Dim ix As Integer
        For ix = 1 To 150 Step 1
            fiMcgYear(ix) = 0
            fiMcgMon(ix) = 0
            fiMcgIO(ix) = 0
            fiMcgDay(ix) = 0
            fsMcgDate(ix) = ""
            foMcgChtNo(ix) = 0
            fiMcgSeq(ix) = 0
            fcMcgGdsKey(ix) = 0
            fcMcgSu(ix) = 0
            fcMcgDanga(ix) = 0
            fcMcgGdanga(ix) = 0
            fcMcgHab(ix) = 0
            fcMcgGum(ix) = 0
            fcMcgBuga(ix) = 0
            fcMcgNtx(ix) = 0
            fcMcgZtax(ix) = 0
            foMcgPasonChk(ix) = 0
            fcMcgPdanga(ix) = 0
            fcMcgIik(ix) = 0
            fcMcgChaek(ix) = 0
            foMcgChaChk(ix) = 0
            foMcgSss1(ix) = 0
            foMcgSss2(ix) = 0
            foMcgSss3(ix) = 0
            foMcgSss4(ix) = 0
            foMcgSss5(ix) = 0
            fcGcdKey(ix) = 0
            fcGcdNo(ix) = 0
            fsGcdName(ix) = ""
            fsGcdKyg(ix) = ""
            fsGcdBarcode(ix) = ""
            fiGcdTax(ix) = 0
            fiGcdZtax(ix) = 0
            fcGcdBoxSu(ix) = 0
            fsGcdDanwi(ix) = ""
            fcGcdDanga(ix) = 0
            fcGcdMech(ix) = 0
            fcGcdSome(ix) = 0
            fsTpsBarcode(ix) = ""
            fcTpsMech2(ix) = 0
        Next
    End Sub

    ''' <summary>
    ''' Resets every Ect header field before foGetExtChit reads, so a missing ExtChit row leaves
    ''' zeros and empty strings.
    ''' </summary>
    Private Sub ftClearExtChit()

        fiEctYear = 0
        fiEctMon = 0
        fiEctIO = 0
        fiEctDay = 0
        fsEctDate = ""
        foEctChtNo = 0
        fiEctSangHa = 0
        fcEctPsnKey = 0
        fcEctTrsKey = 0
        fcEctBankKey = 0
        fcEctBank2Key = 0
        fsEctBigo1 = ""
        fsEctBigo2 = ""
        fsEctWrtDate = ""
        fsEctWrtTime = ""
        foEctSss1 = 0
        foEctSss2 = 0
        foEctSss3 = 0
        foEctSss4 = 0
        foEctSss5 = 0
        foEctSss6 = 0
        foEctSss7 = 0
        foEctSss8 = 0
        foEctSss9 = 0
        foEctSss10 = 0
    End Sub

    ''' <summary>
    ''' Resets indexes 1 to 150 of the Ecg arrays plus the shared Gcd and Tps arrays, which also
    ''' wipes goods data left by an earlier MipChit read.
    ''' </summary>
    Private Sub ftClearExtGods()
        Dim ix As Integer
        For ix = 1 To 150 Step 1
            fiEcgYear(ix) = 0
            fiEcgMon(ix) = 0
            fiEcgIO(ix) = 0
            fiEcgDay(ix) = 0
            fsEcgDate(ix) = ""
            foEcgChtNo(ix) = 0
            fiEcgSeq(ix) = 0
            fcEcgGdsKey(ix) = 0
            fcEcgSu(ix) = 0
            foEcgSss1(ix) = 0
            foEcgSss2(ix) = 0
            foEcgSss3(ix) = 0
            foEcgSss4(ix) = 0
            foEcgSss5(ix) = 0
            fcGcdKey(ix) = 0
            fcGcdNo(ix) = 0
            fsGcdName(ix) = ""
            fsGcdKyg(ix) = ""
            fsGcdBarcode(ix) = ""
            fiGcdTax(ix) = 0
            fiGcdZtax(ix) = 0
            fcGcdBoxSu(ix) = 0
            fsGcdDanwi(ix) = ""
            fcGcdDanga(ix) = 0
            fcGcdMech(ix) = 0
            fcGcdSome(ix) = 0
            fsTpsBarcode(ix) = ""
            fcTpsMech2(ix) = 0
        Next
    End Sub

End Module
