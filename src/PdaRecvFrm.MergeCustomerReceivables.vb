' Brings one month of TrsMast rows on the handheld's SQL Server Compact database into line with
' the office SQL Server rows, and walks a range of months for CarMast. gtRecvTrsMastSub opens one
' sorted reader on each side and steps through both in a single merge pass. For each pair of rows
' it inserts, updates or deletes on the handheld through GAdoCmd, so the office side is only read.
' The class-level flags fiPcRead and fiPdaRead carry the state of that pass, and the fsPc* fields
' hold the SQL text for the current pair. GtRecvCarMastSel steps month by month, updates two
' progress labels, and calls gtRecvCarMastSub once per month.
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes the handheld TrsMast rows for iYear/iMon match the office rows. Handheld rows with no
    ''' office match are deleted, office rows missing on the handheld are inserted, and rows with
    ''' the same key but any differing column are overwritten with the office values. Handheld rows
    ''' of other months are never touched, because every write is bounded by a year and month read
    ''' from a handheld row or carried by an office row of this month.
    ''' </summary>
    Private Sub gtRecvTrsMastSub(ByVal iYear As Integer, ByVal iMon As Integer)
        ' Each flag is in one of three states: 0 reads the next row, 1 means the reader is
        ' exhausted, and 2 keeps the current row for one more pass without reading. Both must
        ' start at 0 so the first pass reads from both sides.
        fiPcRead = 0
        fiPdaRead = 0

        Dim rs1 As SqlDataReader
        Dim rs2 As SqlCeDataReader
        Dim lIgnore As Long
        Dim iPc_TmsYear As Integer
        Dim iPc_TmsMon As Integer
        ' Holds the current office row, overwritten on each successful rs1.Read.
        Dim lPc_TmsTrsKey As Decimal
        Dim iPc_TmsDay As Integer
        Dim sPc_TmsDate As String
        Dim nPc_TmsMeip As Decimal
        Dim nPc_TmsMiGum As Decimal
        Dim nPc_TmsMiBuga As Decimal
        Dim nPc_TmsMiNtx As Decimal
        Dim nPc_TmsMiZtax As Decimal
        Dim nPc_TmsMiDc As Decimal
        Dim nPc_TmsMiJikup As Decimal
        Dim nPc_TmsMiMiji As Decimal
        Dim nPc_TmsMiBanpum As Decimal
        Dim nPc_TmsMiPason As Decimal
        Dim nPc_TmsMiIik As Decimal
        Dim nPc_TmsMiChaek As Decimal
        Dim nPc_TmsMiAvIik As Decimal
        Dim nPc_TmsMiUnban As Decimal
        Dim nPc_TmsMiSangha As Decimal
        Dim nPc_TmsMech As Decimal

        Dim nPc_TmsMcGum As Decimal
        Dim nPc_TmsMcBuga As Decimal
        Dim nPc_TmsMcNtx As Decimal
        Dim nPc_TmsMcZtax As Decimal
        Dim nPc_TmsMcDc As Decimal
        Dim nPc_TmsMcSugum As Decimal
        Dim nPc_TmsMcMisu As Decimal
        Dim nPc_TmsMcBanpum As Decimal
        Dim nPc_TmsMcPason As Decimal
        Dim nPc_TmsMcIik As Decimal
        Dim nPc_TmsMcChaek As Decimal
        Dim nPc_TmsMcAvIik As Decimal
        Dim nPc_TmsMcUnban As Decimal
        Dim nPc_TmsMcSangha As Decimal

        ' Holds the current handheld row, overwritten on each successful rs2.Read.
        Dim iPd_TmsYear As Integer
        Dim iPd_TmsMon As Integer
        Dim lPd_TmsTrsKey As Decimal
        Dim iPd_TmsDay As Integer
        Dim sPd_TmsDate As String
        Dim nPd_TmsMeip As Decimal
        Dim nPd_TmsMiGum As Decimal
        Dim nPd_TmsMiBuga As Decimal
        Dim nPd_TmsMiNtx As Decimal
        Dim nPd_TmsMiZtax As Decimal
        Dim nPd_TmsMiDc As Decimal
        Dim nPd_TmsMiJikup As Decimal
        Dim nPd_TmsMiMiji As Decimal
        Dim nPd_TmsMiBanpum As Decimal
        Dim nPd_TmsMiPason As Decimal
        Dim nPd_TmsMiIik As Decimal
        Dim nPd_TmsMiChaek As Decimal
        Dim nPd_TmsMiAvIik As Decimal
        Dim nPd_TmsMiUnban As Decimal
        Dim nPd_TmsMiSangha As Decimal
        Dim nPd_TmsMech As Decimal

        Dim nPd_TmsMcGum As Decimal
        Dim nPd_TmsMcBuga As Decimal
        Dim nPd_TmsMcNtx As Decimal
        Dim nPd_TmsMcZtax As Decimal
        Dim nPd_TmsMcDc As Decimal
        Dim nPd_TmsMcSugum As Decimal
        Dim nPd_TmsMcMisu As Decimal
        Dim nPd_TmsMcBanpum As Decimal
        Dim nPd_TmsMcPason As Decimal
        Dim nPd_TmsMcIik As Decimal
        Dim nPd_TmsMcChaek As Decimal
        Dim nPd_TmsMcAvIik As Decimal
        Dim nPd_TmsMcUnban As Decimal
        Dim nPd_TmsMcSangha As Decimal


        sPc_TmsDate = ""
        sPd_TmsDate = ""

        ' When fiWelderixMultiTable is 1, the office rows come from a per-month table whose name ends
        ' in GsYyMm's suffix. The handheld always uses the single TrsMast table.
        SAdoCmd.CommandText = " Select  TmsYear, TmsMon, TmsTrsKey, TmsDay, TmsDate, " _
        & "         TmsMeip, TmsMiGum, TmsMiBuga, TmsMiNtx, TmsMiZtax, " _
        & "         TmsMiDc, TmsMiJikup, TmsMiMiji, " _
        & "         TmsMiBanpum, TmsMiPason, TmsMiIik, " _
        & "         TmsMiChaek, TmsMiAvIik, TmsMiUnban, TmsMiSangha, " _
        & "         TmsMech, TmsMcGum, TmsMcBuga, TmsMcNtx, TmsMcZtax, " _
        & "         TmsMcDc, TmsMcSugum, TmsMcMisu, " _
        & "         TmsMcBanpum, TmsMcPason, TmsMcIik, " _
        & "         TmsMcChaek, TmsMcAvIik, TmsMcUnban, TmsMcSangha " _
        & " from    TrsMast" & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " _
        & " Where   TmsYear=" & iYear & " " _
        & "   And   TmsMon=" & iMon & " " _
        & " Order by TmsYear, TmsMon, TmsTrsKey, TmsDay "
        ' The office reader comes from SAdoCmd, a SqlClient command, so it is read with the
        ' C-suffixed helpers below.
        rs1 = SAdoCmd.ExecuteReader


        ' Uses the same column list, month filter and Order by as the office query. The merge is
        ' only correct if both streams arrive sorted on the same four key columns.
        GAdoCmd.CommandText = " Select  TmsYear, TmsMon, TmsTrsKey, TmsDay, TmsDate, " _
        & "         TmsMeip, TmsMiGum, TmsMiBuga, TmsMiNtx, TmsMiZtax, " _
        & "         TmsMiDc, TmsMiJikup, TmsMiMiji, " _
        & "         TmsMiBanpum, TmsMiPason, TmsMiIik, " _
        & "         TmsMiChaek, TmsMiAvIik, TmsMiUnban, TmsMiSangha, " _
        & "         TmsMech, TmsMcGum, TmsMcBuga, TmsMcNtx, TmsMcZtax, " _
        & "         TmsMcDc, TmsMcSugum, TmsMcMisu, " _
        & "         TmsMcBanpum, TmsMcPason, TmsMcIik, " _
        & "         TmsMcChaek, TmsMcAvIik, TmsMcUnban, TmsMcSangha " _
        & " from    TrsMast " _
        & " Where   TmsYear=" & iYear & " " _
        & "   And   TmsMon=" & iMon & " " _
        & " Order by TmsYear, TmsMon, TmsTrsKey, TmsDay "
        ' Both readers are open before the Try, and the Finally below closes both of them.
        rs2 = GAdoCmd.ExecuteReader

        Try
        ' Each pass first advances the sides whose flag asks for it, then performs at most one
        ' write for the current pair.
        Do While 1
            ' A held row (flag 2) is turned back into 0 here without reading. Its values stay in
            ' the variables and are compared against the other side's next row.
            If fiPcRead = 0 Or fiPcRead = 2 Then
                If fiPcRead = 0 Then
                    ' When the reader runs out, the flag becomes 1 and the variables keep the last
                    ' row's values. The decision below checks the flags, so those stale values are
                    ' never written.
                    If rs1.Read Then
                        iPc_TmsYear = Convert.ToInt32(GcGetNullValueC(rs1, "TmsYear"))
                        iPc_TmsMon = Convert.ToInt32(GcGetNullValueC(rs1, "TmsMon"))
                        lPc_TmsTrsKey = GcGetNullValueC(rs1, "TmsTrsKey")
                        iPc_TmsDay = Convert.ToInt32(GcGetNullValueC(rs1, "TmsDay"))
                        sPc_TmsDate = GsGetNullStringC(rs1, "TmsDate")
                        nPc_TmsMeip = GcGetNullValueC(rs1, "TmsMeip")
                        nPc_TmsMiGum = GcGetNullValueC(rs1, "TmsMiGum")
                        nPc_TmsMiBuga = GcGetNullValueC(rs1, "TmsMiBuga")
                        nPc_TmsMiNtx = GcGetNullValueC(rs1, "TmsMiNtx")
                        nPc_TmsMiZtax = GcGetNullValueC(rs1, "TmsMiZtax")
                        nPc_TmsMiDc = GcGetNullValueC(rs1, "TmsMiDc")
                        nPc_TmsMiJikup = GcGetNullValueC(rs1, "TmsMiJikup")
                        nPc_TmsMiMiji = GcGetNullValueC(rs1, "TmsMiMiji")
                        nPc_TmsMiBanpum = GcGetNullValueC(rs1, "TmsMiBanpum")
                        nPc_TmsMiPason = GcGetNullValueC(rs1, "TmsMiPason")
                        nPc_TmsMiIik = GcGetNullValueC(rs1, "TmsMiIik")
                        nPc_TmsMiChaek = GcGetNullValueC(rs1, "TmsMiChaek")
                        nPc_TmsMiAvIik = GcGetNullValueC(rs1, "TmsMiAvIik")
                        nPc_TmsMiUnban = GcGetNullValueC(rs1, "TmsMiUnban")
                        nPc_TmsMiSangha = GcGetNullValueC(rs1, "TmsMiSangha")
                        nPc_TmsMech = GcGetNullValueC(rs1, "TmsMech")

                        nPc_TmsMcGum = GcGetNullValueC(rs1, "TmsMcGum")
                        nPc_TmsMcBuga = GcGetNullValueC(rs1, "TmsMcBuga")
                        nPc_TmsMcNtx = GcGetNullValueC(rs1, "TmsMcNtx")
                        nPc_TmsMcZtax = GcGetNullValueC(rs1, "TmsMcZtax")
                        nPc_TmsMcDc = GcGetNullValueC(rs1, "TmsMcDc")
                        nPc_TmsMcSugum = GcGetNullValueC(rs1, "TmsMcSugum")
                        nPc_TmsMcMisu = GcGetNullValueC(rs1, "TmsMcMisu")
                        nPc_TmsMcBanpum = GcGetNullValueC(rs1, "TmsMcBanpum")
                        nPc_TmsMcPason = GcGetNullValueC(rs1, "TmsMcPason")
                        nPc_TmsMcIik = GcGetNullValueC(rs1, "TmsMcIik")
                        nPc_TmsMcChaek = GcGetNullValueC(rs1, "TmsMcChaek")
                        nPc_TmsMcAvIik = GcGetNullValueC(rs1, "TmsMcAvIik")
                        nPc_TmsMcUnban = GcGetNullValueC(rs1, "TmsMcUnban")
                        nPc_TmsMcSangha = GcGetNullValueC(rs1, "TmsMcSangha")
                    Else
                        fiPcRead = 1
                    End If
                Else
                    fiPcRead = 0
                End If
            End If

            If fiPdaRead = 0 Or fiPdaRead = 2 Then
                If fiPdaRead = 0 Then
                    ' The handheld reader is a SqlCeDataReader, so it uses the helpers without the
                    ' C suffix.
                    If rs2.Read Then
                        iPd_TmsYear = Convert.ToInt32(GcGetNullValue(rs2, "TmsYear"))
                        iPd_TmsMon = Convert.ToInt32(GcGetNullValue(rs2, "TmsMon"))
                        lPd_TmsTrsKey = GcGetNullValue(rs2, "TmsTrsKey")
                        iPd_TmsDay = Convert.ToInt32(GcGetNullValue(rs2, "TmsDay"))
                        sPd_TmsDate = GsGetNullString(rs2, "TmsDate")
                        nPd_TmsMeip = GcGetNullValue(rs2, "TmsMeip")
                        nPd_TmsMiGum = GcGetNullValue(rs2, "TmsMiGum")
                        nPd_TmsMiBuga = GcGetNullValue(rs2, "TmsMiBuga")
                        nPd_TmsMiNtx = GcGetNullValue(rs2, "TmsMiNtx")
                        nPd_TmsMiZtax = GcGetNullValue(rs2, "TmsMiZtax")
                        nPd_TmsMiDc = GcGetNullValue(rs2, "TmsMiDc")
                        nPd_TmsMiJikup = GcGetNullValue(rs2, "TmsMiJikup")
                        nPd_TmsMiMiji = GcGetNullValue(rs2, "TmsMiMiji")
                        nPd_TmsMiBanpum = GcGetNullValue(rs2, "TmsMiBanpum")
                        nPd_TmsMiPason = GcGetNullValue(rs2, "TmsMiPason")
                        nPd_TmsMiIik = GcGetNullValue(rs2, "TmsMiIik")
                        nPd_TmsMiChaek = GcGetNullValue(rs2, "TmsMiChaek")
                        nPd_TmsMiAvIik = GcGetNullValue(rs2, "TmsMiAvIik")
                        nPd_TmsMiUnban = GcGetNullValue(rs2, "TmsMiUnban")
                        nPd_TmsMiSangha = GcGetNullValue(rs2, "TmsMiSangha")
                        nPd_TmsMech = GcGetNullValue(rs2, "TmsMech")

                        nPd_TmsMcGum = GcGetNullValue(rs2, "TmsMcGum")
                        nPd_TmsMcBuga = GcGetNullValue(rs2, "TmsMcBuga")
                        nPd_TmsMcNtx = GcGetNullValue(rs2, "TmsMcNtx")
                        nPd_TmsMcZtax = GcGetNullValue(rs2, "TmsMcZtax")
                        nPd_TmsMcDc = GcGetNullValue(rs2, "TmsMcDc")
                        nPd_TmsMcSugum = GcGetNullValue(rs2, "TmsMcSugum")
                        nPd_TmsMcMisu = GcGetNullValue(rs2, "TmsMcMisu")
                        nPd_TmsMcBanpum = GcGetNullValue(rs2, "TmsMcBanpum")
                        nPd_TmsMcPason = GcGetNullValue(rs2, "TmsMcPason")
                        nPd_TmsMcIik = GcGetNullValue(rs2, "TmsMcIik")
                        nPd_TmsMcChaek = GcGetNullValue(rs2, "TmsMcChaek")
                        nPd_TmsMcAvIik = GcGetNullValue(rs2, "TmsMcAvIik")
                        nPd_TmsMcUnban = GcGetNullValue(rs2, "TmsMcUnban")
                        nPd_TmsMcSangha = GcGetNullValue(rs2, "TmsMcSangha")
                    Else
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If


            ' At this point a flag can only be 0 or 1, because any 2 was reset above. Both at 1
            ' means every row on both sides has been handled.
            If fiPcRead = 1 And fiPdaRead = 1 Then
                Exit Do
            End If


            ' All four statements are rebuilt on every pass from the current values, even though
            ' at most one runs. Numbers are concatenated as text, and single quotes in TmsDate are
            ' doubled so the literal stays closed.
            fsPcInsert = " Insert  into TrsMast " _
            & "         (  " _
            & "          TmsYear, TmsMon, TmsTrsKey, TmsDay, TmsDate, " _
            & "          TmsMeip, TmsMiGum, TmsMiBuga, TmsMiNtx, TmsMiZtax, " _
            & "          TmsMiDc, TmsMiJikup, TmsMiMiji, " _
            & "          TmsMiBanpum, TmsMiPason, TmsMiIik, " _
            & "          TmsMiChaek, TmsMiAvIik, TmsMiUnban, TmsMiSangha, " _
            & "          TmsMech, TmsMcGum, TmsMcBuga, TmsMcNtx, TmsMcZtax, " _
            & "          TmsMcDc, TmsMcSugum, TmsMcMisu, " _
            & "          TmsMcBanpum, TmsMcPason, TmsMcIik, " _
            & "          TmsMcChaek, TmsMcAvIik, TmsMcUnban, TmsMcSangha " _
            & "         )  " _
            & " Values  ( " _
            & "          " & iPc_TmsYear & ", " & iPc_TmsMon & ", " & lPc_TmsTrsKey & ", " & iPc_TmsDay & ", '" & Replace(sPc_TmsDate, "'", "''") & "', " _
            & "          " & nPc_TmsMeip & ", " & nPc_TmsMiGum & ", " & nPc_TmsMiBuga & ", " & nPc_TmsMiNtx & ", " & nPc_TmsMiZtax & ", " _
            & "          " & nPc_TmsMiDc & ", " & nPc_TmsMiJikup & ", " & nPc_TmsMiMiji & ", " _
            & "          " & nPc_TmsMiBanpum & ", " & nPc_TmsMiPason & ", " & nPc_TmsMiIik & ", " _
            & "          " & nPc_TmsMiChaek & ", " & nPc_TmsMiAvIik & ", " & nPc_TmsMiUnban & ", " & nPc_TmsMiSangha & ", " _
            & "          " & nPc_TmsMech & ", " & nPc_TmsMcGum & ", " & nPc_TmsMcBuga & ", " & nPc_TmsMcNtx & ", " & nPc_TmsMcZtax & ", " _
            & "          " & nPc_TmsMcDc & ", " & nPc_TmsMcSugum & ", " & nPc_TmsMcMisu & ", " _
            & "          " & nPc_TmsMcBanpum & ", " & nPc_TmsMcPason & ", " & nPc_TmsMcIik & ", " _
            & "          " & nPc_TmsMcChaek & ", " & nPc_TmsMcAvIik & ", " & nPc_TmsMcUnban & ", " & nPc_TmsMcSangha & " " _
            & "         ) "

            ' The Set part takes office values and the Where part takes the handheld key. This
            ' statement runs only when the two keys are equal, so it rewrites that same row.
            fsPcUpdate = " Update  TrsMast " _
            & " Set     TmsYear=" & iPc_TmsYear & ", TmsMon=" & iPc_TmsMon & ", TmsTrsKey=" & lPc_TmsTrsKey & ", TmsDay=" & iPc_TmsDay & ", TmsDate='" & Replace(sPc_TmsDate, "'", "''") & "', " _
            & "         TmsMeip=" & nPc_TmsMeip & ", TmsMiGum=" & nPc_TmsMiGum & ", TmsMiBuga=" & nPc_TmsMiBuga & ", TmsMiNtx=" & nPc_TmsMiNtx & ", TmsMiZtax=" & nPc_TmsMiZtax & ", " _
            & "         TmsMiDc=" & nPc_TmsMiDc & ", TmsMiJikup=" & nPc_TmsMiJikup & ", TmsMiMiji=" & nPc_TmsMiMiji & ", " _
            & "         TmsMiBanpum=" & nPc_TmsMiBanpum & ", TmsMiPason=" & nPc_TmsMiPason & ", TmsMiIik=" & nPc_TmsMiIik & ", " _
            & "         TmsMiChaek=" & nPc_TmsMiChaek & ", TmsMiAvIik=" & nPc_TmsMiAvIik & ", TmsMiUnban=" & nPc_TmsMiUnban & ", TmsMiSangha=" & nPc_TmsMiSangha & ", " _
            & "         TmsMech=" & nPc_TmsMech & ", TmsMcGum=" & nPc_TmsMcGum & ", TmsMcBuga=" & nPc_TmsMcBuga & ", TmsMcNtx=" & nPc_TmsMcNtx & ", TmsMcZtax=" & nPc_TmsMcZtax & ", " _
            & "         TmsMcDc=" & nPc_TmsMcDc & ", TmsMcSugum=" & nPc_TmsMcSugum & ", TmsMcMisu=" & nPc_TmsMcMisu & ", " _
            & "         TmsMcBanpum=" & nPc_TmsMcBanpum & ", TmsMcPason=" & nPc_TmsMcPason & ", TmsMcIik=" & nPc_TmsMcIik & ", " _
            & "         TmsMcChaek=" & nPc_TmsMcChaek & ", TmsMcAvIik=" & nPc_TmsMcAvIik & ", TmsMcUnban=" & nPc_TmsMcUnban & ", TmsMcSangha=" & nPc_TmsMcSangha & " " _
            & " Where   TmsYear=" & iPd_TmsYear & " And TmsMon=" & iPd_TmsMon & " And TmsTrsKey=" & lPd_TmsTrsKey & " And TmsDay=" & iPd_TmsDay & " "

            ' Removes only the current handheld row, matched on all four key columns.
            fsPcDelete = " Delete  from    TrsMast " _
            & " Where   TmsYear=" & iPd_TmsYear & " And TmsMon=" & iPd_TmsMon & " And TmsTrsKey=" & lPd_TmsTrsKey & " And TmsDay=" & iPd_TmsDay & " "

            ' This deletes the current handheld row and every row after it in key order. The outer
            ' month bound keeps handheld rows of other months untouched.
            fsPcNextDelt = " Delete  from    TrsMast " _
            & " Where   TmsYear=" & iPd_TmsYear & " And TmsMon=" & iPd_TmsMon & " And (           (TmsYear>" & iPd_TmsYear & ") " _
            & "Or           (TmsYear=" & iPd_TmsYear & " And TmsMon>" & iPd_TmsMon & ") " _
            & "Or           (TmsYear=" & iPd_TmsYear & " And TmsMon=" & iPd_TmsMon & " And TmsTrsKey>" & lPd_TmsTrsKey & ") " _
            & "Or           (TmsYear=" & iPd_TmsYear & " And TmsMon=" & iPd_TmsMon & " And TmsTrsKey=" & lPd_TmsTrsKey & " And TmsDay>=" & iPd_TmsDay & ") " _
            & "         ) "


            ' The office side still has rows but the handheld side is exhausted, so the office row
            ' is inserted. fiPdaRead stays 1, so next pass only the office side advances.
            If fiPcRead = 0 And fiPdaRead = 1 Then
                GAdoCmd.CommandText = fsPcInsert
                lIgnore = GAdoCmd.ExecuteNonQuery()
            Else
                'SqlCe의 table이 sql보다 아래있으면 차례로 end.
                If fiPcRead = 1 And fiPdaRead = 0 Then
                    ' The office side is exhausted but the handheld side still has rows. None of
                    ' the remaining handheld rows, from the current one on, has an office match,
                    ' so one statement removes them and the loop ends without reading further.
                    GAdoCmd.CommandText = fsPcNextDelt
                    lIgnore = GAdoCmd.ExecuteNonQuery()
                    Exit Do
                Else
                    ' The keys are compared as strings built by joining the
                    ' GsNos4/GsNos2/GsNos10/GsNos2 results, and this string order must agree with
                    ' the queries' Order by. Trace with the same year, month and day, office keys
                    ' 1,3 and handheld keys 2,3. First pass: 1<2, so office row 1 is inserted and
                    ' handheld row 2 is held. Second pass: 3>2, so handheld row 2 is deleted and
                    ' office row 3 is held. Third pass: the keys are equal, so an update runs if
                    ' any value differs. Fourth pass: both sides are exhausted and the loop exits.
                    If GsNos4(iPc_TmsYear, 0) & GsNos2(iPc_TmsMon, 0) & GsNos10(lPc_TmsTrsKey, 0) & GsNos2(iPc_TmsDay, 0) _
                    = GsNos4(iPd_TmsYear, 0) & GsNos2(iPd_TmsMon, 0) & GsNos10(lPd_TmsTrsKey, 0) & GsNos2(iPd_TmsDay, 0) Then
                        ' The rows are equal, so both flags stay 0 and both sides move on. TmsDate
                        ' is among the compared columns, so a row that differs only in TmsDate
                        ' is updated too.
                        If sPd_TmsDate <> sPc_TmsDate _
                        Or nPd_TmsMeip <> nPc_TmsMeip Or nPd_TmsMiGum <> nPc_TmsMiGum _
                        Or nPd_TmsMiBuga <> nPc_TmsMiBuga Or nPd_TmsMiNtx <> nPc_TmsMiNtx _
                        Or nPd_TmsMiZtax <> nPc_TmsMiZtax Or nPd_TmsMiDc <> nPc_TmsMiDc _
                        Or nPd_TmsMiJikup <> nPc_TmsMiJikup Or nPd_TmsMiMiji <> nPc_TmsMiMiji _
                        Or nPd_TmsMiBanpum <> nPc_TmsMiBanpum Or nPd_TmsMiPason <> nPc_TmsMiPason _
                        Or nPd_TmsMiIik <> nPc_TmsMiIik Or nPd_TmsMiChaek <> nPc_TmsMiChaek _
                        Or nPd_TmsMiAvIik <> nPc_TmsMiAvIik Or nPd_TmsMiUnban <> nPc_TmsMiUnban _
                        Or nPd_TmsMiSangha <> nPc_TmsMiSangha Or nPd_TmsMech <> nPc_TmsMech _
                        Or nPd_TmsMcGum <> nPc_TmsMcGum _
                        Or nPd_TmsMcBuga <> nPc_TmsMcBuga Or nPd_TmsMcNtx <> nPc_TmsMcNtx _
                        Or nPd_TmsMcZtax <> nPc_TmsMcZtax Or nPd_TmsMcDc <> nPc_TmsMcDc _
                        Or nPd_TmsMcSugum <> nPc_TmsMcSugum Or nPd_TmsMcMisu <> nPc_TmsMcMisu _
                        Or nPd_TmsMcBanpum <> nPc_TmsMcBanpum Or nPd_TmsMcPason <> nPc_TmsMcPason _
                        Or nPd_TmsMcIik <> nPc_TmsMcIik Or nPd_TmsMcChaek <> nPc_TmsMcChaek _
                        Or nPd_TmsMcAvIik <> nPc_TmsMcAvIik Or nPd_TmsMcUnban <> nPc_TmsMcUnban _
                        Or nPd_TmsMcSangha <> nPc_TmsMcSangha Then
                            GAdoCmd.CommandText = fsPcUpdate
                            lIgnore = GAdoCmd.ExecuteNonQuery
                        End If
                    ElseIf GsNos4(iPc_TmsYear, 0) & GsNos2(iPc_TmsMon, 0) & GsNos10(lPc_TmsTrsKey, 0) & GsNos2(iPc_TmsDay, 0) _
                    > GsNos4(iPd_TmsYear, 0) & GsNos2(iPd_TmsMon, 0) & GsNos10(lPd_TmsTrsKey, 0) & GsNos2(iPd_TmsDay, 0) Then
                        ' The office key is larger, so the current handheld row has no office
                        ' counterpart and is deleted. The office row is held to be compared with
                        ' the next handheld row.
                        GAdoCmd.CommandText = fsPcDelete
                        lIgnore = GAdoCmd.ExecuteNonQuery
                        fiPcRead = 2
                    ElseIf GsNos4(iPc_TmsYear, 0) & GsNos2(iPc_TmsMon, 0) & GsNos10(lPc_TmsTrsKey, 0) & GsNos2(iPc_TmsDay, 0) _
                    < GsNos4(iPd_TmsYear, 0) & GsNos2(iPd_TmsMon, 0) & GsNos10(lPd_TmsTrsKey, 0) & GsNos2(iPd_TmsDay, 0) Then
                        ' The office key is smaller, so that office row is missing on the handheld
                        ' and is inserted. The handheld row is held to be compared with the next
                        ' office row.
                        GAdoCmd.CommandText = fsPcInsert
                        lIgnore = GAdoCmd.ExecuteNonQuery
                        fiPdaRead = 2
                    End If
                End If
            End If
        Loop
        Finally
        ' Runs whether the loop exits normally or a statement throws, so neither reader is left
        ' open.
        rs1.Close()
        rs2.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Transfers CarMast month by month from iStYear/iStMon through iEdYear/iEdMon inclusive. The
    ''' loop stops only when the counter equals the end month, so the end must be at or after the
    ''' start.
    ''' </summary>
    Private Sub GtRecvCarMastSel(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)
        Do While 1
            ' The captions are set and GtDoEvents is called before each transfer, so the labels
            ' name the month about to be processed.
            ChtMsg2Lbl.Text = "차량재고"
            ChtMsg3Lbl.Text = "CarMast" & "[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"
            Call GtDoEvents()
            Call gtRecvCarMastSub(iStYear, iStMon)
            ' The test comes after the transfer so the end month itself is processed. When the
            ' start equals the end, exactly one month runs.
            If iStYear = iEdYear And iStMon = iEdMon Then
                Exit Do
            End If
            iStMon = iStMon + 1
            ' Rolls over to month 1 of the next year. For example, start month 11 and end month 2
            ' of the following year produces four calls: 11, 12, 1 and 2.
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If
        Loop
    End Sub

End Class
