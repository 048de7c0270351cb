Imports System.Data.SqlServerCe

Partial Public Class MastChkFrm
    Inherits System.Windows.Forms.Form

    Private Sub fsCarMastRtn()

        Dim SqlDr1 As sqlceDataReader
        Dim SqlDr2 As sqlceDataReader
        Dim liPsnKey As Decimal
        Dim liGdsKey As Decimal
        ' Computed closing balances of the start month for the current set-1 key pair, one for the
        ' plain quantity columns and one for the "2" columns.
        Dim lfTBal1 As Decimal
        Dim lfTBal2 As Decimal
        ' The liOld keys belong to the current set-1 row, while liPsnKey and liGdsKey belong to
        ' the current set-2 row; lfOldYSu1 and lfOldYSu2 hold that set-2 row's recorded amounts.
        Dim liOldPsnKey As Decimal
        Dim liOldGdsKey As Decimal
        Dim lfOldYSu1 As Decimal
        Dim lfOldYSu2 As Decimal
        ' Row counts of the two sets, taken in a counting pass; liRecCnt is the number of set-2
        ' rows consumed so far and never exceeds liNRec2.
        Dim liNRec1 As Long
        Dim liNRec2 As Long
        Dim liRecCnt As Long
        Dim lsResult As String
        Dim I As Long
        Dim J As Long
        Dim K As Long

        For I = 1 To 12

            ' The queries below read fiStYear, fiStMon, fiEdYear and fiEdMon, so this call with
            ' the pass number comes before the SQL strings are built.
            ftComputeDateRtn(I)

            ' Groups the start month by key pair: day-0 rows give the opening amount TYSu, day>0
            ' rows give TMiSu, and the other columns are summed over every day. Only rows with
            ' both keys above zero take part. Year and month are joined into the text as literals.
            fsStrSQL1 = " Select  CmsPsnKey, CmsGdsKey, " & _
                        "         Sum(Case When CmsDay=0 Then CmsMiSu Else 0 End) As TYSu, " & _
                        "         Sum(Case When CmsDay=0 Then CmsMiSu2 Else 0 End) As TYSu2, " & _
                        "         Sum(Case When CmsDay>0 Then CmsMiSu Else 0 End) As TMiSu, " & _
                        "         Sum(Case When CmsDay>0 Then CmsMiSu2 Else 0 End) As TMiSu2, " & _
                        "         Sum(CmsMcSu) As TMcSu, " & _
                        "         Sum(CmsMcSu2) As TMcSu2, " & _
                        "         Sum(CmsSaSu) As TSaSu, " & _
                        "         Sum(CmsSaSu2) As TSaSu2, " & _
                        "         Sum(CmsHaSu) As THaSu, " & _
                        "         Sum(CmsHaSu2) As THaSu2 " & _
                        " from    CarMast " & _
                        " Where   CmsPsnKey>0 " & _
                        "   And   CmsGdsKey>0 " & _
                        "   And   CmsYear=" & fiStYear & _
                        "    And   CmsMon=" & fiStMon & _
                        "  Group By CmsPsnKey, CmsGdsKey " & _
                        " Order By CmsPsnKey, CmsGdsKey "

            ' Set 2 is the end month's day-0 rows, ungrouped, in the same key order as set 1; that
            ' shared order is what lets the walk below pair rows by position. Two day-0 rows for
            ' one key pair would show up here as two separate rows.
            fsStrSQL2 = " Select  CmsPsnKey, CmsGdsKey, CmsMiSu As CmsYSu, CmsMiSu2 As CmsYSu2 " & _
                        " from    CarMast " & _
                        " Where   CmsPsnKey>0 " & _
                        "   And   CmsGdsKey>0 " & _
                        "   And   CmsYear=" & fiEdYear & _
                        "    And   CmsMon=" & fiEdMon & _
                        "    And   CmsDay=0 " & _
                        " Order By CmsPsnKey, CmsGdsKey "

            ' Stays "OK" unless an empty set or a mismatch changes it further down.
            lsResult = "OK"

            ' Counting pass: set 1 is read to the end only to learn its row count, then closed.
            ' The walk below reads by count rather than until Read returns False.
            GAdoCmd.CommandText = fsStrSQL1
            SqlDr1 = gAdoCmd.ExecuteReader()
            liNRec1 = 0
            Do While SqlDr1.Read()
                liNRec1 = liNRec1 + 1
            Loop
            SqlDr1.Close()

            ' Nothing to check in the start month. Jumping past Exit_J is harmless here because no
            ' merge reader has been opened yet.
            If liNRec1 = 0 Then
                lsResult = "-"
                GoTo Exit_Proc
            End If

            GAdoCmd.CommandText = fsStrSQL2
            SqlDr2 = gAdoCmd.ExecuteReader()
            liNRec2 = 0
            Do While SqlDr2.Read()
                liNRec2 = liNRec2 + 1
            Loop
            SqlDr2.Close()

            ' The start month has data but the end month has no day-0 rows, so "?" is shown
            ' without any comparison.
            If liNRec2 = 0 Then
                lsResult = "?"
                GoTo Exit_Proc
            End If

            ' Both sets are run again on one command. Each ExecuteReader runs the CommandText
            ' current at that call, so switching the text afterwards leaves SqlDr1 on set 1.
            GAdoCmd.CommandText = fsStrSQL1
            SqlDr1 = GAdoCmd.ExecuteReader()
            GAdoCmd.CommandText = fsStrSQL2
            SqlDr2 = GAdoCmd.ExecuteReader()
            liRecCnt = 0

            For J = 1 To liNRec1

                ' The return value of Read is ignored; J stops at liNRec1, so each call lands on a
                ' row as long as the data did not change since the counting pass.
                SqlDr1.Read()
                liOldPsnKey = gcGetNullValue(SqlDr1, "CmsPsnKey")
                liOldGdsKey = gcGetNullValue(SqlDr1, "CmsGdsKey")

                ' Closing balance is TYSu + TMiSu - TMcSu + TSaSu - THaSu. Example: 100 + 30 - 20
                ' + 5 - 15 = 100, which must equal the end month's day-0 CmsMiSu for the same
                ' keys.
                lfTBal1 = gcGetNullValue(SqlDr1, "TYSu") + _
                          gcGetNullValue(SqlDr1, "TMiSu") - _
                          gcGetNullValue(SqlDr1, "TMcSu") + _
                          gcGetNullValue(SqlDr1, "TSaSu") - _
                          gcGetNullValue(SqlDr1, "THaSu")

                ' The same formula on the "2" columns; both balances must match for the row to
                ' pass.
                lfTBal2 = gcGetNullValue(SqlDr1, "TYSu2") + _
                          gcGetNullValue(SqlDr1, "TMiSu2") - _
                          gcGetNullValue(SqlDr1, "TMcSu2") + _
                          gcGetNullValue(SqlDr1, "TSaSu2") - _
                          gcGetNullValue(SqlDr1, "THaSu2")

                ' A key pair whose two balances are both zero needs no carried-over row, so it is
                ' skipped without consuming a set-2 row.
                If lfTBal1 = 0 And lfTBal2 = 0 Then
                    GoTo Next_J
                End If

