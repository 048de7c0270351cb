' Builds the SQL text that writes chits to the database: header rows in MipChit and ExtChit and
' line rows in MipGods and ExtGods. Each function reads module-level records rather than
' parameters: Mct and Mcg(idx) feed MipChit/MipGods, and Ect and Ecg(idx) feed ExtChit/ExtGods.
' The caller must load those records before asking for a statement, and the line statements also
' read the header record for the chit number. Rows are keyed by year, month, IO, day, date text
' and chit number, and goods lines add a sequence. Text values are wrapped in single quotes with
' embedded quotes doubled, while numeric values are concatenated unquoted.
Partial Module basChitWrite

#Region "SQL Function"

#Region "미수전표"

#Region "미수전표 Update SQL"
    ''' <summary>
    ''' Builds an UPDATE that rewrites every non-key column of one MipChit row from Mct. The WHERE
    ''' clause matches the same six key values that GsMipChitDelSql uses, so the key columns
    ''' themselves are never changed by this statement and Mct must already hold the stored key of
    ''' the row.
    ''' </summary>
    Private Function GsMipChitUdtSql() As String
        Dim strSQL As String = ""

        ' The last Set item, MctSss10, is followed by a space rather than a comma, so "Where"
        ' comes after a complete list; a trailing comma there would make the statement fail.
        ' Quoted values have their quotes doubled, so a GsMctBigo1 of It's is sent as 'It''s'.
        strSQL = "Update MipChit Set " & _
                 "       MctGubun=" & Mct.GiMctGubun & "," & _
                 "MctTax=" & Mct.GiMctTax & "," & _
                 "MctCarBank=" & Mct.GiMctCarBank & "," & _
                 "MctPsnKey=" & Mct.GcMctPsnKey & "," & _
                 "MctTrsKey=" & Mct.GcMctTrsKey & "," & _
                 "MctBankKey=" & Mct.GcMctBankKey & ", " & _
                 "      MctHab=" & Mct.GcMctHab & "," & _
                 "MctGum=" & Mct.GcMctGum & "," & _
                 "MctBuga=" & Mct.GcMctBuga & "," & _
                 "MctNtx=" & Mct.GcMctNtx & "," & _
                 "MctZtax=" & Mct.GcMctZtax & "," & _
                 "       MctDc=" & Mct.GcMctDc & "," & _
                 "MctJikup=" & Mct.GcMctJikup & "," & _
                 "MctMiji=" & Mct.GcMctMiji & "," & _
                 "MctBanpum=" & Mct.GcMctBanpum & "," & _
                 "MctPason=" & Mct.GcMctPason & "," & _
                 "       MctIik=" & Mct.GcMctIik & "," & _
                 "MctIrt1=" & Mct.GcMctIrt1 & "," & _
                 "MctIrt2=" & Mct.GcMctIrt2 & "," & _
                 "       MctChaek=" & Mct.GcMctChaek & "," & _
                 "MctUnban=" & Mct.GcMctUnban & "," & _
                 "MctSangha=" & Mct.GcMctSangha & "," & _
                 "       MctBillKey=" & Mct.GcMctBillKey & "," & _
                 "MctBill=" & Mct.GcMctBill & "," & _
                 "MctJikupdt='" & Replace(Mct.GsMctJikupdt, "'", "''") & "'," & _
                 "       MctBigo1='" & Replace(Mct.GsMctBigo1, "'", "''") & "',MctBigo2='" & Replace(Mct.GsMctBigo2, "'", "''") & "'," & _
                 "       MctWrtDate='" & Replace(Mct.GsMctWrtDate, "'", "''") & "',MctWrtTime='" & Replace(Mct.GsMctWrtTime, "'", "''") & "'," & _
                 "       MctSss1=" & Mct.GiMctSss1 & ",MctSss2=" & Mct.GiMctSss2 & ",MctSss3=" & Mct.GiMctSss3 & ",MctSss4=" & Mct.GiMctSss4 & ",MctSss5=" & Mct.GiMctSss5 & ",MctSss6=" & Mct.GiMctSss6 & ",MctSss7=" & Mct.GiMctSss7 & ",MctSss8=" & Mct.GiMctSss8 & ",MctSss9=" & Mct.GiMctSss9 & ",MctSss10=" & Mct.GiMctSss10 & " " & _
                 "Where  MctYear=" & Mct.GiMctYear & " " & _
                 "  And  MctMon=" & Mct.GiMctMon & " " & _
                 "  And  MctIO=" & Mct.GiMctIO & " " & _
                 "  And  MctDay=" & Mct.GiMctDay & " " & _
                 "  And  MctDate='" & Replace(Mct.GsMctDate, "'", "''") & "' " & _
                 "  And  MctChtNo=" & Mct.GoMctChtNo & " "

        ' Only the text is returned; executing it is up to the caller.
        Return strSQL
    End Function
