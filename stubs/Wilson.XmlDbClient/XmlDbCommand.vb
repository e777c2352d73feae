' Stand-in for Wilson.XmlDbClient (see XmlDbConnection.vb). It runs
'   INSERT INTO table (column, ...) VALUES ('text', ...)
'   SELECT column FROM table [WHERE condition]
'   SELECT COUNT(*) FROM table [WHERE condition]
' where a condition is a DataTable.Select filter. Anything else throws.
Imports System.Text.RegularExpressions

Public Class XmlDbCommand
    Implements IDbCommand

    Private ReadOnly _connection As XmlDbConnection
    Private _commandText As String = ""

    Private Shared ReadOnly InsertSql As New Regex("^\s*INSERT\s+INTO\s+(\w+)\s*\(([^)]*)\)\s*VALUES\s*\((.*)\)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private Shared ReadOnly SelectSql As New Regex("^\s*SELECT\s+(COUNT\s*\(\s*\*\s*\)|\w+)\s+FROM\s+(\w+)(?:\s+WHERE\s+(.+?))?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private Shared ReadOnly SqlValue As New Regex("\G\s*(?:'((?:[^']|'')*)'|([^,]*?))\s*(?:,|$)")

    Friend Sub New(ByVal connection As XmlDbConnection)
        _connection = connection
    End Sub

    Public Property CommandText() As String Implements IDbCommand.CommandText
        Get
            Return _commandText
        End Get
        Set(ByVal value As String)
            _commandText = value
        End Set
    End Property

    ''' <summary>
    ''' Adds one row, making the table and any missing column first, and saves the file.
    ''' </summary>
    Public Function ExecuteNonQuery() As Integer Implements IDbCommand.ExecuteNonQuery
        Dim m As Match = InsertSql.Match(_commandText)
        If Not m.Success Then Throw New NotSupportedException("Not an INSERT this database runs: " & _commandText)
        Dim columns() As String = m.Groups(2).Value.Split(","c)
        Dim values As List(Of String) = ReadValues(m.Groups(3).Value)
        If values.Count <> columns.Length Then Throw New InvalidOperationException("Column and value counts differ.")

        Dim table As DataTable = OpenConnection().Data.Tables(m.Groups(1).Value)
        If table Is Nothing Then table = _connection.Data.Tables.Add(m.Groups(1).Value)
        Dim row As DataRow = table.NewRow()
        For i As Integer = 0 To columns.Length - 1
            Dim column As String = columns(i).Trim()
            If Not table.Columns.Contains(column) Then table.Columns.Add(column, GetType(String))
            row(column) = values(i)
        Next
        table.Rows.Add(row)
        _connection.Save()
        Return 1
    End Function

    ''' <summary>
    ''' Returns the count for COUNT(*), else the column of the first matching row, or Nothing
    ''' when no row matches.
    ''' </summary>
    Public Function ExecuteScalar() As Object Implements IDbCommand.ExecuteScalar
        Dim m As Match = SelectSql.Match(_commandText)
        If Not m.Success Then Throw New NotSupportedException("Not a SELECT this database runs: " & _commandText)
        Dim table As DataTable = OpenConnection().Data.Tables(m.Groups(2).Value)
        If table Is Nothing Then Throw New InvalidOperationException("No table " & m.Groups(2).Value)
        Dim rows() As DataRow = table.Select(m.Groups(3).Value)
        If m.Groups(1).Value.ToUpperInvariant().StartsWith("COUNT") Then Return rows.Length
        If Not table.Columns.Contains(m.Groups(1).Value) Then Throw New InvalidOperationException("No column " & m.Groups(1).Value)
        If rows.Length = 0 Then Return Nothing
        Return rows(0)(m.Groups(1).Value)
    End Function

    Private Function OpenConnection() As XmlDbConnection
        If _connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
        Return _connection
    End Function

    ''' <summary>
    ''' Reads a VALUES list: quoted text with '' standing for one quote, or a bare word.
    ''' </summary>
    Private Shared Function ReadValues(ByVal text As String) As List(Of String)
        Dim values As New List(Of String)
        Dim position As Integer = 0
        Do
            Dim m As Match = SqlValue.Match(text, position)
            If Not m.Success OrElse m.Length = 0 Then Throw New InvalidOperationException("Bad VALUES list: " & text)
            If m.Groups(1).Success Then
                values.Add(m.Groups(1).Value.Replace("''", "'"))
            Else
                values.Add(m.Groups(2).Value)
            End If
            position = m.Index + m.Length
        Loop While position < text.Length
        Return values
    End Function

    Public Property CommandTimeout() As Integer Implements IDbCommand.CommandTimeout
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property CommandType() As CommandType Implements IDbCommand.CommandType
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As CommandType)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property Connection() As IDbConnection Implements IDbCommand.Connection
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As IDbConnection)
            Throw New NotSupportedException()
        End Set
    End Property

    Public ReadOnly Property Parameters() As IDataParameterCollection Implements IDbCommand.Parameters
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public Property Transaction() As IDbTransaction Implements IDbCommand.Transaction
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As IDbTransaction)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property UpdatedRowSource() As UpdateRowSource Implements IDbCommand.UpdatedRowSource
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As UpdateRowSource)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Sub Cancel() Implements IDbCommand.Cancel
        Throw New NotSupportedException()
    End Sub

    Public Function CreateParameter() As IDbDataParameter Implements IDbCommand.CreateParameter
        Throw New NotSupportedException()
    End Function

    Public Function ExecuteReader() As IDataReader Implements IDbCommand.ExecuteReader
        Throw New NotSupportedException()
    End Function

    Public Function ExecuteReader(ByVal behavior As CommandBehavior) As IDataReader Implements IDbCommand.ExecuteReader
        Throw New NotSupportedException()
    End Function

    Public Sub Prepare() Implements IDbCommand.Prepare
        Throw New NotSupportedException()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
