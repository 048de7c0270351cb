' Checks, for each of twelve months listed on the form, that the day-0 rows stored for that month
' in GdsMast, PsnMast and TrsMast agree with the previous month's figures rolled forward.
' ftComputeDateRtn turns a row index into shared fields: fiEdYear/fiEdMon hold the month read from
' that row's labels, and fiStYear/fiStMon hold the month before it. Each check routine must call
' it before building its SQL in the shared fsStrSQL1/fsStrSQL2 fields. Each routine first counts
' the rows of both queries, then reopens both readers on GAdoCmd and walks them side by side in
' key order, stopping at the first disagreement. The result for each month is written as a short
' code into that row's text box.
Imports System.Data.SqlServerCe

Partial Public Class MastChkFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads fiEdYear/fiEdMon from the year and month label pair whose number matches idx (1 to
    ''' 12). For any other idx, no branch matches and the end fields keep whatever the previous call
    ''' left in them. Val turns a blank or non-numeric label into 0.
    ''' </summary>
    Private Sub ftComputeDateRtn(ByVal idx As Integer)

        If idx = 1 Then
            fiEdYear = Val(ChtYear01Lbl.Text)
            fiEdMon = Val(ChtMon01Lbl.Text)
        End If
        If idx = 2 Then
            fiEdYear = Val(ChtYear02Lbl.Text)
            fiEdMon = Val(ChtMon02Lbl.Text)
        End If
        If idx = 3 Then
            fiEdYear = Val(ChtYear03Lbl.Text)
            fiEdMon = Val(ChtMon03Lbl.Text)
        End If
        If idx = 4 Then
            fiEdYear = Val(ChtYear04Lbl.Text)
            fiEdMon = Val(ChtMon04Lbl.Text)
        End If
        If idx = 5 Then
            fiEdYear = Val(ChtYear05Lbl.Text)
            fiEdMon = Val(ChtMon05Lbl.Text)
        End If
        If idx = 6 Then
            fiEdYear = Val(ChtYear06Lbl.Text)
            fiEdMon = Val(ChtMon06Lbl.Text)
        End If
        If idx = 7 Then
            fiEdYear = Val(ChtYear07Lbl.Text)
            fiEdMon = Val(ChtMon07Lbl.Text)
        End If
        If idx = 8 Then
            fiEdYear = Val(ChtYear08Lbl.Text)
            fiEdMon = Val(ChtMon08Lbl.Text)
        End If
        If idx = 9 Then
            fiEdYear = Val(ChtYear09Lbl.Text)
            fiEdMon = Val(ChtMon09Lbl.Text)
        End If
        If idx = 10 Then
            fiEdYear = Val(ChtYear10Lbl.Text)
            fiEdMon = Val(ChtMon10Lbl.Text)
        End If
        If idx = 11 Then
            fiEdYear = Val(ChtYear11Lbl.Text)
            fiEdMon = Val(ChtMon11Lbl.Text)
        End If
        If idx = 12 Then
            fiEdYear = Val(ChtYear12Lbl.Text)
            fiEdMon = Val(ChtMon12Lbl.Text)
        End If

        ' The start month is the month before the end month. Month 1 wraps to month 12 of the
        ' previous year, so end month 1 gives start month 12 with the year reduced by one, while
        ' end month 7 gives start month 6 of the same year. An end month of 0, for example from a
        ' blank label, would produce start month -1 without wrapping.
        fiStYear = fiEdYear
        fiStMon = fiEdMon
        fiStMon -= 1
        If fiStMon = 0 Then
            fiStYear -= 1
            fiStMon = 12
        End If

    End Sub

    ''' <summary>
    ''' For each form row, checks that every GdsMast key's start-month balance rolled forward equals
    ''' the day-0 row of the end month, for both the GmsMiSu and GmsMiSu2 quantities. The status for
    ''' each month is shown in ChtGds01Txt to ChtGds12Txt.
    ''' </summary>
    Private Sub fsGdsMastRtn()

        Dim odrSetA, odrSetB As SqlCeDataReader
        Dim fdGmsGdsKey, fdMSum, fdYSum, fdMiSu, fdMcSu As Decimal
        Dim fdGmsGdsKey2, fdYSum2, fdMiSu2 As Decimal
        Dim flSetACnt, flSetBCnt As Long

        Dim X As Long
        For X = 1 To 12 Step 1
            ftComputeDateRtn(X)

            ' Groups the start month by key. TYSu/TYSu2 are the day-0 (opening) amounts,
            ' TMiSu/TMiSu2 are the amounts from days after 0, and TMcSu/TMcSu2 are summed over all
            ' days. Ordering by key is required, because the walk below matches this set against
            ' the second query's rows in strict order.
            fsStrSQL1 = " Select "
            fsStrSQL1 = fsStrSQL1 & " GmsGdsKey, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(Case When GmsDay=0 Then GmsMiSu Else 0 End) As TYSu, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(Case When GmsDay=0 Then GmsMiSu2 Else 0 End) As TYSu2, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(Case When GmsDay>0 Then GmsMiSu Else 0 End) As TMiSu, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(Case When GmsDay>0 Then GmsMiSu2 Else 0 End) As TMiSu2, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(GmsMcSu) As TMcSu, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(GmsMcSu2) As TMcSu2 "
            fsStrSQL1 = fsStrSQL1 & " from    GdsMast "
            fsStrSQL1 = fsStrSQL1 & " Where   GmsGdsKey>0 "
            fsStrSQL1 = fsStrSQL1 & "   And   GmsYear=" & fiStYear
            fsStrSQL1 = fsStrSQL1 & "    And   GmsMon=" & fiStMon
            fsStrSQL1 = fsStrSQL1 & "  Group By GmsGdsKey "
            fsStrSQL1 = fsStrSQL1 & " Order By GmsGdsKey "

            ' Takes only the end month's day-0 rows, which are the stored opening figures the
            ' rolled-forward values must equal. This query uses the same key filter and ordering
            ' as the first one.
            fsStrSQL2 = " Select "
            fsStrSQL2 = fsStrSQL2 & " GmsGdsKey, "
            fsStrSQL2 = fsStrSQL2 & "GmsMiSu As GmsYSu, "
            fsStrSQL2 = fsStrSQL2 & "GmsMiSu2 As GmsYSu2 "
            fsStrSQL2 = fsStrSQL2 & " from    GdsMast "
            fsStrSQL2 = fsStrSQL2 & " Where   GmsGdsKey>0 "
            fsStrSQL2 = fsStrSQL2 & "   And   GmsYear=" & fiEdYear
            fsStrSQL2 = fsStrSQL2 & "    And   GmsMon=" & fiEdMon
            fsStrSQL2 = fsStrSQL2 & "    And   GmsDay=0 "
            fsStrSQL2 = fsStrSQL2 & " Order By GmsGdsKey "

            ' The status codes are: "OK" when nothing disagrees, "-" when the start month has no
            ' rows, "?" when the end month has no day-0 rows, and "X" at the first mismatch found.
            Dim fsYN As String = "OK"

            GAdoCmd.CommandText = fsStrSQL1
            ' A first pass only counts rows. The counts bound the later Read calls so that neither
            ' reader is stepped past its end without checking Read's result.
            odrSetA = GAdoCmd.ExecuteReader
            flSetACnt = 0
            Do Until Not odrSetA.Read
                flSetACnt += 1
            Loop
            odrSetA.Close()

            If flSetACnt = 0 Then
                fsYN = "-"
            Else

                GAdoCmd.CommandText = fsStrSQL2
                odrSetB = GAdoCmd.ExecuteReader
                flSetBCnt = 0
                Do Until Not odrSetB.Read
                    flSetBCnt += 1
                Loop
                odrSetB.Close()

                If flSetBCnt = 0 Then
                    fsYN = "?"
                Else

                    ' Both queries run again and both readers stay open together. The second
                    ' query's reader is then advanced only as each first-query key is matched.
                    GAdoCmd.CommandText = fsStrSQL1
                    odrSetA = GAdoCmd.ExecuteReader
                    GAdoCmd.CommandText = fsStrSQL2
                    odrSetB = GAdoCmd.ExecuteReader

                    Dim Y As Long
                    Dim flLastCnt As Long = 0

                    For Y = 1 To flSetACnt Step 1

                        odrSetA.Read()

                        fdGmsGdsKey = GcGetNullValue(odrSetA, "GmsGdsKey")
                        ' The computed closing value is opening plus later-day amounts minus
                        ' outgoing amounts. For example, TYSu 100, TMiSu 30 and TMcSu 20 give
                        ' fdMSum 110, so the end month's GmsYSu for this key must be 110.
                        fdMSum = GcGetNullValue(odrSetA, "TYSu") + GcGetNullValue(odrSetA, "TMiSu") - GcGetNullValue(odrSetA, "TMcSu")
                        fdMiSu = GcGetNullValue(odrSetA, "TYSu2") + GcGetNullValue(odrSetA, "TMiSu2") - GcGetNullValue(odrSetA, "TMcSu2")

                        ' A key whose computed values are both zero is skipped without consuming a
                        ' row from the second reader. This means it needs no stored counterpart.
                        If fdMSum = 0 And fdMiSu = 0 Then
                        Else

                            Do While True

                                ' Rows are taken from the second reader until one can be compared.
                                ' When the second set is exhausted, control falls through to the
                                ' "missing stored row" report below.
                                If flLastCnt < flSetBCnt Then

                                    flLastCnt += 1

                                    odrSetB.Read()

                                    fdGmsGdsKey2 = GcGetNullValue(odrSetB, "GmsGdsKey")
                                    fdYSum = GcGetNullValue(odrSetB, "GmsYSu")
                                    fdYSum2 = GcGetNullValue(odrSetB, "GmsYSu2")

                                    ' Stored rows with both values zero are passed over. For
                                    ' example, with first-query keys 10 and 20 and stored keys 10,
                                    ' 15 and 20, a zero row for 15 is skipped and 20 is matched
                                    ' with 20. If row 15 is not zero, the key comparison below
                                    ' fails instead.
                                    If fdYSum = 0 And fdYSum2 = 0 Then
                                        Continue Do
                                    ElseIf (fdMSum <> fdYSum) Or (fdMiSu <> fdYSum2) Or (fdGmsGdsKey <> fdGmsGdsKey2) Then
                                        fsYN = "X"
                                        ' When the keys differ, both keys are reported with the
                                        ' same pair of computed and stored figures, since neither
                                        ' side has a partner at this point.
                                        If fdGmsGdsKey = fdGmsGdsKey2 Then
                                            ftErrMsgGdsMast(fiEdYear, fiEdMon, fdGmsGdsKey, fdMSum, fdMiSu, fdYSum, fdYSum2)
                                        Else
                                            ftErrMsgGdsMast(fiEdYear, fiEdMon, fdGmsGdsKey, fdMSum, fdMiSu, fdYSum, fdYSum2)
                                            ftErrMsgGdsMast(fiEdYear, fiEdMon, fdGmsGdsKey2, fdMSum, fdMiSu, fdYSum, fdYSum2)
                                        End If
                                        GoTo CloseReaders
                                    End If

                                    ' A full match moves on to the next first-query row, leaving
                                    ' the second reader positioned just after the matched row.
                                    Continue For

                                Else
                                    Exit Do
                                End If

                            Loop

                            ' Reached only when the stored set ran out before this nonzero
                            ' computed key found a partner. It is reported with zeros for the
                            ' stored values.
                            fsYN = "X"

                            ftErrMsgGdsMast(fiEdYear, fiEdMon, fdGmsGdsKey, fdMSum, fdMiSu, 0, 0)
                            GoTo CloseReaders

                        End If

                    Next

                    ' Stored rows that were never consumed have no computed key. Any such row that
                    ' is not zero fails the month, and only the first of them is reported.
                    If flLastCnt < flSetBCnt Then

                        For Y = 1 To (flSetBCnt - flLastCnt) Step 1

                            odrSetB.Read()

                            fdGmsGdsKey2 = GcGetNullValue(odrSetB, "GmsGdsKey")
                            fdYSum = GcGetNullValue(odrSetB, "GmsYSu")
                            fdYSum2 = GcGetNullValue(odrSetB, "GmsYSu2")

                            If fdYSum <> 0 Or fdYSum2 <> 0 Then
                                fsYN = "X"

                                ftErrMsgGdsMast(fiEdYear, fiEdMon, fdGmsGdsKey2, 0, 0, fdYSum, fdYSum2)
                                Exit For
                            End If

                        Next

                    End If

' Every path through the comparison ends here, including the GoTo jumps on the first mismatch, so
' both readers opened for the walk are closed before the next month is checked.
CloseReaders:
                    odrSetA.Close()
                    odrSetB.Close()

                End If

            End If

            ' The loop counter picks which of the twelve text boxes receives this month's status.
            If X = 1 Then ChtGds01Txt.Text = fsYN

            If X = 2 Then ChtGds02Txt.Text = fsYN

            If X = 3 Then ChtGds03Txt.Text = fsYN

            If X = 4 Then ChtGds04Txt.Text = fsYN

            If X = 5 Then ChtGds05Txt.Text = fsYN

            If X = 6 Then ChtGds06Txt.Text = fsYN

            If X = 7 Then ChtGds07Txt.Text = fsYN

            If X = 8 Then ChtGds08Txt.Text = fsYN

            If X = 9 Then ChtGds09Txt.Text = fsYN

            If X = 10 Then ChtGds10Txt.Text = fsYN

            If X = 11 Then ChtGds11Txt.Text = fsYN

            If X = 12 Then ChtGds12Txt.Text = fsYN

            ' GtDoEvents is called once per month, after that month's status has been written.
            GtDoEvents()

        Next X

    End Sub

    ''' <summary>
    ''' Runs the same month-by-month check on PsnMast, but compares one combined figure per key
    ''' instead of two separate quantities. Results go to ChtPsn01Txt through ChtPsn12Txt.
    ''' </summary>
    Private Sub fsPsnMastRtn()

        Dim odrSetA, odrSetB As SqlCeDataReader
        Dim fdPmsPsnKey, fdMSum, fdYSum, fdMiSu, fdMcSu As Decimal
        Dim fdPmsPsnKey2, fdYSum2, fdMiSu2 As Decimal
        Dim MSum, MiSu As Decimal
        Dim flSetACnt, flSetBCnt As Long

        Dim X As Long
        For X = 1 To 12 Step 1
            ftComputeDateRtn(X)

            ' Two running totals are built from the start month. The Miji side is the day-0
            ' PmsMiMiji plus PmsMeip, minus PmsMiDc and PmsMiJikup. The Misu side is the day-0
            ' PmsMcMisu plus PmsMech, minus PmsMcDc and PmsMcSugum. The later-day columns are
            ' summed over all days, including day 0.
            fsStrSQL1 = " Select "
            fsStrSQL1 = fsStrSQL1 & " PmsPsnKey, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(Case When PmsDay=0 Then PmsMiMiji Else 0 End) As TYMiji, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(PmsMeip) As TMeip, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(PmsMiDc) As TMiDc, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(PmsMiJikup) As TMiJikup, "

            fsStrSQL1 = fsStrSQL1 & "         Sum(Case When PmsDay=0 Then PmsMcMisu Else 0 End) As TYMisu, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(PmsMech) As TMech, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(PmsMcDc) As TMcDc, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(PmsMcSugum) As TMcSugum "
            fsStrSQL1 = fsStrSQL1 & " from    PsnMast "
            fsStrSQL1 = fsStrSQL1 & " Where   PmsPsnKey>0 "
            fsStrSQL1 = fsStrSQL1 & "   And   PmsYear=" & fiStYear
            fsStrSQL1 = fsStrSQL1 & "    And   PmsMon=" & fiStMon
            fsStrSQL1 = fsStrSQL1 & "  Group By PmsPsnKey "
            fsStrSQL1 = fsStrSQL1 & " Order By PmsPsnKey "

            fsStrSQL2 = " Select "
            fsStrSQL2 = fsStrSQL2 & " PmsPsnKey, "
            fsStrSQL2 = fsStrSQL2 & "PmsMiMiji As PmsYMiji, "
            fsStrSQL2 = fsStrSQL2 & "PmsMcMisu As PmsYMisu "
            fsStrSQL2 = fsStrSQL2 & " from    PsnMast "
            fsStrSQL2 = fsStrSQL2 & " Where   PmsPsnKey>0 "
            fsStrSQL2 = fsStrSQL2 & "   And   PmsYear=" & fiEdYear
            fsStrSQL2 = fsStrSQL2 & "    And   PmsMon=" & fiEdMon
            fsStrSQL2 = fsStrSQL2 & "    And   PmsDay=0 "
            fsStrSQL2 = fsStrSQL2 & " Order By PmsPsnKey "

            Dim fsYN As String = "OK"

            GAdoCmd.CommandText = fsStrSQL1
            odrSetA = GAdoCmd.ExecuteReader
            flSetACnt = 0
            Do Until Not odrSetA.Read
                flSetACnt += 1
            Loop
            odrSetA.Close()

            If flSetACnt = 0 Then
                fsYN = "-"
            Else

                GAdoCmd.CommandText = fsStrSQL2
                odrSetB = GAdoCmd.ExecuteReader
                flSetBCnt = 0
                Do Until Not odrSetB.Read
                    flSetBCnt += 1
                Loop
                odrSetB.Close()

                If flSetBCnt = 0 Then
                    fsYN = "?"
                Else

                    GAdoCmd.CommandText = fsStrSQL1
                    odrSetA = GAdoCmd.ExecuteReader
                    GAdoCmd.CommandText = fsStrSQL2
                    odrSetB = GAdoCmd.ExecuteReader

                    Dim Y As Long
                    Dim flLastCnt As Long = 0

                    For Y = 1 To flSetACnt Step 1

                        odrSetA.Read()

                        fdPmsPsnKey = GcGetNullValue(odrSetA, "PmsPsnKey")
                        ' The aliases read here differ only in letter case from those declared in
                        ' the query (TYMiji and TYMisu). The lookup relies on GcGetNullValue
                        ' resolving them.
                        MSum = GcGetNullValue(odrSetA, "TYMiJi") + GcGetNullValue(odrSetA, "TMeip") - GcGetNullValue(odrSetA, "TMiDc") - GcGetNullValue(odrSetA, "TMiJikup")
                        MiSu = GcGetNullValue(odrSetA, "TYMiSu") + GcGetNullValue(odrSetA, "TMech") - GcGetNullValue(odrSetA, "TMcDc") - GcGetNullValue(odrSetA, "TMcSugum")

                        ' Only the value GcSub returns from the two totals is compared. The two
                        ' totals are each checked only through this single derived figure, not on
                        ' their own.
                        fdMSum = GcSub(MSum, MiSu, 2)

                        ' A key whose derived figure is zero needs no stored counterpart and
                        ' consumes no row from the second reader.
                        If fdMSum = 0 Then
                        Else

                            Do While True

                                If flLastCnt < flSetBCnt Then

                                    flLastCnt += 1

                                    odrSetB.Read()

                                    fdPmsPsnKey2 = GcGetNullValue(odrSetB, "PmsPsnKey")
                                    fdYSum = GcGetNullValue(odrSetB, "PmsYMiJi")
                                    fdYSum2 = GcGetNullValue(odrSetB, "PmsYMiSu")

                                    ' The stored side is reduced with the same GcSub call and
                                    ' precision argument, so both sides are compared in the same
                                    ' form.
                                    fdMiSu = GcSub(fdYSum, fdYSum2, 2)

                                    ' Stored rows whose derived figure is zero are skipped, even
                                    ' if their two stored amounts are themselves nonzero.
                                    If fdMiSu = 0 Then
                                        Continue Do
                                    ElseIf (fdMSum <> fdMiSu) Or (fdPmsPsnKey <> fdPmsPsnKey2) Then
                                        fsYN = "X"
                                        If fdPmsPsnKey = fdPmsPsnKey2 Then
                                            ' The report passes the two separate totals and the
                                            ' two stored amounts, not the derived figures that
                                            ' were actually compared.
                                            ftErrMsgPsnMast(fiEdYear, fiEdMon, fdPmsPsnKey, MSum, MiSu, fdYSum, fdYSum2)
                                        Else
                                            ftErrMsgPsnMast(fiEdYear, fiEdMon, fdPmsPsnKey, MSum, MiSu, fdYSum, fdYSum2)
                                            ftErrMsgPsnMast(fiEdYear, fiEdMon, fdPmsPsnKey2, MSum, MiSu, fdYSum, fdYSum2)
                                        End If
                                        GoTo CloseReaders
                                    End If

                                    Continue For

                                Else
                                    Exit Do
                                End If

                            Loop

                            fsYN = "X"

                            ' The stored set ran out before this nonzero key was matched, so zeros
                            ' stand in the stored positions of the report.
                            ftErrMsgPsnMast(fiEdYear, fiEdMon, fdPmsPsnKey, MSum, MiSu, 0, 0)
                            GoTo CloseReaders

                        End If

                    Next

                    If flLastCnt < flSetBCnt Then

                        For Y = 1 To (flSetBCnt - flLastCnt) Step 1

                            odrSetB.Read()

                            fdPmsPsnKey2 = GcGetNullValue(odrSetB, "PmsPsnKey")
                            fdYSum = GcGetNullValue(odrSetB, "PmsYMiJi")
                            fdYSum2 = GcGetNullValue(odrSetB, "PmsYMiSu")

                            ' Leftover stored rows are judged by their derived figure. The first
                            ' nonzero one is reported with zero computed totals.
                            fdMiSu = GcSub(fdYSum, fdYSum2, 2)

                            If fdMiSu <> 0 Then
                                fsYN = "X"

                                ftErrMsgPsnMast(fiEdYear, fiEdMon, fdPmsPsnKey2, 0, 0, fdYSum, fdYSum2)
                                Exit For
                            End If

                        Next

                    End If

CloseReaders:
                    odrSetA.Close()
                    odrSetB.Close()

                End If

            End If

            ' Writes this month's status into the matching one of the twelve staff text boxes.
            If X = 1 Then ChtPsn01Txt.Text = fsYN

            If X = 2 Then ChtPsn02Txt.Text = fsYN

            If X = 3 Then ChtPsn03Txt.Text = fsYN

            If X = 4 Then ChtPsn04Txt.Text = fsYN

            If X = 5 Then ChtPsn05Txt.Text = fsYN

            If X = 6 Then ChtPsn06Txt.Text = fsYN

            If X = 7 Then ChtPsn07Txt.Text = fsYN

            If X = 8 Then ChtPsn08Txt.Text = fsYN

            If X = 9 Then ChtPsn09Txt.Text = fsYN

            If X = 10 Then ChtPsn10Txt.Text = fsYN

            If X = 11 Then ChtPsn11Txt.Text = fsYN

            If X = 12 Then ChtPsn12Txt.Text = fsYN

            GtDoEvents()

        Next X

    End Sub

    ''' <summary>
    ''' Runs the same combined-figure check on TrsMast, with the same walk and status codes as the
    ''' PsnMast routine. Results are written to ChtTrs01Txt through ChtTrs12Txt.
    ''' </summary>
    Private Sub fsTrsMastRtn()

        Dim odrSetA, odrSetB As SqlCeDataReader
        Dim fdTmsTrsKey, fdMSum, fdYSum, fdMiSu, fdMcSu As Decimal
        Dim fdTmsTrsKey2, fdYSum2, fdMiSu2 As Decimal
        Dim MSum, MiSu As Decimal
        Dim flSetACnt, flSetBCnt As Long

        Dim X As Long
        For X = 1 To 12 Step 1
            ftComputeDateRtn(X)

            ' Uses the same column roles as the PsnMast query: day-0 Miji and Misu openings plus
            ' TmsMeip or TmsMech, minus the Dc and Jikup or Sugum columns, grouped and ordered by
            ' TmsTrsKey for the paired walk.
            fsStrSQL1 = " Select "
            fsStrSQL1 = fsStrSQL1 & " TmsTrsKey, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(Case When TmsDay=0 Then TmsMiMiji Else 0 End) As TYMiji, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(TmsMeip) As TMeip, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(TmsMiDc) As TMiDc, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(TmsMiJikup) As TMiJikup, "

            fsStrSQL1 = fsStrSQL1 & "         Sum(Case When TmsDay=0 Then TmsMcMisu Else 0 End) As TYMisu, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(TmsMech) As TMech, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(TmsMcDc) As TMcDc, "
            fsStrSQL1 = fsStrSQL1 & "         Sum(TmsMcSugum) As TMcSugum "
            fsStrSQL1 = fsStrSQL1 & " from    TrsMast "
            fsStrSQL1 = fsStrSQL1 & " Where   TmsTrsKey>0 "
            fsStrSQL1 = fsStrSQL1 & "   And   TmsYear=" & fiStYear
            fsStrSQL1 = fsStrSQL1 & "    And   TmsMon=" & fiStMon
            fsStrSQL1 = fsStrSQL1 & "  Group By TmsTrsKey "
            fsStrSQL1 = fsStrSQL1 & " Order By TmsTrsKey "

            fsStrSQL2 = " Select "
            fsStrSQL2 = fsStrSQL2 & " TmsTrsKey, "
            fsStrSQL2 = fsStrSQL2 & "TmsMiMiji As TmsYMiji, "
            fsStrSQL2 = fsStrSQL2 & "TmsMcMisu As TmsYMisu "
            fsStrSQL2 = fsStrSQL2 & " from    TrsMast "
            fsStrSQL2 = fsStrSQL2 & " Where   TmsTrsKey>0 "
            fsStrSQL2 = fsStrSQL2 & "   And   TmsYear=" & fiEdYear
            fsStrSQL2 = fsStrSQL2 & "    And   TmsMon=" & fiEdMon
            fsStrSQL2 = fsStrSQL2 & "    And   TmsDay=0 "
            fsStrSQL2 = fsStrSQL2 & " Order By TmsTrsKey "

            Dim fsYN As String = "OK"

            GAdoCmd.CommandText = fsStrSQL1
            odrSetA = GAdoCmd.ExecuteReader
            flSetACnt = 0
            Do Until Not odrSetA.Read
                flSetACnt += 1
            Loop
            odrSetA.Close()

            If flSetACnt = 0 Then
                fsYN = "-"
            Else

                GAdoCmd.CommandText = fsStrSQL2
                odrSetB = GAdoCmd.ExecuteReader
                flSetBCnt = 0
                Do Until Not odrSetB.Read
                    flSetBCnt += 1
                Loop
                odrSetB.Close()

                If flSetBCnt = 0 Then
                    fsYN = "?"
                Else

                    GAdoCmd.CommandText = fsStrSQL1
                    odrSetA = GAdoCmd.ExecuteReader
                    GAdoCmd.CommandText = fsStrSQL2
                    odrSetB = GAdoCmd.ExecuteReader

                    Dim Y As Long
                    Dim flLastCnt As Long = 0

                    For Y = 1 To flSetACnt Step 1

                        odrSetA.Read()

                        fdTmsTrsKey = GcGetNullValue(odrSetA, "TmsTrsKey")
                        MSum = GcGetNullValue(odrSetA, "TYMiJi") + GcGetNullValue(odrSetA, "TMeip") - GcGetNullValue(odrSetA, "TMiDc") - GcGetNullValue(odrSetA, "TMiJikup")
                        MiSu = GcGetNullValue(odrSetA, "TYMiSu") + GcGetNullValue(odrSetA, "TMech") - GcGetNullValue(odrSetA, "TMcDc") - GcGetNullValue(odrSetA, "TMcSugum")

                        ' Matching uses only the figure GcSub derives from the two totals. A key
                        ' is skipped without touching the stored reader when that figure is zero.
                        fdMSum = GcSub(MSum, MiSu, 2)

                        If fdMSum = 0 Then
                        Else

                            Do While True

                                If flLastCnt < flSetBCnt Then

                                    flLastCnt += 1

                                    odrSetB.Read()

                                    fdTmsTrsKey2 = GcGetNullValue(odrSetB, "TmsTrsKey")
                                    fdYSum = GcGetNullValue(odrSetB, "TmsYMiJi")
                                    fdYSum2 = GcGetNullValue(odrSetB, "TmsYMiSu")

                                    fdMiSu = GcSub(fdYSum, fdYSum2, 2)

                                    ' Zero-valued stored rows are consumed and passed over. A
                                    ' nonzero row that differs in figure or key ends the month
                                    ' with "X".
                                    If fdMiSu = 0 Then
                                        Continue Do
                                    ElseIf (fdMSum <> fdMiSu) Or (fdTmsTrsKey <> fdTmsTrsKey2) Then
                                        fsYN = "X"
                                        If fdTmsTrsKey = fdTmsTrsKey2 Then
                                            ftErrMsgTrsMast(fiEdYear, fiEdMon, fdTmsTrsKey, MSum, MiSu, fdYSum, fdYSum2)
                                        Else
                                            ftErrMsgTrsMast(fiEdYear, fiEdMon, fdTmsTrsKey, MSum, MiSu, fdYSum, fdYSum2)
                                            ftErrMsgTrsMast(fiEdYear, fiEdMon, fdTmsTrsKey2, MSum, MiSu, fdYSum, fdYSum2)
                                        End If
                                        GoTo CloseReaders
                                    End If

                                    Continue For

                                Else
                                    Exit Do
                                End If

                            Loop

                            fsYN = "X"

                            ' No stored row is left for this nonzero key, so it is reported
                            ' against zero stored amounts before the readers are closed.
                            ftErrMsgTrsMast(fiEdYear, fiEdMon, fdTmsTrsKey, MSum, MiSu, 0, 0)
                            GoTo CloseReaders

                        End If

                    Next

                    If flLastCnt < flSetBCnt Then

                        For Y = 1 To (flSetBCnt - flLastCnt) Step 1

                            odrSetB.Read()

                            fdTmsTrsKey2 = GcGetNullValue(odrSetB, "TmsTrsKey")
                            fdYSum = GcGetNullValue(odrSetB, "TmsYMiJi")
                            fdYSum2 = GcGetNullValue(odrSetB, "TmsYMiSu")

                            fdMiSu = GcSub(fdYSum, fdYSum2, 2)

                            ' Only the first leftover stored row with a nonzero derived figure is
                            ' reported. Later ones are not read.
                            If fdMiSu <> 0 Then
                                fsYN = "X"

                                ftErrMsgTrsMast(fiEdYear, fiEdMon, fdTmsTrsKey2, 0, 0, fdYSum, fdYSum2)
                                Exit For
                            End If

                        Next

                    End If

CloseReaders:
                    odrSetA.Close()
                    odrSetB.Close()

                End If

            End If

            ' Writes the status for form row X into the matching TrsMast result box.
            If X = 1 Then ChtTrs01Txt.Text = fsYN

            If X = 2 Then ChtTrs02Txt.Text = fsYN

            If X = 3 Then ChtTrs03Txt.Text = fsYN

            If X = 4 Then ChtTrs04Txt.Text = fsYN

            If X = 5 Then ChtTrs05Txt.Text = fsYN

            If X = 6 Then ChtTrs06Txt.Text = fsYN

            If X = 7 Then ChtTrs07Txt.Text = fsYN

            If X = 8 Then ChtTrs08Txt.Text = fsYN

            If X = 9 Then ChtTrs09Txt.Text = fsYN

            If X = 10 Then ChtTrs10Txt.Text = fsYN

            If X = 11 Then ChtTrs11Txt.Text = fsYN

            If X = 12 Then ChtTrs12Txt.Text = fsYN

            GtDoEvents()

        Next X

    End Sub

End Class
