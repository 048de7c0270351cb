' Stand-in for the office SQL Server that the program reaches through System.Data.SqlClient
' (basCommon.SAdoCon/SAdoCmd: 자료 수신, 자료 전송, 상품 수량 입력's 메인 전송), which can't be had here.
' It listens on 127.0.0.1 and speaks just enough TDS 7.4 for Mono's SqlClient: PRELOGIN (no
' encryption), LOGIN7 (one log-in name and password; any other gets error 18456), SQL batches and
' sp_executesql RPCs with nvarchar parameters, answered with COLMETADATA/ROW/DONE or ERROR.
' The statements run on a SQLite file through the SQL Server Compact stand-in (stubs/SqlServerCe),
' which translates the dialect.
'   mono OfficeServer.exe <port> <database file> <log-in> <password> [<schema script for a new file>]
' Port 0 takes a free port. The port listened on is the first line written.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Data.SqlServerCe

Module OfficeServer

    Private fsFile, fsLogin, fsPass As String
    Private ReadOnly foLock As New Object

    Sub Main(ByVal asArg() As String)
        fsFile = asArg(1) : fsLogin = asArg(2) : fsPass = asArg(3)
        If Not File.Exists(fsFile) Then
            Call New SqlCeEngine("Data Source=" & fsFile).CreateDatabase()
            If asArg.Length > 4 Then
                Dim oCon As New SqlCeConnection("Data Source=" & fsFile)
                oCon.Open()
                For Each sSql As String In RegularExpressions.Regex.Replace(File.ReadAllText(asArg(4)), "--.*", "").Split(";"c)
                    If sSql.Trim() <> "" Then Call New SqlCeCommand(sSql, oCon).ExecuteNonQuery()
                Next
                oCon.Close()
            End If
        End If
        Dim oListen As New TcpListener(IPAddress.Loopback, CInt(asArg(0)))
        oListen.Start()
        Console.WriteLine(CType(oListen.LocalEndpoint, IPEndPoint).Port)
        Do
            Dim oClient As TcpClient = oListen.AcceptTcpClient()
            Threading.ThreadPool.QueueUserWorkItem(Sub(x) Serve(oClient))
        Loop
    End Sub

    ' One client connection: a message in, the tokens that answer it out.
    Private Sub Serve(ByVal oClient As TcpClient)
        Dim oNet As NetworkStream = oClient.GetStream()
        Dim oCon As SqlCeConnection = Nothing
        Try
            Do
                Dim iType As Integer
                Dim ab() As Byte = ReadMessage(oNet, iType)
                Dim o As New BinaryWriter(New MemoryStream())
                Select Case iType
                    Case &H12   ' PRELOGIN: version 11.0, encryption not supported
                        o.Write(New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 11, 0, 0, 0, 0, 0, 2})
                    Case &H10   ' LOGIN7
                        If Not Login(ab, o) Then Send(oNet, o) : Exit Do
                        oCon = New SqlCeConnection("Data Source=" & fsFile)
                        oCon.Open()
                    Case 1, 3   ' SQL batch, RPC
                        Run(iType, ab, oCon, o)
                    Case 6      ' attention
                        Done(o, &H20, 0)
                End Select
                Send(oNet, o)
            Loop
        Catch ex As Exception   ' the client went away, or sent what is not understood here
        Finally
            If oCon IsNot Nothing Then oCon.Close()
            oClient.Close()
        End Try
    End Sub

    Private Function ReadMessage(ByVal oNet As Stream, ByRef iType As Integer) As Byte()
        Dim oMsg As New MemoryStream()
        Dim abHead(7) As Byte
        Do
            ReadFull(oNet, abHead)
            iType = abHead(0)
            Dim abData(abHead(2) * 256 + abHead(3) - 9) As Byte
            ReadFull(oNet, abData)
            oMsg.Write(abData, 0, abData.Length)
        Loop Until (abHead(1) And 1) = 1
        Return oMsg.ToArray()
    End Function

    Private Sub ReadFull(ByVal oNet As Stream, ByVal ab() As Byte)
        Dim i As Integer
        Do While i < ab.Length
            Dim n As Integer = oNet.Read(ab, i, ab.Length - i)
            If n = 0 Then Throw New EndOfStreamException()
            i += n
        Loop
    End Sub

    ' Tabular result packets of at most 4096 bytes.
    Private Sub Send(ByVal oNet As Stream, ByVal o As BinaryWriter)
        Dim ab() As Byte = CType(o.BaseStream, MemoryStream).ToArray()
        Dim i, iPacket As Integer
        Do
            Dim n As Integer = Math.Min(4088, ab.Length - i)
            iPacket += 1
            Dim abHead() As Byte = {4, If(i + n = ab.Length, 1, 0), (n + 8) >> 8, (n + 8) And 255, 0, 0, iPacket And 255, 0}
            oNet.Write(abHead, 0, 8)
            oNet.Write(ab, i, n)
            i += n
        Loop While i < ab.Length
    End Sub

    Private Function Login(ByVal ab() As Byte, ByVal o As BinaryWriter) As Boolean
        Dim sUser As String = Field(ab, 40)
        Dim iAt As Integer = BitConverter.ToUInt16(ab, 44)
        Dim abPass(BitConverter.ToUInt16(ab, 46) * 2 - 1) As Byte
        For i As Integer = 0 To abPass.Length - 1
            Dim b As Integer = ab(iAt + i) Xor &HA5
            abPass(i) = ((b << 4) And &HF0) Or (b >> 4)
        Next
        If Not String.Equals(sUser, fsLogin, StringComparison.OrdinalIgnoreCase) OrElse Encoding.Unicode.GetString(abPass) <> fsPass Then
            Message(o, 18456, 14, "Login failed for user '" & sUser & "'.")
            Done(o, 2, 0)
            Return False
        End If
        Dim sDb As String = Field(ab, 68)
        o.Write(CByte(&HE3)) : o.Write(CShort(3 + sDb.Length * 2)) : o.Write(CByte(1)) : BVar(o, sDb) : BVar(o, "")
        o.Write(New Byte() {&HE3, 8, 0, 7, 5, 9, 4, &HD0, 0, &H34, 0})    ' collation Latin1_General_CI_AS
        o.Write(CByte(&HAD)) : o.Write(CShort(10 + 2 * 20)) : o.Write(New Byte() {1, &H74, 0, 0, 4})
        BVar(o, "Microsoft SQL Server") : o.Write(New Byte() {11, 0, 0, 0})
        Done(o, 0, 0)
        Return True
    End Function

    ' A LOGIN7 text field from its offset and length (in characters) at iAt.
    Private Function Field(ByVal ab() As Byte, ByVal iAt As Integer) As String
        Return Encoding.Unicode.GetString(ab, BitConverter.ToUInt16(ab, iAt), BitConverter.ToUInt16(ab, iAt + 2) * 2)
    End Function

    ' sp_executesql: the statement, the parameter list (not needed) and the parameters, all nvarchar
    ' (ntext or nvarchar(max) for a long statement).
    Private Function Rpc(ByVal ab() As Byte, ByVal oCon As SqlCeConnection) As SqlCeCommand
        Dim oCmd As New SqlCeCommand("", oCon)
        Dim i As Integer = BitConverter.ToInt32(ab, 0)
        Dim n As Integer = BitConverter.ToUInt16(ab, i)
        i += If(n = &HFFFF, 6, 4 + n * 2)
        Dim iPar As Integer
        Do While i < ab.Length
            Dim sName As String = Encoding.Unicode.GetString(ab, i + 1, ab(i) * 2)
            i += ab(i) * 2 + 2
            Dim oValue As New StringBuilder()
            If ab(i) = &H63 Then
                n = BitConverter.ToInt32(ab, i + 10)
                oValue.Append(Encoding.Unicode.GetString(ab, i + 14, n))
                i += 14 + n
            ElseIf ab(i) = &HE7 AndAlso BitConverter.ToUInt16(ab, i + 1) = &HFFFF Then
                i += 16
                Do
                    n = BitConverter.ToInt32(ab, i)
                    oValue.Append(Encoding.Unicode.GetString(ab, i + 4, n))
                    i += 4 + n
                Loop While n > 0
            ElseIf ab(i) = &HE7 Then
                n = BitConverter.ToUInt16(ab, i + 8)
                oValue.Append(Encoding.Unicode.GetString(ab, i + 10, n))
                i += 10 + n
            Else
                Throw New NotSupportedException("Parameter type 0x" & Hex(ab(i)) & " is not supported.")
            End If
            If iPar = 0 Then oCmd.CommandText = oValue.ToString()
            If iPar > 1 Then oCmd.Parameters.AddWithValue(sName, oValue.ToString())
            iPar += 1
        Loop
        Return oCmd
    End Function

    ' A SQL batch (its text follows ALL_HEADERS) or an RPC. A Select answers with its rows,
    ' anything else with the count of rows it touched.
    Private Sub Run(ByVal iType As Integer, ByVal ab() As Byte, ByVal oCon As SqlCeConnection, ByVal o As BinaryWriter)
        Try
            Dim i As Integer = BitConverter.ToInt32(ab, 0)
            Dim oCmd As SqlCeCommand = If(iType = 1, New SqlCeCommand(Encoding.Unicode.GetString(ab, i, ab.Length - i), oCon), Rpc(ab, oCon))
            SyncLock foLock
                If oCmd.CommandText.TrimStart().StartsWith("select", StringComparison.OrdinalIgnoreCase) Then
                    Rows(oCmd.ExecuteReader(), o)
                Else
                    Done(o, &H10, oCmd.ExecuteNonQuery())
                End If
            End SyncLock
        Catch ex As Exception
            Message(o, 50000, 16, ex.Message)
            Done(o, 2, 0)
        End Try
    End Sub

    ' Each column's TDS type follows the values it holds: nvarchar for text or no value at all,
    ' bit, int, bigint, or decimal when any value is fractional (scale: the largest one, at most 8).
    Private Sub Rows(ByVal oRdr As SqlCeDataReader, ByVal o As BinaryWriter)
        Dim iCols As Integer = oRdr.FieldCount
        Dim aoRows As New List(Of Object())
        Do While oRdr.Read()
            Dim ao(iCols - 1) As Object
            For c As Integer = 0 To iCols - 1
                ao(c) = oRdr.GetValue(c)
            Next
            aoRows.Add(ao)
        Loop
        Dim aiKind(iCols - 1), aiScale(iCols - 1) As Integer
        o.Write(CByte(&H81)) : o.Write(CShort(iCols))
        For c As Integer = 0 To iCols - 1
            For Each ao As Object() In aoRows
                Select Case Convert.GetTypeCode(ao(c))
                    Case TypeCode.Empty, TypeCode.DBNull
                    Case TypeCode.Boolean : aiKind(c) = Math.Max(aiKind(c), 1)
                    Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32 : aiKind(c) = Math.Max(aiKind(c), 2)
                    Case TypeCode.Int64 : aiKind(c) = Math.Max(aiKind(c), 3)
                    Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                        aiKind(c) = Math.Max(aiKind(c), 4)
                        aiScale(c) = Math.Min(8, Math.Max(aiScale(c), (Decimal.GetBits(CDec(ao(c)))(3) >> 16) And 255))
                    Case Else : aiKind(c) = 5
                End Select
            Next
            If aiKind(c) = 0 Then aiKind(c) = 5
            o.Write(0) : o.Write(CShort(1))
            Select Case aiKind(c)
                Case 1 : o.Write(New Byte() {&H68, 1})
                Case 2 : o.Write(New Byte() {&H26, 4})
                Case 3 : o.Write(New Byte() {&H26, 8})
                Case 4 : o.Write(New Byte() {&H6A, 17, 38, aiScale(c)})
                Case 5 : o.Write(New Byte() {&HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34})
            End Select
            BVar(o, oRdr.GetName(c))
        Next
        For Each ao As Object() In aoRows
            o.Write(CByte(&HD1))
            For c As Integer = 0 To iCols - 1
                Dim v As Object = ao(c)
                If v Is Nothing OrElse TypeOf v Is DBNull Then
                    If aiKind(c) = 5 Then o.Write(CShort(-1)) Else o.Write(CByte(0))
                    Continue For
                End If
                Select Case aiKind(c)
                    Case 1 : o.Write(New Byte() {1, If(CBool(v), 1, 0)})
                    Case 2 : o.Write(CByte(4)) : o.Write(CInt(v))
                    Case 3 : o.Write(CByte(8)) : o.Write(CLng(v))
                    Case 4
                        Dim d As Decimal = Decimal.Truncate(Decimal.Round(Math.Abs(CDec(v)), aiScale(c)) * CDec(10 ^ aiScale(c)))
                        Dim ai() As Integer = Decimal.GetBits(d)
                        o.Write(New Byte() {17, If(CDec(v) < 0, 0, 1)}) : o.Write(ai(0)) : o.Write(ai(1)) : o.Write(ai(2)) : o.Write(0)
                    Case 5
                        Dim s As String = Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
                        o.Write(CShort(s.Length * 2)) : o.Write(Encoding.Unicode.GetBytes(s))
                End Select
            Next
        Next
        Done(o, &H10, aoRows.Count)
    End Sub

    ' ERROR token.
    Private Sub Message(ByVal o As BinaryWriter, ByVal iNumber As Integer, ByVal iClass As Byte, ByVal sText As String)
        o.Write(CByte(&HAA)) : o.Write(CShort(14 + sText.Length * 2 + 12))
        o.Write(iNumber) : o.Write(CByte(1)) : o.Write(iClass)
        o.Write(CShort(sText.Length)) : o.Write(Encoding.Unicode.GetBytes(sText))
        BVar(o, "office") : BVar(o, "") : o.Write(0)
    End Sub

    Private Sub Done(ByVal o As BinaryWriter, ByVal iStatus As Short, ByVal lCount As Long)
        o.Write(CByte(&HFD)) : o.Write(iStatus) : o.Write(CShort(0)) : o.Write(lCount)
    End Sub

    ' B_VARCHAR: length in characters, then UTF-16.
    Private Sub BVar(ByVal o As BinaryWriter, ByVal s As String)
        o.Write(CByte(s.Length)) : o.Write(Encoding.Unicode.GetBytes(s))
    End Sub

End Module
