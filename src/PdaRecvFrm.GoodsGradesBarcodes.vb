' Refreshes two local lookup tables on the handheld from the server. Each method runs a select
' through SAdoCmd, then opens a transaction on the connection behind GAdoCmd. Inside that
' transaction it empties the local table and inserts every fetched row one statement at a time,
' committing only after the last row. ftRecvGdsAbcd copies GdsAbcd column for column, while
' ftRecvGdsBarcode turns up to four barcode columns of each GdsCode row into separate GdsBarcode
' rows tagged with a box level. Both methods share SAdoCmd and GAdoCmd, overwrite their
' CommandText, and leave GAdoCmd without a transaction when they return, whether they succeed or
' fail.
Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mirrors the server's GdsAbcd into the local GdsAbcd; null numbers arrive as 0 and a null
    ''' GabDegree as an empty string, so this copy never writes nulls into the local table.
    ''' </summary>
    Private Sub ftRecvGdsAbcd()
        Dim SRdr As SqlClient.SqlDataReader
        '------------------------------------------------------------------------------------------------------
        ' 상품코드를 받아들인다.
        '------------------------------------------------------------------------------------------------------
        Dim iCount As Long, iRowCount As Long, iRowIndex As Integer
        ' These hold the values for one row; each is reassigned on every pass, so no value carries
        ' over from one row into the next.
        Dim dGabKey As Decimal, dGabOdr1 As Decimal, dGabOdr2 As Decimal, dGabPgum As Decimal
        Dim dGabPiik As Decimal, dGabPsu As Decimal
        Dim iGabSss1 As Long, iGabSss2 As Long, iGabSss3 As Long, iGabSss4 As Long, iGabSss5 As Long
        Dim sGabDegree As String

        ChtMsg2Lbl.Text = "상품코드" : ChtMsg3Lbl.Text = "GdsAbcd" : GtDoEvents()

        SAdoCmd.CommandText = " Select  GabKey, " & _
                              "         GabDegree, GabOdr1, GabOdr2, GabPsu, GabPgum, GabPiik, " & _
                              "         GabSss1, GabSss2, GabSss3, GabSss4, GabSss5 " & _
                              " from    GdsAbcd " & _
                              " Order by GabKey "
        ' ---------------------------------------------------------------------------------------------------
        '  SQL문을 살펴보면, 
        '     (1) 먼저 항목들만 조회해 온다.( 다른 테이블과 연계하지는 않는 다 )
        '     (2) Order By사용시엔 Primary Key 순서를 따르면 됨. ( 조회속도가 월등히 빨라            
        '         지기 때문 )
        ' ---------------------------------------------------------------------------------------------------
        SRdr = SAdoCmd.ExecuteReader()
        ' The transaction begins only after the reader is open, and it covers the delete and every
        ' insert, so the local table ends up with either all the old rows or all the new ones.
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try

        ' The server query is already open before this delete runs, so a failed select leaves the
        ' local rows untouched. A failure inside the loop rolls the table back to its earlier rows.
        GAdoCmd.CommandText = " Delete from GdsAbcd "
        iCount = GAdoCmd.ExecuteNonQuery()

        ' The delete's affected count is dropped here; from this point iCount counts the rows read
        ' from the server.
        iCount = 0
        While SRdr.Read()
            iCount = iCount + 1

            ' The ordinal is looked up by name on every row; the select's column list is fixed, so
            ' the same index comes back each time.
            iRowIndex = SRdr.GetOrdinal("GabKey")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                ' GetValue returns an Object that is converted to Decimal on assignment; a value
                ' that cannot convert throws and rolls the whole copy back.
                dGabKey = SRdr.GetValue(iRowIndex)
            Else
                dGabKey = 0
            End If
            iRowIndex = SRdr.GetOrdinal("GabDegree")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                ' Surrounding spaces are trimmed before the degree is stored.
                sGabDegree = Trim(SRdr.GetString(iRowIndex))
            Else
                sGabDegree = ""
            End If
            iRowIndex = SRdr.GetOrdinal("GabOdr1")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                dGabOdr1 = SRdr.GetValue(iRowIndex)
            Else
                dGabOdr1 = 0
            End If
            iRowIndex = SRdr.GetOrdinal("GabOdr2")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                dGabOdr2 = SRdr.GetValue(iRowIndex)
            Else
                dGabOdr2 = 0
            End If
            iRowIndex = SRdr.GetOrdinal("GabPsu")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                dGabPsu = SRdr.GetValue(iRowIndex)
            Else
                dGabPsu = 0
            End If
            iRowIndex = SRdr.GetOrdinal("GabPgum")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                dGabPgum = SRdr.GetValue(iRowIndex)
            Else
                dGabPgum = 0
            End If
            iRowIndex = SRdr.GetOrdinal("GabPiik")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                dGabPiik = SRdr.GetValue(iRowIndex)
            Else
                dGabPiik = 0
            End If
            iRowIndex = SRdr.GetOrdinal("GabSss1")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                iGabSss1 = SRdr.GetValue(iRowIndex)
            Else
                iGabSss1 = 0
            End If
            iRowIndex = SRdr.GetOrdinal("GabSss2")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                iGabSss2 = SRdr.GetValue(iRowIndex)
            Else
                iGabSss2 = 0
            End If
            iRowIndex = SRdr.GetOrdinal("GabSss3")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                iGabSss3 = SRdr.GetValue(iRowIndex)
            Else
                iGabSss3 = 0
            End If
            iRowIndex = SRdr.GetOrdinal("GabSss4")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                iGabSss4 = SRdr.GetValue(iRowIndex)
            Else
                iGabSss4 = 0
            End If
            iRowIndex = SRdr.GetOrdinal("GabSss5")
            If (SRdr.IsDBNull(iRowIndex) = False) Then
                iGabSss5 = SRdr.GetValue(iRowIndex)
            Else
                iGabSss5 = 0
            End If

            ' Values are written straight into the SQL text; quotes in the degree are doubled, so
            ' a degree of A'B appears as 'A''B' in the statement.
            GAdoCmd.CommandText = " Insert  into GdsAbcd " & _
                                  "         (" & _
                                  "           GabKey," & _
                                  "           GabDegree, GabOdr1, GabOdr2, GabPsu, GabPgum, GabPiik," & _
                                  "           GabSss1, GabSss2, GabSss3, GabSss4, GabSss5 " & _
                                  "         )" & _
                                  "  Values" & _
                                  "  (" & _
                                  "           " & dGabKey & "," & _
                                  "           '" & Replace(sGabDegree, "'", "''") & "', " & dGabOdr1 & ", " & dGabOdr2 & ", " & dGabPsu & ", " & dGabPgum & ", " & dGabPiik & "," & _
                                  "           " & iGabSss1 & ", " & iGabSss2 & ", " & iGabSss3 & ", " & iGabSss4 & ", " & iGabSss5 & " " & _
                                  "         ) "
            iRowCount = GAdoCmd.ExecuteNonQuery()
        End While
        ' Commit runs only after the reader reports no more rows, so an empty server table leaves
        ' the local table empty.
        GTrn.Commit()
        Catch
            ' Rollback restores the rows the delete removed, and Throw then passes the same
            ' exception on to the caller.
            GTrn.Rollback()
            Throw
        Finally
            ' Clearing the transaction keeps later commands on the shared GAdoCmd from pointing at
            ' a finished transaction, and closing the reader here frees SAdoCmd's connection on
            ' every path.
            GAdoCmd.Transaction = Nothing
        SRdr.Close()
        End Try

    End Sub

    Private Sub ftRecvGdsBarcode()
        Dim SRdr As SqlClient.SqlDataReader
        '------------------------------------------------------------------------------------------------------
        ' 상품코드를 받아들인다.
        '------------------------------------------------------------------------------------------------------
        Dim iCount As Long, iRowCount As Long, iBox As Integer
        Dim dGcdKey As Decimal, dGcdNo As Decimal
        Dim sGbrBarcode As String

        ChtMsg2Lbl.Text = "상품코드" : ChtMsg3Lbl.Text = "GdsBarcode" : GtDoEvents()

        ' Each of the four barcode columns becomes its own select tagged 0 to 3 in Box, and Union
        ' All stacks them. A goods row with both GcdBarcode and GcdBoxBarcode filled yields two
        ' rows, Box 0 and Box 1, with the same GcdKey and GcdNo. Null and empty barcodes are
        ' filtered out on the server.
        SAdoCmd.CommandText = " Select  GcdKey, GcdNo, GcdBarcode, 0 As Box " & _
                              " from    GdsCode " & _
                              " Where   (GcdBarcode is Not Null) And (GcdBarcode<>'') " & _
                              " Union All " & _
                              " Select  GcdKey, GcdNo, GcdBoxBarcode As GcdBarcode, 1 As Box " & _
                              " from    GdsCode " & _
                              " Where   (GcdBoxBarcode is Not Null) And (GcdBoxBarcode<>'') " & _
                              " Union All " & _
                              " Select  GcdKey, GcdNo, GcdMboxBarcode As GcdBarcode, 2 As Box " & _
                              " from    GdsCode " & _
                              " Where   (GcdMboxBarcode is Not Null) And (GcdMboxBarcode<>'') " & _
                              " Union All " & _
                              " Select  GcdKey, GcdNo, GcdBboxBarcode As GcdBarcode, 3 As Box " & _
                              " from    GdsCode " & _
                              " Where   (GcdBboxBarcode is Not Null) And (GcdBboxBarcode<>'') " & _
                              " Order By GcdBarcode, GcdKey, GcdNo "
        SRdr = SAdoCmd.ExecuteReader()
        ' Same order as the GdsAbcd copy: the reader opens first, then one transaction covers the
        ' delete and all the inserts.
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try

        ' The server query is already open before this delete runs, so a failed select leaves the
        ' local barcodes untouched. A failure inside the loop rolls the table back to its earlier rows.
        GAdoCmd.CommandText = " Delete from GdsBarcode "
        iCount = GAdoCmd.ExecuteNonQuery()

        iCount = 0
        While SRdr.Read()
            iCount = iCount + 1

            ' The barcode passes through GsGetNumeric before insertion, so the stored value can
            ' differ from the server text.
            sGbrBarcode = GsGetNullStringC(SRdr, "GcdBarcode")
            sGbrBarcode = GsGetNumeric(sGbrBarcode, 0)
            iBox = GcGetNullValueC(SRdr, "Box")
            dGcdKey = GcGetNullValueC(SRdr, "GcdKey")
            dGcdNo = GcGetNullValueC(SRdr, "GcdNo")

            GAdoCmd.CommandText = " Insert  into GdsBarcode " & _
                                  "         (" & _
                                  "           GbrBarcode, GbrBox, GbrKey, GbrNo " & _
                                  "         ) " & _
                                  " Values" & _
                                  "  (" & _
                                  "           '" & Replace(sGbrBarcode, "'", "''") & "', " & iBox & ", " & dGcdKey & ", " & dGcdNo & " " & _
                                  "         ) "
            ' The insert text is built for every row, but it runs only when the barcode left after
            ' GsGetNumeric is non-empty; such rows are skipped without stopping the copy.
            If (sGbrBarcode <> "") Then iRowCount = GAdoCmd.ExecuteNonQuery()
        End While
        GTrn.Commit()
        Catch
            GTrn.Rollback()
            Throw
        Finally
            ' As in the first method, the transaction is cleared and the server reader closed
            ' whether the copy committed or failed.
            GAdoCmd.Transaction = Nothing
        SRdr.Close()
        End Try

    End Sub

End Class
