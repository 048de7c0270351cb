' Builds SQL command strings for three tables, ExtGods, GdsMast and PsnMast, from module-level
' records that it reads but does not declare here: Ect and the Ecg array for ExtGods, Gms for
' GdsMast and Pms for PsnMast. No function here runs a statement; each one returns text for the
' caller to execute, so those records must be filled before the call. Numeric fields are put in as
' unquoted text. Each date string is quoted, and any single quote inside it is doubled so it
' cannot close the literal early. The GdsMast and PsnMast builders each take the same five-column
' key for their insert, update and delete, so all three statements refer to one row.
Partial Module basChitWrite
 
    ''' <summary>
    ''' Returns an UPDATE for one detail row, the one at position idx of Ecg; idx must be a valid
    ''' index into that array. It rewrites the goods key, the two Su quantities and the five Sss
    ''' values. Every other column of that row keeps its value.
    ''' </summary>
    Private Function GsExtGodsUdtSql(ByVal idx As Long) As String
        Dim rtnSql As String = ""
        Dim Gi As Long = idx
        ' The WHERE clause combines the six header fields from Ect with the line's own EcgSeq, so
        ' the statement matches only that one line of the chit. If a seq is repeated within the
        ' chit, every row with it is updated. The trailing space lets a caller append more SQL
        ' text directly.
        rtnSql = "Update ExtGods Set " & _
                 "       EcgGdsKey=" & Ecg(Gi).GcEcgGdsKey & _
                 ",EcgSu=" & Ecg(Gi).GcEcgSu & _
                 ",EcgSu2=" & Ecg(Gi).GcEcgSu2 & _
                 ",       EcgSss1=" & Ecg(Gi).GiEcgSss1 & _
                 ",EcgSss2=" & Ecg(Gi).GiEcgSss2 & _
                 ",EcgSss3=" & Ecg(Gi).GiEcgSss3 & _
                 ",EcgSss4=" & Ecg(Gi).GiEcgSss4 & _
                 ",EcgSss5=" & Ecg(Gi).GiEcgSss5 & _
                 " Where  EcgYear=" & Ect.GiEctYear & _
                 "   And  EcgMon=" & Ect.GiEctMon & _
                 "   And  EcgIO=" & Ect.GiEctIO & _
                 "   And  EcgDay=" & Ect.GiEctDay & _
                 "   And  EcgDate='" & Replace(Ect.GsEctDate, "'", "''") & "'" & _
                 "   And  EcgChtNo=" & Ect.GoEctChtNo & _
                 "   And  EcgSeq=" & Ecg(Gi).GoEcgSeq & " "
        Return rtnSql
    End Function
    ''' <summary>
    ''' Returns a DELETE that has the header filter of the update but no EcgSeq condition. It
    ''' therefore removes every ExtGods line of the chit in one statement. For example, a chit with
    ''' sequences 1, 2 and 3 loses all three rows, not just one.
    ''' </summary>
    Private Function GsExtGodsDelSql() As String
        Dim rtnSql As String = ""
        ' The date string is the only value that is quoted. Replace doubles any embedded quote, so
        ' a date value containing a ' becomes '' inside the literal, and the statement stays
        ' well-formed.
        rtnSql = "Delete from ExtGods Where " & _
                 " EcgYear=" & Ect.GiEctYear & _
                 "   And  EcgMon=" & Ect.GiEctMon & _
                 "   And  EcgIO=" & Ect.GiEctIO & _
                 "   And  EcgDay=" & Ect.GiEctDay & _
                 "   And  EcgDate='" & Replace(Ect.GsEctDate, "'", "''") & "'" & _
                 "   And  EcgChtNo=" & Ect.GoEctChtNo & " "
        Return rtnSql
    End Function
    ''' <summary>
    ''' Returns an INSERT for one GdsMast row taken entirely from Gms. The CtYear and CtMon
    ''' arguments are not read; the year and month come from Gms.GiGmsYear and Gms.GiGmsMon instead.
    ''' </summary>
    Private Function GsGdsMastInsSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim rtnSql As String = ""
        ' The column list and the Values list are matched only by position: 5 key columns, then 18
        ' Mi-prefixed and 18 Mc-prefixed columns, 41 in all. When a column is added or moved, the
        ' matching value must go to the same slot in both lists. Otherwise the values land in the
        ' wrong columns, or the counts no longer match and the statement fails.
        rtnSql = "Insert into GdsMast (       " & _
                                "GmsYear,GmsMon,GmsDay,GmsDate,GmsGdsKey," & _
                                "       GmsMisu,GmsMisubapu,GmsMisupaso,GmsMisu2,GmsMisubapu2,GmsMisupaso2," & _
                                "       GmsMidanga,GmsMigdanga,GmsMihab," & _
                                "       GmsMigum,GmsMibuga,GmsMintx,GmsMiztax,GmsMibanpum,GmsMipason," & _
                                "       GmsMiiik,GmsMichaek,GmsMiaviik," & _
                                "       GmsMcSu,Gmsmcsubapu,GmsMcsupaso,GmsMcSu2,GmsMcsubapu2,GmsMcsupaso2," & _
                                "       GmsMcdanga,GmsMcgdanga,GmsMchab," & _
                                "       GmsMcGum,GmsMcBuga,GmsMcNtx,GmsMcztax,GmsMcbanpum,GmsMcpason," & _
                                "       GmsMcIik,GmsMcChaek,GmsMcaviik) " & _
                                "Values(" & Gms.GiGmsYear & "," & Gms.GiGmsMon & "," & Gms.GiGmsDay & ",'" & Replace(Gms.GsGmsDate, "'", "''") & "'," & Gms.GcGmsGdsKey & "," & _
                                        Gms.GcGmsMisu & "," & Gms.GcGmsMisubapu & "," & Gms.GcGmsMisupaso & "," & Gms.GcGmsMisu2 & "," & Gms.GcGmsMisubapu2 & "," & Gms.GcGmsMisupaso2 & "," & _
                                        Gms.GcGmsMidanga & "," & Gms.GcGmsMigdanga & "," & Gms.GcGmsMihab & "," & _
                                        Gms.GcGmsMigum & "," & Gms.GcGmsMibuga & "," & Gms.GcGmsMintx & "," & Gms.GcGmsMiztax & "," & Gms.GcGmsMibanpum & "," & Gms.GcGmsMipason & "," & _
                                        Gms.GcGmsMiiik & "," & Gms.GcGmsMichaek & "," & Gms.GcGmsMiaviik & "," & _
                                        Gms.GcGmsMcSu & "," & Gms.GcGmsMcsubapu & "," & Gms.GcGmsMcsupaso & "," & Gms.GcGmsMcSu2 & "," & Gms.GcGmsMcsubapu2 & "," & Gms.GcGmsMcsupaso2 & "," & _
                                        Gms.GcGmsMcdanga & "," & Gms.GcGmsMcgdanga & "," & Gms.GcGmsMchab & "," & _
                                        Gms.GcGmsMcGum & "," & Gms.GcGmsMcBuga & "," & Gms.GcGmsMcNtx & "," & Gms.GcGmsMcztax & "," & Gms.GcGmsMcbanpum & "," & Gms.GcGmsMcpason & "," & _
                                        Gms.GcGmsMcIik & "," & Gms.GcGmsMcChaek & "," & Gms.GcGmsMcaviik & ")"

        Return rtnSql
    End Function

    ''' <summary>
    ''' Returns an UPDATE that rewrites all 36 non-key GdsMast columns with the current Gms values.
    ''' The five key columns are not in the SET list, so this statement cannot move a row to a
    ''' different key.
    ''' </summary>
    Private Function GsGdsMastUdtSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim rtnSql As String = ""
        ' The WHERE clause uses the same five columns that the insert writes first: year, month,
        ' goods key, day and date. A row inserted from a given Gms state can therefore be found
        ' again by this update as long as those five fields have not changed.
        rtnSql = "Update GdsMast Set " & _
                 "       GmsMisu=" & Gms.GcGmsMisu & _
                 ",GmsMisubapu=" & Gms.GcGmsMisubapu & _
                 ",GmsMisupaso=" & Gms.GcGmsMisupaso & _
                 ",GmsMisu2=" & Gms.GcGmsMisu2 & _
                 ",GmsMisubapu2=" & Gms.GcGmsMisubapu2 & _
                 ",GmsMisupaso2=" & Gms.GcGmsMisupaso2 & _
                 ",       GmsMidanga=" & Gms.GcGmsMidanga & _
                 ",GmsMigdanga=" & Gms.GcGmsMigdanga & _
                 ",GmsMihab=" & Gms.GcGmsMihab & _
                 ",       GmsMigum=" & Gms.GcGmsMigum & _
                 ",GmsMibuga=" & Gms.GcGmsMibuga & _
                 ",GmsMintx=" & Gms.GcGmsMintx & _
                 ",GmsMiztax=" & Gms.GcGmsMiztax & _
                 ",GmsMibanpum=" & Gms.GcGmsMibanpum & _
                 ",GmsMipason=" & Gms.GcGmsMipason & _
                 ",       GmsMiiik=" & Gms.GcGmsMiiik & _
                 ",GmsMichaek=" & Gms.GcGmsMichaek & _
                 ",GmsMiaviik=" & Gms.GcGmsMiaviik & _
                 ",       GmsMcSu=" & Gms.GcGmsMcSu & _
                 ",Gmsmcsubapu=" & Gms.GcGmsMcsubapu & _
                 ",GmsMcsupaso=" & Gms.GcGmsMcsupaso & _
                 ",GmsMcSu2=" & Gms.GcGmsMcSu2 & _
                 ",GmsMcsubapu2=" & Gms.GcGmsMcsubapu2 & _
                 ",GmsMcsupaso2=" & Gms.GcGmsMcsupaso2 & _
                 ",       GmsMcdanga=" & Gms.GcGmsMcdanga & _
                 ",GmsMcgdanga=" & Gms.GcGmsMcgdanga & _
                 ",GmsMchab=" & Gms.GcGmsMchab & _
                 ",       GmsMcGum=" & Gms.GcGmsMcGum & _
                 ",GmsMcBuga=" & Gms.GcGmsMcBuga & _
                 ",GmsMcNtx=" & Gms.GcGmsMcNtx & _
                 ",GmsMcztax=" & Gms.GcGmsMcztax & _
                 ",GmsMcbanpum=" & Gms.GcGmsMcbanpum & _
                 ",GmsMcpason=" & Gms.GcGmsMcpason & _
                 ",       GmsMcIik=" & Gms.GcGmsMcIik & _
                 ",GmsMcChaek=" & Gms.GcGmsMcChaek & _
                 ",GmsMcaviik=" & Gms.GcGmsMcaviik & _
                 " Where  GmsYear=" & Gms.GiGmsYear & _
                 "   And  GmsMon=" & Gms.GiGmsMon & _
                 "   And  GmsGdsKey=" & Gms.GcGmsGdsKey & _
                 "   And  GmsDay=" & Gms.GiGmsDay & _
                 "   And  GmsDate='" & Replace(Gms.GsGmsDate, "'", "''") & "' "

        Return rtnSql
    End Function

    ''' <summary>
    ''' Returns a DELETE with exactly the update's WHERE clause, so it removes the same row set that
    ''' the update would change. If only one of these two filters is edited, the pair will target
    ''' different rows.
    ''' </summary>
    Private Function GsGdsMastDelSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim rtnSql As String = ""
        rtnSql = "Delete from GdsMast Where " & _
                 " GmsYear=" & Gms.GiGmsYear & _
                 "   And  GmsMon=" & Gms.GiGmsMon & _
                 "   And  GmsGdsKey=" & Gms.GcGmsGdsKey & _
                 "   And  GmsDay=" & Gms.GiGmsDay & _
                 "   And  GmsDate='" & Replace(Gms.GsGmsDate, "'", "''") & "' "

        Return rtnSql
    End Function

    ''' <summary>
    ''' Returns an INSERT for one PsnMast row from Pms, in the same layout as the GdsMast insert,
    ''' with the person key in place of the goods key. It writes 35 columns: 5 key columns, 15
    ''' Mi/Me-prefixed and 15 Mc-prefixed. Each line of the Values list lines up with the column
    ''' line of the same position above, five values per line after the keys.
    ''' </summary>
    Private Function GsPsnMastInsSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim rtnSql As String = ""
        rtnSql = "Insert into PsnMast (       " & _
                                "PmsYear,PmsMon,PmsDay,PmsDate,PmsPsnKey," & _
                                "       PmsMeip,PmsMigum,PmsMibuga,PmsMintx,PmsMiztax," & _
                                "       PmsMidc,PmsMijikup,PmsMimiji,PmsMibanpum,PmsMipason," & _
                                "       PmsMiiik,PmsMichaek,PmsMiaviik,PmsMiunban,PmsMisangha," & _
                                "       PmsMech,PmsMcgum,PmsMcbuga,PmsMcntx,PmsMcztax," & _
                                "       PmsMcdc,PmsMcsugum,PmsMcmisu,PmsMcbanpum,PmsMcpason," & _
                                "       PmsMciik,PmsMcchaek,PmsMcaviik,PmsMcunban,PmsMcsangha) " & _
                                "Values(" & Pms.GiPmsYear & "," & Pms.GiPmsMon & "," & Pms.GiPmsDay & ",'" & Replace(Pms.GsPmsDate, "'", "''") & "'," & Pms.GcPmsPsnKey & "," & _
                                        Pms.GcPmsMeip & "," & Pms.GcPmsMigum & "," & Pms.GcPmsMibuga & "," & Pms.GcPmsMintx & "," & Pms.GcPmsMiztax & "," & _
                                        Pms.GcPmsMidc & "," & Pms.GcPmsMijikup & "," & Pms.GcPmsMimiji & "," & Pms.GcPmsMibanpum & "," & Pms.GcPmsMipason & "," & _
                                        Pms.GcPmsMiiik & "," & Pms.GcPmsMichaek & "," & Pms.GcPmsMiaviik & "," & Pms.GcPmsMiunban & "," & Pms.GcPmsMisangha & "," & _
                                        Pms.GcPmsMech & "," & Pms.GcPmsMcgum & "," & Pms.GcPmsMcbuga & "," & Pms.GcPmsMcntx & "," & Pms.GcPmsMcztax & "," & _
                                        Pms.GcPmsMcdc & "," & Pms.GcPmsMcsugum & "," & Pms.GcPmsMcmisu & "," & Pms.GcPmsMcbanpum & "," & Pms.GcPmsMcpason & "," & _
                                        Pms.GcPmsMciik & "," & Pms.GcPmsMcchaek & "," & Pms.GcPmsMcaviik & "," & Pms.GcPmsMcunban & "," & Pms.GcPmsMcsangha & ")"

        Return rtnSql
    End Function

    ''' <summary>
    ''' Returns an UPDATE that rewrites the 30 non-key PsnMast columns. The row is matched on year,
    ''' month, person key, day and date, which are the five key columns the insert writes, so the
    ''' key itself is never changed here.
    ''' </summary>
    Private Function GsPsnMastUdtSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim rtnSql As String = ""
        rtnSql = "Update PsnMast Set " & _
                 "       PmsMeip=" & Pms.GcPmsMeip & _
                 ",PmsMigum=" & Pms.GcPmsMigum & _
                 ",PmsMibuga=" & Pms.GcPmsMibuga & _
                 ",PmsMintx=" & Pms.GcPmsMintx & _
                 ",PmsMiztax=" & Pms.GcPmsMiztax & _
                 ",       PmsMidc=" & Pms.GcPmsMidc & _
                 ",PmsMijikup=" & Pms.GcPmsMijikup & _
                 ",PmsMimiji=" & Pms.GcPmsMimiji & _
                 ",PmsMibanpum=" & Pms.GcPmsMibanpum & _
                 ",PmsMipason=" & Pms.GcPmsMipason & _
                 ",       PmsMiiik=" & Pms.GcPmsMiiik & _
                 ",PmsMichaek=" & Pms.GcPmsMichaek & _
                 ",PmsMiaviik=" & Pms.GcPmsMiaviik & _
                 ",PmsMiunban=" & Pms.GcPmsMiunban & _
                 ",PmsMisangha=" & Pms.GcPmsMisangha & _
                 ",       PmsMech=" & Pms.GcPmsMech & _
                 ",PmsMcgum=" & Pms.GcPmsMcgum & _
                 ",PmsMcbuga=" & Pms.GcPmsMcbuga & _
                 ",PmsMcntx=" & Pms.GcPmsMcntx & _
                 ",PmsMcztax=" & Pms.GcPmsMcztax & _
                 ",       PmsMcdc=" & Pms.GcPmsMcdc & _
                 ",PmsMcsugum=" & Pms.GcPmsMcsugum & _
                 ",PmsMcmisu=" & Pms.GcPmsMcmisu & _
                 ",PmsMcbanpum=" & Pms.GcPmsMcbanpum & _
                 ",PmsMcpason=" & Pms.GcPmsMcpason & _
                 ",       PmsMciik=" & Pms.GcPmsMciik & _
                 ",PmsMcchaek=" & Pms.GcPmsMcchaek & _
                 ",PmsMcaviik=" & Pms.GcPmsMcaviik & _
                 ",PmsMcunban=" & Pms.GcPmsMcunban & _
                 ",PmsMcsangha=" & Pms.GcPmsMcsangha & _
                 " Where  PmsYear=" & Pms.GiPmsYear & _
                 "   And  PmsMon=" & Pms.GiPmsMon & _
                 "   And  PmsPsnKey=" & Pms.GcPmsPsnKey & _
                 "   And  PmsDay=" & Pms.GiPmsDay & _
                 "   And  PmsDate='" & Replace(Pms.GsPmsDate, "'", "''") & "' "

        Return rtnSql
    End Function

    ''' <summary>
    ''' Returns a DELETE with the same five-column filter as the PsnMast update. On PsnMast it
    ''' matches exactly the row that the update would rewrite.
    ''' </summary>
    Private Function GsPsnMastDelSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim rtnSql As String = ""
        ' If the escaped date is an empty string, the filter becomes PmsDate='' and matches only
        ' rows stored with that same empty value. No row is deleted when the other four keys point
        ' elsewhere.
        rtnSql = "Delete from PsnMast Where " & _
                 " PmsYear=" & Pms.GiPmsYear & _
                 "   And  PmsMon=" & Pms.GiPmsMon & _
                 "   And  PmsPsnKey=" & Pms.GcPmsPsnKey & _
                 "   And  PmsDay=" & Pms.GiPmsDay & _
                 "   And  PmsDate='" & Replace(Pms.GsPmsDate, "'", "''") & "' "

        Return rtnSql
    End Function
End Module
