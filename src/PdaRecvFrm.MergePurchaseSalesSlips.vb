' Copies one month's MipChit slips of one MctIO kind from the office SQL Server database into the
' device's SQL Server CE table. Two readers return the same columns in the same key order, and a
' loop walks them side by side like a sorted merge. Office-only rows are inserted on the device,
' device-only rows are deleted, and rows whose keys match are updated when their contents differ.
' The form fields fiPcRead and fiPdaRead hold each stream's state across passes. Every write goes
' through GAdoCmd, the same command object that opened the device reader.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form


#Region "인출내역"
    ''' <summary>
    ''' Synchronizes the device's MipChit rows for iYear/iMon with the office rows. An iSel of 1
    ''' selects MctIO=1, and any other value selects MctIO=2. The office side is the source: when
    ''' the method returns, the device holds the office rows for that month and kind, except that
    ''' the columns noted below are compared rather than copied.
    ''' </summary>
    Private Sub gtRecvMipChitSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iSel As Integer)

        ' Stream states shared by both halves of the loop: 0 means read the next row on this pass,
        ' 1 means the stream is exhausted, and 2 means keep the current row for one more
        ' comparison without reading. Both start at 0, so the first pass reads from both readers.
        fiPcRead = 0
        fiPdaRead = 0

        ' Office reader (SqlClient) and device reader (SqlServerCe). Each is read with its own
        ' family of null-safe helpers below: the C-suffixed ones for the office side, the plain
        ' ones for the device side.
        Dim SRsPc As SqlDataReader
        Dim SRsPda As SqlCeDataReader
        Dim lPcReadCnt As Long

        Dim iPcYear, iPcMon, iPcIO, iPcDay As Integer
        Dim sPcDate As String = ""
        Dim iPcChtNo As Long
        Dim iPcGubun, iPcTax, iPcCarBank As Integer
        Dim cPcPsnKey, cPcTrsKey, cPcBankKey As Decimal
        Dim cPcHab, cPcGum, cPcBuga, cPcNtx, cPcZtax As Decimal
        Dim cPcDc, cPcJikup, cPcMiji As Decimal
        Dim cPcBanpum, cPcPason, cPcIik, cPcIrt1, cPcIrt2 As Decimal
        Dim cPcChaek, cPcUnban, cPcSangha As Decimal
        Dim sPcBigo1 As String = ""
        Dim sPcBigo2 As String = ""
        Dim sPcWrtDate As String = ""
        Dim sPcWrtTime As String = ""
        Dim lPcSss1, lPcSss2, lPcSss3, lPcSss4, lPcSss5 As Long
        Dim lPcSss6, lPcSss7, lPcSss8, lPcSss9, lPcSss10 As Long

        Dim iPdaYear, iPdaMon, iPdaIO, iPdaDay As Integer
        Dim sPdaDate As String = ""
        Dim iPdaChtNo As Long
        Dim iPdaGubun, iPdaTax, iPdaCarBank As Integer
        Dim cPdaPsnKey, cPdaTrsKey, cPdaBankKey As Decimal
        Dim cPdaHab, cPdaGum, cPdaBuga, cPdaNtx, cPdaZtax As Decimal
        Dim cPdaDc, cPdaJikup, cPdaMiji As Decimal
        Dim cPdaBanpum, cPdaPason, cPdaIik, cPdaIrt1, cPdaIrt2 As Decimal
        Dim cPdaChaek, cPdaUnban, cPdaSangha As Decimal
        Dim sPdaBigo1 As String = ""
        Dim sPdaBigo2 As String = ""
        Dim sPdaWrtDate As String = ""
        Dim sPdaWrtTime As String = ""
        Dim lPdaSss1, lPdaSss2, lPdaSss3, lPdaSss4, lPdaSss5 As Long
        Dim lPdaSss6, lPdaSss7, lPdaSss8, lPdaSss9, lPdaSss10 As Long

        ' When fiWelderixMultiTable is 1, the office table name takes a suffix from GsYyMm(iYear,
        ' iMon). The Order by must stay identical to the device query's, or the merge will insert
        ' and delete wrongly.
        SAdoCmd.CommandText =
            " Select  MctYear, MctMon, MctIO," &
            "          MctDay, MctDate, MctChtNo," &
            "          MctGubun, MctTax, MctCarBank," &
            "          MctPsnKey, MctTrsKey, MctBankKey," &
            "          MctHab, MctGum, MctBuga, MctNtx, MctZtax," &
            "          MctDc, MctJikup, MctMiji," &
            "          MctBanpum, MctPason, MctIik, MctIrt1, MctIrt2," &
            "          MctChaek, MctUnban, MctSangha," &
            "          MctBigo1, MctBigo2, MctWrtDate, MctWrtTime," &
            "          MctSss1, MctSss2, MctSss3, MctSss4, MctSss5," &
            "          MctSss6, MctSss7, MctSss8, MctSss9, MctSss10" &
            "  from    MipChit" & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " &
            " Where   MctYear=" & iYear & " " &
            "   And   MctMon=" & iMon & " " &
            "   And   MctIO=" & IIf(iSel = 1, 1, 2) & " " &
            " Order by MctYear, MctMon, MctIO, MctDay, MctChtNo "
        ' The office reader stays open for the whole loop and is closed only in the Finally block.
        SRsPc = SAdoCmd.ExecuteReader()

        GAdoCmd.CommandText =
            " Select  MctYear, MctMon, MctIO," &
            "          MctDay, MctDate, MctChtNo," &
            "          MctGubun, MctTax, MctCarBank," &
            "          MctPsnKey, MctTrsKey, MctBankKey," &
            "          MctHab, MctGum, MctBuga, MctNtx, MctZtax," &
            "          MctDc, MctJikup, MctMiji," &
            "          MctBanpum, MctPason, MctIik, MctIrt1, MctIrt2," &
            "          MctChaek, MctUnban, MctSangha," &
            "          MctBigo1, MctBigo2, MctWrtDate, MctWrtTime," &
            "          MctSss1, MctSss2, MctSss3, MctSss4, MctSss5," &
            "          MctSss6, MctSss7, MctSss8, MctSss9, MctSss10" &
            "  from    MipChit" & " " &
            " Where   MctYear=" & iYear & " " &
            "   And   MctMon=" & iMon & " " &
            "   And   MctIO=" & IIf(iSel = 1, 1, 2) & " " &
            " Order by MctYear, MctMon, MctIO, MctDay, MctChtNo "
        ' The device query always uses the plain MipChit name, whatever fiWelderixMultiTable is,
        ' so only the office side can read a month-suffixed table.
        SRsPda = GAdoCmd.ExecuteReader()

        ' Finally closes both readers whether the loop exits normally or a conversion or command
        ' throws. Any exception still propagates to the caller.
        Try
        While True
            ' A held row (state 2) is turned back into state 0 without calling Read, so the same
            ' office values meet the next device row. On the pass after that, the office reader
            ' advances again.
            If fiPcRead = 0 Or fiPcRead = 2 Then
                If fiPcRead = 0 Then
                    If SRsPc.Read Then
                        iPcYear = Convert.ToInt32(GcGetNullValueC(SRsPc, "MctYear"))
                        iPcMon = Convert.ToInt32(GcGetNullValueC(SRsPc, "MctMon"))
                        iPcIO = Convert.ToInt32(GcGetNullValueC(SRsPc, "MctIO"))
                        iPcDay = Convert.ToInt32(GcGetNullValueC(SRsPc, "MctDay"))
                        sPcDate = GsGetNullStringC(SRsPc, "MctDate")
                        iPcChtNo = Convert.ToInt64(GcGetNullValueC(SRsPc, "MctChtNo"))

                        iPcGubun = Convert.ToInt32(GcGetNullValueC(SRsPc, "MctGubun"))
                        ' MctTax and MctCarBank go through the bit helper on the office side but
                        ' are read as numbers on the device side, so both sides end up as Integer
                        ' before they are compared.
                        iPcTax = Convert.ToInt32(GiGetNullBitC(SRsPc, "MctTax"))
                        iPcCarBank = Convert.ToInt32(GiGetNullBitC(SRsPc, "MctCarBank"))

                        cPcPsnKey = GcGetNullValueC(SRsPc, "MctPsnKey")
                        cPcTrsKey = GcGetNullValueC(SRsPc, "MctTrsKey")
                        cPcBankKey = GcGetNullValueC(SRsPc, "MctBankKey")

                        cPcHab = GcGetNullValueC(SRsPc, "MctHab")
                        cPcGum = GcGetNullValueC(SRsPc, "MctGum")
                        cPcBuga = GcGetNullValueC(SRsPc, "MctBuga")
                        cPcNtx = GcGetNullValueC(SRsPc, "MctNtx")
                        cPcZtax = GcGetNullValueC(SRsPc, "MctZtax")
                        cPcDc = GcGetNullValueC(SRsPc, "MctDc")
                        cPcJikup = GcGetNullValueC(SRsPc, "MctJikup")
                        cPcMiji = GcGetNullValueC(SRsPc, "MctMiji")
                        cPcBanpum = GcGetNullValueC(SRsPc, "MctBanpum")
                        cPcPason = GcGetNullValueC(SRsPc, "MctPason")
                        cPcIik = GcGetNullValueC(SRsPc, "MctIik")
                        cPcIrt1 = GcGetNullValueC(SRsPc, "MctIrt1")
                        cPcIrt2 = GcGetNullValueC(SRsPc, "MctIrt2")
                        cPcChaek = GcGetNullValueC(SRsPc, "MctChaek")
                        cPcUnban = GcGetNullValueC(SRsPc, "MctUnban")
                        cPcSangha = GcGetNullValueC(SRsPc, "MctSangha")

                        sPcBigo1 = GsGetNullStringC(SRsPc, "MctBigo1")
                        sPcBigo2 = GsGetNullStringC(SRsPc, "MctBigo2")
                        sPcWrtDate = GsGetNullStringC(SRsPc, "MctWrtDate")
                        sPcWrtTime = GsGetNullStringC(SRsPc, "MctWrtTime")

                        lPcSss1 = Convert.ToInt64(GcGetNullValueC(SRsPc, "MctSss1"))
                        lPcSss2 = Convert.ToInt64(GcGetNullValueC(SRsPc, "MctSss2"))
                        lPcSss3 = Convert.ToInt64(GcGetNullValueC(SRsPc, "MctSss3"))
                        lPcSss4 = Convert.ToInt64(GcGetNullValueC(SRsPc, "MctSss4"))
                        lPcSss5 = Convert.ToInt64(GcGetNullValueC(SRsPc, "MctSss5"))
                        lPcSss6 = Convert.ToInt64(GcGetNullValueC(SRsPc, "MctSss6"))
                        lPcSss7 = Convert.ToInt64(GcGetNullValueC(SRsPc, "MctSss7"))
                        lPcSss8 = Convert.ToInt64(GcGetNullValueC(SRsPc, "MctSss8"))
                        lPcSss9 = Convert.ToInt64(GcGetNullValueC(SRsPc, "MctSss9"))
                        lPcSss10 = Convert.ToInt64(GcGetNullValueC(SRsPc, "MctSss10"))

                        ' The values just read for Sss1 and Sss10 are replaced with 0. Inserts and
                        ' updates therefore always write 0 to these two device columns, and a
                        ' device row holding anything else there counts as different and gets
                        ' updated.
                        lPcSss1 = 0
                        lPcSss10 = 0
                    Else
                        ' Once the office stream is exhausted, the last office values stay in the
                        ' variables. Only the device-side key is used from here on, in the final
                        ' bulk delete.
                        fiPcRead = 1
                    End If
                Else
                    fiPcRead = 0
                End If
            End If

            ' Same three-state handling as the office side. A held device row (state 2) is reused
            ' once without reading.
            If fiPdaRead = 0 Or fiPdaRead = 2 Then
                If fiPdaRead = 0 Then
                    If SRsPda.Read Then
                        iPdaYear = Convert.ToInt32(GcGetNullValue(SRsPda, "MctYear"))
                        iPdaMon = Convert.ToInt32(GcGetNullValue(SRsPda, "MctMon"))
                        iPdaIO = Convert.ToInt32(GcGetNullValue(SRsPda, "MctIO"))
                        iPdaDay = Convert.ToInt32(GcGetNullValue(SRsPda, "MctDay"))
                        sPdaDate = GsGetNullString(SRsPda, "MctDate")
                        iPdaChtNo = Convert.ToInt64(GcGetNullValue(SRsPda, "MctChtNo"))

                        iPdaGubun = Convert.ToInt32(GcGetNullValue(SRsPda, "MctGubun"))
                        ' Read as a plain number here, which matches the integer the office side
                        ' gets from its bit columns.
                        iPdaTax = Convert.ToInt32(GcGetNullValue(SRsPda, "MctTax"))
                        iPdaCarBank = Convert.ToInt32(GcGetNullValue(SRsPda, "MctCarBank"))

                        cPdaPsnKey = GcGetNullValue(SRsPda, "MctPsnKey")
                        cPdaTrsKey = GcGetNullValue(SRsPda, "MctTrsKey")
                        cPdaBankKey = GcGetNullValue(SRsPda, "MctBankKey")

                        cPdaHab = GcGetNullValue(SRsPda, "MctHab")
                        cPdaGum = GcGetNullValue(SRsPda, "MctGum")
                        cPdaBuga = GcGetNullValue(SRsPda, "MctBuga")
                        cPdaNtx = GcGetNullValue(SRsPda, "MctNtx")
                        cPdaZtax = GcGetNullValue(SRsPda, "MctZtax")
                        cPdaDc = GcGetNullValue(SRsPda, "MctDc")
                        cPdaJikup = GcGetNullValue(SRsPda, "MctJikup")
                        cPdaMiji = GcGetNullValue(SRsPda, "MctMiji")
                        cPdaBanpum = GcGetNullValue(SRsPda, "MctBanpum")
                        cPdaPason = GcGetNullValue(SRsPda, "MctPason")
                        cPdaIik = GcGetNullValue(SRsPda, "MctIik")
                        cPdaIrt1 = GcGetNullValue(SRsPda, "MctIrt1")
                        cPdaIrt2 = GcGetNullValue(SRsPda, "MctIrt2")
                        cPdaChaek = GcGetNullValue(SRsPda, "MctChaek")
                        cPdaUnban = GcGetNullValue(SRsPda, "MctUnban")
                        cPdaSangha = GcGetNullValue(SRsPda, "MctSangha")

                        sPdaBigo1 = GsGetNullString(SRsPda, "MctBigo1")
                        sPdaBigo2 = GsGetNullString(SRsPda, "MctBigo2")
                        sPdaWrtDate = GsGetNullString(SRsPda, "MctWrtDate")
                        sPdaWrtTime = GsGetNullString(SRsPda, "MctWrtTime")

                        lPdaSss1 = Convert.ToInt64(GcGetNullValue(SRsPda, "MctSss1"))
                        lPdaSss2 = Convert.ToInt64(GcGetNullValue(SRsPda, "MctSss2"))
                        lPdaSss3 = Convert.ToInt64(GcGetNullValue(SRsPda, "MctSss3"))
                        lPdaSss4 = Convert.ToInt64(GcGetNullValue(SRsPda, "MctSss4"))
                        lPdaSss5 = Convert.ToInt64(GcGetNullValue(SRsPda, "MctSss5"))
                        lPdaSss6 = Convert.ToInt64(GcGetNullValue(SRsPda, "MctSss6"))
                        lPdaSss7 = Convert.ToInt64(GcGetNullValue(SRsPda, "MctSss7"))
                        lPdaSss8 = Convert.ToInt64(GcGetNullValue(SRsPda, "MctSss8"))
                        lPdaSss9 = Convert.ToInt64(GcGetNullValue(SRsPda, "MctSss9"))
                        lPdaSss10 = Convert.ToInt64(GcGetNullValue(SRsPda, "MctSss10"))
                    Else
                        ' Device stream exhausted. Any office rows still pending are then inserted
                        ' one per pass.
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If

            ' The loop ends here only when both streams are exhausted. If just one is, the
            ' branches below drain the other.
            If fiPcRead = 1 And fiPdaRead = 1 Then
                Exit While
            End If

            ' All four statements are rebuilt from the current row values on every pass. Only one
            ' of them, or none, runs, chosen by the branches below. Text values have single quotes
            ' doubled, while numbers are concatenated as they are.
            fsPcInsert =
                " Insert  into MipChit" &
                "          (           MctYear, MctMon, MctIO," &
                "           MctDay, MctDate, MctChtNo," &
                "           MctGubun, MctTax, MctCarBank," &
                "           MctPsnKey, MctTrsKey, MctBankKey," &
                "           MctHab, MctGum, MctBuga, MctNtx, MctZtax," &
                "           MctDc, MctJikup, MctMiji," &
                "           MctBanpum, MctPason, MctIik, MctIrt1, MctIrt2," &
                "           MctChaek, MctUnban, MctSangha," &
                "           MctBigo1, MctBigo2, MctWrtDate, MctWrtTime," &
                "           MctSss1, MctSss2, MctSss3, MctSss4, MctSss5," &
                "           MctSss6, MctSss7, MctSss8, MctSss9, MctSss10" &
                "          )  Values  (           " &
                iPcYear & ", " & iPcMon & ", " & iPcIO & ",           " &
                iPcDay & ", '" & Replace(sPcDate, "'", "''") & "', " & iPcChtNo & ",           " &
                iPcGubun & ", " & iPcTax & ", " & iPcCarBank & ",           " &
                cPcPsnKey & ", " & cPcTrsKey & ", " & cPcBankKey & ",           " &
                cPcHab & ", " & cPcGum & ", " & cPcBuga & ", " & cPcNtx & ", " & cPcZtax & ",           " &
                cPcDc & ", " & cPcJikup & ", " & cPcMiji & ",           " &
                cPcBanpum & ", " & cPcPason & ", " & cPcIik & ", " & cPcIrt1 & ", " & cPcIrt2 & ",           " &
                cPcChaek & ", " & cPcUnban & ", " & cPcSangha & ",           '" &
                Replace(sPcBigo1, "'", "''") & "', '" & Replace(sPcBigo2, "'", "''") & "', '" & Replace(sPcWrtDate, "'", "''") & "', '" & Replace(sPcWrtTime, "'", "''") & "',           " &
                lPcSss1 & ", " & lPcSss2 & ", " & lPcSss3 & ", " & lPcSss4 & ", " & lPcSss5 & ",           " &
                lPcSss6 & ", " & lPcSss7 & ", " & lPcSss8 & ", " & lPcSss9 & ", " & lPcSss10 & "          ) "

            ' The update rewrites every column, key columns included, from the office row. It
            ' targets the device row by the device key, which is the same as the office key
            ' whenever this statement runs.
            fsPcUpdate =
                " Update  MipChit  Set     MctYear=" & iPcYear & ", MctMon=" & iPcMon & ", MctIO=" & iPcIO & ",          MctDay=" & iPcDay & ", MctDate='" & Replace(sPcDate, "'", "''") & "', MctChtNo=" & iPcChtNo & ",          MctGubun=" & iPcGubun & ", MctTax=" & iPcTax & ", MctCarBank=" & iPcCarBank & ",          MctPsnKey=" & cPcPsnKey & ", MctTrsKey=" & cPcTrsKey & ", MctBankKey=" & cPcBankKey & ",          MctHab=" & cPcHab & ", MctGum=" & cPcGum & ", MctBuga=" & cPcBuga & ", MctNtx=" & cPcNtx & ", MctZtax=" & cPcZtax & ",          MctDc=" & cPcDc & ", MctJikup=" & cPcJikup & ", MctMiji=" & cPcMiji & ",          MctBanpum=" & cPcBanpum & ", MctPason=" & cPcPason & ", MctIik=" & cPcIik & ", MctIrt1=" & cPcIrt1 & ", MctIrt2=" & cPcIrt2 & ",          MctChaek=" & cPcChaek & ", MctUnban=" & cPcUnban & ", MctSangha=" & cPcSangha & ",          MctBigo1='" & Replace(sPcBigo1, "'", "''") & "', MctBigo2='" & Replace(sPcBigo2, "'", "''") & "', MctWrtDate='" & Replace(sPcWrtDate, "'", "''") & "', MctWrtTime='" & Replace(sPcWrtTime, "'", "''") & "',          MctSss1=" & lPcSss1 & ", MctSss2=" & lPcSss2 & ", MctSss3=" & lPcSss3 & ", MctSss4=" & lPcSss4 & ", MctSss5=" & lPcSss5 & ",          MctSss6=" & lPcSss6 & ", MctSss7=" & lPcSss7 & ", MctSss8=" & lPcSss8 & ", MctSss9=" & lPcSss9 & ", MctSss10=" & lPcSss10 &
                "  Where   MctYear=" & iPdaYear & " And MctMon=" & iPdaMon & " And MctIO=" & iPdaIO & " And MctDay=" & iPdaDay & " And MctChtNo=" & iPdaChtNo & " "

            ' Removes exactly the one device row whose key is current, and leaves the rest of the
            ' device stream alone.
            fsPcDelete =
                " Delete  from    MipChit  Where   MctYear=" & iPdaYear & " And MctMon=" & iPdaMon & " And MctIO=" & iPdaIO & " And MctDay=" & iPdaDay & " And MctChtNo=" & iPdaChtNo & " "

            ' Each Or branch is one step of a lexicographic comparison on (year, month, IO, day,
            ' chit). Together they select every device row at or after the current device key, in
            ' the same order the readers use. The outer bound keeps them to the month and MctIO
            ' value of the current device row.
            fsPcNextDelt =
                " Delete  from    MipChit  Where   MctYear=" & iPdaYear & " And MctMon=" & iPdaMon & " And MctIO=" & iPdaIO & " And (           (MctYear>" & iPdaYear &
                ") Or           (MctYear=" & iPdaYear & " And MctMon>" & iPdaMon &
                ") Or           (MctYear=" & iPdaYear & " And MctMon=" & iPdaMon & " And MctIO>" & iPdaIO &
                ") Or           (MctYear=" & iPdaYear & " And MctMon=" & iPdaMon & " And MctIO=" & iPdaIO & " And MctDay>" & iPdaDay &
                ") Or           (MctYear=" & iPdaYear & " And MctMon=" & iPdaMon & " And MctIO=" & iPdaIO & " And MctDay=" & iPdaDay & " And MctChtNo>=" & iPdaChtNo & ")          ) "

            ' Device rows are used up but an office row is pending, so it is inserted. fiPcRead
            ' stays 0, so the next pass reads the next office row. fiPdaRead stays 1, so this
            ' branch repeats until the office stream also ends.
            If fiPcRead = 0 And fiPdaRead = 1 Then
                GAdoCmd.CommandText = fsPcInsert
                lPcReadCnt = GAdoCmd.ExecuteNonQuery()
            ElseIf (fiPcRead = 1 And fiPdaRead = 0) Then
                ' Office rows are used up while device rows remain. The current device row and
                ' every later one in this month and MctIO have no office match, so one statement
                ' deletes them all. The >= on MctChtNo makes sure the current row is included.
                GAdoCmd.CommandText = fsPcNextDelt
                lPcReadCnt = GAdoCmd.ExecuteNonQuery()
                ' Leaving here is safe because the bulk delete already covered every device row
                ' the reader had not yet returned.
                Exit While
            Else
                ' Both streams have a row. The five key columns of each side are concatenated
                ' through GsNos4/GsNos2/GsNos6 and compared as strings. That string order must
                ' agree with the Order by of both queries. Example with office keys (day 3, chit
                ' 1), (day 5, chit 2) and device keys (day 3, chit 1), (day 4, chit 7): pass 1
                ' matches 3/1 and updates it if needed. Pass 2 finds office 5/2 greater than
                ' device 4/7, deletes 4/7 and holds the office row. Pass 3 finds the device stream
                ' empty and inserts 5/2. Pass 4 finds both streams empty and stops.
                If GsNos4(iPcYear, 0) & GsNos2(iPcMon, 0) & GsNos2(iPcIO, 0) & GsNos2(iPcDay, 0) & GsNos6(iPcChtNo, 0) = GsNos4(iPdaYear, 0) & GsNos2(iPdaMon, 0) & GsNos2(iPdaIO, 0) & GsNos2(iPdaDay, 0) & GsNos6(iPdaChtNo, 0) Then
                    ' Only these fields decide whether an update runs. A difference only in
                    ' WrtDate or WrtTime leaves the device row unchanged.
                    If (sPcDate <> sPdaDate) Or (iPcGubun <> iPdaGubun) Or (iPcTax <> iPdaTax) Or (iPcCarBank <> iPdaCarBank) Or
                        (cPcPsnKey <> cPdaPsnKey) Or (cPcTrsKey <> cPdaTrsKey) Or (cPcBankKey <> cPdaBankKey) Or
                        (cPcHab <> cPdaHab) Or (cPcGum <> cPdaGum) Or (cPcBuga <> cPdaBuga) Or (cPcNtx <> cPdaNtx) Or (cPcZtax <> cPdaZtax) Or
                        (cPcDc <> cPdaDc) Or (cPcJikup <> cPdaJikup) Or (cPcMiji <> cPdaMiji) Or
                        (cPcBanpum <> cPdaBanpum) Or (cPcPason <> cPdaPason) Or (cPcIik <> cPdaIik) Or (cPcIrt1 <> cPdaIrt1) Or (cPcIrt2 <> cPdaIrt2) Or
                        (cPcChaek <> cPdaChaek) Or (cPcUnban <> cPdaUnban) Or (cPcSangha <> cPdaSangha) Or
                        (sPcBigo1 <> sPdaBigo1) Or (sPcBigo2 <> sPdaBigo2) Or
                        (lPcSss1 <> lPdaSss1) Or (lPcSss2 <> lPdaSss2) Or (lPcSss3 <> lPdaSss3) Or (lPcSss4 <> lPdaSss4) Or (lPcSss5 <> lPdaSss5) Or
                        (lPcSss6 <> lPdaSss6) Or (lPcSss7 <> lPdaSss7) Or (lPcSss8 <> lPdaSss8) Or (lPcSss9 <> lPdaSss9) Or (lPcSss10 <> lPdaSss10) Then
                        ' Both states remain 0, so the next pass advances both readers past this
                        ' matched pair.
                        GAdoCmd.CommandText = fsPcUpdate
                        lPcReadCnt = GAdoCmd.ExecuteNonQuery()
                    End If
                Else
                    ' The office key is greater, so the current device row sorts before every
                    ' remaining office row and cannot have a match. It is deleted.
                    If GsNos4(iPcYear, 0) & GsNos2(iPcMon, 0) & GsNos2(iPcIO, 0) & GsNos2(iPcDay, 0) & GsNos6(iPcChtNo, 0) > GsNos4(iPdaYear, 0) & GsNos2(iPdaMon, 0) & GsNos2(iPdaIO, 0) & GsNos2(iPdaDay, 0) & GsNos6(iPdaChtNo, 0) Then
                        GAdoCmd.CommandText = fsPcDelete
                        lPcReadCnt = GAdoCmd.ExecuteNonQuery()
                        ' Holding the office row lets it be compared with the next device row
                        ' instead of being skipped.
                        fiPcRead = 2
                    Else
                        ' The office key is smaller, so this office row is missing on the device.
                        ' It is inserted, and the device row is kept for the next comparison.
                        If GsNos4(iPcYear, 0) & GsNos2(iPcMon, 0) & GsNos2(iPcIO, 0) & GsNos2(iPcDay, 0) & GsNos6(iPcChtNo, 0) < GsNos4(iPdaYear, 0) & GsNos2(iPdaMon, 0) & GsNos2(iPdaIO, 0) & GsNos2(iPdaDay, 0) & GsNos6(iPdaChtNo, 0) Then
                            GAdoCmd.CommandText = fsPcInsert
                            lPcReadCnt = GAdoCmd.ExecuteNonQuery()
                            ' Holding the device row matters because it may still match a later
                            ' office row, which then runs through the equality branch.
                            fiPdaRead = 2
                        End If
                    End If
                End If
            End If
        End While

        Finally
            ' The office reader is closed before the device reader. Both are closed even if the
            ' loop ended through one of its Exit While statements.
            SRsPc.Close()
            SRsPda.Close()
        End Try

    End Sub
#End Region


End Class
