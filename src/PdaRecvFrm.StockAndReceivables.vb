' Copies month-by-month stock and receivable tables from a SQL Server source, read through
' SAdoCmd, into the local SQL Server CE database, written through GAdoCmd. Each ft...Mast driver
' walks an inclusive year/month range. For each month it updates the two status labels and calls
' its ...Sub worker. ftRecvGdsMastSub, ftRecvTrsMastSub and ftRecvCarMastSub each open a reader on
' the server table, which gets the GsYyMm suffix when fiWelderixMultiTable is 1. Inside one local
' transaction they delete that month's local rows and insert every row read, then commit, or roll
' back and rethrow. Both commands and the Transaction property of GAdoCmd are shared form state,
' so the workers have to run one after another.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports bbPdaApi.SFileExpt
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Data.SqlTypes
Imports System.Net.Sockets
Imports bbPdaApi.modCE
Imports bbPdaApi.SDataStr.bbPdaApi

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    '   함수설명 : 상품재고(GdsMast)를 Pc =>> Pda 로 저장한다.
    Private Sub ftRecvGdsMast(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)
        ' Walks the range inclusively. The worker runs first, and then the month just copied is
        ' compared with the end month, so equal start and end copy exactly one month. The
        ' parameters are ByVal, so the caller's values are not advanced. The start must not lie
        ' after the end, because the only exit is this equality test.
        Do
            ChtMsg2Lbl.Text = "상품재고"
            ' The label names the table and the year/month about to be received, built from the
            ' current loop values.
            ChtMsg3Lbl.Text = "GdsMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"
            GtDoEvents()
            ftRecvGdsMastSub(iStYear, iStMon)
            ' The exit test comes after the copy, so the end month itself is included.
            If iStYear = iEdYear And iStMon = iEdMon Then Exit Do
            iStMon = iStMon + 1
            ' Month 12 of year Y advances to 13, which rolls over to month 1 of Y+1. So a range
            ' from Y/11 to (Y+1)/2 copies four months: 11, 12, 1 and 2.
            If iStMon = 13 Then iStYear = iStYear + 1 : iStMon = 1
        Loop
    End Sub

    ''' <summary>
    ''' Replaces one month of local GdsMast with the server rows for that year and month, with the 35
    ''' columns of gtRecvGdsMastSub. The local-only GmsMiSu2/GmsMcSu2 columns are not written.
    ''' </summary>
    Private Sub ftRecvGdsMastSub(ByVal iYear As Integer, ByVal iMon As Integer)
        ' Reads the server rows for one month, ordered by goods key and day. With
        ' fiWelderixMultiTable = 1 the table name gets the GsYyMm suffix for that month, otherwise
        ' plain GdsMast is read. Year and month are integers appended straight into the text.
        SAdoCmd.CommandText = " Select  GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsDate, " & _
                "         GmsMiSu, GmsMiSuBapu, GmsMiSuPaso, GmsMiDanga, GmsMiGdanga, " & _
                "         GmsMiHab, GmsMiGum, GmsMiBuga, GmsMiNtx, GmsMiZtax, " & _
                "         GmsMiBanpum, GmsMiPason, GmsMiIik, GmsMiChaek, GmsMiAvIik, " & _
                "         GmsMcSu, GmsMcSuBapu, GmsMcSuPaso, GmsMcDanga, GmsMcGdanga, " & _
                "         GmsMcHab, GmsMcGum, GmsMcBuga, GmsMcNtx, GmsMcZtax, " & _
                "         GmsMcBanpum, GmsMcPason, GmsMcIik, GmsMcChaek, GmsMcAvIik " & _
                " from    GdsMast" & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " & _
                " Where   GmsYear=" & iYear & " " & _
                "   And   GmsMon=" & iMon & " " & _
                " Order by GmsYear, GmsMon, GmsGdsKey, GmsDay "
        ' The reader is opened before the Try, so a failure here leaves no transaction to undo.
        ' Once open, it stays open through the whole local write and is closed only in Finally.
        Dim GDtRd As SqlDataReader = SAdoCmd.ExecuteReader()
        Dim iExecRows As Long
        ' Starts as Nothing so the Catch can tell whether BeginTransaction was reached before the
        ' failure.
        Dim GTrn As SqlCeTransaction = Nothing
        Try

        ' The delete and every insert share this one local transaction. A failure partway through
        ' a month is rolled back, which restores the month's previous local rows instead of
        ' leaving it half filled.
        GTrn = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        ' Deleting the month first makes the copy a replacement. Rerunning a month does not
        ' duplicate rows, and local rows the server no longer has for that month are dropped.
        GAdoCmd.CommandText = " Delete from GdsMast Where GmsYear=@GmsYear And GmsMon=@GmsMon "
        ' AddWithValue appends to GAdoCmd's shared collection, so it is cleared before and after
        ' use. That way no names from an earlier statement sit beside these two.
        GAdoCmd.Parameters.Clear()
        GAdoCmd.Parameters.AddWithValue("@GmsYear", iYear)
        GAdoCmd.Parameters.AddWithValue("@GmsMon", iMon)
        iExecRows = GAdoCmd.ExecuteNonQuery()
        GAdoCmd.Parameters.Clear()

        ' The insert text is set once and reused for every row; only the parameter values change
        ' per row.
        GAdoCmd.CommandText = " Insert  into GdsMast " & _
                 "         (  " & _
                 "          GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsDate, " & _
                 "          GmsMiSu, GmsMiSuBapu, GmsMiSuPaso, GmsMiDanga, GmsMiGdanga, " & _
                 "          GmsMiHab, GmsMiGum, GmsMiBuga, GmsMiNtx, GmsMiZtax, " & _
                 "          GmsMiBanpum, GmsMiPason, GmsMiIik, GmsMiChaek, GmsMiAvIik, " & _
                 "          GmsMcSu, GmsMcSuBapu, GmsMcSuPaso, GmsMcDanga, GmsMcGdanga, " & _
                 "          GmsMcHab, GmsMcGum, GmsMcBuga, GmsMcNtx, GmsMcZtax, " & _
                 "          GmsMcBanpum, GmsMcPason, GmsMcIik, GmsMcChaek, GmsMcAvIik " & _
                 "         ) " & _
                 " Values " & _
                 " ( " & _
                 "          @GmsYear, @GmsMon, @GmsGdsKey, @GmsDay, @GmsDate, " & _
                 "          @GmsMiSu, @GmsMiSuBapu, @GmsMiSuPaso, @GmsMiDanga, @GmsMiGdanga, " & _
                 "          @GmsMiHab, @GmsMiGum, @GmsMiBuga, @GmsMiNtx, @GmsMiZtax, " & _
                 "          @GmsMiBanpum, @GmsMiPason, @GmsMiIik, @GmsMiChaek, @GmsMiAvIik, " & _
                 "          @GmsMcSu, @GmsMcSuBapu, @GmsMcSuPaso, @GmsMcDanga, @GmsMcGdanga, " & _
                 "          @GmsMcHab, @GmsMcGum, @GmsMcBuga, @GmsMcNtx, @GmsMcZtax, " & _
                 "          @GmsMcBanpum, @GmsMcPason, @GmsMcIik, @GmsMcChaek, @GmsMcAvIik " & _
                 "         ) "
        ' Each server row becomes one local insert. A month with no server rows ends up empty
        ' locally after the delete.
        Do While GDtRd.Read
            ' NULL becomes 0, or "" for GmsDate, which is trimmed.
            With GAdoCmd.Parameters
                ' Year, month and day go through CInt. The other numeric columns are passed
                ' exactly as GcGetNullValueC returns them.
                .AddWithValue("@GmsYear", CInt(GcGetNullValueC(GDtRd, "GmsYear"))) : .AddWithValue("@GmsMon", CInt(GcGetNullValueC(GDtRd, "GmsMon")))
                .AddWithValue("@GmsGdsKey", GcGetNullValueC(GDtRd, "GmsGdsKey")) : .AddWithValue("@GmsDay", CInt(GcGetNullValueC(GDtRd, "GmsDay")))
                .AddWithValue("@GmsDate", GsGetNullStringC(GDtRd, "GmsDate"))
                .AddWithValue("@GmsMiSu", GcGetNullValueC(GDtRd, "GmsMiSu")) : .AddWithValue("@GmsMiSuBapu", GcGetNullValueC(GDtRd, "GmsMiSuBapu"))
                .AddWithValue("@GmsMiSuPaso", GcGetNullValueC(GDtRd, "GmsMiSuPaso")) : .AddWithValue("@GmsMiDanga", GcGetNullValueC(GDtRd, "GmsMiDanga"))
                .AddWithValue("@GmsMiGdanga", GcGetNullValueC(GDtRd, "GmsMiGdanga")) : .AddWithValue("@GmsMiHab", GcGetNullValueC(GDtRd, "GmsMiHab"))
                .AddWithValue("@GmsMiGum", GcGetNullValueC(GDtRd, "GmsMiGum")) : .AddWithValue("@GmsMiBuga", GcGetNullValueC(GDtRd, "GmsMiBuga"))
                .AddWithValue("@GmsMiNtx", GcGetNullValueC(GDtRd, "GmsMiNtx")) : .AddWithValue("@GmsMiZtax", GcGetNullValueC(GDtRd, "GmsMiZtax"))
                .AddWithValue("@GmsMiBanpum", GcGetNullValueC(GDtRd, "GmsMiBanpum")) : .AddWithValue("@GmsMiPason", GcGetNullValueC(GDtRd, "GmsMiPason"))
                .AddWithValue("@GmsMiIik", GcGetNullValueC(GDtRd, "GmsMiIik")) : .AddWithValue("@GmsMiChaek", GcGetNullValueC(GDtRd, "GmsMiChaek"))
                .AddWithValue("@GmsMiAvIik", GcGetNullValueC(GDtRd, "GmsMiAvIik"))
                .AddWithValue("@GmsMcSu", GcGetNullValueC(GDtRd, "GmsMcSu")) : .AddWithValue("@GmsMcSuBapu", GcGetNullValueC(GDtRd, "GmsMcSuBapu"))
                .AddWithValue("@GmsMcSuPaso", GcGetNullValueC(GDtRd, "GmsMcSuPaso")) : .AddWithValue("@GmsMcDanga", GcGetNullValueC(GDtRd, "GmsMcDanga"))
                .AddWithValue("@GmsMcGdanga", GcGetNullValueC(GDtRd, "GmsMcGdanga")) : .AddWithValue("@GmsMcHab", GcGetNullValueC(GDtRd, "GmsMcHab"))
                .AddWithValue("@GmsMcGum", GcGetNullValueC(GDtRd, "GmsMcGum")) : .AddWithValue("@GmsMcBuga", GcGetNullValueC(GDtRd, "GmsMcBuga"))
                .AddWithValue("@GmsMcNtx", GcGetNullValueC(GDtRd, "GmsMcNtx")) : .AddWithValue("@GmsMcZtax", GcGetNullValueC(GDtRd, "GmsMcZtax"))
                .AddWithValue("@GmsMcBanpum", GcGetNullValueC(GDtRd, "GmsMcBanpum")) : .AddWithValue("@GmsMcPason", GcGetNullValueC(GDtRd, "GmsMcPason"))
                .AddWithValue("@GmsMcIik", GcGetNullValueC(GDtRd, "GmsMcIik")) : .AddWithValue("@GmsMcChaek", GcGetNullValueC(GDtRd, "GmsMcChaek"))
                .AddWithValue("@GmsMcAvIik", GcGetNullValueC(GDtRd, "GmsMcAvIik"))
            End With
            iExecRows = GAdoCmd.ExecuteNonQuery()
            ' Required, because the next row adds the same 35 names again and they would otherwise
            ' pile up beside the previous row's values.
            GAdoCmd.Parameters.Clear()
        Loop
        ' Commit runs only after the reader has returned every row.
        GTrn.Commit()
        Catch
            ' Rollback undoes the delete as well as any inserts. Throw then passes the original
            ' exception on, which also ends the month walk in ftRecvGdsMast.
            If GTrn IsNot Nothing Then GTrn.Rollback()
            Throw
        Finally
            ' GAdoCmd is shared, so its Transaction is cleared on success and on failure. Later
            ' commands on it are then not tied to this finished transaction.
            GAdoCmd.Transaction = Nothing
        ' Closing the reader frees SAdoCmd's connection, since SqlClient allows one open reader
        ' per connection by default and the next month needs a new one.
        GDtRd.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The same inclusive month walk as ftRecvGdsMast, written with a label and GoTo. The empty
    ''' Then branch is the exit; the Else advances the month and jumps back. The start must not lie
    ''' after the end.
    ''' </summary>
    Private Sub ftRecvTrsMast(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)
RtrySameLoop:
        ' Shows the table and the year/month being received before the copy starts.
        ChtMsg2Lbl.Text = "거래미수" : ChtMsg3Lbl.Text = "TrsMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]" : Call GtDoEvents()
        Call ftRecvTrsMastSub(iStYear, iStMon)
        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            ' Month 13 rolls over to month 1 of the next year, as in ftRecvGdsMast.
            If iStMon = 13 Then : iStYear = iStYear + 1 : iStMon = 1 : End If
            GoTo RtrySameLoop
        End If
    End Sub

    Private Sub ftRecvTrsMastSub(ByVal iYear As Integer, ByVal iMon As Integer)
        ' Copies one month of TrsMast from the server into the local TrsMast, using the same
        ' delete-then-insert transaction as ftRecvGdsMastSub. Here each column is read by ordinal
        ' into a typed local and written as a literal into the insert text; only TmsDate is passed
        ' as a parameter.
        Dim GDtRd As SqlDataReader
        '   Pda 에서 수신
        SAdoCmd.CommandText = " Select  TmsYear, TmsMon, TmsTrsKey, TmsDay, TmsDate, " & _
                "         TmsMeip, TmsMiGum, TmsMiBuga, TmsMiNtx, TmsMiZtax, " & _
                "         TmsMiDc, TmsMiJikup, TmsMiMiji, " & _
                "         TmsMiBanpum, TmsMiPason, TmsMiIik, " & _
                "         TmsMiChaek, TmsMiAvIik, TmsMiUnban, TmsMiSangha, " & _
                "         TmsMech, TmsMcGum, TmsMcBuga, TmsMcNtx, TmsMcZtax, " & _
                "         TmsMcDc, TmsMcSugum, TmsMcMisu, " & _
                "         TmsMcBanpum, TmsMcPason, TmsMcIik, " & _
                "         TmsMcChaek, TmsMcAvIik, TmsMcUnban, TmsMcSangha  from    TrsMast" & _
                IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " & _
                " Where   TmsYear=" & iYear & " " & _
                "   And   TmsMon=" & iMon & " " & _
                " Order by TmsYear, TmsMon, TmsTrsKey, TmsDay "
        ' When fiWelderixMultiTable is 1, the server table name gets the GsYyMm suffix for this month;
        ' otherwise the single TrsMast table is read. The local table is always plain TrsMast, so
        ' every month lands in one local table told apart by TmsYear and TmsMon.
        GDtRd = SAdoCmd.ExecuteReader()
        ' Stays Nothing until BeginTransaction succeeds, which keeps the rollback in Catch
        ' conditional.
        Dim GTrn As SqlCeTransaction = Nothing
        Try

        '       Pda 에 쓰기
        Dim iOrd As Integer
        Dim lRowCnt, iExecRows As Long
        Dim liRtnVal, liRst As Integer
        Dim iTmsYear As Integer
        Dim iTmsMon As Integer
        ' The key and all amounts are held as Decimal; year, month and day are held as Integer.
        Dim dcTmsTrsKey As Decimal
        Dim iTmsDay As Integer
        Dim sTmsDate As String
        Dim dcTmsMeip As Decimal
        Dim dcTmsMiGum As Decimal
        Dim dcTmsMiBuga As Decimal
        Dim dcTmsMiNtx As Decimal
        Dim dcTmsMiZtax As Decimal
        Dim dcTmsMiDc As Decimal
        Dim dcTmsMiJikup As Decimal
        Dim dcTmsMiMiji As Decimal
        Dim dcTmsMiBanpum As Decimal
        Dim dcTmsMiPason As Decimal
        Dim dcTmsMiIik As Decimal
        Dim dcTmsMiChaek As Decimal
        Dim dcTmsMiAvIik As Decimal
        Dim dcTmsMiUnban As Decimal
        Dim dcTmsMiSangha As Decimal
        Dim dcTmsMech As Decimal
        Dim dcTmsMcGum As Decimal
        Dim dcTmsMcBuga As Decimal
        Dim dcTmsMcNtx As Decimal
        Dim dcTmsMcZtax As Decimal
        Dim dcTmsMcDc As Decimal
        Dim dcTmsMcSugum As Decimal
        Dim dcTmsMcMisu As Decimal
        Dim dcTmsMcBanpum As Decimal
        Dim dcTmsMcPason As Decimal
        Dim dcTmsMcIik As Decimal
        Dim dcTmsMcChaek As Decimal
        Dim dcTmsMcAvIik As Decimal
        Dim dcTmsMcUnban As Decimal
        Dim dcTmsMcSangha As Decimal

        lRowCnt = 0
        GTrn = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        ' Removes this month's local rows before the inserts, inside the transaction. Year and
        ' month are integers concatenated into the text, so no parameters are involved.
        GAdoCmd.CommandText = " Delete from TrsMast Where TmsYear=" & iYear & " And TmsMon=" & iMon & " "
        iExecRows = GAdoCmd.ExecuteNonQuery()

        lRowCnt = 0
RtrySameLoop:
        ' For every server row, each local variable is assigned in both branches of its If. So no
        ' value carries over from the previous row, even when a column is NULL.
        Do While GDtRd.Read
            lRowCnt = lRowCnt + 1
            ' IsDBNull returns a Boolean whose ToString is "True" or "False", so comparing with
            ' "False" is a not-null test. A NULL becomes 0. GetOrdinal looks up the column
            ' position by name on every row.
            iOrd = GDtRd.GetOrdinal("TmsYear") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then iTmsYear = CInt(GDtRd.GetValue(iOrd)) Else iTmsYear = 0
            iOrd = GDtRd.GetOrdinal("TmsMon") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then iTmsMon = CInt(GDtRd.GetValue(iOrd)) Else iTmsMon = 0
            iOrd = GDtRd.GetOrdinal("TmsTrsKey") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsTrsKey = CDec(GDtRd.GetValue(iOrd)) Else dcTmsTrsKey = 0
            iOrd = GDtRd.GetOrdinal("TmsDay") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then iTmsDay = CInt(GDtRd.GetValue(iOrd)) Else iTmsDay = 0
            ' TmsDate is read with GetString, so the server column has to be a string type or the
            ' read throws. The text is trimmed, and a NULL becomes "".
            iOrd = GDtRd.GetOrdinal("TmsDate") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then sTmsDate = Trim(GDtRd.GetString(iOrd)) Else sTmsDate = ""
            ' The remaining 30 amount columns follow the same pattern: CDec on the raw value, or 0
            ' when NULL.
            iOrd = GDtRd.GetOrdinal("TmsMeip") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMeip = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMeip = 0
            iOrd = GDtRd.GetOrdinal("TmsMiGum") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiGum = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiGum = 0
            iOrd = GDtRd.GetOrdinal("TmsMiBuga") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiBuga = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiBuga = 0
            iOrd = GDtRd.GetOrdinal("TmsMiNtx") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiNtx = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiNtx = 0
            iOrd = GDtRd.GetOrdinal("TmsMiZtax") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiZtax = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiZtax = 0
            iOrd = GDtRd.GetOrdinal("TmsMiDc") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiDc = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiDc = 0
            iOrd = GDtRd.GetOrdinal("TmsMiJikup") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiJikup = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiJikup = 0
            iOrd = GDtRd.GetOrdinal("TmsMiMiji") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiMiji = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiMiji = 0
            iOrd = GDtRd.GetOrdinal("TmsMiBanpum") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiBanpum = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiBanpum = 0
            iOrd = GDtRd.GetOrdinal("TmsMiPason") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiPason = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiPason = 0
            iOrd = GDtRd.GetOrdinal("TmsMiIik") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiIik = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiIik = 0
            iOrd = GDtRd.GetOrdinal("TmsMiChaek") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiChaek = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiChaek = 0
            iOrd = GDtRd.GetOrdinal("TmsMiAvIik") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiAvIik = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiAvIik = 0
            iOrd = GDtRd.GetOrdinal("TmsMiUnban") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiUnban = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiUnban = 0
            iOrd = GDtRd.GetOrdinal("TmsMiSangha") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMiSangha = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMiSangha = 0
            iOrd = GDtRd.GetOrdinal("TmsMech") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMech = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMech = 0
            iOrd = GDtRd.GetOrdinal("TmsMcGum") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcGum = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcGum = 0
            iOrd = GDtRd.GetOrdinal("TmsMcBuga") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcBuga = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcBuga = 0
            iOrd = GDtRd.GetOrdinal("TmsMcNtx") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcNtx = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcNtx = 0
            iOrd = GDtRd.GetOrdinal("TmsMcZtax") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcZtax = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcZtax = 0
            iOrd = GDtRd.GetOrdinal("TmsMcDc") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcDc = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcDc = 0
            iOrd = GDtRd.GetOrdinal("TmsMcSugum") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcSugum = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcSugum = 0
            iOrd = GDtRd.GetOrdinal("TmsMcMisu") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcMisu = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcMisu = 0
            iOrd = GDtRd.GetOrdinal("TmsMcBanpum") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcBanpum = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcBanpum = 0
            iOrd = GDtRd.GetOrdinal("TmsMcPason") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcPason = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcPason = 0
            iOrd = GDtRd.GetOrdinal("TmsMcIik") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcIik = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcIik = 0
            iOrd = GDtRd.GetOrdinal("TmsMcChaek") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcChaek = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcChaek = 0
            iOrd = GDtRd.GetOrdinal("TmsMcAvIik") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcAvIik = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcAvIik = 0
            iOrd = GDtRd.GetOrdinal("TmsMcUnban") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcUnban = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcUnban = 0
            iOrd = GDtRd.GetOrdinal("TmsMcSangha") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcTmsMcSangha = CDec(GDtRd.GetValue(iOrd)) Else dcTmsMcSangha = 0
            ' The insert text is rebuilt for every row because the values are concatenated into
            ' it. For example, a row with month 3 and day 5 puts 3 and 5 into the VALUES list, and
            ' each Decimal goes in as its string form.
            GAdoCmd.CommandText = " Insert  into TrsMast " & _
                     "         (  " & _
                     "          TmsYear, TmsMon, TmsTrsKey, TmsDay, TmsDate, " & _
                     "          TmsMeip, TmsMiGum, TmsMiBuga, TmsMiNtx, TmsMiZtax, " & _
                     "          TmsMiDc, TmsMiJikup, TmsMiMiji, " & _
                     "          TmsMiBanpum, TmsMiPason, TmsMiIik, " & _
                     "          TmsMiChaek, TmsMiAvIik, TmsMiUnban, TmsMiSangha, " & _
                     "          TmsMech, TmsMcGum, TmsMcBuga, TmsMcNtx, TmsMcZtax, " & _
                     "          TmsMcDc, TmsMcSugum, TmsMcMisu, " & _
                     "          TmsMcBanpum, TmsMcPason, TmsMcIik, " & _
                     "          TmsMcChaek, TmsMcAvIik, TmsMcUnban, TmsMcSangha " & _
                     "         ) " & _
                     " Values " & _
                     " ( " & _
                     "          " & iTmsYear & ", " & iTmsMon & ", " & dcTmsTrsKey & ", " & iTmsDay & ", @TmsDate, " & _
                     "          " & dcTmsMeip & ", " & dcTmsMiGum & ", " & dcTmsMiBuga & ", " & dcTmsMiNtx & ", " & dcTmsMiZtax & ", " & _
                     "          " & dcTmsMiDc & ", " & dcTmsMiJikup & ", " & dcTmsMiMiji & ", " & _
                     "          " & dcTmsMiBanpum & ", " & dcTmsMiPason & ", " & dcTmsMiIik & ", " & _
                     "          " & dcTmsMiChaek & ", " & dcTmsMiAvIik & ", " & dcTmsMiUnban & ", " & dcTmsMiSangha & ", " & _
                     "          " & dcTmsMech & ", " & dcTmsMcGum & ", " & dcTmsMcBuga & ", " & dcTmsMcNtx & ", " & dcTmsMcZtax & ", " & _
                     "          " & dcTmsMcDc & ", " & dcTmsMcSugum & ", " & dcTmsMcMisu & ", " & _
                     "          " & dcTmsMcBanpum & ", " & dcTmsMcPason & ", " & dcTmsMcIik & ", " & _
                     "          " & dcTmsMcChaek & ", " & dcTmsMcAvIik & ", " & dcTmsMcUnban & ", " & dcTmsMcSangha & " " & _
                     "         ) "
            GAdoCmd.Parameters.Clear()
            ' The date is the only parameter, so its trimmed text reaches the database as a value
            ' and is not parsed as SQL. Clearing first leaves @TmsDate as the single entry.
            GAdoCmd.Parameters.Add(New SqlCeParameter("@TmsDate", sTmsDate))
            iExecRows = GAdoCmd.ExecuteNonQuery()
            ' Cleared after the insert so the next row starts with an empty collection.
            GAdoCmd.Parameters.Clear()

        Loop
        ' Reached only after every row has been inserted, which makes the whole month visible
        ' locally at once.
        GTrn.Commit()
        Catch
            ' Rollback also undoes the delete, then the exception goes back to ftRecvTrsMast and
            ' ends the walk.
            If GTrn IsNot Nothing Then GTrn.Rollback()
            Throw
        Finally
            ' The shared command drops the finished transaction whether or not the month
            ' succeeded.
            GAdoCmd.Transaction = Nothing
        ' Closes the server reader in every case, so the next month can open its own.
        GDtRd.Close()
        End Try
    End Sub

    '   함수설명 : 차량재고(CarMast)를 Pc =>> Pda 로 저장한다. 

    Private Sub ftRecvCarMast(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)
' Inclusive month walk for CarMast, with the same GoTo structure and rollover as ftRecvTrsMast.
' The start must not lie after the end.
RtrySameLoop:
        ' Shows the table and the year/month being received before the copy starts.
        ChtMsg2Lbl.Text = "차량재고" : ChtMsg3Lbl.Text = "CarMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]" : Call GtDoEvents()
        Call ftRecvCarMastSub(iStYear, iStMon)
        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            ' Month 13 rolls over to month 1 of the next year.
            If iStMon = 13 Then : iStYear = iStYear + 1 : iStMon = 1 : End If
            GoTo RtrySameLoop
        End If
    End Sub

    ''' <summary>
    ''' Copies one month of CarMast: rows keyed by year, month, CmsPsnKey, CmsGdsKey and day, with
    ''' four quantity columns. It follows the same pattern as ftRecvTrsMastSub, with values as
    ''' literals and only the date as a parameter.
    ''' </summary>
    Private Sub ftRecvCarMastSub(ByVal iYear As Integer, ByVal iMon As Integer)
        Dim GDtRd As SqlDataReader
        '   Pda 에서 수신
        SAdoCmd.CommandText = " Select  CmsYear, CmsMon, CmsPsnKey, " & _
                "         CmsGdsKey, CmsDay, CmsDate, " & _
                "         CmsMiSu, CmsMcSu, CmsSaSu, CmsHaSu  from    CarMast" & _
                IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " & _
                " Where   CmsYear=" & iYear & " " & _
                "   And   CmsMon=" & iMon & " " & _
                " Order by CmsYear, CmsMon, CmsPsnKey, CmsGdsKey, CmsDay "
        ' Opened before the Try, so a failed query raises before any local change is made.
        GDtRd = SAdoCmd.ExecuteReader()
        Dim GTrn As SqlCeTransaction = Nothing
        Try
        '       Pda 에 쓰기
        Dim iOrd As Integer
        Dim lRowCnt, iExecRows As Long
        Dim liRtnVal, liRst As Integer
        Dim iCmsYear As Integer
        Dim iCmsMon As Integer
        Dim dcCmsPsnKey As Decimal
        Dim dcCmsGdsKey As Decimal
        Dim iCmsDay As Integer
        Dim sCmsDate As String
        Dim dcCmsMiSu As Decimal
        Dim dcCmsMcSu As Decimal
        Dim dcCmsSaSu As Decimal
        Dim dcCmsHaSu As Decimal

        lRowCnt = 0
        GTrn = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        ' Clears this month's local CarMast rows inside the transaction, so the server rows
        ' replace them and are not added on top of them.
        GAdoCmd.CommandText = " Delete from CarMast Where CmsYear=" & iYear & " And CmsMon=" & iMon & " "
        iExecRows = GAdoCmd.ExecuteNonQuery()

        lRowCnt = 0