' Next_K acts as a loop head reached by GoTo. Set-2 rows whose two recorded amounts are both zero
' are passed over, so zero rows on either side never need a partner.
Next_K:
                If liRecCnt < liNRec2 Then
                    liRecCnt = liRecCnt + 1
                    SqlDr2.Read()
                    liPsnKey = gcGetNullValue(SqlDr2, "CmsPsnKey")
                    liGdsKey = gcGetNullValue(SqlDr2, "CmsGdsKey")
                    lfOldYSu1 = gcGetNullValue(SqlDr2, "CmsYSu")
                    lfOldYSu2 = gcGetNullValue(SqlDr2, "CmsYSu2")

                    If lfOldYSu1 = 0 And lfOldYSu2 = 0 Then
                        GoTo Next_K
                    End If

                    ' A match needs both amounts and both keys equal. Pairing is purely by
                    ' position, so one extra non-zero row on either side shows up as a key
                    ' mismatch. Example: set 1 is (1,5)=10, (2,3)=4 and set 2 is (1,5)=10,
                    ' (1,7)=3, (2,3)=4. The second row of set 1 meets (1,7), both key pairs are
                    ' reported, and the month stops.
                    If lfTBal1 = lfOldYSu1 And _
                       lfTBal2 = lfOldYSu2 And _
                       liOldPsnKey = liPsnKey And _
                       liOldGdsKey = liGdsKey Then
                        GoTo Next_J
                    Else
                        lsResult = "X"
                        ' When the keys agree, only the amounts differ and one message is enough.
                        ' Otherwise one message goes out for each key pair, and both carry the
                        ' same four amounts.
                        If liOldPsnKey = liPsnKey And _
                           liOldGdsKey = liGdsKey Then
                            ftErrMsgCarMast(fiEdYear, _
                                            fiEdMon, _
                                            liOldPsnKey, _
                                            liOldGdsKey, _
                                            lfTBal1, _
                                            lfTBal2, _
                                            lfOldYSu1, _
                                            lfOldYSu2)
                        Else
                            ftErrMsgCarMast(fiEdYear, _
                                            fiEdMon, _
                                            liOldPsnKey, _
                                            liOldGdsKey, _
                                            lfTBal1, _
                                            lfTBal2, _
                                            lfOldYSu1, _
                                            lfOldYSu2)
                            ftErrMsgCarMast(fiEdYear, _
                                            fiEdMon, _
                                            liPsnKey, _
                                            liGdsKey, _
                                            lfTBal1, _
                                            lfTBal2, _
                                            lfOldYSu1, _
                                            lfOldYSu2)
                        End If
                        ' The first mismatch ends this month's check; later rows of both sets are
                        ' not examined.
                        GoTo Exit_J
                    End If
                Else

                    ' Set 2 ran out while set 1 still has a non-zero balance, so the recorded
                    ' end-month amounts are reported as zero.
                    lsResult = "X"

                    ftErrMsgCarMast(fiEdYear, _
                                    fiEdMon, _
                                    liOldPsnKey, _
                                    liOldGdsKey, _
                                    lfTBal1, _
                                    lfTBal2, _
                                    0, _
                                    0)

                    GoTo Exit_J
                End If
