' Builds the text of master-check error reports by appending one section per faulty record to the
' form-level string fsErrMsg. Each method writes a header with the year and month, then
' identifying lines for the record's key or keys, then two lines that set the previous-month
' values beside the initial values. Keys are resolved to display numbers by lookup functions, and
' names are read from GsCdeName (plus GsCdeKyg for products) right after each lookup. When a
' lookup returns 0, the raw key is printed instead. Nothing here clears fsErrMsg, so the caller
' must reset it before starting a new report and decides when to show it.
Partial Public Class MastChkFrm
    Inherits System.Windows.Forms.Form

#Region " 폼 변수 "
    '>> 오류 메세지
#End Region

    '====================================================================================================

#Region " 마스터 체크 에러 메시지 "
    ''' <summary>
    ''' Appends a product-stock section. The header pads year and month to fixed widths by prefixing
    ''' zeros and keeping the right-hand characters, e.g. iMon 3 gives "003" and then "03", and
    ''' iYear 2024 gives "00002024" and then "2024".
    ''' </summary>
    Private Sub ftErrMsgGdsMast(ByVal iYear As Integer, ByVal iMon As Integer, _
                                ByVal fcGkey As Decimal, ByVal fcYsu As Decimal, ByVal fcYsu2 As Decimal, _
                                ByVal fnYsu As Decimal, ByVal fnYsu2 As Decimal)

        ' fsGsno is assigned only when the lookup succeeds, and it is used only inside that
        ' branch.
        Dim fdGsno As Decimal, fsGsno As String

        '>> 상품 재고
        fsErrMsg = fsErrMsg & vbCrLf & "> 상품 재고 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf

        '>> 상품번호
        fdGsno = GcGSkeyToGSno(fcGkey)
        ' A nonzero result means the key resolved to a product number. A result of 0 falls back to
        ' printing the raw key, so the section still identifies the record.
        If fdGsno <> 0 Then
            ' The formatted number is cut into slices at positions 1, 4 and 7 with lengths 3, 3
            ' and 4, covering ten characters. For example, "1234567890" prints as "123-456-7890".
            fsGsno = GsNos10(fdGsno, 0)
            fsErrMsg = fsErrMsg & "   상품번호: " & GsMid(fsGsno, 1, 3) & "-" & GsMid(fsGsno, 4, 3) & "-" & GsMid(fsGsno, 7, 4) & vbCrLf
            ' The name fields are read immediately after the lookup, with no other lookup in
            ' between. Inserting another lookup before this line could change which record's name
            ' is printed.
            fsErrMsg = fsErrMsg & "   상 품 명: " & GsCdeName & " " & GsCdeKyg & vbCrLf
        Else
            fsErrMsg = fsErrMsg & "   상품-Key: " & fcGkey & vbCrLf
        End If

        '>> 전월재고
        fsErrMsg = fsErrMsg & "   전월재고: " & GsCurToString122(fcYsu, 0) & ", " & GsCurToString122(fcYsu2, 0) & vbCrLf

        '>> 초기재고
        fsErrMsg = fsErrMsg & "   초기재고: " & GsCurToString122(fnYsu, 0) & ", " & GsCurToString122(fnYsu2, 0) & vbCrLf

    End Sub

    '----------------------------------------------------------------------------------------------------

    Private Sub ftErrMsgPsnMast(ByVal iYear As Integer, ByVal iMon As Integer, _
                                ByVal fcPkey As Decimal, ByVal fcYmiji As Decimal, ByVal fcYmisu As Decimal, _
                                ByVal fnYmiji As Decimal, ByVal fnYmisu As Decimal)

        ' Employee-balance section. It has the same layout as the product section, but the
        ' resolved number is printed as a plain decimal with no grouping.
        Dim fdPsno As Decimal

        '>> 사원 잔액
        fsErrMsg = fsErrMsg & vbCrLf & "> 사원 잔액 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf

        '>> 사원번호
        fdPsno = GcPSkeyToPSno(fcPkey)
        ' 0 from the lookup means the key did not resolve, so only the key line is written and no
        ' name line follows.
        If fdPsno <> 0 Then
            fsErrMsg = fsErrMsg & "   사원번호: " & fdPsno & vbCrLf
            fsErrMsg = fsErrMsg & "   사 원 명: " & GsCdeName & vbCrLf
        Else
            fsErrMsg = fsErrMsg & "   사원-Key: " & fcPkey & vbCrLf
        End If

        '>> 전월잔액
        fsErrMsg = fsErrMsg & "   전월잔액: " & GsCurToString122(fcYmiji, 0) & ", " & GsCurToString122(fcYmisu, 0) & vbCrLf

        '>> 초기잔액
        fsErrMsg = fsErrMsg & "   초기잔액: " & GsCurToString122(fnYmiji, 0) & ", " & GsCurToString122(fnYmisu, 0) & vbCrLf

    End Sub

    '----------------------------------------------------------------------------------------------------

    Private Sub ftErrMsgTrsMast(ByVal iYear As Integer, ByVal iMon As Integer, _
                                ByVal fcTkey As Decimal, ByVal fcYmiji As Decimal, ByVal fcYmisu As Decimal, _
                                ByVal fnYmiji As Decimal, ByVal fnYmisu As Decimal)

        ' Trade-balance section, identical in shape to the employee section but using the
        ' trade-key lookup.
        Dim fdTsno As Decimal

        '>> 거래 잔액
        fsErrMsg = fsErrMsg & vbCrLf & "> 거래 잔액 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf

        '>> 거래번호
        fdTsno = GcTSkeyToTSno(fcTkey)
        ' As in the other sections, the name line is written only when the number resolved.
        If fdTsno <> 0 Then
            fsErrMsg = fsErrMsg & "   거래번호: " & fdTsno & vbCrLf
            fsErrMsg = fsErrMsg & "   거 래 명: " & GsCdeName & vbCrLf
        Else
            fsErrMsg = fsErrMsg & "   거래-Key: " & fcTkey & vbCrLf
        End If

        '>> 전월잔액
        fsErrMsg = fsErrMsg & "   전월잔액: " & GsCurToString122(fcYmiji, 0) & ", " & GsCurToString122(fcYmisu, 0) & vbCrLf

        '>> 초기잔액
        fsErrMsg = fsErrMsg & "   초기잔액: " & GsCurToString122(fnYmiji, 0) & ", " & GsCurToString122(fnYmisu, 0) & vbCrLf

    End Sub

    '----------------------------------------------------------------------------------------------------

    Private Sub ftErrMsgCarMast(ByVal iYear As Integer, ByVal iMon As Integer, _
                                 ByVal fcPkey As Decimal, ByVal fcGkey As Decimal, ByVal fcYsu As Decimal, ByVal fcYsu2 As Decimal, _
                                 ByVal fnYsu As Decimal, ByVal fnYsu2 As Decimal)

        ' Vehicle-stock section with two identity blocks, vehicle first and then product. The
        ' vehicle key is resolved with the same function used for employee keys.
        Dim fdGsno As Decimal, fsGsno As String, fdPsno As Decimal

        '>> 차량 재고
        fsErrMsg = fsErrMsg & vbCrLf & "> 차량 재고 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf

        '>> 차량번호
        fdPsno = GcPSkeyToPSno(fcPkey)
        ' The vehicle name is read here, before the product lookup runs, so this line shows the
        ' vehicle's name rather than the product's.
        If fdPsno <> 0 Then
            fsErrMsg = fsErrMsg & "   차량번호: " & fdPsno & vbCrLf
            fsErrMsg = fsErrMsg & "   차 량 명: " & GsCdeName & vbCrLf
        Else
            fsErrMsg = fsErrMsg & "   차량-Key: " & fcPkey & vbCrLf
        End If

        '>> 상품번호
        fdGsno = GcGSkeyToGSno(fcGkey)
        ' The product lookup follows the vehicle block. The name fields read afterwards belong to
        ' this second lookup.
        If fdGsno <> 0 Then
            fsGsno = GsNos10(fdGsno, 0)
            fsErrMsg = fsErrMsg & "   상품번호: " & GsMid(fsGsno, 1, 3) & "-" & GsMid(fsGsno, 4, 3) & "-" & GsMid(fsGsno, 7, 4) & vbCrLf
            fsErrMsg = fsErrMsg & "   상 품 명: " & GsCdeName & " " & GsCdeKyg & vbCrLf
        Else
            fsErrMsg = fsErrMsg & "   상품-Key: " & fcGkey & vbCrLf
        End If

        '>> 전월재고
        fsErrMsg = fsErrMsg & "   전월재고: " & GsCurToString122(fcYsu, 0) & ", " & GsCurToString122(fcYsu2, 0) & vbCrLf

        '>> 초기재고
        fsErrMsg = fsErrMsg & "   초기재고: " & GsCurToString122(fnYsu, 0) & ", " & GsCurToString122(fnYsu2, 0) & vbCrLf

    End Sub

    '----------------------------------------------------------------------------------------------------

    Private Sub ftErrMsgBnkMast(ByVal iYear As Integer, ByVal iMon As Integer, _
                                  ByVal fcPkey As Decimal, ByVal fcGkey As Decimal, ByVal fcYsu As Decimal, ByVal fcYsu2 As Decimal, _
                                  ByVal fnYsu As Decimal, ByVal fnYsu2 As Decimal)

        ' Warehouse-stock section. The warehouse key goes through GcESkeyToESno with the fixed
        ' argument 107, and the result reuses a variable named fdPsno.
        Dim fdGsno As Decimal, fsGsno As String, fdPsno As Decimal

        '>> 창고 재고
        fsErrMsg = fsErrMsg & vbCrLf & "> 창고 재고 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf

        '>> 창고번호
        fdPsno = GcESkeyToESno(fcPkey, 107)
        ' As with the other keys, a result of 0 prints the raw warehouse key instead of the number
        ' and name.
        If fdPsno <> 0 Then
            fsErrMsg = fsErrMsg & "   창고번호: " & fdPsno & vbCrLf
            fsErrMsg = fsErrMsg & "   창 고 명: " & GsCdeName & vbCrLf
        Else
            fsErrMsg = fsErrMsg & "   창고-Key: " & fcPkey & vbCrLf
        End If

        '>> 상품번호
        fdGsno = GcGSkeyToGSno(fcGkey)
        If fdGsno <> 0 Then
            fsGsno = GsNos10(fdGsno, 0)
            fsErrMsg = fsErrMsg & "   상품번호: " & GsMid(fsGsno, 1, 3) & "-" & GsMid(fsGsno, 4, 3) & "-" & GsMid(fsGsno, 7, 4) & vbCrLf
            fsErrMsg = fsErrMsg & "   상 품 명: " & GsCdeName & " " & GsCdeKyg & vbCrLf
        Else
            fsErrMsg = fsErrMsg & "   상품-Key: " & fcGkey & vbCrLf
        End If

        '>> 전월재고
        fsErrMsg = fsErrMsg & "   전월재고: " & GsCurToString122(fcYsu, 0) & ", " & GsCurToString122(fcYsu2, 0) & vbCrLf

        '>> 초기재고
        fsErrMsg = fsErrMsg & "   초기재고: " & GsCurToString122(fnYsu, 0) & ", " & GsCurToString122(fnYsu2, 0) & vbCrLf

    End Sub

    '----------------------------------------------------------------------------------------------------

    Private Sub ftErrMsgExtMast(ByVal iYear As Integer, ByVal iMon As Integer, _
                                  ByVal fcCht As Integer, ByVal fcTkey As Decimal, ByVal fcGkey As Decimal, ByVal fcYsu As Decimal, ByVal fcYsu2 As Decimal, _
                                  ByVal fnYsu As Decimal, ByVal fnYsu2 As Decimal)

        ' Stock section whose header is chosen by fcCht. Values 3 through 9 each select one
        ' header.
        Dim fdTsno As Decimal, fdGsno As Decimal, fsGsno As String

        ' The tests are separate and the values distinct, so at most one header is written. Any
        ' fcCht outside 3–9 writes no header, and the lines below then run on directly after the
        ' previous section's text.
        If fcCht = 3 Then
            '>> 미송 재고
            fsErrMsg = fsErrMsg & vbCrLf & "> 미송 재고 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf
        End If
        If fcCht = 4 Then
            '>> 미착 재고
            fsErrMsg = fsErrMsg & vbCrLf & "> 미착 재고 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf
        End If
        If fcCht = 5 Then
            '>> 차입 재고
            fsErrMsg = fsErrMsg & vbCrLf & "> 차입 재고 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf
        End If
        If fcCht = 6 Then
            '>> 대여 재고
            fsErrMsg = fsErrMsg & vbCrLf & "> 대여 재고 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf
        End If
        If fcCht = 7 Then
            '>> 반품 재고
            fsErrMsg = fsErrMsg & vbCrLf & "> 반품 재고 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf
        End If
        If fcCht = 8 Then
            '>> 파손 재고
            fsErrMsg = fsErrMsg & vbCrLf & "> 파손 재고 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf
        End If
        If fcCht = 9 Then
            '>> 손실 재고
            fsErrMsg = fsErrMsg & vbCrLf & "> 손실 재고 [" & GsRight("0000" & iYear, 4) & "-" & GsRight("00" & iMon, 2) & "] --------------------" & vbCrLf
        End If

        '>> 거래번호
        If fcTkey = 0 Then
        Else
            ' Only a nonzero trade key is looked up. With fcTkey 0 the whole trade block is
            ' skipped, unlike a nonzero key that fails to resolve, which still prints its raw
            ' value.
            fdTsno = GcTSkeyToTSno(fcTkey)
            If fdTsno <> 0 Then
                fsErrMsg = fsErrMsg & "   거래번호: " & fdTsno & vbCrLf
                fsErrMsg = fsErrMsg & "   거 래 명: " & GsCdeName & vbCrLf
            Else
                fsErrMsg = fsErrMsg & "   거래-Key: " & fcTkey & vbCrLf
            End If
        End If

        '>> 상품번호
        fdGsno = GcGSkeyToGSno(fcGkey)
        ' The product block always runs, whether or not a trade block was written. It follows the
        ' same resolved-number-or-raw-key rule as the other sections.
        If fdGsno <> 0 Then
            fsGsno = GsNos10(fdGsno, 0)
            fsErrMsg = fsErrMsg & "   상품번호: " & GsMid(fsGsno, 1, 3) & "-" & GsMid(fsGsno, 4, 3) & "-" & GsMid(fsGsno, 7, 4) & vbCrLf
            fsErrMsg = fsErrMsg & "   상 품 명: " & GsCdeName & " " & GsCdeKyg & vbCrLf
        Else
            fsErrMsg = fsErrMsg & "   상품-Key: " & fcGkey & vbCrLf
        End If

        '>> 전월재고
        fsErrMsg = fsErrMsg & "   전월재고: " & GsCurToString122(fcYsu, 0) & ", " & GsCurToString122(fcYsu2, 0) & vbCrLf

        '>> 초기재고
        fsErrMsg = fsErrMsg & "   초기재고: " & GsCurToString122(fnYsu, 0) & ", " & GsCurToString122(fnYsu2, 0) & vbCrLf

    End Sub
#End Region

End Class
