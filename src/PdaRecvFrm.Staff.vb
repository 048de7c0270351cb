' Copies every row of the server's PsnCode table into the local SQL Server CE table of the same
' name, replacing everything the local table held. A SqlClient reader from SAdoCmd streams the
' source rows in PcdKey order, while a SqlCe transaction on GAdoCmd's connection wraps a full
' delete of the local table followed by one insert per source row. Each column is fetched by name,
' nulls become an empty string or zero, strings are trimmed, and the values are spliced as
' literals into an INSERT statement. The local change is committed only after the last row is
' inserted; an exception rolls it back and is rethrown, and the reader is closed and the command's
' transaction link cleared in either case.
Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. All its inputs come from the form's shared commands
    ''' SAdoCmd and GAdoCmd, whose connections must already be open, since neither is opened here.
    ''' On success the local PsnCode table holds the server's row set, and on failure the caller
    ''' receives the original exception.
    ''' </summary>
    Private Sub ftRecvPsnCode()
        ' The two status labels name the table being received, one in Korean and one by its table
        ' name.
        ChtMsg2Lbl.Text = "사원코드"
        ChtMsg3Lbl.Text = "PsnCode"
        ' Called between setting the labels and running the query; the query and the row loop
        ' below make no further call to it.
        Call GtDoEvents()

        ' Selects 58 columns by name. The INSERT below lists the same columns in the same order,
        ' so a column added to one must also be added to the other and given its own read block in
        ' the loop. Ordering by PcdKey makes rows arrive, and get inserted, in ascending key
        ' order; on SQL Server a null key sorts first and is then stored locally as key 0.
        SAdoCmd.CommandText = " Select  PcdKey, PcdNo, " & _
                              "         PcdName, PcdHanja, PcdJumin, " & _
                              "         PcdEmail, PcdBirthSel, PcdBirth, " & _
                              "         PcdWife, PcdWifeBirthSel, PcdWifeBirth, PcdMarryDate, " & _
                              "         PcdBuseo, PcdJickcheck, PcdPost, PcdJuso, PcdOrgJuso, " & _
                              "         PcdTele1, PcdTele2, PcdMbTele, " & _
                              "         PcdYcomp, PcdHakryuk, PcdJungong, PcdMyonho, " & _
                              "         PcdBlood, PcdLive, PcdFamily, " & _
                              "         PcdCarNumber, PcdSangcha, PcdBank, PcdBankNo, PcdBankPsn, " & _
                              "         PcdSel1, PcdSel2, PcdSel3, " & _
                              "         PcdGrubKey, PcdBuru1Key, PcdBuru2Key, PcdBuru3Key, " & _
                              "         PcdStDate, PcdEdDate, PcdOutBigo, PcdInDate, PcdUpDate, " & _
                              "         PcdBigo1, PcdBigo2, PcdWrtDate, PcdWrtTime, " & _
                              "         PcdSss1, PcdSss2, PcdSss3, PcdSss4, PcdSss5, " & _
                              "         PcdSss6, PcdSss7, PcdSss8, PcdSss9, PcdSss10 " & _
                              " from    PsnCode " & _
                              " Order by PcdKey "
        ' The reader is opened before the local transaction and before the Try. It stays open for
        ' the whole copy and holds SAdoCmd's connection until Finally closes it.
        Dim SRdr As SqlClient.SqlDataReader = SAdoCmd.ExecuteReader()
        ' The transaction is begun on GAdoCmd's own connection, so the delete and every insert
        ' issued through that command belong to it. The server side is only read and is not part
        ' of this transaction.
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        ' Every command text set on GAdoCmd below runs inside GTrn because of this assignment,
        ' which Finally undoes.
        GAdoCmd.Transaction = GTrn
        ' The Try covers the delete and the whole loop, so a failure anywhere between
        ' BeginTransaction and Commit reaches the rollback.
        Try

        ' Removes all local rows with no filter. From here on, a failure partway through the loop
        ' rolls the local table back to the rows it held before the delete.
        GAdoCmd.CommandText = " Delete from PsnCode "
        ' ExecuteNonQuery returns the number of local rows deleted, and that count is kept only
        ' until the next line.
        Dim RowCount As Long = GAdoCmd.ExecuteNonQuery()

        ' RowCount is reset and reused as a count of source rows read, so a source of three rows
        ' leaves it at 3. With an empty source it stays 0, the loop body never runs, and the
        ' commit leaves the local table empty.
        RowCount = 0
        ' Read advances one row at a time and the loop ends when the reader is exhausted. An
        ' exception inside the loop jumps to Catch while the rows inserted so far are still
        ' uncommitted.
        Do While SRdr.Read()
            RowCount += 1
            ' These locals are declared inside the loop and reassigned for each row. Both branches
            ' of every block below assign their variable, so no value from a previous row can leak
            ' into the next insert.
            Dim InsCount As Long
            Dim PcdKey, PcdNo As Decimal
            Dim PcdName, PcdHanja, PcdJumin, PcdEmail As String
            Dim PcdBirthSel, PcdBirth, PcdWife, PcdWifeBirthSel, PcdWifeBirth, PcdMarryDate As String
            Dim PcdBuseo, PcdJickcheck, PcdPost, PcdJuso, PcdOrgJuso As String
            Dim PcdTele1, PcdTele2, PcdMbTele As String
            Dim PcdYcomp, PcdHakryuk, PcdJungong, PcdMyonho As String
            Dim PcdBlood, PcdLive As String, PcdFamily As Long
            Dim PcdCarNumber As String, PcdSangcha As Long
            Dim PcdBank, PcdBankNo, PcdBankPsn As String
            Dim PcdSel1, PcdSel2, PcdSel3 As Long
            Dim PcdGrubKey, PcdBuru1Key, PcdBuru2Key, PcdBuru3Key As Decimal
            Dim PcdStDate, PcdEdDate, PcdOutBigo, PcdInDate, PcdUpDate As String
            Dim PcdBigo1, PcdBigo2, PcdWrtDate, PcdWrtTime As String
            Dim PcdSss1, PcdSss2, PcdSss3, PcdSss4, PcdSss5 As Long
            Dim PcdSss6, PcdSss7, PcdSss8, PcdSss9, PcdSss10 As Long
            ' Ordinal and IsNull are scratch values reused by each column block that follows.
            Dim Ordinal As Integer, IsNull As Boolean

            ' Each block looks its column up by name, so the reads do not depend on the SELECT's
            ' column order. A misspelt or missing name makes GetOrdinal throw, and the whole
            ' receive rolls back.
            Ordinal = SRdr.GetOrdinal("PcdKey")
            IsNull = SRdr.IsDBNull(Ordinal)
            ' Comparing the Boolean's text with "False" is the same as testing that the value is
            ' not DBNull. A null key becomes 0D.
            If IsNull.ToString = "False" Then
                ' CType over GetValue accepts any numeric server type convertible to Decimal; for
                ' example, an int 17 becomes 17D.
                PcdKey = CType(SRdr.GetValue(Ordinal), Decimal)
            Else : PcdKey = 0D
            End If

            Ordinal = SRdr.GetOrdinal("PcdNo")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdNo = CType(SRdr.GetValue(Ordinal), Decimal)
            Else : PcdNo = 0D
            End If

            Ordinal = SRdr.GetOrdinal("PcdName")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                ' GetString needs a string column and throws for any other type. Trim drops
                ' leading and trailing spaces, so a padded value such as 'Kim   ' is stored as
                ' 'Kim'. A null is stored as an empty string rather than NULL.
                PcdName = Trim(SRdr.GetString(Ordinal))
            Else : PcdName = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdHanja")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdHanja = Trim(SRdr.GetString(Ordinal))
            Else : PcdHanja = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdJumin")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdJumin = Trim(SRdr.GetString(Ordinal))
            Else : PcdJumin = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdEmail")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdEmail = Trim(SRdr.GetString(Ordinal))
            Else : PcdEmail = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdBirthSel")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBirthSel = Trim(SRdr.GetString(Ordinal))
            Else : PcdBirthSel = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdBirth")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBirth = Trim(SRdr.GetString(Ordinal))
            Else : PcdBirth = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdWife")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdWife = Trim(SRdr.GetString(Ordinal))
            Else : PcdWife = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdWifeBirthSel")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdWifeBirthSel = Trim(SRdr.GetString(Ordinal))
            Else : PcdWifeBirthSel = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdWifeBirth")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdWifeBirth = Trim(SRdr.GetString(Ordinal))
            Else : PcdWifeBirth = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdMarryDate")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdMarryDate = Trim(SRdr.GetString(Ordinal))
            Else : PcdMarryDate = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdBuseo")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBuseo = Trim(SRdr.GetString(Ordinal))
            Else : PcdBuseo = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdJickcheck")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdJickcheck = Trim(SRdr.GetString(Ordinal))
            Else : PcdJickcheck = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdPost")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdPost = Trim(SRdr.GetString(Ordinal))
            Else : PcdPost = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdJuso")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdJuso = Trim(SRdr.GetString(Ordinal))
            Else : PcdJuso = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdOrgJuso")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdOrgJuso = Trim(SRdr.GetString(Ordinal))
            Else : PcdOrgJuso = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdTele1")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdTele1 = Trim(SRdr.GetString(Ordinal))
            Else : PcdTele1 = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdTele2")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdTele2 = Trim(SRdr.GetString(Ordinal))
            Else : PcdTele2 = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdMbTele")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdMbTele = Trim(SRdr.GetString(Ordinal))
            Else : PcdMbTele = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdYcomp")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdYcomp = Trim(SRdr.GetString(Ordinal))
            Else : PcdYcomp = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdHakryuk")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdHakryuk = Trim(SRdr.GetString(Ordinal))
            Else : PcdHakryuk = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdJungong")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdJungong = Trim(SRdr.GetString(Ordinal))
            Else : PcdJungong = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdMyonho")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdMyonho = Trim(SRdr.GetString(Ordinal))
            Else : PcdMyonho = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdBlood")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBlood = Trim(SRdr.GetString(Ordinal))
            Else : PcdBlood = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdLive")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdLive = Trim(SRdr.GetString(Ordinal))
            Else : PcdLive = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdFamily")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                ' Long columns go through CType on the boxed value, so an integer of any width is
                ' widened. A fractional value would be rounded by VB conversion rules, for example
                ' 2.5 to 2 and 3.5 to 4.
                PcdFamily = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdFamily = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdCarNumber")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdCarNumber = Trim(SRdr.GetString(Ordinal))
            Else : PcdCarNumber = ""
            End If

            ' PcdSangcha is read as a Long here and is reduced to a flag only after all columns
            ' are read.
            Ordinal = SRdr.GetOrdinal("PcdSangcha")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSangcha = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSangcha = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdBank")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBank = Trim(SRdr.GetString(Ordinal))
            Else : PcdBank = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdBankNo")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBankNo = Trim(SRdr.GetString(Ordinal))
            Else : PcdBankNo = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdBankPsn")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBankPsn = Trim(SRdr.GetString(Ordinal))
            Else : PcdBankPsn = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdSel1")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSel1 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSel1 = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdSel2")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSel2 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSel2 = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdSel3")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSel3 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSel3 = 0
            End If

            ' The four key columns after the Sel values are Decimal like PcdKey and default to 0D
            ' when null, so a null reference is stored as key 0.
            Ordinal = SRdr.GetOrdinal("PcdGrubKey")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdGrubKey = CType(SRdr.GetValue(Ordinal), Decimal)
            Else : PcdGrubKey = 0D
            End If

            Ordinal = SRdr.GetOrdinal("PcdBuru1Key")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBuru1Key = CType(SRdr.GetValue(Ordinal), Decimal)
            Else : PcdBuru1Key = 0D
            End If

            Ordinal = SRdr.GetOrdinal("PcdBuru2Key")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBuru2Key = CType(SRdr.GetValue(Ordinal), Decimal)
            Else : PcdBuru2Key = 0D
            End If

            Ordinal = SRdr.GetOrdinal("PcdBuru3Key")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBuru3Key = CType(SRdr.GetValue(Ordinal), Decimal)
            Else : PcdBuru3Key = 0D
            End If

            Ordinal = SRdr.GetOrdinal("PcdStDate")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdStDate = Trim(SRdr.GetString(Ordinal))
            Else : PcdStDate = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdEdDate")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdEdDate = Trim(SRdr.GetString(Ordinal))
            Else : PcdEdDate = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdOutBigo")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdOutBigo = Trim(SRdr.GetString(Ordinal))
            Else : PcdOutBigo = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdInDate")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdInDate = Trim(SRdr.GetString(Ordinal))
            Else : PcdInDate = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdUpDate")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdUpDate = Trim(SRdr.GetString(Ordinal))
            Else : PcdUpDate = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdBigo1")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBigo1 = Trim(SRdr.GetString(Ordinal))
            Else : PcdBigo1 = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdBigo2")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBigo2 = Trim(SRdr.GetString(Ordinal))
            Else : PcdBigo2 = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdWrtDate")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdWrtDate = Trim(SRdr.GetString(Ordinal))
            Else : PcdWrtDate = ""
            End If

            Ordinal = SRdr.GetOrdinal("PcdWrtTime")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdWrtTime = Trim(SRdr.GetString(Ordinal))
            Else : PcdWrtTime = ""
            End If

            ' The ten PcdSss columns are read like the other Long columns, and each defaults to 0
            ' when null.
            Ordinal = SRdr.GetOrdinal("PcdSss1")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss1 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSss1 = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdSss2")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss2 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSss2 = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdSss3")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss3 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSss3 = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdSss4")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss4 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSss4 = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdSss5")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss5 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSss5 = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdSss6")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss6 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSss6 = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdSss7")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss7 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSss7 = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdSss8")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss8 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSss8 = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdSss9")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss9 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSss9 = 0
            End If

            Ordinal = SRdr.GetOrdinal("PcdSss10")
            IsNull = SRdr.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss10 = CType(SRdr.GetValue(Ordinal), Long)
            Else : PcdSss10 = 0
            End If

            ' Any nonzero PcdSangcha, positive or negative, is stored as 1, while zero or null
            ' stays 0, so the local column holds only 0 or 1. For example, 5 and -1 both become 1.
            If PcdSangcha <> 0 Then PcdSangcha = 1

            ' The statement is built as text. Numbers are concatenated directly after VB converts
            ' them to strings. Each string is wrapped in single quotes with embedded quotes
            ' doubled, so a value like it's is written as 'it''s'. Empty strings go in as ''
            ' rather than NULL, matching the defaults chosen above.
            GAdoCmd.CommandText = " Insert  into PsnCode " & _
                                  "         (  " & _
                                  "         PcdKey, PcdNo,  " & _
                                  "         PcdName, PcdHanja, PcdJumin,  " & _
                                  "         PcdEmail, PcdBirthSel, PcdBirth,  " & _
                                  "         PcdWife, PcdWifeBirthSel, PcdWifeBirth, PcdMarryDate,  " & _
                                  "         PcdBuseo, PcdJickcheck, PcdPost, PcdJuso, PcdOrgJuso,  " & _
                                  "         PcdTele1, PcdTele2, PcdMbTele,  " & _
                                  "         PcdYcomp, PcdHakryuk, PcdJungong, PcdMyonho,  " & _
                                  "         PcdBlood, PcdLive, PcdFamily,  " & _
                                  "         PcdCarNumber, PcdSangcha, PcdBank, PcdBankNo, PcdBankPsn,  " & _
                                  "         PcdSel1, PcdSel2, PcdSel3,  " & _
                                  "         PcdGrubKey, PcdBuru1Key, PcdBuru2Key, PcdBuru3Key,  " & _
                                  "         PcdStDate, PcdEdDate, PcdOutBigo, PcdInDate, PcdUpDate,  " & _
                                  "         PcdBigo1, PcdBigo2, PcdWrtDate, PcdWrtTime,  " & _
                                  "         PcdSss1, PcdSss2, PcdSss3, PcdSss4, PcdSss5,  " & _
                                  "         PcdSss6, PcdSss7, PcdSss8, PcdSss9, PcdSss10 " & _
                                  "         )  Values  ( " & _
                                  "          " & PcdKey & ", " & PcdNo & ",  " & _
                                  "         '" & Replace(PcdName, "'", "''") & "', '" & Replace(PcdHanja, "'", "''") & "', '" & Replace(PcdJumin, "'", "''") & "',  " & _
                                  "         '" & Replace(PcdEmail, "'", "''") & "', '" & Replace(PcdBirthSel, "'", "''") & "', '" & Replace(PcdBirth, "'", "''") & "',  " & _
                                  "         '" & Replace(PcdWife, "'", "''") & "', '" & Replace(PcdWifeBirthSel, "'", "''") & "', '" & Replace(PcdWifeBirth, "'", "''") & "', '" & Replace(PcdMarryDate, "'", "''") & "',  " & _
                                  "         '" & Replace(PcdBuseo, "'", "''") & "', '" & Replace(PcdJickcheck, "'", "''") & "', '" & Replace(PcdPost, "'", "''") & "', '" & Replace(PcdJuso, "'", "''") & "', '" & Replace(PcdOrgJuso, "'", "''") & "',  " & _
                                  "         '" & Replace(PcdTele1, "'", "''") & "', '" & Replace(PcdTele2, "'", "''") & "', '" & Replace(PcdMbTele, "'", "''") & "',  " & _
                                  "         '" & Replace(PcdYcomp, "'", "''") & "', '" & Replace(PcdHakryuk, "'", "''") & "', '" & Replace(PcdJungong, "'", "''") & "', '" & Replace(PcdMyonho, "'", "''") & "',  " & _
                                  "         '" & Replace(PcdBlood, "'", "''") & "', '" & Replace(PcdLive, "'", "''") & "', " & PcdFamily & ",  " & _
                                  "         '" & Replace(PcdCarNumber, "'", "''") & "', " & PcdSangcha & ", '" & Replace(PcdBank, "'", "''") & "', '" & Replace(PcdBankNo, "'", "''") & "', '" & Replace(PcdBankPsn, "'", "''") & "',  " & _
                                  "         " & PcdSel1 & ", " & PcdSel2 & ", " & PcdSel3 & ",  " & _
                                  "         " & PcdGrubKey & ", " & PcdBuru1Key & ", " & PcdBuru2Key & ", " & PcdBuru3Key & ",  " & _
                                  "         '" & Replace(PcdStDate, "'", "''") & "', '" & Replace(PcdEdDate, "'", "''") & "', '" & Replace(PcdOutBigo, "'", "''") & "', '" & Replace(PcdInDate, "'", "''") & "', '" & Replace(PcdUpDate, "'", "''") & "',  " & _
                                  "         '" & Replace(PcdBigo1, "'", "''") & "', '" & Replace(PcdBigo2, "'", "''") & "', '" & Replace(PcdWrtDate, "'", "''") & "', '" & Replace(PcdWrtTime, "'", "''") & "',  " & _
                                  "         " & PcdSss1 & ", " & PcdSss2 & ", " & PcdSss3 & ", " & PcdSss4 & ", " & PcdSss5 & ",  " & _
                                  "         " & PcdSss6 & ", " & PcdSss7 & ", " & PcdSss8 & ", " & PcdSss9 & ", " & PcdSss10 & "  " & _
                                  "        ) "
            ' One insert runs per source row. If it fails, for example on a duplicate key or a
            ' value too long for the local column, the exception leaves the loop and the whole
            ' delete-and-reload is rolled back. The affected-row count goes to InsCount, which is
            ' reassigned for each row.
            InsCount = GAdoCmd.ExecuteNonQuery()

        Loop
        ' Commit runs only after every source row has been inserted, so a committed local table
        ' never holds a partial copy.
        GTrn.Commit()
        Catch
            ' Rollback undoes the delete and all inserts made so far. The bare Catch handles every
            ' exception type, including failures raised by the reader itself.
            GTrn.Rollback()
            ' Throw without an argument rethrows the original exception with its stack trace, so
            ' the caller decides how to report the failed receive.
            Throw
        Finally
            ' Clearing the command's transaction after either outcome keeps the finished GTrn from
            ' staying attached to the shared GAdoCmd for its next statement.
            GAdoCmd.Transaction = Nothing
        ' Closing the reader here, after the commit or the rollback, releases SAdoCmd's connection
        ' for its next read whether or not the copy succeeded.
        SRdr.Close()
        End Try

    End Sub

End Class
