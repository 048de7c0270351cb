' Copies staff monthly records from a SQL Server source, read through basCommon.SAdoCmd, into the
' local SQL Server Compact tables PsnMast and PtsList, written through GAdoCmd. ftRecvPsnMast and
' ftRecvPtsList walk an inclusive range of year and month pairs, show progress in two labels, and
' call the matching Sub routine once per month. Each Sub routine opens a reader on the source
' month, starts a transaction on the local connection, deletes that month's local rows and inserts
' one local row per source row before committing. A month is therefore replaced as a whole, or
' rolled back on an error. Both commands are shared, so their CommandText, Parameters and
' Transaction are set before each use and the Transaction is cleared afterward.
Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Replaces the local PsnMast rows of one year and month with the rows the source holds for it.
    ''' The source table name gets the GsYyMm(iYear, iMon) suffix only when fiWelderixMultiTable is
    ''' 1. Otherwise the plain PsnMast is read and filtered by PmsYear and PmsMon.
    ''' </summary>
    Private Sub ftRecvPsnMastSub(ByVal iYear As Integer, ByVal iMon As Integer)
        With basCommon.SAdoCmd
            ' The selected columns are the same 35 the insert below writes. The Order by makes the
            ' local inserts run in PmsYear, PmsMon, PmsPsnKey, PmsDay order.
            .CommandText = _
             " Select " _
             & " PmsYear, PmsMon, PmsPsnKey, PmsDay, PmsDate, " _
             & "         PmsMeip, PmsMiGum, PmsMiBuga, PmsMiNtx, PmsMiZtax, " _
             & "         PmsMiDc, PmsMiJikup, PmsMiMiji, PmsMiBanpum, PmsMiPason, " _
             & "         PmsMiIik, PmsMiChaek, PmsMiAvIik, PmsMiUnban, PmsMiSangha, " _
             & "         PmsMech, PmsMcGum, PmsMcBuga, PmsMcNtx, PmsMcZtax, PmsMcDc, " _
             & "         PmsMcSugum, PmsMcMisu, PmsMcBanpum, PmsMcPason, PmsMcIik, " _
             & "         PmsMcChaek, PmsMcAvIik, PmsMcUnban, PmsMcSangha " _
             & " from " _
             & "   PsnMast" & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " _
             & " Where " _
             & "  PmsYear=" & iYear & " " _
             & "   And   PmsMon=" & iMon & " " _
             & " Order by PmsYear, PmsMon, PmsPsnKey, PmsDay "
        End With
        ' The reader is opened before the local transaction starts and stays open for the whole
        ' copy. It is closed in the Finally block below, so the source command stays busy until
        ' every row has been inserted or an error ends the copy.
        Dim SRead As SqlClient.SqlDataReader = SAdoCmd.ExecuteReader
        ' The delete and all inserts for the month share this one transaction. A failure on any
        ' row therefore undoes the delete too, and the local month keeps its previous rows.
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        ' Binding the shared GAdoCmd here puts the delete and every insert inside GTrn.
        GAdoCmd.Transaction = GTrn
        Try
        Dim lRecvInx As Long
        Dim lRecCnt As Long
        Dim iIdx As Integer

        ' This always targets the plain local PsnMast, whatever fiWelderixMultiTable says, because the
        ' local side keeps every month in one table keyed by year and month.
        With GAdoCmd
            .CommandText = _
             " Delete from PsnMast" _
             & " Where PmsYear=" & iYear _
             & " And PmsMon=" & iMon _
             & " "
        End With
        ' The count returned here is the number of local rows removed for the month. It is
        ' overwritten by the reset below.
        lRecvInx = GAdoCmd.ExecuteNonQuery
        Dim iPmsYear As Integer
        Dim iPmsMon As Integer
        Dim cPmsPsnKey As Decimal
        Dim iPmsDay As Integer
        Dim sPmsDate As String
        Dim cPmsMeip As Decimal
        Dim cPmsMiGum As Decimal
        Dim cPmsMiBuga As Decimal
        Dim cPmsMiNtx As Decimal
        Dim cPmsMiZtax As Decimal
        Dim cPmsMiDc As Decimal
        Dim cPmsMiJikup As Decimal
        Dim cPmsMiMiji As Decimal
        Dim cPmsMiBanpum As Decimal
        Dim cPmsMiPason As Decimal
        Dim cPmsMiIik As Decimal
        Dim cPmsMiChaek As Decimal
        Dim cPmsMiAvIik As Decimal
        Dim cPmsMiUnban As Decimal
        Dim cPmsMiSangha As Decimal
        Dim cPmsMech As Decimal
        Dim cPmsMcGum As Decimal
        Dim cPmsMcBuga As Decimal
        Dim cPmsMcNtx As Decimal
        Dim cPmsMcZtax As Decimal
        Dim cPmsMcDc As Decimal
        Dim cPmsMcSugum As Decimal
        Dim cPmsMcMisu As Decimal
        Dim cPmsMcBanpum As Decimal
        Dim cPmsMcPason As Decimal
        Dim cPmsMcIik As Decimal
        Dim cPmsMcChaek As Decimal
        Dim cPmsMcAvIik As Decimal
        Dim cPmsMcUnban As Decimal
        Dim cPmsMcSangha As Decimal
        ' From here lRecvInx counts source rows read. For example, it is 3 after a month with
        ' three source rows.
        lRecvInx = 0
        ' The loop runs once per source row and ends when Read returns False. For an empty source
        ' month the local month is left deleted and empty, and the transaction still commits.
        Do Until Not SRead.Read

            lRecvInx += 1

            '순번 
            iIdx = SRead.GetOrdinal("PmsYear")
            ' IsDBNull returns a Boolean whose ToString is "False" for a non-null value, so this
            ' branch reads the value and the Else branch substitutes 0. The same test repeats for
            ' every column below. Integer and Decimal columns default to 0, and the date text
            ' defaults to an empty string.
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                ' CInt converts whatever numeric type the source column has. A value outside
                ' Integer range throws, which the Catch turns into a rollback of the whole month.
                iPmsYear = CInt(SRead.GetValue(iIdx))
            Else
                iPmsYear = 0
            End If

            '순번 
            iIdx = SRead.GetOrdinal("PmsMon")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                iPmsMon = CInt(SRead.GetValue(iIdx))
            Else
                iPmsMon = 0
            End If

            '순번 
            iIdx = SRead.GetOrdinal("PmsPsnKey")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                ' Keys are carried as Decimal. A null key becomes 0 rather than skipping the row,
                ' so several null-key rows would all be inserted with key 0.
                cPmsPsnKey = CDec(SRead.GetValue(iIdx))
            Else
                cPmsPsnKey = 0
            End If

            '수납일자 
            iIdx = SRead.GetOrdinal("PmsDay")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                iPmsDay = CInt(SRead.GetValue(iIdx))
            Else
                iPmsDay = 0
            End If

            '수납일자 
            iIdx = SRead.GetOrdinal("PmsDate")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                ' GetString needs the column to hold text. Trim drops leading and trailing spaces,
                ' so a padded value such as "20240315  " is stored as "20240315".
                sPmsDate = Trim(SRead.GetString(iIdx))
            Else
                sPmsDate = ""
            End If

            '메입_입금방법 
            iIdx = SRead.GetOrdinal("PmsMeip")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMeip = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMeip = 0
            End If

            '미수_입금_급여 
            iIdx = SRead.GetOrdinal("PmsMiGum")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiGum = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiGum = 0
            End If

            '미수_입금_부가 
            iIdx = SRead.GetOrdinal("PmsMiBuga")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiBuga = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiBuga = 0
            End If

            '미수_입금_소득세 
            iIdx = SRead.GetOrdinal("PmsMiNtx")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiNtx = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiNtx = 0
            End If

            '미수_입금_주민세 
            iIdx = SRead.GetOrdinal("PmsMiZtax")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiZtax = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiZtax = 0
            End If

            '미수_입금_건강보험 
            iIdx = SRead.GetOrdinal("PmsMiDc")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiDc = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiDc = 0
            End If

            '미수_입금_직가입 
            iIdx = SRead.GetOrdinal("PmsMiJikup")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiJikup = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiJikup = 0
            End If

            '미수_입금_의료지원 
            iIdx = SRead.GetOrdinal("PmsMiMiji")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiMiji = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiMiji = 0
            End If

            '미수_입금_반품 
            iIdx = SRead.GetOrdinal("PmsMiBanpum")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiBanpum = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiBanpum = 0
            End If

            '미수_입금_사은품 
            iIdx = SRead.GetOrdinal("PmsMiPason")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiPason = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiPason = 0
            End If

            '미수_입금_의료보험 
            iIdx = SRead.GetOrdinal("PmsMiIik")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiIik = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiIik = 0
            End If

            '미수_입금_책값 
            iIdx = SRead.GetOrdinal("PmsMiChaek")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiChaek = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiChaek = 0
            End If

            '미수_입금_자유수강료 
            iIdx = SRead.GetOrdinal("PmsMiAvIik")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiAvIik = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiAvIik = 0
            End If

            '미수_입금_운반비 
            iIdx = SRead.GetOrdinal("PmsMiUnban")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiUnban = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiUnban = 0
            End If

            '미수_입금_상환금 
            iIdx = SRead.GetOrdinal("PmsMiSangha")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMiSangha = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMiSangha = 0
            End If

            '메입_지출방법 
            iIdx = SRead.GetOrdinal("PmsMech")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMech = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMech = 0
            End If

            '미수_지출_급여 
            iIdx = SRead.GetOrdinal("PmsMcGum")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcGum = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcGum = 0
            End If

            '미수_지출_부가 
            iIdx = SRead.GetOrdinal("PmsMcBuga")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcBuga = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcBuga = 0
            End If

            '미수_지출_소득세 
            iIdx = SRead.GetOrdinal("PmsMcNtx")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcNtx = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcNtx = 0
            End If

            '미수_지출_주민세 
            iIdx = SRead.GetOrdinal("PmsMcZtax")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcZtax = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcZtax = 0
            End If

            '미수_지출_건강보험 
            iIdx = SRead.GetOrdinal("PmsMcDc")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcDc = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcDc = 0
            End If

            '미수_지출_수강료 
            iIdx = SRead.GetOrdinal("PmsMcSugum")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcSugum = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcSugum = 0
            End If

            '미수_지출_미수 
            iIdx = SRead.GetOrdinal("PmsMcMisu")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcMisu = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcMisu = 0
            End If

            '미수_지출_반품 
            iIdx = SRead.GetOrdinal("PmsMcBanpum")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcBanpum = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcBanpum = 0
            End If

            '미수_지출_사은품 
            iIdx = SRead.GetOrdinal("PmsMcPason")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcPason = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcPason = 0
            End If

            '미수_지출_의료보험 
            iIdx = SRead.GetOrdinal("PmsMcIik")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcIik = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcIik = 0
            End If

            '미수_지출_책값 
            iIdx = SRead.GetOrdinal("PmsMcChaek")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcChaek = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcChaek = 0
            End If

            '미수_지출_자유수강료 
            iIdx = SRead.GetOrdinal("PmsMcAvIik")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcAvIik = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcAvIik = 0
            End If

            '미수_지출_운반비 
            iIdx = SRead.GetOrdinal("PmsMcUnban")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcUnban = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcUnban = 0
            End If

            '미수_지출_상환금 
            iIdx = SRead.GetOrdinal("PmsMcSangha")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPmsMcSangha = CDec(SRead.GetValue(iIdx))
            Else
                cPmsMcSangha = 0
            End If

            '등록...
            With GAdoCmd
                ' The column list and the values list must stay in the same order and count, 35
                ' each, or the insert fails or puts values into the wrong columns. The numbers are
                ' written into the statement text through their default string form, while PmsDate
                ' alone goes in as the @PmsDate parameter.
                .CommandText = _
                 " Insert " _
                 & " into PsnMast " _
                 & "         ( " _
                 & "          PmsYear, PmsMon, PmsPsnKey, PmsDay, PmsDate, " _
                 & "          PmsMeip, PmsMiGum, PmsMiBuga, PmsMiNtx, PmsMiZtax, " _
                 & "          PmsMiDc, PmsMiJikup, PmsMiMiji, PmsMiBanpum, PmsMiPason, " _
                 & "          PmsMiIik, PmsMiChaek, PmsMiAvIik, PmsMiUnban, PmsMiSangha, " _
                 & "          PmsMech, PmsMcGum, PmsMcBuga, PmsMcNtx, PmsMcZtax, PmsMcDc, " _
                 & "          PmsMcSugum, PmsMcMisu, PmsMcBanpum, PmsMcPason, PmsMcIik, " _
                 & "          PmsMcChaek, PmsMcAvIik, PmsMcUnban, PmsMcSangha" _
                 & "          ) " _
                 & " Values " _
                 & " ( " _
                 & "          " & iPmsYear & ", " & iPmsMon & ", " & cPmsPsnKey & ", " & iPmsDay & ", @PmsDate, " _
                 & "          " & cPmsMeip & ", " & cPmsMiGum & ", " & cPmsMiBuga & ", " & cPmsMiNtx & ", " & cPmsMiZtax & ", " _
                 & "          " & cPmsMiDc & ", " & cPmsMiJikup & ", " & cPmsMiMiji & ", " & cPmsMiBanpum & ", " & cPmsMiPason & ", " _
                 & "          " & cPmsMiIik & ", " & cPmsMiChaek & ", " & cPmsMiAvIik & ", " & cPmsMiUnban & ", " & cPmsMiSangha & ", " _
                 & "          " & cPmsMech & ", " & cPmsMcGum & ", " & cPmsMcBuga & ", " & cPmsMcNtx & ", " & cPmsMcZtax & ", " & cPmsMcDc & ", " _
                 & "          " & cPmsMcSugum & ", " & cPmsMcMisu & ", " & cPmsMcBanpum & ", " & cPmsMcPason & ", " & cPmsMcIik & ", " _
                 & "          " & cPmsMcChaek & ", " & cPmsMcAvIik & ", " & cPmsMcUnban & ", " & cPmsMcSangha & "" _
                 & "          ) "
                ' The parameters are cleared before @PmsDate is added, so a parameter left from an
                ' earlier statement on the shared command cannot clash. They are cleared again
                ' after the insert runs, so the next statement on GAdoCmd starts with none.
                .Parameters.Clear()
                .Parameters.AddWithValue("@PmsDate", sPmsDate)
            End With
            ' lRecCnt receives this insert's affected-row count. Nothing in this routine reads it
            ' afterward.
            lRecCnt = GAdoCmd.ExecuteNonQuery
            GAdoCmd.Parameters.Clear()

        Loop
        ' Commit is reached only after the reader runs out of rows with no error. The delete and
        ' all inserts for the month then become visible together.
        GTrn.Commit()
        Catch
            ' Any exception from the delete, a conversion or an insert rolls back the month and is
            ' rethrown unchanged. The month loop in ftRecvPsnMast does not catch it, so the walk
            ' stops at this month, while months already committed keep their new rows.
            GTrn.Rollback()
            Throw
        Finally
            ' This runs on success and failure alike. It unbinds the shared GAdoCmd from the
            ' finished transaction and closes the reader, freeing the source command for the next
            ' month's query.
            GAdoCmd.Transaction = Nothing
        SRead.Close()
        End Try

    End Sub

    '   함수설명 : 사원미수(PsnMast)를 Pc =>> Pda 로 저장한다.
    Private Sub ftRecvPsnMast(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)
        ' The end check comes before the increment, so a start equal to the end copies exactly one
        ' month. The end pair must be the same as or after the start pair, with months from 1 to
        ' 12, because the loop stops only on an exact match.
        Do
            ChtMsg2Lbl.Text = "사원미수"
            ' The second label names the table and the year/month being copied, built with GsRight
            ' from zero-prefixed strings. The first label keeps the same text for every month.
            ChtMsg3Lbl.Text = "PsnMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"
            GtDoEvents()
            ' Each call commits or rolls back its own month. An exception from it leaves this loop
            ' at once, with the labels still showing the failing month.
            ftRecvPsnMastSub(iStYear, iStMon)
            If iStYear = iEdYear And iStMon = iEdMon Then Exit Do
            iStMon = iStMon + 1
            ' Month 13 rolls over to month 1 of the next year. For example, start Y/11 and end
            ' (Y+1)/2 call ftRecvPsnMastSub for Y/11, Y/12, (Y+1)/1 and (Y+1)/2, four calls in
            ' all.
            If iStMon = 13 Then iStYear = iStYear + 1 : iStMon = 1
        Loop
    End Sub

    ''' <summary>
    ''' This is the same month walk as ftRecvPsnMast, applied to PtsList. Both ends are included,
    ''' the end check comes before the increment, and month 13 rolls into month 1 of the next year.
    ''' </summary>
    Private Sub ftRecvPtsList(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)


        Do While True
            ' The first label shows the same text as in ftRecvPsnMast. Only the second label tells
            ' the two tables apart.
            ChtMsg2Lbl.Text = "사원미수"
            ChtMsg3Lbl.Text = "PtsList[" & GsRight("0000" & CStr(iStYear), 4) & "/" & GsRight("00" & CStr(iStMon), 2) & "]"
            GtDoEvents()

            ' An exception from ftRecvPtsListSub is not caught here. The walk stops at the failing
            ' month after that month has been rolled back.
            Call ftRecvPtsListSub(iStYear, iStMon)

            If (iStYear = iEdYear And iStMon = iEdMon) Then
                Exit Do
            End If

            iStMon += 1

            If (iStMon = 13) Then
                iStYear += 1
                iStMon = 1
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Replaces the local PtsList rows of one year and month with the source rows. It follows the
    ''' same read, delete, insert and commit steps as ftRecvPsnMastSub, over 14 columns.
    ''' </summary>
    Private Sub ftRecvPtsListSub(ByVal iYear As Integer, ByVal iMon As Integer)
        With basCommon.SAdoCmd
            ' The Order by places PtlSel and PtlIO ahead of the key and day, so inserts run
            ' grouped by those two values within the month. The suffixed source table is used only
            ' when fiWelderixMultiTable is 1.
            .CommandText = _
             " Select " _
             & " PtlYear, PtlMon, PtlSel, PtlIO, " _
             & "         PtlPtsKey, PtlDay, PtlDate, " _
             & "         PtlMech, PtlDc, PtlPanme, PtlSugum, " _
             & "         PtlMnyPan, PtlOisPan, PtlOiWhesu " _
             & " from " _
             & "   PtsList" & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " _
             & " Where " _
             & "  PtlYear=" & iYear & " " _
             & "   And   PtlMon=" & iMon & " " _
             & " Order by PtlYear, PtlMon, PtlSel, PtlIO, PtlPtsKey, PtlDay "
        End With
        Dim SRead As SqlClient.SqlDataReader = SAdoCmd.ExecuteReader
        ' The source reader stays open while the local writes run. The delete and every insert
        ' below commit or roll back together through GTrn.
        Dim GTrn As SqlServerCe.SqlCeTransaction = GAdoCmd.Connection.BeginTransaction()
        GAdoCmd.Transaction = GTrn
        Try
        Dim lRecvInx As Long
        Dim lRecCnt As Long
        Dim iIdx As Integer

        ' The local PtsList is never suffixed. Only the server read depends on fiWelderixMultiTable.
        With GAdoCmd
            .CommandText = _
             " Delete from PtsList" _
             & " Where PtlYear=" & iYear _
             & " And PtlMon=" & iMon _
             & " "
        End With
        ' lRecvInx holds the deleted-row count only until the reset below, after which it counts
        ' source rows.
        lRecvInx = GAdoCmd.ExecuteNonQuery
        Dim iPtlYear As Integer
        Dim iPtlMon As Integer
        Dim iPtlSel As Integer
        Dim iPtlIO As Integer
        Dim cPtlPtsKey As Decimal
        Dim iPtlDay As Integer
        Dim sPtlDate As String
        Dim cPtlMech As Decimal
        Dim cPtlDc As Decimal
        Dim cPtlPanme As Decimal
        Dim cPtlSugum As Decimal
        Dim cPtlMnyPan As Decimal
        Dim cPtlOisPan As Decimal
        Dim cPtlOiWhesu As Decimal
        lRecvInx = 0
        Do Until Not SRead.Read

            lRecvInx += 1

            '순번 
            iIdx = SRead.GetOrdinal("PtlYear")
            ' This is the same null test as in ftRecvPsnMastSub. A null becomes 0, or an empty
            ' string for PtlDate, so no source row is skipped for holding nulls.
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                iPtlYear = CInt(SRead.GetValue(iIdx))
            Else
                iPtlYear = 0
            End If

            '순번 
            iIdx = SRead.GetOrdinal("PtlMon")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                iPtlMon = CInt(SRead.GetValue(iIdx))
            Else
                iPtlMon = 0
            End If

            '순번 
            iIdx = SRead.GetOrdinal("PtlSel")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                ' PtlSel and PtlIO are read with CInt, which rounds a fractional value to the
                ' nearest even integer instead of rejecting it. For example, 2.5 becomes 2.
                iPtlSel = CInt(SRead.GetValue(iIdx))
            Else
                iPtlSel = 0
            End If

            '순번 
            iIdx = SRead.GetOrdinal("PtlIO")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                iPtlIO = CInt(SRead.GetValue(iIdx))
            Else
                iPtlIO = 0
            End If

            '순번 
            iIdx = SRead.GetOrdinal("PtlPtsKey")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPtlPtsKey = CDec(SRead.GetValue(iIdx))
            Else
                cPtlPtsKey = 0
            End If

            '수납일자 
            iIdx = SRead.GetOrdinal("PtlDay")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                iPtlDay = CInt(SRead.GetValue(iIdx))
            Else
                iPtlDay = 0
            End If

            '수납일자 
            iIdx = SRead.GetOrdinal("PtlDate")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                ' As with PmsDate, the trimmed text reaches the database only through the @PtlDate
                ' parameter, never through the statement text.
                sPtlDate = Trim(SRead.GetString(iIdx))
            Else
                sPtlDate = ""
            End If

            '수입_기준_제목 
            iIdx = SRead.GetOrdinal("PtlMech")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPtlMech = CDec(SRead.GetValue(iIdx))
            Else
                cPtlMech = 0
            End If

            '수입_기준_증감 
            iIdx = SRead.GetOrdinal("PtlDc")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPtlDc = CDec(SRead.GetValue(iIdx))
            Else
                cPtlDc = 0
            End If

            '수입_앞의미수 
            iIdx = SRead.GetOrdinal("PtlPanme")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPtlPanme = CDec(SRead.GetValue(iIdx))
            Else
                cPtlPanme = 0
            End If

            '수입_수강료 
            iIdx = SRead.GetOrdinal("PtlSugum")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPtlSugum = CDec(SRead.GetValue(iIdx))
            Else
                cPtlSugum = 0
            End If

            '수입_금전판매액 
            iIdx = SRead.GetOrdinal("PtlMnyPan")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPtlMnyPan = CDec(SRead.GetValue(iIdx))
            Else
                cPtlMnyPan = 0
            End If

            '수입_온라인판매액 
            iIdx = SRead.GetOrdinal("PtlOisPan")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPtlOisPan = CDec(SRead.GetValue(iIdx))
            Else
                cPtlOisPan = 0
            End If

            '수입_온라인회수액 
            iIdx = SRead.GetOrdinal("PtlOiWhesu")
            If (SRead.IsDBNull(iIdx).ToString = "False") Then
                cPtlOiWhesu = CDec(SRead.GetValue(iIdx))
            Else
                cPtlOiWhesu = 0
            End If

            '등록...
            With GAdoCmd
                ' The values list must match the 14 columns in order and count. Only PtlDate is
                ' passed as a parameter, and every numeric value is written into the text.
                .CommandText = _
                 " Insert " _
                 & " into PtsList " _
                 & "         ( " _
                 & "          PtlYear, PtlMon, PtlSel, PtlIO, " _
                 & "          PtlPtsKey, PtlDay, PtlDate, " _
                 & "          PtlMech, PtlDc, PtlPanme, PtlSugum, " _
                 & "          PtlMnyPan, PtlOisPan, PtlOiWhesu" _
                 & "          ) " _
                 & " Values " _
                 & " ( " _
                 & "          " & iPtlYear & ", " & iPtlMon & ", " & iPtlSel & ", " & iPtlIO & ", " _
                 & "          " & cPtlPtsKey & ", " & iPtlDay & ", @PtlDate, " _
                 & "          " & cPtlMech & ", " & cPtlDc & ", " & cPtlPanme & ", " & cPtlSugum & ", " _
                 & "          " & cPtlMnyPan & ", " & cPtlOisPan & ", " & cPtlOiWhesu & "" _
                 & "          ) "
                ' Clearing before and after each insert keeps the @PtlDate parameter from piling
                ' up on the shared GAdoCmd across rows.
                .Parameters.Clear()
                .Parameters.AddWithValue("@PtlDate", sPtlDate)
            End With
            lRecCnt = GAdoCmd.ExecuteNonQuery
            GAdoCmd.Parameters.Clear()

        Loop
        ' Commit is reached only when every source row has been inserted. A partly copied month is
        ' never committed.
        GTrn.Commit()
        Catch
            ' The rollback restores the local rows deleted at the start of this month, and Throw
            ' passes the original exception on to ftRecvPtsList.
            GTrn.Rollback()
            Throw
        Finally
            ' This runs whether the copy committed or failed. It unbinds GAdoCmd from the
            ' transaction and closes the reader before the next month opens a new one.
            GAdoCmd.Transaction = Nothing
        SRead.Close()
        End Try

    End Sub

End Class
