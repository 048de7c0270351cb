Option Strict Off
Option Explicit On

Imports bbPdaApi
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces this device's MipGods lines for one year, month and direction with the server's
    ''' lines. iSel = 1 selects McgIO = 1; any other value selects McgIO = 2.
    ''' </summary>
    Private Sub ftRecvMipGodsSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iSel As Integer)

        '거래내역
        SAdoCmd.CommandText = " Select " _
                 & " McgYear, McgMon, McgIO, McgDay, " _
                 & "         McgDate, McgChtNo, McgSeq, " _
                 & "         McgGdsKey, McgSu, McgDanga, McgGdanga, " _
                 & "         McgHab, McgGum, McgBuga, McgNtx, McgZtax, " _
                 & "         McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk, " _
                 & "         McgSss1, McgSss2, McgSss3, McgSss4, McgSss5 " _
                 & " from    MipGods" _
                 & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") _
                 & " " _
                 & " Where   McgYear=" & iYear _
                 & " " _
                 & "   And   McgMon=" & iMon _
                 & " " _
                 & "   And   McgIO=" & IIf(iSel = 1, 1, 2) _
                 & " " _
                 & " Order by McgYear, McgMon, McgIO, McgDay, McgChtNo, McgSeq "

        ' The server query runs before the local delete, so if it throws, the device's existing
        ' lines for the month are left in place.
        Dim SreadMipGods As System.Data.SqlClient.SqlDataReader = SAdoCmd.ExecuteReader
        ' The local transaction starts only after the server reader is open, and the delete and
        ' every insert below join it. If any step fails, the delete is undone along with the
        ' inserts, so the device keeps its old lines for the month.
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        ' GAdoCmd is shared by every receive method. The transaction is attached here and detached
        ' again in Finally, so the next method's commands start with no transaction set.
        GAdoCmd.Transaction = GTrn
        ' The Try begins before the delete, so the Catch's rollback also covers the delete, not
        ' only the inserts.
        Try

        Dim iCnt As Long

        ' This filter must match the server query's Where clause (same year, month and McgIO
        ' value) so exactly the rows being received are removed first.
        GAdoCmd.CommandText = " Delete from MipGods Where McgYear=" & iYear & " And McgMon=" & iMon & " " _
                            & IIf(iSel = 1, " And McgIO=1 ", " And McgIO=2 ")
        ' If the insert loop throws later, the rollback in Catch restores the rows removed here.
        iCnt = GAdoCmd.ExecuteNonQuery

        ' The delete count is discarded and iCnt is reused to count received rows.
        iCnt = 0

        ' Rows arrive ordered by day, voucher number and sequence, and they are inserted in that
        ' order. If the server has no rows for the month, the loop body never runs, and the commit
        ' leaves the month empty on the device.
        Do While SreadMipGods.Read
            iCnt = iCnt + 1

            ' VB does not reset locals declared inside a loop on each pass. Every variable below
            ' is set on each pass by one branch of its If/Else, so no value from an earlier row
            ' reaches the next insert.
            Dim lInsRows As Long
            Dim OrdNum As Integer, IsDBNullCheck As Boolean
            ' The target types matter. Year, month, IO, day and sequence are Integer, voucher
            ' number and flags are Long, and keys and amounts are Decimal. A server value that
            ' does not fit throws during the implicit conversion, which rolls back the whole
            ' month.
            Dim iRMcgYear As Integer, iRMcgMon As Integer, iRMcgIO As Integer, iRMcgDay As Integer
            Dim sRMcgDate As String, iRMcgChtNo As Long, iRMcgSeq As Integer
            Dim rMcgGdsKey As Decimal, rMcgSu As Decimal, rMcgDanga As Decimal, rMcgGdanga As Decimal
            Dim rMcgHab As Decimal, rMcgGum As Decimal, rMcgBuga As Decimal, rMcgNtx As Decimal, rMcgZtax As Decimal
            Dim iRMcgPasonChk As Long, rMcgPdanga As Decimal, rMcgIik As Decimal, rMcgChaek As Decimal, iRMcgChaChk As Long
            Dim iRMcgSss1 As Long, iRMcgSss2 As Long, iRMcgSss3 As Long, iRMcgSss4 As Long, iRMcgSss5 As Long

            ' Every column follows the same pattern: a NULL becomes 0, or an empty string for
            ' McgDate. The value is then converted to the local variable's type implicitly, since
            ' Option Strict is Off.
            OrdNum = SreadMipGods.GetOrdinal("McgYear")
            ' The check has to come before GetValue. For a NULL column GetValue returns
            ' DBNull.Value, and converting that to a number would throw.
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            ' Boolean.ToString yields "True" or "False", so this test acts as Not IsDBNullCheck.
            ' The single-line If holds both branches, and exactly one assignment runs.
            If IsDBNullCheck.ToString = "False" Then iRMcgYear = SreadMipGods.GetValue(OrdNum) Else iRMcgYear = 0
            OrdNum = SreadMipGods.GetOrdinal("McgMon")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then iRMcgMon = SreadMipGods.GetValue(OrdNum) Else iRMcgMon = 0
            OrdNum = SreadMipGods.GetOrdinal("McgIO")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            ' The IO value is copied as the server sends it. Because the select filtered on 1 or
            ' 2, it matches the value used in the local delete.
            If IsDBNullCheck.ToString = "False" Then iRMcgIO = SreadMipGods.GetValue(OrdNum) Else iRMcgIO = 0

            OrdNum = SreadMipGods.GetOrdinal("McgDay")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then iRMcgDay = SreadMipGods.GetValue(OrdNum) Else iRMcgDay = 0
            OrdNum = SreadMipGods.GetOrdinal("McgDate")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            ' The date is trimmed because it goes into the insert as the @McgDate parameter. All
            ' other values are written into the SQL text as literals.
            If IsDBNullCheck.ToString = "False" Then sRMcgDate = Trim(SreadMipGods.GetString(OrdNum)) Else sRMcgDate = ""
            OrdNum = SreadMipGods.GetOrdinal("McgChtNo")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            ' The voucher number is held as Long, so a value above the Integer range still fits.
            If IsDBNullCheck.ToString = "False" Then iRMcgChtNo = SreadMipGods.GetValue(OrdNum) Else iRMcgChtNo = 0
            OrdNum = SreadMipGods.GetOrdinal("McgSeq")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then iRMcgSeq = SreadMipGods.GetValue(OrdNum) Else iRMcgSeq = 0

            OrdNum = SreadMipGods.GetOrdinal("McgGdsKey")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            ' The goods key is Decimal, so no fractional part is lost and no overflow occurs for
            ' large key values.
            If IsDBNullCheck.ToString = "False" Then rMcgGdsKey = SreadMipGods.GetValue(OrdNum) Else rMcgGdsKey = 0
            OrdNum = SreadMipGods.GetOrdinal("McgSu")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then rMcgSu = SreadMipGods.GetValue(OrdNum) Else rMcgSu = 0
            OrdNum = SreadMipGods.GetOrdinal("McgDanga")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then rMcgDanga = SreadMipGods.GetValue(OrdNum) Else rMcgDanga = 0
            OrdNum = SreadMipGods.GetOrdinal("McgGdanga")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then rMcgGdanga = SreadMipGods.GetValue(OrdNum) Else rMcgGdanga = 0

            OrdNum = SreadMipGods.GetOrdinal("McgHab")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then rMcgHab = SreadMipGods.GetValue(OrdNum) Else rMcgHab = 0
            OrdNum = SreadMipGods.GetOrdinal("McgGum")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then rMcgGum = SreadMipGods.GetValue(OrdNum) Else rMcgGum = 0
            OrdNum = SreadMipGods.GetOrdinal("McgBuga")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then rMcgBuga = SreadMipGods.GetValue(OrdNum) Else rMcgBuga = 0
            OrdNum = SreadMipGods.GetOrdinal("McgNtx")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then rMcgNtx = SreadMipGods.GetValue(OrdNum) Else rMcgNtx = 0
            OrdNum = SreadMipGods.GetOrdinal("McgZtax")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then rMcgZtax = SreadMipGods.GetValue(OrdNum) Else rMcgZtax = 0

            OrdNum = SreadMipGods.GetOrdinal("McgPasonChk")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            ' The flag is read into a Long and normalised after all columns are read.
            If IsDBNullCheck.ToString = "False" Then iRMcgPasonChk = SreadMipGods.GetValue(OrdNum) Else iRMcgPasonChk = 0
            OrdNum = SreadMipGods.GetOrdinal("McgPdanga")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then rMcgPdanga = SreadMipGods.GetValue(OrdNum) Else rMcgPdanga = 0
            OrdNum = SreadMipGods.GetOrdinal("McgIik")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then rMcgIik = SreadMipGods.GetValue(OrdNum) Else rMcgIik = 0
            OrdNum = SreadMipGods.GetOrdinal("McgChaek")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then rMcgChaek = SreadMipGods.GetValue(OrdNum) Else rMcgChaek = 0
            OrdNum = SreadMipGods.GetOrdinal("McgChaChk")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then iRMcgChaChk = SreadMipGods.GetValue(OrdNum) Else iRMcgChaChk = 0

            OrdNum = SreadMipGods.GetOrdinal("McgSss1")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then iRMcgSss1 = SreadMipGods.GetValue(OrdNum) Else iRMcgSss1 = 0
            OrdNum = SreadMipGods.GetOrdinal("McgSss2")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then iRMcgSss2 = SreadMipGods.GetValue(OrdNum) Else iRMcgSss2 = 0
            OrdNum = SreadMipGods.GetOrdinal("McgSss3")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then iRMcgSss3 = SreadMipGods.GetValue(OrdNum) Else iRMcgSss3 = 0
            OrdNum = SreadMipGods.GetOrdinal("McgSss4")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then iRMcgSss4 = SreadMipGods.GetValue(OrdNum) Else iRMcgSss4 = 0
            OrdNum = SreadMipGods.GetOrdinal("McgSss5")
            IsDBNullCheck = SreadMipGods.IsDBNull(OrdNum)
            If IsDBNullCheck.ToString = "False" Then iRMcgSss5 = SreadMipGods.GetValue(OrdNum) Else iRMcgSss5 = 0

            ' Any nonzero McgPasonChk is stored as 1, so the device only ever holds 0 or 1 here.
            If iRMcgPasonChk <> 0 Then
                iRMcgPasonChk = 1
            End If

            ' The statement text is rebuilt for every row because the values are embedded in it.
            ' For example, year 2024, month 5, IO 1 and day 3 begin the Values list as "2024, 5,
            ' 1, 3".
            GAdoCmd.CommandText = " Insert  into MipGods " _
                        & "         (  " _
                        & "          McgYear, McgMon, McgIO, McgDay, " _
                        & "          McgDate, McgChtNo, McgSeq, " _
                        & "          McgGdsKey, McgSu, McgDanga, McgGdanga, " _
                        & "          McgHab, McgGum, McgBuga, McgNtx, McgZtax, " _
                        & "          McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk, " _
                        & "          McgSss1, McgSss2, McgSss3, McgSss4, McgSss5 " _
                        & "         ) " _
                        & " Values " _
                        & " (  " _
                        & "          " & iRMcgYear & ", " & iRMcgMon & ", " & iRMcgIO & ", " & iRMcgDay & ", " _
                        & "          @McgDate, " & iRMcgChtNo & ", " & iRMcgSeq & ", " _
                        & "          " & rMcgGdsKey & ", " & rMcgSu & ", " & rMcgDanga & ", " & rMcgGdanga & ", " _
                        & "          " & rMcgHab & ", " & rMcgGum & ", " & rMcgBuga & ", " & rMcgNtx & ", " & rMcgZtax & ", " _
                        & "          " & iRMcgPasonChk & ", " & rMcgPdanga & ", " & rMcgIik & ", " & rMcgChaek & ", " & iRMcgChaChk & ", " _
                        & "          " & iRMcgSss1 & ", " & iRMcgSss2 & ", " & iRMcgSss3 & ", " & iRMcgSss4 & ", " & iRMcgSss5 _
                        & "          ) "
            ' Clearing before adding keeps exactly one @McgDate on the shared GAdoCmd for each
            ' insert.
            GAdoCmd.Parameters.Clear()
            ' AddWithValue takes the parameter type from the String value. An empty string is
            ' bound for a NULL date.
            GAdoCmd.Parameters.AddWithValue("@McgDate", sRMcgDate)
            ' Any error from this insert leaves the loop and goes to Catch, where the whole month
            ' is rolled back.
            lInsRows = GAdoCmd.ExecuteNonQuery
            ' Cleared again so the next command run on GAdoCmd does not carry this row's
            ' parameter.
            GAdoCmd.Parameters.Clear()
        Loop
        ' On the normal path the reader is closed only after every row is inserted, since rows are
        ' inserted while it is still being read.
        GTrn.Commit()
        Catch
            ' The rollback undoes this month's delete and every insert made so far. Months
            ' committed by earlier calls of this Sub are not affected.
            GTrn.Rollback()
            ' The bare Throw rethrows the same exception, so after the rollback the caller still
            ' sees the failure and its original stack trace.
            Throw
        Finally
            ' This runs on both success and failure. It leaves GAdoCmd without a finished
            ' transaction before any later command uses it.
            GAdoCmd.Transaction = Nothing
            ' SqlClient does not let a connection run another command while a reader is still open
            ' on it. Closing the reader here frees SAdoCmd's connection for the next select.
            SreadMipGods.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Receives vouchers one month at a time, from the start month to the end month inclusive. The
    ''' end month must be on or after the start month, or the exit test below is never met.
    ''' </summary>
    Private Sub ftRecvExtChit(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer, ByVal iSel As Integer)
        ' The exit test sits at the end of the body, so at least one month is always received.
        Do
            ' iSel only changes the label here. It is passed unchanged to ftRecvExtChitSub, where
            ' it chooses the EctIO filter.
            If iSel = 1 Then
                ChtMsg2Lbl.Text = "차량전표"
            Else
                ChtMsg2Lbl.Text = "기타전표"
            End If
            ' The labels are refreshed before each month so the screen shows which month is being
            ' received.
            ChtMsg3Lbl.Text = "ExtChit[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"
            ' The call sits between updating the labels and starting the blocking receive for the
            ' month.
            GtDoEvents
            ' Each month commits in its own transaction inside the Sub. If a later month fails,
            ' earlier months stay committed, and the exception ends this loop, so no further
            ' months are fetched.
            ftRecvExtChitSub(iStYear, iStMon, iSel)
            ' The test runs before the month advances, so the end month itself is received. When
            ' start equals end, exactly one month is received.
            If iStYear = iEdYear And iStMon = iEdMon Then Exit Do
            iStMon = iStMon + 1
            ' December rolls over to January of the next year, e.g. 2023/12 is followed by
            ' 2024/01.
            If iStMon = 13 Then iStYear = iStYear + 1 : iStMon = 1
        Loop

    End Sub

    ''' <summary>
    ''' Replaces this device's ExtChit rows for one year, month and kind with the server's rows.
    ''' iSel = 1 selects EctIO = 1; any other value selects EctIO &gt; 1, as gtRecvExtChitSub does.
    ''' </summary>
    Private Sub ftRecvExtChitSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iSel As Integer)
        ' When fiWelderixMultiTable is 1, the text from GsYyMm(iYear, iMon) is appended to the
        ' server table name, so each month is read from its own table. The local delete and insert
        ' always use the plain ExtChit table.
        SAdoCmd.CommandText = " Select  EctYear, EctMon, EctIO, EctDay, " _
                 & "         EctDate, EctChtNo, EctSangHa, " _
                 & "         EctPsnKey, EctTrsKey, EctBankKey, EctBank2Key, " _
                 & "         EctBigo1, EctBigo2, EctWrtDate, EctWrtTime, " _
                 & "         EctSss1, EctSss2, EctSss3, EctSss4, EctSss5, " _
                 & "         EctSss6, EctSss7, EctSss8, EctSss9, EctSss10 " _
                 & " from    ExtChit" & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " _
                 & " Where   EctYear=" & iYear & " " _
                 & "   And   EctMon=" & iMon & " " _
                 & "   And   " & IIf(iSel = 1, "EctIO=1", "EctIO>1") & " " _
                 & " Order by EctYear, EctMon, EctIO, EctDay, EctChtNo "
        ' As in ftRecvMipGodsSub, the server select runs before the local transaction starts, so a
        ' failing select changes nothing on the device.
        Dim SRdr As System.Data.SqlClient.SqlDataReader = SAdoCmd.ExecuteReader
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try
        Dim iCnt As Long

        ' Year and month are bound as parameters, while the IO condition is built as text. It must
        ' match the select's condition: iSel = 1 removes only EctIO = 1, and any other value
        ' removes every EctIO above 1.
        GAdoCmd.CommandText = " Delete from ExtChit Where EctYear=@EctYear And EctMon=@EctMon And " & IIf(iSel = 1, "EctIO=1", "EctIO>1")
        ' The shared command may still hold parameters from an earlier statement, so they are
        ' cleared before these two are added.
        GAdoCmd.Parameters.Clear()
        GAdoCmd.Parameters.AddWithValue("@EctYear", iYear)
        GAdoCmd.Parameters.AddWithValue("@EctMon", iMon)
        iCnt = GAdoCmd.ExecuteNonQuery
        ' This leaves the collection empty before the loop, so each pass binds exactly the 25
        ' parameters the insert names.
        GAdoCmd.Parameters.Clear()

        ' The insert text is set once and reused for every row, and only the parameter values
        ' change. Each @ name here must be added in the loop, or the insert fails.
        GAdoCmd.CommandText = " Insert  into ExtChit " _
                 & "         ( " _
                 & "          EctYear, EctMon, EctIO, EctDay, " _
                 & "          EctDate, EctChtNo, EctSangHa, " _
                 & "          EctPsnKey, EctTrsKey, EctBankKey, EctBank2Key, " _
                 & "          EctBigo1, EctBigo2, EctWrtDate, EctWrtTime, " _
                 & "          EctSss1, EctSss2, EctSss3, EctSss4, EctSss5, " _
                 & "          EctSss6, EctSss7, EctSss8, EctSss9, EctSss10 " _
                 & "         ) " _
                 & " Values " _
                 & " ( " _
                 & "          @EctYear, @EctMon, @EctIO, @EctDay, " _
                 & "          @EctDate, @EctChtNo, @EctSangHa, " _
                 & "          @EctPsnKey, @EctTrsKey, @EctBankKey, @EctBank2Key, " _
                 & "          @EctBigo1, @EctBigo2, @EctWrtDate, @EctWrtTime, " _
                 & "          @EctSss1, @EctSss2, @EctSss3, @EctSss4, @EctSss5, " _
                 & "          @EctSss6, @EctSss7, @EctSss8, @EctSss9, @EctSss10 " _
                 & "         ) "
        ' On every pass the current server row is bound into all 25 parameters and inserted before
        ' the next Read.
        Do While SRdr.Read
            ' NULL becomes 0 or "", text is trimmed. EctSangHa is a bit on the server and is stored
            ' as 0/1; EctSss1 is always stored as 0, as in gtRecvExtChitSub.
            With GAdoCmd.Parameters
                ' CInt and CLng convert each helper result to the column's integer type. A value
                ' out of range throws, and Catch then rolls back the month.
                .AddWithValue("@EctYear", CInt(GcGetNullValueC(SRdr, "EctYear"))) : .AddWithValue("@EctMon", CInt(GcGetNullValueC(SRdr, "EctMon")))
                .AddWithValue("@EctIO", CInt(GcGetNullValueC(SRdr, "EctIO"))) : .AddWithValue("@EctDay", CInt(GcGetNullValueC(SRdr, "EctDay")))
                .AddWithValue("@EctDate", GsGetNullStringC(SRdr, "EctDate")) : .AddWithValue("@EctChtNo", CLng(GcGetNullValueC(SRdr, "EctChtNo")))
                .AddWithValue("@EctSangHa", CInt(GiGetNullBitC(SRdr, "EctSangHa")))
                ' The four keys are passed without conversion, so their parameter types follow
                ' whatever the helper returns.
                .AddWithValue("@EctPsnKey", GcGetNullValueC(SRdr, "EctPsnKey")) : .AddWithValue("@EctTrsKey", GcGetNullValueC(SRdr, "EctTrsKey"))
                .AddWithValue("@EctBankKey", GcGetNullValueC(SRdr, "EctBankKey")) : .AddWithValue("@EctBank2Key", GcGetNullValueC(SRdr, "EctBank2Key"))
                .AddWithValue("@EctBigo1", GsGetNullStringC(SRdr, "EctBigo1")) : .AddWithValue("@EctBigo2", GsGetNullStringC(SRdr, "EctBigo2"))
                .AddWithValue("@EctWrtDate", GsGetNullStringC(SRdr, "EctWrtDate")) : .AddWithValue("@EctWrtTime", GsGetNullStringC(SRdr, "EctWrtTime"))
                .AddWithValue("@EctSss1", 0L) : .AddWithValue("@EctSss2", CLng(GcGetNullValueC(SRdr, "EctSss2")))
                .AddWithValue("@EctSss3", CLng(GcGetNullValueC(SRdr, "EctSss3"))) : .AddWithValue("@EctSss4", CLng(GcGetNullValueC(SRdr, "EctSss4")))
                .AddWithValue("@EctSss5", CLng(GcGetNullValueC(SRdr, "EctSss5"))) : .AddWithValue("@EctSss6", CLng(GcGetNullValueC(SRdr, "EctSss6")))
                .AddWithValue("@EctSss7", CLng(GcGetNullValueC(SRdr, "EctSss7"))) : .AddWithValue("@EctSss8", CLng(GcGetNullValueC(SRdr, "EctSss8")))
                .AddWithValue("@EctSss9", CLng(GcGetNullValueC(SRdr, "EctSss9"))) : .AddWithValue("@EctSss10", CLng(GcGetNullValueC(SRdr, "EctSss10")))
            End With
            ' iCnt is overwritten by each insert's row count, so after the loop it holds only the
            ' last insert's count.
            iCnt = GAdoCmd.ExecuteNonQuery
            ' This clear is needed because the next pass adds all 25 names again. Without it, each
            ' name would be added a second time.
            GAdoCmd.Parameters.Clear()
        Loop
        ' The commit is reached only after Read returns False, so every server row for the month
        ' has been inserted by then.
        GTrn.Commit()
        Catch
            ' This undoes the delete and all inserts of this month only.
            GTrn.Rollback()
            ' The failure is passed on to ftRecvExtChit, which then stops receiving further
            ' months.
            Throw
        Finally
            ' The transaction is detached in both outcomes, before the next receive step reuses
            ' GAdoCmd.
            GAdoCmd.Transaction = Nothing
        ' Closing the reader frees the server connection for the next month's select.
        SRdr.Close()
        End Try
    End Sub

    '   함수설명 : 차량/기타전표 내역(ExtGods)을 Pc =>> Pda 로 저장한다.
    Private Sub ftRecvExtGods(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer, ByVal iSel As Integer)
        ' The walk is the same as in ftRecvExtChit. For example, a start and end of 2024/03 gives
        ' a single call, and an end earlier than the start is never matched.
        Do
            ' This single-line If/Else only sets the label. The EcgIO filter is chosen inside
            ' ftRecvExtGodsSub.
            If iSel = 1 Then ChtMsg2Lbl.Text = "차량전표" Else ChtMsg2Lbl.Text = "기타전표"
            ChtMsg3Lbl.Text = "ExtGods[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"
            GtDoEvents()
            ' Each call commits or rolls back one month on its own, so an exception here leaves
            ' earlier months in place.
            ftRecvExtGodsSub(iStYear, iStMon, iSel)
            If iStYear = iEdYear And iStMon = iEdMon Then Exit Do
            iStMon = iStMon + 1
            ' The colon keeps both statements under Then, so the year is increased only on the
            ' step from month 12 to 13.
            If iStMon = 13 Then iStYear = iStYear + 1 : iStMon = 1
        Loop
    End Sub

    ''' <summary>
    ''' Replaces this device's ExtGods lines for one year, month and kind with the server's lines.
    ''' iSel = 1 selects EcgIO = 1; any other value selects EcgIO &gt; 1, as gtRecvExtGodsSub does.
    ''' </summary>
    Private Sub ftRecvExtGodsSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iSel As Integer)
        ' Fourteen columns are read here, and the same month-table suffix rule as in ExtChit
        ' applies to the server table name.
        SAdoCmd.CommandText = " Select  EcgYear, EcgMon, EcgIO, EcgDay, " _
                 & "         EcgDate, EcgChtNo, EcgSeq, EcgGdsKey, EcgSu, " _
                 & "         EcgSss1, EcgSss2, EcgSss3, EcgSss4, EcgSss5 " _
                 & " from    ExtGods" & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " _
                 & " Where   EcgYear=" & iYear & " " _
                 & "   And   EcgMon=" & iMon & " " _
                 & "   And   " & IIf(iSel = 1, "EcgIO=1", "EcgIO>1") & " " _
                 & " Order by EcgYear, EcgMon, EcgIO, EcgDay, EcgChtNo, EcgSeq "
        ' The server select is opened before the local transaction, so if it fails, no local rows
        ' have been touched.
        Dim SRdr As System.Data.SqlClient.SqlDataReader = SAdoCmd.ExecuteReader
        ' The delete and all inserts below share this transaction, so each month is replaced
        ' either fully or not at all.
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try
        Dim iCnt As Long

        ' This IO condition has to match the select's: EcgIO = 1 for iSel = 1, otherwise every
        ' EcgIO above 1. If they differed, some lines would be left behind or removed without
        ' being replaced.
        GAdoCmd.CommandText = " Delete from ExtGods Where EcgYear=@EcgYear And EcgMon=@EcgMon And " & IIf(iSel = 1, "EcgIO=1", "EcgIO>1")
        GAdoCmd.Parameters.Clear()
        GAdoCmd.Parameters.AddWithValue("@EcgYear", iYear)
        GAdoCmd.Parameters.AddWithValue("@EcgMon", iMon)
        iCnt = GAdoCmd.ExecuteNonQuery
        ' Clearing leaves the collection empty before the loop adds the 14 insert parameters for
        ' each row.
        GAdoCmd.Parameters.Clear()

        ' The insert has 14 placeholders, one for each selected column, and the text is set once
        ' for all rows.
        GAdoCmd.CommandText = " Insert  into ExtGods " _
                 & "         ( " _
                 & "          EcgYear, EcgMon, EcgIO, EcgDay, " _
                 & "          EcgDate, EcgChtNo, EcgSeq, EcgGdsKey, EcgSu, " _
                 & "          EcgSss1, EcgSss2, EcgSss3, EcgSss4, EcgSss5 " _
                 & "         ) " _
                 & " Values " _
                 & " ( " _
                 & "          @EcgYear, @EcgMon, @EcgIO, @EcgDay, " _
                 & "          @EcgDate, @EcgChtNo, @EcgSeq, @EcgGdsKey, @EcgSu, " _
                 & "          @EcgSss1, @EcgSss2, @EcgSss3, @EcgSss4, @EcgSss5 " _
                 & "         ) "
        Do While SRdr.Read
            With GAdoCmd.Parameters
                ' CInt and CLng throw on values outside their range, which sends control to Catch
                ' and rolls back the month.
                .AddWithValue("@EcgYear", CInt(GcGetNullValueC(SRdr, "EcgYear"))) : .AddWithValue("@EcgMon", CInt(GcGetNullValueC(SRdr, "EcgMon")))
                .AddWithValue("@EcgIO", CInt(GcGetNullValueC(SRdr, "EcgIO"))) : .AddWithValue("@EcgDay", CInt(GcGetNullValueC(SRdr, "EcgDay")))
                .AddWithValue("@EcgDate", GsGetNullStringC(SRdr, "EcgDate")) : .AddWithValue("@EcgChtNo", CLng(GcGetNullValueC(SRdr, "EcgChtNo")))
                .AddWithValue("@EcgSeq", CInt(GcGetNullValueC(SRdr, "EcgSeq")))
                ' The goods key and quantity are bound as the helper returns them, with no integer
                ' conversion, so a fractional quantity is not cut off here.
                .AddWithValue("@EcgGdsKey", GcGetNullValueC(SRdr, "EcgGdsKey")) : .AddWithValue("@EcgSu", GcGetNullValueC(SRdr, "EcgSu"))
                ' Unlike ExtChit's EctSss1, EcgSss1 is copied from the server value.
                .AddWithValue("@EcgSss1", CLng(GcGetNullValueC(SRdr, "EcgSss1"))) : .AddWithValue("@EcgSss2", CLng(GcGetNullValueC(SRdr, "EcgSss2")))
                .AddWithValue("@EcgSss3", CLng(GcGetNullValueC(SRdr, "EcgSss3"))) : .AddWithValue("@EcgSss4", CLng(GcGetNullValueC(SRdr, "EcgSss4")))
                .AddWithValue("@EcgSss5", CLng(GcGetNullValueC(SRdr, "EcgSss5")))
            End With
            iCnt = GAdoCmd.ExecuteNonQuery
            ' The collection must be empty before the next pass adds the same 14 names again.
            GAdoCmd.Parameters.Clear()
        Loop
        ' The commit runs only after every server row for the month has been inserted.
        GTrn.Commit()
        Catch
            ' The rollback restores this month's lines as they were before the delete.
            GTrn.Rollback()
            Throw
        Finally
            GAdoCmd.Transaction = Nothing
        ' The reader is closed on both paths, so SAdoCmd's connection is free for the next month's
        ' select.
        SRdr.Close()
        End Try
    End Sub
End Class