#End Region

#Region "미수전표 Delete SQL"
    ''' <summary>
    ''' Builds a DELETE for the MipChit header identified by the six key values in Mct. It touches
    ''' no MipGods lines; GsMipGodsDelSql builds the statement for those separately.
    ''' </summary>
    Private Function GsMipChitDelSql() As String
        Dim strSQL As String = ""

        ' MctDate is compared as a quoted literal with its quotes doubled, while the other five
        ' key parts are compared as bare numbers.
        strSQL = "Delete from MipChit Where  MctYear=" & Mct.GiMctYear & " " & _
                 "  And  MctMon=" & Mct.GiMctMon & " " & _
                 "  And  MctIO=" & Mct.GiMctIO & " " & _
                 "  And  MctDay=" & Mct.GiMctDay & " " & _
                 "  And  MctDate='" & Replace(Mct.GsMctDate, "'", "''") & "' " & _
                 "  And  MctChtNo=" & Mct.GoMctChtNo & " "

        Return strSQL
    End Function
#End Region

#End Region

#Region "ONE 전표"

#Region "ONE 전표 Insert SQL"
    ''' <summary>
    ''' Builds an INSERT for one ExtChit header from Ect. The explicit column list and the Values
    ''' list must match item for item: year, month, day, date, IO and chit number, then Sangha, the
    ''' four key columns, the two notes, the write date and time, and Sss1 to Sss10.
    ''' </summary>
    Private Function GsExtChitInsSql() As String
        Dim strSQL As String = ""

        ' The column order here is Year, Mon, Day, Date, IO, which differs from the Year, Mon, IO,
        ' Day order in the WHERE clauses. The values line follows this same order, so adding a
        ' column means editing both lists in step.
        strSQL = "Insert into ExtChit " & _
                 "(" & _
                 "       EctYear,EctMon,EctDay,EctDate,EctIO,EctChtno," & _
                 "       EctSangha,EctPsnKey,EctTrsKey,EctBankKey,EctBank2Key," & _
                 "       EctBigo1,EctBigo2," & _
                 "       EctWrtdate,EctWrttime," & _
                 "       EctSss1,EctSss2,EctSss3,EctSss4,EctSss5,EctSss6,EctSss7,EctSss8,EctSss9,EctSss10" & _
                 ") Values(" & _
                 "" & Ect.GiEctYear & "," & Ect.GiEctMon & "," & Ect.GiEctDay & ",'" & Replace(Ect.GsEctDate, "'", "''") & "'," & Ect.GiEctIO & "," & Ect.GoEctChtNo & "," & _
                 "" & Ect.GiEctSangha & "," & Ect.GcEctPsnKey & "," & Ect.GcEctTrsKey & "," & Ect.GcEctBankKey & "," & Ect.GcEctBank2Key & "," & _
                 "'" & Replace(Ect.GsEctBigo1, "'", "''") & "','" & Replace(Ect.GsEctBigo2, "'", "''") & "'," & _
                 "'" & Replace(Ect.GsEctWrtDate, "'", "''") & "','" & Replace(Ect.GsEctWrtTime, "'", "''") & "'," & _
                 "" & Ect.GiEctSss1 & "," & Ect.GiEctSss2 & "," & Ect.GiEctSss3 & "," & Ect.GiEctSss4 & "," & Ect.GiEctSss5 & "," & Ect.GiEctSss6 & "," & Ect.GiEctSss7 & "," & Ect.GiEctSss8 & "," & Ect.GiEctSss9 & "," & Ect.GiEctSss10 & ")"

        Return strSQL
    End Function
#End Region

#Region "ONE 전표 Update SQL"
    ''' <summary>
    ''' Builds an UPDATE that rewrites the non-key columns of ExtChit from Ect and finds the row by
    ''' the same keys that GsExtChitDelSql uses.
    ''' </summary>
    Private Function GsExtChitUdtSql() As String
        Dim strSQL As String = ""

        ' Every Set item after the first starts with its own comma. The last item, EctSss10,
        ' therefore ends cleanly before "Where" and needs no trailing comma removed.
        strSQL = "Update ExtChit Set " & _
                 "       EctSangha=" & Ect.GiEctSangha & _
                 ",EctPsnKey=" & Ect.GcEctPsnKey & _
                 ",EctTrsKey=" & Ect.GcEctTrsKey & _
                 ",EctBankKey=" & Ect.GcEctBankKey & _
                 ",EctBank2Key=" & Ect.GcEctBank2Key & _
                 ",       EctBigo1='" & Replace(Ect.GsEctBigo1, "'", "''") & "',EctBigo2='" & Replace(Ect.GsEctBigo2, "'", "''") & "'" & _
                 ",       EctWrtdate='" & Replace(Ect.GsEctWrtDate, "'", "''") & "',EctWrttime='" & Replace(Ect.GsEctWrtTime, "'", "''") & "'" & _
                 ",       EctSss1=" & Ect.GiEctSss1 & ",EctSss2=" & Ect.GiEctSss2 & ",EctSss3=" & Ect.GiEctSss3 & ",EctSss4=" & Ect.GiEctSss4 & ",EctSss5=" & Ect.GiEctSss5 & ",EctSss6=" & Ect.GiEctSss6 & ",EctSss7=" & Ect.GiEctSss7 & ",EctSss8=" & Ect.GiEctSss8 & ",EctSss9=" & Ect.GiEctSss9 & ",EctSss10=" & Ect.GiEctSss10 & " " & _
                 "Where  EctYear=" & Ect.GiEctYear & " " & _
                 "  And  EctMon=" & Ect.GiEctMon & " " & _
                 "  And  EctIO=" & Ect.GiEctIO & " " & _
                 "  And  EctDay=" & Ect.GiEctDay & " " & _
                 "  And  EctDate='" & Replace(Ect.GsEctDate, "'", "''") & "' " & _
                 "  And  EctChtNo=" & Ect.GoEctChtNo & " "

        ' Returns the statement text without executing it.
        Return strSQL
    End Function
#End Region


#Region "ONE전표 Delete SQL"
    ''' <summary>
    ''' Builds a DELETE for the single ExtChit header matching the six key values in Ect. This
    ''' statement leaves ExtGods lines untouched.
    ''' </summary>
    Private Function GsExtChitDelSql() As String
        Dim strSQL As String = ""

        ' EctDate is the only quoted key part. Its quotes are doubled the same way as in the
        ' insert, so the literal compares against the stored text.
        strSQL = "Delete from ExtChit Where  EctYear=" & Ect.GiEctYear & " " & _
                 "  And  EctMon=" & Ect.GiEctMon & " " & _
                 "  And  EctIO=" & Ect.GiEctIO & " " & _
                 "  And  EctDay=" & Ect.GiEctDay & " " & _
                 "  And  EctDate='" & Replace(Ect.GsEctDate, "'", "''") & "' " & _
                 "  And  EctChtNo=" & Ect.GoEctChtNo & " "


        Return strSQL
    End Function
#End Region

#End Region

#Region "미수상품"

#Region "미수상품 Insert SQL"
    ''' <summary>
    ''' Builds an INSERT for goods line Mcg(idx), where idx must be a valid index into Mcg. The chit
    ''' number comes from the header Mct rather than from the line, so Mct must describe the owning
    ''' chit at call time. Year, month, day, date and IO come from the line itself.
    ''' </summary>
    Private Function GsMipGodsInsSql(ByVal idx As Long) As String
        Dim strSQL As String = ""

        ' The 27 columns and 27 values pair up by position, and McgDate is the only quoted value.
        ' Inserting or moving a column means changing both lists at the same place.
        strSQL = "Insert into MipGods " & _
                 "(" & _
                 "       McgYear,McgMon,McgDay,McgDate,McgIO,McgChtno,McgSeq," & _
                 "       McgGdsKey,McgSu,McgSu2,McgDanga,McgGDanga,McgHab," & _
                 "       McgGum,McgBuga,McgNtx,McgZtax," & _
                 "       McgPasonChk,McgPDanga,McgIik,McgChaek,McgChachk," & _
                 "       McgSss1,McgSss2,McgSss3,McgSss4,McgSss5" & _
                 ") Values(" & _
                 "" & Mcg(idx).GiMcgYear & "," & Mcg(idx).GiMcgMon & "," & Mcg(idx).GiMcgDay & ",'" & Replace(Mcg(idx).GsMcgDate, "'", "''") & "'," & Mcg(idx).GiMcgIO & "," & Mct.GoMctChtNo & "," & Mcg(idx).GoMcgSeq & "," & _
                 "" & Mcg(idx).GcMcgGdsKey & "," & Mcg(idx).GcMcgSu & "," & Mcg(idx).GcMcgSu2 & "," & Mcg(idx).GcMcgDanga & "," & Mcg(idx).GcMcgGDanga & "," & Mcg(idx).GcMcgHab & "," & _
                 "" & Mcg(idx).GcMcgGum & "," & Mcg(idx).GcMcgBuga & "," & Mcg(idx).GcMcgNtx & "," & Mcg(idx).GcMcgZtax & "," & _
                 "" & Mcg(idx).GiMcgPasonChk & "," & Mcg(idx).GcMcgPDanga & "," & Mcg(idx).GcMcgIik & "," & Mcg(idx).GcMcgChaek & "," & Mcg(idx).GiMcgChaChk & "," & _
                 "" & Mcg(idx).GiMcgSss1 & "," & Mcg(idx).GiMcgSss2 & "," & Mcg(idx).GiMcgSss3 & "," & Mcg(idx).GiMcgSss4 & "," & Mcg(idx).GiMcgSss5 & ")"

        Return strSQL
    End Function
