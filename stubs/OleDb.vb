' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which Mono does not have: these
' classes take the place of System.Data.OleDb's in App.dll and hand each call on to SQLite through
' Debian's Mono.Data.Sqlite, opening the file that the connection string's Data Source names. They
' hold only the members that the pages call.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String
        Friend Sqlite As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Dim jet As New DbConnectionStringBuilder()
            jet.ConnectionString = ConnectionString
            Dim target As New SqliteConnectionStringBuilder()
            target.DataSource = jet("Data Source").ToString
            Sqlite = New SqliteConnection(target.ConnectionString)
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    ''' <summary>
    ''' As in OLE DB, the names given to AddWithValue are not used: each ? takes the next value.
    ''' </summary>
    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ' Unnamed SQLite parameters bind to ? by position.
        Friend Function ToSqlite() As SqliteCommand
            Dim cmd As New SqliteCommand(CommandText, Connection.Sqlite)
            For Each value As Object In Parameters
                cmd.Parameters.Add(New SqliteParameter() With {.Value = value})
            Next
            Return cmd
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ' The rows are read in full here, so no SQLite statement stays open and locks the file
        ' while the page holds the reader.
        Public Function ExecuteReader() As OleDbDataReader
            Dim table As New DataTable
            Using cmd As SqliteCommand = ToSqlite(), reader As SqliteDataReader = cmd.ExecuteReader()
                table.Load(reader)
            End Using
            Return New OleDbDataReader(table.CreateDataReader())
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Rows As DataTableReader

        Friend Sub New(ByVal rows As DataTableReader)
            Me.Rows = rows
        End Sub

        Public Function Read() As Boolean
            Return Rows.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return Rows(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Rows(name)
            End Get
        End Property

        Public Sub Close()
            Rows.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Using cmd As SqliteCommand = SelectCommand.ToSqlite(), adapter As New SqliteDataAdapter(cmd)
                Return adapter.Fill(dataTable)
            End Using
        End Function
    End Class

End Namespace
