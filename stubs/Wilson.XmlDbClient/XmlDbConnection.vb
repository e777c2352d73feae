' Stand-in for Wilson.XmlDbClient, which no package registry serves. It keeps only what
' XmlMethod calls: a connection to an XML file named by "Data Source=" in the connection
' string, and a command that runs XmlMethod's SQL on that file through a DataSet.
Imports System.IO

Public Class XmlDbConnection
    Private ReadOnly _dataSource As String
    Private _state As ConnectionState = ConnectionState.Closed
    Friend Data As DataSet

    Public Sub New(ByVal connectionString As String)
        Dim builder As New Common.DbConnectionStringBuilder()
        builder.ConnectionString = connectionString
        _dataSource = CStr(builder("Data Source"))
    End Sub

    Public ReadOnly Property State() As ConnectionState
        Get
            Return _state
        End Get
    End Property

    ''' <summary>
    ''' Reads the file into a DataSet; a missing file is an empty database.
    ''' </summary>
    Public Sub Open()
        Data = New DataSet()
        If File.Exists(_dataSource) Then
            Data.ReadXml(_dataSource)
        End If
        _state = ConnectionState.Open
    End Sub

    Public Sub Close()
        Data = Nothing
        _state = ConnectionState.Closed
    End Sub

    Public Function CreateCommand() As XmlDbCommand
        Return New XmlDbCommand(Me)
    End Function

    Friend Sub Save()
        Data.WriteXml(_dataSource)
    End Sub
End Class