Next_J:
            Next J

            ' Set-2 rows left after set 1 is finished have no start-month partner. The first
            ' non-zero one is reported with zero computed amounts, and the loop stops there.
            If liRecCnt < liNRec2 Then

                For K = 1 To liNRec2 - liRecCnt

                    SqlDr2.Read()
                    liPsnKey = gcGetNullValue(SqlDr2, "CmsPsnKey")
                    liGdsKey = gcGetNullValue(SqlDr2, "CmsGdsKey")
                    lfOldYSu1 = gcGetNullValue(SqlDr2, "CmsYSu")
                    lfOldYSu2 = gcGetNullValue(SqlDr2, "CmsYSu2")

                    If lfOldYSu1 <> 0 Or lfOldYSu2 <> 0 Then
                        lsResult = "X"

                        ftErrMsgCarMast(fiEdYear, _
                                        fiEdMon, _
                                        liPsnKey, _
                                        liGdsKey, _
                                        0, _
                                        0, _
                                        lfOldYSu1, _
                                        lfOldYSu2)
                        Exit For
                    End If
                Next K
            End If
' Reached after a normal finish and after a mismatch, so both merge readers are closed on either
' path.
Exit_J:
            SqlDr1.Close()
            SqlDr2.Close()

Exit_Proc:

            ' Only the box for the current pass is written; the other eleven keep what earlier
            ' passes put there.
            If I = 1 Then ChtCar01Txt.Text = lsResult
            If I = 2 Then ChtCar02Txt.Text = lsResult
            If I = 3 Then ChtCar03Txt.Text = lsResult
            If I = 4 Then ChtCar04Txt.Text = lsResult
            If I = 5 Then ChtCar05Txt.Text = lsResult
            If I = 6 Then ChtCar06Txt.Text = lsResult
            If I = 7 Then ChtCar07Txt.Text = lsResult
            If I = 8 Then ChtCar08Txt.Text = lsResult
            If I = 9 Then ChtCar09Txt.Text = lsResult
            If I = 10 Then ChtCar10Txt.Text = lsResult
            If I = 11 Then ChtCar11Txt.Text = lsResult
            If I = 12 Then ChtCar12Txt.Text = lsResult

            ' Runs at the end of every pass, including the "-" and "?" exits, which jump to
            ' Exit_Proc just above.
            gtDoEvents()
        Next

    End Sub

    ''' <summary>
    ''' The same carry-over check on BnkMast, keyed by BmsBankKey and BmsGdsKey, with results in
    ''' ChtBnk01Txt through ChtBnk12Txt. The summed columns and the closing formula differ from the
    ''' CarMast routine.
    ''' </summary>
    Private Sub fsBnkMastRtn()

        Dim SqlDr1 As sqlceDataReader
        Dim SqlDr2 As sqlceDataReader
        Dim liPsnKey As Decimal
        Dim liGdsKey As Decimal
        Dim lfTBal1 As Decimal
        Dim lfTBal2 As Decimal
        ' liOldPsnKey and liPsnKey hold BmsBankKey values here, from set 1 and set 2 respectively.
        Dim liOldPsnKey As Decimal
        Dim liOldGdsKey As Decimal
        Dim lfOldYSu1 As Decimal
        Dim lfOldYSu2 As Decimal
        Dim liNRec1 As Long
        Dim liNRec2 As Long
        Dim liRecCnt As Long
        Dim lsResult As String
        Dim I As Long
        Dim J As Long
        Dim K As Long

        For I = 1 To 12

            ftComputeDateRtn(I)

            ' As with CarMast, day-0 rows feed TYSu and day>0 rows feed TMiSu. The nineteen other
            ' column pairs are summed over all days of the start month for each bank and goods key
            ' pair.
            fsStrSQL1 = " Select  BmsBankKey, BmsGdsKey, " & _
                        "         Sum(Case When BmsDay=0 Then BmsMiSu Else 0 End) As TYSu, " & _
                        "         Sum(Case When BmsDay=0 Then BmsMiSu2 Else 0 End) As TYSu2, " & _
                        "         Sum(Case When BmsDay>0 Then BmsMiSu Else 0 End) As TMiSu, " & _
                        "         Sum(Case When BmsDay>0 Then BmsMiSu2 Else 0 End) As TMiSu2, " & _
                        "         Sum(BmsMcSu) As TMcSu, " & _
                        "         Sum(BmsMcSu2) As TMcSu2, " & _
                        "         Sum(BmsBiSu) As TBiSu, " & _
                        "         Sum(BmsBiSu2) As TBiSu2, " & _
                        "         Sum(BmsBoSu) As TBoSu, " & _
                        "         Sum(BmsBoSu2) As TBoSu2, " & _
                        "         Sum(BmsSaSu) As TSaSu, " & _
                        "         Sum(BmsSaSu2) As TSaSu2, " & _
                        "         Sum(BmsHaSu) As THaSu, " & _
                        "         Sum(BmsHaSu2) As THaSu2, " & _
                        "         Sum(BmsMsbSu) As TmsbSu, " & _
                        "         Sum(BmsMsbSu2) As TmsbSu2, " & _
                        "         Sum(BmsMswSu) As TmswSu, " & _
                        "         Sum(BmsMswSu2) As TmswSu2, " & _
                        "         Sum(BmsMcbSu) As TMcbSu, " & _
                        "         Sum(BmsMcbSu2) As TMcbSu2, " & _
                        "         Sum(BmsMcwSu) As TMcwSu, " & _
                        "         Sum(BmsMcwSu2) As TMcwSu2, " & _
                        "         Sum(BmsCibSu) As TCibSu, " & _
                        "         Sum(BmsCibSu2) As TCibSu2, " & _
                        "         Sum(BmsCiwSu) As TCiwSu, " & _
                        "         Sum(BmsCiwSu2) As TCiwSu2, " & _
                        "         Sum(BmsDybSu) As TDybSu, " & _
                        "         Sum(BmsDybSu2) As TDybSu2, " & _
                        "         Sum(BmsDywSu) As TDywSu, " & _
                        "         Sum(BmsDywSu2) As TDywSu2, " & _
                        "         Sum(BmsBpbSu) As TBpbSu, " & _
                        "         Sum(BmsBpbSu2) As TBpbSu2, " & _
                        "         Sum(BmsBpwSu) As TBpwSu, " & _
                        "         Sum(BmsBpwSu2) As TBpwSu2, " & _
                        "         Sum(BmsPsbSu) As TPsbSu, " & _
                        "         Sum(BmsPsbSu2) As TPsbSu2, " & _
                        "         Sum(BmsPswSu) As TPswSu, " & _
                        "         Sum(BmsPswSu2) As TPswSu2, " & _
                        "         Sum(BmsSsbSu) As TSsbSu, " & _
                        "         Sum(BmsSsbSu2) As TSsbSu2, " & _
                        "         Sum(BmsSswSu) As TSswSu, " & _
                        "          Sum(BmsSswSu2) As TSswSu2 " & _
                        " from    BnkMast " & _
                        " Where   BmsBankKey>0 " & _
                        "   And   BmsGdsKey>0 " & _
                        "   And   BmsYear=" & fiStYear & _
                        "    And   BmsMon=" & fiStMon & _
                        "  Group By BmsBankKey, BmsGdsKey " & _
                        " Order By BmsBankKey, BmsGdsKey "

            ' The end month's day-0 rows in the same bank-then-goods order as set 1, which the
            ' positional walk depends on.
            fsStrSQL2 = " Select  BmsBankKey, BmsGdsKey, BmsMiSu As BmsYSu, BmsMiSu2 As BmsYSu2 " & _
                        " from    BnkMast " & _
                        " Where   BmsBankKey>0 " & _
                        "   And   BmsGdsKey>0 " & _
                        "   And   BmsYear=" & fiEdYear & _
                        "    And   BmsMon=" & fiEdMon & _
                        "    And   BmsDay=0 " & _
                        " Order By BmsBankKey, BmsGdsKey "

            lsResult = "OK"

            GAdoCmd.CommandText = fsStrSQL1
            SqlDr1 = gAdoCmd.ExecuteReader()
            liNRec1 = 0
            Do While SqlDr1.Read()
                liNRec1 = liNRec1 + 1
            Loop
            SqlDr1.Close()

            ' No start-month rows, so "-" is shown and the counting readers are already closed.
            If liNRec1 = 0 Then
                lsResult = "-"
                GoTo Exit_Proc
            End If

            GAdoCmd.CommandText = fsStrSQL2
            SqlDr2 = gAdoCmd.ExecuteReader()
            liNRec2 = 0
            Do While SqlDr2.Read()
                liNRec2 = liNRec2 + 1
            Loop
            SqlDr2.Close()

            ' The start month has rows but the end month has no day-0 rows, so "?" is shown.
            If liNRec2 = 0 Then
                lsResult = "?"
                GoTo Exit_Proc
            End If

            ' Both readers stay open on one command; set 1 is fixed by the first ExecuteReader,
            ' before CommandText changes.
            GAdoCmd.CommandText = fsStrSQL1
            SqlDr1 = GAdoCmd.ExecuteReader()
            GAdoCmd.CommandText = fsStrSQL2
            SqlDr2 = GAdoCmd.ExecuteReader()
            liRecCnt = 0

            For J = 1 To liNRec1

                SqlDr1.Read()
                liOldPsnKey = gcGetNullValue(SqlDr1, "BmsBankKey")
                liOldGdsKey = gcGetNullValue(SqlDr1, "BmsGdsKey")

                ' TSaSu is subtracted and THaSu added here, the reverse of CarMast. In each b/w
                ' pair the two terms take opposite signs: msb and Cib add the b column, the other
                ' pairs subtract it. Example: TYSu 50, TMiSu 10, TBiSu 5, TBoSu 3 and all else 0
                ' gives 50 + 10 + 5 - 3 = 62.
                lfTBal1 = gcGetNullValue(SqlDr1, "TYSu") + _
                          gcGetNullValue(SqlDr1, "TMiSu") - _
                          gcGetNullValue(SqlDr1, "TMcSu") + _
                          gcGetNullValue(SqlDr1, "TBiSu") - _
                          gcGetNullValue(SqlDr1, "TBoSu") - _
                          gcGetNullValue(SqlDr1, "TSaSu") + _
                          gcGetNullValue(SqlDr1, "THaSu") + _
                          gcGetNullValue(SqlDr1, "TmsbSu") - _
                          gcGetNullValue(SqlDr1, "TmswSu") - _
                          gcGetNullValue(SqlDr1, "TMcbSu") + _
                          gcGetNullValue(SqlDr1, "TMcwSu") + _
                          gcGetNullValue(SqlDr1, "TCibSu") - _
                          gcGetNullValue(SqlDr1, "TCiwSu") - _
                          gcGetNullValue(SqlDr1, "TDybSu") + _
                          gcGetNullValue(SqlDr1, "TDywSu") - _
                          gcGetNullValue(SqlDr1, "TBpbSu") + _
                          gcGetNullValue(SqlDr1, "TBpwSu") - _
                          gcGetNullValue(SqlDr1, "TPsbSu") + _
                          gcGetNullValue(SqlDr1, "TPswSu") - _
                          gcGetNullValue(SqlDr1, "TSsbSu") + _
                          gcGetNullValue(SqlDr1, "TSswSu")

                ' Must use the same sign for each term as the formula above, column for column;
                ' otherwise the two balances would be judged by different rules.
                lfTBal2 = gcGetNullValue(SqlDr1, "TYSu2") + _
                          gcGetNullValue(SqlDr1, "TMiSu2") - _
                          gcGetNullValue(SqlDr1, "TMcSu2") + _
                          gcGetNullValue(SqlDr1, "TBiSu2") - _
                          gcGetNullValue(SqlDr1, "TBoSu2") - _
                          gcGetNullValue(SqlDr1, "TSaSu2") + _
                          gcGetNullValue(SqlDr1, "THaSu2") + _
                          gcGetNullValue(SqlDr1, "TmsbSu2") - _
                          gcGetNullValue(SqlDr1, "TmswSu2") - _
                          gcGetNullValue(SqlDr1, "TMcbSu2") + _
                          gcGetNullValue(SqlDr1, "TMcwSu2") + _
                          gcGetNullValue(SqlDr1, "TCibSu2") - _
                          gcGetNullValue(SqlDr1, "TCiwSu2") - _
                          gcGetNullValue(SqlDr1, "TDybSu2") + _
                          gcGetNullValue(SqlDr1, "TDywSu2") - _
                          gcGetNullValue(SqlDr1, "TBpbSu2") + _
                          gcGetNullValue(SqlDr1, "TBpwSu2") - _
                          gcGetNullValue(SqlDr1, "TPsbSu2") + _
                          gcGetNullValue(SqlDr1, "TPswSu2") - _
                          gcGetNullValue(SqlDr1, "TSsbSu2") + _
                          gcGetNullValue(SqlDr1, "TSswSu2")

                ' Zero balances on both sides need no partner row and consume nothing from set 2.
                If lfTBal1 = 0 And lfTBal2 = 0 Then
                    GoTo Next_J
                End If

' Skips set-2 rows whose recorded amounts are both zero before comparing.
Next_K:
                If liRecCnt < liNRec2 Then
                    liRecCnt = liRecCnt + 1
                    SqlDr2.Read()
                    liPsnKey = gcGetNullValue(SqlDr2, "BmsBankKey")
                    liGdsKey = gcGetNullValue(SqlDr2, "BmsGdsKey")
                    lfOldYSu1 = gcGetNullValue(SqlDr2, "BmsYSu")
                    lfOldYSu2 = gcGetNullValue(SqlDr2, "BmsYSu2")

                    If lfOldYSu1 = 0 And _
                       lfOldYSu2 = 0 Then
                        GoTo Next_K
                    End If

                    ' Both amounts and both keys must agree. A shift in row position shows up as a
                    ' key mismatch.
                    If lfTBal1 = lfOldYSu1 And _
                       lfTBal2 = lfOldYSu2 And _
                       liOldPsnKey = liPsnKey And _
                       liOldGdsKey = liGdsKey Then
                        GoTo Next_J
                    Else
                        lsResult = "X"
                        ' The keys agree, so one message reports the differing amounts; otherwise
                        ' each of the two key pairs gets its own message.
                        If liOldPsnKey = liPsnKey And _
                           liOldGdsKey = liGdsKey Then
                            ftErrMsgBnkMast(fiEdYear, _
                                            fiEdMon, _
                                            liOldPsnKey, _
                                            liOldGdsKey, _
                                            lfTBal1, _
                                            lfTBal2, _
                                            lfOldYSu1, _
                                            lfOldYSu2)
                        Else
                            ftErrMsgBnkMast(fiEdYear, _
                                            fiEdMon, _
                                            liOldPsnKey, _
                                            liOldGdsKey, _
                                            lfTBal1, _
                                            lfTBal2, _
                                            lfOldYSu1, _
                                            lfOldYSu2)
                            ftErrMsgBnkMast(fiEdYear, _
                                            fiEdMon, _
                                            liPsnKey, _
                                            liGdsKey, _
                                            lfTBal1, _
                                            lfTBal2, _
                                            lfOldYSu1, _
                                            lfOldYSu2)
                        End If

                        ' The first difference stops this month's check.
                        GoTo Exit_J
                    End If
                Else

                    ' Set 2 is exhausted, so this set-1 balance is reported against zero recorded
                    ' amounts.
                    lsResult = "X"

                    ftErrMsgBnkMast(fiEdYear, _
                                    fiEdMon, _
                                    liOldPsnKey, _
                                    liOldGdsKey, _
                                    lfTBal1, _
                                    lfTBal2, _
                                    0, _
                                    0)

                    GoTo Exit_J
                End If

Next_J:
            Next J

            ' Only the first non-zero leftover set-2 row is reported, with zero computed amounts.
            If liRecCnt < liNRec2 Then

                For K = 1 To liNRec2 - liRecCnt

                    SqlDr2.Read()
                    liPsnKey = gcGetNullValue(SqlDr2, "BmsBankKey")
                    liGdsKey = gcGetNullValue(SqlDr2, "BmsGdsKey")
                    lfOldYSu1 = gcGetNullValue(SqlDr2, "BmsYSu")
                    lfOldYSu2 = gcGetNullValue(SqlDr2, "BmsYSu2")

                    If lfOldYSu1 <> 0 Or _
                       lfOldYSu2 <> 0 Then

                        lsResult = "X"

                        ftErrMsgBnkMast(fiEdYear, _
                                        fiEdMon, _
                                        liPsnKey, _
                                        liGdsKey, _
                                        0, _
                                        0, _
                                        lfOldYSu1, _
                                        lfOldYSu2)
                        Exit For
                    End If
                Next K
            End If

' Both merge readers are closed here whether the walk finished or stopped at a mismatch.
Exit_J:

            SqlDr1.Close()
            SqlDr2.Close()

Exit_Proc:

            If I = 1 Then ChtBnk01Txt.Text = lsResult
            If I = 2 Then ChtBnk02Txt.Text = lsResult
            If I = 3 Then ChtBnk03Txt.Text = lsResult
            If I = 4 Then ChtBnk04Txt.Text = lsResult
            If I = 5 Then ChtBnk05Txt.Text = lsResult
            If I = 6 Then ChtBnk06Txt.Text = lsResult
            If I = 7 Then ChtBnk07Txt.Text = lsResult
            If I = 8 Then ChtBnk08Txt.Text = lsResult
            If I = 9 Then ChtBnk09Txt.Text = lsResult
            If I = 10 Then ChtBnk10Txt.Text = lsResult
            If I = 11 Then ChtBnk11Txt.Text = lsResult
            If I = 12 Then ChtBnk12Txt.Text = lsResult

            gtDoEvents()
        Next

    End Sub

    ''' <summary>
    ''' The same check on ExtMast with a three-part key of EmsIO, EmsTrsKey and EmsGdsKey, using
    ''' only the EmsBaSu and EmsWaSu column pairs, with results in ChtExt01Txt through ChtExt12Txt.
    ''' </summary>
    Private Sub fsExtMastRtn()

        Dim SqlDr1 As sqlceDataReader
        Dim SqlDr2 As sqlceDataReader
        ' liHsIO is the EmsIO of the current set-2 row; liOldIO is the EmsIO of the current set-1
        ' row.
        Dim liHsIO As Integer
        Dim liPsnKey As Decimal
        Dim liGdsKey As Decimal
        Dim lfTBal1 As Decimal
        Dim lfTBal2 As Decimal
        Dim liOldIO As Integer
        Dim liOldPsnKey As Decimal
        Dim liOldGdsKey As Decimal
        Dim lfOldYSu1 As Decimal
        Dim lfOldYSu2 As Decimal
        Dim liNRec1 As Long
        Dim liNRec2 As Long
        Dim liRecCnt As Long
        Dim lsResult As String
        Dim I As Long
        Dim J As Long
        Dim K As Long

        For I = 1 To 12

            ftComputeDateRtn(I)

            ' Only EmsGdsKey must be above zero, so EmsIO and EmsTrsKey may be zero. All three
            ' keys take part in grouping and ordering, and set 2 sorts on them in the same order.
            fsStrSQL1 = " Select  EmsIO, EmsTrsKey, EmsGdsKey, " & _
                        "         Sum(Case When EmsDay=0 Then EmsBaSu Else 0 End) As TYSu, " & _
                        "         Sum(Case When EmsDay=0 Then EmsBaSu2 Else 0 End) As TYSu2, " & _
                        "         Sum(Case When EmsDay>0 Then EmsBaSu Else 0 End) As TBaSu, " & _
                        "         Sum(Case When EmsDay>0 Then EmsBaSu2 Else 0 End) As TBaSu2, " & _
                        "         Sum(EmsWaSu) As TWaSu, " & _
                        "         Sum(EmsWaSu2) As TWaSu2 " & _
                        " from    ExtMast " & _
                        " Where   EmsGdsKey>0 " & _
                        "   And   EmsYear=" & fiStYear & _
                        "    And   EmsMon=" & fiStMon & _
                        "  Group By EmsIO, EmsTrsKey, EmsGdsKey " & _
                        " Order By EmsIO, EmsTrsKey, EmsGdsKey "

            ' The end month's day-0 EmsBaSu values, unsummed, in the same three-key order as set
            ' 1.
            fsStrSQL2 = " Select  EmsIO, EmsTrsKey, EmsGdsKey, EmsBaSu As EmsYSu, EmsBaSu2 As EmsYSu2 " & _
                        " from    ExtMast " & _
                        " Where   EmsGdsKey>0 " & _
                        "   And   EmsYear=" & fiEdYear & _
                        "    And   EmsMon=" & fiEdMon & _
                        "    And   EmsDay=0 " & _
                        " Order By EmsIO, EmsTrsKey, EmsGdsKey "

            lsResult = "OK"

            GAdoCmd.CommandText = fsStrSQL1
            SqlDr1 = gAdoCmd.ExecuteReader()
            liNRec1 = 0
            Do While SqlDr1.Read()
                liNRec1 = liNRec1 + 1
            Loop
            SqlDr1.Close()

            ' No start-month rows, so "-" is shown.
            If liNRec1 = 0 Then
                lsResult = "-"
                GoTo Exit_Proc
            End If

            GAdoCmd.CommandText = fsStrSQL2
            SqlDr2 = gAdoCmd.ExecuteReader()
            liNRec2 = 0
            Do While SqlDr2.Read()
                liNRec2 = liNRec2 + 1
            Loop
            SqlDr2.Close()

            ' No end-month day-0 rows, so "?" is shown.
            If liNRec2 = 0 Then
                lsResult = "?"
                GoTo Exit_Proc
            End If

            ' Set 1 is fixed when its reader executes; switching CommandText afterwards affects
            ' only SqlDr2.
            GAdoCmd.CommandText = fsStrSQL1
            SqlDr1 = GAdoCmd.ExecuteReader()
            GAdoCmd.CommandText = fsStrSQL2
            SqlDr2 = GAdoCmd.ExecuteReader()
            liRecCnt = 0

            For J = 1 To liNRec1

                SqlDr1.Read()
                liOldIO = gcGetNullValue(SqlDr1, "EmsIO")
                liOldPsnKey = gcGetNullValue(SqlDr1, "EmsTrsKey")
                liOldGdsKey = gcGetNullValue(SqlDr1, "EmsGdsKey")

                ' Closing balance is TYSu + TBaSu - TWaSu, where TYSu is day-0 EmsBaSu and TBaSu
                ' is the later days' EmsBaSu. Example: 40 + 15 - 25 = 30.
                lfTBal1 = gcGetNullValue(SqlDr1, "TYSu") + _
                          gcGetNullValue(SqlDr1, "TBaSu") - _
                          gcGetNullValue(SqlDr1, "TWaSu")

                lfTBal2 = gcGetNullValue(SqlDr1, "TYSu2") + _
                          gcGetNullValue(SqlDr1, "TBaSu2") - _
                          gcGetNullValue(SqlDr1, "TWaSu2")

                ' Zero balances need no partner and leave set 2 untouched.
                If lfTBal1 = 0 And lfTBal2 = 0 Then
                    GoTo Next_J
                End If

' Set-2 rows with both recorded amounts zero are passed over.
Next_K:
                If liRecCnt < liNRec2 Then
                    liRecCnt = liRecCnt + 1
                    SqlDr2.Read()
                    liHsIO = gcGetNullValue(SqlDr2, "EmsIO")
                    liPsnKey = gcGetNullValue(SqlDr2, "EmsTrsKey")
                    liGdsKey = gcGetNullValue(SqlDr2, "EmsGdsKey")
                    lfOldYSu1 = gcGetNullValue(SqlDr2, "EmsYSu")
                    lfOldYSu2 = gcGetNullValue(SqlDr2, "EmsYSu2")

                    If lfOldYSu1 = 0 And _
                       lfOldYSu2 = 0 Then
                        GoTo Next_K
                    End If

                    ' All three keys and both amounts must agree for a match.
                    If lfTBal1 = lfOldYSu1 And _
                       lfTBal2 = lfOldYSu2 And _
                       liOldPsnKey = liPsnKey And _
                       liOldGdsKey = liGdsKey And _
                       liOldIO = liHsIO Then
                        GoTo Next_J
                    Else
                        lsResult = "X"
                        ' The IO value goes before the two keys in every ftErrMsgExtMast call.
                        If liOldPsnKey = liPsnKey And _
                           liOldGdsKey = liGdsKey And _
                           liOldIO = liHsIO Then
                            ftErrMsgExtMast(fiEdYear, _
                                            fiEdMon, _
                                            liOldIO, _
                                            liOldPsnKey, _
                                            liOldGdsKey, _
                                            lfTBal1, _
                                            lfTBal2, _
                                            lfOldYSu1, _
                                            lfOldYSu2)
                        Else
                            ' Each message passes the IO of the row whose keys it reports, so the
                            ' opening row's message carries liHsIO.
                            ftErrMsgExtMast(fiEdYear, _
                                            fiEdMon, _
                                            liOldIO, _
                                            liOldPsnKey, _
                                            liOldGdsKey, _
                                            lfTBal1, _
                                            lfTBal2, _
                                            lfOldYSu1, _
                                            lfOldYSu2)
                            ' This message reports the set-2 row's IO and keys with the same four
                            ' amounts as the one before.
                            ftErrMsgExtMast(fiEdYear, _
                                            fiEdMon, _
                                            liHsIO, _
                                            liPsnKey, _
                                            liGdsKey, _
                                            lfTBal1, _
                                            lfTBal2, _
                                            lfOldYSu1, _
                                            lfOldYSu2)
                        End If
                        ' The first mismatch ends this month's check.
                        GoTo Exit_J
                    End If
                Else

                    lsResult = "X"

                    ' Set 2 is exhausted while this set-1 row still has a balance, so the recorded
                    ' amounts are reported as zero.
                    ftErrMsgExtMast(fiEdYear, _
                                    fiEdMon, _
                                    liOldIO, _
                                    liOldPsnKey, _
                                    liOldGdsKey, _
                                    lfTBal1, _
                                    lfTBal2, _
                                    0, _
                                    0)

                    GoTo Exit_J
                End If

Next_J:
            Next J

            ' Leftover set-2 rows have no start-month partner; the first non-zero one is reported
            ' with zero computed amounts.
            If liRecCnt < liNRec2 Then

                For K = 1 To liNRec2 - liRecCnt

                    SqlDr2.Read()
                    liHsIO = gcGetNullValue(SqlDr2, "EmsIO")
                    liPsnKey = gcGetNullValue(SqlDr2, "EmsTrsKey")
                    liGdsKey = gcGetNullValue(SqlDr2, "EmsGdsKey")
                    lfOldYSu1 = gcGetNullValue(SqlDr2, "EmsYSu")
                    lfOldYSu2 = gcGetNullValue(SqlDr2, "EmsYSu2")

                    If lfOldYSu1 <> 0 Or _
                       lfOldYSu2 <> 0 Then
                        lsResult = "X"
                        ftErrMsgExtMast(fiEdYear, _
                                        fiEdMon, _
                                        liHsIO, _
                                        liPsnKey, _
                                        liGdsKey, _
                                        0, _
                                        0, _
                                        lfOldYSu1, _
                                        lfOldYSu2)
                        Exit For
                    End If
                Next K
            End If

' Both merge readers are closed on the normal path and after a mismatch.
Exit_J:

            SqlDr1.Close()
            SqlDr2.Close()

Exit_Proc:

            If I = 1 Then ChtExt01Txt.Text = lsResult
            If I = 2 Then ChtExt02Txt.Text = lsResult
            If I = 3 Then ChtExt03Txt.Text = lsResult
            If I = 4 Then ChtExt04Txt.Text = lsResult
            If I = 5 Then ChtExt05Txt.Text = lsResult
            If I = 6 Then ChtExt06Txt.Text = lsResult
            If I = 7 Then ChtExt07Txt.Text = lsResult
            If I = 8 Then ChtExt08Txt.Text = lsResult
            If I = 9 Then ChtExt09Txt.Text = lsResult
            If I = 10 Then ChtExt10Txt.Text = lsResult
            If I = 11 Then ChtExt11Txt.Text = lsResult
            If I = 12 Then ChtExt12Txt.Text = lsResult

            gtDoEvents()
        Next

    End Sub

End Class
