' Copies several reference and price tables from a SQL Server source into the device's SQL Server
' Compact database, one table per routine, and walks a month range to fetch chits. Each table
' routine reads every source row through SAdoCmd with a SqlDataReader. On GAdoCmd's connection it
' then deletes all local rows and inserts the new ones inside one transaction, so any failure
' returns the local table to its previous contents and rethrows. NULL source columns become 0 or
' an empty string, and text is trimmed. Some routines drop rows that carry nothing beyond their
' keys. SAdoCmd and GAdoCmd are shared by every routine: each overwrites their CommandText,
' attaches and then detaches a transaction on GAdoCmd, and clears GAdoCmd's parameters after each
' insert.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports bbpdaapi.basApi

Partial Public Class PdaRecvFrm

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " PDA Data RECV "

    ''' <summary>
    ''' Replaces the local ExtCode table with the source rows, column for column, changing only
    ''' EcdJata on the way.
    ''' </summary>
    Private Sub ftRecvExtCode()

        ' The two labels name the table being received, in Korean and by table name, before
        ' GtDoEvents is called and the copy begins.
        ChtMsg2Lbl.Text = "기타코드"
        ChtMsg3Lbl.Text = "ExtCode"
        Call GtDoEvents()

        '기타코드 구하기
        SAdoCmd.CommandText = " Select  EcdIO, EcdKey, EcdNo, " & _
                "         EcdName, EcdYsIrt, EcdSusu, " & _
                "         EcdJata, EcdGrub, EcdSel1, EcdSel2, EcdSel3, " & _
                "         EcdBigo, EcdWrtDate, EcdWrtTime, " & _
                "         EcdSss1, EcdSss2, EcdSss3, EcdSss4, EcdSss5, " & _
                "         EcdSss6, EcdSss7, EcdSss8, EcdSss9, EcdSss10 " & _
                " from    ExtCode " & _
                " Order by EcdIO, EcdKey "
        ' The reader is opened on SAdoCmd before the local transaction starts and stays open for
        ' the whole loop; it is closed only in Finally.
        Dim SRdr As SqlDataReader = SAdoCmd.ExecuteReader()
        Dim lRdCnt As Long
        Dim iEcdIO As Integer
        ' EcdKey and EcdNo are held as Decimal despite the l prefix, so key values are converted
        ' with CType to Decimal rather than to Long.
        Dim lEcdKey As Decimal
        Dim lEcdSel1 As Long
        Dim lEcdSel2 As Long
        Dim lEcdSel3 As Long
        Dim sEcdBigo As String
        Dim sEcdWrtDate As String
        Dim sEcdWrtTime As String
        Dim sEcdName As String
        Dim lEcdNo As Decimal
        Dim lEcdSss1 As Long
        Dim lEcdSss2 As Long
        Dim lEcdSss3 As Long
        Dim lEcdSss4 As Long
        Dim lEcdSss5 As Long
        Dim lEcdSss6 As Long
        Dim lEcdSss7 As Long
        Dim lEcdSss8 As Long
        Dim lEcdSss9 As Long
        Dim lEcdSss10 As Long
        Dim lEcdJata As Long
        Dim lEcdGrub As Long
        Dim dEcdSusu As Decimal
        Dim dEcdYsIrt As Decimal
        ' The transaction comes from GAdoCmd's own connection and is attached to the command, so
        ' the Delete and every Insert below commit or roll back together.
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try

        '기존 자료 삭제
        GAdoCmd.CommandText = " Delete from ExtCode "
        ' All existing local rows are removed first, so the table ends up holding exactly what the
        ' reader returns; with zero source rows the committed result is an empty table.
        lRdCnt = GAdoCmd.ExecuteNonQuery()

        '자료 저장
        lRdCnt = 0
        ' lRdCnt is reset and reused to count rows read, replacing the delete count it held a
        ' moment ago.
        Do While SRdr.Read
            lRdCnt = lRdCnt + 1
            Dim lExCnt As Long
            ' Each column is looked up by name with GetOrdinal on every row. IsDBNull's Boolean is
            ' tested through its ToString text, so "False" means the column has a value. A NULL
            ' maps to 0 for numbers and to an empty string for text.
            Dim I As Integer = SRdr.GetOrdinal("EcdIO")
            Dim t As Boolean = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                ' CType on the boxed value converts it to Integer; a value outside Integer range
                ' raises an exception, which reaches the Catch and rolls back every insert made so
                ' far.
                iEcdIO = CType(SRdr.GetValue(I), Integer)
            Else
                iEcdIO = 0
            End If
            I = SRdr.GetOrdinal("EcdKey")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdKey = CType(SRdr.GetValue(I), Decimal)
            Else
                lEcdKey = 0
            End If
            I = SRdr.GetOrdinal("EcdNo")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdNo = CType(SRdr.GetValue(I), Decimal)
            Else
                lEcdNo = 0
            End If
            I = SRdr.GetOrdinal("EcdName")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                ' Text columns are trimmed at both ends, so a padded value such as "ABC  " is
                ' stored as "ABC". GetString requires a character column, or it throws and the
                ' table is rolled back.
                sEcdName = Trim(SRdr.GetString(I))
            Else
                sEcdName = ""
            End If
            I = SRdr.GetOrdinal("EcdYsIrt")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                dEcdYsIrt = CType(SRdr.GetValue(I), Decimal)
            Else
                dEcdYsIrt = 0
            End If
            I = SRdr.GetOrdinal("EcdSusu")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                dEcdSusu = CType(SRdr.GetValue(I), Decimal)
            Else
                dEcdSusu = 0
            End If
            ' EcdJata is the one value altered before insert: after it is read, any non-zero value
            ' such as 5 or -2 is collapsed to 1, while 0 and NULL both end up stored as 0.
            I = SRdr.GetOrdinal("EcdJata")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdJata = CType(SRdr.GetValue(I), Long)
            Else
                lEcdJata = 0
            End If
            I = SRdr.GetOrdinal("EcdGrub")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdGrub = CType(SRdr.GetValue(I), Long)
            Else
                lEcdGrub = 0
            End If
            I = SRdr.GetOrdinal("EcdSel1")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSel1 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSel1 = 0
            End If
            I = SRdr.GetOrdinal("EcdSel2")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSel2 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSel2 = 0
            End If
            I = SRdr.GetOrdinal("EcdSel3")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSel3 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSel3 = 0
            End If
            I = SRdr.GetOrdinal("EcdBigo")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                sEcdBigo = Trim(SRdr.GetString(I))
            Else
                sEcdBigo = ""
            End If
            I = SRdr.GetOrdinal("EcdWrtDate")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                sEcdWrtDate = Trim(SRdr.GetString(I))
            Else
                sEcdWrtDate = ""
            End If
            I = SRdr.GetOrdinal("EcdWrtTime")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                sEcdWrtTime = Trim(SRdr.GetString(I))
            Else
                sEcdWrtTime = ""
            End If
            I = SRdr.GetOrdinal("EcdSss1")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSss1 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSss1 = 0
            End If
            I = SRdr.GetOrdinal("EcdSss2")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSss2 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSss2 = 0
            End If
            I = SRdr.GetOrdinal("EcdSss3")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSss3 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSss3 = 0
            End If
            I = SRdr.GetOrdinal("EcdSss4")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSss4 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSss4 = 0
            End If
            I = SRdr.GetOrdinal("EcdSss5")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSss5 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSss5 = 0
            End If
            I = SRdr.GetOrdinal("EcdSss6")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSss6 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSss6 = 0
            End If
            I = SRdr.GetOrdinal("EcdSss7")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSss7 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSss7 = 0
            End If
            I = SRdr.GetOrdinal("EcdSss8")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSss8 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSss8 = 0
            End If
            I = SRdr.GetOrdinal("EcdSss9")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSss9 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSss9 = 0
            End If
            I = SRdr.GetOrdinal("EcdSss10")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lEcdSss10 = CType(SRdr.GetValue(I), Long)
            Else
                lEcdSss10 = 0
            End If

            '처리
            If lEcdJata <> 0 Then lEcdJata = 1

            '전송
            GAdoCmd.CommandText = " Insert  into ExtCode  " & _
                  "        (           " & _
                  "EcdIO, EcdKey, EcdNo, " & _
                  "          EcdName, EcdYsIrt, EcdSusu, " & _
                  "          EcdJata, EcdGrub, EcdSel1, EcdSel2, EcdSel3, " & _
                  "          EcdBigo, EcdWrtDate, EcdWrtTime, " & _
                  "          EcdSss1, EcdSss2, EcdSss3, EcdSss4, EcdSss5, " & _
                  "          EcdSss6, EcdSss7, EcdSss8, EcdSss9, EcdSss10" & _
                  "          )  Values  (           " & _
                  iEcdIO & ", " & lEcdKey & ", " & lEcdNo & ",           @EcdName, " & dEcdYsIrt & ", " & dEcdSusu & ",           " & _
                  lEcdJata & ", " & lEcdGrub & ", " & lEcdSel1 & ", " & lEcdSel2 & ", " & lEcdSel3 & ",           @EcdBigo, @EcdWrtDate, @EcdWrtTime,           " & _
                  lEcdSss1 & ", " & lEcdSss2 & ", " & lEcdSss3 & ", " & lEcdSss4 & ", " & lEcdSss5 & ",           " & _
                  lEcdSss6 & ", " & lEcdSss7 & ", " & lEcdSss8 & ", " & lEcdSss9 & ", " & lEcdSss10 & "          ) "
            ' In the insert text, numbers are concatenated straight into the SQL, while EcdName,
            ' EcdBigo, EcdWrtDate and EcdWrtTime are bound as @ parameters. Parameters are cleared
            ' before binding so none carry over from an earlier row or command. They are cleared
            ' again afterwards so GAdoCmd holds none for whatever runs next.
            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.AddWithValue("@EcdName", sEcdName)
            GAdoCmd.Parameters.AddWithValue("@EcdBigo", sEcdBigo)
            GAdoCmd.Parameters.AddWithValue("@EcdWrtDate", sEcdWrtDate)
            GAdoCmd.Parameters.AddWithValue("@EcdWrtTime", sEcdWrtTime)
            lExCnt = GAdoCmd.ExecuteNonQuery
            GAdoCmd.Parameters.Clear()
        Loop
        ' Commit is reached only after the reader is exhausted, so the device sees the old table
        ' or the whole new one, never a partial mix.
        GTrn.Commit()
        Catch
            ' A failure in the delete, a conversion or any insert rolls the table back to its
            ' prior rows, and Throw passes the same exception on to the caller.
            GTrn.Rollback()
            Throw
        Finally
            ' Finally detaches the finished transaction from the shared GAdoCmd so later commands
            ' do not run under it, and closes the reader whether the copy succeeded or failed.
            GAdoCmd.Transaction = Nothing
        SRdr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the local TrsPris table with source rows keyed by TpsTrsKey and TpsGdsKey, keeping
    ''' only rows that carry a price or a barcode.
    ''' </summary>
    Private Sub ftRecvTrsPris()

        Dim lRdCnt As Long
        Dim lTpsTrsKey As Decimal
        Dim lTpsGdsKey As Decimal
        Dim sTpsBarcode As String
        Dim dTpsMeip1 As Decimal
        Dim dTpsMeip2 As Decimal
        Dim dTpsMech1 As Decimal
        Dim dTpsMech2 As Decimal

        ChtMsg2Lbl.Text = "지정가"
        ChtMsg3Lbl.Text = "TrsPris"
        Call GtDoEvents()

        SAdoCmd.CommandText = " Select  TpsTrsKey, TpsGdsKey, " & _
                "         TpsMeip1, TpsMeip2, TpsMech1, TpsMech2, TpsBarcode " & _
                " from    TrsPris " & _
                " Order by TpsTrsKey, TpsGdsKey "
        ' As in ftRecvExtCode, the reader opens before BeginTransaction and is closed only in
        ' Finally.
        Dim SRdr As SqlDataReader = SAdoCmd.ExecuteReader()
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try

        '기존자료 삭제
        GAdoCmd.CommandText = " Delete from TrsPris "
        ' Deleting before the loop means rows filtered out below disappear from the device instead
        ' of keeping their old local values.
        lRdCnt = GAdoCmd.ExecuteNonQuery()

        '자료 저장
        lRdCnt = 0
        Do While SRdr.Read
            ' lRdCnt counts every row read, including rows the filter below skips, so it measures
            ' rows read and not rows stored.
            lRdCnt = lRdCnt + 1
            Dim lExCnt As Long
            Dim I As Integer = SRdr.GetOrdinal("TpsTrsKey")
            Dim t As Boolean = SRdr.IsDBNull(I)
            ' A NULL price becomes 0 and a NULL barcode becomes an empty string. The keep test
            ' therefore treats a NULL exactly like a zero or a blank.
            If t.ToString = "False" Then
                lTpsTrsKey = CType(SRdr.GetValue(I), Decimal)
            Else
                lTpsTrsKey = 0
            End If
            I = SRdr.GetOrdinal("TpsGdsKey")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lTpsGdsKey = CType(SRdr.GetValue(I), Decimal)
            Else
                lTpsGdsKey = 0
            End If
            I = SRdr.GetOrdinal("TpsMeip1")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                dTpsMeip1 = CType(SRdr.GetValue(I), Decimal)
            Else
                dTpsMeip1 = 0
            End If
            I = SRdr.GetOrdinal("TpsMeip2")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                dTpsMeip2 = CType(SRdr.GetValue(I), Decimal)
            Else
                dTpsMeip2 = 0
            End If
            I = SRdr.GetOrdinal("TpsMech1")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                dTpsMech1 = CType(SRdr.GetValue(I), Decimal)
            Else
                dTpsMech1 = 0
            End If
            I = SRdr.GetOrdinal("TpsMech2")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                dTpsMech2 = CType(SRdr.GetValue(I), Decimal)
            Else
                dTpsMech2 = 0
            End If
            I = SRdr.GetOrdinal("TpsBarcode")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                sTpsBarcode = Trim(SRdr.GetString(I))
            Else
                sTpsBarcode = ""
            End If

            '전송
            If dTpsMeip1 <> 0 Or dTpsMeip2 <> 0 Or dTpsMech1 <> 0 Or dTpsMech2 <> 0 Or sTpsBarcode <> "" Then

                ' A row is inserted if any of the four prices is non-zero or the trimmed barcode
                ' is non-blank. Prices 0, 0, 0, 0 with barcode "" are skipped; prices 0, 0, 1200,
                ' 0 with no barcode are inserted with the zeros kept. Keys and prices are
                ' concatenated into the SQL text, and only the barcode is bound as a parameter.
                GAdoCmd.CommandText = " Insert  into TrsPris  " & _
                      "        (           " & _
                      "TpsTrsKey, TpsGdsKey, " & _
                      "          TpsMeip1, TpsMeip2, TpsMech1, TpsMech2, TpsBarcode" & _
                      "          )  Values  (           " & _
                      lTpsTrsKey & ", " & lTpsGdsKey & ",           " & _
                      dTpsMeip1 & ", " & dTpsMeip2 & ", " & dTpsMech1 & ", " & dTpsMech2 & ", @TpsBarcode" & _
                      "          ) "
                GAdoCmd.Parameters.Clear()
                GAdoCmd.Parameters.AddWithValue("@TpsBarcode", sTpsBarcode)
                lExCnt = GAdoCmd.ExecuteNonQuery
                GAdoCmd.Parameters.Clear()
            End If
        Loop
        GTrn.Commit()
        Catch
            GTrn.Rollback()
            Throw
        Finally
            GAdoCmd.Transaction = Nothing
        SRdr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the local GdsLmip table, which holds two keys plus a date, chit number, sequence
    ''' and unit price per row. Only source rows carrying at least one of those last four values are
    ''' kept.
    ''' </summary>
    Private Sub ftRecvGdsLmip()

        Dim sLmiDate As String
        Dim dLmiDanga As Decimal
        Dim lRdCnt As Long
        Dim lLmiKey As Decimal
        Dim lLmiTrsKey As Decimal
        Dim lLmiChtNo As Long
        Dim iLmiSeq As Integer

        ChtMsg2Lbl.Text = "최종매입"
        ChtMsg3Lbl.Text = "GdsLmip"
        Call GtDoEvents()

        SAdoCmd.CommandText = " Select  LmiKey, LmiTrsKey, " & _
                "         LmiDate, LmiChtNo, LmiSeq, LmiDanga " & _
                " from    GdsLmip " & _
                " Order by LmiKey, LmiTrsKey "
        Dim SRdr As SqlDataReader = SAdoCmd.ExecuteReader()
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try

        '기존자료 삭제
        GAdoCmd.CommandText = " Delete from GdsLmip "
        ' The whole local table is cleared inside the transaction, so a later failure restores the
        ' rows deleted here.
        lRdCnt = GAdoCmd.ExecuteNonQuery()

        '자료 저장
        lRdCnt = 0
        Do While SRdr.Read
            lRdCnt = lRdCnt + 1
            Dim lExCnt As Long
            Dim I As Integer = SRdr.GetOrdinal("LmiKey")
            Dim t As Boolean = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lLmiKey = CType(SRdr.GetValue(I), Decimal)
            Else
                lLmiKey = 0
            End If
            I = SRdr.GetOrdinal("LmiTrsKey")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lLmiTrsKey = CType(SRdr.GetValue(I), Decimal)
            Else
                lLmiTrsKey = 0
            End If
            I = SRdr.GetOrdinal("LmiDate")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                ' LmiDate is read with GetString and trimmed, so the source column must be a
                ' character type; the date text is stored as given, without parsing.
                sLmiDate = Trim(SRdr.GetString(I))
            Else
                sLmiDate = ""
            End If
            I = SRdr.GetOrdinal("LmiChtNo")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lLmiChtNo = CType(SRdr.GetValue(I), Long)
            Else
                lLmiChtNo = 0
            End If
            I = SRdr.GetOrdinal("LmiSeq")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                ' LmiSeq converts to Integer while LmiChtNo converts to Long; a sequence beyond
                ' Integer range throws and rolls the table back.
                iLmiSeq = CType(SRdr.GetValue(I), Integer)
            Else
                iLmiSeq = 0
            End If
            I = SRdr.GetOrdinal("LmiDanga")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                dLmiDanga = CType(SRdr.GetValue(I), Decimal)
            Else
                dLmiDanga = 0
            End If

            '전송
            If sLmiDate <> "" Or lLmiChtNo <> 0 Or iLmiSeq <> 0 Or dLmiDanga <> 0 Then

                ' The row is stored when the date is non-blank or the chit number, sequence or
                ' price is non-zero. A row whose four values are all blank, zero or NULL is
                ' dropped even though its keys are set. Only LmiDate is bound as a parameter.
                GAdoCmd.CommandText = " Insert  into GdsLmip  " & _
                      "        (           " & _
                      "LmiKey, LmiTrsKey, " & _
                      "          LmiDate, LmiChtNo, LmiSeq, LmiDanga" & _
                      "          )  Values  (           " & _
                      lLmiKey & ", " & lLmiTrsKey & ",           " & _
                      "@LmiDate, " & lLmiChtNo & ", " & iLmiSeq & ", " & dLmiDanga & _
                      "          ) "
                GAdoCmd.Parameters.Clear()
                GAdoCmd.Parameters.AddWithValue("@LmiDate", sLmiDate)
                lExCnt = GAdoCmd.ExecuteNonQuery
                GAdoCmd.Parameters.Clear()
            End If
        Loop
        ' Commit makes the delete and all kept inserts visible together.
        GTrn.Commit()
        Catch
            GTrn.Rollback()
            Throw
        Finally
            GAdoCmd.Transaction = Nothing
        SRdr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same steps as ftRecvGdsLmip against GdsLmch, whose Lmc columns match the Lmi
    ''' columns one for one, including the same keep rule and NULL defaults.
    ''' </summary>
    Private Sub ftRecvGdsLmch()

        Dim sLmcDate As String
        Dim dLmcDanga As Decimal
        Dim lRdCnt As Long
        Dim lLmcKey As Decimal
        Dim lLmcTrsKey As Decimal
        Dim lLmcChtNo As Long
        Dim iLmcSeq As Integer

        ChtMsg2Lbl.Text = "최종매출"
        ChtMsg3Lbl.Text = "GdsLmch"
        Call GtDoEvents()

        SAdoCmd.CommandText = " Select  LmcKey, LmcTrsKey, " & _
                "         LmcDate, LmcChtNo, LmcSeq, LmcDanga " & _
                " from    GdsLmch " & _
                " Order by LmcKey, LmcTrsKey "
        Dim SRdr As SqlDataReader = SAdoCmd.ExecuteReader()
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try

        '기존자료 삭제
        GAdoCmd.CommandText = " Delete from GdsLmch "
        ' Clearing every local GdsLmch row first means skipped source rows leave nothing behind on
        ' the device.
        lRdCnt = GAdoCmd.ExecuteNonQuery()

        '자료 저장
        lRdCnt = 0
        Do While SRdr.Read
            lRdCnt = lRdCnt + 1
            Dim lExCnt As Long
            Dim I As Integer = SRdr.GetOrdinal("LmcKey")
            Dim t As Boolean = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lLmcKey = CType(SRdr.GetValue(I), Decimal)
            Else
                lLmcKey = 0
            End If
            I = SRdr.GetOrdinal("LmcTrsKey")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lLmcTrsKey = CType(SRdr.GetValue(I), Decimal)
            Else
                lLmcTrsKey = 0
            End If
            I = SRdr.GetOrdinal("LmcDate")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                sLmcDate = Trim(SRdr.GetString(I))
            Else
                sLmcDate = ""
            End If
            I = SRdr.GetOrdinal("LmcChtNo")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                lLmcChtNo = CType(SRdr.GetValue(I), Long)
            Else
                lLmcChtNo = 0
            End If
            I = SRdr.GetOrdinal("LmcSeq")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                ' LmcSeq takes the Integer path like LmiSeq, so an out-of-range value throws and
                ' rolls the whole table back.
                iLmcSeq = CType(SRdr.GetValue(I), Integer)
            Else
                iLmcSeq = 0
            End If
            I = SRdr.GetOrdinal("LmcDanga")
            t = SRdr.IsDBNull(I)
            If t.ToString = "False" Then
                dLmcDanga = CType(SRdr.GetValue(I), Decimal)
            Else
                dLmcDanga = 0
            End If

            '전송
            If sLmcDate <> "" Or lLmcChtNo <> 0 Or iLmcSeq <> 0 Or dLmcDanga <> 0 Then

                ' A row with LmcDate "", LmcChtNo 0, LmcSeq 3 and LmcDanga 0 is still inserted,
                ' because the non-zero sequence alone satisfies the keep test. Only LmcDate goes
                ' in as a parameter.
                GAdoCmd.CommandText = " Insert  into GdsLmch  " & _
                      "        (           " & _
                      "LmcKey, LmcTrsKey, " & _
                      "          LmcDate, LmcChtNo, LmcSeq, LmcDanga" & _
                      "          )  Values  (           " & _
                      lLmcKey & ", " & lLmcTrsKey & ",           " & _
                      "@LmcDate, " & lLmcChtNo & ", " & iLmcSeq & ", " & dLmcDanga & _
                      "          ) "
                GAdoCmd.Parameters.Clear()
                GAdoCmd.Parameters.AddWithValue("@LmcDate", sLmcDate)
                lExCnt = GAdoCmd.ExecuteNonQuery
                GAdoCmd.Parameters.Clear()
            End If
        Loop
        GTrn.Commit()
        Catch
            ' Rollback restores the rows deleted above, and the rethrow leaves handling to the
            ' caller.
            GTrn.Rollback()
            Throw
        Finally
            GAdoCmd.Transaction = Nothing
        SRdr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Fetches chits month by month from the start year and month through the end year and month,
    ''' both inclusive, calling ftRecvMipChitSub once per month. iSel picks the label text and is
    ''' passed unchanged to every call.
    ''' </summary>
    Private Sub ftRecvMipChit(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer, ByVal iSel As Integer)

        ' iSel 1 labels the run as purchase chits; every other value falls to the Else and is
        ' labelled as sales chits.
        Do
            '전표
            If iSel = 1 Then : ChtMsg2Lbl.Text = "매입전표"
            Else : ChtMsg2Lbl.Text = "매출전표"
            End If
            ' The third label shows the month being fetched, built by prefixing the year and month
            ' with zeros and passing them to basString.GsRight with widths 4 and 2.
            ChtMsg3Lbl.Text = "MipChit[" & basString.GsRight("0000" & iStYear, 4) & "/" & basString.GsRight("00" & iStMon, 2) & "]"
            Call GtDoEvents()

            '전표 수신
            Call ftRecvMipChitSub(iStYear, iStMon, iSel)

            '다음달
            If iStYear = iEdYear And iStMon = iEdMon Then Exit Do
            ' Each month is fetched before the end check, so a start equal to the end makes
            ' exactly one call. The loop exits only on an exact match with the end month, so the
            ' end must lie at or after the start. iStYear and iStMon are ByVal, so stepping them
            ' leaves the caller's values untouched.
            iStMon = iStMon + 1
            ' On a single-line If, both statements after Then run only when the month reaches 13:
            ' the year advances and the month resets to 1. Tracing year Y month 11 to year Y+1
            ' month 2 gives calls for months 11 and 12 of Y, then 1 and 2 of Y+1.
            If iStMon = 13 Then iStYear = iStYear + 1 : iStMon = 1
        Loop

    End Sub

#End Region

End Class
