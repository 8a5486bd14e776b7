Imports System.Data.SqlClient

''' <summary>
''' Reads on a connection of its own to the same database as Cn, so it can read while a
''' transaction is open on Cn.
''' </summary>
Public NotInheritable Class General
    Private Shared ConnectionString As String = ""

    Public Shared Sub SetConnectionString(ByVal Server As String, ByVal Database As String, ByVal UserId As String, ByVal Password As String)
        ConnectionString = "Data Source=" & Server & ";Initial Catalog=" & Database & ";User Id=" & UserId & ";Password=" & Password & ";Connect Timeout=30"
    End Sub

    ''' <summary>
    ''' The connection closes when the caller closes the reader.
    ''' </summary>
    Public Shared Function Open(ByVal Query As String) As SqlDataReader
        Dim Connection As New SqlConnection(ConnectionString)
        Connection.Open()
        Return New SqlCommand(Query, Connection).ExecuteReader(CommandBehavior.CloseConnection)
    End Function

    ''' <summary>
    ''' The rows are in Tables("MyTable").
    ''' </summary>
    Public Shared Function Binding(ByVal Query As String) As DataSet
        Binding = New DataSet
        Using Adapter As New SqlDataAdapter(Query, ConnectionString)
            Adapter.Fill(Binding, "MyTable")
        End Using
    End Function
End Class
