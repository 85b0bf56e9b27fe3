Imports MySql.Data.MySqlClient
''' <summary>
''' Each call opens con only if it is closed and closes it afterwards; the adapter and result fields
''' are shared by all calls.
''' </summary>
Public Class Conn_string
    Private cl As String = "Server=db.example;Database=app_database;Uid=app_user;Pwd=<password>;"
    Public con As New MySqlConnection("Server=db.example;Database=app_database;Uid=app_user;Pwd=<password>;")
    Public dAdapter As New MySqlDataAdapter()
    Public dSet As New DataSet()
    Private table As DataTable
    Private dsdata As New DataSet()
    Public Function GenralSelect_Method(ByVal comm As String) As DataSet
        ' A new DataSet per call keeps earlier rows out and leaves sets already returned
        ' unchanged.
        dsdata = New DataSet
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        Dim comm1 As MySqlCommand = con.CreateCommand
        comm1.CommandText = comm
        dAdapter.SelectCommand = comm1
        dAdapter.Fill(dsdata)
        con.Close()
        Return dsdata
    End Function
    Public Function GenralSearch_Method(ByVal comm As String) As DataSet
        dsdata = New DataSet
        ' A connection that an earlier call left open is closed before it is replaced. From here on
        ' con is a new, closed connection built from cl; Fill opens and closes it itself.
        con.Close()
        con = New MySqlConnection(cl)
        Dim comm1 As MySqlCommand = con.CreateCommand
        comm1.CommandText = comm
        dAdapter.SelectCommand = comm1
        dAdapter.Fill(dsdata)
        con.Close()
        Return dsdata
    End Function
    Public Sub GenralUpdate_Mehod(ByVal comm As String)
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        Dim comm1 As MySqlCommand = con.CreateCommand
        comm1.CommandText = comm
        comm1.ExecuteNonQuery()
        con.Close()
    End Sub
End Class
