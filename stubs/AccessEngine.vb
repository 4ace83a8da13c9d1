' Stand-in for the Access (Jet) engine that OleDb reaches on Windows; Mono has no OleDb. Built into
' App only off Windows, it hands every statement on to SQLite through Mono.Data.Sqlite. A base file that
' is missing is built from base.sql in the same folder.

Namespace AccessEngine

    Public Class OleDbConnection
        Implements IDisposable
        Friend ReadOnly Sqlite As SqliteConnection

        ''' <summary>Takes the file named by "Data Source=" in a Jet connection string.</summary>
        Public Sub New(connectionString As String)
            Dim file = connectionString.Substring(connectionString.IndexOf("Data Source=") + "Data Source=".Length)
            Dim schema = Path.Combine(Path.GetDirectoryName(file), "base.sql")
            Dim missing = Not IO.File.Exists(file)
            Sqlite = New SqliteConnection("Data Source=" & file)
            If missing Then
                Sqlite.Open()
                Using build As New SqliteCommand(IO.File.ReadAllText(schema), Sqlite)
                    build.ExecuteNonQuery()
                End Using
                Sqlite.Close()
            End If
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Private ReadOnly Sqlite As SqliteCommand

        Public Sub New(sql As String, connection As OleDbConnection)
            Sqlite = New SqliteCommand(sql, connection.Sqlite)
        End Sub

        ''' <summary>Jet's parameters are taken in order, whatever their names.</summary>
        Public ReadOnly Property Parameters As OleDbCommand
            Get
                Return Me
            End Get
        End Property

        Public Sub AddWithValue(name As String, value As Object)
            Sqlite.Parameters.Add(New SqliteParameter With {.Value = value})
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Sqlite.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly Sql As String, Connection As OleDbConnection

        Public Sub New(sql As String, connection As OleDbConnection)
            Me.Sql = sql
            Me.Connection = connection
        End Sub

        Public Function Fill(table As DataTable) As Integer
            Using adapter As New SqliteDataAdapter(Sql, Connection.Sqlite)
                Return adapter.Fill(table)
            End Using
        End Function
    End Class

End Namespace