RtrySameLoop:
        ' One local insert per server row. An empty server month leaves the local month empty once
        ' the transaction commits.
        Do While GDtRd.Read
            lRowCnt = lRowCnt + 1
            ' A NULL in any numeric column becomes 0; both keys are held as Decimal.
            iOrd = GDtRd.GetOrdinal("CmsYear") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then iCmsYear = CInt(GDtRd.GetValue(iOrd)) Else iCmsYear = 0
            iOrd = GDtRd.GetOrdinal("CmsMon") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then iCmsMon = CInt(GDtRd.GetValue(iOrd)) Else iCmsMon = 0
            iOrd = GDtRd.GetOrdinal("CmsPsnKey") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcCmsPsnKey = CDec(GDtRd.GetValue(iOrd)) Else dcCmsPsnKey = 0
            iOrd = GDtRd.GetOrdinal("CmsGdsKey") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcCmsGdsKey = CDec(GDtRd.GetValue(iOrd)) Else dcCmsGdsKey = 0
            iOrd = GDtRd.GetOrdinal("CmsDay") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then iCmsDay = CInt(GDtRd.GetValue(iOrd)) Else iCmsDay = 0
            ' The date is trimmed, and a NULL becomes "". GetString needs a string-typed column.
            iOrd = GDtRd.GetOrdinal("CmsDate") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then sCmsDate = Trim(GDtRd.GetString(iOrd)) Else sCmsDate = ""
            iOrd = GDtRd.GetOrdinal("CmsMiSu") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcCmsMiSu = CDec(GDtRd.GetValue(iOrd)) Else dcCmsMiSu = 0
            iOrd = GDtRd.GetOrdinal("CmsMcSu") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcCmsMcSu = CDec(GDtRd.GetValue(iOrd)) Else dcCmsMcSu = 0
            iOrd = GDtRd.GetOrdinal("CmsSaSu") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcCmsSaSu = CDec(GDtRd.GetValue(iOrd)) Else dcCmsSaSu = 0
            iOrd = GDtRd.GetOrdinal("CmsHaSu") : If GDtRd.IsDBNull(iOrd).ToString = "False" Then dcCmsHaSu = CDec(GDtRd.GetValue(iOrd)) Else dcCmsHaSu = 0
            ' Rebuilt for each row, since the keys and quantities are concatenated into the VALUES
            ' list.
            GAdoCmd.CommandText = " Insert  into CarMast " & _
                     "         (  " & _
                     "          CmsYear, CmsMon, CmsPsnKey, " & _
                     "          CmsGdsKey, CmsDay, CmsDate, " & _
                     "          CmsMiSu, CmsMcSu, CmsSaSu, CmsHaSu " & _
                     "         ) " & _
                     " Values " & _
                     " ( " & _
                     "          " & iCmsYear & ", " & iCmsMon & ", " & dcCmsPsnKey & ", " & _
                     "          " & dcCmsGdsKey & ", " & iCmsDay & ", @CmsDate, " & _
                     "          " & dcCmsMiSu & ", " & dcCmsMcSu & ", " & dcCmsSaSu & ", " & dcCmsHaSu & " " & _
                     "         ) "
            GAdoCmd.Parameters.Clear()
            ' Only CmsDate travels as a parameter; the collection was cleared just before, so it
            ' is the only entry.
            GAdoCmd.Parameters.Add(New SqlCeParameter("@CmsDate", sCmsDate))
            iExecRows = GAdoCmd.ExecuteNonQuery()
            GAdoCmd.Parameters.Clear()
        Loop
        ' Commits the delete and all inserts together once the reader is exhausted.
        GTrn.Commit()
        Catch
            ' Undoes the delete and any inserts, then rethrows to ftRecvCarMast.
            If GTrn IsNot Nothing Then GTrn.Rollback()
            Throw
        Finally
            ' Clears the shared command's Transaction and closes the reader whatever the outcome.
            GAdoCmd.Transaction = Nothing
        GDtRd.Close()
        End Try
    End Sub

    '   함수설명 : 창고재고(BnkMast)를 Pc =>> Pda 로 저장한다. 
    Private Sub ftRecvBnkMast(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)
' Inclusive month walk for BnkMast that calls ftRecvBnkMastSub once per month. The label update
' and the month-13 rollover are the same as in the other drivers, and the start must not lie after
' the end.
RtrySameLoop:
        ChtMsg2Lbl.Text = "창고재고" : ChtMsg3Lbl.Text = "BnkMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]" : Call GtDoEvents()
        Call ftRecvBnkMastSub(iStYear, iStMon)
        If iStYear = iEdYear And iStMon = iEdMon Then
        Else
            iStMon = iStMon + 1
            If iStMon = 13 Then : iStYear = iStYear + 1 : iStMon = 1 : End If
            GoTo RtrySameLoop
        End If
    End Sub


#End Region

End Class
