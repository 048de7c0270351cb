' Builds SQL text that writes rows to BnkMast, ExtMast and PtsList, and copies the current row of
' a SqlCeDataReader into the shared Mct record or into one element of the Mcg array. The builders
' take no row values as arguments. Each one reads the module-level record for its table (Bms, Ems
' or Pts), so the caller must fill that record before asking for the statement. Every statement is
' returned as a string and not executed here. Numbers are joined into the text unquoted, and only
' the date column is quoted, with any single quote inside it doubled. The two readers go the other
' way, turning reader columns into record fields.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe
Imports VB = Microsoft.VisualBasic

Partial Module basChitWrite

    ''' <summary>
    ''' Returns an UPDATE that overwrites every quantity column of one BnkMast row, each set
    ''' together with its matching "2" column, from the same-named Bms fields. The year and month in
    ''' the WHERE clause come from Bms.GiBmsYear and Bms.GiBmsMon, not from CtYear and CtMon, which
    ''' the text never uses.
    ''' </summary>
    Private Function GsBnkMastUdtSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim SQL As String
        SQL = ""
        ' The row is matched on year, month, bank key, goods key, day and date. The keys are
        ' joined without quotes, so they only form valid SQL when they render as numbers. Doubling
        ' quotes in the date keeps the literal closed: a value a'b becomes 'a''b'.
        SQL = "Update BnkMast Set " & _
                "       BmsMisu=" & Bms.GcBmsMisu & ",BmsMisu2=" & Bms.GcBmsMisu2 & ",BmsMcSu=" & Bms.GcBmsMcSu & ",BmsMcSu2=" & Bms.GcBmsMcSu2 & "," & _
                "       BmsBisu=" & Bms.GcBmsBisu & ",BmsBisu2=" & Bms.GcBmsBisu2 & ",BmsBosu=" & Bms.GcBmsBosu & ",BmsBosu2=" & Bms.GcBmsBosu2 & "," & _
                "       BmsSasu=" & Bms.GcBmsSasu & ",BmsSasu2=" & Bms.GcBmsSasu2 & ",BmsHasu=" & Bms.GcBmsHasu & ",BmsHasu2=" & Bms.GcBmsHasu2 & "," & _
                "       BmsMsbsu=" & Bms.GcBmsMsbsu & ",BmsMsbsu2=" & Bms.GcBmsMsbsu2 & ",BmsMswsu=" & Bms.GcBmsMswsu & ",BmsMswsu2=" & Bms.GcBmsMswsu2 & "," & _
                "       BmsMcbsu=" & Bms.GcBmsMcbsu & ",BmsMcbsu2=" & Bms.GcBmsMcbsu2 & ",BmsMcwsu=" & Bms.GcBmsMcwsu & ",BmsMcwsu2=" & Bms.GcBmsMcwsu2 & "," & _
                "       BmsCibsu=" & Bms.GcBmsCibsu & ",BmsCibsu2=" & Bms.GcBmsCibsu2 & ",BmsCiwsu=" & Bms.GcBmsCiwsu & ",BmsCiwsu2=" & Bms.GcBmsCiwsu2 & "," & _
                "       BmsDybsu=" & Bms.GcBmsDybsu & ",BmsDybsu2=" & Bms.GcBmsDybsu2 & ",BmsDywsu=" & Bms.GcBmsDywsu & ",BmsDywsu2=" & Bms.GcBmsDywsu2 & "," & _
                "       BmsBpbsu=" & Bms.GcBmsBpbsu & ",BmsBpbsu2=" & Bms.GcBmsBpbsu2 & ",BmsBpwsu=" & Bms.GcBmsBpwsu & ",BmsBpwsu2=" & Bms.GcBmsBpwsu2 & "," & _
                "       BmsPsbsu=" & Bms.GcBmsPsbsu & ",BmsPsbsu2=" & Bms.GcBmsPsbsu2 & ",BmsPswsu=" & Bms.GcBmsPswsu & ",BmsPswsu2=" & Bms.GcBmsPswsu2 & "," & _
                "       BmsSsbsu=" & Bms.GcBmsSsbsu & ",BmsSsbsu2=" & Bms.GcBmsSsbsu2 & ",BmsSswsu=" & Bms.GcBmsSswsu & ",BmsSswsu2=" & Bms.GcBmsSswsu2 & _
                " Where  BmsYear=" & Bms.GiBmsYear & _
                "   And  BmsMon=" & Bms.GiBmsMon & _
                "   And  BmsBankKey=" & Bms.GcBmsBankKey & _
                "   And  BmsGdsKey=" & Bms.GcBmsGdsKey & _
                "   And  BmsDay=" & Bms.GiBmsDay & _
                "   And  BmsDate='" & Replace(Bms.GsBmsDate, "'", "''") & "' "
        GsBnkMastUdtSql = SQL
    End Function

    ''' <summary>
    ''' Uses the same six-column WHERE clause as GsBnkMastUdtSql, so a delete built from the same
    ''' Bms values removes exactly the row that update would change.
    ''' </summary>
    Private Function GsBnkMastDelSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim SQL As String
        SQL = ""
        SQL = "Delete from BnkMast Where  BmsYear=" & Bms.GiBmsYear & _
                "   And  BmsMon=" & Bms.GiBmsMon & _
                "   And  BmsBankKey=" & Bms.GcBmsBankKey & _
                "   And  BmsGdsKey=" & Bms.GcBmsGdsKey & _
                "   And  BmsDay=" & Bms.GiBmsDay & _
                "   And  BmsDate='" & Replace(Bms.GsBmsDate, "'", "''") & "' "
        GsBnkMastDelSql = SQL
    End Function

    ''' <summary>
    ''' The value list must stay in the same order as the column list, because the values are
    ''' matched to columns by position. EmsDate is the only quoted value, with its quotes doubled,
    ''' and every other value is joined as bare text.
    ''' </summary>
    Private Function GsExtMastInsSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim SQL As String
        SQL = ""
        SQL = "Insert into ExtMast (       EmsYear,EmsMon,EmsDay,EmsDate,EmsIO,EmsTrsKey,EmsGdsKey," & _
                "       EmsBasu,EmsBasu2,EmsWasu,EmsWasu2) Values(" & _
                Ems.GiEmsYear & "," & _
                Ems.GiEmsMon & "," & _
                Ems.GiEmsDay & ",'" & _
                Replace(Ems.GsEmsDate, "'", "''") & "'," & _
                Ems.GiEmsIO & "," & _
                Ems.GcEmsTrsKey & "," & _
                Ems.GcEmsGdsKey & "," & _
                Ems.GcEmsBasu & "," & _
                Ems.GcEmsBasu2 & "," & _
                Ems.GcEmsWasu & "," & _
                Ems.GcEmsWasu2 & ")"
        GsExtMastInsSql = SQL
    End Function

    ''' <summary>
    ''' Changes only the four quantity columns, Basu, Basu2, Wasu and Wasu2. The row is found by the
    ''' same key columns the insert writes: year, month, IO, TrsKey, GdsKey, day and date. If no row
    ''' has that key, the statement matches nothing.
    ''' </summary>
    Private Function GsExtMastUdtSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim SQL As String
        SQL = ""
        SQL = "Update ExtMast Set " & _
                "       EmsBasu=" & Ems.GcEmsBasu & ",EmsBasu2=" & Ems.GcEmsBasu2 & ",EmsWasu=" & Ems.GcEmsWasu & ",EmsWasu2=" & Ems.GcEmsWasu2 & _
                " Where  EmsYear=" & Ems.GiEmsYear & _
                "   And  EmsMon=" & Ems.GiEmsMon & _
                "   And  EmsIO=" & Ems.GiEmsIO & _
                "   And  EmsTrsKey=" & Ems.GcEmsTrsKey & _
                "   And  EmsGdsKey=" & Ems.GcEmsGdsKey & _
                "   And  EmsDay=" & Ems.GiEmsDay & _
                "   And  EmsDate='" & Replace(Ems.GsEmsDate, "'", "''") & "' "
        GsExtMastUdtSql = SQL
    End Function

    ''' <summary>
    ''' The key here is identical to the one in GsExtMastUdtSql, so an update and a delete built
    ''' from the same Ems values target the same row.
    ''' </summary>
    Private Function GsExtMastDelSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim SQL As String
        SQL = ""
        SQL = "Delete from ExtMast Where  EmsYear=" & Ems.GiEmsYear & _
                "   And  EmsMon=" & Ems.GiEmsMon & _
                "   And  EmsIO=" & Ems.GiEmsIO & _
                "   And  EmsTrsKey=" & Ems.GcEmsTrsKey & _
                "   And  EmsGdsKey=" & Ems.GcEmsGdsKey & _
                "   And  EmsDay=" & Ems.GiEmsDay & _
                "   And  EmsDate='" & Replace(Ems.GsEmsDate, "'", "''") & "' "
        GsExtMastDelSql = SQL
    End Function
    ''' <summary>
    ''' Inserts one PtsList row. The first seven values (year, month, Sel, IO, PtsKey, day, date)
    ''' are the columns the update and delete builders below use as the key, and the remaining seven
    ''' are amounts. PtlDate is the only quoted value.
    ''' </summary>
    Private Function GsPtsListInsSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim SQL As String
        SQL = ""
        SQL = "Insert into PtsList (       PtlYear,PtlMon,PtlSel,PtlIO,PtlPtsKey,PtlDay,PtlDate," & _
                "       PtlMech,PtlDc,PtlPanme,PtlSugum,PtlMnyPan,PtlOisPan,PtlOiWhesu) Values(" & _
                Pts.GiPtlYear & "," & _
                Pts.GiPtlMon & "," & _
                Pts.GiPtlSel & "," & _
                Pts.GiPtlIO & "," & _
                Pts.GcPtlPtsKey & "," & _
                Pts.GiPtlDay & ",'" & _
                Replace(Pts.GsPtlDate, "'", "''") & "'," & _
                Pts.GcPtlMech & "," & _
                Pts.GcPtlDc & "," & _
                Pts.GcPtlPanme & "," & _
                Pts.GcPtlSugum & "," & _
                Pts.GcPtlMnyPan & "," & _
                Pts.GcPtlOisPan & "," & _
                Pts.GcPtlOiWhesu & ")"
        GsPtsListInsSql = SQL
    End Function

    ''' <summary>
    ''' Rewrites the seven non-key columns of the PtsList row whose seven key columns match the
    ''' current Pts values.
    ''' </summary>
    Private Function GsPtsListUdtSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim SQL As String
        SQL = ""
        ' The first Set line ends with a comma so it joins onto the next line. The last value has
        ' no comma, and the leading space in " Where" is what separates it from the keyword.
        SQL = "Update PtsList Set " & _
                "       PtlMech=" & Pts.GcPtlMech & ",PtlDc=" & Pts.GcPtlDc & ",PtlPanme=" & Pts.GcPtlPanme & ",PtlSugum=" & Pts.GcPtlSugum & "," & _
                "PtlMnyPan=" & Pts.GcPtlMnyPan & ",PtlOisPan=" & Pts.GcPtlOisPan & ",PtlOiWhesu=" & Pts.GcPtlOiWhesu & _
                " Where  PtlYear=" & Pts.GiPtlYear & _
                "   And  PtlMon=" & Pts.GiPtlMon & _
                "   And  PtlSel=" & Pts.GiPtlSel & _
                "   And  PtlIO=" & Pts.GiPtlIO & _
                "   And  PtlPtsKey=" & Pts.GcPtlPtsKey & _
                "   And  PtlDay=" & Pts.GiPtlDay & _
                "   And  PtlDate='" & Replace(Pts.GsPtlDate, "'", "''") & "' "
        GsPtsListUdtSql = SQL
    End Function

    ''' <summary>
    ''' Deletes with the same seven-column key as GsPtsListUdtSql, so both statements address one
    ''' row for a given set of Pts values.
    ''' </summary>
    Private Function GsPtsListDelSql(ByVal CtYear As Integer, ByVal CtMon As Integer) As String
        Dim SQL As String
        SQL = ""
        SQL = "Delete from PtsList Where  PtlYear=" & Pts.GiPtlYear & _
                "   And  PtlMon=" & Pts.GiPtlMon & _
                "   And  PtlSel=" & Pts.GiPtlSel & _
                "   And  PtlIO=" & Pts.GiPtlIO & _
                "   And  PtlPtsKey=" & Pts.GcPtlPtsKey & _
                "   And  PtlDay=" & Pts.GiPtlDay & _
                "   And  PtlDate='" & Replace(Pts.GsPtlDate, "'", "''") & "' "
        GsPtsListDelSql = SQL
    End Function

    ''' <summary>
    ''' Copies the row the reader is currently on into the single shared Mct record, so the reader
    ''' must already be positioned on a row. Each call overwrites the previous contents of Mct.
    ''' Integer fields go through Convert.ToInt32 or Convert.ToInt64. These throw OverflowException
    ''' when a value is out of range and round fractional values to the nearest even number, so 2.5
    ''' becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private Sub GsMipChitRget(ByRef fAdoRst As SqlCeDataReader)
        Mct.GiMctYear = Convert.ToInt32(GcGetNullValue(fAdoRst, "MctYear"))
        Mct.GiMctMon = Convert.ToInt32(GcGetNullValue(fAdoRst, "MctMon"))
        Mct.GiMctDay = Convert.ToInt32(GcGetNullValue(fAdoRst, "MctDay"))
        ' The date is stored exactly as read. GsMipGodsRget trims its own date field, but this one
        ' is not trimmed.
        Mct.GsMctDate = GsGetNullString(fAdoRst, "MctDate")
        Mct.GiMctIO = Convert.ToInt32(GcGetNullValue(fAdoRst, "MctIO"))
        ' The chit number is read as a 64-bit value, so numbers above 2147483647 are kept without
        ' overflow.
        Mct.GoMctChtNo = Convert.ToInt64(GcGetNullValue(fAdoRst, "MctChtNo"))
        Mct.GiMctGubun = Convert.ToInt32(GcGetNullValue(fAdoRst, "MctGubun"))
        Mct.GiMctCarBank = Convert.ToInt32(GcGetNullValue(fAdoRst, "MctCarBank"))
        ' Keys and amounts are assigned straight from GcGetNullValue without a Convert call, so
        ' these fields take whatever that helper returns for the column.
        Mct.GcMctPsnKey = GcGetNullValue(fAdoRst, "MctPsnKey")
        Mct.GcMctTrsKey = GcGetNullValue(fAdoRst, "MctTrsKey")
        Mct.GcMctBankKey = GcGetNullValue(fAdoRst, "MctBankKey")
        Mct.GcMctHab = GcGetNullValue(fAdoRst, "MctHab")
        Mct.GcMctGum = GcGetNullValue(fAdoRst, "MctGum")
        Mct.GcMctBuga = GcGetNullValue(fAdoRst, "MctBuga")
        Mct.GcMctNtx = GcGetNullValue(fAdoRst, "MctNtx")
        Mct.GcMctZtax = GcGetNullValue(fAdoRst, "MctZtax")
        Mct.GcMctDc = GcGetNullValue(fAdoRst, "MctDc")
        Mct.GcMctJikup = GcGetNullValue(fAdoRst, "MctJikup")
        Mct.GcMctMiji = GcGetNullValue(fAdoRst, "MctMiji")
        Mct.GcMctBanpum = GcGetNullValue(fAdoRst, "MctBanpum")
        Mct.GcMctPason = GcGetNullValue(fAdoRst, "MctPason")
        Mct.GcMctIik = GcGetNullValue(fAdoRst, "MctIik")
        Mct.GcMctIrt1 = GcGetNullValue(fAdoRst, "MctIrt1")
        Mct.GcMctIrt2 = GcGetNullValue(fAdoRst, "MctIrt2")
        Mct.GcMctChaek = GcGetNullValue(fAdoRst, "MctChaek")
        Mct.GcMctUnban = GcGetNullValue(fAdoRst, "MctUnban")
        Mct.GcMctSangha = GcGetNullValue(fAdoRst, "MctSangha")
        Mct.GcMctBillKey = GcGetNullValue(fAdoRst, "MctBillKey")
        Mct.GcMctBill = GcGetNullValue(fAdoRst, "MctBill")
        Mct.GsMctJikupdt = GsGetNullString(fAdoRst, "MctJikupdt")
        Mct.GsMctBigo1 = GsGetNullString(fAdoRst, "MctBigo1")
        Mct.GsMctBigo2 = GsGetNullString(fAdoRst, "MctBigo2")
        Mct.GsMctWrtDate = GsGetNullString(fAdoRst, "MctWrtDate")
        Mct.GsMctWrtTime = GsGetNullString(fAdoRst, "MctWrtTime")
        ' All ten Sss fields go through Convert.ToInt64, so each can hold values beyond the 32-bit
        ' range.
        Mct.GiMctSss1 = Convert.ToInt64(GcGetNullValue(fAdoRst, "MctSss1"))
        Mct.GiMctSss2 = Convert.ToInt64(GcGetNullValue(fAdoRst, "MctSss2"))
        Mct.GiMctSss3 = Convert.ToInt64(GcGetNullValue(fAdoRst, "MctSss3"))
        Mct.GiMctSss4 = Convert.ToInt64(GcGetNullValue(fAdoRst, "MctSss4"))
        Mct.GiMctSss5 = Convert.ToInt64(GcGetNullValue(fAdoRst, "MctSss5"))
        Mct.GiMctSss6 = Convert.ToInt64(GcGetNullValue(fAdoRst, "MctSss6"))
        Mct.GiMctSss7 = Convert.ToInt64(GcGetNullValue(fAdoRst, "MctSss7"))
        Mct.GiMctSss8 = Convert.ToInt64(GcGetNullValue(fAdoRst, "MctSss8"))
        Mct.GiMctSss9 = Convert.ToInt64(GcGetNullValue(fAdoRst, "MctSss9"))
        Mct.GiMctSss10 = Convert.ToInt64(GcGetNullValue(fAdoRst, "MctSss10"))
    End Sub

    ''' <summary>
    ''' Fills element idx of the shared Mcg array from the current reader row, leaving all other
    ''' elements untouched. idx must lie within the array's bounds, or the first assignment throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Sub GsMipGodsRget(ByRef fAdoRst As SqlCeDataReader, ByVal idx As Long)
        Dim i As Long
        i = idx
        Mcg(i).GiMcgYear = Convert.ToInt32(GcGetNullValue(fAdoRst, "McgYear"))
        Mcg(i).GiMcgMon = Convert.ToInt32(GcGetNullValue(fAdoRst, "McgMon"))
        Mcg(i).GiMcgDay = Convert.ToInt32(GcGetNullValue(fAdoRst, "McgDay"))
        ' Trim removes leading and trailing spaces, so a padded value such as "  x " is stored as
        ' "x".
        Mcg(i).GsMcgDate = Trim(GsGetNullString(fAdoRst, "McgDate"))
        Mcg(i).GiMcgIO = Convert.ToInt32(GcGetNullValue(fAdoRst, "McgIO"))
        ' The chit number and sequence are read as 64-bit values. The year, month, day and IO
        ' above them use 32-bit conversion.
        Mcg(i).GoMcgChtNo = Convert.ToInt64(GcGetNullValue(fAdoRst, "McgChtNo"))
        Mcg(i).GoMcgSeq = Convert.ToInt64(GcGetNullValue(fAdoRst, "McgSeq"))
        Mcg(i).GcMcgGdsKey = GcGetNullValue(fAdoRst, "McgGdsKey")
        Mcg(i).GcMcgSu = GcGetNullValue(fAdoRst, "McgSu")
        Mcg(i).GcMcgSu2 = GcGetNullValue(fAdoRst, "McgSu2")
        Mcg(i).GcMcgDanga = GcGetNullValue(fAdoRst, "McgDanga")
        Mcg(i).GcMcgGDanga = GcGetNullValue(fAdoRst, "McgGDanga")
        Mcg(i).GcMcgHab = GcGetNullValue(fAdoRst, "McgHab")
        Mcg(i).GcMcgGum = GcGetNullValue(fAdoRst, "McgGum")
        Mcg(i).GcMcgBuga = GcGetNullValue(fAdoRst, "McgBuga")
        Mcg(i).GcMcgNtx = GcGetNullValue(fAdoRst, "McgNtx")
        Mcg(i).GcMcgZtax = GcGetNullValue(fAdoRst, "McgZtax")
        Mcg(i).GiMcgPasonChk = Convert.ToInt32(GcGetNullValue(fAdoRst, "McgPasonChk"))
        Mcg(i).GcMcgPDanga = GcGetNullValue(fAdoRst, "McgPDanga")
        Mcg(i).GcMcgIik = GcGetNullValue(fAdoRst, "McgIik")
        Mcg(i).GcMcgChaek = GcGetNullValue(fAdoRst, "McgChaek")
        Mcg(i).GiMcgChaChk = Convert.ToInt32(GcGetNullValue(fAdoRst, "McgChaChk"))
        ' Only Sss2 is converted with Convert.ToInt64. Sss1, Sss3, Sss4 and Sss5 use
        ' Convert.ToInt32, so a value above 2147483647 in any of those four columns throws
        ' OverflowException while Sss2 accepts it.
        Mcg(i).GiMcgSss1 = Convert.ToInt32(GcGetNullValue(fAdoRst, "McgSss1"))
        Mcg(i).GiMcgSss2 = Convert.ToInt64(GcGetNullValue(fAdoRst, "McgSss2"))
        Mcg(i).GiMcgSss3 = Convert.ToInt32(GcGetNullValue(fAdoRst, "McgSss3"))
        Mcg(i).GiMcgSss4 = Convert.ToInt32(GcGetNullValue(fAdoRst, "McgSss4"))
        Mcg(i).GiMcgSss5 = Convert.ToInt32(GcGetNullValue(fAdoRst, "McgSss5"))
    End Sub
End Module
