Imports System.Data.SqlServerCe
Imports 유비무환forPDA

' Settings and the barcode array on a fresh handheld database, through GAdoCon as log-on opens it.
<Collection("GAdoCon")>
Public Class SettingsTests
    Implements IDisposable

    Private ReadOnly fDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "settings-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(fDir)
        Dim sCon As String = "Data Source=" & IO.Path.Combine(fDir, "T.SDF")
        Call New SqlCeEngine(sCon).CreateDatabase()
        basCommon.GAdoCon.ConnectionString = sCon & "; Password ="
        basCommon.GAdoCon.Open()
        basCommon.GAdoCmd.Connection = basCommon.GAdoCon
        ' Test setup: the tables the settings receive (PdaRecvFrm.MenuRightsSettings.vb, PdaRecvFrm.GoodsGradesBarcodes.vb) fills.
        For Each sSql As String In {
            "Create Table WelderixEnvironment (EnvID nvarchar(100), EnvID2 nvarchar(50), EnvKey nvarchar(50), EnvInt bigint, EnvChar nvarchar(100))",
            "Create Table WelderixRegistry (RegKey nvarchar(50), RegInt bigint, RegChar nvarchar(100), RegText nvarchar(255))",
            "Create Table GdsBarcode (GbrBarcode nvarchar(50), GbrBox int, GbrKey numeric(18,0), GbrNo numeric(18,0))"}
            Sql(sSql)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        basCommon.GAdoCon.Close()
        IO.Directory.Delete(fDir, True)
    End Sub

    Private Shared Function Sql(ByVal sSql As String) As Integer
        basCommon.GAdoCmd.CommandText = sSql
        Return basCommon.GAdoCmd.ExecuteNonQuery()
    End Function

    Private Shared Function Rows(ByVal sTable As String) As Long
        basCommon.GAdoCmd.CommandText = "Select Count(*) As N From " & sTable
        Dim oRs As SqlCeDataReader = basCommon.GAdoCmd.ExecuteReader()
        oRs.Read()
        Rows = basCommon.GcGetNullValue(oRs, "N")
        oRs.Close()
    End Function

    <Fact>
    Public Sub EnvironmentIsKeptPerUserAndReadsTheReceivedRows()
        ' No row: the last argument.
        Assert.Equal(1, basEnvironment.GiGetEnvironment("Admin", "CalculateAuto", 1))

        ' A row as the settings receive writes it: EnvID encoded from the lower-cased ID.
        Sql("Insert into WelderixEnvironment (EnvID, EnvID2, EnvKey, EnvInt) Values ('" &
            basCommon.GsStringEncoding("kim") & "', 'Kim', 'MchChitPsn', 70001)")
        Assert.Equal(70001, basEnvironment.GiGetEnvironment("Kim", "MchChitPsn", 1))

        ' Update on a missing row inserts it for this user only, then updates it in place.
        Call basEnvironment.GiUpdateEnvironment("Admin", "CalculateAuto", 0, 1)
        Assert.Equal(0, basEnvironment.GiGetEnvironment("Admin", "CalculateAuto", 1))
        Assert.Equal(1, basEnvironment.GiGetEnvironment("Kim", "CalculateAuto", 1))
        basEnvironment.GiUpdateEnvironment("Kim", "MchChitPsn", 5L, 1)
        Assert.Equal(5, basEnvironment.GiGetEnvironment("Kim", "MchChitPsn", 1))
        Assert.Equal(2L, Rows("WelderixEnvironment"))
    End Sub

    <Fact>
    Public Sub RegistryIsKeptPerDevice()
        Assert.Equal(1, basRegistry.GiGetRegistry("PdaRecvDatMons", 1))
        Assert.Equal(0, basRegistry.GiGetRegistry("MipBankSet", 0))
        Assert.Equal("", basRegistry.GsGetRegistry("WelderixSpecialID", 0))

        ' The receive's row: the number in RegInt, the text in RegChar.
        Sql("Insert into WelderixRegistry (RegKey, RegInt, RegChar, RegText) Values ('WelderixSpecialID', 0, 'Master', 'note')")
        Assert.Equal("Master", basRegistry.GsGetRegistry("WelderixSpecialID", 0))

        ' PdaRecvFrm writes IIf(...) (an Object) and CLng values; a second write updates in place.
        basRegistry.GiUpdateRegistry("PdaRecvComCode", IIf(False, 1, 0), 1)
        basRegistry.GiUpdateRegistry("PdaRecvDatMons", CLng(Val("3")), 1)
        basRegistry.GiUpdateRegistry("PdaRecvDatMons", CLng(Val("6")), 1)
        Assert.Equal(0, basRegistry.GiGetRegistry("PdaRecvComCode", 1))
        Assert.Equal(6, basRegistry.GiGetRegistry("PdaRecvDatMons", 1))
        Assert.Equal(3L, Rows("WelderixRegistry"))
    End Sub

    <Fact>
    Public Sub BarcodeArrayIsSortedForTheBinarySeek()
        ' No barcodes: log-on's sort leaves an empty array.
        basBarcodeSeek.GtReadGdsCodeBarcodeSort()
        Assert.Equal(0L, basBarcodeSeek.GoGdsBarSeekCnt)
        Assert.Equal(0D, basBarcodeSeek.GcGetGdsBarcodeSeek("8801234567890"))

        ' Mixed lengths and cases, where ordinal and culture orders differ; enough for the
        ' binary part of the seek (10 or more).
        Dim sBars() As String = {"9", "10", "880123", "8801234567890", "a1", "B1", "b2", "A2", "0", "00",
                                 "99999", "100", "1", "20", "2", "Ab", "aB", "x-1", "X_1", "7", "77", "777"}
        For i As Integer = 0 To sBars.Length - 1
            Sql("Insert into GdsBarcode (GbrBarcode, GbrBox, GbrKey, GbrNo) Values ('" & sBars(i) & "', 0, " & (i + 1) & ", " & (1001 + i) & ")")
        Next
        basBarcodeSeek.GtReadGdsCodeBarcodeSort()

        Assert.Equal(CLng(sBars.Length), basBarcodeSeek.GoGdsBarSeekCnt)
        For i As Integer = 0 To sBars.Length - 1
            Assert.Equal(CDec(1001 + i), basBarcodeSeek.GcGetGdsBarcodeSeek(" " & sBars(i) & " "))
        Next
        Assert.Equal(0D, basBarcodeSeek.GcGetGdsBarcodeSeek("8801234567891"))
        Assert.Equal(0D, basBarcodeSeek.GcGetGdsBarcodeSeek("ab"))
    End Sub

End Class
