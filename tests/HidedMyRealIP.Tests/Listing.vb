Imports MySql.Data.MySqlClient

''' <summary>
''' Gives a test a listing table that holds only its own rows (ipaddress, portaddress, country).
''' The rows that were there are kept in a copy and put back when the test ends.
''' </summary>
Public Class Listing
    Implements IDisposable

    Private ReadOnly table As String

    Public Sub New(ByVal table As String, ParamArray rows As String()())
        Me.table = table
        Execute("CREATE TABLE IF NOT EXISTS " & table & "_kept AS SELECT * FROM " & table)
        Execute("DELETE FROM " & table)
        For Each row As String() In rows
            Execute("INSERT INTO " & table & " (ipaddress, portaddress, country) VALUES (@v0, @v1, @v2)", row)
        Next
    End Sub

    ''' <summary>Runs sql with values as @v0, @v1 and so on, and returns its first value, if any.</summary>
    Private Shared Function Execute(ByVal sql As String, ParamArray values As String()) As Object
        Using con As New MySqlConnection(New Conn_string().con.ConnectionString)
            con.Open()
            Using command As New MySqlCommand(sql, con)
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@v" & i, values(i))
                Next
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>The connections that app_user holds open on the server.</summary>
    Public Shared Function Connections() As Integer
        Return CInt(Execute("SELECT COUNT(*) FROM information_schema.PROCESSLIST WHERE USER = 'app_user'"))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Execute("DELETE FROM " & table)
        Execute("INSERT INTO " & table & " SELECT * FROM " & table & "_kept")
        Execute("DROP TABLE " & table & "_kept")
    End Sub
End Class
