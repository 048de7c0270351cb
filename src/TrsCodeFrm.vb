''' <summary>
''' Shows one trading-partner record, looked up by the number in GcTrsCodeNos, and opens purchase or
''' sales screens for that partner. On load the form sets the shared flag GiRunTrsCode to 1 and runs
''' ftDisplayTrsCode. That method reads the partner row, joined to its assigned employee, and copies
''' the fields into labels. The two buttons then depend on that result: they read back TrsIoLbl to
''' choose the purchase ("매입") or sales ("매출") path, and TrsNoLbl for the partner number. They fill
''' month-to-date globals and call a launch method on mdiMain. Closing the form sets GiRunTrsCode
''' back to 0, so the flag is 1 only while this form is open.
''' </summary>
Public Class TrsCodeFrm

    Private Sub TrsCodeFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        ' The flag is set before ftDisplayTrsCode runs, so it already reads 1 during the query and
        ' label fill. The Closed handler is the only place in this form that sets it back to 0.
        GiRunTrsCode = 1
        ' Must run before either button is used, because both button handlers take the partner
        ' number and the purchase/sales choice from labels this call fills.
        Call ftDisplayTrsCode()
    End Sub

    Private Sub TrsCodeFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Pairs with the assignment in Load. Closing through ChtExitCmd or any other way reaches
        ' this handler.
        GiRunTrsCode = 0
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub TrsIlboCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrsIlboCmd.Click
        ' Each branch compares the trimmed label text exactly. ftDisplayTrsCode writes only "매입"
        ' or "매출" into this label, so at most one branch runs. If no record was found, the label
        ' keeps its earlier text and neither branch may match.
        If Trim(TrsIoLbl.Text) = "매입" Then
            ' Val reads the leading number in the label text. TrsNoLbl holds TcdNo as text, so
            ' "1205" gives 1205, and an empty label gives 0.
            GoMipIlboNos = Val(TrsNoLbl.Text)
            ' The start date always uses day 1 and the end date uses the current day, giving a
            ' month-to-date range. For example, GiMon 3 and GiDay 17 give the 1st through the 17th
            ' of month 3 of GiYear.
            GsMipIlboStDate = GsDate8(GiYear, GiMon, 1, 0, 0)           ' 문자형 날자로 변환 : yyyymmdd
            GsMipIlboEdDate = GsDate8(GiYear, GiMon, GiDay, 0, 0)       ' 문자형 날자로 변환 : yyyymmdd
            ' The partner number and both dates are assigned before this call, so they already
            ' hold this partner's values when GtRunMipIlbo(0) runs.
            mdiMain.GtRunMipIlbo(0)
        End If
        ' This is a separate If rather than ElseIf. Both tests read the same label text, which
        ' cannot equal both strings, so running both checks cannot launch two screens.
        If Trim(TrsIoLbl.Text) = "매출" Then
            GoMchIlboNos = Val(TrsNoLbl.Text)
            GsMchIlboStDate = GsDate8(GiYear, GiMon, 1, 0, 0)           ' 문자형 날자로 변환 : yyyymmdd
            GsMchIlboEdDate = GsDate8(GiYear, GiMon, GiDay, 0, 0)       ' 문자형 날자로 변환 : yyyymmdd
            ' Same sequence as the purchase branch, but using the sales globals and GtRunMchIlbo.
            mdiMain.GtRunMchIlbo(0)
        End If
    End Sub

    Private Sub TrsWnjgCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrsWnjgCmd.Click
        ' Mirrors the TrsIlboCmd handler. Only the set of globals and the launch method differ
        ' (Wnjg instead of Ilbo). The same label checks and month-to-date range apply.
        If Trim(TrsIoLbl.Text) = "매입" Then
            GoMipWnjgNos = Val(TrsNoLbl.Text)
            GsMipWnjgStDate = GsDate8(GiYear, GiMon, 1, 0, 0)           ' 문자형 날자로 변환 : yyyymmdd
            GsMipWnjgEdDate = GsDate8(GiYear, GiMon, GiDay, 0, 0)       ' 문자형 날자로 변환 : yyyymmdd
            ' The partner number and dates are assigned first, so they are in place when
            ' GtRunMipWnjg(0) runs.
            mdiMain.GtRunMipWnjg(0)
        End If
        If Trim(TrsIoLbl.Text) = "매출" Then
            GoMchWnjgNos = Val(TrsNoLbl.Text)
            GsMchWnjgStDate = GsDate8(GiYear, GiMon, 1, 0, 0)           ' 문자형 날자로 변환 : yyyymmdd
            GsMchWnjgEdDate = GsDate8(GiYear, GiMon, GiDay, 0, 0)       ' 문자형 날자로 변환 : yyyymmdd
            ' Sales counterpart. It fills the GsMchWnjg dates and GoMchWnjgNos before calling
            ' GtRunMchWnjg(0).
            mdiMain.GtRunMchWnjg(0)
        End If
    End Sub

    ''' <summary>
    ''' Runs one query for partner number GcTrsCodeNos and reads every returned row into locals. A
    ''' later row overwrites earlier values, so the last row read is what gets shown. The labels
    ''' change only when at least one row came back.
    ''' </summary>
    Private Sub ftDisplayTrsCode()

        ' The left outer join keeps the partner row even when TcdPsnKey matches no PsnCode row. In
        ' that case PcdKey, PcdNo and PcdName come back null, and the loop turns them into 0 and
        ' "". The partner number is joined into the text with no quotes, so TcdNo is compared to
        ' it as a number.
        GAdoCmd.CommandText = " Select  TcdKey, TcdIO, TcdNo, " & _
         "         TcdName, TcdPsn, TcdHanja, TcdJumin, TcdDepyo, " & _
         "         TcdHomePage, TcdEmail, TcdUpjong, " & _
         "         TcdTax, TcdBirthSel, TcdBirth, " & _
         "         TcdSaupNo, TcdUpte, TcdJongmok, TcdPost, TcdJuso, " & _
         "         TcdTele1, TcdTele2, TcdMbTele, TcdFax, " & _
         "         TcdHpost, TcdHjuso, TcdHtele1, TcdHtele2, " & _
         "         TcdDamdang, TcdDamTele, TcdCompNo, TcdJangbi, " & _
         "         TcdDegree, TcdPanme, TcdPrisKey, TcdKyoljeKey, " & _
         "         TcdBank, TcdBankNo, TcdBankPsn, " & _
         "         TcdKyolSel, TcdJangryo, TcdSugumDay, TcdSugumDcGbn, TcdSugumDc, " & _
         "         TcdSel1, TcdSel2, TcdSel3, " & _
         "         TcdPsnKey, TcdGrubKey, TcdJiyokKey, TcdUpjongKey, " & _
         "         TcdBonusKey, TcdBuru1Key, TcdBuru2Key, TcdBuru3Key, " & _
         "         TcdStDate, TcdEdDate, TcdFirst, TcdLast, " & _
         "         TcdInDate, TcdUpDate, TcdBigo1, " & _
         "         TcdBigo2, TcdWrtDate, TcdWrtTime, " & _
         "         TcdSss1, TcdSss2, TcdSss3, TcdSss4, TcdSss5, " & _
         "         TcdSss6, TcdSss7, TcdSss8, TcdSss9, TcdSss10, " & _
         "         PcdKey, PcdNo, PcdName " & _
         " from    TrsCode Left Outer Join PsnCode On TcdPsnKey=PcdKey " & _
         " Where   TcdNo=" & GcTrsCodeNos & " "

        ' The reader runs the shared GAdoCmd whose CommandText was just replaced. It is closed
        ' only after the loop has finished.
        Dim GdRd As SqlServerCe.SqlCeDataReader = GAdoCmd.ExecuteReader
        ' One variable is reused for each column's ordinal in turn.
        Dim iCol As Integer

        ' One local per selected column. Keys and amounts use Decimal, and flag or code columns
        ' use Integer or Long.
        Dim dblTcdKey, dblTcdNo As Decimal
        Dim iTcdIO As Integer
        Dim lngTcdTax As Integer
        Dim strTcdName As String
        Dim dblTcdPsnKey, dblTcdGrubKey, dblTcdJiyokKey, dblTcdUpjongKey As Decimal
        Dim strTcdPsn, strTcdHanja, strTcdJumin As String
        Dim strTcdDepyo, strTcdHomePage, strTcdEmail, strTcdUpjong As String
        Dim strTcdBirthSel, strTcdBirth, strTcdSaupNo As String
        Dim strTcdUpte, strTcdJongmok, strTcdPost, strTcdJuso As String
        Dim strTcdTele1, strTcdTele2, strTcdMbtele, strTcdFax As String
        Dim strTcdHpost, strTcdHjuso, strTcdHtele1, strTcdHtele2 As String
        Dim strTcdDamdang, strTcdDamTele, strTcdCompNo, strTcdJangbi As String
        Dim lngTcdDegree As Long
        Dim dblTcdPanme As Decimal
        Dim dblTcdPrisKey As Decimal
        Dim dblTcdKyoljeKey As Decimal
        Dim strTcdBank, strTcdBankNo, strTcdBankPsn As String
        Dim strTcdKyolSel, strTcdJangryo As String
        Dim lngTcdSugumDay As Long
        Dim lngTcdSugumDcGbn As Long
        Dim dblTcdSugumDc As Decimal
        Dim dblTcdBonusKey, dblTcdBuru1Key, dblTcdBuru2Key, dblTcdBuru3Key As Decimal
        Dim strTcdStDate, strTcdEdDate, strTcdFirst, strTcdLast As String
        Dim strTcdInDate, strTcdUpDate As String
        Dim strTcdBigo1, strTcdBigo2, strTcdWrtDate, strTcdWrtTime As String
        Dim lngTcdSel1, lngTcdSel2, lngTcdSel3 As Long
        Dim lngTcdSss1, lngTcdSss2, lngTcdSss3, lngTcdSss4, lngTcdSss5, lngTcdSss6 As Long
        Dim lngTcdSss7, lngTcdSss8, lngTcdSss9, lngTcdSss10 As Long
        Dim dblPcdKey As Decimal
        Dim lngPcdNo As Long
        Dim strPcdName As String
        Dim lngRcdCount As Long

        ' Every local is reset before reading. If the query returns no rows, the loop body never
        ' runs, lngRcdCount stays 0, and the later block that writes labels is skipped.
        lngRcdCount = 0
        dblTcdKey = 0
        iTcdIO = 0
        lngTcdTax = 0
        dblTcdNo = 0
        strTcdName = ""
        dblTcdPsnKey = 0
        dblTcdGrubKey = 0
        dblTcdJiyokKey = 0
        dblTcdUpjongKey = 0
        lngTcdDegree = 0
        dblTcdPanme = 0
        lngTcdSugumDay = 0
        lngTcdSugumDcGbn = 0
        dblTcdSugumDc = 0
        lngTcdSel1 = 0
        lngTcdSel2 = 0
        lngTcdSel3 = 0
        strTcdPsn = ""
        strTcdHanja = ""
        strTcdJumin = ""
        strTcdDepyo = ""
        strTcdHomePage = ""
        strTcdEmail = ""
        strTcdUpjong = ""
        strTcdBirthSel = ""
        strTcdBirth = ""
        strTcdSaupNo = ""
        strTcdUpte = ""
        strTcdJongmok = ""
        strTcdJuso = ""
        strTcdTele1 = ""
        strTcdTele2 = ""
        strTcdMbtele = ""
        strTcdFax = ""
        strTcdHjuso = ""
        strTcdHtele1 = ""
        strTcdHtele2 = ""
        strTcdDamdang = ""
        strTcdDamTele = ""
        strTcdCompNo = ""
        strTcdJangbi = ""
        strTcdBank = ""
        strTcdBankNo = ""
        strTcdBankPsn = ""
        strTcdKyolSel = ""
        strTcdJangryo = ""
        strTcdStDate = ""
        strTcdEdDate = ""
        strTcdFirst = ""
        strTcdLast = ""
        strTcdInDate = ""
        strTcdUpDate = ""
        strTcdBigo1 = ""
        strTcdBigo2 = ""
        strTcdWrtDate = ""
        strTcdWrtTime = ""
        lngTcdSss1 = 0
        lngTcdSss2 = 0
        lngTcdSss3 = 0
        lngTcdSss4 = 0
        lngTcdSss5 = 0
        lngTcdSss6 = 0
        lngTcdSss7 = 0
        lngTcdSss8 = 0
        lngTcdSss9 = 0
        lngTcdSss10 = 0
        iCol = 0
        dblPcdKey = 0
        lngPcdNo = 0
        strPcdName = ""

        ' Each column is handled the same way: look up its ordinal by name, test for null, then
        ' convert the value or use 0 or "". Columns are looked up by name rather than position, so
        ' reordering the SELECT list does not break the reads.
        While GdRd.Read()

            ' This count is the only thing that decides, after the loop, whether the labels are
            ' filled.
            lngRcdCount = lngRcdCount + 1
            ' GetOrdinal throws IndexOutOfRangeException if the name is not in the SELECT list.
            ' Any column added here must also be added to the query text.
            iCol = GdRd.GetOrdinal("TcdKey")
            ' IsDBNull returns a Boolean, and its text is "False" for a non-null value. So the
            ' conversion runs only for non-null columns, and null falls to the default.
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdKey = CType(GdRd.GetValue(iCol), Decimal)         ' 마스타에서 가져오는것은 : 숫자,문자,날자(숫자로),로직 
            Else
                dblTcdKey = 0
            End If

            iCol = GdRd.GetOrdinal("TcdIO")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                ' Drives the purchase/sales label: 0 shows "매입", and any other value shows "매출".
                iTcdIO = CType(GdRd.GetValue(iCol), Integer)            ' 매입/매출구분
            Else
                iTcdIO = 0
            End If

            iCol = GdRd.GetOrdinal("TcdNo")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdNo = CType(GdRd.GetValue(iCol), Decimal)          ' 코드순차증가(새로발생코드부여)
            Else
                dblTcdNo = 0
            End If

            iCol = GdRd.GetOrdinal("TcdName")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                ' String columns use GetString and are trimmed, so padded fixed-width text shows
                ' without trailing spaces.
                strTcdName = Trim(GdRd.GetString(iCol))                 ' 거래처명
            Else
                strTcdName = ""
            End If

            iCol = GdRd.GetOrdinal("TcdPsn")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdPsn = Trim(GdRd.GetString(iCol))                  ' 개인법인구분
            Else
                strTcdPsn = ""
            End If

            iCol = GdRd.GetOrdinal("TcdHanja")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdHanja = Trim(GdRd.GetString(iCol))                ' 거래처한자이름(법인대표자)
            Else
                strTcdHanja = ""
            End If

            iCol = GdRd.GetOrdinal("TcdJumin")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdJumin = Trim(GdRd.GetString(iCol))                ' 주민번호
            Else
                strTcdJumin = ""
            End If

            iCol = GdRd.GetOrdinal("TcdDepyo")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdDepyo = Trim(GdRd.GetString(iCol))                ' 거래처대표전화
            Else
                strTcdDepyo = ""
            End If

            iCol = GdRd.GetOrdinal("TcdHomePage")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdHomePage = Trim(GdRd.GetString(iCol))             ' 거래처홈페이지
            Else
                strTcdHomePage = ""
            End If

            iCol = GdRd.GetOrdinal("TcdEmail")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdEmail = Trim(GdRd.GetString(iCol))                ' 거래처이메일
            Else
                strTcdEmail = ""
            End If

            iCol = GdRd.GetOrdinal("TcdUpjong")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdUpjong = Trim(GdRd.GetString(iCol))               ' 거래처업종
            Else
                strTcdUpjong = ""
            End If

            iCol = GdRd.GetOrdinal("TcdTax")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdTax = CType(GdRd.GetValue(iCol), Integer)        ' 부가세적용이면1
            Else
                lngTcdTax = 0
            End If

            iCol = GdRd.GetOrdinal("TcdBirthSel")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdBirthSel = Trim(GdRd.GetString(iCol))             ' 생년월일구분
            Else
                strTcdBirthSel = ""
            End If

            iCol = GdRd.GetOrdinal("TcdBirth")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdBirth = Trim(GdRd.GetString(iCol))                ' 생년월일
            Else
                strTcdBirth = ""
            End If

            iCol = GdRd.GetOrdinal("TcdSaupNo")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                ' Kept as stored digits here. The dashes are inserted only when the label is
                ' filled.
                strTcdSaupNo = Trim(GdRd.GetString(iCol))               ' 사업자번호
            Else
                strTcdSaupNo = ""
            End If

            iCol = GdRd.GetOrdinal("TcdUpte")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdUpte = Trim(GdRd.GetString(iCol))                 ' 거래처업태
            Else
                strTcdUpte = ""
            End If

            iCol = GdRd.GetOrdinal("TcdJongmok")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdJongmok = Trim(GdRd.GetString(iCol))
            Else
                strTcdJongmok = ""
            End If

            iCol = GdRd.GetOrdinal("TcdPost")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdPost = Trim(GdRd.GetString(iCol))                 ' 거래처우편번호
            Else
                strTcdPost = ""
            End If

            iCol = GdRd.GetOrdinal("TcdJuso")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdJuso = Trim(GdRd.GetString(iCol))                 ' 거래처주소
            Else
                strTcdJuso = ""
            End If

            iCol = GdRd.GetOrdinal("TcdTele1")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdTele1 = Trim(GdRd.GetString(iCol))                ' 거래처전화번호1
            Else
                strTcdTele1 = ""
            End If

            iCol = GdRd.GetOrdinal("TcdTele2")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdTele2 = Trim(GdRd.GetString(iCol))
            Else
                strTcdTele2 = ""
            End If

            iCol = GdRd.GetOrdinal("TcdMbTele")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdMbTele = Trim(GdRd.GetString(iCol))               ' 거래처전화번호3
            Else
                strTcdMbTele = ""
            End If

            iCol = GdRd.GetOrdinal("TcdFax")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdFax = Trim(GdRd.GetString(iCol))
            Else
                strTcdFax = ""
            End If

            iCol = GdRd.GetOrdinal("TcdHpost")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdHpost = Trim(GdRd.GetString(iCol))
            Else
                strTcdHpost = ""
            End If

            iCol = GdRd.GetOrdinal("TcdHjuso")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdHjuso = Trim(GdRd.GetString(iCol))
            Else
                strTcdHjuso = ""
            End If

            iCol = GdRd.GetOrdinal("TcdHtele1")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdHtele1 = Trim(GdRd.GetString(iCol))
            Else
                strTcdHtele1 = ""
            End If

            iCol = GdRd.GetOrdinal("TcdHtele2")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdHtele2 = Trim(GdRd.GetString(iCol))
            Else
                strTcdHtele2 = ""
            End If

            iCol = GdRd.GetOrdinal("TcdDamdang")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdDamdang = Trim(GdRd.GetString(iCol))              ' 거래처담당자
            Else
                strTcdDamdang = ""
            End If

            iCol = GdRd.GetOrdinal("TcdDamTele")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdDamTele = Trim(GdRd.GetString(iCol))
            Else
                strTcdDamTele = ""
            End If

            iCol = GdRd.GetOrdinal("TcdCompNo")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdCompNo = Trim(GdRd.GetString(iCol))
            Else
                strTcdCompNo = ""
            End If

            iCol = GdRd.GetOrdinal("TcdJangbi")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdJangbi = Trim(GdRd.GetString(iCol))
            Else
                strTcdJangbi = ""
            End If

            iCol = GdRd.GetOrdinal("TcdDegree")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                ' Status code. Later, 99, 91 and 92 each map to a status text, and any other value
                ' leaves the status label blank.
                lngTcdDegree = CType(GdRd.GetValue(iCol), Long)         ' 거래처사용여부
            Else
                lngTcdDegree = 0
            End If

            iCol = GdRd.GetOrdinal("TcdPanme")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdPanme = CType(GdRd.GetValue(iCol), Decimal)
            Else
                dblTcdPanme = 0
            End If

            iCol = GdRd.GetOrdinal("TcdPrisKey")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdPrisKey = CType(GdRd.GetValue(iCol), Decimal)    '  판매및특판가격구분
            Else
                dblTcdPrisKey = 0
            End If

            iCol = GdRd.GetOrdinal("TcdKyoljeKey")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdKyoljeKey = CType(GdRd.GetValue(iCol), Decimal)   ' 거래처결제방법키
            Else
                dblTcdKyoljeKey = 0
            End If

            iCol = GdRd.GetOrdinal("TcdBank")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdBank = Trim(GdRd.GetString(iCol))                 ' 거래처계좌번호은행명
            Else
                strTcdBank = ""
            End If

            iCol = GdRd.GetOrdinal("TcdBankNo")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdBankNo = Trim(GdRd.GetString(iCol))               ' 거래처계좌번호
            Else
                strTcdBankNo = ""
            End If

            iCol = GdRd.GetOrdinal("TcdBankPsn")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdBankPsn = Trim(GdRd.GetString(iCol))              ' 거래처계좌 예금주
            Else
                strTcdBankPsn = ""
            End If

            iCol = GdRd.GetOrdinal("TcdKyolSel")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdKyolSel = Trim(GdRd.GetString(iCol))
            Else
                strTcdKyolSel = ""
            End If

            iCol = GdRd.GetOrdinal("TcdJangryo")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdJangryo = Trim(GdRd.GetString(iCol))
            Else
                strTcdJangryo = ""
            End If

            iCol = GdRd.GetOrdinal("TcdSugumDay")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSugumDay = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSugumDay = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSugumDcGbn")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSugumDcGbn = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSugumDcGbn = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSugumDc")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdSugumDc = CType(GdRd.GetValue(iCol), Decimal)
            Else
                dblTcdSugumDc = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSel1")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSel1 = CType(GdRd.GetValue(iCol), Long)      ' 추가사용 필드1
            Else
                lngTcdSel1 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSel2")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                ' TcdSel2 chooses the price-tier text shown in TrsPrisLbl, from 1 to 7. TcdPrisKey
                ' is read but does not drive that label.
                lngTcdSel2 = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSel2 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSel3")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSel3 = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSel3 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdPsnKey")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                ' This is the join key to PsnCode. The employee number and name read below come
                ' from the row it matches.
                dblTcdPsnKey = CType(GdRd.GetValue(iCol), Decimal)      ' 담당자 사원의 키
            Else
                dblTcdPsnKey = 0
            End If

            iCol = GdRd.GetOrdinal("TcdGrubKey")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdGrubKey = CType(GdRd.GetValue(iCol), Decimal)     ' 거래처 계정그룹분류키
            Else
                dblTcdGrubKey = 0
            End If

            iCol = GdRd.GetOrdinal("TcdJiyokKey")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdJiyokKey = CType(GdRd.GetValue(iCol), Decimal)    ' 거래처 지역
            Else
                dblTcdJiyokKey = 0
            End If

            iCol = GdRd.GetOrdinal("TcdUpjongKey")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdUpjongKey = CType(GdRd.GetValue(iCol), Decimal)   ' 거래처 업종
            Else
                dblTcdUpjongKey = 0
            End If

            iCol = GdRd.GetOrdinal("TcdBonusKey")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdBonusKey = CType(GdRd.GetValue(iCol), Decimal)    ' 영업보너스비율
            Else
                dblTcdBonusKey = 0
            End If

            iCol = GdRd.GetOrdinal("TcdBuru1Key")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdBuru1Key = CType(GdRd.GetValue(iCol), Decimal)    ' 수당1비율
            Else
                dblTcdBuru1Key = 0
            End If

            iCol = GdRd.GetOrdinal("TcdBuru2Key")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdBuru2Key = CType(GdRd.GetValue(iCol), Decimal)    ' 수당2비율
            Else
                dblTcdBuru2Key = 0
            End If

            iCol = GdRd.GetOrdinal("TcdBuru3Key")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                dblTcdBuru3Key = CType(GdRd.GetValue(iCol), Decimal)    ' 수당3비율
            Else
                dblTcdBuru3Key = 0
            End If

            iCol = GdRd.GetOrdinal("TcdStDate")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdStDate = Trim(GdRd.GetString(iCol))             ' 거래개시일자
            Else
                strTcdStDate = ""
            End If

            iCol = GdRd.GetOrdinal("TcdEdDate")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdEdDate = Trim(GdRd.GetString(iCol))             ' 거래종료일자
            Else
                strTcdEdDate = ""
            End If

            iCol = GdRd.GetOrdinal("TcdFirst")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdFirst = Trim(GdRd.GetString(iCol))                ' 등록사원
            Else
                strTcdFirst = ""
            End If

            iCol = GdRd.GetOrdinal("TcdLast")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdLast = Trim(GdRd.GetString(iCol))                 ' 변경사원
            Else
                strTcdLast = ""
            End If

            iCol = GdRd.GetOrdinal("TcdInDate")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdInDate = Trim(GdRd.GetString(iCol))               ' 처음생성일자
            Else
                strTcdInDate = ""
            End If

            iCol = GdRd.GetOrdinal("TcdUpDate")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdUpDate = Trim(GdRd.GetString(iCol))               ' 마지막변경
            Else
                strTcdUpDate = ""
            End If

            iCol = GdRd.GetOrdinal("TcdBigo1")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdBigo1 = Trim(GdRd.GetString(iCol))                ' 참고사항
            Else
                strTcdBigo1 = ""
            End If

            iCol = GdRd.GetOrdinal("TcdBigo2")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdBigo2 = Trim(GdRd.GetString(iCol))
            Else
                strTcdBigo2 = ""
            End If

            iCol = GdRd.GetOrdinal("TcdWrtDate")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdWrtDate = Trim(GdRd.GetString(iCol))              ' 입력날자
            Else
                strTcdWrtDate = ""
            End If

            iCol = GdRd.GetOrdinal("TcdWrtTime")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strTcdWrtTime = Trim(GdRd.GetString(iCol))              ' 입력시간
            Else
                strTcdWrtTime = ""
            End If

            iCol = GdRd.GetOrdinal("TcdSss1")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSss1 = CType(GdRd.GetValue(iCol), Long)         ' 추가사용 필드1
            Else
                lngTcdSss1 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSss2")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSss2 = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSss2 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSss3")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSss3 = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSss3 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSss4")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSss4 = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSss4 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSss5")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSss5 = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSss5 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSss6")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSss6 = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSss6 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSss7")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSss7 = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSss7 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSss8")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSss8 = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSss8 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSss9")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSss9 = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSss9 = 0
            End If

            iCol = GdRd.GetOrdinal("TcdSss10")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngTcdSss10 = CType(GdRd.GetValue(iCol), Long)
            Else
                lngTcdSss10 = 0
            End If

            iCol = GdRd.GetOrdinal("PcdKey")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                ' These three columns come from the joined PsnCode table. They are null when no
                ' employee matched, which shows as employee number 0 and an empty name.
                dblPcdKey = CType(GdRd.GetValue(iCol), Decimal)         ' 사원코드KeY
            Else
                dblPcdKey = 0
            End If

            iCol = GdRd.GetOrdinal("PcdNo")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                lngPcdNo = CType(GdRd.GetValue(iCol), Long)             ' 사원번호
            Else
                lngPcdNo = 0
            End If

            iCol = GdRd.GetOrdinal("PcdName")
            If GdRd.IsDBNull(iCol).ToString = "False" Then
                strPcdName = Trim(GdRd.GetString(iCol))                 ' 사원명
            Else
                strPcdName = ""
            End If

        End While     ' While GdRd.Read()    마스터파일 READ

        ' All values needed below are already in locals, so the reader can be closed before any
        ' label is touched.
        GdRd.Close()

        ' With zero rows, every label keeps its previous text. The buttons then test whatever
        ' TrsIoLbl already held.
        If lngRcdCount >= 1 Then
            ' The Decimal is converted to text, for example 1205 becomes "1205". This is the text
            ' the buttons later parse back with Val.
            Me.TrsNoLbl.Text = dblTcdNo
            ' IIf picks one of the two fixed strings. These are the exact values the button
            ' handlers compare against.
            Me.TrsIoLbl.Text = IIf(iTcdIO = 0, "매입", "매출")
            ' The label is cleared first, then at most one of the following tests can match
            ' because the codes differ. For example, 91 shows "중지" and 0 leaves the label blank.
            Me.TrsSeltLbl.Text = ""
            If lngTcdDegree = 99 Then Me.TrsSeltLbl.Text = "폐업"
            If lngTcdDegree = 91 Then Me.TrsSeltLbl.Text = "중지"
            If lngTcdDegree = 92 Then Me.TrsSeltLbl.Text = "보류"

            ' Same clear-then-overwrite pattern for the price tier. For example, TcdSel2 of 4
            ' shows "특판#A", while 0 or 8 leaves the label blank.
            Me.TrsPrisLbl.Text = ""
            If lngTcdSel2 = 1 Then Me.TrsPrisLbl.Text = "판매#A"
            If lngTcdSel2 = 2 Then Me.TrsPrisLbl.Text = "판매#B"
            If lngTcdSel2 = 3 Then Me.TrsPrisLbl.Text = "판매#C"
            If lngTcdSel2 = 4 Then Me.TrsPrisLbl.Text = "특판#A"
            If lngTcdSel2 = 5 Then Me.TrsPrisLbl.Text = "특판#B"
            If lngTcdSel2 = 6 Then Me.TrsPrisLbl.Text = "특판#C"
            If lngTcdSel2 = 7 Then Me.TrsPrisLbl.Text = "소매#A"

            Me.TrsNameLbl.Text = strTcdName
            Me.TrsPsnLbl.Text = strTcdPsn
            ' Splits the business number into 3-2-5 groups, so "1234567890" shows as
            ' "123-45-67890". Mid returns a shorter or empty piece when the text runs out, so
            ' "12345" shows as "123-45-". An empty number shows as "".
            Me.TrsSaupNoLbl.Text = IIf(strTcdSaupNo <> "", Mid(strTcdSaupNo, 1, 3) & "-" & Mid(strTcdSaupNo, 4, 2) & "-" & Mid(strTcdSaupNo, 6, 5), "")
            Me.TrsUptaeLbl.Text = strTcdUpte
            Me.TrsJongmokLbl.Text = strTcdJongmok
            Me.TrsEmailLbl.Text = strTcdEmail
            Me.TrsAddrLbl.Text = strTcdJuso
            Me.TrsTel1Lbl.Text = strTcdTele1
            Me.TrsTel2Lbl.Text = strTcdTele2
            Me.TrsMbTelLbl.Text = strTcdMbTele
            Me.TrsDamLbl.Text = strTcdDamdang
            Me.TrsDamTeleLbl.Text = strTcdDamTele
            Me.TrsBankLbl.Text = strTcdBank
            Me.TrsBankNoLbl.Text = strTcdBankNo
            Me.TrsBankPsnLbl.Text = strTcdBankPsn
            ' The Long is converted to text, so a partner with no matched employee shows "0" here
            ' and an empty name below.
            Me.TrsPsnNoLbl.Text = lngPcdNo
            Me.TrsPsnNameLbl.Text = strPcdName

        End If

    End Sub

End Class
