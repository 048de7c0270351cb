' Stand-in for SQL Server Compact (System.Data.SqlServerCe), which can't be had on Linux.
' Only the members the program calls. The work is handed on to SQLite through Mono.Data.Sqlite;
' the database is the file named by Data Source. SqlCeCommand.Translate turns the SQL CE dialect
' the program writes into SQLite's; the functions and the collation it relies on are at the end.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.SqlServerCe

    Public Class SqlCeConnection
        Implements IDisposable

        Public Property ConnectionString As String = ""
        Friend Inner As SqliteConnection

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(CeCollation))
            SqliteFunction.RegisterFunction(GetType(CeText))
            SqliteFunction.RegisterFunction(GetType(CeDiv))
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal sConnection As String)
            ConnectionString = sConnection
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Dim sFile As String = DataSourceOf(ConnectionString)
            If Not IO.File.Exists(sFile) Then
                Throw New SqlCeException("The database file cannot be found. [ Data Source = " & sFile & " ]")
            End If
            Inner = New SqliteConnection("Data Source=" & sFile & ";Version=3")
            Inner.Open()
        End Sub

        Public Sub Close()
            If Inner IsNot Nothing Then Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function BeginTransaction() As SqlCeTransaction
            Return New SqlCeTransaction(Inner.BeginTransaction())
        End Function

        Public Function CreateCommand() As SqlCeCommand
            Return New SqlCeCommand("", Me)
        End Function

        ' "Data Source=<file>; Password =<pass>": the file, whatever the password.
        Friend Shared Function DataSourceOf(ByVal sConnection As String) As String
            For Each sPart As String In sConnection.Split(";"c)
                Dim i As Integer = sPart.IndexOf("="c)
                If i > 0 AndAlso sPart.Substring(0, i).Trim().ToLowerInvariant() = "data source" Then
                    Return sPart.Substring(i + 1).Trim()
                End If
            Next
            Return ""
        End Function
    End Class

    Public Class SqlCeException
        Inherits Exception
        Public Sub New(ByVal sMessage As String, Optional ByVal oInner As Exception = Nothing)
            MyBase.New(sMessage, oInner)
        End Sub
    End Class

    Public Class SqlCeTransaction
        Implements IDisposable
        Friend Inner As SqliteTransaction

        Friend Sub New(ByVal oInner As SqliteTransaction)
            Inner = oInner
        End Sub

        Public Sub Commit()
            Inner.Commit()
        End Sub

        Public Sub Rollback()
            Inner.Rollback()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SqlCeParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal sName As String, ByVal oValue As Object)
            ParameterName = sName
            Value = oValue
        End Sub
    End Class

    Public Class SqlCeParameterCollection
        Inherits List(Of SqlCeParameter)

        Public Overloads Function Add(ByVal oParameter As SqlCeParameter) As SqlCeParameter
            MyBase.Add(oParameter)
            Return oParameter
        End Function

        Public Function AddWithValue(ByVal sName As String, ByVal oValue As Object) As SqlCeParameter
            Return Add(New SqlCeParameter(sName, oValue))
        End Function
    End Class

    Public Class SqlCeCommand
        Implements IDisposable

        Public Property CommandText As String = ""
        Public Property Connection As SqlCeConnection
        Public Property Transaction As SqlCeTransaction
        Public ReadOnly Property Parameters As New SqlCeParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sCommandText As String, ByVal oConnection As SqlCeConnection)
            CommandText = sCommandText
            Connection = oConnection
        End Sub

        ' Set by CeDiv when a divisor is 0: SQLite gives Null there, SQL CE fails the statement.
        <ThreadStatic> Friend Shared fbDivZero As Boolean

        Private Function MakeInner() As SqliteCommand
            Dim oCmd As SqliteCommand = Connection.Inner.CreateCommand()
            oCmd.CommandText = Translate(CommandText)
            For Each oPar As SqlCeParameter In Parameters
                oCmd.Parameters.AddWithValue(oPar.ParameterName, oPar.Value)
            Next
            fbDivZero = False
            Return oCmd
        End Function

        Private Shared Function Checked(Of T)(ByVal oResult As T) As T
            If fbDivZero Then Throw New SqlCeException("Divide by zero error encountered.")
            Return oResult
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using oCmd As SqliteCommand = MakeInner()
                Return Checked(oCmd.ExecuteNonQuery())
            End Using
        End Function

        ' The rows are read at once, so the reader stays valid while the same command or
        ' connection writes to the table being read.
        Public Function ExecuteReader() As SqlCeDataReader
            Using oCmd As SqliteCommand = MakeInner(), oRdr As SqliteDataReader = oCmd.ExecuteReader()
                Return Checked(New SqlCeDataReader(oRdr))
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ' SQL CE dialect to SQLite, token by token (a token keeps the blanks before it, a word runs
        ' over letters, digits, _ @ and dots, so A.LogID, 7. and @LogID are one token each):
        '   Convert(nVarChar(n)|nChar(n), x, 0)  ->  CeText(x, 0), the value as text;
        '   + beside a quoted literal            ->  || (SQL CE's string +; other + stay numeric);
        '   / x                                  ->  / CeDiv(x), so a 0 divisor fails as in SQL CE;
        '   INFORMATION_SCHEMA.TABLES            ->  the tables of sqlite_master as TABLE_NAME;
        '   Create Table: nvarchar/nchar/ntext/varchar/char/text columns get Collate SqlCe.
        Friend Shared Function Translate(ByVal sSql As String) As String
            Dim t As New List(Of String)
            Dim i As Integer = 0
            While i < sSql.Length
                Dim b As Integer = i
                While i < sSql.Length AndAlso Char.IsWhiteSpace(sSql(i))
                    i += 1
                End While
                If i < sSql.Length AndAlso sSql(i) = "'"c Then
                    i = sSql.IndexOf("'"c, i + 1) + 1
                    While i > 0 AndAlso i < sSql.Length AndAlso sSql(i) = "'"c
                        i = sSql.IndexOf("'"c, i + 1) + 1
                    End While
                    If i = 0 Then i = sSql.Length
                ElseIf i < sSql.Length AndAlso IsWord(sSql(i)) Then
                    While i < sSql.Length AndAlso IsWord(sSql(i))
                        i += 1
                    End While
                ElseIf i < sSql.Length Then
                    i += 1
                End If
                t.Add(sSql.Substring(b, i - b))
            End While

            Dim sAfter(t.Count - 1) As String ' added behind token i at the end
            Dim bCreate As Boolean = K(t, 0) = "CREATE" AndAlso K(t, 1) = "TABLE"
            Dim iDepth As Integer = 0
            For i = 0 To t.Count - 1
                Dim sLead As String = t(i).Substring(0, t(i).Length - t(i).TrimStart().Length)
                Select Case K(t, i)
                    Case "CONVERT"
                        If K(t, i + 1) = "(" AndAlso K(t, i + 3) = "(" AndAlso K(t, i + 5) = ")" AndAlso K(t, i + 6) = "," Then
                            t(i) = sLead & "CeText("
                            For j As Integer = i + 1 To i + 6
                                t(j) = ""
                            Next
                        End If
                    Case "+"
                        If K(t, i - 1).StartsWith("'") OrElse K(t, i + 1).StartsWith("'") Then t(i) = sLead & "||"
                    Case "/"
                        Dim j As Integer = i + 1
                        While K(t, j) = "-" OrElse K(t, j) = "+"
                            j += 1
                        End While
                        If K(t, j + 1) = "(" AndAlso K(t, j) <> "(" Then j += 1
                        If K(t, j) = "(" Then j = Closing(t, j)
                        sAfter(i) &= "CeDiv("
                        sAfter(j) &= ")"
                    Case "INFORMATION_SCHEMA.TABLES"
                        t(i) = sLead & "(Select name Collate SqlCe As TABLE_NAME From sqlite_master Where type='table')"
                    Case "(", ","
                        If K(t, i) = "(" Then iDepth += 1
                        If bCreate AndAlso iDepth = 1 AndAlso Array.IndexOf(New String() {"NVARCHAR", "NCHAR", "NTEXT", "VARCHAR", "CHAR", "TEXT"}, K(t, i + 2)) >= 0 Then
                            Dim j As Integer = i + 2
                            If K(t, j + 1) = "(" Then j = Closing(t, j + 1)
                            sAfter(j) &= " Collate SqlCe"
                        End If
                    Case ")"
                        iDepth -= 1
                End Select
            Next
            For i = 0 To t.Count - 1
                t(i) &= sAfter(i)
            Next
            Return String.Concat(t)
        End Function

        Private Shared Function IsWord(ByVal c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "."c
        End Function

        ' Token i without its blanks, upper case; "" past either end.
        Private Shared Function K(ByVal t As List(Of String), ByVal i As Integer) As String
            If i < 0 OrElse i >= t.Count Then Return ""
            Return t(i).Trim().ToUpperInvariant()
        End Function

        ' The index of the ")" that closes the "(" at i.
        Private Shared Function Closing(ByVal t As List(Of String), ByVal i As Integer) As Integer
            Dim iDepth As Integer = 0
            Do
                If K(t, i) = "(" Then iDepth += 1
                If K(t, i) = ")" Then iDepth -= 1
                If iDepth = 0 OrElse i >= t.Count - 1 Then Return i
                i += 1
            Loop
        End Function
    End Class

    Public Class SqlCeDataReader
        Implements IDisposable

        Private ReadOnly fNames As New List(Of String)
        Private ReadOnly fTypes As New List(Of Type)
        Private ReadOnly fRows As New List(Of Object())
        Private fRow As Integer = -1

        ' Columns with a declared type give what SQLite's reader makes of it (numeric: Decimal,
        ' int: Integer, nvarchar: String, bit: Boolean). Numbers of the others (Sum, arithmetic,
        ' literals) come back as Decimal, SQL CE's numeric, without binary-float tails.
        Friend Sub New(ByVal oRdr As SqliteDataReader)
            For i As Integer = 0 To oRdr.FieldCount - 1
                fNames.Add(oRdr.GetName(i))
                fTypes.Add(If(String.IsNullOrEmpty(oRdr.GetDataTypeName(i)), Nothing, oRdr.GetFieldType(i)))
            Next
            While oRdr.Read()
                Dim oValues(oRdr.FieldCount - 1) As Object
                oRdr.GetValues(oValues)
                For i As Integer = 0 To oValues.Length - 1
                    If fTypes(i) Is Nothing Then oValues(i) = Number(oValues(i))
                Next
                fRows.Add(oValues)
            End While
        End Sub

        ' SQLite's integer or real as Decimal (a Double keeps 15 significant digits); others as they are.
        Friend Shared Function Number(ByVal oValue As Object) As Object
            If TypeOf oValue Is Long OrElse TypeOf oValue Is Double Then Return CDec(oValue)
            Return oValue
        End Function

        ' The column's type: the declared one where SQLite knows it, else the first value's
        ' (String when all are Null).
        Public Function GetFieldType(ByVal i As Integer) As Type
            If fTypes(i) IsNot Nothing Then Return fTypes(i)
            For Each oValues As Object() In fRows
                If Not TypeOf oValues(i) Is DBNull Then Return oValues(i).GetType()
            Next
            Return GetType(String)
        End Function

        Public ReadOnly Property FieldCount As Integer
            Get
                Return fNames.Count
            End Get
        End Property

        Public Function GetName(ByVal i As Integer) As String
            Return fNames(i)
        End Function

        Public Function Read() As Boolean
            fRow += 1
            Return fRow < fRows.Count
        End Function

        Public Function GetOrdinal(ByVal sName As String) As Integer
            For i As Integer = 0 To fNames.Count - 1
                If String.Equals(fNames(i), sName, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(sName)
        End Function

        Public Function IsDBNull(ByVal i As Integer) As Boolean
            Return fRows(fRow)(i) Is Nothing OrElse TypeOf fRows(fRow)(i) Is DBNull
        End Function

        Public Function GetValue(ByVal i As Integer) As Object
            Return fRows(fRow)(i)
        End Function

        Public Function GetString(ByVal i As Integer) As String
            Return DirectCast(fRows(fRow)(i), String)
        End Function

        Public Function GetDecimal(ByVal i As Integer) As Decimal
            Return Convert.ToDecimal(fRows(fRow)(i), Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Implements IDisposable

        Public Property SelectCommand As SqlCeCommand

        Public Sub New(ByVal sCommandText As String, ByVal oConnection As SqlCeConnection)
            SelectCommand = New SqlCeCommand(sCommandText, oConnection)
        End Sub

        Public Function Fill(ByVal oTable As DataTable) As Integer
            Dim oRdr As SqlCeDataReader = SelectCommand.ExecuteReader()
            For i As Integer = 0 To oRdr.FieldCount - 1
                If Not oTable.Columns.Contains(oRdr.GetName(i)) Then oTable.Columns.Add(oRdr.GetName(i), oRdr.GetFieldType(i))
            Next
            Dim iCount As Integer = 0
            While oRdr.Read()
                Dim oRow As DataRow = oTable.NewRow()
                For i As Integer = 0 To oRdr.FieldCount - 1
                    oRow(i) = oRdr.GetValue(i)
                Next
                oTable.Rows.Add(oRow)
                iCount += 1
            End While
            Return iCount
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeEngine
        Implements IDisposable
        Private ReadOnly fConnection As String

        Public Sub New(ByVal sConnection As String)
            fConnection = sConnection
        End Sub

        Public Sub CreateDatabase()
            Dim sFile As String = SqlCeConnection.DataSourceOf(fConnection)
            If IO.File.Exists(sFile) Then
                Throw New SqlCeException("File already exists. Try using a different database name. [ File name = " & sFile & " ]")
            End If
            SqliteConnection.CreateFile(sFile)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' SQL CE's default collation: case and trailing blanks don't count ('Admin' = 'admin ').
    <SqliteFunction(Name:="SqlCe", FuncType:=FunctionType.Collation)>
    Friend Class CeCollation
        Inherits SqliteFunction
        Public Overrides Function Compare(ByVal s1 As String, ByVal s2 As String) As Integer
            Return String.Compare(s1.TrimEnd(" "c), s2.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    ' Convert(nVarChar(n), x, 0): x as text, a number written as a Decimal.
    <SqliteFunction(Name:="CeText", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class CeText
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim oValue As Object = SqlCeDataReader.Number(args(0))
            If TypeOf oValue Is Decimal Then Return CDec(oValue).ToString(Globalization.CultureInfo.InvariantCulture)
            Return oValue
        End Function
    End Class

    ' A divisor, passed on; a 0 marks the statement as failed.
    <SqliteFunction(Name:="CeDiv", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class CeDiv
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If TypeOf SqlCeDataReader.Number(args(0)) Is Decimal AndAlso CDec(args(0)) = 0 Then SqlCeCommand.fbDivZero = True
            Return args(0)
        End Function
    End Class

End Namespace
