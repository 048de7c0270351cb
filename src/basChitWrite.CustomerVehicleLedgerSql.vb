' Builds SQL statement text for writing rows into TrsMast, CarMast and BnkMast. Every value comes
' from the records Tms, Cms and Bms, so the matching record must be filled before one of these
' functions is called. Each function only returns the string and does not run it. For TrsMast and
' CarMast, the update and delete statements match on exactly the key columns the insert writes, so
' all three target the same row. The date column is the only quoted value, with any apostrophe
' doubled, and every other value is concatenated unquoted through its default string conversion.
Partial Module basChitWrite

    ''' <summary>
    ''' The insert lists 35 columns: five keys (year, month, day, date, TmsTrsKey) and then 30
    ''' amounts. Values are matched to columns by position only. A new column must be added at the
    ''' same position in both the column list and the Values list, or values will land in the wrong
    ''' columns.
    ''' </summary>
    Private Function GsTrsMastInsSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim RtSql As String = ""

        ' Doubling apostrophes keeps the date inside its SQL literal. For example, a value ab'c is
        ' written as 'ab''c'. The numeric fields are not quoted because they are numeric columns.
        RtSql = "Insert into TrsMast " & _
                    "(       TmsYear,TmsMon,TmsDay,TmsDate,TmsTrsKey," & _
                    "       TmsMeip,TmsMigum,TmsMibuga,TmsMintx,TmsMiztax," & _
                    "       TmsMidc,TmsMijikup,TmsMimiji,TmsMibanpum,TmsMipason," & _
                    "       TmsMiiik,TmsMichaek,TmsMiaviik,TmsMiunban,TmsMisangha," & _
                    "       TmsMech,TmsMcGum,TmsMcBuga,TmsMcNtx,TmsMcztax," & _
                    "       TmsMcDC,TmsMcSugum,TmsMcMisu,TmsMcBanpum,TmsMcPason," & _
                    "       TmsMcIik,TmsMcChaek,TmsMcaviik,TmsMcUnban,TmsMcSangha) " & _
                "Values(" & _
                 Tms.GiTmsYear & "," & Tms.GiTmsMon & "," & Tms.GiTmsDay & ",'" & Replace(Tms.GsTmsDate, "'", "''") & "'," & Tms.GcTmsTrsKey & "," & _
                 Tms.GcTmsMeip & "," & Tms.GcTmsMigum & "," & Tms.GcTmsMibuga & "," & Tms.GcTmsMintx & "," & Tms.GcTmsMiztax & "," & _
                 Tms.GcTmsMidc & "," & Tms.GcTmsMijikup & "," & Tms.GcTmsMimiji & "," & Tms.GcTmsMibanpum & "," & Tms.GcTmsMipason & "," & _
                 Tms.GcTmsMiiik & "," & Tms.GcTmsMichaek & "," & Tms.GcTmsMiaviik & "," & Tms.GcTmsMiunban & "," & Tms.GcTmsMisangha & "," & _
                 Tms.GcTmsMech & "," & Tms.GcTmsMcGum & "," & Tms.GcTmsMcBuga & "," & Tms.GcTmsMcNtx & "," & Tms.GcTmsMcztax & "," & _
                 Tms.GcTmsMcDC & "," & Tms.GcTmsMcSugum & "," & Tms.GcTmsMcMisu & "," & Tms.GcTmsMcBanpum & "," & Tms.GcTmsMcPason & "," & _
                 Tms.GcTmsMcIik & "," & Tms.GcTmsMcChaek & "," & Tms.GcTmsMcaviik & "," & Tms.GcTmsMcUnban & "," & Tms.GcTmsMcSangha & ")"

        Return RtSql

    End Function
    ''' <summary>
    ''' Rewrites all 30 amount columns but leaves the five key columns unchanged. The Where clause
    ''' uses the same five keys the insert writes, so the row created by GsTrsMastInsSql is the one
    ''' updated here. If no row matches, the statement changes nothing and raises no SQL error by
    ''' itself.
    ''' </summary>
    Private Function GsTrsMastUdtSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim RtSql As String = ""
        ' TmsMcSangha is the last assignment and has no trailing comma. The " Where" text supplies
        ' its own leading space, so any column appended after it needs a comma added to it.
        RtSql = "Update TrsMast Set " & _
           "       TmsMeip=" & Tms.GcTmsMeip & ",TmsMigum=" & Tms.GcTmsMigum & ",TmsMibuga=" & Tms.GcTmsMibuga & ",TmsMintx=" & Tms.GcTmsMintx & ",TmsMiztax=" & Tms.GcTmsMiztax & "," & _
           "       TmsMidc=" & Tms.GcTmsMidc & ",TmsMijikup=" & Tms.GcTmsMijikup & ",TmsMimiji=" & Tms.GcTmsMimiji & ",TmsMibanpum=" & Tms.GcTmsMibanpum & ",TmsMipason=" & Tms.GcTmsMipason & "," & _
           "       TmsMiiik=" & Tms.GcTmsMiiik & ",TmsMichaek=" & Tms.GcTmsMichaek & ",TmsMiaviik=" & Tms.GcTmsMiaviik & ",TmsMiunban=" & Tms.GcTmsMiunban & ",TmsMisangha=" & Tms.GcTmsMisangha & "," & _
           "       TmsMech=" & Tms.GcTmsMech & ",TmsMcGum=" & Tms.GcTmsMcGum & ",TmsMcBuga=" & Tms.GcTmsMcBuga & ",TmsMcNtx=" & Tms.GcTmsMcNtx & ",TmsMcztax=" & Tms.GcTmsMcztax & "," & _
           "       TmsMcDC=" & Tms.GcTmsMcDC & ",TmsMcSugum=" & Tms.GcTmsMcSugum & ",TmsMcMisu=" & Tms.GcTmsMcMisu & ",TmsMcBanpum=" & Tms.GcTmsMcBanpum & ",TmsMcPason=" & Tms.GcTmsMcPason & "," & _
           "       TmsMcIik=" & Tms.GcTmsMcIik & ",TmsMcChaek=" & Tms.GcTmsMcChaek & ",TmsMcaviik=" & Tms.GcTmsMcaviik & ",TmsMcUnban=" & Tms.GcTmsMcUnban & ",TmsMcSangha=" & Tms.GcTmsMcSangha & _
           " Where  TmsYear=" & Tms.GiTmsYear & "   And  TmsMon=" & Tms.GiTmsMon & "   And  TmsTrsKey=" & Tms.GcTmsTrsKey & "   And  TmsDay=" & Tms.GiTmsDay & "   And  TmsDate='" & Replace(Tms.GsTmsDate, "'", "''") & "' "
        Return RtSql

    End Function
    ''' <summary>
    ''' Uses the same five-key predicate as the update, so the row a given Tms record would update
    ''' is the one deleted here.
    ''' </summary>
    Private Function GsTrsMastDelSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim RtSql As String = ""
        ' The date is escaped the same way as in the insert and update. Without that, an
        ' apostrophe in the value would end the literal early and break the statement.
        RtSql = "Delete from TrsMast" & _
           " Where  TmsYear=" & Tms.GiTmsYear & "   And  TmsMon=" & Tms.GiTmsMon & "   And  TmsTrsKey=" & Tms.GcTmsTrsKey & "   And  TmsDay=" & Tms.GiTmsDay & "   And  TmsDate='" & Replace(Tms.GsTmsDate, "'", "''") & "' "
        Return RtSql

    End Function

    ''' <summary>
    ''' Six key columns are written here: year, month, day, date, CmsPsnKey and CmsGdsKey. They are
    ''' followed by eight quantity columns, which come in plain and "2" pairs.
    ''' </summary>
    Private Function GsCarMastInsSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim RtSql As String = ""
        RtSql = "Insert into CarMast " & _
           "(       CmsYear,CmsMon,CmsDay,CmsDate,CmsPsnKey,CmsGdsKey," & _
           "       CmsMisu,CmsMisu2,CmsMcSu,CmsMcSu2," & _
           "       CmsSasu,CmsSasu2,CmsHasu,CmsHasu2) " & _
           "Values(" & _
           Cms.GiCmsYear & "," & Cms.GiCmsMon & "," & Cms.GiCmsDay & ",'" & Replace(Cms.GsCmsDate, "'", "''") & "'," & Cms.GcCmsPsnKey & "," & Cms.GcCmsGdsKey & "," & _
           Cms.GcCmsMisu & "," & Cms.GcCmsMisu2 & "," & Cms.GcCmsMcSu & "," & Cms.GcCmsMcSu2 & "," & _
           Cms.GcCmsSasu & "," & Cms.GcCmsSasu2 & "," & Cms.GcCmsHasu & "," & Cms.GcCmsHasu2 & ")"
        Return RtSql

    End Function
    ''' <summary>
    ''' Only the eight quantity columns are set. The six columns written as keys by the insert form
    ''' the Where clause, so a row is found by person key and goods key together with its date
    ''' parts.
    ''' </summary>
    Private Function GsCarMastUdtSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim RtSql As String = ""
        RtSql = "Update CarMast Set " & _
           "       CmsMisu=" & Cms.GcCmsMisu & ",CmsMisu2=" & Cms.GcCmsMisu2 & ",CmsMcSu=" & Cms.GcCmsMcSu & ",CmsMcSu2=" & Cms.GcCmsMcSu2 & "," & _
           "       CmsSasu=" & Cms.GcCmsSasu & ",CmsSasu2=" & Cms.GcCmsSasu2 & ",CmsHasu=" & Cms.GcCmsHasu & ",CmsHasu2=" & Cms.GcCmsHasu2 & _
           " Where  CmsYear=" & Cms.GiCmsYear & "   And  CmsMon=" & Cms.GiCmsMon & "   And  CmsPsnKey=" & Cms.GcCmsPsnKey & "   And  CmsGdsKey=" & Cms.GcCmsGdsKey & "   And  CmsDay=" & Cms.GiCmsDay & "   And  CmsDate='" & Replace(Cms.GsCmsDate, "'", "''") & "' "
        Return RtSql

    End Function
    ''' <summary>
    ''' Matches the same six key columns as GsCarMastUdtSql, so both statements address the same row
    ''' for a given Cms record.
    ''' </summary>
    Private Function GsCarMastDelSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim RtSql As String = ""

        RtSql = "Delete from CarMast" & _
           " Where  CmsYear=" & Cms.GiCmsYear & "   And  CmsMon=" & Cms.GiCmsMon & "   And  CmsPsnKey=" & Cms.GcCmsPsnKey & "   And  CmsGdsKey=" & Cms.GcCmsGdsKey & "   And  CmsDay=" & Cms.GiCmsDay & "   And  CmsDate='" & Replace(Cms.GsCmsDate, "'", "''") & "' "
        Return RtSql

    End Function

    ''' <summary>
    ''' Inserts 46 columns: six keys followed by ten groups of four quantity columns. Each group
    ''' follows the pattern plain, "2", plain, "2".
    ''' </summary>
    Private Function GsBnkMastInsSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim RtSql As String = ""
        RtSql = "Insert into BnkMast " & _
            "(       BmsYear,BmsMon,BmsDay,BmsDate,BmsBankKey,BmsGdsKey," & _
            "       BmsMisu,BmsMisu2,BmsMcSu,BmsMcSu2," & _
            "       BmsBisu,BmsBisu2,BmsBosu,BmsBosu2," & _
            "       BmsSasu,BmsSasu2,BmsHasu,BmsHasu2," & _
            "       BmsMsbsu,BmsMsbsu2,BmsMswsu,BmsMswsu2," & _
            "       BmsMcbsu,BmsMcbsu2,BmsMcwsu,BmsMcwsu2," & _
            "       BmsCibsu,BmsCibsu2,BmsCiwsu,BmsCiwsu2," & _
            "       BmsDybsu,BmsDybsu2,BmsDywsu,BmsDywsu2," & _
            "       BmsBpbsu,BmsBpbsu2,BmsBpwsu,BmsBpwsu2," & _
            "       BmsPsbsu,BmsPsbsu2,BmsPswsu,BmsPswsu2," & _
            "       BmsSsbsu,BmsSsbsu2,BmsSswsu,BmsSswsu2) "
        ' The column list and the Values list are built in two separate assignments. The values
        ' must still follow the column order exactly: 6 key values first, then the 40 quantities
        ' in the same group order as the column list.
        RtSql = RtSql & "Values(" & _
            Bms.GiBmsYear & "," & Bms.GiBmsMon & "," & Bms.GiBmsDay & ",'" & Replace(Bms.GsBmsDate, "'", "''") & "'," & Bms.GcBmsBankKey & "," & Bms.GcBmsGdsKey & "," & _
            Bms.GcBmsMisu & "," & Bms.GcBmsMisu2 & "," & Bms.GcBmsMcSu & "," & Bms.GcBmsMcSu2 & "," & _
            Bms.GcBmsBisu & "," & Bms.GcBmsBisu2 & "," & Bms.GcBmsBosu & "," & Bms.GcBmsBosu2 & "," & _
            Bms.GcBmsSasu & "," & Bms.GcBmsSasu2 & "," & Bms.GcBmsHasu & "," & Bms.GcBmsHasu2 & "," & _
            Bms.GcBmsMsbsu & "," & Bms.GcBmsMsbsu2 & "," & Bms.GcBmsMswsu & "," & Bms.GcBmsMswsu2 & "," & _
            Bms.GcBmsMcbsu & "," & Bms.GcBmsMcbsu2 & "," & Bms.GcBmsMcwsu & "," & Bms.GcBmsMcwsu2 & "," & _
            Bms.GcBmsCibsu & "," & Bms.GcBmsCibsu2 & "," & Bms.GcBmsCiwsu & "," & Bms.GcBmsCiwsu2 & "," & _
            Bms.GcBmsDybsu & "," & Bms.GcBmsDybsu2 & "," & Bms.GcBmsDywsu & "," & Bms.GcBmsDywsu2 & "," & _
            Bms.GcBmsBpbsu & "," & Bms.GcBmsBpbsu2 & "," & Bms.GcBmsBpwsu & "," & Bms.GcBmsBpwsu2 & "," & _
            Bms.GcBmsPsbsu & "," & Bms.GcBmsPsbsu2 & "," & Bms.GcBmsPswsu & "," & Bms.GcBmsPswsu2 & "," & _
            Bms.GcBmsSsbsu & "," & Bms.GcBmsSsbsu2 & "," & Bms.GcBmsSswsu & "," & Bms.GcBmsSswsu2 & ")"

        ' The closing parenthesis added above ends the Values list, and the string is returned
        ' without a trailing semicolon.
        Return RtSql

    End Function

End Module
