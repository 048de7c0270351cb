' Stand-in for SQL Server Compact (System.Data.SqlServerCe), which can't be had on Linux.
' Only the members the program calls. The work is handed on to SQLite through Mono.Data.Sqlite;
' the database is the file named by Data Source.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.SqlServerCe

    Public Class SqlCeConnection
        Implements IDisposable

        Public Property ConnectionString As String = ""
        Friend Inner As SqliteConnection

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

        Private Function MakeInner() As SqliteCommand
            Dim oCmd As SqliteCommand = Connection.Inner.CreateCommand()
            oCmd.CommandText = CommandText
            For Each oPar As SqlCeParameter In Parameters
                oCmd.Parameters.AddWithValue(oPar.ParameterName, oPar.Value)
            Next
            Return oCmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using oCmd As SqliteCommand = MakeInner()
                Return oCmd.ExecuteNonQuery()
            End Using
        End Function

        ' The rows are read at once, so the reader stays valid while the same command or
        ' connection writes to the table being read.
        Public Function ExecuteReader() As SqlCeDataReader
            Using oCmd As SqliteCommand = MakeInner()
                Using oRdr As SqliteDataReader = oCmd.ExecuteReader()
                    Return New SqlCeDataReader(oRdr)
                End Using
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeDataReader
        Implements IDisposable

        Private ReadOnly fNames As New List(Of String)
        Private ReadOnly fRows As New List(Of Object())
        Private fRow As Integer = -1

        Friend Sub New(ByVal oRdr As SqliteDataReader)
            For i As Integer = 0 To oRdr.FieldCount - 1
                fNames.Add(oRdr.GetName(i))
            Next
            While oRdr.Read()
                Dim oValues(oRdr.FieldCount - 1) As Object
                oRdr.GetValues(oValues)
                fRows.Add(oValues)
            End While
        End Sub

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
                If Not oTable.Columns.Contains(oRdr.GetName(i)) Then oTable.Columns.Add(oRdr.GetName(i), GetType(Object))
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

End Namespace
