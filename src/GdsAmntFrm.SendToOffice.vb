' Copies the rows of DataGrid1 into the HanMeip table as one numbered batch. ftHanDataSendRtn
' picks the lowest free batch number from 300 upward, writes a header row with HscNo 0, then
' writes one row per grid line with HscNo 1, 2, 3 and so on. Every insert is built from a shared
' set of form fields, which ftClearHanVar resets to zero or empty before each row. The send relies
' on SAdoCmd being bound to the connection that ftConnectPcDB opens. ftDisConnectPcDB releases the
' command and connection only when that connect succeeded.
Imports System.Data.SqlClient 'ado.net

Partial Public Class GdsAmntFrm
    Inherits System.Windows.Forms.Form

    
    Private Sub ftHanDataSendRtn()
        Dim WelderixDR         As SqlDataReader
        Dim MiRecCnt      As Long

        Dim MiHscNos      As Integer
        Dim MiHscNo       As Integer

        MiHscNos = 300
        ChtSendMsgLbl.Text = "~ 빈번호찾는중 ~"
        GtDoEvents()

        ' Lists only header rows (HscNo=0) whose batch number lies between 300 and 500, in
        ' ascending order, so the loop below can walk them in step.
        SAdoCmd.CommandText = " Select  *  from    HanMeip  Where   HscNos>=" & MiHscNos & "    And   HscNos<=500    And   HscNo=0    Order By HscNos "
        WelderixDR = SAdoCmd.ExecuteReader

        MiRecCnt = 0

        ' MiHscNos counts up from 300 alongside the sorted rows and stops at the first gap. With
        ' headers 300, 301 and 303, it matches 300 and 301, meets 303 while expecting 302, exits
        ' and keeps 302. With no rows it stays 300, and if every number from 300 to 500 is taken
        ' it ends at 501.
        Do While WelderixDR.Read = True
            MiRecCnt = MiRecCnt + 1
            MiHscNo = Convert.ToInt32(GcGetNullValueC(WelderixDR, "HscNos"))

            If MiHscNos <> MiHscNo Then
                Exit Do
            End If

            MiHscNos = MiHscNos + 1
        Loop

        ' The reader is closed before the inserts because the same command and connection are
        ' reused for ExecuteNonQuery, and ADO.NET rejects a new command on a connection with an
        ' open reader unless multiple active result sets are enabled.
        WelderixDR.Close()
        ChtSendMsgLbl.Text = "~ 빈번호얻음 ~"
        GtDoEvents()

        ' The header takes HscNo 0 in the new batch. ftClearHanVar leaves foHanNos and foHanNo
        ' alone, so it can run after they are set.
        foHanNos = MiHscNos
        foHanNo = 0
        ftClearHanVar()

        ' The header barcode is the GsNowDate8 text, a dash and the first four characters of the
        ' GsNowTime6 text. The name field carries the database selection, remark and user name cut
        ' by GsGetDbLeftHan to 30, and the box count field carries GiDB_PdaNo.
        fsHanBarcode = GsNowDate8(0) & "-" & GsLeft(GsNowTime6(0), 4)
        fsHanGdsName = "PDA-> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & ""
        fsHanGdsKyg = "PDA"
        foHanBoxsu = GiDB_PdaNo


        ChtSendMsgLbl.Text = "~ 헤더기록중 ~"
        GtDoEvents()

        ' Numeric fields are written into the SQL text as literals, while the four text fields go
        ' through parameters. Any field not set since ftClearHanVar is stored as 0 or an empty
        ' string.
        SAdoCmd.CommandText = " Insert into HanMeip (" & _
                              "         HscNos, HscNo, HscBarcode, HscBarcdchk," & _
                              "         HscGdsKey, HscGdsNo, HscGdsName, HscGdsKyg, HscGdsTax, HscGdsBoxsu," & _
                              "         HscGdsMeip, HscGdsDanga, HscGdsMeip2, HscGdsDanga2, HscGdsMech, HscGdsMech2," & _
                              "         HscBox, HscEa, HscSu, HscDanga, HscGdanga, HscHab, HscGum, HscBuga," & _
                              "         HscBpsss, HscDcsss, HscDel, HscSss1, HscSss2, HscSss3, HscSss4, HscSss5 " & _
                              " )  Values (" & _
                              "         " & foHanNos & "," & foHanNo & ",@HscBarcode,@HscBarcdchk," & _
                              "         " & fcHanGdsKey & "," & fcHanGdsNo & ",@HscGdsName,@HscGdsKyg," & fiHanTax & "," & foHanBoxsu & "," & _
                              "         " & fcHanMeip & "," & fcHanIdanga & "," & fcHanMeip2 & "," & fcHanIdanga2 & "," & fcHanMech & "," & fcHanMech2 & "," & _
                              "         " & foHanBox & "," & foHanEa & "," & fcHanSu & "," & fcHanDanga & "," & fcHanGdanga & "," & fcHanHab & "," & fcHanGum & "," & fcHanBuga & "," & _
                              "         " & fiHanBpsss & "," & fiHanDcsss & "," & fiHanDel & "," & fiHanSss1 & "," & fiHanSss2 & "," & fiHanSss3 & "," & fiHanSss4 & "," & fiHanSss5 & "  ) "
        ' SAdoCmd is shared by every insert, so its parameters are cleared around each one and
        ' each statement carries only its own four values.
        SAdoCmd.Parameters.Clear()
        SAdoCmd.Parameters.Add(New SqlParameter("@HscBarcode", fsHanBarcode))
        SAdoCmd.Parameters.Add(New SqlParameter("@HscBarcdchk", fsHanBarcdchk))
        SAdoCmd.Parameters.Add(New SqlParameter("@HscGdsName", fsHanGdsName))
        SAdoCmd.Parameters.Add(New SqlParameter("@HscGdsKyg", fsHanGdsKyg))
        MiRecCnt = SAdoCmd.ExecuteNonQuery()
        SAdoCmd.Parameters.Clear()

        ChtSendMsgLbl.Text = "~ 헤더기록완료 ~"
        GtDoEvents()
        ChtSendMsgLbl.Text = "~ 데이타기록중 ~"
        GtDoEvents()

        Dim lRow As Long
        ' Grid rows 1 to fiLastRow become detail rows numbered 1 upward in the same batch. When
        ' fiLastRow is 0 or less, only the header is written.
        For lRow = 1 To fiLastRow
            foHanNo = foHanNo + 1
            ftClearHanVar()

            ' Grid rows are zero-based, hence lRow - 1. Columns 1 to 8 are read, and column 0
            ' is not.
            fsHanBarcode = Trim(DataGrid1.Item(lRow - 1, 1).ToString)             '바코드
            fcHanSu = GcStrToCurrency(Trim(DataGrid1.Item(lRow - 1, 2).ToString)) '수량
            fsHanGdsName = Trim(DataGrid1.Item(lRow - 1, 3).ToString)             '상품명
            fsHanGdsKyg = Trim(DataGrid1.Item(lRow - 1, 4).ToString)              '규격
            foHanBoxsu = GcStrToCurrency(Trim(DataGrid1.Item(lRow - 1, 5).ToString)) '입수
            foHanBox = GcStrToCurrency(Trim(DataGrid1.Item(lRow - 1, 6).ToString)) '박스
            foHanEa = GcStrToCurrency(Trim(DataGrid1.Item(lRow - 1, 7).ToString)) '낱개
            fcHanGdsNo = GcStrToCurrency(Trim(DataGrid1.Item(lRow - 1, 8).ToString))  '상품번호
            ' The goods key is not read from the grid; it is derived from the grid's product
            ' number through GcGSnoToGSkey.
            fcHanGdsKey = GcGSnoToGSkey(fcHanGdsNo)

            SAdoCmd.CommandText = " Insert into HanMeip (" & _
                                  "         HscNos, HscNo, HscBarcode, HscBarcdchk," & _
                                  "         HscGdsKey, HscGdsNo, HscGdsName, HscGdsKyg, HscGdsTax, HscGdsBoxsu," & _
                                  "         HscGdsMeip, HscGdsDanga, HscGdsMeip2, HscGdsDanga2, HscGdsMech, HscGdsMech2," & _
                                  "         HscBox, HscEa, HscSu, HscDanga, HscGdanga, HscHab, HscGum, HscBuga," & _
                                  "         HscBpsss, HscDcsss, HscDel, HscSss1, HscSss2, HscSss3, HscSss4, HscSss5 " & _
                                  " )  Values (" & _
                                  "         " & foHanNos & "," & foHanNo & ",@HscBarcode,@HscBarcdchk," & _
                                  "         " & fcHanGdsKey & "," & fcHanGdsNo & ",@HscGdsName,@HscGdsKyg," & fiHanTax & "," & foHanBoxsu & "," & _
                                  "         " & fcHanMeip & "," & fcHanIdanga & "," & fcHanMeip2 & "," & fcHanIdanga2 & "," & fcHanMech & "," & fcHanMech2 & "," & _
                                  "         " & foHanBox & "," & foHanEa & "," & fcHanSu & "," & fcHanDanga & "," & fcHanGdanga & "," & fcHanHab & "," & fcHanGum & "," & fcHanBuga & "," & _
                                  "         " & fiHanBpsss & "," & fiHanDcsss & "," & fiHanDel & "," & fiHanSss1 & "," & fiHanSss2 & "," & fiHanSss3 & "," & fiHanSss4 & "," & fiHanSss5 & "  ) "
            SAdoCmd.Parameters.Clear()
            SAdoCmd.Parameters.Add(New SqlParameter("@HscBarcode", fsHanBarcode))
            SAdoCmd.Parameters.Add(New SqlParameter("@HscBarcdchk", fsHanBarcdchk))
            SAdoCmd.Parameters.Add(New SqlParameter("@HscGdsName", fsHanGdsName))
            SAdoCmd.Parameters.Add(New SqlParameter("@HscGdsKyg", fsHanGdsKyg))
            MiRecCnt = SAdoCmd.ExecuteNonQuery()
            SAdoCmd.Parameters.Clear()
        Next lRow

        ChtSendMsgLbl.Text = "~ 데이타기록완료 ~"
        GtDoEvents()
        ' The final message shows MiHscNos, which holds the same batch number as foHanNos.
        ChtSendMsgLbl.Text = "* 저장 완료 [" & GsCstr(MiHscNos, 0) & "] *"
        GtDoEvents()

    End Sub


    ''' <summary>
    ''' Resets every per-row field except foHanNos and foHanNo, which carry the batch and row
    ''' numbers across calls. fsHanBarcdchk and the tax, price and flag fields are set nowhere else
    ''' in this file, so every row inserted here stores them as empty or 0.
    ''' </summary>
    Private Sub ftClearHanVar()

        fsHanBarcode = ""
        fsHanBarcdchk = ""
        fcHanGdsKey = 0
        fcHanGdsNo = 0
        fsHanGdsName = ""
        fsHanGdsKyg = ""
        fiHanTax = 0
        foHanBoxsu = 0
        fcHanMeip = 0
        fcHanIdanga = 0
        fcHanMeip2 = 0
        fcHanIdanga2 = 0
        fcHanMech = 0
        fcHanMech2 = 0
        foHanBox = 0
        foHanEa = 0
        fcHanSu = 0
        fcHanDanga = 0
        fcHanGdanga = 0
        fcHanHab = 0
        fcHanGum = 0
        fcHanBuga = 0
        fiHanBpsss = 0
        fiHanDcsss = 0
        fiHanDel = 0
        fiHanSss1 = 0
        fiHanSss2 = 0
        fiHanSss3 = 0
        fiHanSss4 = 0
        fiHanSss5 = 0

    End Sub

    Private Sub ftConnectPcDB()

        ' Any failure jumps to L0 and skips setting fiWelderixDbConnect.
        On Error GoTo L0

        ' The port is appended after a comma only when PcDB_Port is non-empty; server S with port
        ' P gives "Data Source=S,P", and an empty port gives "Data Source=S".
        SAdoCon.ConnectionString = "Data Source=" & PcDB_Server & IIf(PcDB_Port <> "", "," & PcDB_Port, "") & "; Database=" & PcDB_Name & "; User ID=" & PcDB_ID & "; Password=" & PcDB_Pass & ""
        If SAdoCon.State = ConnectionState.Open Then SAdoCon.Close()
        SAdoCon.Open()
        SAdoCmd.Connection = SAdoCon

        ' The flag becomes 1 only after the open and the binding both succeed. ftDisConnectPcDB
        ' checks this flag before releasing anything.
        fiWelderixDbConnect = 1
L0:
    End Sub


    Private Sub ftDisConnectPcDB()
        ' The command is detached from the connection before the connection is closed, and then
        ' both objects are disposed.
        If fiWelderixDbConnect = 1 Then
            SAdoCmd.Connection = Nothing
            SAdoCon.Close()
            SAdoCmd.Dispose()
            SAdoCon.Dispose()
        End If
    End Sub


    Private Sub ftReadSettingRtn()



    End Sub

    Private Sub ftWriteSettingRtn()

    End Sub


End Class
