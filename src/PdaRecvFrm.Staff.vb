Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every PsnCode row from the server, read through SAdoCmd, into the local table,
    ''' written through GAdoCmd. The local table is emptied first and then refilled row by row, so
    ''' it ends up holding exactly what the server query returned, in PcdKey order.
    ''' </summary>
    Private Sub ftRecvPsnCode()
        ' Caption shown to the user for the table now being transferred. ChtMsg3Lbl below shows
        ' the table name itself.
        ChtMsg2Lbl.Text = "사원코드"
        ChtMsg3Lbl.Text = "PsnCode"
        ' Called after both labels are set and before the blocking database work, so the new
        ' captions can appear before the form stops responding during the copy.
        Call GtDoEvents()

        ' Every column read by name in the loop must appear in this list, or GetOrdinal throws
        ' when the first row is read. Their position in the list does not matter because each read
        ' looks its column up by name. Ordering by PcdKey makes the local inserts run in ascending
        ' key order.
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
        ' The server query runs before the local delete. If this call throws, the local table is
        ' still untouched and keeps its previous contents.
        Dim SAdoDataReader1 As SqlClient.SqlDataReader = SAdoCmd.ExecuteReader()
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try

        ' Removes all local rows with no filter. From here on, a failure partway through the loop
        ' rolls the local table back to the rows it held before the delete.
        GAdoCmd.CommandText = " Delete from PsnCode "
        ' The deleted-row count stored here is overwritten on the next line and never read.
        Dim RowCount As Long = GAdoCmd.ExecuteNonQuery()

        ' RowCount is reused from here as the number of server rows read.
        RowCount = 0
        Do While SAdoDataReader1.Read()
            RowCount += 1
            ' All per-row variables are declared inside the loop. Each one is assigned on both the
            ' null and non-null branch below, so no value can carry over from the previous row.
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
            Dim Ordinal As Integer, IsNull As Boolean

            ' Same pattern for every column: a NULL numeric column becomes 0 and a NULL text
            ' column becomes an empty string. The local copy therefore never receives NULL, and a
            ' NULL cannot be told apart from a real 0 or a blank value afterwards.
            Ordinal = SAdoDataReader1.GetOrdinal("PcdKey")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            ' The string comparison is equivalent to Not IsNull.
            If IsNull.ToString = "False" Then
                ' CType converts whatever numeric type the server column returns into Decimal. A
                ' value that cannot convert throws and ends the copy partway.
                PcdKey = CType(SAdoDataReader1.GetValue(Ordinal), Decimal)
            Else : PcdKey = 0D
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdNo")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdNo = CType(SAdoDataReader1.GetValue(Ordinal), Decimal)
            Else : PcdNo = 0D
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdName")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                ' GetString requires the server column to hold text and throws on any other type.
                ' Trim strips leading and trailing spaces, so a padded value such as "Kim   " is
                ' stored as "Kim", and an all-space value becomes "".
                PcdName = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdName = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdHanja")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdHanja = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdHanja = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdJumin")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdJumin = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdJumin = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdEmail")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdEmail = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdEmail = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBirthSel")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBirthSel = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdBirthSel = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBirth")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBirth = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdBirth = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdWife")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdWife = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdWife = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdWifeBirthSel")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdWifeBirthSel = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdWifeBirthSel = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdWifeBirth")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdWifeBirth = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdWifeBirth = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdMarryDate")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdMarryDate = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdMarryDate = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBuseo")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBuseo = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdBuseo = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdJickcheck")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdJickcheck = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdJickcheck = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdPost")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdPost = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdPost = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdJuso")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdJuso = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdJuso = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdOrgJuso")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdOrgJuso = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdOrgJuso = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdTele1")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdTele1 = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdTele1 = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdTele2")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdTele2 = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdTele2 = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdMbTele")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdMbTele = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdMbTele = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdYcomp")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdYcomp = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdYcomp = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdHakryuk")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdHakryuk = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdHakryuk = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdJungong")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdJungong = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdJungong = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdMyonho")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdMyonho = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdMyonho = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBlood")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBlood = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdBlood = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdLive")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdLive = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdLive = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdFamily")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                ' Conversion to Long throws if the server value is fractional beyond rounding,
                ' outside the Long range, or not numeric.
                PcdFamily = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdFamily = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdCarNumber")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdCarNumber = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdCarNumber = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSangcha")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSangcha = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSangcha = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBank")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBank = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdBank = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBankNo")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBankNo = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdBankNo = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBankPsn")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBankPsn = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdBankPsn = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSel1")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSel1 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSel1 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSel2")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSel2 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSel2 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSel3")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSel3 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSel3 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdGrubKey")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdGrubKey = CType(SAdoDataReader1.GetValue(Ordinal), Decimal)
            Else : PcdGrubKey = 0D
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBuru1Key")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBuru1Key = CType(SAdoDataReader1.GetValue(Ordinal), Decimal)
            Else : PcdBuru1Key = 0D
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBuru2Key")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBuru2Key = CType(SAdoDataReader1.GetValue(Ordinal), Decimal)
            Else : PcdBuru2Key = 0D
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBuru3Key")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBuru3Key = CType(SAdoDataReader1.GetValue(Ordinal), Decimal)
            Else : PcdBuru3Key = 0D
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdStDate")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdStDate = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdStDate = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdEdDate")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdEdDate = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdEdDate = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdOutBigo")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdOutBigo = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdOutBigo = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdInDate")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdInDate = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdInDate = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdUpDate")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdUpDate = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdUpDate = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBigo1")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBigo1 = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdBigo1 = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdBigo2")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdBigo2 = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdBigo2 = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdWrtDate")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdWrtDate = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdWrtDate = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdWrtTime")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdWrtTime = Trim(SAdoDataReader1.GetString(Ordinal))
            Else : PcdWrtTime = ""
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSss1")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss1 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSss1 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSss2")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss2 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSss2 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSss3")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss3 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSss3 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSss4")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss4 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSss4 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSss5")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss5 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSss5 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSss6")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss6 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSss6 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSss7")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss7 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSss7 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSss8")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss8 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSss8 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSss9")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss9 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSss9 = 0
            End If

            Ordinal = SAdoDataReader1.GetOrdinal("PcdSss10")
            IsNull = SAdoDataReader1.IsDBNull(Ordinal)
            If IsNull.ToString = "False" Then
                PcdSss10 = CType(SAdoDataReader1.GetValue(Ordinal), Long)
            Else : PcdSss10 = 0
            End If

            ' The local copy stores PcdSangcha only as 0 or 1: a server value of 5 or -1 is
            ' written as 1, and 0 or NULL is written as 0.
            If PcdSangcha <> 0 Then PcdSangcha = 1

            ' The Values list must follow the column list position for position. Because many
            ' neighbouring columns share a type, a swap would go into the wrong column without any
            ' error. Every text value is wrapped in single quotes with embedded quotes doubled, so
            ' O'Neil becomes 'O''Neil'. Numeric values are concatenated through their default
            ' string form, so a PcdKey of 1024 is written as the bare literal 1024. Empty strings
            ' are stored as '' rather than NULL.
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
            ' One row is inserted per call, so a server table of N rows means N separate local
            ' inserts.
            InsCount = GAdoCmd.ExecuteNonQuery()

        Loop
        GTrn.Commit()
        Catch
            GTrn.Rollback()
            Throw
        Finally
            GAdoCmd.Transaction = Nothing
        ' Closing the reader frees SAdoCmd's connection. SqlClient allows only one open reader per
        ' connection by default, so the next query on that connection would fail while this reader
        ' is still open.
        SAdoDataReader1.Close()
        End Try

    End Sub

End Class
