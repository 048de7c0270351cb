Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

''' <summary>
''' Uploads the vouchers and logs entered on the device to the server as one numbered batch. The
''' user connects first with MainConnectCmd and then sends with ChtEnterCmd. SAdoCon and SAdoCmd
''' carry every server statement, while GAdoCon and GAdoCmd read the local SQL Server CE data. The
''' module-level foPdaNumber ties each uploaded row to its header row in PdaChtName.
''' </summary>
Public Class PdaSendFrm

    ''' <summary>
    ''' Set to 0 in PdaSendFrm_Load and to 1 on the first Activated event, so the voucher count
    ''' check in PdaSendFrm_Activated runs once per form session.
    ''' </summary>
    Dim fiFirstRun As Int32
    ''' <summary>
    ''' Reset to 0 before each registry read in ftConnectPcDB, so a row-less result never keeps an
    ''' earlier value.
    ''' </summary>
    Dim fiWelderixMultiTable As Int32 '서버가 Multi인지 Single인지 자료 유무를 검사하기 위해 사용
    ''' <summary>
    ''' Becomes 1 only when ftConnectPcDB has run both of its queries without error.
    ''' ChtEnterCmd_Click and ftDisConnectPcDB act only while it is 1.
    ''' </summary>
    Dim fiWelderixDbConnect As Int32 '서버 DB 연결 상태 코드

    Dim fiSw As Int32
    Dim fsCc As String

    Dim fiStYear As Int32
    Dim fiStMon As Int32
    Dim fiEdYear As Int32
    Dim fiEdMon As Int32

    ''' <summary>
    ''' The batch number shared by every insert into the Pda* server tables. ftGetPdaSendNumber
    ''' computes it, and ftSendChtName sets it to 0 when its header insert adds no row.
    ''' </summary>
    Dim foPdaNumber As Int64

    '전표로그 변수
    Dim fiClgYear As Int32, fiClgMon As Int32, fiClgIO As Int32, fiClgDay As Int32, fsClgDate As String, foClgChtNo As Int64, foClgSeq As Int64
    ''' <summary>
    ''' Together with the declarations just above, these fields buffer one ChtLogs row.
    ''' ftSendChtLogs fills them from its reader and then calls ftWriteChtLogs, which builds its
    ''' insert from them. Each row must therefore be written before the next one is read.
    ''' </summary>
    Dim fiClgGubun As Int32, fiClgOrgYear As Int32, fiClgOrgMon As Int32, fiClgOrgDay As Int32, foClgOrgChtNo As Int64
    Dim fsClgText1 As String, fsClgText2 As String, fsClgText3 As String
    Dim fsClgWrtDate As String, fsClgWrtTime As String
    Dim fiClgCom As Int32, fsClgPsn As String, fsClgID As String
    Dim fiClgSss1 As Int32, fiClgSss2 As Int32, fiClgSss3 As Int32, fiClgSss4 As Int32, fiClgSss5 As Int32

    ''' <summary>
    ''' Prepares the form state before it is first shown. No database is touched here; the server
    ''' connection waits for MainConnectCmd.
    ''' </summary>
    Private Sub PdaSendFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GtMouseWait(0)

        ' GiRunPdaSend stays 1 while this form is open and is reset to 0 in PdaSendFrm_Closed.
        GiRunPdaSend = 1

        ' Zero lets the first Activated event run the voucher count check.
        fiFirstRun = 0

        ' Starting at 0 keeps ChtEnterCmd_Click and ftDisConnectPcDB inert until a connect
        ' succeeds.
        fiWelderixDbConnect = 0

        ' Its counterpart, ftWriteSettingRtn, is called from PdaSendFrm_Closed.
        Call ftReadSettingRtn()

    End Sub

    ''' <summary>
    ''' Runs the one-time voucher count check after the form is shown, rather than in Load.
    ''' </summary>
    Private Sub PdaSendFrm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Activated fires each time the form regains focus. fiFirstRun limits the voucher count
        ' check to the first activation.
        If fiFirstRun = 0 Then

            ' The form is disabled while the count runs, and enabled again at the end of this
            ' block whatever the count turns out to be.
            Me.Enabled = False

            ' Set before GtDoEvents, so an Activated event raised during that call finds 1 and
            ' does not start the check again.
            fiFirstRun = 1

            Call GtDoEvents()

            ' The test below reads GoPdaChitCount right after this call.
            Call GtPdaChitCount()

            ' With no vouchers entered, both connecting and sending are blocked for this form
            ' session.
            If GoPdaChitCount = 0 Then
                ComNameLbl.Text = "* 전송불가 (입력전표없음) *"
                ChtMsg1Lbl.Text = ""
                ChtMsg2Lbl.Text = ""
                ChtMsg3Lbl.Text = ""
                ' Hiding the connect button means ftConnectPcDB can no longer be reached in this
                ' session.
                MainConnectCmd.Visible = False
                ChtEnterCmd.Enabled = False
                ' Kept at 0 so ChtEnterCmd_Click exits at its first test even if the button is
                ' reached.
                fiWelderixDbConnect = 0
            End If

            Me.Enabled = True

        End If


    End Sub

    ''' <summary>
    ''' Runs on every close, including after ChtExitCmd_Click.
    ''' </summary>
    Private Sub PdaSendFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed

        Call ftWriteSettingRtn()

        ' Releases the server objects only when a connection was made; otherwise this call does
        ' nothing.
        Call ftDisConnectPcDB()

        GiRunPdaSend = 0

    End Sub

    ''' <summary>
    ''' Runs ftConnectPcDB once per click and shows the outcome through the button itself.
    ''' </summary>
    Private Sub MainConnectCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainConnectCmd.Click

        ' Disabled for the attempt, so a second click cannot start another connect while this one
        ' is running.
        MainConnectCmd.Enabled = False

        Call ftConnectPcDB()

        ' The connect button is hidden only after a successful connect. After a failure it is
        ' enabled again for another try.
        If fiWelderixDbConnect = 1 Then
            'PCDB연결되면..
            MainConnectCmd.Visible = False
        Else
            MainConnectCmd.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Opens the server connection and reads two facts from it: the company name for ComNameLbl,
    ''' and the WelderixMultiTable registry value for ComMultiLbl. It sets fiWelderixDbConnect to 1
    ''' only when every statement has succeeded.
    ''' </summary>
    Private Sub ftConnectPcDB()

        ' Any failure in this routine jumps past fiWelderixDbConnect = 1. The flag then stays 0, and
        ' the caller enables the connect button again.
        On Error GoTo L0

        ' A non-empty port is appended after a comma, as in "server,1433". An empty port leaves
        ' the server name alone.
        SAdoCon.ConnectionString = "Data Source=" & PcDB_Server & IIf(PcDB_Port <> "", "," & PcDB_Port, "") & "; Database=" & PcDB_Name & "; User ID=" & PcDB_ID & "; Password=" & PcDB_Pass & ""

        '열려 있으면... 다시 연결함..
        If SAdoCon.State = ConnectionState.Open Then
            ' SqlConnection does not accept a new ConnectionString while it is open, so an open
            ' connection is closed first.
            SAdoCon.Close()
        End If

        SAdoCon.Open()

        ' Every later server statement in this form runs through SAdoCmd on this connection.
        SAdoCmd.Connection = SAdoCon
        SAdoCmd.CommandText = " Select ComName from ComCode "
        Dim sdr As SqlDataReader = SAdoCmd.ExecuteReader()

        Dim liRec As Int64 = 0
        Dim liNo As Int32
        Dim IsNull As Boolean
        Dim sNull As String

        ' When ComCode has several rows, the last one read sets the label.
        Do While sdr.Read
            liRec = liRec + 1
            ' GetOrdinal resolves the column by name on each row, so the read does not depend on
            ' the column's position in the select.
            liNo = sdr.GetOrdinal("ComName")
            IsNull = sdr.IsDBNull(liNo)
            sNull = IsNull.ToString()
            ' IsDBNull gives a Boolean, and its text form is compared here. "False" means the
            ' column holds a value, and only then is that value trimmed into the label.
            If sNull = "False" Then
                ComNameLbl.Text = Trim(sdr.GetString(liNo))
            Else
                ComNameLbl.Text = ""
            End If
        Loop
        sdr.Close()


        ' The same reader variable is reused after the first reader is closed, because SAdoCmd can
        ' have only one open reader at a time.
        SAdoCmd.CommandText = " Select RegInt from WelderixRegistry Where RegKey='WelderixMultiTable' "
        sdr = SAdoCmd.ExecuteReader()

        liRec = 0
        fiWelderixMultiTable = 0
        Do While sdr.Read
            liRec = liRec + 1
            liNo = sdr.GetOrdinal("RegInt")
            IsNull = sdr.IsDBNull(liNo)
            sNull = IsNull.ToString()
            If sNull = "False" Then
                ' Only a stored value of 1 shows the "+" mark. A NULL or missing registry row
                ' counts as 0.
                fiWelderixMultiTable = sdr.GetValue(liNo)
            Else
                fiWelderixMultiTable = 0
            End If
        Loop
        sdr.Close()

        ' For example, a registry value of 2 still shows an empty label, because only 1 sets "+".
        If fiWelderixMultiTable = 1 Then
            ComMultiLbl.Text = "+"
        Else
            ComMultiLbl.Text = ""
        End If


        ' Reached only when both queries and both reader loops completed. Any error skips this
        ' line.
        fiWelderixDbConnect = 1

' The success path also falls through to this label. The test below tells the two paths apart by
' the flag.
L0:

        ' After a failure, the reader and the connection are closed so that the next click starts
        ' from a closed connection.
        If fiWelderixDbConnect <> 1 Then
            If sdr IsNot Nothing Then sdr.Close()
            SAdoCon.Close()
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Detaches SAdoCmd from SAdoCon and then disposes both, so neither can be reused once the form
    ''' closes.
    ''' </summary>
    Private Sub ftDisConnectPcDB()

        ' The shared command and connection are closed and disposed only after a successful
        ' connect.
        If fiWelderixDbConnect = 1 Then
            SAdoCmd.Connection = Nothing
            SAdoCon.Close()
            SAdoCmd.Dispose()
            SAdoCon.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Runs the whole upload for one batch in a fixed order, then reports completion in ChtMsg1Lbl.
    ''' Each send routine updates ChtMsg2Lbl and ChtMsg3Lbl with its current step.
    ''' </summary>
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        ' Sending needs the server connection opened by MainConnectCmd. Until then the button does
        ' nothing.
        If fiWelderixDbConnect <> 1 Then Exit Sub

        Dim foReturn As MsgBoxResult = MsgBox("자료 전송을 할까요 ?", MsgBoxStyle.YesNo)

        ' Any answer other than Yes leaves the form and the data untouched.
        If foReturn <> MsgBoxResult.Yes Then Exit Sub

        ChtMsg1Lbl.Text = "자료 전송 작업중 !"
        ChtMsg2Lbl.Text = ""
        ChtMsg3Lbl.Text = ""

        Call GtMouseWait(1)

        ' Nothing in this form enables ChtEnterCmd again, so one form session uploads at most one
        ' batch.
        ChtEnterCmd.Enabled = False

        ' The form stays disabled for the whole upload. GtDoEvents lets the status labels repaint
        ' between steps.
        Me.Enabled = False

        Call GtDoEvents()

        '2.PdaChtName에 시작했음을 적는다. 자료 유무에 따라 PdaChtName에 시작했음을 적는다.
        '4.PdaChit에 차례대로 차수별로 매입부터 기타까지 옮긴다. 옮기면서 PdaChtCount번호를 파일번호에 적어준다.
        '5.PdaChtName에 마감했음을 적는다.

        Do

            ' Repeats until ftSendChtName reports an inserted header. A zero row count sets
            ' foPdaNumber to 0, so the next pass reads the maximum again and tries a fresh number.
            Call ftGetPdaSendNumber()
            ' ftSendChtName also clears any detail rows already stored under the chosen number, so
            ' it must follow ftGetPdaSendNumber directly.
            Call ftSendChtName()

        Loop Until foPdaNumber <> 0

        ' Order matters: the header and batch number come first, then purchases, sales, orders,
        ' vehicle and other vouchers, then logs. The closing mark goes last so it is set only
        ' after everything else was written.
        Call ftSendMipChit()
        Call ftSendMchChit()
        Call ftSendJmnChit()
        Call ftSendCarChit()
        Call ftSendExtChit()
        Call ftSendChtLogs()

        Call ftSendChtLast()

        ' The form is enabled again only on the normal path, after the closing mark.
        Me.Enabled = True

        Call GtMouseWait(0)

        ChtMsg1Lbl.Text = "전송완료"
        ChtMsg2Lbl.Text = ""
        ChtMsg3Lbl.Text = ""

    End Sub

    ''' <summary>
    ''' Closing raises PdaSendFrm_Closed, which saves settings and releases the server connection.
    ''' </summary>
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Reads the highest batch number on the server through SAdoCmd and stores the next one in
    ''' foPdaNumber. It needs a connection opened by ftConnectPcDB.
    ''' </summary>
    Private Sub ftGetPdaSendNumber()

        SAdoCmd.CommandText = " Select  Max(ChtPdaNo) As ChtPdaNo " & _
                              " from    PdaChtName " & _
                              " Order by ChtPdaNo "
        Dim sdr As SqlDataReader = SAdoCmd.ExecuteReader()

        ' This default covers the case where the reader returns no row.
        foPdaNumber = 1

        Dim liRec As Int64 = 0

        Do While sdr.Read
            liRec = liRec + 1
            ' The batch number is one above the highest ChtPdaNo already on the server. For
            ' example, a maximum of 41 gives 42. It stays 1 when no row is read.
            foPdaNumber = GcGetNullValueC(sdr, "ChtPdaNo") + 1
        Loop

        sdr.Close()

    End Sub

    ''' <summary>
    ''' Appends one named text parameter to the shared SAdoCmd. Callers clear Parameters first, and
    ''' each placeholder in their CommandText needs a matching call.
    ''' </summary>
    Private Sub ftAddTextParam(ByVal asName As String, ByVal asValue As String)

        ' A SqlParameter whose value is Nothing is treated as not supplied, and the insert would
        ' fail. Missing text is sent as an empty string instead.
        If asValue Is Nothing Then asValue = ""

        ' This constructor infers the parameter type from the String value, so the text reaches
        ' the server as a Unicode string parameter.
        SAdoCmd.Parameters.Add(New SqlParameter(asName, asValue))

    End Sub

    ''' <summary>
    ''' Inserts the header row for the current batch number. A header that goes in clears out old
    ''' detail and log rows under that number, and a failed header zeroes foPdaNumber for the retry
    ''' loop in ChtEnterCmd_Click.
    ''' </summary>
    Private Sub ftSendChtName()

        ChtMsg2Lbl.Text = "전송정보"
        ChtMsg3Lbl.Text = "ChtName"

        Call GtDoEvents()

        ' SAdoCmd is shared, so parameters left over from the previous statement are removed
        ' before this insert adds its own.
        SAdoCmd.Parameters.Clear()
        ' Numbers and the date and time are written into the SQL text, while the title and login
        ' go through parameters. The header's ChtSss1 starts at 0 here and is set to 1 only by
        ' ftSendChtLast.
        SAdoCmd.CommandText = " Insert  into PdaChtName " & _
                              "         ( " & _
                              "          ChtPdaNo, " & _
                              "          ChtTitle, " & _
                              "          ChtPdaComNo, ChtPdaLogin, " & _
                              "          ChtWrtDate, ChtWrtTime, " & _
                              "          ChtSss1, ChtSss2, ChtSss3, ChtSss4, ChtSss5 " & _
                              "         )  Values  ( " & _
                              "          " & foPdaNumber & ", " & _
                              "          @ChtTitle, " & _
                              "          " & GiDB_PdaNo & ", @ChtPdaLogin, " & _
                              "          '" & GsNowDate8(0) & "', '" & GsNowTime6(0) & "', " & _
                              "          0, 0, 0, 0, 0 " & _
                              "         ) "
        ' The title joins GiDBA_Selt, GsDB_Bigo and the user name, cut to 30 by GsGetDbLeftHan.
        Call ftAddTextParam("@ChtTitle", GsGetDbLeftHan(CStr(GiDBA_Selt) & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30))
        ' GsUserID is stored as the batch's login, and Nothing becomes an empty string in
        ' ftAddTextParam.
        Call ftAddTextParam("@ChtPdaLogin", GsUserID)

        Dim liResult As Int64
        liResult = SAdoCmd.ExecuteNonQuery()

        If liResult = 0 Then
            foPdaNumber = 0
        Else
            '해당 PDA파일내용 모두 삭제
            SAdoCmd.CommandText = " Delete from PdaMipChit Where MctPdaNo=" & foPdaNumber & " "
            liResult = SAdoCmd.ExecuteNonQuery()

            SAdoCmd.CommandText = " Delete from PdaMipGods Where McgPdaNo=" & foPdaNumber & " "
            liResult = SAdoCmd.ExecuteNonQuery()

            SAdoCmd.CommandText = " Delete from PdaExtChit Where EctPdaNo=" & foPdaNumber & " "
            liResult = SAdoCmd.ExecuteNonQuery()

            SAdoCmd.CommandText = " Delete from PdaExtGods Where EcgPdaNo=" & foPdaNumber & " "
            liResult = SAdoCmd.ExecuteNonQuery()

            SAdoCmd.CommandText = " Delete from PdaChtLogs Where ClgPdaNo=" & foPdaNumber & " "
            liResult = SAdoCmd.ExecuteNonQuery()

        End If

    End Sub

    ''' <summary>
    ''' Marks the server header as closed and then, in one local transaction, moves the sent
    ''' vouchers from flag 1 to 2 and empties ChtLogs. The local side is committed only when the
    ''' server update changed a row.
    ''' </summary>
    Private Sub ftSendChtLast()

        ' The local transaction is opened before the server closing mark. Local flags change only
        ' when that mark updated at least one row.
        Dim MyTrans As SqlCeTransaction = GAdoCon.BeginTransaction
        ' The command joins MyTrans only in the success branch below; the rollback paths never run
        ' it.
        Dim MyGAdoCmd As SqlCeCommand = GAdoCon.CreateCommand
        Dim liResult As Int64

        ChtMsg2Lbl.Text = "전송마감"
        ChtMsg3Lbl.Text = ""

        Call GtDoEvents()

        ' This server update runs on SAdoCmd outside MyTrans. The local transaction covers only
        ' the statements on MyGAdoCmd.
        SAdoCmd.CommandText = " Update  PdaChtName Set" & _
                              "          ChtSss1=1" & _
                              "  Where   ChtPdaNo=" & foPdaNumber & " "

        Try
            ' A server error rolls back and disposes the local objects, then passes the same
            ' exception on to ChtEnterCmd_Click.
            liResult = SAdoCmd.ExecuteNonQuery()
        Catch ex As Exception
            MyTrans.Rollback()
            MyGAdoCmd.Dispose()
            MyTrans.Dispose()
            Throw
        End Try

        ' No header with this number was updated, so the local flags stay at 1 and those vouchers
        ' are picked up again by the next upload.
        If liResult = 0 Then
            MyTrans.Rollback()
            MyGAdoCmd.Dispose()
            MyTrans.Dispose()
        Else
            MyGAdoCmd.Transaction = MyTrans
            ' The send routines select only rows flagged 1. Moving them to 2 after the batch is
            ' closed keeps the next upload from sending them again.
            MyGAdoCmd.CommandText = " Update MipChit Set MctSss1=2 Where MctSss1=1 "
            liResult = MyGAdoCmd.ExecuteNonQuery()

            MyGAdoCmd.CommandText = " Update ExtChit Set EctSss1=2 Where EctSss1=1 "
            liResult = MyGAdoCmd.ExecuteNonQuery()

            ' Removes every local log row, not only the ClgSss2=1 rows that ftSendChtLogs
            ' uploaded.
            MyGAdoCmd.CommandText = " Delete from ChtLogs "
            liResult = MyGAdoCmd.ExecuteNonQuery()

            ' The commit applies the three local statements together, or none of them if the
            ' commit fails.
            MyTrans.Commit()

            MyGAdoCmd.Dispose()
            MyTrans.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' Sends purchase vouchers (MctIO=1) still flagged MctSss1=1 on the device. The selected key
    ''' columns drive a full read of each voucher, which is then written to the server under
    ''' foPdaNumber.
    ''' </summary>
    Private Sub ftSendMipChit()

        ChtMsg2Lbl.Text = "매입전표"
        ChtMsg3Lbl.Text = "MipChit"

        Call GtDoEvents()

        GAdoCmd.CommandText = " Select  MctYear, MctMon, MctIO, MctDay, MctChtNo " & _
                              " from    MipChit " & _
                              " Where   MctIO=1 " & _
                              "   And   MctSss1=1 " & _
                              " Order by MctYear, MctMon, MctIO, MctDay, MctChtNo "
        ' The key rows are read in year, month, IO, day and number order, so vouchers reach the
        ' server in that order.
        Dim sdr As SqlCeDataReader = GAdoCmd.ExecuteReader()

        Dim liRec As Int64 = 0
        Dim liYear As Int32, liMon As Int32, liDay As Int32, loChtNo As Int64

        Do While sdr.Read

            liRec = liRec + 1

            ' Only the key columns are read from this reader. Every other value comes from
            ' GtReadMipChit.
            liYear = GcGetNullValue(sdr, "MctYear")
            liMon = GcGetNullValue(sdr, "MctMon")
            liDay = GcGetNullValue(sdr, "MctDay")
            loChtNo = GcGetNullValue(sdr, "MctChtNo")

            ' ftWriteMipChit writes whatever MctRead and McgRead hold, so this read must fill them
            ' for the current voucher first.
            Call GtReadMipChit(liYear, liMon, liDay, loChtNo, 1)

            ' The uploaded copy carries 0 in MctSss1 and MctSss10, whatever the device holds. The
            ' local row keeps its own flags until ftSendChtLast.
            MctRead.GiMctSss1 = 0
            MctRead.GiMctSss10 = 0

            ' ftWriteMipChit inserts the header and its non-empty line slots as separate rows.
            Call ftWriteMipChit()

        Loop

        sdr.Close()

    End Sub

    ''' <summary>
    ''' Sends sales vouchers from the same MipChit table as purchases, using GtReadMchChit for the
    ''' full read. The flags are cleared in the uploaded copy as for purchases.
    ''' </summary>
    Private Sub ftSendMchChit()

        ChtMsg2Lbl.Text = "매출전표"
        ' Sales are stored in MipChit, so this table name is shown instead of a separate one.
        ChtMsg3Lbl.Text = "MipChit"

        Call GtDoEvents()

        ' Sales are MctIO=2 rows with MctSss10=0. MctSss10=1 rows are left for ftSendJmnChit, so
        ' each voucher is sent once.
        GAdoCmd.CommandText = " Select  MctYear, MctMon, MctIO, MctDay, MctChtNo " & _
                              " from    MipChit " & _
                              " Where   MctIO=2 And MctSss10=0 " & _
                              "   And   MctSss1=1 " & _
                              " Order by MctYear, MctMon, MctIO, MctDay, MctChtNo "
        Dim sdr As SqlCeDataReader = GAdoCmd.ExecuteReader()

        Dim liRec As Int64 = 0
        Dim liYear As Int32, liMon As Int32, liDay As Int32, loChtNo As Int64

        Do While sdr.Read

            liRec = liRec + 1

            liYear = GcGetNullValue(sdr, "MctYear")
            liMon = GcGetNullValue(sdr, "MctMon")
            liDay = GcGetNullValue(sdr, "MctDay")
            loChtNo = GcGetNullValue(sdr, "MctChtNo")

            Call GtReadMchChit(liYear, liMon, liDay, loChtNo, 1)

            ' Both flags are cleared, so the uploaded sales copy carries MctIO=2 with MctSss10=0.
            MctRead.GiMctSss1 = 0
            MctRead.GiMctSss10 = 0

            Call ftWriteMipChit()

        Loop

        sdr.Close()

    End Sub

    ''' <summary>
    ''' Sends orders, which are MctIO=2 rows with MctSss10=1. Each one is loaded through
    ''' GtReadMchChit and relabelled before ftWriteMipChit writes it.
    ''' </summary>
    Private Sub ftSendJmnChit()

        ChtMsg2Lbl.Text = "주문전표"
        ChtMsg3Lbl.Text = "MipChit"

        Call GtDoEvents()

        GAdoCmd.CommandText = " Select  MctYear, MctMon, MctIO, MctDay, MctChtNo " & _
                              " from    MipChit " & _
                              " Where   MctIO=2 And MctSss10=1 " & _
                              "   And   MctSss1=1 " & _
                              " Order by MctYear, MctMon, MctIO, MctDay, MctChtNo "
        Dim sdr As SqlCeDataReader = GAdoCmd.ExecuteReader()

        Dim liRec As Int64 = 0
        Dim liYear As Int32, liMon As Int32, liDay As Int32, loChtNo As Int64

        Do While sdr.Read

            liRec = liRec + 1

            liYear = GcGetNullValue(sdr, "MctYear")
            liMon = GcGetNullValue(sdr, "MctMon")
            liDay = GcGetNullValue(sdr, "MctDay")
            loChtNo = GcGetNullValue(sdr, "MctChtNo")

            ' The key read here holds the local MctIO of 2. The relabelling to 3 below affects
            ' only what ftWriteMipChit sends.
            Call GtReadMchChit(liYear, liMon, liDay, loChtNo, 1)

            ' Orders share MctIO=2 with sales locally and differ only by MctSss10=1. Since
            ' MctSss10 is cleared below, the uploaded copy marks an order with MctIO=3 instead.
            MctRead.GiMctIO = 3
            MctRead.GiMctSss1 = 0
            MctRead.GiMctSss10 = 0

            Call ftWriteMipChit()

        Loop

        sdr.Close()

    End Sub

    ''' <summary>
    ''' Sends vehicle vouchers (EctIO=1) from ExtChit through GtReadCarChit and ftWriteExtChit.
    ''' </summary>
    Private Sub ftSendCarChit()

        ChtMsg2Lbl.Text = "차량전표"
        ChtMsg3Lbl.Text = "ExtChit"

        Call GtDoEvents()

        GAdoCmd.CommandText = " Select  EctYear, EctMon, EctIO, EctDay, EctChtNo " & _
                              " from    ExtChit " & _
                              " Where   EctIO=1 " & _
                              "   And   EctSss1=1 " & _
                              " Order by EctYear, EctMon, EctIO, EctDay, EctChtNo "
        Dim sdr As SqlCeDataReader = GAdoCmd.ExecuteReader()

        Dim liRec As Int64 = 0
        Dim liYear As Int32, liMon As Int32, liDay As Int32, loChtNo As Int64

        Do While sdr.Read

            liRec = liRec + 1

            liYear = GcGetNullValue(sdr, "EctYear")
            liMon = GcGetNullValue(sdr, "EctMon")
            liDay = GcGetNullValue(sdr, "EctDay")
            loChtNo = GcGetNullValue(sdr, "EctChtNo")

            ' ftWriteExtChit writes whatever EctRead and EcgRead hold after this read.
            Call GtReadCarChit(liYear, liMon, liDay, loChtNo, 1)

            ' The uploaded copy carries 0 in EctSss1. The local row stays at 1 until ftSendChtLast
            ' moves it to 2.
            EctRead.GiEctSss1 = 0

            Call ftWriteExtChit()

        Loop

        sdr.Close()

    End Sub

    ''' <summary>
    ''' Sends every ExtChit kind above 1 that is still flagged EctSss1=1, through GtReadExtChit and
    ''' ftWriteExtChit.
    ''' </summary>
    Private Sub ftSendExtChit()

        ChtMsg2Lbl.Text = "기타전표"
        ChtMsg3Lbl.Text = "ExtChit"

        Call GtDoEvents()

        ' EctIO=1 rows go through ftSendCarChit. Here every other kind is sent, with its own EctIO
        ' passed to the read.
        GAdoCmd.CommandText = " Select  EctYear, EctMon, EctIO, EctDay, EctChtNo " & _
                              " from    ExtChit " & _
                              " Where   EctIO>1 " & _
                              "   And   EctSss1=1 " & _
                              " Order by EctYear, EctMon, EctIO, EctDay, EctChtNo "
        Dim sdr As SqlCeDataReader = GAdoCmd.ExecuteReader()

        Dim liRec As Int64 = 0
        Dim liYear As Int32, liMon As Int32, liIO As Int32, liDay As Int32, loChtNo As Int64

        Do While sdr.Read

            liRec = liRec + 1

            liYear = GcGetNullValue(sdr, "EctYear")
            liMon = GcGetNullValue(sdr, "EctMon")
            liDay = GcGetNullValue(sdr, "EctDay")
            loChtNo = GcGetNullValue(sdr, "EctChtNo")
            ' Several kinds share this table, so EctIO is part of the key passed to GtReadExtChit,
            ' unlike the vehicle read.
            liIO = GcGetNullValue(sdr, "EctIO")

            Call GtReadExtChit(liYear, liMon, liDay, loChtNo, liIO, 1)

            ' As for vehicle vouchers, the local EctSss1 stays 1 until ftSendChtLast moves it to
            ' 2.
            EctRead.GiEctSss1 = 0

            Call ftWriteExtChit()

        Loop

        sdr.Close()

    End Sub

    ''' <summary>
    ''' Copies each local ChtLogs row flagged ClgSss2=1 into the module-level log fields and inserts
    ''' it into PdaChtLogs under the current batch number.
    ''' </summary>
    Private Sub ftSendChtLogs()

        ChtMsg2Lbl.Text = "전표로그"
        ChtMsg3Lbl.Text = "ChtLogs"

        Call GtDoEvents()

        ' Every column is read here, because the log row is sent as stored rather than reloaded
        ' through a Gt read routine.
        GAdoCmd.CommandText = " Select  ClgYear, ClgMon, ClgIO, ClgDay, ClgDate, ClgChtNo, ClgSeq, " & _
                              "         ClgGubun, ClgOrgYear, ClgOrgMon, ClgOrgDay, ClgOrgChtNo, " & _
                              "         ClgText1, ClgText2, ClgText3, " & _
                              "         ClgWrtDate, ClgWrtTime, ClgCom, ClgPsn, ClgID, " & _
                              "         ClgSss1, ClgSss2, ClgSss3, ClgSss4, ClgSss5 " & _
                              " from    ChtLogs " & _
                              " Where   ClgSss2=1 " & _
                              " Order by ClgYear, ClgMon, ClgIO, ClgDay, ClgChtNo, ClgSeq "

        Dim sdr As SqlCeDataReader = GAdoCmd.ExecuteReader()
        Dim liRec As Int64 = 0


        Do While sdr.Read

            liRec = liRec + 1

            ' Numeric columns go through GcGetNullValue and text columns through GsGetNullString.
            ' Each value is assigned into the matching field that ftWriteChtLogs reads.
            fiClgYear = GcGetNullValue(sdr, "ClgYear")
            fiClgMon = GcGetNullValue(sdr, "ClgMon")
            fiClgIO = GcGetNullValue(sdr, "ClgIO")
            fiClgDay = GcGetNullValue(sdr, "ClgDay")
            fsClgDate = GsGetNullString(sdr, "ClgDate")
            foClgChtNo = GcGetNullValue(sdr, "ClgChtNo")
            foClgSeq = GcGetNullValue(sdr, "ClgSeq")

            fiClgGubun = GcGetNullValue(sdr, "ClgGubun")
            fiClgOrgYear = GcGetNullValue(sdr, "ClgOrgYear")
            fiClgOrgMon = GcGetNullValue(sdr, "ClgOrgMon")
            fiClgOrgDay = GcGetNullValue(sdr, "ClgOrgDay")
            foClgOrgChtNo = GcGetNullValue(sdr, "ClgOrgChtNo")

            fsClgText1 = GsGetNullString(sdr, "ClgText1")
            fsClgText2 = GsGetNullString(sdr, "ClgText2")
            fsClgText3 = GsGetNullString(sdr, "ClgText3")

            fsClgWrtDate = GsGetNullString(sdr, "ClgWrtDate")
            fsClgWrtTime = GsGetNullString(sdr, "ClgWrtTime")
            fiClgCom = GcGetNullValue(sdr, "ClgCom")
            fsClgPsn = GsGetNullString(sdr, "ClgPsn")
            fsClgID = GsGetNullString(sdr, "ClgID")

            fiClgSss1 = GcGetNullValue(sdr, "ClgSss1")
            fiClgSss2 = GcGetNullValue(sdr, "ClgSss2")
            fiClgSss3 = GcGetNullValue(sdr, "ClgSss3")
            fiClgSss4 = GcGetNullValue(sdr, "ClgSss4")
            fiClgSss5 = GcGetNullValue(sdr, "ClgSss5")

            ' The uploaded log row always carries 0 in ClgSss2, whatever the device row holds.
            fiClgSss2 = 0

            ' Must run before the next Read, which overwrites the shared fields.
            Call ftWriteChtLogs()

        Loop

        sdr.Close()


    End Sub

    ''' <summary>
    ''' Writes the voucher held in MctRead to PdaMipChit and then each used line slot of McgRead to
    ''' PdaMipGods. Every row carries foPdaNumber, so all of them belong to the current batch.
    ''' </summary>
    Private Sub ftWriteMipChit()

        SAdoCmd.Parameters.Clear()
        ' Numeric fields are joined into the SQL text. The date, remarks and write date and time
        ' go through parameters added just below.
        SAdoCmd.CommandText = " Insert  into PdaMipChit " & _
                              "         ( MctPdaNo, " & _
                              "          MctYear, MctMon, MctIO, " & _
                              "          MctDay, MctDate, MctChtNo, " & _
                              "          MctGubun, MctTax, MctCarBank, " & _
                              "          MctPsnKey, MctTrsKey, MctBankKey, " & _
                              "          MctHab, MctGum, MctBuga, MctNtx, MctZtax, " & _
                              "          MctDc, MctJikup, MctMiji, " & _
                              "          MctBanpum, MctPason, MctIik, MctIrt1, MctIrt2, " & _
                              "          MctChaek, MctUnban, MctSangha, " & _
                              "          MctBigo1, MctBigo2, MctWrtDate, MctWrtTime, " & _
                              "          MctSss1, MctSss2, MctSss3, MctSss4, MctSss5, " & _
                              "          MctSss6, MctSss7, MctSss8, MctSss9, MctSss10 " & _
                              "         )  Values  ( " & _
                              foPdaNumber & ", " & _
                              "          " & MctRead.GiMctYear & ", " & MctRead.GiMctMon & ", " & MctRead.GiMctIO & ", " & _
                              "          " & MctRead.GiMctDay & ", @MctDate, " & MctRead.GoMctChtNo & ", " & _
                              "          " & MctRead.GiMctGubun & ", " & MctRead.GiMctTax & ", " & MctRead.GiMctCarBank & ", " & _
                              "          " & MctRead.GcMctPsnKey & ", " & MctRead.GcMctTrsKey & ", " & MctRead.GcMctBankKey & ", " & _
                              "          " & MctRead.GcMctHab & ", " & MctRead.GcMctGum & ", " & MctRead.GcMctBuga & ", " & MctRead.GcMctNtx & ", " & MctRead.GcMctZtax & ", " & _
                              "          " & MctRead.GcMctDc & ", " & MctRead.GcMctJikup & ", " & MctRead.GcMctMiji & ", " & _
                              "          " & MctRead.GcMctBanpum & ", " & MctRead.GcMctPason & ", " & MctRead.GcMctIik & ", " & MctRead.GcMctIrt1 & ", " & MctRead.GcMctIrt2 & ", " & _
                              "          " & MctRead.GcMctChaek & ", " & MctRead.GcMctUnban & ", " & MctRead.GcMctSangha & ", " & _
                              "          @MctBigo1, @MctBigo2, @MctWrtDate, @MctWrtTime, " & _
                              "          " & MctRead.GiMctSss1 & ", " & MctRead.GiMctSss2 & ", " & MctRead.GiMctSss3 & ", " & MctRead.GiMctSss4 & ", " & MctRead.GiMctSss5 & ", " & _
                              "          " & MctRead.GiMctSss6 & ", " & MctRead.GiMctSss7 & ", " & MctRead.GiMctSss8 & ", " & MctRead.GiMctSss9 & ", " & MctRead.GiMctSss10 & " " & _
                              "         ) "
        ' The parameter names must match the placeholders in the text above. A missing one makes
        ' ExecuteNonQuery fail.
        Call ftAddTextParam("@MctDate", MctRead.GsMctDate)
        Call ftAddTextParam("@MctBigo1", MctRead.GsMctBigo1)
        Call ftAddTextParam("@MctBigo2", MctRead.GsMctBigo2)
        Call ftAddTextParam("@MctWrtDate", MctRead.GsMctWrtDate)
        Call ftAddTextParam("@MctWrtTime", MctRead.GsMctWrtTime)

        Dim liResult As Int64


        liResult = SAdoCmd.ExecuteNonQuery()

        ' For example, if slots 1, 2 and 5 hold non-zero goods keys, three PdaMipGods rows are
        ' inserted and the other 147 slots are skipped.
        Dim liGid As Int32 = 1
        ' Line-item slots 1 to 150 are scanned. Slot 0 is never sent, and a slot whose goods key
        ' is 0 counts as empty and is skipped.
        Do
            If McgRead(liGid).GcMcgGdsKey <> 0 Then
                ' SAdoCmd is shared by every insert, so parameters from the previous statement are
                ' cleared before new ones are added.
                SAdoCmd.Parameters.Clear()
                SAdoCmd.CommandText = " Insert  into PdaMipGods " & _
                                      "         ( McgPdaNo, " & _
                                      "          McgYear, McgMon, McgIO, McgDay, " & _
                                      "          McgDate, McgChtNo, McgSeq, " & _
                                      "          McgGdsKey, McgSu, McgDanga, McgGdanga, " & _
                                      "          McgHab, McgGum, McgBuga, McgNtx, McgZtax, " & _
                                      "          McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk, " & _
                                      "          McgSss1, McgSss2, McgSss3, McgSss4, McgSss5 " & _
                                      "         )  Values  ( " & _
                                      foPdaNumber & ", " & _
                                      "          " & McgRead(liGid).GiMcgYear & ", " & McgRead(liGid).GiMcgMon & ", " & McgRead(liGid).GiMcgIO & ", " & McgRead(liGid).GiMcgDay & ", " & _
                                      "          @McgDate, " & McgRead(liGid).GoMcgChtNo & ", " & McgRead(liGid).GoMcgSeq & ", " & _
                                      "          " & McgRead(liGid).GcMcgGdsKey & ", " & McgRead(liGid).GcMcgSu & ", " & McgRead(liGid).GcMcgDanga & ", " & McgRead(liGid).GcMcgGDanga & ", " & _
                                      "          " & McgRead(liGid).GcMcgHab & ", " & McgRead(liGid).GcMcgGum & ", " & McgRead(liGid).GcMcgBuga & ", " & McgRead(liGid).GcMcgNtx & ", " & McgRead(liGid).GcMcgZtax & ", " & _
                                      "          " & McgRead(liGid).GiMcgPasonChk & ", " & McgRead(liGid).GcMcgPDanga & ", " & McgRead(liGid).GcMcgIik & ", " & McgRead(liGid).GcMcgChaek & ", " & McgRead(liGid).GiMcgChaChk & ", " & _
                                      "          " & McgRead(liGid).GiMcgSss1 & ", " & McgRead(liGid).GiMcgSss2 & ", " & McgRead(liGid).GiMcgSss3 & ", " & McgRead(liGid).GiMcgSss4 & ", " & McgRead(liGid).GiMcgSss5 & " " & _
                                      "         ) "
                ' Only the line date is passed as a parameter. Every other line value is in the
                ' SQL text.
                Call ftAddTextParam("@McgDate", McgRead(liGid).GsMcgDate)

                liResult = SAdoCmd.ExecuteNonQuery()

            End If

            liGid = liGid + 1

        Loop Until liGid > 150

    End Sub

    ''' <summary>
    ''' Writes the voucher held in EctRead to PdaExtChit and then its used EcgRead line slots to
    ''' PdaExtGods, all under foPdaNumber. It follows the same pattern as ftWriteMipChit, with fewer
    ''' columns.
    ''' </summary>
    Private Sub ftWriteExtChit()

        SAdoCmd.Parameters.Clear()
        SAdoCmd.CommandText = " Insert  into PdaExtChit " & _
                             "         ( EctPdaNo, " & _
                             "          EctYear, EctMon, EctIO, EctDay, " & _
                             "          EctDate, EctChtNo, EctSangHa, " & _
                             "          EctPsnKey, EctTrsKey, EctBankKey, EctBank2Key, " & _
                             "          EctBigo1, EctBigo2, EctWrtDate, EctWrtTime, " & _
                             "          EctSss1, EctSss2, EctSss3, EctSss4, EctSss5, " & _
                             "          EctSss6, EctSss7, EctSss8, EctSss9, EctSss10 " & _
                             "         )  Values  ( " & _
                             foPdaNumber & ", " & _
                             "          " & EctRead.GiEctYear & ", " & EctRead.GiEctMon & ", " & EctRead.GiEctIO & ", " & EctRead.GiEctDay & ", " & _
                             "          @EctDate, " & EctRead.GoEctChtNo & ", " & EctRead.GiEctSangha & ", " & _
                             "          " & EctRead.GcEctPsnKey & ", " & EctRead.GcEctTrsKey & ", " & EctRead.GcEctBankKey & ", " & EctRead.GcEctBank2Key & ", " & _
                             "          @EctBigo1, @EctBigo2, @EctWrtDate, @EctWrtTime, " & _
                             "          " & EctRead.GiEctSss1 & ", " & EctRead.GiEctSss2 & ", " & EctRead.GiEctSss3 & ", " & EctRead.GiEctSss4 & ", " & EctRead.GiEctSss5 & ", " & _
                             "          " & EctRead.GiEctSss6 & ", " & EctRead.GiEctSss7 & ", " & EctRead.GiEctSss8 & ", " & EctRead.GiEctSss9 & ", " & EctRead.GiEctSss10 & " " & _
                             "         ) "
        ' These five parameters match the five placeholders in the insert above.
        Call ftAddTextParam("@EctDate", EctRead.GsEctDate)
        Call ftAddTextParam("@EctBigo1", EctRead.GsEctBigo1)
        Call ftAddTextParam("@EctBigo2", EctRead.GsEctBigo2)
        Call ftAddTextParam("@EctWrtDate", EctRead.GsEctWrtDate)
        Call ftAddTextParam("@EctWrtTime", EctRead.GsEctWrtTime)

        Dim liResult As Int64


        liResult = SAdoCmd.ExecuteNonQuery()

        ' Slot 0 is never read, as in ftWriteMipChit.
        Dim liGid As Int32 = 1
        Do
            ' As with purchase lines, slots 1 to 150 are scanned and a zero goods key marks an
            ' unused slot.
            If EcgRead(liGid).GcEcgGdsKey <> 0 Then
                SAdoCmd.Parameters.Clear()
                SAdoCmd.CommandText = " Insert  into PdaExtGods " & _
                                      "         ( EcgPdaNo, " & _
                                      "          EcgYear, EcgMon, EcgIO, EcgDay, " & _
                                      "          EcgDate, EcgChtNo, EcgSeq, EcgGdsKey, EcgSu, " & _
                                      "          EcgSss1, EcgSss2, EcgSss3, EcgSss4, EcgSss5 " & _
                                      "         )  Values  ( " & _
                                      foPdaNumber & ", " & _
                                      "          " & EcgRead(liGid).GiEcgYear & ", " & EcgRead(liGid).GiEcgMon & ", " & EcgRead(liGid).GiEcgIO & ", " & EcgRead(liGid).GiEcgDay & ", " & _
                                      "          @EcgDate, " & EcgRead(liGid).GoEcgChtNo & ", " & EcgRead(liGid).GoEcgSeq & ", " & EcgRead(liGid).GcEcgGdsKey & ", " & EcgRead(liGid).GcEcgSu & ", " & _
                                      "          " & EcgRead(liGid).GiEcgSss1 & ", " & EcgRead(liGid).GiEcgSss2 & ", " & EcgRead(liGid).GiEcgSss3 & ", " & EcgRead(liGid).GiEcgSss4 & ", " & EcgRead(liGid).GiEcgSss5 & " " & _
                                      "         ) "
                ' Parameters were cleared for this line insert, so only @EcgDate is bound to it.
                Call ftAddTextParam("@EcgDate", EcgRead(liGid).GsEcgDate)

                liResult = SAdoCmd.ExecuteNonQuery()

            End If

            liGid = liGid + 1

        Loop Until liGid > 150


    End Sub

    ''' <summary>
    ''' Inserts one PdaChtLogs row from the module-level log fields that ftSendChtLogs has just
    ''' filled. ClgSss2 arrives here already set to 0.
    ''' </summary>
    Private Sub ftWriteChtLogs()

        SAdoCmd.Parameters.Clear()
        ' Numbers go into the SQL text, while every text column, including the dates, ClgPsn and
        ' ClgID, is bound through ftAddTextParam.
        SAdoCmd.CommandText = " Insert  into PdaChtLogs " & _
                              "         ( ClgPdaNo," & _
                              "          ClgYear, ClgMon, ClgIO, ClgDay, ClgDate, ClgChtNo, ClgSeq," & _
                              "          ClgGubun, ClgOrgYear, ClgOrgMon, ClgOrgDay, ClgOrgChtNo," & _
                              "          ClgText1, ClgText2, ClgText3," & _
                              "          ClgWrtDate, ClgWrtTime, ClgCom, ClgPsn, ClgID," & _
                              "          ClgSss1, ClgSss2, ClgSss3, ClgSss4, ClgSss5 " & _
                              "         )  Values  ( " & _
                              foPdaNumber & "," & _
                              "          " & fiClgYear & ", " & fiClgMon & ", " & fiClgIO & ", " & fiClgDay & ", @ClgDate, " & foClgChtNo & ", " & foClgSeq & "," & _
                              "          " & fiClgGubun & ", " & fiClgOrgYear & ", " & fiClgOrgMon & ", " & fiClgOrgDay & ", " & foClgOrgChtNo & "," & _
                              "          @ClgText1, @ClgText2, @ClgText3," & _
                              "          @ClgWrtDate, @ClgWrtTime, " & fiClgCom & ", @ClgPsn, @ClgID," & _
                              "          " & fiClgSss1 & ", " & fiClgSss2 & ", " & fiClgSss3 & ", " & fiClgSss4 & ", " & fiClgSss5 & " " & _
                              "         ) "
        Call ftAddTextParam("@ClgDate", fsClgDate)
        Call ftAddTextParam("@ClgText1", fsClgText1)
        Call ftAddTextParam("@ClgText2", fsClgText2)
        Call ftAddTextParam("@ClgText3", fsClgText3)
        Call ftAddTextParam("@ClgWrtDate", fsClgWrtDate)
        Call ftAddTextParam("@ClgWrtTime", fsClgWrtTime)
        Call ftAddTextParam("@ClgPsn", fsClgPsn)
        Call ftAddTextParam("@ClgID", fsClgID)

        Dim liResult As Int64

        liResult = SAdoCmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Called once from PdaSendFrm_Load, before any database work.
    ''' </summary>
    Private Sub ftReadSettingRtn()

    End Sub

    ''' <summary>
    ''' Called from PdaSendFrm_Closed before the server connection is released.
    ''' </summary>
    Private Sub ftWriteSettingRtn()

    End Sub

End Class
