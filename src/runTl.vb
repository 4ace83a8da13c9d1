''' <summary>
''' The table: the rows of a query on the base.
''' </summary>
Public Class runTl
    Inherits DataGridView
    Public ReadOnly Property MyObj As Object = Me
    Public ReadOnly Property Props As runTl = Me
    Private Selected As New DataTable

    ''' <summary>The program's only kind of base is "access": a file opened by OleDb's Jet provider.</summary>
    Private Shared Function Connect(kind As String, path As String) As OleDbConnection
        Return New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FullPath(path))
    End Function

    ''' <summary>Fills the table with the rows the query selects.</summary>
    Public Sub SQLqueryselect(kind As String, path As String, sql As String)
        Dim found As New DataTable
        Using connection = Connect(kind, path)
            Call New OleDbDataAdapter(sql, connection).Fill(found)
        End Using
        Selected = found
        DataSource = found
    End Sub

    ''' <summary>Runs a statement; its values fill the statement's "?" marks in order.</summary>
    Public Sub SQLqueryinto(kind As String, path As String, sql As String, ParamArray values() As Object)
        Using connection = Connect(kind, path), command As New OleDbCommand(sql, connection)
            For Each value In values
                command.Parameters.AddWithValue("?", value)
            Next
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The cell as text, numbers with a point; "" when there is no such row.</summary>
    Public Function Itemvalue(row As Integer, column As Integer) As String
        If row >= Selected.Rows.Count Then Return ""
        Return Convert.ToString(Selected.Rows(row)(column), CultureInfo.InvariantCulture)
    End Function
End Class
