Imports System.Data.SqlServerCe
Imports 유비무환forPDA

' The program's SQL CE dialect run through the SQL CE stand-in on a new file. Tables are made
' here with SQL CE DDL, only the columns each statement uses.
Public Class SqlCeTests

    ''' <summary>
    ''' Gives each call its own database file in a new folder under the temp path, so no test sees
    ''' another's rows. The program's shared connection and command are pointed at that file, which
    ''' means the program's own methods called later in a test read and write the same data. The DDL
    ''' statements then run in the order given.
    ''' </summary>
    Private Shared Sub OpenNewDb(ByVal ParamArray sDdl() As String)
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "sqlce-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(sDir)
        Dim sConn As String = "Data Source=" & IO.Path.Combine(sDir, "pda.sdf") & "; Password ="
        ' CreateDatabase needs a file that does not exist yet, and the fresh GUID folder provides
        ' one.
        Call New SqlCeEngine(sConn).CreateDatabase()
        ' The connection string can only be changed on a closed connection, and an earlier test
        ' may have left the shared one open.
        If basCommon.GAdoCon.State = ConnectionState.Open Then basCommon.GAdoCon.Close()
        basCommon.GAdoCon.ConnectionString = sConn
        basCommon.GAdoCon.Open()
        basCommon.GAdoCmd.Connection = basCommon.GAdoCon
        ' Parameters left on the shared command by an earlier test would otherwise be sent along
        ' with the DDL.
        basCommon.GAdoCmd.Parameters.Clear()
        For Each s As String In sDdl
            Exec(s)
        Next
    End Sub

    ''' <summary>
    ''' Runs on the same shared command, replacing its text. Any parameters still attached go with
    ''' it, which is why callers clear them after a parameterised query.
    ''' </summary>
    Private Shared Sub Exec(ByVal sSql As String)
        basCommon.GAdoCmd.CommandText = sSql
        basCommon.GAdoCmd.ExecuteNonQuery()
    End Sub

    <Fact>
    Public Sub LogOnAndMenuRightsMatchTextWithoutRegardToCase()
        OpenNewDb(" Create Table LogOn (LogID nvarchar(50), LogPWD nvarchar(50), LogPsnKey numeric(18,0), LogBigo nvarchar(100), LogSel7 nvarchar(50), " &
                  "LogSel8 nvarchar(50), LogSel9 nvarchar(50), LogSel10 nvarchar(50), Constraint PK_LogOn Primary Key (LogID)) ",
                  " Create Table PsnCode (PcdKey numeric(18,0), PcdNo numeric(18,0), PcdName nvarchar(100)) ",
                  " Create Table LogOns (LgsPsnKey numeric(18,0), LgsPWD nvarchar(200)) ",
                  " Create Table Manage (MngPsnKey numeric(18,0), MngMnuID nvarchar(50), MngMnuAll nvarchar(50), MngMnuView nvarchar(50), " &
                  "MngKyolje nvarchar(50), MngPrint nvarchar(50), Constraint PK_Manage Primary Key (MngPsnKey, MngMnuID)) ")
        ' LogOnFrm's first row and its log-on query, as the user types the ID.
        Exec(" Insert Into LogOn(LogID, LogPwd, LogPsnKey, LogBigo, LogSel10, LogSel9, LogSel8, LogSel7) " &
             " Values('Admin','Admin','0','초기작업','0','0','0','0') ")
        ' The left outer joins keep the LogOn row even though PsnCode and LogOns are empty; the
        ' columns from B and C come back as nulls.
        basCommon.GAdoCmd.CommandText = " Select  A.LogID, A.LogPwd, A.LogPsnKey, B.PcdNo, B.PcdName, C.LgsPwd, " &
                                        "         A.LogSel10, A.LogSel9, A.LogSel8, A.LogSel7 " &
                                        " From    (LogOn A Left Outer Join PsnCode B On A.LogPsnKey=B.PcdKey) " &
                                        "         Left Outer Join LogOns C On A.LogPsnKey=C.LgsPsnKey " &
                                        " Where   A.LogID=@LogID "
        ' The value differs from the stored 'Admin' in both case and a trailing blank, yet the row
        ' is expected to match, so nvarchar equality here ignores both.
        basCommon.GAdoCmd.Parameters.AddWithValue("@LogID", "admin ")
        Dim oRd As SqlCeDataReader = basCommon.GAdoCmd.ExecuteReader()
        Assert.True(oRd.Read())
        Assert.Equal("Admin", oRd.GetString(oRd.GetOrdinal("LogPwd")))
        ' The key was inserted as the text '0' into a numeric column and reads back as the Decimal
        ' 0.
        Assert.Equal(0D, oRd.GetDecimal(oRd.GetOrdinal("LogPsnKey")))
        ' LogID is the primary key, so a second row would mean the comparison matched something
        ' other than 'Admin'.
        Assert.False(oRd.Read())
        ' Without this, @LogID would ride along with the next Exec on the shared command.
        basCommon.GAdoCmd.Parameters.Clear()

        ' The received rights row spells the menu id in capitals; mdiMain asks in lower case.
        Exec(" Insert Into Manage (MngPsnKey, MngMnuID, MngMnuAll, MngMnuView, MngKyolje, MngPrint) Values (0, 'PDA01011', '1', '0', '0', '0') ")
        ' Matches MngPsnKey 0 of the rights row inserted above.
        basCommon.GcUserKey = 0
        basCommon.GsUserID = "Admin"
        ' The lower-case id finds the row stored as 'PDA01011'; an id with no row gives 0.
        Assert.Equal(1, basMenuRun.GiMenuAuthority("pda01011"))
        Assert.Equal(0, basMenuRun.GiMenuAuthority("pda01012"))
    End Sub

    <Fact>
    Public Sub GridQueryGivesConvertAndPlaceholderColumnsAsText()
        OpenNewDb(" Create Table GdsCode (GcdKey numeric(18,0), GcdNo numeric(18,0), GcdName nvarchar(100), GcdPsel1 int, GcdMech numeric(18,2), " &
                  "GcdSome numeric(18,2), Constraint PK_GdsCode Primary Key (GcdKey)) ",
                  " Create Table PsnCode (PcdKey numeric(18,0), PcdNo numeric(18,0), PcdJumin nvarchar(50)) ")
        ' GcdPsel1 is 1 only for this row, so only its name takes the '`X`' prefix from the Case.
        Exec(" Insert Into GdsCode Values (1, 1, '사과 상자', 1, 0.1, 1000) ")
        Exec(" Insert Into GdsCode Values (2, 2, '배', 0, 0.2, 2000.5) ")
        Exec(" Insert Into PsnCode Values (1, 1, '8001011234567') ")

        ' GdsHelpFrm's name column and Like, a GdsJegoFrm-style total, numeric + kept numeric.
        Dim oAdapter As New SqlCeDataAdapter(" Select  GcdNo As 번호, '' As Tp, " &
                                             "         Case When GcdPsel1=1 Then '`X`'+GcdName Else GcdName End As 상품명, " &
                                             "         Convert(nVarChar(16),Sum(GcdMech),0) As 판매가, Sum(GcdMech+GcdSome) As 합계 " &
                                             " from    GdsCode Where (GcdName Like @SeekStr) Or (Replace(GcdName,' ','') Like @SeekStr) " &
                                             " Group By GcdNo, GcdPsel1, GcdName " &
                                             " Union All Select 0 As 번호, '' As Tp, '' As 상품명, Convert(nVarChar(16),Sum(GcdMech),0) As 판매가, " &
                                             "         Sum(GcdMech+GcdSome) As 합계 from GdsCode Order By 번호 ", basCommon.GAdoCon)
        oAdapter.SelectCommand.Parameters.AddWithValue("@SeekStr", "%")
        Dim oTable As New DataTable("WelderixDataTable")
        oAdapter.Fill(oTable)
        Assert.Equal({"번호", "Tp", "상품명", "판매가", "합계"}, From c As DataColumn In oTable.Columns Select c.ColumnName)
        ' An empty-string literal column comes back typed as String, and so does the Convert to
        ' nVarChar; the program relies on both.
        Assert.Equal(GetType(String), oTable.Columns("Tp").DataType)
        Assert.Equal(GetType(String), oTable.Columns("판매가").DataType)
        ' Row 0 is the total, 0.1 + 0.2 = 0.3, followed by product 1 and product 2.
        Assert.Equal({"0.3", "0.1", "0.2"}, From r As DataRow In oTable.Rows Select CStr(r("판매가")))
        Assert.Equal("`X`사과 상자", oTable.Rows(1)("상품명"))
        Assert.Equal(GetType(Decimal), oTable.Columns("합계").DataType)
        ' (0.1 + 1000) + (0.2 + 2000.5) = 3000.8; adding two numerics keeps the column Decimal.
        Assert.Equal(3000.8D, oTable.Rows(0)("합계"))
        ' Because the column is String, the program's formatted text can be written back into it;
        ' the test only needs this not to throw.
        oTable.Rows(0)("판매가") = GsCurToString122int(Val(oTable.Rows(0)("판매가")), 1)

        oTable = New DataTable("WelderixDataTable")
        ' '%과상%' misses '사과 상자' but matches it once the blank is removed by Replace.
        oAdapter.SelectCommand.Parameters(0).Value = "%과상%"
        oAdapter.Fill(oTable)
        ' Two rows: the unfiltered total and 사과 상자.
        Assert.Equal(2, oTable.Rows.Count)

        ' PsnListFrm's 주민번호.
        oTable = New DataTable("WelderixDataTable")
        ' Characters 1–6 and 7–13 of the 13-character value are joined with '-'. Only the row with
        ' PcdNo 1 passes PcdNo > 0.
        Call New SqlCeDataAdapter(" Select Substring(PcdJumin,1,6)+'-'+Substring(PcdJumin,7,7) As 주민번호 from PsnCode Where PcdNo>0 ", basCommon.GAdoCon).Fill(oTable)
        Assert.Equal("800101-1234567", oTable.Rows(0)(0))
    End Sub

    <Fact>
    Public Sub SlipTotalsFindTheDateGivenAsANumber()
        OpenNewDb(" Create Table MipChit (MctYear int, MctMon int, MctIO int, MctDay int, MctChtNo int, MctDate nvarchar(8), MctTrsKey numeric(18,0), " &
                  "MctHab numeric(18,2), MctDc numeric(18,2), MctJikup numeric(18,2), MctSss10 int) ",
                  " Create Table TrsMast (TmsYear int, TmsMon int, TmsTrsKey numeric(18,0), TmsDay int, TmsMeip numeric(18,2), TmsMiDc numeric(18,2), " &
                  "TmsMiJikup numeric(18,2), TmsMech numeric(18,2), TmsMcDc numeric(18,2), TmsMcSugum numeric(18,2), TmsMiMiji numeric(18,2), TmsMcMisu numeric(18,2)) ")
        ' All three slips share the date and MctTrsKey 7; one of them has MctIO 2.
        Exec(" Insert Into MipChit Values (2024, 1, 1, 5, 1, '20240105', 7, 1000.1, 0, 0, 0) ")
        Exec(" Insert Into MipChit Values (2024, 1, 1, 5, 2, '20240105', 7, 0.2, 0.1, 0, 0) ")
        Exec(" Insert Into MipChit Values (2024, 1, 2, 5, 3, '20240105', 7, 100, 0, 0, 0) ")
        ' The TrsMast row for key 7 carries 50.5 in TmsMiMiji.
        Exec(" Insert Into TrsMast Values (2024, 1, 7, 0, 0, 0, 0, 0, 0, 0, 50.5, 0) ")
        ' The returned 7 is the MctTrsKey of the seeded slips. The two totals after it are globals
        ' that the call fills.
        Assert.Equal(7D, GcGetMipChit(0, "20240105", 2))
        Assert.Equal(900.3D, GcChtMeip)
        Assert.Equal(950.7D, GcChtNmiji)
    End Sub

    <Fact>
    Public Sub TransactionsKeepReadersAndDivisionByZeroFails()
        OpenNewDb(" Create Table TrsPris (TpsTrsKey numeric(18,0), TpsGdsKey numeric(18,0), TpsMech1 numeric(18,2)) ")
        ' PdaSendFrm's, left open when the server marks nothing: it must not hold what follows.
        basCommon.GAdoCon.BeginTransaction()
        ' These inserts are expected to survive the reconnect below, even though a transaction was
        ' begun just before them.
        Exec(" Insert into TrsPris Values (1, 1, 10) ")
        Exec(" Insert into TrsPris Values (1, 2, 20) ")
        ' basChitWrite's transaction on the shared command, with PdaRecvFrm's reader over the table it writes.
        Dim oTran As SqlCeTransaction = basCommon.GAdoCon.BeginTransaction()
        basCommon.GAdoCmd.Transaction = oTran
        basCommon.GAdoCmd.CommandText = " Select TpsTrsKey, TpsGdsKey From TrsPris Order by TpsTrsKey, TpsGdsKey "
        ' The reader is open on the same shared command whose text Exec replaces inside the loop.
        Dim oRd As SqlCeDataReader = basCommon.GAdoCmd.ExecuteReader()
        Dim iRows As Integer
        Do While oRd.Read()
            iRows += 1
            ' GetValue gives a Decimal for the numeric column, and its text (1 or 2) is spliced
            ' into the statement.
            Exec(" Delete from TrsPris Where TpsTrsKey=1 And TpsGdsKey=" & oRd.GetValue(oRd.GetOrdinal("TpsGdsKey")).ToString())
            Exec(" Insert into TrsPris Values (2, " & iRows & ", 30) ")
        Loop
        oRd.Close()
        ' Two rows means the reader yields only the rows present when it opened. The key-2 rows
        ' inserted during the loop would sort after them and are not seen.
        Assert.Equal(2, iRows)
        ' The rollback undoes the loop's deletes and inserts, so the key-1 rows come back with 10
        ' and 20.
        oTran.Rollback()
        oTran.Dispose()
        Exec(" Update TrsPris Set TpsMech1=11 Where TpsGdsKey=1 ")
        ' The connection is reopened so the check reads what is left in the file once the
        ' connection has ended.
        basCommon.GAdoCon.Close()
        basCommon.GAdoCon.Open()
        Dim oTable As New DataTable()
        Call New SqlCeDataAdapter(" Select TpsMech1 From TrsPris Where TpsTrsKey=1 Order By TpsGdsKey ", basCommon.GAdoCon).Fill(oTable)
        ' Gds key 1 shows the update's 11, and key 2 keeps its inserted 20.
        Assert.Equal({11D, 20D}, From r As DataRow In oTable.Rows Select CDec(r(0)))

        ' CalculateFrm: the formula as SQL; a zero divisor leaves the result blank.
        Dim f As New CalculateFrm()
        ' The method is non-public, so it is reached by reflection. If its name or signature
        ' changes, GetMethod returns Nothing and the Invoke calls fail.
        Dim oCompute As Reflection.MethodInfo = GetType(CalculateFrm).GetMethod("ftComputeResultRtn", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' Controls.Find with True searches nested containers, and (0) takes the first match.
        f.Controls.Find("CalStringTxt", True)(0).Text = "7/2"
        oCompute.Invoke(f, {0})
        ' 7 / 2 is shown with two decimals.
        Assert.Equal("3.50", f.Controls.Find("CalResultTxt", True)(0).Text)
        f.Controls.Find("CalStringTxt", True)(0).Text = "7/(2-2)"
        oCompute.Invoke(f, {0})
        ' A zero divisor must leave the text empty rather than throw; a throw would surface from
        ' Invoke as a TargetInvocationException.
        Assert.Equal("", f.Controls.Find("CalResultTxt", True)(0).Text)
        f.Dispose()
    End Sub

End Class
