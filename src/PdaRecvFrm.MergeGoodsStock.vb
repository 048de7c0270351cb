' Brings the handheld's GdsMast rows for one month into line with the office database, and steps a
' month range through gtRecvPsnMastSub while showing progress. gtRecvGdsMastSub opens an ordered
' reader on each side and walks them together, using the flags fiPcRead and fiPdaRead to decide
' which side advances on each pass. The office side is read through basCommon.SAdoCmd with
' SqlClient, and the handheld side is read and written through basCommon.GAdoCmd with SqlServerCe.
' Each pass builds insert, update and delete statements from the two current rows and runs at most
' one of them. GtRecvPsnMastSel handles a month range: it updates two labels, then calls
' gtRecvPsnMastSub once per month until it reaches the end month.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Partial Public Class PdaRecvFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Merges one month of office rows into the handheld copy. Both readers are walked in key order
    ''' (year, month, goods key, day), like a sorted merge. If the office month is empty, every
    ''' handheld row of that month is deleted. If the handheld month is empty, every office
    ''' row is inserted. If both are empty, nothing is written.
    ''' </summary>
    Private Sub gtRecvGdsMastSub(ByVal iYear As Integer, ByVal iMon As Integer)
        ' rsPc reads the office rows and rsPda reads the handheld rows; both stay open for the
        ' whole merge and are closed in the Finally block.
        Dim rsPc As SqlDataReader
        Dim rsPda As SqlCeDataReader
        Dim lnRecCnt As Long

        ' These hold the key and date of the current handheld row; unlike the quantity fields
        ' below, they carry no Pda prefix, and every statement's Where clause uses them.
        Dim lcGdsKey As Decimal
        Dim lsDate As String
        Dim liDay As Integer

        ' These hold the current office row and keep their values between passes, so an office row
        ' held with flag 2 is compared again without being re-read.
        Dim liPcYear As Integer
        Dim liPcMon As Integer
        Dim lcPcGdsKey As Decimal
        Dim liPcDay As Integer
        Dim lsPcDate As String
        Dim lcPcMiSu As Decimal
        Dim lcPcMiSuBapu As Decimal
        Dim lcPcMiSuPaso As Decimal
        Dim lcPcMiDanga As Decimal
        Dim lcPcMiGdanga As Decimal
        Dim lcPcMiHab As Decimal
        Dim lcPcMiGum As Decimal
        Dim lcPcMiBuga As Decimal
        Dim lcPcMiNtx As Decimal
        Dim lcPcMiZtax As Decimal
        Dim lcPcMiBanpum As Decimal
        Dim lcPcMiPason As Decimal
        Dim lcPcMiIik As Decimal
        Dim lcPcMiChaek As Decimal
        Dim lcPcMiAvIik As Decimal

        Dim lcPcMcSu As Decimal
        Dim lcPcMcSuBapu As Decimal
        Dim lcPcMcSuPaso As Decimal
        Dim lcPcMcDanga As Decimal
        Dim lcPcMcGdanga As Decimal
        Dim lcPcMcHab As Decimal
        Dim lcPcMcGum As Decimal
        Dim lcPcMcBuga As Decimal
        Dim lcPcMcNtx As Decimal
        Dim lcPcMcZtax As Decimal
        Dim lcPcMcBanpum As Decimal
        Dim lcPcMcPason As Decimal
        Dim lcPcMcIik As Decimal
        Dim lcPcMcChaek As Decimal
        Dim lcPcMcAvIik As Decimal

        Dim liPdaYear As Integer
        Dim liPdaMon As Integer

        ' The handheld quantity and amount fields are used only for the change test that decides
        ' whether a matching row gets rewritten.
        Dim lcPdaMiSu As Decimal
        Dim lcPdaMiSuBapu As Decimal
        Dim lcPdaMiSuPaso As Decimal
        Dim lcPdaMiDanga As Decimal
        Dim lcPdaMiGdanga As Decimal
        Dim lcPdaMiHab As Decimal
        Dim lcPdaMiGum As Decimal
        Dim lcPdaMiBuga As Decimal
        Dim lcPdaMiNtx As Decimal
        Dim lcPdaMiZtax As Decimal
        Dim lcPdaMiBanpum As Decimal
        Dim lcPdaMiPason As Decimal
        Dim lcPdaMiIik As Decimal
        Dim lcPdaMiChaek As Decimal
        Dim lcPdaMiAvIik As Decimal

        Dim lcPdaMcSu As Decimal
        Dim lcPdaMcSuBapu As Decimal
        Dim lcPdaMcSuPaso As Decimal
        Dim lcPdaMcDanga As Decimal
        Dim lcPdaMcGdanga As Decimal
        Dim lcPdaMcHab As Decimal
        Dim lcPdaMcGum As Decimal
        Dim lcPdaMcBuga As Decimal
        Dim lcPdaMcNtx As Decimal
        Dim lcPdaMcZtax As Decimal
        Dim lcPdaMcBanpum As Decimal
        Dim lcPdaMcPason As Decimal
        Dim lcPdaMcIik As Decimal
        Dim lcPdaMcChaek As Decimal
        Dim lcPdaMcAvIik As Decimal

        ' Flag values are 0 (read the next row on this pass), 1 (reader exhausted) and 2 (keep the
        ' current row for one more comparison). Both flags are reset here, so nothing carries over
        ' from an earlier call.
        fiPcRead = 0
        fiPdaRead = 0

        ' The dates start empty so that statements built on a pass where one side has no row yet
        ' still concatenate a defined string.
        lsPcDate = ""
        lsDate = ""

        ' When fiWelderixMultiTable is 1, the office table name gets a suffix from
        ' basDateTime.GsYyMm(iYear, iMon); otherwise it is plain GdsMast. The sort order must
        ' match the handheld query so that the two readers can be merged.
        basCommon.SAdoCmd.CommandText = " Select  GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsDate, " &
                         "         GmsMiSu, GmsMiSuBapu, GmsMiSuPaso, GmsMiDanga, GmsMiGdanga, " &
                         "         GmsMiHab, GmsMiGum, GmsMiBuga, GmsMiNtx, GmsMiZtax, " &
                         "         GmsMiBanpum, GmsMiPason, GmsMiIik, GmsMiChaek, GmsMiAvIik, " &
                         "         GmsMcSu, GmsMcSuBapu, GmsMcSuPaso, GmsMcDanga, GmsMcGdanga, " &
                         "         GmsMcHab, GmsMcGum, GmsMcBuga, GmsMcNtx, GmsMcZtax, " &
                         "         GmsMcBanpum, GmsMcPason, GmsMcIik, GmsMcChaek, GmsMcAvIik " &
                         " from    GdsMast" & IIf(fiWelderixMultiTable = 1, basDateTime.GsYyMm(iYear, iMon), "") & " " &
                         " Where   GmsYear=" & iYear & " " &
                         "   And   GmsMon=" & iMon & " " &
                         " Order by GmsYear, GmsMon, GmsGdsKey, GmsDay "
        rsPc = basCommon.SAdoCmd.ExecuteReader
        ' The handheld side always reads plain GdsMast. Later inserts, updates and deletes also
        ' run through this same GAdoCmd while rsPda is still open.
        basCommon.GAdoCmd.CommandText = " Select  GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsDate, " &
                         "         GmsMiSu, GmsMiSuBapu, GmsMiSuPaso, GmsMiDanga, GmsMiGdanga, " &
                         "         GmsMiHab, GmsMiGum, GmsMiBuga, GmsMiNtx, GmsMiZtax, " &
                         "         GmsMiBanpum, GmsMiPason, GmsMiIik, GmsMiChaek, GmsMiAvIik, " &
                         "         GmsMcSu, GmsMcSuBapu, GmsMcSuPaso, GmsMcDanga, GmsMcGdanga, " &
                         "         GmsMcHab, GmsMcGum, GmsMcBuga, GmsMcNtx, GmsMcZtax, " &
                         "         GmsMcBanpum, GmsMcPason, GmsMcIik, GmsMcChaek, GmsMcAvIik " &
                         " from    GdsMast " &
                         " Where   GmsYear=" & iYear & " " &
                         "   And   GmsMon=" & iMon & " " &
                         " Order by GmsYear, GmsMon, GmsGdsKey, GmsDay "
        rsPda = basCommon.GAdoCmd.ExecuteReader

        ' Finally closes both readers whether the loop ends normally or a statement throws; the
        ' exception itself still reaches the caller.
        Try
        ' Example with office keys (goods 100 day 1, 100 day 2, 200 day 1) and handheld keys (100
        ' day 1, 150 day 1), where 100 sorts before 150. Pass 1: the keys match, so the row is
        ' updated if it differs. Pass 2: office 100/2 is below handheld 150/1, so 100/2 is
        ' inserted and 150/1 is held. Pass 3: office 200/1 is above 150/1, so 150/1 is deleted and
        ' 200/1 is held. Pass 4: the handheld reader is exhausted, so 200/1 is inserted. Pass 5:
        ' both readers are exhausted.
        Do
            ' With flag 0 the office reader advances. With flag 2 there is no read; the flag just
            ' drops back to 0, so the held office values are compared against the new handheld
            ' row.
            If fiPcRead = 0 Or fiPcRead = 2 Then
                If fiPcRead = 0 Then
                    If rsPc.Read() Then
                        liPcYear = CType(basCommon.GcGetNullValueC(rsPc, "GmsYear"), Integer)
                        liPcMon = CType(basCommon.GcGetNullValueC(rsPc, "GmsMon"), Integer)
                        lcPcGdsKey = basCommon.GcGetNullValueC(rsPc, "GmsGdsKey")
                        liPcDay = CType(basCommon.GcGetNullValueC(rsPc, "GmsDay"), Integer)
                        lsPcDate = basCommon.GsGetNullStringC(rsPc, "GmsDate")
                        lcPcMiSu = basCommon.GcGetNullValueC(rsPc, "GmsMiSu")
                        lcPcMiSuBapu = basCommon.GcGetNullValueC(rsPc, "GmsMiSuBapu")
                        lcPcMiSuPaso = basCommon.GcGetNullValueC(rsPc, "GmsMiSuPaso")
                        lcPcMiDanga = basCommon.GcGetNullValueC(rsPc, "GmsMiDanga")
                        lcPcMiGdanga = basCommon.GcGetNullValueC(rsPc, "GmsMiGdanga")
                        lcPcMiHab = basCommon.GcGetNullValueC(rsPc, "GmsMiHab")
                        lcPcMiGum = basCommon.GcGetNullValueC(rsPc, "GmsMiGum")
                        lcPcMiBuga = basCommon.GcGetNullValueC(rsPc, "GmsMiBuga")
                        lcPcMiNtx = basCommon.GcGetNullValueC(rsPc, "GmsMiNtx")
                        lcPcMiZtax = basCommon.GcGetNullValueC(rsPc, "GmsMiZtax")
                        lcPcMiBanpum = basCommon.GcGetNullValueC(rsPc, "GmsMiBanpum")
                        lcPcMiPason = basCommon.GcGetNullValueC(rsPc, "GmsMiPason")
                        lcPcMiIik = basCommon.GcGetNullValueC(rsPc, "GmsMiIik")
                        lcPcMiChaek = basCommon.GcGetNullValueC(rsPc, "GmsMiChaek")
                        lcPcMiAvIik = basCommon.GcGetNullValueC(rsPc, "GmsMiAvIik")

                        lcPcMcSu = basCommon.GcGetNullValueC(rsPc, "GmsMcSu")
                        lcPcMcSuBapu = basCommon.GcGetNullValueC(rsPc, "GmsMcSuBapu")
                        lcPcMcSuPaso = basCommon.GcGetNullValueC(rsPc, "GmsMcSuPaso")
                        lcPcMcDanga = basCommon.GcGetNullValueC(rsPc, "GmsMcDanga")
                        lcPcMcGdanga = basCommon.GcGetNullValueC(rsPc, "GmsMcGdanga")
                        lcPcMcHab = basCommon.GcGetNullValueC(rsPc, "GmsMcHab")
                        lcPcMcGum = basCommon.GcGetNullValueC(rsPc, "GmsMcGum")
                        lcPcMcBuga = basCommon.GcGetNullValueC(rsPc, "GmsMcBuga")
                        lcPcMcNtx = basCommon.GcGetNullValueC(rsPc, "GmsMcNtx")
                        lcPcMcZtax = basCommon.GcGetNullValueC(rsPc, "GmsMcZtax")
                        lcPcMcBanpum = basCommon.GcGetNullValueC(rsPc, "GmsMcBanpum")
                        lcPcMcPason = basCommon.GcGetNullValueC(rsPc, "GmsMcPason")
                        lcPcMcIik = basCommon.GcGetNullValueC(rsPc, "GmsMcIik")
                        lcPcMcChaek = basCommon.GcGetNullValueC(rsPc, "GmsMcChaek")
                        lcPcMcAvIik = basCommon.GcGetNullValueC(rsPc, "GmsMcAvIik")
                    Else
                        ' Once the office reader is exhausted the flag stays 1, and this side is
                        ' never read again during this call.
                        fiPcRead = 1
                    End If
                Else
                    ' Clearing the hold here means the office side advances again on the next pass
                    ' unless a branch below sets 2 again.
                    fiPcRead = 0
                End If
            End If

            ' Same read-or-hold logic as the office side. Flag 2 is set here only after an office
            ' row was inserted ahead of this handheld row.
            If fiPdaRead = 0 Or fiPdaRead = 2 Then
                If fiPdaRead = 0 Then
                    If rsPda.Read() Then
                        liPdaYear = CType(basCommon.GcGetNullValue(rsPda, "GmsYear"), Integer)
                        liPdaMon = CType(basCommon.GcGetNullValue(rsPda, "GmsMon"), Integer)
                        lcGdsKey = basCommon.GcGetNullValue(rsPda, "GmsGdsKey")
                        liDay = CType(basCommon.GcGetNullValue(rsPda, "GmsDay"), Integer)
                        lsDate = basCommon.GsGetNullString(rsPda, "GmsDate")
                        lcPdaMiSu = basCommon.GcGetNullValue(rsPda, "GmsMiSu")
                        lcPdaMiSuBapu = basCommon.GcGetNullValue(rsPda, "GmsMiSuBapu")
                        lcPdaMiSuPaso = basCommon.GcGetNullValue(rsPda, "GmsMiSuPaso")
                        lcPdaMiDanga = basCommon.GcGetNullValue(rsPda, "GmsMiDanga")
                        lcPdaMiGdanga = basCommon.GcGetNullValue(rsPda, "GmsMiGdanga")
                        lcPdaMiHab = basCommon.GcGetNullValue(rsPda, "GmsMiHab")
                        lcPdaMiGum = basCommon.GcGetNullValue(rsPda, "GmsMiGum")
                        lcPdaMiBuga = basCommon.GcGetNullValue(rsPda, "GmsMiBuga")
                        lcPdaMiNtx = basCommon.GcGetNullValue(rsPda, "GmsMiNtx")
                        lcPdaMiZtax = basCommon.GcGetNullValue(rsPda, "GmsMiZtax")
                        lcPdaMiBanpum = basCommon.GcGetNullValue(rsPda, "GmsMiBanpum")
                        lcPdaMiPason = basCommon.GcGetNullValue(rsPda, "GmsMiPason")
                        lcPdaMiIik = basCommon.GcGetNullValue(rsPda, "GmsMiIik")
                        lcPdaMiChaek = basCommon.GcGetNullValue(rsPda, "GmsMiChaek")
                        lcPdaMiAvIik = basCommon.GcGetNullValue(rsPda, "GmsMiAvIik")

                        lcPdaMcSu = basCommon.GcGetNullValue(rsPda, "GmsMcSu")
                        lcPdaMcSuBapu = basCommon.GcGetNullValue(rsPda, "GmsMcSuBapu")
                        lcPdaMcSuPaso = basCommon.GcGetNullValue(rsPda, "GmsMcSuPaso")
                        lcPdaMcDanga = basCommon.GcGetNullValue(rsPda, "GmsMcDanga")
                        lcPdaMcGdanga = basCommon.GcGetNullValue(rsPda, "GmsMcGdanga")
                        lcPdaMcHab = basCommon.GcGetNullValue(rsPda, "GmsMcHab")
                        lcPdaMcGum = basCommon.GcGetNullValue(rsPda, "GmsMcGum")
                        lcPdaMcBuga = basCommon.GcGetNullValue(rsPda, "GmsMcBuga")
                        lcPdaMcNtx = basCommon.GcGetNullValue(rsPda, "GmsMcNtx")
                        lcPdaMcZtax = basCommon.GcGetNullValue(rsPda, "GmsMcZtax")
                        lcPdaMcBanpum = basCommon.GcGetNullValue(rsPda, "GmsMcBanpum")
                        lcPdaMcPason = basCommon.GcGetNullValue(rsPda, "GmsMcPason")
                        lcPdaMcIik = basCommon.GcGetNullValue(rsPda, "GmsMcIik")
                        lcPdaMcChaek = basCommon.GcGetNullValue(rsPda, "GmsMcChaek")
                        lcPdaMcAvIik = basCommon.GcGetNullValue(rsPda, "GmsMcAvIik")
                    Else
                        ' Once the handheld reader is exhausted, only office-only rows are left,
                        ' and the insert branch below handles them.
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If

            ' The loop ends here when neither side has a row left, before any statement text is
            ' built.
            If fiPcRead = 1 And fiPdaRead = 1 Then
                Exit Do
            End If

            ' All four statements are rebuilt from the current values on every pass, even though
            ' at most one runs. Values are concatenated as literals, and only GmsDate is quoted,
            ' with its single quotes doubled.
            fsPcInsert = " Insert  into GdsMast " &
                    "         (           GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsDate, " &
                    "          GmsMiSu, GmsMiSuBapu, GmsMiSuPaso, GmsMiDanga, GmsMiGdanga, " &
                    "          GmsMiHab, GmsMiGum, GmsMiBuga, GmsMiNtx, GmsMiZtax, " &
                    "          GmsMiBanpum, GmsMiPason, GmsMiIik, GmsMiChaek, GmsMiAvIik, " &
                    "          GmsMcSu, GmsMcSuBapu, GmsMcSuPaso, GmsMcDanga, GmsMcGdanga, " &
                    "          GmsMcHab, GmsMcGum, GmsMcBuga, GmsMcNtx, GmsMcZtax, " &
                    "          GmsMcBanpum, GmsMcPason, GmsMcIik, GmsMcChaek, GmsMcAvIik " &
                    "         )  Values  (" &
                    "           " & liPcYear & ", " & liPcMon & ", " & lcPcGdsKey & ", " & liPcDay & ", '" & Replace(lsPcDate, "'", "''") & "', " &
                    "          " & lcPcMiSu & ", " & lcPcMiSuBapu & ", " & lcPcMiSuPaso & ", " & lcPcMiDanga & ", " & lcPcMiGdanga & ", " &
                    "          " & lcPcMiHab & ", " & lcPcMiGum & ", " & lcPcMiBuga & ", " & lcPcMiNtx & ", " & lcPcMiZtax & ", " &
                    "          " & lcPcMiBanpum & ", " & lcPcMiPason & ", " & lcPcMiIik & ", " & lcPcMiChaek & ", " & lcPcMiAvIik & ", " &
                    "          " & lcPcMcSu & ", " & lcPcMcSuBapu & ", " & lcPcMcSuPaso & ", " & lcPcMcDanga & ", " & lcPcMcGdanga & ", " &
                    "          " & lcPcMcHab & ", " & lcPcMcGum & ", " & lcPcMcBuga & ", " & lcPcMcNtx & ", " & lcPcMcZtax & ", " &
                    "          " & lcPcMcBanpum & ", " & lcPcMcPason & ", " & lcPcMcIik & ", " & lcPcMcChaek & ", " & lcPcMcAvIik & " " &
                    "         ) "
            ' The Set list also rewrites the key columns from the office row. This statement runs
            ' only when both keys compare equal, and the Where clause finds the row by the
            ' handheld key.
            fsPcUpdate = " Update  GdsMast  Set     " &
                         "GmsYear=" & liPcYear & ", GmsMon=" & liPcMon & ", GmsGdsKey=" & lcPcGdsKey & ", GmsDay= " & liPcDay & ", GmsDate='" & Replace(lsPcDate, "'", "''") & "', " &
                         "         GmsMiSu=" & lcPcMiSu & ", GmsMiSuBapu=" & lcPcMiSuBapu & ", GmsMiSuPaso=" & lcPcMiSuPaso & ", GmsMiDanga=" & lcPcMiDanga & ", GmsMiGdanga=" & lcPcMiGdanga & ", " &
                         "         GmsMiHab=" & lcPcMiHab & ", GmsMiGum=" & lcPcMiGum & ", GmsMiBuga=" & lcPcMiBuga & ", GmsMiNtx=" & lcPcMiNtx & ", GmsMiZtax=" & lcPcMiZtax & ", " &
                         "         GmsMiBanpum=" & lcPcMiBanpum & ", GmsMiPason=" & lcPcMiPason & ", GmsMiIik=" & lcPcMiIik & ", GmsMiChaek=" & lcPcMiChaek & ", GmsMiAvIik=" & lcPcMiAvIik & ", " &
                         "         GmsMcSu=" & lcPcMcSu & ", GmsMcSuBapu=" & lcPcMcSuBapu & ", GmsMcSuPaso=" & lcPcMcSuPaso & ", GmsMcDanga=" & lcPcMcDanga & ", GmsMcGdanga=" & lcPcMcGdanga & ", " &
                         "         GmsMcHab=" & lcPcMcHab & ", GmsMcGum=" & lcPcMcGum & ", GmsMcBuga=" & lcPcMcBuga & ", GmsMcNtx=" & lcPcMcNtx & ", GmsMcZtax=" & lcPcMcZtax & ", " &
                         "         GmsMcBanpum=" & lcPcMcBanpum & ", GmsMcPason=" & lcPcMcPason & ", GmsMcIik=" & lcPcMcIik & ", GmsMcChaek=" & lcPcMcChaek & ", GmsMcAvIik=" & lcPcMcAvIik & "  " &
                         "Where   GmsYear=" & liPdaYear & " And GmsMon=" & liPdaMon & " And GmsGdsKey=" & lcGdsKey & " And GmsDay=" & liDay & " "
            ' Deletes only the one handheld row that matches the current handheld key.
            fsPcDelete = " Delete  from    GdsMast  Where   GmsYear=" & liPdaYear & " And GmsMon=" & liPdaMon & " And GmsGdsKey=" & lcGdsKey & " And GmsDay=" & liDay & " "
            ' Removes the current handheld row and everything after it in key order within this
            ' month. For a handheld key of year Y, month 5, goods 100, day 3, it deletes goods 100
            ' from day 3 on and goods above 100 in month 5; other months and years are kept.
            fsPcNextDelt = " Delete  from    GdsMast  Where   GmsYear=" & liPdaYear & " And GmsMon=" & liPdaMon & " And (" & _
                         "           (GmsYear>" & liPdaYear & ") Or  " & _
                         "         (GmsYear=" & liPdaYear & " And GmsMon>" & liPdaMon & ") Or  " & _
                         "         (GmsYear=" & liPdaYear & " And GmsMon=" & liPdaMon & " And GmsGdsKey>" & lcGdsKey & ") Or  " & _
                         "         (GmsYear=" & liPdaYear & " And GmsMon=" & liPdaMon & " And GmsGdsKey=" & lcGdsKey & " And GmsDay>=" & liDay & ") " & _
                         "         ) "

            ' The handheld reader is exhausted but the office still has rows, so each remaining
            ' office row is inserted. fiPcRead stays 0, so the next office row is read on the
            ' following pass.
            If fiPcRead = 0 And fiPdaRead = 1 Then      'PC 만 존재
                basCommon.GAdoCmd.CommandText = fsPcInsert
                lnRecCnt = basCommon.GAdoCmd.ExecuteNonQuery()
            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then      'PDA 만 존재
                ' The office reader is exhausted. This can also happen after a held handheld row
                ' was reset from 2 to 0, in which case the held row is the starting point. One
                ' range delete removes that row and all later handheld rows of the month.
                basCommon.GAdoCmd.CommandText = fsPcNextDelt
                lnRecCnt = basCommon.GAdoCmd.ExecuteNonQuery()
                ' Leaving the loop here is required: the range delete has already covered every
                ' handheld row still unread, so walking rsPda any further would match nothing.
                Exit Do
            ElseIf basString.GsNos4(liPcYear, 0) & basString.GsNos2(liPcMon, 0) & basString.GsNos10(lcPcGdsKey, 0) & basString.GsNos2(liPcDay, 0) =
                    basString.GsNos4(liPdaYear, 0) & basString.GsNos2(liPdaMon, 0) & basString.GsNos10(lcGdsKey, 0) & basString.GsNos2(liDay, 0) Then
                ' Keys match, so both sides advance next pass. The row is rewritten only when
                ' GmsDate or one of the 30 quantity and amount fields differs.
                If lsPcDate <> lsDate Or lcPcMiSu <> lcPdaMiSu Or lcPcMiSuBapu <> lcPdaMiSuBapu Or lcPcMiSuPaso <> lcPdaMiSuPaso Or lcPcMiDanga <> lcPdaMiDanga Or lcPcMiGdanga <> lcPdaMiGdanga Or
                        lcPcMiHab <> lcPdaMiHab Or lcPcMiGum <> lcPdaMiGum Or lcPcMiBuga <> lcPdaMiBuga Or lcPcMiNtx <> lcPdaMiNtx Or lcPcMiZtax <> lcPdaMiZtax Or
                        lcPcMiBanpum <> lcPdaMiBanpum Or lcPcMiPason <> lcPdaMiPason Or lcPcMiIik <> lcPdaMiIik Or lcPcMiChaek <> lcPdaMiChaek Or lcPcMiAvIik <> lcPdaMiAvIik Or
                        lcPcMcSu <> lcPdaMcSu Or lcPcMcSuBapu <> lcPdaMcSuBapu Or lcPcMcSuPaso <> lcPdaMcSuPaso Or lcPcMcDanga <> lcPdaMcDanga Or lcPcMcGdanga <> lcPdaMcGdanga Or
                        lcPcMcHab <> lcPdaMcHab Or lcPcMcGum <> lcPdaMcGum Or lcPcMcBuga <> lcPdaMcBuga Or lcPcMcNtx <> lcPdaMcNtx Or lcPcMcZtax <> lcPdaMcZtax Or
                        lcPcMcBanpum <> lcPdaMcBanpum Or lcPcMcPason <> lcPdaMcPason Or lcPcMcIik <> lcPdaMcIik Or lcPcMcChaek <> lcPdaMcChaek Or lcPcMcAvIik <> lcPdaMcAvIik Then
                    basCommon.GAdoCmd.CommandText = fsPcUpdate
                    lnRecCnt = basCommon.GAdoCmd.ExecuteNonQuery()
                End If
            ElseIf basString.GsNos4(liPcYear, 0) & basString.GsNos2(liPcMon, 0) & basString.GsNos10(lcPcGdsKey, 0) & basString.GsNos2(liPcDay, 0) >
                basString.GsNos4(liPdaYear, 0) & basString.GsNos2(liPdaMon, 0) & basString.GsNos10(lcGdsKey, 0) & basString.GsNos2(liDay, 0) Then      'PDA Key LESS THEN DeskTop KEY
                ' The handheld key sorts below the office key, so the office data has no such row
                ' and it is deleted. Setting fiPcRead to 2 keeps the office row for comparison
                ' with the next handheld row.
                basCommon.GAdoCmd.CommandText = fsPcDelete
                lnRecCnt = basCommon.GAdoCmd.ExecuteNonQuery()
                fiPcRead = 2
            ElseIf basString.GsNos4(liPcYear, 0) & basString.GsNos2(liPcMon, 0) & basString.GsNos10(lcPcGdsKey, 0) & basString.GsNos2(liPcDay, 0) <
                basString.GsNos4(liPdaYear, 0) & basString.GsNos2(liPdaMon, 0) & basString.GsNos10(lcGdsKey, 0) & basString.GsNos2(liDay, 0) Then      'PDA Key GREATER THEN DeskTop KEY
                ' The office key sorts below the handheld key, so the handheld lacks this office
                ' row and it is inserted. Setting fiPdaRead to 2 keeps the handheld row for
                ' comparison with the next office row.
                basCommon.GAdoCmd.CommandText = fsPcInsert
                lnRecCnt = basCommon.GAdoCmd.ExecuteNonQuery()
                fiPdaRead = 2
            End If
        Loop

        Finally
        ' Both readers are closed here; the handheld reader is opened on the same GAdoCmd that the
        ' writes use.
        rsPc.Close()
        rsPda.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs gtRecvPsnMastSub for every month from (iStYear, iStMon) through (iEdYear, iEdMon),
    ''' counting both ends, and updates the two labels before each month. The parameters are passed
    ''' ByVal, so advancing them inside the loop does not change the caller's values.
    ''' </summary>
    Private Sub GtRecvPsnMastSel(ByVal iStYear As Integer, ByVal iStMon As Integer, _
                                 ByVal iEdYear As Integer, ByVal iEdMon As Integer)
        Do
            ChtMsg2Lbl.Text = "사원미수"
            ' Year and month are zero-padded by prefixing zeros and taking the rightmost digits.
            ' For example, month 3 becomes "003", and keeping the last 2 characters gives "03".
            ChtMsg3Lbl.Text = "PsnMast[" & basString.GsRight("0000" & iStYear, 4) & "/" & basString.GsRight("00" & iStMon, 2) & "]"
            ' Called after the labels change and before the month's work starts.
            basCommon.GtDoEvents()

            gtRecvPsnMastSub(iStYear, iStMon)

            ' The end check comes after the call, so the end month itself is processed; when the
            ' start and end are the same month, exactly one call is made.
            If iStYear = iEdYear And iStMon = iEdMon Then
                Exit Do
            End If

            ' The month wraps at 13. Starting at month 11 of year Y and ending at month 2 of year
            ' Y+1 processes months 11, 12, 1 and 2.
            iStMon = iStMon + 1
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If
        Loop
    End Sub


End Class
