' Brings the device's PsnMast rows for one year and month into line with the PC database's rows.
' It reads both tables in the same key order and walks them side by side, inserting, updating or
' deleting device rows through GAdoCmd. The walk's position lives in the form fields fiPcRead and
' fiPdaRead, and each pass rebuilds the SQL statements into form string fields from the latest row
' of each side. A second routine steps month by month through an inclusive range, showing progress
' in two labels and calling gtRecvPtsListSub for each month.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Partial Public Class PdaRecvFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both readers are ordered by year, month, PmsPsnKey and day, and each pass compares the
    ''' current pair of rows. Equal keys rewrite the device row only if a column differs. A PC key
    ''' ahead of the device key deletes the device row, and a PC key behind it inserts the PC row.
    ''' Leftover PC rows are inserted and leftover device rows are deleted. Example: PC keys
    ''' (5,1),(7,1) against device keys (5,1),(6,1) give a compare on (5,1), a delete of (6,1), an
    ''' insert of (7,1), then the exit.
    ''' </summary>
    Private Sub gtRecvPsnMastSub(ByVal iYear As Integer, ByVal iMon As Integer)
        ' Each flag is 0 to read the next row, 1 once that reader is exhausted, and 2 to keep the
        ' current row for one more comparison. Both start at 0, so the first pass reads a row from
        ' each side.
        Me.fiPcRead = 0
        Me.fiPdaRead = 0
        Dim diPc As SqlClient.SqlDataReader
        Dim cPda As SqlServerCe.SqlCeDataReader
        Dim lRow As Long
        Dim ioPcPmsDay, ioPdaPmsDay As Integer
        Dim isPcPmsDate, isPdaPmsDate As String
        Dim icPcPmsYear, icPcPmsMon, icPdaPmsYear, icPdaPmsMon As Integer
        Dim dgPcPmsPsnKey, dgPcPmsMeip, dgPcPmsMiGum, dgPcPmsMiBuga, dgPcPmsMiNtx As Decimal
        Dim dgPcPmsMiZtax, dgPcPmsMiDc, dgPcPmsMiJikup, dgPcPmsMiMiji As Decimal
        Dim dgPcPmsMiBanpum, dgPcPmsMiPason, dgPcPmsMiIik, dgPcPmsMiChaek As Decimal
        Dim dgPcPmsMiAvIik, dgPcPmsMiUnban, dgPcPmsMiSangha, dgPcPmsMech As Decimal
        Dim dgPcPmsMcGum, dgPcPmsMcBuga, dgPcPmsMcNtx, dgPcPmsMcZtax As Decimal
        Dim dgPcPmsMcDc, dgPcPmsMcSugum, dgPcPmsMcMisu, dgPcPmsMcBanpum As Decimal
        Dim dgPcPmsMcPason, dgPcPmsMcIik, dgPcPmsMcChaek, dgPcPmsMcAvIik As Decimal
        Dim dgPcPmsMcUnban, dgPcPmsMcSangha As Decimal
        Dim icPdaPmsPsnKey, icPdaPmsMeip, icPdaPmsMiGum, icPdaPmsMiBuga, icPdaPmsMiNtx As Decimal
        Dim icPdaPmsMiZtax, icPdaPmsMiDc, icPdaPmsMiJikup, icPdaPmsMiMiji As Decimal
        Dim icPdaPmsMiBanpum, icPdaPmsMiPason, icPdaPmsMiIik, icPdaPmsMiChaek As Decimal
        Dim icPdaPmsMiAvIik, icPdaPmsMiUnban, icPdaPmsMiSangha, icPdaPmsMech As Decimal
        Dim icPdaPmsMcGum, icPdaPmsMcBuga, icPdaPmsMcNtx, icPdaPmsMcZtax As Decimal
        Dim icPdaPmsMcDc, icPdaPmsMcSugum, icPdaPmsMcMisu, icPdaPmsMcBanpum As Decimal
        Dim icPdaPmsMcPason, icPdaPmsMcIik, icPdaPmsMcChaek, icPdaPmsMcAvIik As Decimal
        Dim icPdaPmsMcUnban, icPdaPmsMcSangha As Decimal

        isPcPmsDate = ""
        isPdaPmsDate = ""

        'PC DB Read With SAdoCmd(sqlClient)
        SAdoCmd.CommandText = " Select  PmsYear, PmsMon, PmsPsnKey, PmsDay, PmsDate," & _
                              "          PmsMeip, PmsMiGum, PmsMiBuga, PmsMiNtx, PmsMiZtax," & _
                              "          PmsMiDc, PmsMiJikup, PmsMiMiji, PmsMiBanpum, PmsMiPason," & _
                              "          PmsMiIik, PmsMiChaek, PmsMiAvIik, PmsMiUnban, PmsMiSangha," & _
                              "          PmsMech, PmsMcGum, PmsMcBuga, PmsMcNtx, PmsMcZtax, PmsMcDc," & _
                              "          PmsMcSugum, PmsMcMisu, PmsMcBanpum, PmsMcPason, PmsMcIik," & _
                              "          PmsMcChaek, PmsMcAvIik, PmsMcUnban, PmsMcSangha " & _
                              " from    PsnMast" & IIf(Me.fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " & _
                              " Where   PmsYear=" & iYear & " " & _
                              "   And   PmsMon=" & iMon & " " & _
                              " Order by PmsYear, PmsMon, PmsPsnKey, PmsDay "

        ' When fiWelderixMultiTable is 1 the PC table name gets the GsYyMm suffix for this year
        ' and month, otherwise plain PsnMast is read. The ORDER BY must match the device query's,
        ' or the walk below would pair the wrong rows.
        diPc = SAdoCmd.ExecuteReader()


        'Pda DB Read With GAdoCom
        GAdoCmd.CommandText = " Select  PmsYear, PmsMon, PmsPsnKey, PmsDay, PmsDate," & _
                              "          PmsMeip, PmsMiGum, PmsMiBuga, PmsMiNtx, PmsMiZtax," & _
                              "          PmsMiDc, PmsMiJikup, PmsMiMiji, PmsMiBanpum, PmsMiPason," & _
                              "          PmsMiIik, PmsMiChaek, PmsMiAvIik, PmsMiUnban, PmsMiSangha," & _
                              "          PmsMech, PmsMcGum, PmsMcBuga, PmsMcNtx, PmsMcZtax, PmsMcDc," & _
                              "          PmsMcSugum, PmsMcMisu, PmsMcBanpum, PmsMcPason, PmsMcIik," & _
                              "          PmsMcChaek, PmsMcAvIik, PmsMcUnban, PmsMcSangha " & _
                              " from    PsnMast " & _
                              " Where   PmsYear=" & iYear & " " & _
                              "   And   PmsMon=" & iMon & " " & _
                              " Order by PmsYear, PmsMon, PmsPsnKey, PmsDay "

        ' The device side always reads the single PsnMast table with the same year, month and
        ' ordering, and GAdoCmd is then reused for every write below while this reader is open.
        cPda = GAdoCmd.ExecuteReader()

        Try
        ' Each pass refreshes each side's current row as its flag allows, rebuilds the statements,
        ' and then takes exactly one of the branches below.
        While True
            ' A held row (2) is not reread. The flag drops back to 0, so the same values take part
            ' in this pass's comparison and the following pass reads again. An exhausted side (1)
            ' skips the block, so its variables keep the last row read.
            If Me.fiPcRead = 0 Or Me.fiPcRead = 2 Then
                If Me.fiPcRead = 0 Then
                    'PC DB Read With SAdoCmd(sqlClient)
                    If diPc.Read Then
                        ' Key parts are converted to Int32 while the amount columns stay Decimal,
                        ' and all are taken by column name from the SqlClient reader.
                        icPcPmsYear = Convert.ToInt32(GcGetNullValueC(diPc, "PmsYear"))
                        icPcPmsMon = Convert.ToInt32(GcGetNullValueC(diPc, "PmsMon"))
                        dgPcPmsPsnKey = GcGetNullValueC(diPc, "PmsPsnKey")
                        ioPcPmsDay = Convert.ToInt32(GcGetNullValueC(diPc, "PmsDay"))
                        isPcPmsDate = GsGetNullStringC(diPc, "PmsDate")
                        dgPcPmsMeip = GcGetNullValueC(diPc, "PmsMeip")
                        dgPcPmsMiGum = GcGetNullValueC(diPc, "PmsMiGum")
                        dgPcPmsMiBuga = GcGetNullValueC(diPc, "PmsMiBuga")
                        dgPcPmsMiNtx = GcGetNullValueC(diPc, "PmsMiNtx")
                        dgPcPmsMiZtax = GcGetNullValueC(diPc, "PmsMiZtax")
                        dgPcPmsMiDc = GcGetNullValueC(diPc, "PmsMiDc")
                        dgPcPmsMiJikup = GcGetNullValueC(diPc, "PmsMiJikup")
                        dgPcPmsMiMiji = GcGetNullValueC(diPc, "PmsMiMiji")
                        dgPcPmsMiBanpum = GcGetNullValueC(diPc, "PmsMiBanpum")
                        dgPcPmsMiPason = GcGetNullValueC(diPc, "PmsMiPason")
                        dgPcPmsMiIik = GcGetNullValueC(diPc, "PmsMiIik")
                        dgPcPmsMiChaek = GcGetNullValueC(diPc, "PmsMiChaek")
                        dgPcPmsMiAvIik = GcGetNullValueC(diPc, "PmsMiAvIik")
                        dgPcPmsMiUnban = GcGetNullValueC(diPc, "PmsMiUnban")
                        dgPcPmsMiSangha = GcGetNullValueC(diPc, "PmsMiSangha")
                        dgPcPmsMech = GcGetNullValueC(diPc, "PmsMech")
                        dgPcPmsMcGum = GcGetNullValueC(diPc, "PmsMcGum")
                        dgPcPmsMcBuga = GcGetNullValueC(diPc, "PmsMcBuga")
                        dgPcPmsMcNtx = GcGetNullValueC(diPc, "PmsMcNtx")
                        dgPcPmsMcZtax = GcGetNullValueC(diPc, "PmsMcZtax")
                        dgPcPmsMcDc = GcGetNullValueC(diPc, "PmsMcDc")
                        dgPcPmsMcSugum = GcGetNullValueC(diPc, "PmsMcSugum")
                        dgPcPmsMcMisu = GcGetNullValueC(diPc, "PmsMcMisu")
                        dgPcPmsMcBanpum = GcGetNullValueC(diPc, "PmsMcBanpum")
                        dgPcPmsMcPason = GcGetNullValueC(diPc, "PmsMcPason")
                        dgPcPmsMcIik = GcGetNullValueC(diPc, "PmsMcIik")
                        dgPcPmsMcChaek = GcGetNullValueC(diPc, "PmsMcChaek")
                        dgPcPmsMcAvIik = GcGetNullValueC(diPc, "PmsMcAvIik")
                        dgPcPmsMcUnban = GcGetNullValueC(diPc, "PmsMcUnban")
                        dgPcPmsMcSangha = GcGetNullValueC(diPc, "PmsMcSangha")
                    Else
                        ' Only states 0 and 2 enter this block, so once Read returns False the
                        ' flag stays 1 for the rest of the walk.
                        Me.fiPcRead = 1
                    End If
                Else
                    Me.fiPcRead = 0
                End If
            End If

            If Me.fiPdaRead = 0 Or Me.fiPdaRead = 2 Then
                If Me.fiPdaRead = 0 Then
                    'Pda DB Read With GAdoCom
                    If cPda.Read Then
                        icPdaPmsYear = Convert.ToInt32(GcGetNullValue(cPda, "PmsYear"))
                        icPdaPmsMon = Convert.ToInt32(GcGetNullValue(cPda, "PmsMon"))
                        icPdaPmsPsnKey = GcGetNullValue(cPda, "PmsPsnKey")
                        ioPdaPmsDay = Convert.ToInt32(GcGetNullValue(cPda, "PmsDay"))
                        isPdaPmsDate = GsGetNullString(cPda, "PmsDate")
                        icPdaPmsMeip = GcGetNullValue(cPda, "PmsMeip")
                        icPdaPmsMiGum = GcGetNullValue(cPda, "PmsMiGum")
                        icPdaPmsMiBuga = GcGetNullValue(cPda, "PmsMiBuga")
                        icPdaPmsMiNtx = GcGetNullValue(cPda, "PmsMiNtx")
                        icPdaPmsMiZtax = GcGetNullValue(cPda, "PmsMiZtax")
                        icPdaPmsMiDc = GcGetNullValue(cPda, "PmsMiDc")
                        icPdaPmsMiJikup = GcGetNullValue(cPda, "PmsMiJikup")
                        icPdaPmsMiMiji = GcGetNullValue(cPda, "PmsMiMiji")
                        icPdaPmsMiBanpum = GcGetNullValue(cPda, "PmsMiBanpum")
                        icPdaPmsMiPason = GcGetNullValue(cPda, "PmsMiPason")
                        icPdaPmsMiIik = GcGetNullValue(cPda, "PmsMiIik")
                        icPdaPmsMiChaek = GcGetNullValue(cPda, "PmsMiChaek")
                        icPdaPmsMiAvIik = GcGetNullValue(cPda, "PmsMiAvIik")
                        icPdaPmsMiUnban = GcGetNullValue(cPda, "PmsMiUnban")
                        icPdaPmsMiSangha = GcGetNullValue(cPda, "PmsMiSangha")
                        icPdaPmsMech = GcGetNullValue(cPda, "PmsMech")
                        icPdaPmsMcGum = GcGetNullValue(cPda, "PmsMcGum")
                        icPdaPmsMcBuga = GcGetNullValue(cPda, "PmsMcBuga")
                        icPdaPmsMcNtx = GcGetNullValue(cPda, "PmsMcNtx")
                        icPdaPmsMcZtax = GcGetNullValue(cPda, "PmsMcZtax")
                        icPdaPmsMcDc = GcGetNullValue(cPda, "PmsMcDc")
                        icPdaPmsMcSugum = GcGetNullValue(cPda, "PmsMcSugum")
                        icPdaPmsMcMisu = GcGetNullValue(cPda, "PmsMcMisu")
                        icPdaPmsMcBanpum = GcGetNullValue(cPda, "PmsMcBanpum")
                        icPdaPmsMcPason = GcGetNullValue(cPda, "PmsMcPason")
                        icPdaPmsMcIik = GcGetNullValue(cPda, "PmsMcIik")
                        icPdaPmsMcChaek = GcGetNullValue(cPda, "PmsMcChaek")
                        icPdaPmsMcAvIik = GcGetNullValue(cPda, "PmsMcAvIik")
                        icPdaPmsMcUnban = GcGetNullValue(cPda, "PmsMcUnban")
                        icPdaPmsMcSangha = GcGetNullValue(cPda, "PmsMcSangha")
                    Else
                        ' As on the PC side, the device flag becomes 1 here and is never reset
                        ' afterwards.
                        Me.fiPdaRead = 1
                    End If
                Else
                    Me.fiPdaRead = 0
                End If
            End If

            ' This exit is reached when both sides run out, which covers both being empty, a final
            ' matching pair, or the PC rows outlasting the device rows. Any 2 has already been
            ' turned into 0 above, so the tests below see only 0 and 1.
            If Me.fiPcRead = 1 And Me.fiPdaRead = 1 Then
                Exit While
            End If

            ' All four statements are rebuilt every pass, though at most one runs. The insert and
            ' update carry the PC row's values, while the update and both deletes locate device
            ' rows by the device row's key. Values are concatenated into the text, with only the
            ' date string getting its quotes doubled.
            Me.fsPcInsert = " Insert  into PsnMast " & _
                            "         (           PmsYear, PmsMon, PmsPsnKey, PmsDay, PmsDate," & _
                            "           PmsMeip, PmsMiGum, PmsMiBuga, PmsMiNtx, PmsMiZtax," & _
                            "           PmsMiDc, PmsMiJikup, PmsMiMiji, PmsMiBanpum, PmsMiPason," & _
                            "           PmsMiIik, PmsMiChaek, PmsMiAvIik, PmsMiUnban, PmsMiSangha," & _
                            "           PmsMech, PmsMcGum, PmsMcBuga, PmsMcNtx, PmsMcZtax, PmsMcDc," & _
                            "           PmsMcSugum, PmsMcMisu, PmsMcBanpum, PmsMcPason, PmsMcIik," & _
                            "           PmsMcChaek, PmsMcAvIik, PmsMcUnban, PmsMcSangha" & _
                            "          ) " & _
                            " Values  (" & _
                            "           " & icPcPmsYear & ", " & icPcPmsMon & ", " & dgPcPmsPsnKey & ", " & ioPcPmsDay & ", '" & Replace(isPcPmsDate, "'", "''") & "'," & _
                            "           " & dgPcPmsMeip & ", " & dgPcPmsMiGum & ", " & dgPcPmsMiBuga & ", " & dgPcPmsMiNtx & ", " & dgPcPmsMiZtax & "," & _
                            "           " & dgPcPmsMiDc & ", " & dgPcPmsMiJikup & ", " & dgPcPmsMiMiji & ", " & dgPcPmsMiBanpum & ", " & dgPcPmsMiPason & "," & _
                            "           " & dgPcPmsMiIik & ", " & dgPcPmsMiChaek & ", " & dgPcPmsMiAvIik & ", " & dgPcPmsMiUnban & ", " & dgPcPmsMiSangha & "," & _
                            "           " & dgPcPmsMech & ", " & dgPcPmsMcGum & ", " & dgPcPmsMcBuga & ", " & dgPcPmsMcNtx & ", " & dgPcPmsMcZtax & ", " & dgPcPmsMcDc & "," & _
                            "           " & dgPcPmsMcSugum & ", " & dgPcPmsMcMisu & ", " & dgPcPmsMcBanpum & ", " & dgPcPmsMcPason & ", " & dgPcPmsMcIik & "," & _
                            "           " & dgPcPmsMcChaek & ", " & dgPcPmsMcAvIik & ", " & dgPcPmsMcUnban & ", " & dgPcPmsMcSangha & _
                            "          ) "

            ' The update also writes the four key columns from the PC row. It runs only when both
            ' keys compare equal, so those columns keep the same values.
            Me.fsPcUpdate = " Update  PsnMast " & _
                            " Set     PmsYear=" & icPcPmsYear & ", PmsMon=" & icPcPmsMon & ", PmsPsnKey=" & dgPcPmsPsnKey & ", PmsDay=" & ioPcPmsDay & ", PmsDate='" & Replace(isPcPmsDate, "'", "''") & "', " & _
                            "         PmsMeip=" & dgPcPmsMeip & ", PmsMiGum=" & dgPcPmsMiGum & ", PmsMiBuga=" & dgPcPmsMiBuga & ", PmsMiNtx=" & dgPcPmsMiNtx & ", PmsMiZtax=" & dgPcPmsMiZtax & ", " & _
                            "         PmsMiDc=" & dgPcPmsMiDc & ", PmsMiJikup=" & dgPcPmsMiJikup & ", PmsMiMiji=" & dgPcPmsMiMiji & ", PmsMiBanpum=" & dgPcPmsMiBanpum & ", PmsMiPason=" & dgPcPmsMiPason & ", " & _
                            "         PmsMiIik=" & dgPcPmsMiIik & ", PmsMiChaek=" & dgPcPmsMiChaek & ", PmsMiAvIik=" & dgPcPmsMiAvIik & ", PmsMiUnban=" & dgPcPmsMiUnban & ", PmsMiSangha=" & dgPcPmsMiSangha & ", " & _
                            "         PmsMech=" & dgPcPmsMech & ", PmsMcGum=" & dgPcPmsMcGum & ", PmsMcBuga=" & dgPcPmsMcBuga & ", PmsMcNtx=" & dgPcPmsMcNtx & ", PmsMcZtax=" & dgPcPmsMcZtax & ", PmsMcDc=" & dgPcPmsMcDc & ", " & _
                            "         PmsMcSugum=" & dgPcPmsMcSugum & ", PmsMcMisu=" & dgPcPmsMcMisu & ", PmsMcBanpum=" & dgPcPmsMcBanpum & ", PmsMcPason=" & dgPcPmsMcPason & ", PmsMcIik=" & dgPcPmsMcIik & ", " & _
                            "         PmsMcChaek=" & dgPcPmsMcChaek & ", PmsMcAvIik=" & dgPcPmsMcAvIik & ", PmsMcUnban=" & dgPcPmsMcUnban & ", PmsMcSangha=" & dgPcPmsMcSangha & _
                            "  Where   PmsYear=" & icPdaPmsYear & " And PmsMon=" & icPdaPmsMon & " And PmsPsnKey=" & icPdaPmsPsnKey & " And PmsDay=" & ioPdaPmsDay & " "

            ' This removes just the current device row, for the case where that row has no PC
            ' counterpart.
            Me.fsPcDelete = " Delete  from    PsnMast " & _
                            " Where   PmsYear=" & icPdaPmsYear & " And PmsMon=" & icPdaPmsMon & " And PmsPsnKey=" & icPdaPmsPsnKey & " And PmsDay=" & ioPdaPmsDay & " "

            'delete될것 앞에 next가 insert일 것이고 insert될것 앞에 next가 delete일 것이므로 같은 방법으로 delt 처리
            Me.fsPcNextDelt = " Delete  from    PsnMast " & _
                              " Where   PmsYear=" & icPdaPmsYear & " And PmsMon=" & icPdaPmsMon & " And (" & _
                              "          (PmsYear>" & icPdaPmsYear & ") Or " & _
                              "          (PmsYear=" & icPdaPmsYear & " And PmsMon>" & icPdaPmsMon & ") Or " & _
                              "          (PmsYear=" & icPdaPmsYear & " And PmsMon=" & icPdaPmsMon & " And PmsPsnKey>" & icPdaPmsPsnKey & ") Or " & _
                              "          (PmsYear=" & icPdaPmsYear & " And PmsMon=" & icPdaPmsMon & " And PmsPsnKey=" & icPdaPmsPsnKey & " And PmsDay>=" & ioPdaPmsDay & ")" & _
                              "          ) "

            ' The PC side still has a row but the device side is exhausted, so the PC row is
            ' missing on the device and is inserted. The next pass reads the next PC row, and this
            ' repeats until the PC side also runs out.
            If Me.fiPcRead = 0 And Me.fiPdaRead = 1 Then
                'insert with GAdoCmd
                GAdoCmd.CommandText = Me.fsPcInsert
                lRow = GAdoCmd.ExecuteNonQuery()
            ElseIf Me.fiPcRead = 1 And Me.fiPdaRead = 0 Then
                'delete with GAdoCmd
                GAdoCmd.CommandText = Me.fsPcNextDelt
                ' The server side is exhausted, so the current device row and every device row
                ' after it in key order have no match, and one delete removes them all. Its
                ' condition is limited to the synced month, so device rows of other months and
                ' years are kept. The walk then ends.
                lRow = GAdoCmd.ExecuteNonQuery()
                Exit While
            Else
                ' Both sides have a current row here. Each key is formatted with GsNos4, GsNos2
                ' and GsNos10 and joined into one string, and the strings are compared. The walk
                ' stays aligned only while this string order agrees with the queries' ORDER BY.
                If GsNos4(icPcPmsYear, 0) & GsNos2(icPcPmsMon, 0) & GsNos10(dgPcPmsPsnKey, 0) & GsNos2(ioPcPmsDay, 0) = GsNos4(icPdaPmsYear, 0) & GsNos2(icPdaPmsMon, 0) & GsNos10(icPdaPmsPsnKey, 0) & GsNos2(ioPdaPmsDay, 0) Then 'Pc=Pda
                    ' The keys are equal. The device row is rewritten only when the date or at
                    ' least one amount column differs, and an identical row causes no write.
                    If isPcPmsDate <> isPdaPmsDate Or dgPcPmsMeip <> icPdaPmsMeip Or dgPcPmsMiGum <> icPdaPmsMiGum Or _
                       dgPcPmsMiBuga <> icPdaPmsMiBuga Or dgPcPmsMiNtx <> icPdaPmsMiNtx Or dgPcPmsMiZtax <> icPdaPmsMiZtax Or _
                       dgPcPmsMiDc <> icPdaPmsMiDc Or dgPcPmsMiJikup <> icPdaPmsMiJikup Or dgPcPmsMiMiji <> icPdaPmsMiMiji Or _
                       dgPcPmsMiBanpum <> icPdaPmsMiBanpum Or dgPcPmsMiPason <> icPdaPmsMiPason Or dgPcPmsMiIik <> icPdaPmsMiIik Or _
                       dgPcPmsMiChaek <> icPdaPmsMiChaek Or dgPcPmsMiAvIik <> icPdaPmsMiAvIik Or dgPcPmsMiUnban <> icPdaPmsMiUnban Or _
                       dgPcPmsMiSangha <> icPdaPmsMiSangha Or dgPcPmsMech <> icPdaPmsMech Or dgPcPmsMcGum <> icPdaPmsMcGum Or _
                       dgPcPmsMcBuga <> icPdaPmsMcBuga Or dgPcPmsMcNtx <> icPdaPmsMcNtx Or dgPcPmsMcZtax <> icPdaPmsMcZtax Or _
                       dgPcPmsMcDc <> icPdaPmsMcDc Or dgPcPmsMcSugum <> icPdaPmsMcSugum Or dgPcPmsMcMisu <> icPdaPmsMcMisu Or _
                       dgPcPmsMcBanpum <> icPdaPmsMcBanpum Or dgPcPmsMcPason <> icPdaPmsMcPason Or dgPcPmsMcIik <> icPdaPmsMcIik Or _
                       dgPcPmsMcChaek <> icPdaPmsMcChaek Or dgPcPmsMcAvIik <> icPdaPmsMcAvIik Or dgPcPmsMcUnban <> icPdaPmsMcUnban Or _
                       dgPcPmsMcSangha <> icPdaPmsMcSangha Then
                        'update with GAdoCmd
                        GAdoCmd.CommandText = Me.fsPcUpdate
                        ' Both flags are still 0 after this branch, so the next pass advances both
                        ' readers whether or not an update ran.
                        lRow = GAdoCmd.ExecuteNonQuery()
                    End If
                ElseIf GsNos4(icPcPmsYear, 0) & GsNos2(icPcPmsMon, 0) & GsNos10(dgPcPmsPsnKey, 0) & GsNos2(ioPcPmsDay, 0) > GsNos4(icPdaPmsYear, 0) & GsNos2(icPdaPmsMon, 0) & GsNos10(icPdaPmsPsnKey, 0) & GsNos2(ioPdaPmsDay, 0) Then 'Pc>Pda
                    'delete with GAdoCmd
                    GAdoCmd.CommandText = Me.fsPcDelete
                    ' The PC key is ahead, so the device holds a row the PC lacks, and that row is
                    ' deleted. The PC row is held (2) so it is compared with the next device row
                    ' instead of being skipped.
                    lRow = GAdoCmd.ExecuteNonQuery()
                    Me.fiPcRead = 2
                Else 'Pc<Pda
                    'insert with GAdoCmd
                    GAdoCmd.CommandText = Me.fsPcInsert
                    ' The PC key is behind, so the PC row is missing on the device and is
                    ' inserted. The device row is held so the next PC row meets it. Example: PC
                    ' keys (5,1),(6,1) against device key (6,1) insert (5,1), and the next pass
                    ' finds (6,1) equal on both sides.
                    lRow = GAdoCmd.ExecuteNonQuery()
                    Me.fiPdaRead = 2
                End If
            End If
        End While

        Finally
        ' Both readers are closed here, after the walk has ended by one of its two exits or by an
        ' error.
        diPc.Close()
        cPda.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Calls gtRecvPtsListSub once for each month from the start month to the end month, both
    ''' included. Example: start month 11 with end month 2 of the next year gives calls for months
    ''' 11, 12, 1 and 2, four in all. The loop stops only on an exact match with the end year and
    ''' month, so the end must be the start month or a later one.
    ''' </summary>
    Private Sub GtRecvPtsListSel(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)

        While True
            'screen message
            Me.ChtMsg2Lbl.Text = "사원미수"
            ' The second label shows the month in progress. The year and month are each prefixed
            ' with zeros and passed through GsRight with widths 4 and 2, and GtDoEvents runs
            ' before the month's work begins.
            Me.ChtMsg3Lbl.Text = "PtsList[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"
            GtDoEvents()

            Call gtRecvPtsListSub(iStYear, iStMon)
            ' The end test comes after the call, so the end month itself is processed, and a start
            ' equal to the end gives exactly one call.
            If iStYear = iEdYear And iStMon = iEdMon Then
                Exit While
            End If

            ' Month 12 rolls over to month 1 of the following year. iStYear and iStMon are ByVal,
            ' so this stepping leaves the caller's variables unchanged.
            iStMon = iStMon + 1 : If iStMon = 13 Then : iStYear = iStYear + 1 : iStMon = 1 : End If
        End While

    End Sub

End Class
