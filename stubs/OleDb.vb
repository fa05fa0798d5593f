' Stand-in for the Jet OLE DB engine behind dat\codes.dat (System.Data.OleDb), which Mono does not
' implement. Compiled only where the OS is not Windows. The SQL goes unchanged to SQLite, through
' Debian's Mono.Data.Sqlite, at the connection string's Data Source; the keys table (column
' keycodes) is made when the database is first opened.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Friend ReadOnly Connection As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim builder As New Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}
            Dim file As String = CStr(builder("Data Source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
            Connection = New SqliteConnection("Data Source=" & file)
        End Sub

        Public Sub Open()
            Connection.Open()
            Using create As New SqliteCommand("create table if not exists keys (keycodes text)", Connection)
                create.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly Command As SqliteCommand

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Command = New SqliteCommand(cmdText, connection.Connection)
        End Sub

        Public ReadOnly Property Parameters As SqliteParameterCollection
            Get
                Return Command.Parameters
            End Get
        End Property

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Command.ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Command.ExecuteNonQuery()
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.Reader = reader
        End Sub

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Reader(name)
            End Get
        End Property
    End Class
End Namespace