#End Region

#Region "미수상품 Update SQL"
    ''' <summary>
    ''' Builds an UPDATE for line Mcg(idx). The WHERE clause mixes its sources: year, month, day,
    ''' date and chit number come from the header Mct, but IO and sequence come from the line. The
    ''' line's IO must therefore equal the stored IO, or no row matches.
    ''' </summary>
    Private Function GsMipGodsUdtSql(ByVal idx As Long) As String
        Dim strSQL As String = ""

        ' Each Set item after the first starts with a comma, so the last item, McgSss5, is
        ' followed directly by " Where" without a stray separator.
        strSQL = "Update MipGods Set " & _
                 "       McgGdsKey=" & Mcg(idx).GcMcgGdsKey & _
                 ",McgSu=" & Mcg(idx).GcMcgSu & _
                 ",McgSu2=" & Mcg(idx).GcMcgSu2 & _
                 ",McgDanga=" & Mcg(idx).GcMcgDanga & _
                 ",McgGDanga=" & Mcg(idx).GcMcgGDanga & _
                 ",McgHab=" & Mcg(idx).GcMcgHab & _
                 ",       McgGum=" & Mcg(idx).GcMcgGum & _
                 ",McgBuga=" & Mcg(idx).GcMcgBuga & _
                 ",McgNtx=" & Mcg(idx).GcMcgNtx & _
                 ",McgZtax=" & Mcg(idx).GcMcgZtax & _
                 ",       McgPasonChk=" & Mcg(idx).GiMcgPasonChk & _
                 ",McgPDanga=" & Mcg(idx).GcMcgPDanga & _
                 ",McgIik=" & Mcg(idx).GcMcgIik & _
                 ",McgChaek=" & Mcg(idx).GcMcgChaek & _
                 ",McgChaChk=" & Mcg(idx).GiMcgChaChk & _
                 ",       McgSss1=" & Mcg(idx).GiMcgSss1 & _
                 ",McgSss2=" & Mcg(idx).GiMcgSss2 & _
                 ",McgSss3=" & Mcg(idx).GiMcgSss3 & _
                 ",McgSss4=" & Mcg(idx).GiMcgSss4 & _
                 ",McgSss5=" & Mcg(idx).GiMcgSss5 & _
                 " Where  McgYear=" & Mct.GiMctYear & " " & _
                 "  And  McgMon=" & Mct.GiMctMon & " " & _
                 "  And  McgIO=" & Mcg(idx).GiMcgIO & " " & _
                 "  And  McgDay=" & Mct.GiMctDay & " " & _
                 "  And  McgDate='" & Replace(Mct.GsMctDate, "'", "''") & "' " & _
                 "  And  McgChtNo=" & Mct.GoMctChtNo & " " & _
                 "  And  McgSeq=" & Mcg(idx).GoMcgSeq & " "

        Return strSQL
    End Function
#End Region

#Region "미수상품 Delete SQL"
    ''' <summary>
    ''' Builds a DELETE for every MipGods line of the chit in Mct whose IO equals iIO. There is no
    ''' McgSeq filter, so one statement removes all lines of that chit and IO; for example, lines
    ''' with sequences 1, 2 and 3 all go. IO comes from the parameter instead of Mct.GiMctIO, which
    ''' lets the caller choose it.
    ''' </summary>
    Private Function GsMipGodsDelSql(ByVal iIO As Integer) As String
        Dim strSQL As String = ""

        ' Year, month, day, date and chit number are all taken from Mct, so Mct must hold the
        ' header of the lines being cleared.
        strSQL = "Delete from MipGods Where  McgYear=" & Mct.GiMctYear & " " & _
                 "  And  McgMon=" & Mct.GiMctMon & " " & _
                 "  And  McgIO=" & iIO & " " & _
                 "  And  McgDay=" & Mct.GiMctDay & " " & _
                 "  And  McgDate='" & Replace(Mct.GsMctDate, "'", "''") & "' " & _
                 "  And  McgChtNo=" & Mct.GoMctChtNo & " "

        Return strSQL
    End Function
#End Region

#End Region

#Region "ONE 상품"

#Region "ONE 상품 Insert SQL"
    ''' <summary>
    ''' Builds an INSERT for ExtGods line Ecg(idx), where idx must index into Ecg. The chit number
    ''' comes from the header Ect and the other key parts come from the line.
    ''' </summary>
    Private Function GsExtGodsInsSql(ByVal idx As Long) As String
        Dim strSQL As String = ""

        ' The 15 columns pair with 15 values by position, and only EcgDate is quoted. EcgChtno is
        ' filled from Ect.GoEctChtNo, not from the line.
        strSQL = "Insert into ExtGods " & _
                 "(" & _
                 "       EcgYear,EcgMon,EcgDay,EcgDate,EcgIO,EcgChtno,EcgSeq," & _
                 "       EcgGdsKey,EcgSu,EcgSu2," & _
                 "       EcgSss1,EcgSss2,EcgSss3,EcgSss4,EcgSss5" & _
                 ") Values(" & _
                 "" & Ecg(idx).GiEcgYear & "," & Ecg(idx).GiEcgMon & "," & Ecg(idx).GiEcgDay & ",'" & Replace(Ecg(idx).GsEcgDate, "'", "''") & "'," & Ecg(idx).GiEcgIO & "," & Ect.GoEctChtNo & "," & Ecg(idx).GoEcgSeq & "," & _
                 "" & Ecg(idx).GcEcgGdsKey & "," & Ecg(idx).GcEcgSu & "," & Ecg(idx).GcEcgSu2 & "," & _
                 "" & Ecg(idx).GiEcgSss1 & "," & Ecg(idx).GiEcgSss2 & "," & Ecg(idx).GiEcgSss3 & "," & Ecg(idx).GiEcgSss4 & "," & Ecg(idx).GiEcgSss5 & ")"

        ' Returns the statement text; executing it is left to the caller.
        Return strSQL
    End Function
#End Region

#End Region

#End Region

End Module
