' Copies purchase and sales slip data from a SQL Server database into the local SQL Server CE
' database, one month at a time. ftRecvMipChitSub reads one month of MipChit rows for one
' direction through SAdoCmd and rewrites them locally through GAdoCmd. It replaces the local rows
' inside a single local transaction. ftRecvMipGods steps through a range of months, updating the
' progress labels and calling ftRecvMipGodsSub once per month. Both rely on SAdoCmd and GAdoCmd
' already having open connections.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports bbpdaapi.CEGWD500
Imports bbpdaapi.Declare2
Imports bbpdaapi.ceGwd500Type
Imports bbpdaapi.ceType500All
Imports bbpdaapi.PdaCmd_Type
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports 유비무환forPDA.basSqlSec090
Imports 유비무환forPDA.basSqlSec091
Imports 유비무환forPDA.basSqlSec160
Imports 유비무환forPDA.basSqlSec170
Imports 유비무환forPDA.basSqlSec180

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

#Region "자동변환"

#End Region


    ''' <summary>
    ''' Replaces the local MipChit rows for one year, month and direction with the server's rows.
    ''' iSel = 1 selects MctIO = 1, and any other value selects MctIO = 2, so iSel = 0 also means 2.
    ''' When fiWelderixMultiTable is 1, the server table name gets the suffix returned by GsYyMm for
    ''' that month, while the local table is always plain MipChit.
    ''' </summary>
    Private Sub ftRecvMipChitSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iSel As Integer)
        'INPUT 매입
        SAdoCmd.CommandText = " Select  MctYear, MctMon, MctIO, " _
                            & "         MctDay, MctDate, MctChtNo, " _
                            & "         MctGubun, MctTax, MctCarBank, " _
                            & "         MctPsnKey, MctTrsKey, MctBankKey, " _
                            & "         MctHab, MctGum, MctBuga, MctNtx, MctZtax, " _
                            & "         MctDc, MctJikup, MctMiji, " _
                            & "         MctBanpum, MctPason, MctIik, MctIrt1, MctIrt2, " _
                            & "         MctChaek, MctUnban, MctSangha, " _
                            & "         MctBigo1, MctBigo2, MctWrtDate, MctWrtTime, " _
                            & "         MctSss1, MctSss2, MctSss3, MctSss4, MctSss5, " _
                            & "         MctSss6, MctSss7, MctSss8, MctSss9, MctSss10 " _
                            & " from    MipChit" & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") _
                            & " " _
                            & " Where   MctYear=" & iYear & " " _
                            & "   And   MctMon=" & iMon & " " _
                            & "   And   MctIO=" & IIf(iSel = 1, 1, 2) _
                            & " " _
                            & " Order by MctYear, MctMon, MctIO, MctDay, MctChtNo "
        ' The server reader stays open through the whole loop and is closed only in Finally. Until
        ' then, SAdoCmd's connection is occupied by this reader.
        Dim SRdr As SqlClient.SqlDataReader
        SRdr = SAdoCmd.ExecuteReader
        ' The transaction is on the local CE connection only, so it covers the delete and the
        ' inserts but not the server read.
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try

        ' One transaction wraps this delete and the inserts below. The month's local rows for this
        ' direction are gone even if the server returned no rows, and a failure partway rolls
        ' them back.
        GAdoCmd.CommandText = " Delete from MipChit Where MctYear=" & iYear & " And MctMon=" & iMon & " " _
                              & IIf(iSel = 1, " And MctIO=1 ", " And MctIO=2 ")
        Dim lRowsAffected As Long
        lRowsAffected = GAdoCmd.ExecuteNonQuery

        Dim LCnt As Long
        LCnt = 0
        ' Each server row becomes exactly one local insert. Rows arrive ordered by day and slip
        ' number, so they are inserted in that order.
        While SRdr.Read
            LCnt = LCnt + 1


            ' These locals are declared inside the loop but get a fresh value on every pass
            ' through the reads below, so nothing carries over from the previous row.
            Dim LiCarBank As Integer
            Dim LsBigo1, LsBigo2 As String
            Dim LfBanpum As Decimal
            Dim LfPason As Decimal
            Dim LfMiji As Decimal
            Dim LfNtx As Decimal
            Dim LfZTax As Decimal
            Dim LfChaek As Decimal
            Dim LfJikup As Decimal
            Dim LfIik As Decimal
            Dim LfIrt1, LfIrt2 As Decimal

            Dim LiYear As Integer
            Dim LiMon As Integer
            Dim LiIO As Integer
            Dim LiDay As Integer
            Dim LsDate As String
            Dim LlChtNo As Long
            Dim LiGubun As Integer
            Dim LiTax As Integer
            Dim LfPsnKey As Decimal
            Dim LfTrsKey As Decimal
            Dim LfBankKey As Decimal
            Dim LfHab As Decimal
            Dim LfGum As Decimal
            Dim LfBuga As Decimal
            Dim LfDc As Decimal
            Dim LfUnban As Decimal
            Dim LfSangha As Decimal
            Dim LsWrtDate As String
            Dim LsWrtTime As String
            Dim LlSs1, LlSs2, LlSs3, LlSs4, LlSs5, LlSs6, LlSs7, LlSs8, LlSs9, LlSs10 As Long

            Dim iCol As Integer

            ' Each column is found by name, so the order of the SELECT list does not matter. A
            ' NULL becomes 0 for numbers and an empty string for text. The typed assignment
            ' converts at run time under Option Strict Off. A value that does not fit, such as a
            ' non-numeric value going into an Integer, throws and rolls back the whole month.
            iCol = SRdr.GetOrdinal("MctYear")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LiYear = SRdr.GetValue(iCol) Else LiYear = 0

            iCol = SRdr.GetOrdinal("MctMon")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LiMon = SRdr.GetValue(iCol) Else LiMon = 0

            iCol = SRdr.GetOrdinal("MctIO")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LiIO = SRdr.GetValue(iCol) Else LiIO = 0

            iCol = SRdr.GetOrdinal("MctDay")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LiDay = SRdr.GetValue(iCol) Else LiDay = 0

            iCol = SRdr.GetOrdinal("MctDate")
            ' Text columns are trimmed of surrounding spaces before being stored locally.
            If SRdr.IsDBNull(iCol).ToString = "False" Then LsDate = Trim(SRdr.GetString(iCol)) Else LsDate = ""

            iCol = SRdr.GetOrdinal("MctChtNo")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LlChtNo = SRdr.GetValue(iCol) Else LlChtNo = 0

            iCol = SRdr.GetOrdinal("MctGubun")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LiGubun = SRdr.GetValue(iCol) Else LiGubun = 0

            iCol = SRdr.GetOrdinal("MctTax")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LiTax = SRdr.GetValue(iCol) Else LiTax = 0

            iCol = SRdr.GetOrdinal("MctCarBank")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LiCarBank = SRdr.GetValue(iCol) Else LiCarBank = 0

            iCol = SRdr.GetOrdinal("MctPsnKey")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfPsnKey = SRdr.GetValue(iCol) Else LfPsnKey = 0

            iCol = SRdr.GetOrdinal("MctTrsKey")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfTrsKey = SRdr.GetValue(iCol) Else LfTrsKey = 0

            iCol = SRdr.GetOrdinal("MctBankKey")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfBankKey = SRdr.GetValue(iCol) Else LfBankKey = 0

            iCol = SRdr.GetOrdinal("MctHab")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfHab = SRdr.GetValue(iCol) Else LfHab = 0

            iCol = SRdr.GetOrdinal("MctGum")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfGum = SRdr.GetValue(iCol) Else LfGum = 0

            iCol = SRdr.GetOrdinal("MctBuga")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfBuga = SRdr.GetValue(iCol) Else LfBuga = 0

            iCol = SRdr.GetOrdinal("MctNtx")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfNtx = SRdr.GetValue(iCol) Else LfNtx = 0

            iCol = SRdr.GetOrdinal("MctZtax")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfZTax = SRdr.GetValue(iCol) Else LfZTax = 0

            iCol = SRdr.GetOrdinal("MctDc")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfDc = SRdr.GetValue(iCol) Else LfDc = 0

            iCol = SRdr.GetOrdinal("MctJikup")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfJikup = SRdr.GetValue(iCol) Else LfJikup = 0

            iCol = SRdr.GetOrdinal("MctMiji")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfMiji = SRdr.GetValue(iCol) Else LfMiji = 0

            iCol = SRdr.GetOrdinal("MctBanpum")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfBanpum = SRdr.GetValue(iCol) Else LfBanpum = 0

            iCol = SRdr.GetOrdinal("MctPason")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfPason = SRdr.GetValue(iCol) Else LfPason = 0

            iCol = SRdr.GetOrdinal("MctIik")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfIik = SRdr.GetValue(iCol) Else LfIik = 0

            iCol = SRdr.GetOrdinal("MctIrt1")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfIrt1 = SRdr.GetValue(iCol) Else LfIrt1 = 0

            iCol = SRdr.GetOrdinal("MctIrt2")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfIrt2 = SRdr.GetValue(iCol) Else LfIrt2 = 0

            iCol = SRdr.GetOrdinal("MctChaek")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfChaek = SRdr.GetValue(iCol) Else LfChaek = 0

            iCol = SRdr.GetOrdinal("MctUnban")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfUnban = SRdr.GetValue(iCol) Else LfUnban = 0

            iCol = SRdr.GetOrdinal("MctSangha")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LfSangha = SRdr.GetValue(iCol) Else LfSangha = 0

            iCol = SRdr.GetOrdinal("MctBigo1")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LsBigo1 = Trim(SRdr.GetString(iCol)) Else LsBigo1 = ""

            iCol = SRdr.GetOrdinal("MctBigo2")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LsBigo2 = Trim(SRdr.GetString(iCol)) Else LsBigo2 = ""

            iCol = SRdr.GetOrdinal("MctWrtDate")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LsWrtDate = Trim(SRdr.GetString(iCol)) Else LsWrtDate = ""

            iCol = SRdr.GetOrdinal("MctWrtTime")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LsWrtTime = Trim(SRdr.GetString(iCol)) Else LsWrtTime = ""

            iCol = SRdr.GetOrdinal("MctSss1")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LlSs1 = SRdr.GetValue(iCol) Else LlSs1 = 0

            iCol = SRdr.GetOrdinal("MctSss2")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LlSs2 = SRdr.GetValue(iCol) Else LlSs2 = 0

            iCol = SRdr.GetOrdinal("MctSss3")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LlSs3 = SRdr.GetValue(iCol) Else LlSs3 = 0

            iCol = SRdr.GetOrdinal("MctSss4")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LlSs4 = SRdr.GetValue(iCol) Else LlSs4 = 0

            iCol = SRdr.GetOrdinal("MctSss5")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LlSs5 = SRdr.GetValue(iCol) Else LlSs5 = 0

            iCol = SRdr.GetOrdinal("MctSss6")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LlSs6 = SRdr.GetValue(iCol) Else LlSs6 = 0

            iCol = SRdr.GetOrdinal("MctSss7")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LlSs7 = SRdr.GetValue(iCol) Else LlSs7 = 0

            iCol = SRdr.GetOrdinal("MctSss8")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LlSs8 = SRdr.GetValue(iCol) Else LlSs8 = 0

            iCol = SRdr.GetOrdinal("MctSss9")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LlSs9 = SRdr.GetValue(iCol) Else LlSs9 = 0

            iCol = SRdr.GetOrdinal("MctSss10")
            If SRdr.IsDBNull(iCol).ToString = "False" Then LlSs10 = SRdr.GetValue(iCol) Else LlSs10 = 0


            ' MctTax and MctCarBank are stored locally only as 0 or 1: any nonzero server value,
            ' such as 2 or -1, becomes 1.
            If LiTax <> 0 Then LiTax = 1
            If LiCarBank <> 0 Then LiCarBank = 1


            ' MctSss1 and MctSss10 are always written as 0, whatever the server row held. The
            ' other eight are copied as read.
            LlSs1 = 0
            LlSs10 = 0

            ' Numeric values are placed into the statement as text. The five string columns go
            ' through named parameters, so a quote inside them cannot break the statement.
            GAdoCmd.CommandText = " Insert  into MipChit " _
                                & "         ( " _
                                & "          MctYear, MctMon, MctIO, " _
                                & "          MctDay, MctDate, MctChtNo, " _
                                & "          MctGubun, MctTax, MctCarBank, " _
                                & "          MctPsnKey, MctTrsKey, MctBankKey, " _
                                & "          MctHab, MctGum, MctBuga, MctNtx, MctZtax, " _
                                & "          MctDc, MctJikup, MctMiji, " _
                                & "          MctBanpum, MctPason, MctIik, MctIrt1, MctIrt2, " _
                                & "          MctChaek, MctUnban, MctSangha, " _
                                & "          MctBigo1, MctBigo2, MctWrtDate, MctWrtTime, " _
                                & "          MctSss1, MctSss2, MctSss3, MctSss4, MctSss5, " _
                                & "          MctSss6, MctSss7, MctSss8, MctSss9, MctSss10 " _
                                & "         ) " _
                                & " Values " _
                                & " ( " _
                                & "          " & LiYear & ", " & LiMon & ", " & LiIO & ", " _
                                & "          " & LiDay & ", @MctDate, " & LlChtNo & ", " _
                                & "          " & LiGubun & ", " & LiTax & ", " & LiCarBank & ", " _
                                & "          " & LfPsnKey & ", " & LfTrsKey & ", " & LfBankKey & ", " _
                                & "          " & LfHab & ", " & LfGum & ", " & LfBuga & ", " & LfNtx & ", " & LfZTax & ", " _
                                & "          " & LfDc & ", " & LfJikup & ", " & LfMiji & ", " _
                                & "          " & LfBanpum & ", " & LfPason & ", " & LfIik & ", " & LfIrt1 & ", " & LfIrt2 & ", " _
                                & "          " & LfChaek & ", " & LfUnban & ", " & LfSangha & ", " _
                                & "          @MctBigo1, @MctBigo2, @MctWrtDate, @MctWrtTime, " _
                                & "          " & LlSs1 & ", " & LlSs2 & ", " & LlSs3 & ", " & LlSs4 & ", " & LlSs5 & ", " _
                                & "          " & LlSs6 & ", " & LlSs7 & ", " & LlSs8 & ", " & LlSs9 & ", " & LlSs10 & " " _
                                & "         ) "
            ' The parameters are cleared before and after each insert, because GAdoCmd is shared.
            ' Leftover parameters would otherwise be attached to the next command run on it,
            ' including the next row's insert.
            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.AddWithValue("@MctDate", LsDate)
            GAdoCmd.Parameters.AddWithValue("@MctBigo1", LsBigo1)
            GAdoCmd.Parameters.AddWithValue("@MctBigo2", LsBigo2)
            GAdoCmd.Parameters.AddWithValue("@MctWrtDate", LsWrtDate)
            GAdoCmd.Parameters.AddWithValue("@MctWrtTime", LsWrtTime)
            lRowsAffected = GAdoCmd.ExecuteNonQuery
            GAdoCmd.Parameters.Clear()
        End While
        ' Commits only after the last row. If the server returned no rows, the commit keeps just
        ' the delete, leaving that month and direction empty locally.
        GTrn.Commit()
        Catch
            ' Rolling back restores the deleted rows, so a failed receive leaves the previous
            ' local data in place. Throw then passes the original error on to the caller.
            GTrn.Rollback()
            Throw
        Finally
            ' The transaction is detached from the shared GAdoCmd so later commands do not run
            ' under a finished transaction. The reader is closed on both success and failure.
            GAdoCmd.Transaction = Nothing
            SRdr.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Calls ftRecvMipGodsSub for each month from iStYear/iStMon through iEdYear/iEdMon inclusive,
    ''' with iSel passed through unchanged. The end month must be reachable by stepping forward from
    ''' the start month. For example, 2023/11 to 2024/02 makes four calls: 11, 12, then 1 and 2 of
    ''' the next year.
    ''' </summary>
    Private Sub ftRecvMipGods(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer, ByVal iSel As Integer)
two:

        ' iSel = 1 shows the purchase-slip caption; any other value shows the sales-slip caption.
        If iSel = 1 Then ChtMsg2Lbl.Text = "매입전표" Else ChtMsg2Lbl.Text = "매출전표"
        ' Shows which month is being received, with the year and month padded with zeros through
        ' GsRight.
        ChtMsg3Lbl.Text = "MipGods[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"
        ' Runs once per month, after the labels change and before that month's work starts.
        GtDoEvents()
        ' The month is processed before the end check, so the end month itself is included and a
        ' range of one month makes exactly one call.
        ftRecvMipGodsSub(iStYear, iStMon, iSel)

        ' Compares year and month together. The loop stops only when both match exactly, and it
        ' does so before advancing to the next month.
        If iStYear = iEdYear And iStMon = iEdMon Then Exit Sub

        iStMon = iStMon + 1
        ' Month 12 rolls over to month 1 of the next year, for example 2023/12 to 2024/01.
        If iStMon = 13 Then
            iStYear = iStYear + 1
            iStMon = 1
        End If

        ' Jumps back to the label to process the next month. The iStYear and iStMon parameters
        ' serve as the loop counters.
        GoTo two
    End Sub

End Class
