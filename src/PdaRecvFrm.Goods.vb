Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Full refresh of the device's GdsCode table from the server's GdsCode. SAdoCmd reads from the
    ''' server and GAdoCmd writes to the device database. Every local row is deleted, then each
    ''' server row is inserted again with name and spec cut, barcodes passed through GsGetNumeric
    ''' and GcdSss10 recomputed. NULL columns are stored as 0 or an empty string, so this routine
    ''' never writes a NULL locally.
    ''' </summary>
    Private Sub ftRecvGdsCode()

        ' The first label gets a Korean caption and the second the server table name. Both are set
        ' before either database is touched, so the form already shows which table is being copied
        ' when the query and the copy loop below start to hold the thread.
        ChtMsg2Lbl.Text = "상품코드"
        ChtMsg3Lbl.Text = "GdsCode"
        ' GtDoEvents lets the two status labels repaint before the server query and the copy loop
        ' hold the UI thread.
        GtDoEvents()

        ' This column list, the read block in the loop, the INSERT column list and its VALUES list
        ' must all name the same fields in the same order. Adding or dropping a field means
        ' changing all four. Rows arrive ordered by GcdKey, so the local inserts happen in key
        ' order.
        SAdoCmd.CommandText = _
              " Select  GcdKey, GcdNo, " & _
              "         GcdName, GcdKyg, GcdDanwi, GcdJung, GcdLabel, " & _
              "         GcdBarcode, GcdBoxBarcode, GcdMboxBarcode, GcdBboxBarcode, " & _
              "         GcdBoxSu, GcdMboxSu, GcdBboxSu, " & _
              "         GcdCompNo, GcdPBoxNo, GcdPBoxSel, " & _
              "         GcdMeip, GcdDanga, GcdMeip2, " & _
              "         GcdDanga2, GcdMeip3, GcdDanga3, " & _
              "         GcdBoxDanga, GcdMboxDanga, GcdBboxDanga, " & _
              "         GcdTax, GcdZtax, GcdYsIrt, " & _
              "         GcdMech, GcdMech2, GcdMech3, " & _
              "         GcdBoxMech, GcdMboxMech, GcdBboxMech, " & _
              "         GcdSpMech, GcdSpMech2, GcdSpMech3, GcdSome, GcdSome2, " & _
              "         GcdSel1, GcdSel2, GcdSel3, GcdPSel1, " & _
              "         GcdPSel2, GcdPSel3, GcdPSel4, " & _
              "         GcdMulryu, GcdAvJego, GcdAvBank, GcdAvMejang, " & _
              "         GcdMeipKey, GcdJejoKey, GcdBmn1Key, GcdBmn2Key, GcdBmn3Key, " & _
              "         GcdLocateKey, GcdManageKey, GcdBankKey, " & _
              "         GcdStDate, GcdEdDate, GcdInDate, GcdUpDate, GcdBigo1, " & _
              "         GcdFirstIn, GcdFirstOut, GcdLastIn, GcdLastOut, " & _
              "         GcdLastMiChg, GcdLastMcChg, " & _
              "         GcdBigo2, GcdWrtDate, GcdWrtTime, " & _
              "         GcdSss1, GcdSss2, GcdSss3, GcdSss4, GcdSss5, " & _
              "         GcdSss6, GcdSss7, GcdSss8, GcdSss9, GcdSss10 " & _
              "  from    GdsCode " & _
              " Order by GcdKey "
        ' The server query runs before the local delete, so if ExecuteReader throws, the local
        ' table keeps its old rows. While this reader is open, SAdoCmd's connection cannot run
        ' another command, so all server work here must go through this one reader.
        Dim SRsAdo As SqlClient.SqlDataReader = SAdoCmd.ExecuteReader()

        ' The delete and every insert run in one local transaction. If an insert fails later in the
        ' loop, the transaction is rolled back and the local table keeps its old rows.
        Dim RtTrans As SqlServerCe.SqlCeTransaction = Nothing
        ' The reader was opened before this Try, so an exception from ExecuteReader leaves the
        ' routine without reaching the Catch or the Finally. In that case no reader exists yet, so
        ' nothing needs closing. From BeginTransaction onward, every exception goes through the
        ' Catch and then the Finally, including one from SRsAdo.Read or from a conversion in the
        ' middle of the loop.
        Try
        ' BeginTransaction needs GAdoCmd.Connection to be open already, and this routine never
        ' opens it. If the call throws, RtTrans is still Nothing, so the Catch skips Rollback and
        ' rethrows. The Finally then closes the server reader, and the local table is never
        ' touched.
        RtTrans = GAdoCmd.Connection.BeginTransaction()
        ' The delete and each insert are sent through GAdoCmd, so attaching the transaction to
        ' that command once places all of them inside it. The Finally detaches it again.
        GAdoCmd.Transaction = RtTrans
        ' With no WHERE clause every local row goes, and the inserts below supply the whole row
        ' set again. Until Commit the deletion exists only inside the open transaction.
        GAdoCmd.CommandText = " Delete from GdsCode "
        ' The delete runs after the server reader is opened but before its first Read. A failure
        ' while fetching even the first server row therefore still falls inside the Try, and the
        ' Catch rolls the delete back. For example, 500 old local rows give RiAffected = 500 here,
        ' and the next statement discards that count.
        Dim RiAffected As Long = GAdoCmd.ExecuteNonQuery()

        ' RiAffected drops the delete count and from here on counts server rows read. If the
        ' server table is empty, the local table ends up empty and the count stays 0.
        RiAffected = 0
        ' GiGdsBarSeekPdaRecv is set only when this loop ends normally. The reader is closed
        ' either way.
        Do While SRsAdo.Read()
            ' The count rises once per successful Read, before any column of that row is touched.
            ' A row whose conversion then throws has already been counted; for example, a failure
            ' on the third row leaves the count at 3 when the Catch runs.
            RiAffected = RiAffected + 1

            ' These Dim statements have no initializer, so VB keeps each variable's value from the
            ' previous pass of the loop. Every field below is assigned in both branches, which
            ' stops one row's data from carrying into the next. A new field needs the same Else
            ' branch.
            Dim RlInsAffected As Long
            ' RiIdx is reused for every column. It holds the zero-based position GetOrdinal finds
            ' in the SELECT list, e.g. 0 for GcdKey, 1 for GcdNo and 2 for GcdName. Reordering the
            ' SELECT changes these numbers but not which value each variable gets, since every
            ' read goes through the name lookup.
            Dim RiIdx As Integer

            ' The key is Decimal and goes into the VALUES list without quotes, so a server key of
            ' 1234 appears in the SQL text as 1234.
            Dim RdGcdKey As Decimal
            Dim RcGcdNo As Decimal : Dim RsGcdName As String
            Dim RsGcdKyg As String : Dim RsGcdDanwi As String
            Dim RcGcdJung As Decimal : Dim RsGcdLabel As String
            Dim RsGcdBarcode As String : Dim RsGcdBoxBarcode As String
            Dim RsGcdMboxBarcode As String : Dim RsGcdBboxBarcode As String
            Dim RcGcdBoxSu As Decimal : Dim RcGcdMboxSu As Decimal
            Dim RcGcdBboxSu As Decimal
            Dim RsGcdCompNo As String : Dim RsGcdPBoxNo As String
            Dim RcGcdPBoxSel As Long
            Dim RcGcdMeip As Decimal : Dim RcGcdDanga As Decimal
            Dim RcGcdMeip2 As Decimal : Dim RcGcdDanga2 As Decimal
            Dim RcGcdMeip3 As Decimal : Dim RcGcdDanga3 As Decimal
            Dim RcGcdBoxDanga As Decimal : Dim RcGcdMboxDanga As Decimal
            Dim RcGcdBboxDanga As Decimal
            Dim RiGcdTax As Integer
            Dim RiGcdZtax As Integer
            Dim RcGcdYsIrt As Decimal
            Dim RcGcdMech As Decimal : Dim RcGcdMech2 As Decimal
            Dim RcGcdMech3 As Decimal : Dim RcGcdBoxMech As Decimal
            Dim RcGcdMboxMech As Decimal : Dim RcGcdBboxMech As Decimal
            Dim RcGcdSpMech As Decimal : Dim RcGcdSpMech2 As Decimal
            Dim RcGcdSpMech3 As Decimal
            Dim RcGcdSome As Decimal : Dim RcGcdSome2 As Decimal
            Dim RlGcdSel1 As Long : Dim RlGcdSel2 As Long
            Dim RlGcdSel3 As Long
            Dim RlGcdPSel1 As Long : Dim RlGcdPSel2 As Long
            Dim RlGcdPSel3 As Long : Dim RlGcdPSel4 As Long
            Dim RlGcdMulryu As Long
            Dim RcGcdAvjego As Decimal
            Dim RcGcdAvBank As Decimal
            Dim RcGcdAvMejang As Decimal
            Dim RcGcdMeipKey As Decimal : Dim RcGcdJejoKey As Decimal
            Dim RcGcdBmn1Key As Decimal : Dim RcGcdBmn2Key As Decimal
            Dim RcGcdBmn3Key As Decimal
            Dim RcGcdLocateKey As Decimal : Dim RcGcdManageKey As Decimal
            Dim RcGcdBankKey As Decimal
            Dim RsGcdStDate As String : Dim RsGcdEdDate As String
            Dim RsGcdInDate As String : Dim RsGcdUpDate As String
            Dim RsGcdBigo1 As String : Dim RsGcdFirstIn As String
            ' The GcdLastIn value is held in RsGclLastIn, spelled with Gcl. This declaration, the
            ' read of column GcdLastIn and the VALUES list all use that spelling, so a rename must
            ' change all three places together.
            Dim RsGcdFirstOut As String : Dim RsGclLastIn As String
            Dim RsGcdLastOut As String : Dim RsGcdLastMiChg As String
            Dim RsGcdLastMcChg As String : Dim RsGcdBigo2 As String
            Dim RsGcdWrtDate As String : Dim RsGcdWrtTime As String
            Dim RlGcdSss1 As Long : Dim RlGcdSss2 As Long : Dim RlGcdSss3 As Long
            Dim RlGcdSss4 As Long : Dim RlGcdSss5 As Long : Dim RlGcdSss6 As Long
            Dim RlGcdSss7 As Long : Dim RlGcdSss8 As Long : Dim RlGcdSss9 As Long
            Dim RlGcdSss10 As Long


            ' Each column is looked up by name on every row, and a name missing from the SELECT
            ' throws IndexOutOfRangeException. IsDBNull's Boolean is compared as the text "False",
            ' so the first branch runs only for a non-NULL value.
            RiIdx = SRsAdo.GetOrdinal("GcdKey")
            ' A NULL GcdKey becomes key 0 and the row is still inserted. Several NULL-key server
            ' rows therefore all arrive with key 0. If the local table does not accept duplicate
            ' keys, the second such insert throws, and the Catch undoes the whole copy, delete
            ' included.
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                ' GetValue returns Object, which is converted implicitly to the variable's type. A
                ' value that cannot convert throws and ends the copy.
                RdGcdKey = SRsAdo.GetValue(RiIdx)
            Else
                RdGcdKey = 0
            End If
            ' Besides being copied, GcdNo is the only input to the GcdSss10 value worked out after
            ' the reads. A NULL GcdNo is stored as 0 and enters that rule as 0.
            RiIdx = SRsAdo.GetOrdinal("GcdNo")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdNo = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdNo = 0
            End If
            ' SqlDataReader.GetOrdinal tries an exact name match first and then a case-insensitive
            ' one. A SELECT name that differs from the lookup string only in letter case therefore
            ' still resolves.
            RiIdx = SRsAdo.GetOrdinal("GcdName")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                ' GetString throws InvalidCastException unless the server column is a character
                ' type, so every field read with Trim(GetString) must stay a string column on the
                ' server. Trim removes surrounding spaces from padded values, e.g. "ABC   "
                ' becomes "ABC".
                RsGcdName = Trim(SRsAdo.GetString(RiIdx))
            Else
                ' A NULL name becomes an empty string. It stays empty through the 36-character cut
                ' after the reads and is written as '' in the INSERT.
                RsGcdName = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdKyg")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdKyg = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdKyg = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdDanwi")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdDanwi = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdDanwi = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdJung")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdJung = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdJung = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdLabel")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdLabel = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdLabel = ""
            End If

            ' A NULL barcode and one made only of spaces both reach GsGetNumeric as the same empty
            ' string after the Trim, so the two cases arrive on the device identically.
            RiIdx = SRsAdo.GetOrdinal("GcdBarcode")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdBarcode = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdBarcode = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBoxBarcode")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdBoxBarcode = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdBoxBarcode = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdMboxBarcode")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdMboxBarcode = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdMboxBarcode = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBboxBarcode")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdBboxBarcode = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdBboxBarcode = ""
            End If

            ' For this and every other numeric field, a NULL and a real 0 on the server both
            ' become 0 on the device. Code reading the local table cannot tell them apart.
            RiIdx = SRsAdo.GetOrdinal("GcdBoxSu")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdBoxSu = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdBoxSu = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdMboxSu")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdMboxSu = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdMboxSu = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBboxSu")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdBboxSu = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdBboxSu = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdCompNo")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdCompNo = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdCompNo = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdPBoxNo")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdPBoxNo = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdPBoxNo = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdPBoxSel")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                ' RcGcdPBoxSel is a Long despite its Rc prefix, so a fractional server value is
                ' rounded on conversion, and one beyond the Long range throws OverflowException.
                RcGcdPBoxSel = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdPBoxSel = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdMeip")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdMeip = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdMeip = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdDanga")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdDanga = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdDanga = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdMeip2")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdMeip2 = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdMeip2 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdDanga2")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdDanga2 = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdDanga2 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdMeip3")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdMeip3 = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdMeip3 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdDanga3")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdDanga3 = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdDanga3 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBoxDanga")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdBoxDanga = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdBoxDanga = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdMboxDanga")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdMboxDanga = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdMboxDanga = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBboxDanga")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdBboxDanga = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdBboxDanga = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdTax")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                ' GcdTax and GcdZtax are held as Integer. A server value above 2,147,483,647 or
                ' below -2,147,483,648 throws OverflowException here.
                RiGcdTax = SRsAdo.GetValue(RiIdx)
            Else
                RiGcdTax = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdZtax")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RiGcdZtax = SRsAdo.GetValue(RiIdx)
            Else
                RiGcdZtax = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdYsIrt")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdYsIrt = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdYsIrt = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdMech")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdMech = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdMech = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdMech2")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdMech2 = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdMech2 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdMech3")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdMech3 = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdMech3 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBoxMech")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdBoxMech = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdBoxMech = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdMboxMech")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdMboxMech = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdMboxMech = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBboxMech")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdBboxMech = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdBboxMech = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSpMech")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdSpMech = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdSpMech = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSpMech2")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdSpMech2 = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdSpMech2 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSpMech3")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdSpMech3 = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdSpMech3 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSome")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdSome = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdSome = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSome2")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdSome2 = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdSome2 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSel1")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                ' The Sel, PSel, Mulryu and Sss fields are Long. Fractional server values are
                ' rounded to whole numbers on conversion.
                RlGcdSel1 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSel1 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSel2")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then

                ' VB's conversion to Long sends a value exactly halfway between two whole numbers
                ' to the even one. For example, 2.5 becomes 2 and 3.5 becomes 4, so a fractional
                ' server value does not always round upward at .5.
                RlGcdSel2 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSel2 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSel3")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then

                RlGcdSel3 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSel3 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdPSel1")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then

                RlGcdPSel1 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdPSel1 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdPSel2")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then

                RlGcdPSel2 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdPSel2 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdPSel3")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdPSel3 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdPSel3 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdPSel4")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdPSel4 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdPSel4 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdMulryu")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdMulryu = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdMulryu = 0
            End If

            ' The variable is spelled RcGcdAvjego with a lower-case j. VB names are
            ' case-insensitive, so this spelling and any other letter case refer to the same
            ' variable.
            RiIdx = SRsAdo.GetOrdinal("GcdAvJego")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdAvjego = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdAvjego = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdAvBank")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdAvBank = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdAvBank = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdAvMejang")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdAvMejang = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdAvMejang = 0
            End If

            ' The eight Key fields from GcdMeipKey to GcdBankKey are copied as plain Decimal
            ' numbers. No lookup or check against any other local table is made for them.
            RiIdx = SRsAdo.GetOrdinal("GcdMeipKey")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdMeipKey = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdMeipKey = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdJejoKey")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdJejoKey = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdJejoKey = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBmn1Key")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdBmn1Key = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdBmn1Key = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBmn2Key")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdBmn2Key = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdBmn2Key = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBmn3Key")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdBmn3Key = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdBmn3Key = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdLocateKey")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdLocateKey = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdLocateKey = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdManageKey")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdManageKey = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdManageKey = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBankKey")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RcGcdBankKey = SRsAdo.GetValue(RiIdx)
            Else
                RcGcdBankKey = 0
            End If

            ' Date and time values are text on both sides. After the Trim they are copied as they
            ' stand, with no parsing or reformatting, so the device stores whatever format the
            ' server text uses.
            RiIdx = SRsAdo.GetOrdinal("GcdStDate")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdStDate = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdStDate = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdEdDate")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdEdDate = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdEdDate = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdInDate")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdInDate = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdInDate = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdUpDate")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdUpDate = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdUpDate = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBigo1")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdBigo1 = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdBigo1 = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdFirstIn")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdFirstIn = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdFirstIn = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdFirstOut")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdFirstOut = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdFirstOut = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdLastIn")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGclLastIn = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGclLastIn = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdLastOut")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdLastOut = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdLastOut = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdLastMiChg")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdLastMiChg = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdLastMiChg = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdLastMcChg")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdLastMcChg = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdLastMcChg = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdBigo2")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdBigo2 = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdBigo2 = ""
            End If

            ' GcdWrtDate and GcdWrtTime are taken from the server row like any other field, not
            ' set to the moment of this copy, so the device keeps the server's values.
            RiIdx = SRsAdo.GetOrdinal("GcdWrtDate")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdWrtDate = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdWrtDate = ""
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdWrtTime")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RsGcdWrtTime = Trim(SRsAdo.GetString(RiIdx))
            Else
                RsGcdWrtTime = ""
            End If

            ' Sss1 to Sss9 are copied straight from the server. As Long values they throw
            ' OverflowException only beyond plus or minus 9,223,372,036,854,775,807.
            RiIdx = SRsAdo.GetOrdinal("GcdSss1")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdSss1 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSss1 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSss2")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdSss2 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSss2 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSss3")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdSss3 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSss3 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSss4")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdSss4 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSss4 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSss5")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdSss5 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSss5 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSss6")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdSss6 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSss6 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSss7")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdSss7 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSss7 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSss8")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdSss8 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSss8 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSss9")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                RlGcdSss9 = SRsAdo.GetValue(RiIdx)
            Else
                RlGcdSss9 = 0
            End If

            RiIdx = SRsAdo.GetOrdinal("GcdSss10")
            If SRsAdo.IsDBNull(RiIdx).ToString = "False" Then
                ' The value read here is replaced below, so the server's GcdSss10 never reaches
                ' the device.
                RlGcdSss10 = SRsAdo.GetValue(RiIdx)
            Else
                ' A NULL server GcdSss10 makes no difference either, since the rule after the
                ' reads overwrites this 0 as well.
                RlGcdSss10 = 0
            End If

            ' The length cut runs on text already trimmed on read, so surrounding spaces do not
            ' count toward the limit.
            RsGcdName = GsGetStringTrim(RsGcdName, 36)    ' 36자리
            ' GcdName gets 36 and GcdKyg 10. No other field is passed to GsGetStringTrim, so every
            ' other text value, such as GcdDanwi, GcdLabel or the date fields, reaches the insert
            ' at its full trimmed server length.
            RsGcdKyg = GsGetStringTrim(RsGcdKyg, 10)      ' 10자리

            ' All four barcode levels go through the same call with argument 0. The trimmed server
            ' text is replaced here and is not kept anywhere else.
            RsGcdBarcode = GsGetNumeric(RsGcdBarcode, 0)
            ' Each barcode level is passed on its own with the same second argument 0, and no call
            ' reads another's result. The order of the four calls therefore has no effect, and
            ' changing how one level is handled touches only its own line.
            RsGcdBoxBarcode = GsGetNumeric(RsGcdBoxBarcode, 0)
            RsGcdMboxBarcode = GsGetNumeric(RsGcdMboxBarcode, 0)
            RsGcdBboxBarcode = GsGetNumeric(RsGcdBboxBarcode, 0)

            ' The stored GcdSss10 depends only on GcdNo. A nonzero Val of GsRight(RcGcdNo, 4)
            ' gives 0 and a zero Val gives 1. Val reads leading digits and returns 0 for text that
            ' starts with none, so "0000", "" or non-numeric text give 1, while "0012" gives 12
            ' and the flag 0.
            If Val(GsRight(RcGcdNo, 4)) <> 0 Then
                ' Whatever the server held in GcdSss10, these two branches leave only 0 or 1 in
                ' RlGcdSss10 for the insert.
                RlGcdSss10 = 0
            Else
                ' Val reads from the start of the text and stops at the first character that
                ' cannot continue a number. Text such as "00A5" therefore also gives 0 and lands
                ' here with the flag 1.
                RlGcdSss10 = 1
            End If

            ' Values are joined into the SQL text. String fields go inside single quotes with each
            ' ' doubled, e.g. it's becomes 'it''s'. Numeric fields use their default ToString,
            ' which follows the device's culture. The statement reads the numbers as intended only
            ' when that culture's decimal separator is ".". Keep each VALUES entry in the same
            ' position as its column above.
            GAdoCmd.CommandText = _
              " Insert  into GdsCode " & _
              "         (           GcdKey, GcdNo, " & _
              "          GcdName, GcdKyg, GcdDanwi, GcdJung, GcdLabel, " & _
              "          GcdBarcode, GcdBoxBarcode, GcdMboxBarcode, GcdBboxBarcode, " & _
              "          GcdBoxSu, GcdMboxSu, GcdBboxSu, " & _
              "          GcdCompNo, GcdPBoxNo, GcdPBoxSel, " & _
              "          GcdMeip, GcdDanga, GcdMeip2, " & _
              "          GcdDanga2, GcdMeip3, GcdDanga3, " & _
              "          GcdBoxDanga, GcdMboxDanga, GcdBboxDanga, " & _
              "          GcdTax, GcdZtax, GcdYsIrt, " & _
              "          GcdMech, GcdMech2, GcdMech3, " & _
              "          GcdBoxMech, GcdMboxMech, GcdBboxMech, " & _
              "          GcdSpMech, GcdSpMech2, GcdSpMech3, GcdSome, GcdSome2, " & _
              "          GcdSel1, GcdSel2, GcdSel3, GcdPSel1, " & _
              "          GcdPSel2, GcdPSel3, GcdPSel4, " & _
              "          GcdMulryu, GcdAvJego, GcdAvBank, GcdAvMejang, " & _
              "          GcdMeipKey, GcdJejoKey, GcdBmn1Key, GcdBmn2Key, GcdBmn3Key, " & _
              "          GcdLocateKey, GcdManageKey, GcdBankKey, " & _
              "          GcdStDate, GcdEdDate, GcdInDate, GcdUpDate, GcdBigo1, " & _
              "          GcdFirstIn, GcdFirstOut, GcdLastIn, GcdLastOut, " & _
              "          GcdLastMiChg, GcdLastMcChg, " & _
              "          GcdBigo2, GcdWrtDate, GcdWrtTime, " & _
              "          GcdSss1, GcdSss2, GcdSss3, GcdSss4, GcdSss5, " & _
              "          GcdSss6, GcdSss7, GcdSss8, GcdSss9, GcdSss10 " & _
              "          )  Values  " & _
              "(           " & RdGcdKey & ", " & RcGcdNo & ", " & _
                                      "          '" & Replace(RsGcdName, "'", "''") & "', '" & Replace(RsGcdKyg, "'", "''") & "', '" & Replace(RsGcdDanwi, "'", "''") & "', '" & RcGcdJung & "', '" & Replace(RsGcdLabel, "'", "''") & "', " & _
                                      "          '" & RsGcdBarcode & "', '" & RsGcdBoxBarcode & "', '" & RsGcdMboxBarcode & "', '" & RsGcdBboxBarcode & "', " & _
                                      "          " & RcGcdBoxSu & ", " & RcGcdMboxSu & ", " & RcGcdBboxSu & ", " & _
                                      "          '" & Replace(RsGcdCompNo, "'", "''") & "', '" & Replace(RsGcdPBoxNo, "'", "''") & "', " & RcGcdPBoxSel & ", " & _
                                      "          " & RcGcdMeip & ", " & RcGcdDanga & ", " & RcGcdMeip2 & ", " & _
                                      "          " & RcGcdDanga2 & ", " & RcGcdMeip3 & ", " & RcGcdDanga3 & ", " & _
                                      "          " & RcGcdBoxDanga & ", " & RcGcdMboxDanga & ", " & RcGcdBboxDanga & ", " & _
                                      "          " & RiGcdTax & ", " & RiGcdZtax & ", " & RcGcdYsIrt & ", " & _
                                      "          " & RcGcdMech & ", " & RcGcdMech2 & ", " & RcGcdMech3 & ", " & _
                                      "          " & RcGcdBoxMech & ", " & RcGcdMboxMech & ", " & RcGcdBboxMech & ", " & _
                                      "          " & RcGcdSpMech & ", " & RcGcdSpMech2 & ", " & RcGcdSpMech3 & ", " & RcGcdSome & ", " & RcGcdSome2 & ", " & _
                                      "          " & RlGcdSel1 & ", " & RlGcdSel2 & ", " & RlGcdSel3 & ", " & RlGcdPSel1 & ", " & _
                                      "          " & RlGcdPSel2 & ", " & RlGcdPSel3 & ", " & RlGcdPSel4 & ", " & _
                                      "          " & RlGcdMulryu & ", " & RcGcdAvjego & ", " & RcGcdAvBank & ", " & RcGcdAvMejang & ", " & _
                                      "          " & RcGcdMeipKey & ", " & RcGcdJejoKey & ", " & RcGcdBmn1Key & ", " & RcGcdBmn2Key & ", " & RcGcdBmn3Key & ", " & _
                                      "          " & RcGcdLocateKey & ", " & RcGcdManageKey & ", " & RcGcdBankKey & ", " & _
                                      "          '" & Replace(RsGcdStDate, "'", "''") & "', '" & Replace(RsGcdEdDate, "'", "''") & "', '" & Replace(RsGcdInDate, "'", "''") & "', '" & Replace(RsGcdUpDate, "'", "''") & "', '" & Replace(RsGcdBigo1, "'", "''") & "', " & _
                                      "          '" & Replace(RsGcdFirstIn, "'", "''") & "', '" & Replace(RsGcdFirstOut, "'", "''") & "', '" & Replace(RsGclLastIn, "'", "''") & "', '" & Replace(RsGcdLastOut, "'", "''") & "'," & _
                                      "           '" & Replace(RsGcdLastMiChg, "'", "''") & "', '" & Replace(RsGcdLastMcChg, "'", "''") & "', " & _
                                      "          '" & Replace(RsGcdBigo2, "'", "''") & "', '" & Replace(RsGcdWrtDate, "'", "''") & "', '" & Replace(RsGcdWrtTime, "'", "''") & "', " & _
                                      "          " & RlGcdSss1 & ", " & RlGcdSss2 & ", " & RlGcdSss3 & ", " & RlGcdSss4 & ", " & RlGcdSss5 & ", " & _
                                      "          " & RlGcdSss6 & ", " & RlGcdSss7 & ", " & RlGcdSss8 & ", " & RlGcdSss9 & ", " & RlGcdSss10 & " " & _
              "         ) "
            ' The insert runs once per server row, in GcdKey order, on GAdoCmd.
            RlInsAffected = GAdoCmd.ExecuteNonQuery()

        Loop
            ' Commit runs only after Read has returned False for the last row. The device thus
            ' ends up with either the complete new row set or, after a failure anywhere earlier,
            ' the old one. The server reader is still open at this point and is closed in the
            ' Finally.
            RtTrans.Commit()
        Catch
            ' The Catch has no filter, so it handles every exception type thrown between
            ' BeginTransaction and Commit. That includes an overflow from a conversion and a
            ' server error raised during Read. Rollback brings back the rows the delete removed.
            If RtTrans IsNot Nothing Then RtTrans.Rollback()
            ' Throw with no argument passes the same exception on to the caller with its original
            ' stack trace. The statements after End Try are skipped, so GiGdsBarSeekPdaRecv keeps
            ' whatever value it had before.
            Throw
        Finally
            ' GAdoCmd is not declared in this routine, so other code uses the same command object.
            ' Clearing Transaction here, on success and on failure alike, stops later commands
            ' from carrying a transaction that has already been committed or rolled back.
            GAdoCmd.Transaction = Nothing
            ' 해당 명령 완료
            SRsAdo.Close()
        End Try

        ' Pda상담 조회 시 새로생성된 상품이 있으면, 부족한 항목을 Pc로 부터 자동으로 추가한다.
        GiGdsBarSeekPdaRecv = 1

    End Sub

End Class
