' Copies every row of the TrsCode table from a server database, read through a SqlClient reader,
' into the local SQL Server CE table of the same name, replacing what the local table held. One
' private procedure does the work: it sets two status labels, opens the server reader ordered by
' TcdKey, then, inside one local transaction, deletes all local rows and inserts each server row
' in turn. Each column is read by name into a typed variable, with NULLs turned into 0 or an empty
' string, and the values are spliced into a literal Insert statement. The commands SAdoCmd and
' GAdoCmd are declared outside this procedure, and the transaction is attached to GAdoCmd only
' while the copy runs. On any error the local changes are rolled back and the exception goes on to
' the caller.
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

#Region "Common Function"
    ''' <summary>
    ''' Takes no arguments and returns nothing. Its result is the new content of the local TrsCode
    ''' table. A caller sees failure only as an exception. If the server query fails, nothing local
    ''' has been touched. If a later step fails, the local table has already been restored by the
    ''' rollback before the exception arrives.
    ''' </summary>
    Private Sub ftRecvTrsCode()
        '거래코드
        Me.ChtMsg2Lbl.Text = "거래코드"
        ' Both labels are set before the server query starts, so they already show this table's
        ' text while the rows are being read and written.
        Me.ChtMsg3Lbl.Text = "TrsCode"

        GtDoEvents()
        ' The reader stays open for the whole loop, because reading from the server and inserting
        ' locally are interleaved row by row rather than buffered first.
        Dim TrsCodeRd As SqlClient.SqlDataReader
        Dim lRowCount As Long
        ' This value is overwritten on every row and never summed, so after the loop it holds only
        ' the count from the last Insert.
        Dim lInsRows As Long
        Dim i As Integer

        ' The declared type decides how each column is converted and how it is written. Decimal,
        ' Long and Integer values go into the Insert bare. String values are quoted and escaped.
        Dim TcdKey As Decimal
        ' These variables are declared once, outside the loop, and reassigned for every row. Every
        ' read step below sets the variable in both its If and its Else branch, so no value from a
        ' previous row can carry into the next Insert.
        Dim TcdLast, TcdBigo1, TcdBigo2, TcdDamdang, TcdDamTele, TcdCompNo As String
        Dim TcdBank, TcdBankNo, TcdBankPsn, TcdUpjong, TcdBirthSel As String
        Dim TcdSaupNo, TcdUpte, TcdJongmok, TcdPost, TcdJuso As String
        Dim TcdTele1, TcdTele2, TcdFax, TcdEmail, TcdHomePage, TcdHpost, TcdHjuso As String
        Dim TcdHtele1, TcdHtele2, TcdPsn, TcdHanja As String
        Dim TcdBirth, TcdFirst, TcdEdDate, TcdDepyo, TcdMbTele As String
        Dim TcdStDate, TcdInDate, TcdJangbi As String
        Dim TcdNo, TcdPsnKey, TcdGrubKey, TcdJiyokKey, TcdUpjongKey As Decimal
        Dim TcdSel1, TcdSel2, TcdSel3, TcdDegree As Long
        Dim TcdBonusKey, TcdBuru1Key, TcdBuru2Key, TcdBuru3Key, TcdPanme, TcdPrisKey, TcdKyoljeKey As Decimal
        Dim TcdKyolSel, TcdJangryo As String
        Dim TcdUpDate, TcdWrtDate, TcdWrtTime As String
        Dim TcdSss1, TcdSss2, TcdSss3, TcdSss4, TcdSss5, TcdSss6, TcdSss7, TcdSss8, TcdSss9, TcdSss10 As Long
        Dim TcdIO, TcdTax As Integer
        ' TcdJupja receives the TcdName column and is written back into TcdName. The variable name
        ' and the column name differ only here.
        Dim TcdJumin, TcdJupja As String
        ' The trailing 1 exists only on these variable names. They map to the TcdSugumDay,
        ' TcdSugumDcGbn and TcdSugumDc columns in both the Select and the Insert.
        Dim TcdSugumDay1, TcdSugumDcGbn1 As Long
        Dim TcdSugumDc1 As Decimal

        ' The columns are listed in the same order as the Insert column list below. Adding a
        ' column therefore needs five changes: the Select, a variable, a read step, the Insert
        ' column list and the Insert value list. Order by TcdKey makes the rows reach the local
        ' table in ascending key order.
        SAdoCmd.CommandText = " Select " & _
             " TcdKey, TcdIO, TcdNo, " & _
             "         TcdName, TcdPsn, TcdHanja, TcdJumin, TcdDepyo, " & _
             "         TcdHomePage, TcdEmail, TcdUpjong, " & _
             "         TcdTax, TcdBirthSel, TcdBirth, " & _
             "         TcdSaupNo, TcdUpte, TcdJongmok, TcdPost, TcdJuso, " & _
             "         TcdTele1, TcdTele2, TcdMbTele, TcdFax, " & _
             "         TcdHpost, TcdHjuso, TcdHtele1, TcdHtele2, " & _
             "         TcdDamdang, TcdDamTele, TcdCompNo, TcdJangbi, " & _
             "         TcdDegree, TcdPanme, TcdPrisKey, TcdKyoljeKey, " & _
             "         TcdBank, TcdBankNo, TcdBankPsn, " & _
             "         TcdKyolSel, TcdJangryo, TcdSugumDay, TcdSugumDcGbn, TcdSugumDc, " & _
             "         TcdSel1, TcdSel2, TcdSel3, " & _
             "         TcdPsnKey, TcdGrubKey, TcdJiyokKey, TcdUpjongKey, " & _
             "         TcdBonusKey, TcdBuru1Key, TcdBuru2Key, TcdBuru3Key, " & _
             "         TcdStDate, TcdEdDate, TcdFirst, TcdLast, " & _
             "         TcdInDate, TcdUpDate, TcdBigo1, " & _
             "         TcdBigo2, TcdWrtDate, TcdWrtTime, " & _
             "         TcdSss1, TcdSss2, TcdSss3, TcdSss4, TcdSss5, " & _
             "         TcdSss6, TcdSss7, TcdSss8, TcdSss9, TcdSss10 " & _
             " from    TrsCode " & _
             " Order by TcdKey "
        ' The query runs on SAdoCmd, a SqlClient command, before any local transaction exists. If
        ' it throws, the Sub exits before the local Delete.
        TrsCodeRd = SAdoCmd.ExecuteReader
        ' The transaction is started on GAdoCmd's local SqlServerCe connection, so that connection
        ' has to be open before this call.
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        ' Binding GTrn to the command puts the Delete and every Insert under the same transaction,
        ' so one Commit or one Rollback covers all of them.
        GAdoCmd.Transaction = GTrn
        Try

        ' The delete runs only after the server Select has opened its reader. If the Select fails,
        ' the local rows are still there. If the loop fails, the delete and the copied rows are
        ' rolled back together.
        GAdoCmd.CommandText = " Delete from TrsCode "
        ' There is no Where clause, so every local row goes, whatever its key.
        lRowCount = GAdoCmd.ExecuteNonQuery
        ' lRowCount first receives the delete count, which is then discarded. From here it counts
        ' the rows read, so at the end it equals the number of server rows copied.
        lRowCount = 0
        ' If the server table is empty, the loop never runs, the local table is left empty and
        ' lRowCount stays 0.
        Do While TrsCodeRd.Read
            lRowCount = lRowCount + 1
            ' GetOrdinal resolves the column index by name for every row, so the reads do not
            ' depend on the Select's column order. A name missing from the result set throws, and
            ' the Catch then rolls back.
            i = TrsCodeRd.GetOrdinal("TcdKey")
            ' IsDBNull returns a Boolean, and Boolean.ToString gives "False" or "True", so the
            ' test passes exactly when the value is not NULL. A NULL key is stored locally as 0,
            ' not as NULL.
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdKey = CDec(TrsCodeRd.GetValue(i)) Else TcdKey = 0
            i = TrsCodeRd.GetOrdinal("TcdIO")
            ' CInt follows Visual Basic conversion rules. A fractional value is rounded to the
            ' nearest even integer, so 2.5 becomes 2. A value outside the Int32 range throws
            ' OverflowException, which rolls back the whole copy.
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdIO = CInt(TrsCodeRd.GetValue(i)) Else TcdIO = 0
            i = TrsCodeRd.GetOrdinal("TcdNo")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdNo = CDec(TrsCodeRd.GetValue(i)) Else TcdNo = 0
            i = TrsCodeRd.GetOrdinal("TcdName")
            ' GetString needs a string-typed column and throws InvalidCastException otherwise.
            ' Trim strips leading and trailing spaces, so "  ABC " becomes "ABC". A NULL becomes
            ' an empty string, so the local row holds '' rather than NULL.
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdJupja = Trim(TrsCodeRd.GetString(i)) Else TcdJupja = ""
            i = TrsCodeRd.GetOrdinal("TcdPsn")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdPsn = Trim(TrsCodeRd.GetString(i)) Else TcdPsn = ""
            i = TrsCodeRd.GetOrdinal("TcdHanja")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdHanja = Trim(TrsCodeRd.GetString(i)) Else TcdHanja = ""
            i = TrsCodeRd.GetOrdinal("TcdJumin")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdJumin = Trim(TrsCodeRd.GetString(i)) Else TcdJumin = ""
            i = TrsCodeRd.GetOrdinal("TcdDepyo")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdDepyo = Trim(TrsCodeRd.GetString(i)) Else TcdDepyo = ""
            i = TrsCodeRd.GetOrdinal("TcdHomePage")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdHomePage = Trim(TrsCodeRd.GetString(i)) Else TcdHomePage = ""
            i = TrsCodeRd.GetOrdinal("TcdEmail")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdEmail = Trim(TrsCodeRd.GetString(i)) Else TcdEmail = ""
            i = TrsCodeRd.GetOrdinal("TcdUpjong")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdUpjong = Trim(TrsCodeRd.GetString(i)) Else TcdUpjong = ""
            i = TrsCodeRd.GetOrdinal("TcdTax")
            ' TcdTax is read with CInt, like TcdIO, so it has the same Int32 range and the same
            ' rounding rule.
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdTax = CInt(TrsCodeRd.GetValue(i)) Else TcdTax = 0
            i = TrsCodeRd.GetOrdinal("TcdBirthSel")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdBirthSel = Trim(TrsCodeRd.GetString(i)) Else TcdBirthSel = ""
            i = TrsCodeRd.GetOrdinal("TcdBirth")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdBirth = Trim(TrsCodeRd.GetString(i)) Else TcdBirth = ""
            i = TrsCodeRd.GetOrdinal("TcdSaupNo")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSaupNo = Trim(TrsCodeRd.GetString(i)) Else TcdSaupNo = ""
            i = TrsCodeRd.GetOrdinal("TcdUpte")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdUpte = Trim(TrsCodeRd.GetString(i)) Else TcdUpte = ""
            i = TrsCodeRd.GetOrdinal("TcdJongmok")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdJongmok = Trim(TrsCodeRd.GetString(i)) Else TcdJongmok = ""
            i = TrsCodeRd.GetOrdinal("TcdPost")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdPost = Trim(TrsCodeRd.GetString(i)) Else TcdPost = ""
            i = TrsCodeRd.GetOrdinal("TcdJuso")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdJuso = Trim(TrsCodeRd.GetString(i)) Else TcdJuso = ""
            i = TrsCodeRd.GetOrdinal("TcdTele1")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdTele1 = Trim(TrsCodeRd.GetString(i)) Else TcdTele1 = ""
            i = TrsCodeRd.GetOrdinal("TcdTele2")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdTele2 = Trim(TrsCodeRd.GetString(i)) Else TcdTele2 = ""
            i = TrsCodeRd.GetOrdinal("TcdMbTele")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdMbTele = Trim(TrsCodeRd.GetString(i)) Else TcdMbTele = ""
            i = TrsCodeRd.GetOrdinal("TcdFax")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdFax = Trim(TrsCodeRd.GetString(i)) Else TcdFax = ""
            i = TrsCodeRd.GetOrdinal("TcdHpost")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdHpost = Trim(TrsCodeRd.GetString(i)) Else TcdHpost = ""
            i = TrsCodeRd.GetOrdinal("TcdHjuso")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdHjuso = Trim(TrsCodeRd.GetString(i)) Else TcdHjuso = ""
            i = TrsCodeRd.GetOrdinal("TcdHtele1")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdHtele1 = Trim(TrsCodeRd.GetString(i)) Else TcdHtele1 = ""
            i = TrsCodeRd.GetOrdinal("TcdHtele2")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdHtele2 = Trim(TrsCodeRd.GetString(i)) Else TcdHtele2 = ""
            i = TrsCodeRd.GetOrdinal("TcdDamdang")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdDamdang = Trim(TrsCodeRd.GetString(i)) Else TcdDamdang = ""
            i = TrsCodeRd.GetOrdinal("TcdDamTele")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdDamTele = Trim(TrsCodeRd.GetString(i)) Else TcdDamTele = ""
            i = TrsCodeRd.GetOrdinal("TcdCompNo")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdCompNo = Trim(TrsCodeRd.GetString(i)) Else TcdCompNo = ""
            i = TrsCodeRd.GetOrdinal("TcdJangbi")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdJangbi = Trim(TrsCodeRd.GetString(i)) Else TcdJangbi = ""
            i = TrsCodeRd.GetOrdinal("TcdDegree")
            ' CLng allows the Int64 range. A value beyond it throws OverflowException and rolls
            ' back the copy.
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdDegree = CLng(TrsCodeRd.GetValue(i)) Else TcdDegree = 0
            i = TrsCodeRd.GetOrdinal("TcdPanme")
            ' CDec keeps fractional amounts as decimals, without rounding them to whole numbers. A
            ' NULL becomes 0.
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdPanme = CDec(TrsCodeRd.GetValue(i)) Else TcdPanme = 0
            i = TrsCodeRd.GetOrdinal("TcdPrisKey")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdPrisKey = CDec(TrsCodeRd.GetValue(i)) Else TcdPrisKey = 0
            i = TrsCodeRd.GetOrdinal("TcdKyoljeKey")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdKyoljeKey = CDec(TrsCodeRd.GetValue(i)) Else TcdKyoljeKey = 0
            i = TrsCodeRd.GetOrdinal("TcdBank")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdBank = Trim(TrsCodeRd.GetString(i)) Else TcdBank = ""
            i = TrsCodeRd.GetOrdinal("TcdBankNo")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdBankNo = Trim(TrsCodeRd.GetString(i)) Else TcdBankNo = ""
            i = TrsCodeRd.GetOrdinal("TcdBankPsn")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdBankPsn = Trim(TrsCodeRd.GetString(i)) Else TcdBankPsn = ""
            i = TrsCodeRd.GetOrdinal("TcdKyolSel")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdKyolSel = Trim(TrsCodeRd.GetString(i)) Else TcdKyolSel = ""
            i = TrsCodeRd.GetOrdinal("TcdJangryo")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdJangryo = Trim(TrsCodeRd.GetString(i)) Else TcdJangryo = ""
            i = TrsCodeRd.GetOrdinal("TcdSugumDay")
            ' Although the variable is TcdSugumDay1, the column read here is TcdSugumDay.
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSugumDay1 = CLng(TrsCodeRd.GetValue(i)) Else TcdSugumDay1 = 0
            i = TrsCodeRd.GetOrdinal("TcdSugumDcGbn")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSugumDcGbn1 = CLng(TrsCodeRd.GetValue(i)) Else TcdSugumDcGbn1 = 0
            i = TrsCodeRd.GetOrdinal("TcdSugumDc")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSugumDc1 = CDec(TrsCodeRd.GetValue(i)) Else TcdSugumDc1 = 0
            i = TrsCodeRd.GetOrdinal("TcdSel1")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSel1 = CLng(TrsCodeRd.GetValue(i)) Else TcdSel1 = 0
            i = TrsCodeRd.GetOrdinal("TcdSel2")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSel2 = CLng(TrsCodeRd.GetValue(i)) Else TcdSel2 = 0
            i = TrsCodeRd.GetOrdinal("TcdSel3")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSel3 = CLng(TrsCodeRd.GetValue(i)) Else TcdSel3 = 0
            i = TrsCodeRd.GetOrdinal("TcdPsnKey")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdPsnKey = CDec(TrsCodeRd.GetValue(i)) Else TcdPsnKey = 0
            i = TrsCodeRd.GetOrdinal("TcdGrubKey")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdGrubKey = CDec(TrsCodeRd.GetValue(i)) Else TcdGrubKey = 0
            i = TrsCodeRd.GetOrdinal("TcdJiyokKey")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdJiyokKey = CDec(TrsCodeRd.GetValue(i)) Else TcdJiyokKey = 0
            i = TrsCodeRd.GetOrdinal("TcdUpjongKey")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdUpjongKey = CDec(TrsCodeRd.GetValue(i)) Else TcdUpjongKey = 0
            i = TrsCodeRd.GetOrdinal("TcdBonusKey")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdBonusKey = CDec(TrsCodeRd.GetValue(i)) Else TcdBonusKey = 0
            i = TrsCodeRd.GetOrdinal("TcdBuru1Key")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdBuru1Key = CDec(TrsCodeRd.GetValue(i)) Else TcdBuru1Key = 0
            i = TrsCodeRd.GetOrdinal("TcdBuru2Key")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdBuru2Key = CDec(TrsCodeRd.GetValue(i)) Else TcdBuru2Key = 0
            i = TrsCodeRd.GetOrdinal("TcdBuru3Key")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdBuru3Key = CDec(TrsCodeRd.GetValue(i)) Else TcdBuru3Key = 0
            i = TrsCodeRd.GetOrdinal("TcdStDate")
            ' These columns are taken as plain text and are never parsed as dates, so the local
            ' row gets whatever text the server holds, only trimmed.
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdStDate = Trim(TrsCodeRd.GetString(i)) Else TcdStDate = ""
            i = TrsCodeRd.GetOrdinal("TcdEdDate")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdEdDate = Trim(TrsCodeRd.GetString(i)) Else TcdEdDate = ""
            i = TrsCodeRd.GetOrdinal("TcdFirst")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdFirst = Trim(TrsCodeRd.GetString(i)) Else TcdFirst = ""
            i = TrsCodeRd.GetOrdinal("TcdLast")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdLast = Trim(TrsCodeRd.GetString(i)) Else TcdLast = ""
            i = TrsCodeRd.GetOrdinal("TcdInDate")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdInDate = Trim(TrsCodeRd.GetString(i)) Else TcdInDate = ""
            i = TrsCodeRd.GetOrdinal("TcdUpDate")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdUpDate = Trim(TrsCodeRd.GetString(i)) Else TcdUpDate = ""
            i = TrsCodeRd.GetOrdinal("TcdBigo1")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdBigo1 = Trim(TrsCodeRd.GetString(i)) Else TcdBigo1 = ""
            i = TrsCodeRd.GetOrdinal("TcdBigo2")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdBigo2 = Trim(TrsCodeRd.GetString(i)) Else TcdBigo2 = ""
            i = TrsCodeRd.GetOrdinal("TcdWrtDate")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdWrtDate = Trim(TrsCodeRd.GetString(i)) Else TcdWrtDate = ""
            i = TrsCodeRd.GetOrdinal("TcdWrtTime")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdWrtTime = Trim(TrsCodeRd.GetString(i)) Else TcdWrtTime = ""
            i = TrsCodeRd.GetOrdinal("TcdSss1")
            ' All ten TcdSss columns are converted with CLng, so each has the Int64 range, and a
            ' NULL in any of them is stored as 0.
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSss1 = CLng(TrsCodeRd.GetValue(i)) Else TcdSss1 = 0
            i = TrsCodeRd.GetOrdinal("TcdSss2")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSss2 = CLng(TrsCodeRd.GetValue(i)) Else TcdSss2 = 0
            i = TrsCodeRd.GetOrdinal("TcdSss3")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSss3 = CLng(TrsCodeRd.GetValue(i)) Else TcdSss3 = 0
            i = TrsCodeRd.GetOrdinal("TcdSss4")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSss4 = CLng(TrsCodeRd.GetValue(i)) Else TcdSss4 = 0
            i = TrsCodeRd.GetOrdinal("TcdSss5")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSss5 = CLng(TrsCodeRd.GetValue(i)) Else TcdSss5 = 0
            i = TrsCodeRd.GetOrdinal("TcdSss6")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSss6 = CLng(TrsCodeRd.GetValue(i)) Else TcdSss6 = 0
            i = TrsCodeRd.GetOrdinal("TcdSss7")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSss7 = CLng(TrsCodeRd.GetValue(i)) Else TcdSss7 = 0
            i = TrsCodeRd.GetOrdinal("TcdSss8")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSss8 = CLng(TrsCodeRd.GetValue(i)) Else TcdSss8 = 0
            i = TrsCodeRd.GetOrdinal("TcdSss9")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSss9 = CLng(TrsCodeRd.GetValue(i)) Else TcdSss9 = 0
            i = TrsCodeRd.GetOrdinal("TcdSss10")
            If TrsCodeRd.IsDBNull(i).ToString = "False" Then TcdSss10 = CLng(TrsCodeRd.GetValue(i)) Else TcdSss10 = 0

            ' The statement is rebuilt from scratch for each row. Every text value is put in
            ' single quotes, and Replace doubles each quote inside it, so O'Neil becomes
            ' 'O''Neil', which SQL reads back as O'Neil. Numbers are appended as their string
            ' conversion. The column list and the value list are matched only by position, so if
            ' their orders drift apart, values go into the wrong columns or the Insert fails.
            GAdoCmd.CommandText = " Insert  into TrsCode " & _
                 "         ( " & _
                 "          TcdKey, TcdIO, TcdNo, " & _
                 "          TcdName, TcdPsn, TcdHanja, TcdJumin, TcdDepyo, " & _
                 "          TcdHomePage, TcdEmail, TcdUpjong, " & _
                 "          TcdTax, TcdBirthSel, TcdBirth, " & _
                 "          TcdSaupNo, TcdUpte, TcdJongmok, TcdPost, TcdJuso, " & _
                 "          TcdTele1, TcdTele2, TcdMbTele, TcdFax, " & _
                 "          TcdHpost, TcdHjuso, TcdHtele1, TcdHtele2, " & _
                 "          TcdDamdang, TcdDamTele, TcdCompNo, TcdJangbi, " & _
                 "          TcdDegree, TcdPanme, TcdPrisKey, TcdKyoljeKey, " & _
                 "          TcdBank, TcdBankNo, TcdBankPsn, " & _
                 "          TcdKyolSel, TcdJangryo, TcdSugumDay, TcdSugumDcGbn, TcdSugumDc, " & _
                 "          TcdSel1, TcdSel2, TcdSel3, " & _
                 "          TcdPsnKey, TcdGrubKey, TcdJiyokKey, TcdUpjongKey, " & _
                 "          TcdBonusKey, TcdBuru1Key, TcdBuru2Key, TcdBuru3Key, " & _
                 "          TcdStDate, TcdEdDate, TcdFirst, TcdLast, " & _
                 "          TcdInDate, TcdUpDate, TcdBigo1, " & _
                 "          TcdBigo2, TcdWrtDate, TcdWrtTime, " & _
                 "          TcdSss1, TcdSss2, TcdSss3, TcdSss4, TcdSss5, " & _
                 "          TcdSss6, TcdSss7, TcdSss8, TcdSss9, TcdSss10 " & _
                 "         )  Values " & _
                 " ( " & _
                 "          " & TcdKey & ", " & TcdIO & ", " & TcdNo & ", " & _
                 "          '" & Replace(TcdJupja, "'", "''") & "', '" & Replace(TcdPsn, "'", "''") & "', '" & Replace(TcdHanja, "'", "''") & "', '" & Replace(TcdJumin, "'", "''") & "', '" & Replace(TcdDepyo, "'", "''") & "', " & _
                 "          '" & Replace(TcdHomePage, "'", "''") & "', '" & Replace(TcdEmail, "'", "''") & "', '" & Replace(TcdUpjong, "'", "''") & "', " & _
                 "          " & TcdTax & ", '" & Replace(TcdBirthSel, "'", "''") & "', '" & Replace(TcdBirth, "'", "''") & "', " & _
                 "          '" & Replace(TcdSaupNo, "'", "''") & "', '" & Replace(TcdUpte, "'", "''") & "', '" & Replace(TcdJongmok, "'", "''") & "', '" & Replace(TcdPost, "'", "''") & "', '" & Replace(TcdJuso, "'", "''") & "', " & _
                 "          '" & Replace(TcdTele1, "'", "''") & "', '" & Replace(TcdTele2, "'", "''") & "', '" & Replace(TcdMbTele, "'", "''") & "', '" & Replace(TcdFax, "'", "''") & "', " & _
                 "          '" & Replace(TcdHpost, "'", "''") & "', '" & Replace(TcdHjuso, "'", "''") & "', '" & Replace(TcdHtele1, "'", "''") & "', '" & Replace(TcdHtele2, "'", "''") & "', " & _
                 "          '" & Replace(TcdDamdang, "'", "''") & "', '" & Replace(TcdDamTele, "'", "''") & "', '" & Replace(TcdCompNo, "'", "''") & "', '" & Replace(TcdJangbi, "'", "''") & "', " & _
                 "          " & TcdDegree & ", " & TcdPanme & ", " & TcdPrisKey & ", " & TcdKyoljeKey & ", " & _
                 "          '" & Replace(TcdBank, "'", "''") & "', '" & Replace(TcdBankNo, "'", "''") & "', '" & Replace(TcdBankPsn, "'", "''") & "', " & _
                 "          '" & Replace(TcdKyolSel, "'", "''") & "', '" & Replace(TcdJangryo, "'", "''") & "', " & TcdSugumDay1 & ", " & TcdSugumDcGbn1 & ", " & TcdSugumDc1 & ", " & _
                 "          " & TcdSel1 & ", " & TcdSel2 & ", " & TcdSel3 & ", " & _
                 "          " & TcdPsnKey & ", " & TcdGrubKey & ", " & TcdJiyokKey & ", " & TcdUpjongKey & ", " & _
                 "          " & TcdBonusKey & ", " & TcdBuru1Key & ", " & TcdBuru2Key & ", " & TcdBuru3Key & ", " & _
                 "          '" & Replace(TcdStDate, "'", "''") & "', '" & Replace(TcdEdDate, "'", "''") & "', '" & Replace(TcdFirst, "'", "''") & "', '" & Replace(TcdLast, "'", "''") & "', " & _
                 "          '" & Replace(TcdInDate, "'", "''") & "', '" & Replace(TcdUpDate, "'", "''") & "', '" & Replace(TcdBigo1, "'", "''") & "', " & _
                 "          '" & Replace(TcdBigo2, "'", "''") & "', '" & Replace(TcdWrtDate, "'", "''") & "', '" & Replace(TcdWrtTime, "'", "''") & "', " & _
                 "          " & TcdSss1 & ", " & TcdSss2 & ", " & TcdSss3 & ", " & TcdSss4 & ", " & TcdSss5 & ", " & _
                 "          " & TcdSss6 & ", " & TcdSss7 & ", " & TcdSss8 & ", " & TcdSss9 & ", " & TcdSss10 & " " & _
                 "         ) "
            ' Each row is written as soon as it is read, with one Insert per row. lInsRows
            ' receives the affected-row count.
            lInsRows = GAdoCmd.ExecuteNonQuery
        Loop

        ' Commit is reached only after Read has returned False, so the emptied-and-refilled table
        ' becomes final only when every server row has been inserted.
        GTrn.Commit()
        Catch
            ' Rollback undoes the Delete and every Insert done so far, which leaves the local
            ' table as it was before the call.
            GTrn.Rollback()
            ' Throw with no argument passes the same exception on to the caller, with its original
            ' stack trace.
            Throw
        Finally
            ' Finally runs after either Commit or Rollback. Clearing the property stops later
            ' commands on the same GAdoCmd from still carrying this finished transaction.
            GAdoCmd.Transaction = Nothing
        ' Closing the reader releases the server connection for the next command. This line is
        ' reached whether the loop finishes or throws.
        TrsCodeRd.Close()
        End Try
    End Sub
#End Region
End Class
