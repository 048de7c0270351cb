' Copies monthly stock records from the SQL Server database into the local SQL Server CE database.
' ftRecvExtMast walks a year/month range one month at a time and calls ftRecvExtMastSub for each
' month, while ftRecvBnkMastSub does the same copy for the BnkMast table for a single month. Each
' per-month routine opens a reader on the server command SAdoCmd. Then, inside one transaction on
' the shared local command GAdoCmd, it deletes the local month and reinserts every server row. A
' month is therefore either replaced whole or, on error, left as it was.
Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Text

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에 생성한 코드 "

#End Region

    ''' <summary>
    ''' Replaces the local BnkMast rows for one year and month with the rows read from the server.
    ''' When fiWelderixMultiTable is 1, the server table name gets a suffix from
    ''' basDateTime.GsYyMm(iYear, iMon), so the server can hold one table per month while the local
    ''' side always writes to plain BnkMast.
    ''' </summary>
    Private Sub ftRecvBnkMastSub(ByVal iYear As Integer, ByVal iMon As Integer)
Dim rs As SqlDataReader
Dim iCnt As Long
' One variable per column is refilled for every row. A NULL from the server becomes 0 or an empty
' string, so the local copy never stores NULL in these columns.
Dim iBmsYear As Integer, iBmsMon As Integer, dBmsBankKey As Decimal, dBmsGdsKey As Decimal
Dim iBmsDay As Integer, sBmsDate As String
Dim dBmsMiSu As Decimal, dBmsMcSu As Decimal, dBmsBiSu As Decimal, dBmsBoSu As Decimal
Dim dBmsSaSu As Decimal, dBmsHaSu As Decimal, dBmsMsbSu As Decimal, dBmsMswSu As Decimal
Dim dBmsMcbSu As Decimal, dBmsMcwSu As Decimal, dBmsCibSu As Decimal, dBmsCiwSu As Decimal
Dim dBmsDybSu As Decimal, dBmsDywSu As Decimal, dBmsBpbSu As Decimal, dBmsBpwSu As Decimal
Dim dBmsPsbSu As Decimal, dBmsPswSu As Decimal, dBmsSsbSu As Decimal, dBmsSswSu As Decimal
Dim GR As SqlCeCommand
Dim lRet As Long, iOrd as Integer

    ' Year and month are integers concatenated straight into the SQL. The ORDER BY on the key
    ' columns makes the local inserts happen in key order.
    SAdoCmd.CommandText = " Select  BmsYear, BmsMon, BmsBankKey,          BmsGdsKey, BmsDay, BmsDate,          BmsMiSu, BmsMcSu, BmsBiSu, BmsBoSu,          BmsSaSu, BmsHaSu, BmsMsbSu, BmsMswSu,          BmsMcbSu, BmsMcwSu, BmsCibSu, BmsCiwSu,          BmsDybSu, BmsDywSu, BmsBpbSu, BmsBpwSu,          BmsPsbSu, BmsPswSu, BmsSsbSu, BmsSswSu " & _
                          " from    BnkMast" & IIf(fiWelderixMultiTable = 1, basDateTime.GsYyMm(iYear,iMon), "") & " " & _
                          " Where   BmsYear=" & iYear & " " & _
                          "   And   BmsMon=" & iMon & " " & _
                          " Order by BmsYear, BmsMon, BmsBankKey, BmsGdsKey, BmsDay "
    ' The reader is opened before the Try block, so a failure here happens before any transaction
    ' exists and the Finally does not run.
    rs = SAdoCmd.ExecuteReader()
    Dim GTrn As SqlCeTransaction = Nothing
    Try

    GR = GAdoCmd
    ' The delete and all inserts share this transaction. If any insert throws, the Catch rolls
    ' everything back and the local month keeps its old rows instead of ending up empty or
    ' half-filled.
    GTrn = GAdoCmd.Connection.BeginTransaction()
    GAdoCmd.Transaction = GTrn
    ' Clearing the whole month first means a row removed on the server also disappears locally. It
    ' also means reinserting cannot collide with rows left by an earlier receive of the same
    ' month.
    GR.CommandText = " Delete from BnkMast Where BmsYear=" & iYear & _
                    " And BmsMon=" & iMon & " "
    lRet = GAdoCmd.ExecuteNonQuery

    iCnt = 0

    ' If the server month has no rows, the loop body never runs and the commit leaves the local
    ' month empty.
    Do While rs.Read()
        iCnt = iCnt + 1
        iOrd = rs.GetOrdinal("BmsYear") 
        ' IsDBNull returns a Boolean whose ToString gives "False" for a non-null column, so this
        ' text comparison acts as a not-null test.
        if rs.IsDBNull(iOrd).ToString = "False" then
            ' With Option Strict Off, the Object from GetValue is converted implicitly to the
            ' variable's type. A value that cannot convert raises an error, which rolls back the
            ' whole month.
            iBmsYear = rs.GetValue(iOrd)
        else
            iBmsYear = 0
        end if
        iOrd = rs.GetOrdinal("BmsMon") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            iBmsMon = rs.GetValue(iOrd)
        else
            iBmsMon = 0
        end if
        iOrd = rs.GetOrdinal("BmsBankKey") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsBankKey = rs.GetValue(iOrd)
        else
            dBmsBankKey = 0
        end if
        iOrd = rs.GetOrdinal("BmsGdsKey") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsGdsKey = rs.GetValue(iOrd)
        else
            dBmsGdsKey = 0
        end if
        iOrd = rs.GetOrdinal("BmsDay") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            iBmsDay = rs.GetValue(iOrd)
        else
            iBmsDay = 0
        end if
        iOrd = rs.GetOrdinal("BmsDate") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            ' Trim removes surrounding spaces from the date text before it is stored. A NULL date
            ' becomes an empty string and is written as the literal ''.
            sBmsDate = Trim(rs.GetString(iOrd))
        else
            sBmsDate = ""
        end if
        iOrd = rs.GetOrdinal("BmsMiSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsMiSu = rs.GetValue(iOrd)
        else
            dBmsMiSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsMcSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsMcSu = rs.GetValue(iOrd)
        else
            dBmsMcSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsBiSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsBiSu = rs.GetValue(iOrd)
        else
            dBmsBiSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsBoSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsBoSu = rs.GetValue(iOrd)
        else
            dBmsBoSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsSaSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsSaSu = rs.GetValue(iOrd)
        else
            dBmsSaSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsHaSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsHaSu = rs.GetValue(iOrd)
        else
            dBmsHaSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsMsbSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsMsbSu = rs.GetValue(iOrd)
        else
            dBmsMsbSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsMswSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsMswSu = rs.GetValue(iOrd)
        else
            dBmsMswSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsMcbSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsMcbSu = rs.GetValue(iOrd)
        else
            dBmsMcbSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsMcwSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsMcwSu = rs.GetValue(iOrd)
        else
            dBmsMcwSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsCibSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsCibSu = rs.GetValue(iOrd)
        else
            dBmsCibSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsCiwSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsCiwSu = rs.GetValue(iOrd)
        else
            dBmsCiwSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsDybSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsDybSu = rs.GetValue(iOrd)
        else
            dBmsDybSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsDywSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsDywSu = rs.GetValue(iOrd)
        else
            dBmsDywSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsBpbSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsBpbSu = rs.GetValue(iOrd)
        else
            dBmsBpbSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsBpwSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsBpwSu = rs.GetValue(iOrd)
        else
            dBmsBpwSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsPsbSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsPsbSu = rs.GetValue(iOrd)
        else
            dBmsPsbSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsPswSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsPswSu = rs.GetValue(iOrd)
        else
            dBmsPswSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsSsbSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsSsbSu = rs.GetValue(iOrd)
        else
            dBmsSsbSu = 0
        end if
        iOrd = rs.GetOrdinal("BmsSswSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dBmsSswSu = rs.GetValue(iOrd)
        else
            dBmsSswSu = 0
        end if
        ' GR and GAdoCmd refer to the same command object, so setting GR.CommandText sets the text
        ' that GAdoCmd.ExecuteNonQuery runs below.
        GR = GAdoCmd
        ' Single quotes in the date text are doubled so it stays one SQL literal. For example, O'K
        ' is written as 'O''K'. The numeric values are concatenated as text.
        GR.CommandText = " Insert  into BnkMast " & _
                    "          (" & _
                    "           BmsYear, BmsMon, BmsBankKey, " & _
                    "           BmsGdsKey, BmsDay, BmsDate, " & _
                    "           BmsMiSu, BmsMcSu, BmsBiSu, BmsBoSu, " & _
                    "           BmsSaSu, BmsHaSu, BmsMsbSu, BmsMswSu, " & _
                    "           BmsMcbSu, BmsMcwSu, BmsCibSu, BmsCiwSu, " & _
                    "           BmsDybSu, BmsDywSu, BmsBpbSu, BmsBpwSu, " & _
                    "           BmsPsbSu, BmsPswSu, BmsSsbSu, BmsSswSu " & _
                    "          ) " & _
                    " Values " & _
                    " (" & _
                    "           " & iBmsYear & ", " & iBmsMon & ", " & dBmsBankKey & ", " & _
                    "           " & dBmsGdsKey & ", " & iBmsDay & ", " & "'" & Replace(sBmsDate, "'", "''") & "', " & _
                    "           " & dBmsMiSu & ", " & dBmsMcSu & ", " & dBmsBiSu & ", " & dBmsBoSu & ", " & _
                    "           " & dBmsSaSu & ", " & dBmsHaSu & ", " & dBmsMsbSu & ", " & dBmsMswSu & ", " & _
                    "           " & dBmsMcbSu & ", " & dBmsMcwSu & ", " & dBmsCibSu & ", " & dBmsCiwSu & ", " & _
                    "           " & dBmsDybSu & ", " & dBmsDywSu & ", " & dBmsBpbSu & ", " & dBmsBpwSu & ", " & _
                    "           " & dBmsPsbSu & ", " & dBmsPswSu & ", " & dBmsSsbSu & ", " & dBmsSswSu & " " & _
                    "          ) "
        lRet = GAdoCmd.ExecuteNonQuery
    Loop
    ' Commit happens only after the reader is exhausted, so a committed local month holds every
    ' row the server returned.
    GTrn.Commit()

    Catch
        ' GTrn is still Nothing if BeginTransaction itself failed, so in that case there is
        ' nothing to roll back. Throw rethrows the original exception to the caller.
        If GTrn IsNot Nothing Then GTrn.Rollback()
        Throw
    Finally
        ' GAdoCmd is shared form state, so its Transaction is cleared on success and failure
        ' alike. This keeps later commands on it from carrying this finished transaction.
        GAdoCmd.Transaction = Nothing
        ' Closing the reader releases the server command for the next month's query.
        rs.Close()
    End Try

End Sub

''' <summary>
''' Receives ExtMast for every month from iStYear/iStMon through iEdYear/iEdMon inclusive. The loop
''' stops only on an exact match, so the end month must be reachable by stepping forward from the
''' start.
''' </summary>
Private Sub ftRecvExtMast(ByVal iStYear As Integer, ByVal iStMon As Integer, _
                         ByVal iEdYear As Integer, ByVal iEdMon As Integer)
    Do 
        ChtMsg2Lbl.Text = "기타재고"
        ' Prefixing zeros and taking the rightmost characters gives fixed widths. Month 3 shows as
        ' 03, and the year is padded or cut to four digits.
        ChtMsg3Lbl.Text = "ExtMast[" & basString.GsRight("0000" & iStYear, 4) & "/" & _
                                        basString.GsRight("00" & iStMon, 2) & "]"
        basCommon.GtDoEvents()
        ftRecvExtMastSub(iStYear, iStMon)

        ' This check comes after the call, so the end month itself is copied. A start equal to the
        ' end gives exactly one call.
        If iStYear = iEdYear And iStMon = iEdMon Then Exit Do

        iStMon = iStMon + 1
        ' Month 12 rolls over to month 1 of the next year. For example, starting at month 11 and
        ' ending at month 2 of the following year runs months 11, 12, 1 and 2, which is four
        ' calls.
        If iStMon = 13 Then
            iStYear = iStYear + 1
            iStMon = 1
        End If
    Loop

    Exit Sub

End Sub

''' <summary>
''' Performs the same delete-then-reinsert copy as ftRecvBnkMastSub, applied to the nine ExtMast
''' columns. Rows are inserted sorted by EmsIO, then EmsTrsKey, EmsGdsKey and EmsDay within the
''' month.
''' </summary>
Private Sub ftRecvExtMastSub(ByVal iYear As Integer, ByVal iMon As Integer)
'* 기타출 및 입 
 Dim rs As SqlDataReader
 Dim iCnt As Long
 Dim iEmsYear As Integer, iEmsMon As Integer, iEmsIO As Integer, dEmsTrsKey As Decimal
 Dim dEmsGdsKey As Decimal, iEmsDay As Integer, sEmsDate As String, dEmsBaSu As Decimal
 Dim dEmsWaSu As Decimal
 Dim GR As SqlCeCommand
 Dim lRet, lDelCnt As Long, iOrd As Integer

    ' The per-month suffix applies only to the server table name. The local delete and inserts
    ' always use plain ExtMast.
    SAdoCmd.CommandText = " Select  EmsYear, EmsMon, EmsIO, " & _
                        "          EmsTrsKey, EmsGdsKey, EmsDay, " & _
                        "          EmsDate, EmsBaSu, EmsWaSu " & _
                        " from    ExtMast" & IIf(fiWelderixMultiTable = 1, basDateTime.GsYyMm(iYear,iMon), "") & " " & _
                        " Where   EmsYear=" & iYear & " " & _
                        "   And   EmsMon=" & iMon & " " & _
                        " Order by EmsYear, EmsMon, EmsIO, EmsTrsKey, EmsGdsKey, EmsDay "
    ' As in ftRecvBnkMastSub, the reader opens outside the Try block, before any local transaction
    ' begins.
    rs = SAdoCmd.ExecuteReader()
    Dim GTrn As SqlCeTransaction = Nothing
    Try

    GR = GAdoCmd
    ' One transaction covers the delete and every insert, so a failed insert restores the deleted
    ' local rows.
    GTrn = GAdoCmd.Connection.BeginTransaction()
    GAdoCmd.Transaction = GTrn
    GR.CommandText = " Delete from ExtMast Where EmsYear=" & iYear & _
                        " And EmsMon=" & iMon & " "
    ' lDelCnt receives the number of local rows the delete removed for this year and month.
    lDelCnt = GAdoCmd.ExecuteNonQuery

    iCnt = 0

    ' Each server row produces exactly one local insert. NULL columns become 0, or an empty string
    ' for EmsDate.
    Do While rs.Read()
        iCnt = iCnt + 1
        iOrd = rs.GetOrdinal("EmsYear") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            iEmsYear = rs.GetValue(iOrd)
        else
            iEmsYear = 0
        end if
        iOrd = rs.GetOrdinal("EmsMon") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            iEmsMon = rs.GetValue(iOrd)
        else
            iEmsMon = 0
        end if
        iOrd = rs.GetOrdinal("EmsIO") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            iEmsIO = rs.GetValue(iOrd)
        else
            iEmsIO = 0
        end if
        iOrd = rs.GetOrdinal("EmsTrsKey") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dEmsTrsKey = rs.GetValue(iOrd)
        else
            dEmsTrsKey = 0
        end if
        iOrd = rs.GetOrdinal("EmsGdsKey") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dEmsGdsKey = rs.GetValue(iOrd)
        else
            dEmsGdsKey = 0
        end if
        iOrd = rs.GetOrdinal("EmsDay") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            iEmsDay = rs.GetValue(iOrd)
        else
            iEmsDay = 0
        end if
        iOrd = rs.GetOrdinal("EmsDate") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            ' The date text is trimmed here and its quotes are doubled when the insert text is
            ' built.
            sEmsDate = Trim(rs.GetString(iOrd))
        else
            sEmsDate = ""
        end if
        iOrd = rs.GetOrdinal("EmsBaSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dEmsBaSu = rs.GetValue(iOrd)
        else
            dEmsBaSu = 0
        end if
        iOrd = rs.GetOrdinal("EmsWaSu") 
        if rs.IsDBNull(iOrd).ToString = "False" then
            dEmsWaSu = rs.GetValue(iOrd)
        else
            dEmsWaSu = 0
        end if
        GR = GAdoCmd
        ' GR is GAdoCmd, so this text becomes the command that the ExecuteNonQuery below runs
        ' inside the open transaction.
        GR.CommandText = " Insert  into ExtMast " & _
                    "          (" & _
                    "           EmsYear, EmsMon, EmsIO, " & _
                    "           EmsTrsKey, EmsGdsKey, EmsDay, " & _
                    "           EmsDate, EmsBaSu, EmsWaSu " & _
                    "          ) " & _
                    " Values " & _
                    " (" & _
                    "           " & iEmsYear & ", " & iEmsMon & ", " & iEmsIO & ", " & _
                    "           " & dEmsTrsKey & ", " & dEmsGdsKey & ", " & iEmsDay & ", " & _
                    "           '" & Replace(sEmsDate, "'", "''") & "', " & dEmsBaSu & ", " & dEmsWaSu & " " & _
                    "          ) "
        lRet = GAdoCmd.ExecuteNonQuery
    Loop
    ' Reached only when every row was inserted, which makes the whole month's replacement
    ' permanent at once.
    GTrn.Commit()

    Catch
        ' If BeginTransaction failed, GTrn is still Nothing and the rollback is skipped. The
        ' exception then propagates unchanged.
        If GTrn IsNot Nothing Then GTrn.Rollback()
        Throw
    Finally
        ' The shared GAdoCmd is detached from the ended transaction, and the server reader is
        ' closed on every exit path.
        GAdoCmd.Transaction = Nothing
        rs.Close()
    End Try

End Sub

End Class
