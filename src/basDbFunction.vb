' Looks up rows of the goods, person, trading-partner and external code tables by number or by
' key. It also computes opening balances, balances at a given chit, stock quantities and price
' sets from the monthly master tables of a SQL Server Compact database. Every function builds its
' SQL as concatenated text, runs it on the shared GAdoCmd command, reads the rows in a loop and
' closes the reader before returning. The return value carries one key, number or amount, and the
' other columns land in this module's public fields for the caller to read right after the call.
' Since those fields are shared, each call overwrites what the previous one left.
Imports System.Data.SqlServerCe    'GSno ---> GSkey, PSno ---> PSkey , ESno ---> ESkey , TSno ---> TSkey


''' <summary>
''' Module members are shared by the whole program, so each field below exists once. Any two calls,
''' nested or in turn, write into the same copies, and a caller must read the fields it needs before
''' making another lookup.
''' </summary>
Module basDbFunction

    ''' <summary>
    ''' Written by all eight code lookups (goods, person, partner and external, in both directions).
    ''' It holds the name from whichever lookup last found a row, so a goods name can be replaced by
    ''' a partner name without warning.
    ''' </summary>
    Public GsCdeName As String            'Common Data Table의 Outpur Name 
    Public GsCdeKyg As String            '-
    ''' <summary>
    ''' Trimmed GcdBarcode from the goods lookups, or an empty string when the column is null.
    ''' </summary>
    Public GsCdeBarcode As String
    ''' <summary>
    ''' Filled from GcdTax through CType to Integer, which rounds a fractional value to the nearest
    ''' even whole number and throws on overflow. GiCdeZtax below follows the same rule from
    ''' GcdZtax.
    ''' </summary>
    Public GiCdeTax As Integer            '-
    Public GiCdeZtax As Integer
    Public GiCdePsel1 As Integer               'GDS인 경우 사용가숫자
    Public GcCdeYsIrt As Decimal              'GDS인 경우 예상마진 
    ''' <summary>
    ''' Filled from GcdBoxSu by both goods lookups, 0 when null.
    ''' </summary>
    Public GcCdeBoxSu As Decimal
    ''' <summary>
    ''' GcCdeMeip through GcCdeSome2 mirror the goods columns of the same names (GcdMeip, GcdMeip2
    ''' and so on). A null column gives 0.
    ''' </summary>
    Public GcCdeMeip As Decimal
    Public GcCdeMeip2 As Decimal          'GDSDML: 단위매입단가..
    Public GcCdeMeip3 As Decimal          'GDSDML: 단위매입단가..
    Public GcCdeDanga As Decimal          'GDSDML: 단위공급단가..
    Public GcCdeDanga2 As Decimal          'GDSDML: 단위공급단가..
    Public GcCdeDanga3 As Decimal          'GDSDML: 단위공급단가..
    Public GcCdeMech As Decimal
    Public GcCdeMech2 As Decimal
    Public GcCdeMech3 As Decimal
    Public GcCdeSpMech As Decimal
    Public GcCdeSpMech2 As Decimal
    Public GcCdeSpMech3 As Decimal
    Public GcCdeSome As Decimal
    Public GcCdeSome2 As Decimal
    ''' <summary>
    ''' Filled from the GcdAvMejang column, not from a column named Su, by both goods lookups.
    ''' </summary>
    Public GcCdeSu As Decimal             '재고단위
    Public GsCdeTname As String            'TRS, PSN인 경우 사작업일때 Table명
    Public GcCdeTirt As Decimal              '-
    Public GcCdeLocate As Decimal                 'Common Data Table의 Latne Name
    Public GsCdeIde As String             'PSN인 경우 사작업일시 Table명
    ''' <summary>
    ''' Set from PcdSangcha only by the two person lookups. The partner lookups leave it as it was.
    ''' </summary>
    Public GiCdeSangcha As Integer                 'Common Data Table의 PSN Info
    ''' <summary>
    ''' Trimmed TcdPsn text from the partner lookups. It is a string column of the partner row,
    ''' distinct from the joined person's number held in GcCdeDamNo.
    ''' </summary>
    Public GsCdePsn As String            '-
    ''' <summary>
    ''' TcdIO of the last partner found, converted to Integer, 0 when null.
    ''' </summary>
    Public GiTrsIO As Integer
    ''' <summary>
    ''' GsCdeSaupNo through GsCdeFax come from the partner row. TcdJuso feeds GsCdeAddress and
    ''' TcdTele1/TcdTele2 feed GsCdeTele/GsCdeTele2.
    ''' </summary>
    Public GsCdeSaupNo As String
    Public GsCdeUpte As String
    Public GsCdeJongmok As String
    Public GsCdeAddress As String
    ''' <summary>
    ''' Also written by the person lookups from PcdTele1, so it reflects whichever of the two kinds
    ''' of lookup ran last.
    ''' </summary>
    Public GsCdeTele As String
    Public GsCdeTele2 As String
    ''' <summary>
    ''' Shared the same way as GsCdeTele: the person lookups write PcdMbTele here and the partner
    ''' lookups write TcdMbTele.
    ''' </summary>
    Public GsCdeMbTele As String
    Public GsCdeFax As String

    ''' <summary>
    ''' Set by both external-code lookups from EcdBigo, empty when null.
    ''' </summary>
    Public GsCdeBigo As String            'External Code의 Biogo

    ''' <summary>
    ''' PcdNo of the person joined to the partner through TcdPsnKey. It is 0 when the partner has no
    ''' matching person row, because the outer join then returns nulls.
    ''' </summary>
    Public GcCdeDamNo As Decimal         'Trans의 담당자 
    ''' <summary>
    ''' GsCdeDamName, GsCdeDamMbTele and GsCdeDamTele come from the joined person row (PcdName,
    ''' PcdMbTele, PcdTele1), empty when no person is linked.
    ''' </summary>
    Public GsCdeDamName As String
    Public GsCdeDamMbTele As String
    Public GsCdeDamTele As String
    ''' <summary>
    ''' Comes from the partner row's own TcdDamdang column, not from the joined person. It can
    ''' therefore differ from GsCdeDamName for the same partner.
    ''' </summary>
    Public GsCdeTrsDamName As String     '담당자 Name
    Public GsCdeTrsDamTele As String
    '------------------------------------------
    '매입원장 window
    '매입원장 물품별
    Public GcGprsMeip1 As Decimal
    Public GcGprsMeip2 As Decimal           '매입단가단위2
    Public GcGprsMeip3 As Decimal           '매입단가단위3
    ''' <summary>
    ''' GcGprsMech1 to 3 take GcdMech, GcdMech2 and GcdMech3 in GiGetGdsPrice.
    ''' </summary>
    Public GcGprsMech1 As Decimal
    Public GcGprsMech2 As Decimal
    Public GcGprsMech3 As Decimal
    ''' <summary>
    ''' GcGprsSpmc1 to 3 take GcdSpMech, GcdSpMech2 and GcdSpMech3.
    ''' </summary>
    Public GcGprsSpmc1 As Decimal
    Public GcGprsSpmc2 As Decimal
    Public GcGprsSpmc3 As Decimal
    ''' <summary>
    ''' GcGprsSome1/2 take GcdSome and GcdSome2.
    ''' </summary>
    Public GcGprsSome1 As Decimal
    Public GcGprsSome2 As Decimal
    Public GcGprsTsmi1 As Decimal           '거래처의 외상단가1
    Public GcGprsTsmi2 As Decimal           '거래처의 외상단가2
    ''' <summary>
    ''' GcGprsTsmc1/2 take TpsMech1/2 from the partner price row joined for the requested partner.
    ''' They come through GcGetNullValue when that partner has no TrsPris row.
    ''' </summary>
    Public GcGprsTsmc1 As Decimal
    Public GcGprsTsmc2 As Decimal
    '매입단가이력
    Public GcGprsSales As Decimal             'Gds Sale Data 추출
    '------------------------------------------
    '미수, 외상장 window
    '미수금전표 window
    Public GcChtYmiji As Decimal           '직전잔액
    ''' <summary>
    ''' Net of today's MctHab across the IO=1 and IO=2 chits. The sign of each side depends on which
    ''' chit function ran.
    ''' </summary>
    Public GcChtMeip As Decimal            '-
    ''' <summary>
    ''' Net of today's MctDc, built the same way as GcChtMeip.
    ''' </summary>
    Public GcChtDc As Decimal            '-
    ''' <summary>
    ''' Net of today's MctJikup, built the same way as GcChtMeip.
    ''' </summary>
    Public GcChtJikup As Decimal           '-
    ''' <summary>
    ''' Ends each chit function as GcChtYmiji + GcChtMeip - GcChtDc - GcChtJikup.
    ''' </summary>
    Public GcChtNmiji As Decimal           '-
    ''' <summary>
    ''' Holds only the TmsDay=0 row's figure. Unlike GcChtYmiji, it never includes the earlier days.
    ''' </summary>
    Public GcChtTYmiji As Decimal          '이월잔액
    ''' <summary>
    ''' GcChtTMeip, GcChtTDc and GcChtTJikup cover the month's earlier days plus today's net once a
    ''' chit function returns.
    ''' </summary>
    Public GcChtTMeip As Decimal           '-
    Public GcChtTDc As Decimal           '-
    Public GcChtTJikup As Decimal          '-
    ''' <summary>
    ''' Equal to GcChtNmiji when a chit function returns.
    ''' </summary>
    Public GcChtTNmiji As Decimal          '-
    '------------------------------------------


    'Gds Code 읽기
    Function GcGSnoToGSkey(ByVal cNo As Decimal) As Decimal
        Dim DTReader As SqlCeDataReader        'odbc Query로 읽기
        Dim lRtn As Long                'Return value
        Dim iCol As Integer

        ' Preset so that an empty result set yields 0. The loop only replaces it when a row is
        ' read.
        GcGSnoToGSkey = 0

        'GdsCode(GSno-->GSkey)
        GAdoCmd.CommandText = " Select  GcdKey, GcdNo, GcdName, GcdKyg, GcdBarcode, GcdTax, GcdZtax, GcdPsel1, " & _
            "GcdYsIrt, GcdBoxSu, " & _
            "         GcdMeip, GcdMeip2, GcdMeip3, GcdDanga, GcdDanga2, GcdDanga3, " & _
            "GcdMech, GcdMech2, GcdMech3, " & _
            "         GcdSpMech, GcdSpMech2, GcdSpMech3, GcdSome, GcdSome2, GcdAvMejang " & _
            " from    GdsCode " & _
            " Where   GcdNo=" & cNo & " "
        ' Runs on the shared GAdoCmd, whose previous CommandText has just been replaced. cNo is
        ' written into the text as a number, so the Where clause compares GcdNo numerically.
        DTReader = GAdoCmd.ExecuteReader
        lRtn = 0

        ' Reads every matching row; for a unique GcdNo this runs once.
        While DTReader.Read()

            lRtn = lRtn + 1
            iCol = DTReader.GetOrdinal("GcdKey")
            ' IsDBNull gives a Boolean whose ToString is "False" for a value that is present. This
            ' branch therefore reads the column, and the Else branch substitutes 0 or an empty
            ' string. Every column below uses the same test.
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                ' GetValue plus CType accepts whichever numeric type the column holds and converts
                ' it to Decimal.
                GcGSnoToGSkey = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcGSnoToGSkey = 0
            End If

            iCol = DTReader.GetOrdinal("GcdName")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                ' GetString needs a string-typed column. Trim removes leading and trailing spaces,
                ' so padded values come back without them.
                GsCdeName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeName = ""
            End If
            iCol = DTReader.GetOrdinal("GcdKyg")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeKyg = Trim(DTReader.GetString(iCol))
            Else
                GsCdeKyg = ""
            End If
            iCol = DTReader.GetOrdinal("GcdBarcode")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeBarcode = Trim(DTReader.GetString(iCol))
            Else
                GsCdeBarcode = ""
            End If
            iCol = DTReader.GetOrdinal("GcdTax")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                ' CType to Integer rounds a fractional tax value to the nearest even integer and
                ' throws if the value is out of Integer range.
                GiCdeTax = CType(DTReader.GetValue(iCol), Integer)
            Else
                GiCdeTax = 0
            End If
            iCol = DTReader.GetOrdinal("GcdZtax")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GiCdeZtax = CType(DTReader.GetValue(iCol), Integer)
            Else
                GiCdeZtax = 0
            End If
            iCol = DTReader.GetOrdinal("GcdPsel1")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GiCdePsel1 = CType(DTReader.GetValue(iCol), Integer)
            Else
                GiCdePsel1 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdYsIrt")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeYsIrt = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeYsIrt = 0
            End If
            iCol = DTReader.GetOrdinal("GcdBoxSu")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeBoxSu = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeBoxSu = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMeip")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMeip = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMeip = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMeip2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMeip2 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMeip2 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMeip3")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMeip3 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMeip3 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdDanga")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeDanga = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeDanga = 0
            End If
            iCol = DTReader.GetOrdinal("GcdDanga2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeDanga2 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeDanga2 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdDanga3")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeDanga3 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeDanga3 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMech")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMech = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMech = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMech2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMech2 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMech2 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMech3")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMech3 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMech3 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdSpMech")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSpMech = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSpMech = 0
            End If
            iCol = DTReader.GetOrdinal("GcdSpMech2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSpMech2 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSpMech2 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdSpMech3")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSpMech3 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSpMech3 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdSome")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSome = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSome = 0
            End If
            iCol = DTReader.GetOrdinal("GcdSome2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSome2 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSome2 = 0
            End If
            ' The last column, GcdAvMejang, is stored in GcCdeSu.
            iCol = DTReader.GetOrdinal("GcdAvMejang")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSu = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSu = 0
            End If
        End While
        ' Closing the reader before returning leaves GAdoCmd free for the next query issued from
        ' this module.
        DTReader.Close()

    End Function
    ''' <summary>
    ''' Reverse of GcGSnoToGSkey: it matches GcdKey = cNo and returns GcdNo, filling the same fields
    ''' from the same columns. For a given goods row, either direction leaves the module fields in
    ''' the same state. It returns 0 when the key is not found, and the fields are then left
    ''' unchanged.
    ''' </summary>
    Function GcGSkeyToGSno(ByVal cNo As Decimal) As Decimal
        Dim DTReader As SqlCeDataReader        'odbc Query로 읽기
        Dim lRtn As Long                'Return value
        Dim iCol As Integer

        ' An empty result or a null GcdNo leaves the return at 0.
        GcGSkeyToGSno = 0

        'GdsCode(GSkey-->GSno)
        GAdoCmd.CommandText = " Select  GcdKey, GcdNo, GcdName, GcdKyg, GcdBarcode, GcdTax, GcdZtax, GcdPsel1, " & _
            "GcdYsIrt, GcdBoxSu, " & _
            "         GcdMeip, GcdMeip2, GcdMeip3, GcdDanga, GcdDanga2, GcdDanga3, " & _
            "GcdMech, GcdMech2, GcdMech3, " & _
            "         GcdSpMech, GcdSpMech2, GcdSpMech3, GcdSome, GcdSome2, GcdAvMejang " & _
            " from    GdsCode " & _
            " Where   GcdKey=" & cNo & " "
        ' The filter is on GcdKey, so at most one row is expected when the key is unique.
        DTReader = GAdoCmd.ExecuteReader
        lRtn = 0

        While DTReader.Read()

            lRtn = lRtn + 1
            ' GcdNo is read first because it is the return value; the remaining columns are copied
            ' exactly as in GcGSnoToGSkey.
            iCol = DTReader.GetOrdinal("GcdNo")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcGSkeyToGSno = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcGSkeyToGSno = 0
            End If

            iCol = DTReader.GetOrdinal("GcdName")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeName = ""
            End If
            iCol = DTReader.GetOrdinal("GcdKyg")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeKyg = Trim(DTReader.GetString(iCol))
            Else
                GsCdeKyg = ""
            End If
            iCol = DTReader.GetOrdinal("GcdBarcode")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeBarcode = Trim(DTReader.GetString(iCol))
            Else
                GsCdeBarcode = ""
            End If
            iCol = DTReader.GetOrdinal("GcdTax")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GiCdeTax = CType(DTReader.GetValue(iCol), Integer)
            Else
                GiCdeTax = 0
            End If
            iCol = DTReader.GetOrdinal("GcdZtax")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GiCdeZtax = CType(DTReader.GetValue(iCol), Integer)
            Else
                GiCdeZtax = 0
            End If
            iCol = DTReader.GetOrdinal("GcdPsel1")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GiCdePsel1 = CType(DTReader.GetValue(iCol), Integer)
            Else
                GiCdePsel1 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdYsIrt")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeYsIrt = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeYsIrt = 0
            End If
            iCol = DTReader.GetOrdinal("GcdBoxSu")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeBoxSu = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeBoxSu = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMeip")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMeip = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMeip = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMeip2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMeip2 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMeip2 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMeip3")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMeip3 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMeip3 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdDanga")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeDanga = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeDanga = 0
            End If
            iCol = DTReader.GetOrdinal("GcdDanga2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeDanga2 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeDanga2 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdDanga3")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeDanga3 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeDanga3 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMech")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMech = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMech = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMech2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMech2 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMech2 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdMech3")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeMech3 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeMech3 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdSpMech")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSpMech = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSpMech = 0
            End If
            iCol = DTReader.GetOrdinal("GcdSpMech2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSpMech2 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSpMech2 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdSpMech3")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSpMech3 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSpMech3 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdSome")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSome = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSome = 0
            End If
            iCol = DTReader.GetOrdinal("GcdSome2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSome2 = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSome2 = 0
            End If
            iCol = DTReader.GetOrdinal("GcdAvMejang")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeSu = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeSu = 0
            End If
        End While
        ' The reader is closed even when no row was read, so a miss leaves no open reader on the
        ' command.
        DTReader.Close()

    End Function
    ''' <summary>
    ''' Looks up PsnCode by PcdNo, returns PcdKey and fills GsCdeName, GsCdeMbTele, GsCdeTele and
    ''' GiCdeSangcha. The partner lookups write three of those same string fields. After this call
    ''' they describe the person, until a partner lookup runs. A miss returns 0 and leaves all four
    ''' fields unchanged.
    ''' </summary>
    Function GcPSnoToPSkey(ByVal cNo As Decimal) As Decimal
        Dim DTReader As SqlCeDataReader        'odbc Query로 읽기
        Dim lRtn As Long                'Return value
        Dim iCol As Integer

        GcPSnoToPSkey = 0

        'PsnCode(PSnoO-->PSkey)
        GAdoCmd.CommandText = " Select  PcdKey, PcdNo, PcdName, PcdMbTele, PcdTele1, " & _
            "PcdSangcha " & _
            " from    PsnCode " & _
            " Where   PcdNo=" & cNo & " "
        ' Only PcdKey, PcdName, PcdMbTele, PcdTele1 and PcdSangcha are read; PcdNo is selected
        ' alongside them.
        DTReader = GAdoCmd.ExecuteReader
        lRtn = 0

        ' One pass per matching row; the last row read supplies both the return value and the
        ' fields.
        While DTReader.Read()

            lRtn = lRtn + 1
            iCol = DTReader.GetOrdinal("PcdKey")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcPSnoToPSkey = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcPSnoToPSkey = 0
            End If

            iCol = DTReader.GetOrdinal("PcdName")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeName = ""
            End If
            ' The mobile number goes to GsCdeMbTele, the same field TcdMbTele feeds in the partner
            ' lookups.
            iCol = DTReader.GetOrdinal("PcdMbTele")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeMbTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeMbTele = ""
            End If
            iCol = DTReader.GetOrdinal("PcdTele1")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeTele = ""
            End If
            ' PcdSangcha is converted with CType to Integer, so a fractional stored value is
            ' rounded.
            iCol = DTReader.GetOrdinal("PcdSangcha")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GiCdeSangcha = CType(DTReader.GetValue(iCol), Integer)
            Else
                GiCdeSangcha = 0
            End If
        End While
        ' Closed before returning so the shared command can run the next query.
        DTReader.Close()

    End Function

    ''' <summary>
    ''' Reverse of GcPSnoToPSkey: it matches PcdKey = cNo, returns PcdNo and fills the same four
    ''' fields from the same columns. It returns 0 with the fields unchanged when no person has that
    ''' key.
    ''' </summary>
    Function GcPSkeyToPSno(ByVal cNo As Decimal) As Decimal
        Dim DTReader As SqlCeDataReader        'odbc Query로 읽기
        Dim lRtn As Long                'Return value
        Dim iCol As Integer

        GcPSkeyToPSno = 0

        'PsnCode(PSkeyO-->PSno)
        GAdoCmd.CommandText = " Select  PcdKey, PcdNo, PcdName, PcdMbTele, PcdTele1, " & _
            "PcdSangcha " & _
            " from    PsnCode " & _
            " Where   PcdKey=" & cNo & " "
        ' The key is written into the SQL text as a number; a key of 0 matches only a row whose
        ' PcdKey is 0.
        DTReader = GAdoCmd.ExecuteReader
        lRtn = 0

        While DTReader.Read()

            lRtn = lRtn + 1
            ' PcdNo is the return value; a null PcdNo gives 0, the same as a miss.
            iCol = DTReader.GetOrdinal("PcdNo")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcPSkeyToPSno = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcPSkeyToPSno = 0
            End If

            iCol = DTReader.GetOrdinal("PcdName")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeName = ""
            End If
            iCol = DTReader.GetOrdinal("PcdMbTele")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeMbTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeMbTele = ""
            End If
            iCol = DTReader.GetOrdinal("PcdTele1")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeTele = ""
            End If
            iCol = DTReader.GetOrdinal("PcdSangcha")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GiCdeSangcha = CType(DTReader.GetValue(iCol), Integer)
            Else
                GiCdeSangcha = 0
            End If
        End While
        ' Closed here so the reader does not stay attached to GAdoCmd after the call.
        DTReader.Close()

    End Function

    ''' <summary>
    ''' Looks up TrsCode by TcdNo with PsnCode joined through TcdPsnKey, returns TcdKey and fills
    ''' the partner fields plus the Dam fields from the joined person. Because the join is a left
    ''' outer join, a partner with no matching person still returns a row. The Pcd columns then
    ''' arrive as null, so GcCdeDamNo becomes 0 and the Dam strings are empty. A partner number that
    ''' is not found returns 0 and leaves every field unchanged.
    ''' </summary>
    Function GcTSnoToTSkey(ByVal cNo As Decimal) As Decimal
        Dim DTReader As SqlCeDataReader        'odbc Query로 읽기
        Dim lRtn As Long                'Return value
        Dim iCol As Integer

        GcTSnoToTSkey = 0

        'TrsCode(TSno-->TSkey)
        GAdoCmd.CommandText = " Select  TcdKey, TcdNo, TcdName, TcdPsn, TcdIO, " & _
            "         TcdSaupNo, TcdUpte, TcdJongmok, TcdJuso, " & _
            "         TcdTele1, TcdTele2, TcdMbTele, TcdFax, " & _
            "         TcdDamdang, TcdDamTele, " & _
            "         PcdKey, PcdNo, PcdName, PcdMbTele, PcdTele1 " & _
            " from    TrsCode Left Outer Join PsnCode On TcdPsnKey=PcdKey " & _
            " Where   TcdNo=" & cNo & " "
        ' The left outer join keeps the partner row even when TcdPsnKey matches no PcdKey. The Pcd
        ' columns selected with it can therefore be null.
        DTReader = GAdoCmd.ExecuteReader
        lRtn = 0

        ' Normally one row per TcdNo; if the number repeats, the last row's values stay in the
        ' fields.
        While DTReader.Read()

            lRtn = lRtn + 1
            iCol = DTReader.GetOrdinal("TcdKey")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcTSnoToTSkey = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcTSnoToTSkey = 0
            End If
            iCol = DTReader.GetOrdinal("TcdName")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeName = ""
            End If
            iCol = DTReader.GetOrdinal("TcdPsn")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdePsn = Trim(DTReader.GetString(iCol))
            Else
                GsCdePsn = ""
            End If

            ' TcdIO goes into GiTrsIO as an Integer, 0 when null.
            iCol = DTReader.GetOrdinal("TcdIO")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GiTrsIO = CType(DTReader.GetValue(iCol), Integer)
            Else
                GiTrsIO = 0
            End If
            iCol = DTReader.GetOrdinal("TcdSaupNo")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeSaupNo = Trim(DTReader.GetString(iCol))
            Else
                GsCdeSaupNo = ""
            End If
            iCol = DTReader.GetOrdinal("TcdUpte")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeUpte = Trim(DTReader.GetString(iCol))
            Else
                GsCdeUpte = ""
            End If
            iCol = DTReader.GetOrdinal("TcdJongmok")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeJongmok = Trim(DTReader.GetString(iCol))
            Else
                GsCdeJongmok = ""
            End If
            ' TcdJuso is stored in GsCdeAddress.
            iCol = DTReader.GetOrdinal("TcdJuso")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeAddress = Trim(DTReader.GetString(iCol))
            Else
                GsCdeAddress = ""
            End If
            ' GsCdeTele is also written by the person lookups, so it now holds the partner's first
            ' phone.
            iCol = DTReader.GetOrdinal("TcdTele1")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeTele = ""
            End If
            iCol = DTReader.GetOrdinal("TcdTele2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeTele2 = Trim(DTReader.GetString(iCol))
            Else
                GsCdeTele2 = ""
            End If
            iCol = DTReader.GetOrdinal("TcdMbTele")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeMbTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeMbTele = ""
            End If
            iCol = DTReader.GetOrdinal("TcdFax")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeFax = Trim(DTReader.GetString(iCol))
            Else
                GsCdeFax = ""
            End If

            ' TcdDamdang and TcdDamTele belong to the partner row itself. They are kept apart from
            ' the joined person's name and phone read further down.
            iCol = DTReader.GetOrdinal("TcdDamdang")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeTrsDamName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeTrsDamName = ""
            End If
            iCol = DTReader.GetOrdinal("TcdDamTele")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeTrsDamTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeTrsDamTele = ""
            End If

            ' PcdNo comes from the joined person; it is null when no person matches TcdPsnKey,
            ' giving GcCdeDamNo 0.
            iCol = DTReader.GetOrdinal("PcdNo")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeDamNo = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeDamNo = 0
            End If
            ' The joined person's name goes to GsCdeDamName, not GsCdeName, so the partner's own
            ' name is not overwritten.
            iCol = DTReader.GetOrdinal("PcdName")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeDamName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeDamName = ""
            End If
            iCol = DTReader.GetOrdinal("PcdMbTele")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeDamMbTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeDamMbTele = ""
            End If
            iCol = DTReader.GetOrdinal("PcdTele1")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeDamTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeDamTele = ""
            End If
        End While
        ' Closing here leaves the shared command ready for the caller's next lookup.
        DTReader.Close()

    End Function

    ''' <summary>
    ''' Reverse of GcTSnoToTSkey: it matches TcdKey = cNo, returns TcdNo and fills the same partner
    ''' and joined-person fields. A partner with no linked person still returns its number, with
    ''' GcCdeDamNo 0.
    ''' </summary>
    Function GcTSkeyToTSno(ByVal cNo As Decimal) As Decimal
        Dim DTReader As SqlCeDataReader        'odbc Query로 읽기
        Dim lRtn As Long                'Return value
        Dim iCol As Integer

        GcTSkeyToTSno = 0

        'TrsCode(TSkeyO-->TSno)
        GAdoCmd.CommandText = " Select  TcdKey, TcdNo, TcdName, TcdPsn, TcdIO, " & _
            "         TcdSaupNo, TcdUpte, TcdJongmok, TcdJuso, " & _
            "         TcdTele1, TcdTele2, TcdMbTele, TcdFax, " & _
            "         TcdDamdang, TcdDamTele, " & _
            "         PcdKey, PcdNo, PcdName, PcdMbTele, PcdTele1 " & _
            " from    TrsCode Left Outer Join PsnCode On TcdPsnKey=PcdKey " & _
            " Where   TcdKey=" & cNo & " "
        ' Same join and column list as GcTSnoToTSkey; only the Where column differs.
        DTReader = GAdoCmd.ExecuteReader
        lRtn = 0

        While DTReader.Read()

            lRtn = lRtn + 1
            ' TcdNo is the return value; a null number gives 0, just like a missing partner.
            iCol = DTReader.GetOrdinal("TcdNo")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcTSkeyToTSno = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcTSkeyToTSno = 0
            End If
            iCol = DTReader.GetOrdinal("TcdName")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeName = ""
            End If
            iCol = DTReader.GetOrdinal("TcdPsn")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdePsn = Trim(DTReader.GetString(iCol))
            Else
                GsCdePsn = ""
            End If

            iCol = DTReader.GetOrdinal("TcdIO")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GiTrsIO = CType(DTReader.GetValue(iCol), Integer)
            Else
                GiTrsIO = 0
            End If
            iCol = DTReader.GetOrdinal("TcdSaupNo")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeSaupNo = Trim(DTReader.GetString(iCol))
            Else
                GsCdeSaupNo = ""
            End If
            iCol = DTReader.GetOrdinal("TcdUpte")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeUpte = Trim(DTReader.GetString(iCol))
            Else
                GsCdeUpte = ""
            End If
            iCol = DTReader.GetOrdinal("TcdJongmok")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeJongmok = Trim(DTReader.GetString(iCol))
            Else
                GsCdeJongmok = ""
            End If
            iCol = DTReader.GetOrdinal("TcdJuso")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeAddress = Trim(DTReader.GetString(iCol))
            Else
                GsCdeAddress = ""
            End If
            iCol = DTReader.GetOrdinal("TcdTele1")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeTele = ""
            End If
            iCol = DTReader.GetOrdinal("TcdTele2")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeTele2 = Trim(DTReader.GetString(iCol))
            Else
                GsCdeTele2 = ""
            End If
            iCol = DTReader.GetOrdinal("TcdMbTele")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeMbTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeMbTele = ""
            End If
            iCol = DTReader.GetOrdinal("TcdFax")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeFax = Trim(DTReader.GetString(iCol))
            Else
                GsCdeFax = ""
            End If

            iCol = DTReader.GetOrdinal("TcdDamdang")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeTrsDamName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeTrsDamName = ""
            End If
            iCol = DTReader.GetOrdinal("TcdDamTele")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeTrsDamTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeTrsDamTele = ""
            End If

            ' As in the forward lookup, this comes from the outer-joined person and is 0 when no
            ' person row matched.
            iCol = DTReader.GetOrdinal("PcdNo")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcCdeDamNo = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcCdeDamNo = 0
            End If
            iCol = DTReader.GetOrdinal("PcdName")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeDamName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeDamName = ""
            End If
            iCol = DTReader.GetOrdinal("PcdMbTele")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeDamMbTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeDamMbTele = ""
            End If
            iCol = DTReader.GetOrdinal("PcdTele1")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeDamTele = Trim(DTReader.GetString(iCol))
            Else
                GsCdeDamTele = ""
            End If
        End While
        ' The reader is closed after the last row so GAdoCmd can be reused.
        DTReader.Close()

    End Function
    'External Code 읽기
    Function GcESnoToESkey(ByVal cNo As Decimal, ByVal iSel As Integer) As Decimal
        ' Looks up ExtCode by EcdNo together with EcdIO = iSel, returns EcdKey and fills GsCdeName
        ' and GsCdeBigo. Because iSel is part of the match, the same number can identify different
        ' rows under different iSel values. A number looked up with a different iSel returns 0,
        ' and the two fields keep their previous values.
        Dim DTReader As SqlCeDataReader        'odbc Query로 읽기
        Dim lRtn As Long                'Return value
        Dim iCol As Integer

        ' Preset to 0 so a miss or a null EcdKey yields 0.
        GcESnoToESkey = 0

        'ExtCode(ESno-->ESkey)
        GAdoCmd.CommandText = " Select  EcdKey, EcdNo, EcdIO, EcdName, EcdBigo " & _
            " from    ExtCode " & _
            " Where   EcdNo=" & cNo & " And EcdIO=" & iSel & " "
        ' Both cNo and iSel are written into the SQL text as numbers, so both conditions must hold
        ' for a row to be read.
        DTReader = GAdoCmd.ExecuteReader
        lRtn = 0

        While DTReader.Read()

            lRtn = lRtn + 1
            ' EcdKey is the return value; the name and Bigo columns follow.
            iCol = DTReader.GetOrdinal("EcdKey")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcESnoToESkey = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcESnoToESkey = 0
            End If

            iCol = DTReader.GetOrdinal("EcdName")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeName = ""
            End If

            ' EcdBigo fills GsCdeBigo; no other function in this module writes that field.
            iCol = DTReader.GetOrdinal("EcdBigo")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeBigo = Trim(DTReader.GetString(iCol))
            Else
                GsCdeBigo = ""
            End If
        End While
        ' Closed so the next query on GAdoCmd can run.
        DTReader.Close()

    End Function

    'ExtCode (ESkeyToESno)
    Function GcESkeyToESno(ByVal cNo As Decimal, ByVal iSel As Integer) As Decimal
        ' Reverse of GcESnoToESkey: it matches EcdKey = cNo and EcdIO = iSel and returns EcdNo. A
        ' key paired with a different iSel is treated as not found and returns 0.
        Dim DTReader As SqlCeDataReader        'odbc Query로 읽기
        Dim lRtn As Long                'Return value
        Dim iCol As Integer

        GcESkeyToESno = 0

        'ExtCode(ESkey-->ESno)
        GAdoCmd.CommandText = " Select  EcdKey, EcdNo, EcdIO, EcdName, EcdBigo " & _
            " from    ExtCode " & _
            " Where   EcdKey=" & cNo & " And EcdIO=" & iSel & " "
        ' The EcdIO condition applies here too, so the same key under another iSel is skipped.
        DTReader = GAdoCmd.ExecuteReader
        lRtn = 0

        While DTReader.Read()

            lRtn = lRtn + 1
            ' EcdNo becomes the return value; a null number gives 0.
            iCol = DTReader.GetOrdinal("EcdNo")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GcESkeyToESno = CType(DTReader.GetValue(iCol), Decimal)
            Else
                GcESkeyToESno = 0
            End If

            iCol = DTReader.GetOrdinal("EcdName")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeName = Trim(DTReader.GetString(iCol))
            Else
                GsCdeName = ""
            End If

            iCol = DTReader.GetOrdinal("EcdBigo")
            If DTReader.IsDBNull(iCol).ToString = "False" Then
                GsCdeBigo = Trim(DTReader.GetString(iCol))
            Else
                GsCdeBigo = ""
            End If
        End While
        ' Closing before return leaves GAdoCmd free for the caller.
        DTReader.Close()

    End Function
    '이월잔액조회 CarryMast
    Public Function GcGetCarryPsnMast(ByVal iIO As Integer, ByVal cKey As Decimal, ByVal sDate As String) As Decimal
        ' Sums PsnMast movements from the start of sDate's month through the day before sDate. It
        ' returns one summed column: PmsMiMiji when iIO is 1 and PmsMcMisu for any other iIO. cKey
        ' picks one person; 0 sums every row whose PmsPsnKey is above 0.
        Dim PsnJanReader As SqlCeDataReader
        Dim lCount As Long
        Dim iYear As Integer, iMon As Integer, iDay As Integer
        Dim sDay1 As String              '시작일
        Dim sDay2 As String              '종료일
        Dim cMiMiji As Decimal           '매출매입미지급
        Dim iCol As Integer

        ' sDate is read as yyyymmdd by character position; Val turns a missing or non-numeric part
        ' into 0.
        iYear = Val(Mid(sDate, 1, 4))       '요청년월일 년월일
        iMon = Val(Mid(sDate, 5, 2))
        iDay = Val(Mid(sDate, 7, 2))
        ' Stepping back one day keeps sDate itself out of the window: a day part of 15 gives an
        ' upper bound of day 14. For day 1 the upper day becomes 0, the same day value the lower
        ' bound uses.
        iDay = iDay - 1                     '요청월 전월일 --> 이월도 전월 마지막 날짜

        ' GsDate8 receives day 0 for the lower bound. The query reads sDay1 and sDay2 back as
        ' year, month and day at character positions 1, 5 and 7, so both bounds must come back in
        ' an eight-character yyyymmdd layout.
        sDay1 = GsDate8(iYear, iMon, 0, 0, 0)   '요청월의 전월일
        sDay2 = GsDate8(iYear, iMon, iDay, 0, 0)   '요청월의 전월일

        GAdoCmd.CommandText = " Select  Sum(PmsMeip) As PmsMeip, Sum(PmsMiDc) As PmsMiDc, Sum(PmsMiIik) As PmsMiIik, " & _
            "        Sum(PmsMiGum) As PmsMiGum, Sum(PmsMiBuga) As PmsMiBuga, Sum(PmsMiNtx) As PmsMiNtx, " & _
            "         Sum(PmsMiJikup) As PmsMiJikup, Sum(PmsMiMiji) As PmsMiMiji, " & _
            "         Sum(PmsMiBanpum) As PmsMiBanpum, Sum(PmsMiPason) As PmsMiPason, " & _
            "         Sum(PmsMech) As PmsMech, Sum(PmsMcDc) As PmsMcDc, Sum(PmsMcIik) As PmsMcIik, " & _
            "        Sum(PmsMcGum) As PmsMcGum, Sum(PmsMcBuga) As PmsMcBuga, Sum(PmsMcNtx) As PmsMcNtx, " & _
            "         Sum(PmsMcSugum) As PmsMcSugum, Sum(PmsMcMisu) As PmsMcMisu, " & _
            "         Sum(PmsMcBanpum) As PmsMcBanpum, Sum(PmsMcPason) As PmsMcPason " & _
            " From    PsnMast " & _
            " Where   PmsPsnKey>0 " & _
            IIf(cKey <> 0, " And PmsPsnKey=" & cKey & " ", "") & _
            "    And  PmsDate BetWeen '" & sDay1 & "' And '" & sDay2 & "' " & _
            "    And  ( ( PmsYear>" & Val(Mid(sDay1, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(sDay1, 1, 4)) & " And PmsMon>" & Val(Mid(sDay1, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(sDay1, 1, 4)) & " And PmsMon=" & Val(Mid(sDay1, 5, 2)) & " And PmsDay>=" & Val(Mid(sDay1, 7, 2)) & " ) ) " & _
            "    And  ( ( PmsYear<" & Val(Mid(sDay2, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(sDay2, 1, 4)) & " And PmsMon<" & Val(Mid(sDay2, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(sDay2, 1, 4)) & " And PmsMon=" & Val(Mid(sDay2, 5, 2)) & " And PmsDay<=" & Val(Mid(sDay2, 7, 2)) & " ) ) "
        ' The window is applied twice: as a string BETWEEN on PmsDate and as a field-by-field test
        ' of PmsYear, PmsMon and PmsDay. A row must pass both. The field test is ordered like a
        ' date: with a lower bound of month 3 day 5 in the same year, month 3 day 4 fails, day 5
        ' passes and any later month passes.
        PsnJanReader = GAdoCmd.ExecuteReader
        cMiMiji = 0
        lCount = 0

        ' Sum without Group By returns exactly one row even when no row qualifies, with every sum
        ' null. The null checks then turn that case into 0.
        While PsnJanReader.Read()
            lCount = lCount + 1
            ' Of the twenty sums in the query, only one column is read, chosen by iIO.
            If iIO = 1 Then                         '매출

                iCol = PsnJanReader.GetOrdinal("PmsMiMiji")
                If PsnJanReader.IsDBNull(iCol).ToString = "False" Then
                    cMiMiji = CType(PsnJanReader.GetValue(iCol), Decimal)
                Else
                    cMiMiji = 0
                End If
            Else
                iCol = PsnJanReader.GetOrdinal("PmsMcMisu")
                If PsnJanReader.IsDBNull(iCol).ToString = "False" Then
                    cMiMiji = CType(PsnJanReader.GetValue(iCol), Decimal)
                Else
                    cMiMiji = 0
                End If
            End If
        End While
        PsnJanReader.Close()

        ' Returns the summed balance, or 0 when the chosen sum was null.
        GcGetCarryPsnMast = cMiMiji

    End Function
    '이월잔액조회 CarryMast
    Public Function GcGetCarryTrsMast(ByVal iIO As Integer, ByVal iWjg As Integer, ByVal cKey As Decimal, ByVal sDate As String) As Decimal
        ' Same window and person-style filter as GcGetCarryPsnMast, applied to TrsMast. With iWjg
        ' 0 it returns TmsMiMiji for iIO 1 and TmsMcMisu otherwise. Any other iWjg returns the
        ' difference of the two, oriented by iIO. cKey 0 sums every partner whose TmsTrsKey is
        ' above 0.
        Dim TrsJanReader As SqlCeDataReader
        Dim lCount As Long
        Dim iYear As Integer, iMon As Integer, iDay As Integer
        Dim sDay1 As String              '시작일
        Dim sDay2 As String              '종료일
        Dim cMiMiji As Decimal           '매출매입미지급
        Dim cMiMiji1 As Decimal, cMiMiji2 As Decimal
        Dim iCol As Integer

        iYear = Val(Mid(sDate, 1, 4))       '요청년월일 년월일
        iMon = Val(Mid(sDate, 5, 2))
        iDay = Val(Mid(sDate, 7, 2))
        ' One day earlier, so sDate's own movements fall outside the carried balance.
        iDay = iDay - 1                     '요청월 전월일

        sDay1 = GsDate8(iYear, iMon, 0, 0, 0)   '요청월의 전월일
        ' As in the person version, the query splits sDay1 and sDay2 by character position, so
        ' they must come back from GsDate8 in yyyymmdd form.
        sDay2 = GsDate8(iYear, iMon, iDay, 0, 0)   '요청월의 전월일

        GAdoCmd.CommandText = " Select  Sum(TmsMeip) As TmsMeip, Sum(TmsMiDc) As TmsMiDc, Sum(TmsMiIik) As TmsMiIik, " & _
            "        Sum(TmsMiGum) As TmsMiGum, Sum(TmsMiBuga) As TmsMiBuga, Sum(TmsMiNtx) As TmsMiNtx, " & _
            "         Sum(TmsMiJikup) As TmsMiJikup, Sum(TmsMiMiji) As TmsMiMiji, " & _
            "         Sum(TmsMiBanpum) As TmsMiBanpum, Sum(TmsMiPason) As TmsMiPason, " & _
            "         Sum(TmsMech) As TmsMech, Sum(TmsMcDc) As TmsMcDc, Sum(TmsMcIik) As TmsMcIik, " & _
            "        Sum(TmsMcGum) As TmsMcGum, Sum(TmsMcBuga) As TmsMcBuga, Sum(TmsMcNtx) As TmsMcNtx, " & _
            "         Sum(TmsMcSugum) As TmsMcSugum, Sum(TmsMcMisu) As TmsMcMisu, " & _
            "         Sum(TmsMcBanpum) As TmsMcBanpum, Sum(TmsMcPason) As TmsMcPason " & _
            " From    TrsMast " & _
            " Where   TmsTrsKey>0 " & _
            IIf(cKey <> 0, " And TmsTrsKey=" & cKey & " ", "") & _
            "    And  TmsDate BetWeen '" & sDay1 & "' And '" & sDay2 & "' " & _
            "    And  ( ( TmsYear>" & Val(Mid(sDay1, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(sDay1, 1, 4)) & " And TmsMon>" & Val(Mid(sDay1, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(sDay1, 1, 4)) & " And TmsMon=" & Val(Mid(sDay1, 5, 2)) & " And TmsDay>=" & Val(Mid(sDay1, 7, 2)) & " ) ) " & _
            "    And  ( ( TmsYear<" & Val(Mid(sDay2, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(sDay2, 1, 4)) & " And TmsMon<" & Val(Mid(sDay2, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(sDay2, 1, 4)) & " And TmsMon=" & Val(Mid(sDay2, 5, 2)) & " And TmsDay<=" & Val(Mid(sDay2, 7, 2)) & " ) ) "
        ' As an aggregate without Group By, this query returns one row even when nothing matches,
        ' so the loop body runs once with null sums turned into 0.
        TrsJanReader = GAdoCmd.ExecuteReader
        cMiMiji = 0
        lCount = 0
        While TrsJanReader.Read()
            lCount = lCount + 1
            ' iWjg 0 reads a single column, chosen by iIO just as GcGetCarryPsnMast does.
            If iWjg = 0 Then                                    '일반거래처
                If iIO = 1 Then                                 '외상금액  (받아야할금액) 
                    iCol = TrsJanReader.GetOrdinal("TmsMiMiji")
                    If TrsJanReader.IsDBNull(iCol).ToString = "False" Then
                        cMiMiji = CType(TrsJanReader.GetValue(iCol), Decimal)
                    Else
                        cMiMiji = 0
                    End If
                Else                                           '외상금액  (지불하여야할금액)
                    iCol = TrsJanReader.GetOrdinal("TmsMcMisu")
                    If TrsJanReader.IsDBNull(iCol).ToString = "False" Then
                        cMiMiji = CType(TrsJanReader.GetValue(iCol), Decimal)
                    Else
                        cMiMiji = 0
                    End If
                End If

            Else                                           '위수거래처 위수금액=  미지급(- 외상금액) 
                ' Both columns are read here so they can be netted against each other below.
                iCol = TrsJanReader.GetOrdinal("TmsMiMiji")
                If TrsJanReader.IsDBNull(iCol).ToString = "False" Then
                    cMiMiji1 = CType(TrsJanReader.GetValue(iCol), Decimal)
                Else
                    cMiMiji1 = 0
                End If
                iCol = TrsJanReader.GetOrdinal("TmsMcMisu")
                If TrsJanReader.IsDBNull(iCol).ToString = "False" Then
                    cMiMiji2 = CType(TrsJanReader.GetValue(iCol), Decimal)
                Else
                    cMiMiji2 = 0
                End If
                ' Example: TmsMiMiji 500 and TmsMcMisu 200 give 300 when iIO is 1 and -300 for any
                ' other iIO.
                If iIO = 1 Then                            '매출거래처
                    cMiMiji = cMiMiji1 - cMiMiji2
                Else                                      '매입거래처
                    cMiMiji = cMiMiji2 - cMiMiji1
                End If
            End If

        End While
        TrsJanReader.Close()

        ' Returns 0 when the sums were null, otherwise the single column or the difference chosen
        ' above.
        GcGetCarryTrsMast = cMiMiji

    End Function
    '금일전표로부터 미수금 읽기
    Public Function GcGetMipChit(ByVal TsKey As Decimal, ByVal gsDate As String, ByVal goChtNo As Long, Optional ByVal iYchit As Integer = 0) As Decimal
        ' Computes a partner's balance as of one chit on gsDate from the IO=1 side. The result is
        ' the month's opening row, plus TrsMast movements of the earlier days, plus today's
        ' MipChit rows, with IO=1 chits adding and IO=2 chits subtracting. It fills the ten GcCht
        ' fields and returns the partner key it used. That may be a key found from the chit when
        ' TsKey is 0.
        Dim ChtReader As SqlCeDataReader
        Dim lCount As Long

        ' Every GcCht field is zeroed first, so the totals below start clean and a partner with no
        ' rows reports zeros.
        GcChtYmiji = 0
        GcChtMeip = 0
        GcChtDc = 0
        GcChtJikup = 0
        GcChtNmiji = 0
        GcChtTYmiji = 0
        GcChtTMeip = 0
        GcChtTDc = 0
        GcChtTJikup = 0
        GcChtTNmiji = 0

        ' With no key given, the partner comes from the MctIO=1 chit numbered goChtNo on gsDate.
        ' If no such chit exists, TsKey stays 0 and the later queries look for key 0.
        If TsKey = 0 Then
            ' gsDate is written unquoted after MctDate=, so it must be all digits; it is also
            ' split as yyyymmdd for year, month and day.
            GAdoCmd.CommandText = " Select  MctTrsKey " & _
                " From    MipChit " & _
                  " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                  "    And   MctMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                  "    And   MctIO=1" & _
                  "    And   MctDay=" & Val(Mid(gsDate, 7, 2)) & "" & _
                  "    And   MctDate=" & gsDate & "" & _
                  "    And   MctChtno=" & goChtNo & " "
            ChtReader = GAdoCmd.ExecuteReader
            lCount = 0
            While ChtReader.Read()
                lCount = lCount + 1
                ' If several chits match, the last row read supplies the key.
                TsKey = GcGetNullValue(ChtReader, "MctTrsKey")
            End While
            ChtReader.Close()
        End If

        ' Covers TrsMast rows of this month from day 1 up to the day before gsDate. Grouping by
        ' the single TmsTrsKey gives at most one row.
        GAdoCmd.CommandText = " Select  TmsTrsKey, Sum(TmsMeip) As TmsMeip, Sum(TmsMiDc) As TmsMiDc, Sum(TmsMiJikup) As TmsMiJikup, " & _
                                "         Sum(TmsMech) As TmsMech, Sum(TmsMcDc) As TmsMcDc, Sum(TmsMcSugum) As TmsMcSugum " & _
                                " From    TrsMast " & _
                                " Where   TmsYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   TmsMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   TmsTrsKey=" & TsKey & "" & _
                                "    And   TmsDay>0 And TmsDay<" & Val(Mid(gsDate, 7, 2)) & "" & _
                                "  Group By TmsTrsKey "
        ChtReader = GAdoCmd.ExecuteReader
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            ' Each total is the Mi-side sum minus the Mc-side sum: Meip minus Mech, MiDc minus
            ' McDc and MiJikup minus McSugum. The balance therefore rises with Meip and falls with
            ' discounts and payments.
            GcChtTMeip = GcGetNullValue(ChtReader, "TmsMeip") - GcGetNullValue(ChtReader, "TmsMech")
            GcChtTDc = GcGetNullValue(ChtReader, "TmsMiDc") - GcGetNullValue(ChtReader, "TmsMcDc")
            GcChtTJikup = GcGetNullValue(ChtReader, "TmsMiJikup") - GcGetNullValue(ChtReader, "TmsMcSugum")
            ' GcChtTYmiji is still 0 here, so this is only the earlier days' net; the opening
            ' figure is added after the next query.
            GcChtTNmiji = GcChtTYmiji + GcChtTMeip - GcChtTDc - GcChtTJikup

        End While
        ChtReader.Close()
        '--------------------------------------------------------------
        'YearMon Read
        GAdoCmd.CommandText = " Select  TmsTrsKey, TmsMiMiji, TmsMcMisu " & _
                                " From    TrsMast " & _
                                " Where   TmsYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   TmsMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   TmsTrsKey=" & TsKey & "" & _
                                "    And   TmsDay=0 "
        ' Reads the TmsDay=0 rows for the month, which this function treats as the month's opening
        ' figures.
        ChtReader = GAdoCmd.ExecuteReader
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            ' The opening is MiMiji minus McMisu. If more than one day-0 row existed, GcChtTYmiji
            ' would keep only the last while GcChtTNmiji added each one.
            GcChtTYmiji = GcGetNullValue(ChtReader, "TmsMiMiji") - GcGetNullValue(ChtReader, "TmsMcMisu")
            GcChtTNmiji = GcChtTNmiji + GcChtTYmiji
        End While
        ChtReader.Close()

        ' From here GcChtYmiji and GcChtNmiji hold the opening plus the earlier days, while
        ' GcChtTYmiji remains the opening alone.
        GcChtYmiji = GcChtTNmiji

        GcChtNmiji = GcChtTNmiji


        '금일 외상합산
        GAdoCmd.CommandText = " Select  MctTrsKey, Sum(MctHab) as MctHab, Sum(MctDc) as MctDc, Sum(MctJikup) as MctJikup " & _
                                " From    MipChit " & _
                                " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & " " & _
                                "   And   MctMon=" & Val(Mid(gsDate, 5, 2)) & " " & _
                                "   And   MctIO=1 " & _
                                "   And   MctTrsKey=" & TsKey & " " & _
                                "   And   MctDay=" & Val(Mid(gsDate, 7, 2)) & " " & _
                                "   And   MctDate=" & gsDate & " " & _
                                "   And   MctChtNo" & IIf(iYchit = 0, "<=", "<") & goChtNo & " " & _
                                " Group By MctTrsKey "

        ' Today's MctIO=1 chits for the partner, limited by chit number. With iYchit 0 the test is
        ' <=, so chit goChtNo itself counts; any other iYchit uses <, which stops just before it.
        ChtReader = GAdoCmd.ExecuteReader()
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            ' IO=1 chits are added, so they raise this balance.
            GcChtMeip = GcChtMeip + GcGetNullValue(ChtReader, "MctHab")
            GcChtDc = GcChtDc + GcGetNullValue(ChtReader, "MctDc")
            GcChtJikup = GcChtJikup + GcGetNullValue(ChtReader, "MctJikup")
        End While
        ChtReader.Close()

        GAdoCmd.CommandText = " Select  MctTrsKey, Sum(MctHab) as MctHab, Sum(MctDc) as MctDc, Sum(MctJikup) as MctJikup " & _
                                " From    MipChit " & _
                                " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   MctMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   MctIO=2 And MctSss10=0" & _
                                "    And   MctTrsKey=" & TsKey & "" & _
                                "    And   MctDay=" & Val(Mid(gsDate, 7, 2)) & "" & _
                                "    And   MctDate=" & gsDate & "" & _
                                "  Group By MctTrsKey "
        ' Today's MctIO=2 chits with MctSss10=0 have no chit-number limit, so every such chit of
        ' the day is subtracted whatever goChtNo is.
        ChtReader = GAdoCmd.ExecuteReader()
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            GcChtMeip = GcChtMeip - GcGetNullValue(ChtReader, "MctHab")
            GcChtDc = GcChtDc - GcGetNullValue(ChtReader, "MctDc")
            GcChtJikup = GcChtJikup - GcGetNullValue(ChtReader, "MctJikup")
        End While
        ChtReader.Close()
        ' The month totals absorb today's net, so the T fields cover the earlier days plus today
        ' while GcChtTYmiji stays the opening.
        GcChtTMeip = GcChtTMeip + GcChtMeip
        GcChtTDc = GcChtTDc + GcChtDc
        GcChtTJikup = GcChtTJikup + GcChtJikup
        '전표직전, 금일 매입 외상 할인 추가후 금일직전잔고 계산
        GcChtNmiji = GcChtYmiji + GcChtMeip - GcChtDc - GcChtJikup
        ' Example: opening MiMiji 1000 and McMisu 200 give 800. Earlier days with Meip 500, Mech
        ' 100, MiDc 20, MiJikup 150 and McSugum 50 give 280, so GcChtYmiji is 1080. Today, IO=1
        ' chits with Hab 300, Dc 10 and Jikup 50 and an IO=2 chit with Hab 100 give GcChtMeip 200.
        ' GcChtNmiji is then 1080 + 200 - 10 - 50 = 1220, which is copied here.
        GcChtTNmiji = GcChtNmiji

        ' Returns the key actually used, so a caller that passed 0 learns which partner the chit
        ' belonged to, or gets 0 when none was found.
        GcGetMipChit = TsKey

    End Function
    '금일전표로부터 외상금 읽기
    Public Function GcGetMchChit(ByVal TsKey As Decimal, ByVal gsDate As String, ByVal goChtNo As Long, Optional ByVal iYchit As Integer = 0) As Decimal

        ' Mirror of GcGetMipChit from the IO=2 side, with every difference turned round so that
        ' Mc-side figures raise the balance. The key lookup uses MctIO=2 chits with MctSss10=0.
        ' The chit-number limit applies to the IO=2 chits, while IO=1 chits of the whole day are
        ' subtracted.
        Dim ChtReader As SqlCeDataReader
        Dim lCount As Long

        ' All ten GcCht fields are cleared so nothing from an earlier call, in either direction,
        ' leaks into these totals.
        GcChtYmiji = 0
        GcChtMeip = 0
        GcChtDc = 0
        GcChtJikup = 0
        GcChtNmiji = 0
        GcChtTYmiji = 0
        GcChtTMeip = 0
        GcChtTDc = 0
        GcChtTJikup = 0
        GcChtTNmiji = 0

        If TsKey = 0 Then
            ' The partner is taken from the MctIO=2, MctSss10=0 chit numbered goChtNo. If none is
            ' found, TsKey stays 0.
            GAdoCmd.CommandText = " Select  MctTrsKey " & _
                " From    MipChit " & _
                " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                "    And   MctMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                "    And   MctIO=2 And MctSss10=0" & _
                "    And   MctDay=" & Val(Mid(gsDate, 7, 2)) & "" & _
                "    And   MctDate=" & gsDate & "" & _
                "    And   MctChtno=" & goChtNo & " "
            ChtReader = GAdoCmd.ExecuteReader
            lCount = 0
            While ChtReader.Read()
                lCount = lCount + 1
                TsKey = GcGetNullValue(ChtReader, "MctTrsKey")
            End While
            ChtReader.Close()
        End If

        ' Same earlier-days window as in GcGetMipChit: TmsDay from 1 to the day before gsDate, at
        ' most one grouped row.
        GAdoCmd.CommandText = " Select  TmsTrsKey, Sum(TmsMeip) As TmsMeip, Sum(TmsMiDc) As TmsMiDc, Sum(TmsMiJikup) As TmsMiJikup, " & _
                                "         Sum(TmsMech) As TmsMech, Sum(TmsMcDc) As TmsMcDc, Sum(TmsMcSugum) As TmsMcSugum " & _
                                " From    TrsMast " & _
                                " Where   TmsYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   TmsMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   TmsTrsKey=" & TsKey & "" & _
                                "    And   TmsDay>0 And TmsDay<" & Val(Mid(gsDate, 7, 2)) & "" & _
                                "  Group By TmsTrsKey "

        ChtReader = GAdoCmd.ExecuteReader
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            ' Here the Mc side comes first: Mech minus Meip, McDc minus MiDc and McSugum minus
            ' MiJikup.
            GcChtTMeip = GcGetNullValue(ChtReader, "TmsMech") - GcGetNullValue(ChtReader, "TmsMeip")
            GcChtTDc = GcGetNullValue(ChtReader, "TmsMcDc") - GcGetNullValue(ChtReader, "TmsMiDc")
            GcChtTJikup = GcGetNullValue(ChtReader, "TmsMcSugum") - GcGetNullValue(ChtReader, "TmsMiJikup")
            GcChtTNmiji = GcChtTYmiji + GcChtTMeip - GcChtTDc - GcChtTJikup

        End While
        ChtReader.Close()
        '-------------------------------------------------

        GAdoCmd.CommandText = " Select  TmsTrsKey, TmsMiMiji, TmsMcMisu " & _
                                " From    TrsMast " & _
                                " Where   TmsYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   TmsMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   TmsTrsKey=" & TsKey & "" & _
                                "    And   TmsDay=0 "
        ChtReader = GAdoCmd.ExecuteReader
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            ' The opening is McMisu minus MiMiji, the negative of what GcGetMipChit uses.
            GcChtTYmiji = GcGetNullValue(ChtReader, "TmsMcMisu") - GcGetNullValue(ChtReader, "TmsMiMiji")
            GcChtTNmiji = GcChtTNmiji + GcChtTYmiji
        End While
        ChtReader.Close()
        ' GcChtYmiji and GcChtNmiji now hold the opening plus the earlier days, seen from the Mc
        ' side.
        GcChtYmiji = GcChtTNmiji
        GcChtNmiji = GcChtTNmiji

        '금일 외상합산
        GAdoCmd.CommandText = " Select  MctTrsKey, Sum(MctHab) as MctHab, Sum(MctDc) as MctDc, Sum(MctJikup) as MctJikup " & _
                                " From    MipChit " & _
                                " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   MctMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   MctIO=1" & _
                                "    And   MctTrsKey=" & TsKey & "" & _
                                "    And   MctDay=" & Val(Mid(gsDate, 7, 2)) & "" & _
                                "    And   MctDate=" & gsDate & "" & _
                                "  Group By MctTrsKey "
        ' Today's IO=1 chits are subtracted for the whole day; there is no chit-number limit on
        ' this side.
        ChtReader = GAdoCmd.ExecuteReader()
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            GcChtMeip = GcChtMeip - GcGetNullValue(ChtReader, "MctHab")
            GcChtDc = GcChtDc - GcGetNullValue(ChtReader, "MctDc")
            GcChtJikup = GcChtJikup - GcGetNullValue(ChtReader, "MctJikup")
        End While
        ChtReader.Close()

        GAdoCmd.CommandText = " Select  MctTrsKey, Sum(MctHab) as MctHab, Sum(MctDc) as MctDc, Sum(MctJikup) as MctJikup " & _
                                " From    MipChit " & _
                                " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & " " & _
                                "   And   MctMon=" & Val(Mid(gsDate, 5, 2)) & " " & _
                                "   And   MctIO=2 And MctSss10=0 " & _
                                "   And   MctTrsKey=" & TsKey & " " & _
                                "   And   MctDay=" & Val(Mid(gsDate, 7, 2)) & " " & _
                                "   And   MctDate=" & gsDate & " " & _
                                "   And   MctChtNo" & IIf(iYchit = 0, "<=", "<") & goChtNo & " " & _
                                " Group By MctTrsKey "

        ' Today's IO=2, MctSss10=0 chits are added up to goChtNo. iYchit 0 includes that chit and
        ' any other value excludes it.
        ChtReader = GAdoCmd.ExecuteReader()
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            GcChtMeip = GcChtMeip + GcGetNullValue(ChtReader, "MctHab")
            GcChtDc = GcChtDc + GcGetNullValue(ChtReader, "MctDc")
            GcChtJikup = GcChtJikup + GcGetNullValue(ChtReader, "MctJikup")
        End While
        ChtReader.Close()

        ' The month totals take today's net on top of the earlier days.
        GcChtTMeip = GcChtTMeip + GcChtMeip
        GcChtTDc = GcChtTDc + GcChtDc
        GcChtTJikup = GcChtTJikup + GcChtJikup
        '전표직전, 금일 매입 외상 할인 추가후 금일직전잔고 계산
        GcChtNmiji = GcChtYmiji + GcChtMeip - GcChtDc - GcChtJikup
        ' As in GcGetMipChit, the final balance is opening plus earlier days plus today's net, and
        ' both Nmiji fields end equal.
        GcChtTNmiji = GcChtNmiji

        ' Returns the key used, which may have been found from the chit.
        GcGetMchChit = TsKey
    End Function
    '금일전표로부터 미수금 읽기 Large
    Public Function GcGetMipChitL(ByVal TsKey As Decimal, ByVal gsDate As String, ByVal goChtNo As Long) As Decimal

        ' Same as GcGetMipChit except that today's MctIO=1 chits are summed for the whole day,
        ' with no chit-number limit and no iYchit parameter. goChtNo matters only for finding the
        ' partner when TsKey is 0. The balance therefore covers every chit of the day on both
        ' sides.
        Dim ChtReader As SqlCeDataReader
        Dim lCount As Long


        ' Clears all ten GcCht fields before accumulating.
        GcChtYmiji = 0
        GcChtMeip = 0
        GcChtDc = 0
        GcChtJikup = 0
        GcChtNmiji = 0
        GcChtTYmiji = 0
        GcChtTMeip = 0
        GcChtTDc = 0
        GcChtTJikup = 0
        GcChtTNmiji = 0

        ' The key lookup is identical to GcGetMipChit's, using the MctIO=1 chit numbered goChtNo.
        If TsKey = 0 Then
            GAdoCmd.CommandText = " Select  MctTrsKey " & _
            " From    MipChit " & _
              " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
              "    And   MctMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
              "    And   MctIO=1" & _
              "    And   MctDay=" & Val(Mid(gsDate, 7, 2)) & "" & _
              "    And   MctDate=" & gsDate & "" & _
              "    And   MctChtno=" & goChtNo & " "
            ChtReader = GAdoCmd.ExecuteReader
            lCount = 0
            While ChtReader.Read()
                lCount = lCount + 1
                TsKey = GcGetNullValue(ChtReader, "MctTrsKey")
            End While
            ChtReader.Close()
        End If

        ' Earlier days only: TmsDay above 0 and below gsDate's day part.
        GAdoCmd.CommandText = " Select  TmsTrsKey, Sum(TmsMeip) As TmsMeip, Sum(TmsMiDc) As TmsMiDc, Sum(TmsMiJikup) As TmsMiJikup, " & _
                                        "         Sum(TmsMech) As TmsMech, Sum(TmsMcDc) As TmsMcDc, Sum(TmsMcSugum) As TmsMcSugum " & _
                                        " From    TrsMast " & _
                                        " Where   TmsYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                        "    And   TmsMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                        "    And   TmsTrsKey=" & TsKey & "" & _
                                        "    And   TmsDay>0 And TmsDay<" & Val(Mid(gsDate, 7, 2)) & "" & _
                                        "  Group By TmsTrsKey "
        ChtReader = GAdoCmd.ExecuteReader
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            ' Mi side minus Mc side, as in GcGetMipChit.
            GcChtTMeip = GcGetNullValue(ChtReader, "TmsMeip") - GcGetNullValue(ChtReader, "TmsMech")
            GcChtTDc = GcGetNullValue(ChtReader, "TmsMiDc") - GcGetNullValue(ChtReader, "TmsMcDc")
            GcChtTJikup = GcGetNullValue(ChtReader, "TmsMiJikup") - GcGetNullValue(ChtReader, "TmsMcSugum")
            GcChtTNmiji = GcChtTYmiji + GcChtTMeip - GcChtTDc - GcChtTJikup

        End While
        ChtReader.Close()
        '-------------------------------------------------------------------
        'YearMon Read
        GAdoCmd.CommandText = " Select  TmsTrsKey, TmsMiMiji, TmsMcMisu " & _
                                " From    TrsMast " & _
                                " Where   TmsYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   TmsMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   TmsTrsKey=" & TsKey & "" & _
                                "    And   TmsDay=0 "
        ' Day-0 rows supply the month's opening, which is added to the earlier days' net.
        ChtReader = GAdoCmd.ExecuteReader
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            GcChtTYmiji = GcGetNullValue(ChtReader, "TmsMiMiji") - GcGetNullValue(ChtReader, "TmsMcMisu")
            GcChtTNmiji = GcChtTNmiji + GcChtTYmiji
        End While
        ChtReader.Close()

        GcChtYmiji = GcChtTNmiji

        GcChtNmiji = GcChtTNmiji


        '금일 외상합산
        GAdoCmd.CommandText = " Select  MctTrsKey, Sum(MctHab) as MctHab, Sum(MctDc) as MctDc, Sum(MctJikup) as MctJikup " & _
                                " From    MipChit " & _
                                " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   MctMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   MctIO=1" & _
                                "    And   MctTrsKey=" & TsKey & "" & _
                                "    And   MctDay=" & Val(Mid(gsDate, 7, 2)) & "" & _
                                "    And   MctDate=" & gsDate & "" & _
                                "  Group By MctTrsKey "
        ' Unlike GcGetMipChit, no MctChtNo condition is applied here, so every IO=1 chit of the
        ' day is added.
        ChtReader = GAdoCmd.ExecuteReader()
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            GcChtMeip = GcChtMeip + GcGetNullValue(ChtReader, "MctHab")
            GcChtDc = GcChtDc + GcGetNullValue(ChtReader, "MctDc")
            GcChtJikup = GcChtJikup + GcGetNullValue(ChtReader, "MctJikup")
        End While
        ChtReader.Close()

        '외상상계
        GAdoCmd.CommandText = " Select  MctTrsKey, Sum(MctHab) as MctHab, Sum(MctDc) as MctDc, Sum(MctJikup) as MctJikup " & _
                                " From    MipChit " & _
                                " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   MctMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   MctIO=2 And MctSss10=0" & _
                                "    And   MctTrsKey=" & TsKey & "" & _
                                "    And   MctDay=" & Val(Mid(gsDate, 7, 2)) & "" & _
                                "    And   MctDate=" & gsDate & "" & _
                                "  Group By MctTrsKey "
        ' IO=2 chits with MctSss10=0 for the whole day are subtracted, the same as in
        ' GcGetMipChit.
        ChtReader = GAdoCmd.ExecuteReader()
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            GcChtMeip = GcChtMeip - GcGetNullValue(ChtReader, "MctHab")
            GcChtDc = GcChtDc - GcGetNullValue(ChtReader, "MctDc")
            GcChtJikup = GcChtJikup - GcGetNullValue(ChtReader, "MctJikup")
        End While
        ChtReader.Close()
        GcChtTMeip = GcChtTMeip + GcChtMeip
        GcChtTDc = GcChtTDc + GcChtDc
        GcChtTJikup = GcChtTJikup + GcChtJikup
        '전표직전, 금일 매입 외상 할인 추가후 금일직전잔고 계산
        GcChtNmiji = GcChtYmiji + GcChtMeip - GcChtDc - GcChtJikup
        ' Both Nmiji fields end with opening plus earlier days plus the full day's net.
        GcChtTNmiji = GcChtNmiji

        ' Returns the key used, or 0 when TsKey was 0 and no chit matched.
        GcGetMipChitL = TsKey
    End Function
    '금일전표로부터 외상금 읽기 Large
    Public Function GcGetMchChitL(ByVal TsKey As Decimal, ByVal gsDate As String, ByVal goChtNo As Long) As Decimal
        ' Same as GcGetMchChit except that today's IO=2 chits are summed for the whole day, with
        ' no chit-number limit and no iYchit parameter. goChtNo is only used to find the partner
        ' when TsKey is 0.
        Dim ChtReader As SqlCeDataReader
        Dim lCount As Long

        GcChtYmiji = 0
        GcChtMeip = 0
        GcChtDc = 0
        GcChtJikup = 0
        GcChtNmiji = 0
        GcChtTYmiji = 0
        GcChtTMeip = 0
        GcChtTDc = 0
        GcChtTJikup = 0
        GcChtTNmiji = 0

        ' The partner comes from the MctIO=2, MctSss10=0 chit numbered goChtNo when no key is
        ' passed.
        If TsKey = 0 Then
            GAdoCmd.CommandText = " Select  MctTrsKey " & _
                " From    MipChit " & _
                " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                "    And   MctMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                "    And   MctIO=2 And MctSss10=0" & _
                "    And   MctDay=" & Val(Mid(gsDate, 7, 2)) & "" & _
                "    And   MctDate=" & gsDate & "" & _
                "    And   MctChtno=" & goChtNo & " "
            ChtReader = GAdoCmd.ExecuteReader
            lCount = 0
            While ChtReader.Read()
                lCount = lCount + 1
                TsKey = GcGetNullValue(ChtReader, "MctTrsKey")
            End While
            ChtReader.Close()
        End If

        GAdoCmd.CommandText = " Select  TmsTrsKey, Sum(TmsMeip) As TmsMeip, Sum(TmsMiDc) As TmsMiDc, Sum(TmsMiJikup) As TmsMiJikup, " & _
                                       "         Sum(TmsMech) As TmsMech, Sum(TmsMcDc) As TmsMcDc, Sum(TmsMcSugum) As TmsMcSugum " & _
                                       " From    TrsMast " & _
                                       " Where   TmsYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                       "    And   TmsMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                       "    And   TmsTrsKey=" & TsKey & "" & _
                                       "    And   TmsDay>0 And TmsDay<" & Val(Mid(gsDate, 7, 2)) & "" & _
                                       "  Group By TmsTrsKey "
        ChtReader = GAdoCmd.ExecuteReader
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            ' Mc side minus Mi side for the earlier days.
            GcChtTMeip = GcGetNullValue(ChtReader, "TmsMech") - GcGetNullValue(ChtReader, "TmsMeip")
            GcChtTDc = GcGetNullValue(ChtReader, "TmsMcDc") - GcGetNullValue(ChtReader, "TmsMiDc")
            GcChtTJikup = GcGetNullValue(ChtReader, "TmsMcSugum") - GcGetNullValue(ChtReader, "TmsMiJikup")
            GcChtTNmiji = GcChtTYmiji + GcChtTMeip - GcChtTDc - GcChtTJikup

        End While
        ChtReader.Close()
        '------------------------------------------
        GAdoCmd.CommandText = " Select  TmsTrsKey, TmsMiMiji, TmsMcMisu " & _
                                " From    TrsMast " & _
                                " Where   TmsYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   TmsMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   TmsTrsKey=" & TsKey & "" & _
                                "    And   TmsDay=0 "
        ChtReader = GAdoCmd.ExecuteReader
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            ' The opening is McMisu minus MiMiji, matching GcGetMchChit.
            GcChtTYmiji = GcGetNullValue(ChtReader, "TmsMcMisu") - GcGetNullValue(ChtReader, "TmsMiMiji")
            GcChtTNmiji = GcChtTNmiji + GcChtTYmiji
        End While
        ChtReader.Close()
        GcChtYmiji = GcChtTNmiji
        GcChtNmiji = GcChtTNmiji
        '금일 외상합산
        GAdoCmd.CommandText = " Select  MctTrsKey, Sum(MctHab) as MctHab, Sum(MctDc) as MctDc, Sum(MctJikup) as MctJikup " & _
                                " From    MipChit " & _
                                " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   MctMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   MctIO=1" & _
                                "    And   MctTrsKey=" & TsKey & "" & _
                                "    And   MctDay=" & Val(Mid(gsDate, 7, 2)) & "" & _
                                "    And   MctDate=" & gsDate & "" & _
                                "  Group By MctTrsKey "


        ' All of today's IO=1 chits are subtracted.
        ChtReader = GAdoCmd.ExecuteReader()
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            GcChtMeip = GcChtMeip - GcGetNullValue(ChtReader, "MctHab")
            GcChtDc = GcChtDc - GcGetNullValue(ChtReader, "MctDc")
            GcChtJikup = GcChtJikup - GcGetNullValue(ChtReader, "MctJikup")
        End While
        ChtReader.Close()

        GAdoCmd.CommandText = " Select  MctTrsKey, Sum(MctHab) as MctHab, Sum(MctDc) as MctDc, Sum(MctJikup) as MctJikup " & _
                                " From    MipChit " & _
                                " Where   MctYear=" & Val(Mid(gsDate, 1, 4)) & "" & _
                                "    And   MctMon=" & Val(Mid(gsDate, 5, 2)) & "" & _
                                "    And   MctIO=2 And MctSss10=0" & _
                                "    And   MctTrsKey=" & TsKey & "" & _
                                "    And   MctDay=" & Val(Mid(gsDate, 7, 2)) & "" & _
                                "    And   MctDate=" & gsDate & "" & _
                                "  Group By MctTrsKey "
        ' All of today's IO=2, MctSss10=0 chits are added; no chit-number limit applies in this
        ' variant.
        ChtReader = GAdoCmd.ExecuteReader()
        lCount = 0
        While ChtReader.Read()
            lCount = lCount + 1
            GcChtMeip = GcChtMeip + GcGetNullValue(ChtReader, "MctHab")
            GcChtDc = GcChtDc + GcGetNullValue(ChtReader, "MctDc")
            GcChtJikup = GcChtJikup + GcGetNullValue(ChtReader, "MctJikup")
        End While
        ChtReader.Close()

        GcChtTMeip = GcChtTMeip + GcChtMeip
        GcChtTDc = GcChtTDc + GcChtDc
        GcChtTJikup = GcChtTJikup + GcChtJikup
        '전표직전, 금일 매입 외상 할인 추가후 금일직전잔고 계산
        GcChtNmiji = GcChtYmiji + GcChtMeip - GcChtDc - GcChtJikup
        ' Both Nmiji fields end equal to opening plus earlier days plus the whole day's net.
        GcChtTNmiji = GcChtNmiji

        ' Returns the key used for the queries.
        GcGetMchChitL = TsKey
    End Function

    'Gds 입출고수량(기초) 읽기
    Public Function GcGetGdsJego(ByVal GdsKey As Decimal, ByVal gsDate As String) As Decimal
        ' Returns GcSub of summed GmsMiSu and GmsMcSu for one goods key, from day 0 of gsDate's
        ' month through gsDate itself. The window is applied both as a GmsDate string range and as
        ' a year/month/day field test, the same way the carry functions do.
        Dim GdsReader As SqlCeDataReader
        Dim lCount As Long
        Dim tMiSu As Decimal, tMcSu As Decimal
        Dim tJSu As Decimal
        Dim BgnDate As String, EndDate As String

        GcGetGdsJego = 0

        ' A goods key of 0 returns 0 without running any query.
        If GdsKey = 0 Then Exit Function


        ' With day 00 as the lower bound, day-0 rows (the form the chit functions read as the
        ' month's opening) fall inside the sum. GcGetGdsMcSu starts at 01 instead and leaves them
        ' out.
        BgnDate = GsLeft(gsDate, 6) & "00"              '입력월 1일
        ' Unlike the carry functions, the upper bound is gsDate itself, so that day's movements
        ' are included.
        EndDate = gsDate                                '입력월 마지막일

        GAdoCmd.CommandText = " Select  GmsGdsKey, Sum(GmsMiSu) As tMiSu, Sum(GmsMcSu) As tMcSu " & _
                            " From    GdsMast " & _
                            " Where   ( ( GmsYear>" & Val(GsMid(BgnDate, 1, 4)) & " ) Or ( GmsYear=" & Val(GsMid(BgnDate, 1, 4)) & " And GmsMon>" & Val(GsMid(BgnDate, 5, 2)) & " ) Or ( GmsYear=" & Val(GsMid(BgnDate, 1, 4)) & " And GmsMon=" & Val(GsMid(BgnDate, 5, 2)) & " And GmsDay>=" & Val(GsMid(BgnDate, 7, 2)) & " ) ) " & _
                            "   And   ( ( GmsYear<" & Val(GsMid(EndDate, 1, 4)) & " ) Or ( GmsYear=" & Val(GsMid(EndDate, 1, 4)) & " And GmsMon<" & Val(GsMid(EndDate, 5, 2)) & " ) Or ( GmsYear=" & Val(GsMid(EndDate, 1, 4)) & " And GmsMon=" & Val(GsMid(EndDate, 5, 2)) & " And GmsDay<=" & Val(GsMid(EndDate, 7, 2)) & " ) ) " & _
                            "   And   GmsGdsKey=" & GdsKey & "" & _
                            "    And   GmsDate BetWeen '" & BgnDate & "' And '" & EndDate & "' " & _
                            " Group by GmsGdsKey "
        ' Grouping by the single GmsGdsKey returns at most one row; no row leaves the result at 0.
        GdsReader = GAdoCmd.ExecuteReader
        lCount = 0
        While GdsReader.Read()
            lCount = lCount + 1
            ' tMiSu is passed to GcSub first and tMcSu second.
            GcGetGdsJego = GcSub(CType(GcGetNullValue(GdsReader, "tMiSu"), Decimal), CType(GcGetNullValue(GdsReader, "tMcSu"), Decimal), 2)
        End While
        GdsReader.Close()

    End Function
    'Gds 매출수량 읽기
    Public Function GcGetGdsMcSu(ByVal GdsKey As Decimal, ByVal gsDate As String) As Decimal
        ' Returns the summed GmsMcSu for one goods key from day 01 of gsDate's month through
        ' gsDate. Day-0 rows are excluded by the lower bound.
        Dim GdsReader As SqlCeDataReader
        Dim lCount As Long
        Dim tMcSu As Decimal
        Dim BgnDate As String, EndDate As String

        GcGetGdsMcSu = 0

        ' A goods key of 0 returns 0 without querying.
        If GdsKey = 0 Then Exit Function


        ' Starting at 01 rather than 00 keeps day-0 rows out of this total.
        BgnDate = GsLeft(gsDate, 6) & "01"              '입력월 1일
        EndDate = gsDate                                '입력월 마지막일

        GAdoCmd.CommandText = " Select  GmsGdsKey, Sum(GmsMiSu) As tMiSu, Sum(GmsMcSu) As tMcSu " & _
                            " From    GdsMast " & _
                            " Where   ( ( GmsYear>" & Val(GsMid(BgnDate, 1, 4)) & " ) Or ( GmsYear=" & Val(GsMid(BgnDate, 1, 4)) & " And GmsMon>" & Val(GsMid(BgnDate, 5, 2)) & " ) Or ( GmsYear=" & Val(GsMid(BgnDate, 1, 4)) & " And GmsMon=" & Val(GsMid(BgnDate, 5, 2)) & " And GmsDay>=" & Val(GsMid(BgnDate, 7, 2)) & " ) ) " & _
                            "   And   ( ( GmsYear<" & Val(GsMid(EndDate, 1, 4)) & " ) Or ( GmsYear=" & Val(GsMid(EndDate, 1, 4)) & " And GmsMon<" & Val(GsMid(EndDate, 5, 2)) & " ) Or ( GmsYear=" & Val(GsMid(EndDate, 1, 4)) & " And GmsMon=" & Val(GsMid(EndDate, 5, 2)) & " And GmsDay<=" & Val(GsMid(EndDate, 7, 2)) & " ) ) " & _
                            "   And   GmsGdsKey=" & GdsKey & "" & _
                            "    And   GmsDate BetWeen '" & BgnDate & "' And '" & EndDate & "' " & _
                            " Group by GmsGdsKey "
        GdsReader = GAdoCmd.ExecuteReader
        lCount = 0
        While GdsReader.Read()
            lCount = lCount + 1
            ' Only tMcSu is taken from the grouped row; the result stays 0 when no row matched.
            GcGetGdsMcSu = GcGetNullValue(GdsReader, "tMcSu")
        End While
        GdsReader.Close()

    End Function
    'Bnk입출고수량(기초) 읽기
    Public Function GcGetBnkJego(ByVal GdsKey As Decimal, ByVal BnkKey As Decimal, ByVal gsDate As String) As Decimal
        ' Sums twenty BnkMast quantity columns for one goods key over the same window as
        ' GcGetGdsJego, nets them in ten pairs through GcSub and returns the sum of the ten nets.
        ' BnkKey picks one BmsBankKey; 0 takes every key above 0.
        Dim BnkReader As SqlCeDataReader
        Dim lCount As Long
        Dim tMiSu As Decimal, tMcSu As Decimal
        Dim tBiSu As Decimal, tBoSu As Decimal
        Dim tSaSu As Decimal, tHaSu As Decimal
        Dim tMsbSu As Decimal, tMswSu As Decimal
        Dim tMcbSu As Decimal, tMcwSu As Decimal
        Dim tCibSu As Decimal, tCiwSu As Decimal
        Dim tDybSu As Decimal, tDywSu As Decimal
        Dim tBpbSu As Decimal, tBpwSu As Decimal
        Dim tPsbSu As Decimal, tPswSu As Decimal
        Dim tSsbSu As Decimal, tSswSu As Decimal
        Dim tGSu As Decimal, tJSu As Decimal
        Dim BgnDate As String, EndDate As String

        GcGetBnkJego = 0

        ' A goods key of 0 returns 0 before any query runs.
        If GdsKey = 0 Then Exit Function


        BgnDate = GsLeft(gsDate, 6) & "00"              '입력월 1일
        EndDate = gsDate                                '입력월 마지막일

        ' When BnkKey is 0 the filter becomes BmsBankKey>0, so rows for every bank key above 0 are
        ' included.
        GAdoCmd.CommandText = " Select  BmsGdsKey, " & _
                            "         Sum(BmsMiSu) As tMiSu, Sum(BmsMcSu) As tMcSu, " & _
                            "         Sum(BmsBiSu) As tBiSu, Sum(BmsBoSu) As tBoSu, " & _
                            "         Sum(BmsSaSu) As tSaSu, Sum(BmsHaSu) As tHaSu, " & _
                            "         Sum(BmsMsbSu) As tMsbSu, Sum(BmsMswSu) As tMswSu, " & _
                            "         Sum(BmsMcbSu) As tMcbSu, Sum(BmsMcwSu) As tMcwSu, " & _
                            "         Sum(BmsCibSu) As tCibSu, Sum(BmsCiwSu) As tCiwSu, " & _
                            "         Sum(BmsDybSu) As tDybSu, Sum(BmsDywSu) As tDywSu, " & _
                            "         Sum(BmsBpbSu) As tBpbSu, Sum(BmsBpwSu) As tBpwSu, " & _
                            "         Sum(BmsPsbSu) As tPsbSu, Sum(BmsPswSu) As tPswSu, " & _
                            "         Sum(BmsSsbSu) As tSsbSu, Sum(BmsSswSu) As tSswSu " & _
                            " From    BnkMast " & _
                            " Where   ( ( BmsYear>" & Val(GsMid(BgnDate, 1, 4)) & " ) Or ( BmsYear=" & Val(GsMid(BgnDate, 1, 4)) & " And BmsMon>" & Val(GsMid(BgnDate, 5, 2)) & " ) Or ( BmsYear=" & Val(GsMid(BgnDate, 1, 4)) & " And BmsMon=" & Val(GsMid(BgnDate, 5, 2)) & " And BmsDay>=" & Val(GsMid(BgnDate, 7, 2)) & " ) ) " & _
                            "   And   ( ( BmsYear<" & Val(GsMid(EndDate, 1, 4)) & " ) Or ( BmsYear=" & Val(GsMid(EndDate, 1, 4)) & " And BmsMon<" & Val(GsMid(EndDate, 5, 2)) & " ) Or ( BmsYear=" & Val(GsMid(EndDate, 1, 4)) & " And BmsMon=" & Val(GsMid(EndDate, 5, 2)) & " And BmsDay<=" & Val(GsMid(EndDate, 7, 2)) & " ) ) " & _
                            "   And   BmsGdsKey=" & GdsKey & " " & _
                            "   And   " & IIf(BnkKey <> 0, " BmsBankKey=" & BnkKey & " ", " BmsBankKey>0 ") & " " & _
                            "   And   BmsDate BetWeen '" & BgnDate & "' And '" & EndDate & "' " & _
                            " Group by BmsGdsKey "
        ' Grouped by the single BmsGdsKey, so at most one row is read; with none the result stays
        ' 0.
        BnkReader = GAdoCmd.ExecuteReader
        lCount = 0
        While BnkReader.Read()
            lCount = lCount + 1
            '입력월직전까지 입고량

            tMiSu = GcGetNullValue(BnkReader, "tMiSu")
            tMcSu = GcGetNullValue(BnkReader, "tMcSu")
            ' Each pair's result is written back into its first variable, so from here on tMiSu,
            ' tBiSu and the rest hold nets, not raw sums.
            tMiSu = GcSub(tMiSu, tMcSu, 2)

            tBiSu = GcGetNullValue(BnkReader, "tBiSu")
            tBoSu = GcGetNullValue(BnkReader, "tBoSu")
            tBiSu = GcSub(tBiSu, tBoSu, 2)

            tSaSu = GcGetNullValue(BnkReader, "tSaSu")
            tHaSu = GcGetNullValue(BnkReader, "tHaSu")
            ' The argument order differs between pairs. Mi/Mc, Bi/Bo, Msb/Msw and Cib/Ciw pass the
            ' first-named column first, while Ha/Sa, Mcw/Mcb, Dyw/Dyb, Bpw/Bpb, Psw/Psb and
            ' Ssw/Ssb pass the w or Ha column first. Swapping arguments in any pair changes what
            ' that pair contributes.
            tSaSu = GcSub(tHaSu, tSaSu, 2)

            tMsbSu = GcGetNullValue(BnkReader, "tMsbSu")
            tMswSu = GcGetNullValue(BnkReader, "tMswSu")
            tMsbSu = GcSub(tMsbSu, tMswSu, 2)

            tMcbSu = GcGetNullValue(BnkReader, "tMcbSu")
            tMcwSu = GcGetNullValue(BnkReader, "tMcwSu")
            ' Mcw goes first here, the reverse of the Msb/Msw pair just above.
            tMcbSu = GcSub(tMcwSu, tMcbSu, 2)

            tCibSu = GcGetNullValue(BnkReader, "tCibSu")
            tCiwSu = GcGetNullValue(BnkReader, "tCiwSu")
            tCibSu = GcSub(tCibSu, tCiwSu, 2)

            tDybSu = GcGetNullValue(BnkReader, "tDybSu")
            tDywSu = GcGetNullValue(BnkReader, "tDywSu")
            ' Dyw first, like the Bpw, Psw and Ssw pairs that follow.
            tDybSu = GcSub(tDywSu, tDybSu, 2)

            tBpbSu = GcGetNullValue(BnkReader, "tBpbSu")
            tBpwSu = GcGetNullValue(BnkReader, "tBpwSu")
            tBpbSu = GcSub(tBpwSu, tBpbSu, 2)

            tPsbSu = GcGetNullValue(BnkReader, "tPsbSu")
            tPswSu = GcGetNullValue(BnkReader, "tPswSu")
            tPsbSu = GcSub(tPswSu, tPsbSu, 2)

            tSsbSu = GcGetNullValue(BnkReader, "tSsbSu")
            tSswSu = GcGetNullValue(BnkReader, "tSswSu")
            tSsbSu = GcSub(tSswSu, tSsbSu, 2)

            ' The total adds the ten nets. The Ha/Sa net sits in tSaSu and the Mcw/Mcb net in
            ' tMcbSu.
            GcGetBnkJego = (tMiSu + tBiSu + tSaSu + _
                            tMsbSu + tMcbSu + _
                            tCibSu + tDybSu + tBpbSu + tPsbSu + tSsbSu)

        End While
        ' Closed so GAdoCmd can run the caller's next query.
        BnkReader.Close()

    End Function
    ''' <summary>
    ''' Returns the stock of one goods key carried by vehicle CarKey. CarKey is matched against
    ''' CmsPsnKey, and CarKey = 0 takes every CmsPsnKey above 0. The window is the same as
    ''' GcGetGdsJego. The sums tMiSu + tSaSu (in, with loading) and tMcSu + tHaSu (out, with
    ''' unloading) go to GcSub in that order.
    ''' </summary>
    Public Function GcGetCarJego(ByVal GdsKey As Decimal, ByVal CarKey As Decimal, ByVal gsDate As String) As Decimal
        Dim CarReader As SqlCeDataReader
        Dim lCount As Long
        Dim tMiSu As Decimal, tMcSu As Decimal
        Dim tBiSu As Decimal, tBoSu As Decimal
        Dim tSaSu As Decimal, tHaSu As Decimal
        Dim tGSu As Decimal, tJSu As Decimal
        Dim BgnDate As String, EndDate As String

        GcGetCarJego = 0

        ' A goods key of 0 returns 0 without querying.
        If GdsKey = 0 Then Exit Function


        BgnDate = GsLeft(gsDate, 6) & "00"              '입력월 1일
        EndDate = gsDate                                '입력월 마지막일

        GAdoCmd.CommandText = " Select  CmsGdsKey, " & _
                            "Sum(CmsMiSu) As tMiSu, Sum(CmsMcSu) As tMcSu, " & _
                            "Sum(CmsSaSu) As tSaSu, Sum(CmsHaSu) As tHaSu " & _
                            " From    CarMast " & _
                            " Where   ( ( CmsYear>" & Val(GsMid(BgnDate, 1, 4)) & " ) Or ( CmsYear=" & Val(GsMid(BgnDate, 1, 4)) & " And CmsMon>" & Val(GsMid(BgnDate, 5, 2)) & " ) Or ( CmsYear=" & Val(GsMid(BgnDate, 1, 4)) & " And CmsMon=" & Val(GsMid(BgnDate, 5, 2)) & " And CmsDay>=" & Val(GsMid(BgnDate, 7, 2)) & " ) ) " & _
                            "   And   ( ( CmsYear<" & Val(GsMid(EndDate, 1, 4)) & " ) Or ( CmsYear=" & Val(GsMid(EndDate, 1, 4)) & " And CmsMon<" & Val(GsMid(EndDate, 5, 2)) & " ) Or ( CmsYear=" & Val(GsMid(EndDate, 1, 4)) & " And CmsMon=" & Val(GsMid(EndDate, 5, 2)) & " And CmsDay<=" & Val(GsMid(EndDate, 7, 2)) & " ) ) " & _
                            "   And   CmsGdsKey=" & GdsKey & " " & _
                            "   And   " & IIf(CarKey <> 0, " CmsPsnKey=" & CarKey & " ", " CmsPsnKey>0 ") & " " & _
                            "   And   CmsDate BetWeen '" & BgnDate & "' And '" & EndDate & "' " & _
                            " Group by CmsGdsKey "
        ' Grouping by the single CmsGdsKey gives at most one row; no row leaves the result at 0.
        CarReader = GAdoCmd.ExecuteReader
        lCount = 0
        While CarReader.Read()
            lCount = lCount + 1
            '입력월직전까지 입고량
            GcGetCarJego = GcSub((GcGetNullValue(CarReader, "tMiSu") + GcGetNullValue(CarReader, "tSaSu")), (GcGetNullValue(CarReader, "tMcSu") + GcGetNullValue(CarReader, "tHaSu")), 2)

        End While
        ' Closed before returning, as in every other function of this module.
        CarReader.Close()

    End Function
    'Ext In/Out

    Public Function GcGetExtJego(ByVal GdsKey As Decimal, ByVal ExtSel As Integer, ByVal gsDate As String) As Decimal
        ' Returns GcSub of summed EmsBaSu and EmsWaSu for one goods key and one EmsIO value, over
        ' the same window as GcGetGdsJego. Only rows whose EmsTrsKey is 0 are counted.
        Dim ExtReader As SqlCeDataReader
        Dim lCount As Long
        Dim tBaSu As Decimal, tWaSu As Decimal
        Dim tGSu As Decimal, tJSu As Decimal
        Dim BgnDate As String, EndDate As String

        GcGetExtJego = 0
        ' A goods key of 0 returns 0 without querying.
        If GdsKey = 0 Then Exit Function
        ' ExtSel values below 3 or above 9 return 0 without querying; inside that range the value
        ' is matched directly against EmsIO.
        If ExtSel < 3 Or ExtSel > 9 Then Exit Function


        BgnDate = GsLeft(gsDate, 6) & "00"              '입력월 1일
        EndDate = gsDate                                '입력월 마지막일

        ' Besides the goods key and EmsIO, the filter keeps only rows with EmsTrsKey equal to 0.
        GAdoCmd.CommandText = " Select  EmsGdsKey, " & _
                            "Sum(EmsBaSu) As tBaSu, Sum(EmsWaSu) As tWaSu " & _
                            " From    ExtMast " & _
                            " Where   ( ( EmsYear>" & Val(GsMid(BgnDate, 1, 4)) & " ) Or ( EmsYear=" & Val(GsMid(BgnDate, 1, 4)) & " And EmsMon>" & Val(GsMid(BgnDate, 5, 2)) & " ) Or ( EmsYear=" & Val(GsMid(BgnDate, 1, 4)) & " And EmsMon=" & Val(GsMid(BgnDate, 5, 2)) & " And EmsDay>=" & Val(GsMid(BgnDate, 7, 2)) & " ) ) " & _
                            "   And   ( ( EmsYear<" & Val(GsMid(EndDate, 1, 4)) & " ) Or ( EmsYear=" & Val(GsMid(EndDate, 1, 4)) & " And EmsMon<" & Val(GsMid(EndDate, 5, 2)) & " ) Or ( EmsYear=" & Val(GsMid(EndDate, 1, 4)) & " And EmsMon=" & Val(GsMid(EndDate, 5, 2)) & " And EmsDay<=" & Val(GsMid(EndDate, 7, 2)) & " ) ) " & _
                            "   And   EmsGdsKey=" & GdsKey & " " & _
                            "   And   EmsIO=" & ExtSel & " " & _
                            "   And   EmsTrsKey=0 " & _
                            "   And   EmsDate BetWeen '" & BgnDate & "' And '" & EndDate & "' " & _
                            " Group by EmsGdsKey "
        ' At most one grouped row comes back; with none the result stays 0.
        ExtReader = GAdoCmd.ExecuteReader
        lCount = 0
        While ExtReader.Read()
            lCount = lCount + 1
            '입력월직전까지 입고량
            GcGetExtJego = GcSub(CType(GcGetNullValue(ExtReader, "tBaSu"), Decimal), CType(GcGetNullValue(ExtReader, "tWaSu"), Decimal), 2)

        End While
        ' Closed before returning so the shared command is free.
        ExtReader.Close()

    End Function
    ''' <summary>
    ''' Loads one goods row's prices into the GcGprs fields, joining the TrsPris row for partner
    ''' gcTsKey, and returns 1 if the goods row exists and 0 otherwise. When the goods key is not
    ''' found, the fields are not reset and keep the values from the previous call.
    ''' </summary>
    Public Function GiGetGdsPrice(ByVal gcGsKey As Decimal, ByVal gcTsKey As Decimal) As Integer
        Dim GdsReader As SqlCeDataReader    'odbc Query로 읽기
        Dim lRtn As Long                'Return value

        ' Stays 0 unless the loop reads a row, so 0 means the goods key was not found.
        GiGetGdsPrice = 0

        'Gds Price Info
        GAdoCmd.CommandText = " Select  GcdDanga, GcdDanga2, GcdDanga3, " & _
            "         GcdMech, GcdMech2, GcdMech3, " & _
            "         GcdSpMech, GcdSpMech2, GcdSpMech3, " & _
            "         GcdSome, GcdSome2, " & _
            "         TpsMeip1, TpsMeip2, TpsMech1, TpsMech2, " & _
            "         GcdSalega " & _
            " From    GdsCode Left Outer Join TrsPris On (GcdKey=TpsGdsKey And TpsTrsKey=" & gcTsKey & ") " & _
            " Where   GcdKey=" & gcGsKey & " "
        ' TpsTrsKey sits in the join condition rather than in Where, so a goods row with no price
        ' row for that partner is still returned, with the Tps columns null.
        GdsReader = GAdoCmd.ExecuteReader
        lRtn = 0

        While GdsReader.Read()
            lRtn = lRtn + 1
            ' Set to 1 as soon as any row is read; there is no other non-zero result.
            GiGetGdsPrice = 1
            ' GcGprsMeip1 to 3 are loaded from the GcdDanga columns, not from GcdMeip.
            GcGprsMeip1 = GcGetNullValue(GdsReader, "GcdDanga")
            GcGprsMeip2 = GcGetNullValue(GdsReader, "GcdDanga2")
            GcGprsMeip3 = GcGetNullValue(GdsReader, "GcdDanga3")
            GcGprsMech1 = GcGetNullValue(GdsReader, "GcdMech")
            GcGprsMech2 = GcGetNullValue(GdsReader, "GcdMech2")
            GcGprsMech3 = GcGetNullValue(GdsReader, "GcdMech3")
            GcGprsSpmc1 = GcGetNullValue(GdsReader, "GcdSpMech")
            GcGprsSpmc2 = GcGetNullValue(GdsReader, "GcdSpMech2")
            GcGprsSpmc3 = GcGetNullValue(GdsReader, "GcdSpMech3")
            GcGprsSome1 = GcGetNullValue(GdsReader, "GcdSome")
            GcGprsSome2 = GcGetNullValue(GdsReader, "GcdSome2")

            'Trs Gds Price Info
            GcGprsTsmi1 = GcGetNullValue(GdsReader, "TpsMeip1")
            ' The Tps columns come from the partner-specific row and are null when the join found
            ' nothing; they pass through GcGetNullValue like the goods columns.
            GcGprsTsmi2 = GcGetNullValue(GdsReader, "TpsMeip2")
            GcGprsTsmc1 = GcGetNullValue(GdsReader, "TpsMech1")
            GcGprsTsmc2 = GcGetNullValue(GdsReader, "TpsMech2")

            ' GcdSalega is read from the goods row, so it does not depend on the partner.
            GcGprsSales = GcGetNullValue(GdsReader, "GcdSalega")

        End While
        ' Closed after the single expected row so GAdoCmd is ready for the next query.
        GdsReader.Close()

    End Function

End Module
