' Holds one OLE DB connection through the SQLOLEDB provider, built from the constants below.
' OpenConnAccess must run before the Trans methods, which all reuse Cmd_Access and let exceptions
' reach the caller. None of these methods log, and CloseConnAccess closes and clears the
' connection.
Imports System.Data.OleDb

Module Module_Access
    'MS Access Programming
    Public Cn_Access           As OleDbConnection
    Public Cmd_Access          As OleDbCommand
    Public Da_Access           As OleDbDataAdapter
    Public Dr_Access           As OleDbDataReader
    Public Ds_Access           As DataSet

    Public Const CServer_Access = "192.168.100.254"
    Public Const CDatabase_Access = "STOCK"
    Public Const CUserId_Access = "sa"
    Public Const CPassword_Access = "<access-password>"

    Public Sub OpenConnAccess()
        Cn_Access = New OleDbConnection
        ' Connect Timeout is in seconds, and Max Pool Size caps pooled connections for this exact
        ' string at 400.
        Cn_Access.ConnectionString = "Provider=SQLOLEDB;Data Source=" & CServer_Access & ";Initial Catalog=" & CDatabase_Access & _
        ";User Id=" & CUserId_Access & ";Password=" & CPassword_Access & ";" & _
        ";Connect Timeout=30;Max Pool Size=400"
        Cn_Access.Open()

        Cmd_Access = New OleDbCommand
        Cmd_Access.Connection = Cn_Access
        Cmd_Access.CommandType = CommandType.Text
    End Sub

    Public Sub CloseConnAccess()
        If Not Cn_Access Is Nothing Then
            Cn_Access.Close()
            ' Clearing the field lets a second call do nothing. Cmd_Access still points at the
            ' closed connection, so the Trans methods fail until OpenConnAccess runs again.
            Cn_Access = Nothing
        End If
    End Sub

    Public Sub ExecuteTransAccess(ByVal Query As String)
        Cmd_Access.CommandText = Query
        Cmd_Access.ExecuteNonQuery()
    End Sub

    Public Function OpenTransAccess(ByVal Query As String) As OleDbDataReader
        Cmd_Access.CommandText = Query
        ' The caller must close this reader before Cn_Access can run another command.
        OpenTransAccess = Cmd_Access.ExecuteReader
    End Function

    Public Sub CloseTransAccess()
        ' Does nothing unless a transaction was attached to Cmd_Access.
        If Not Cmd_Access.Transaction Is Nothing Then
            Cmd_Access.Transaction.Rollback()
        End If
    End Sub

    Public Function BindingTransAccess(ByVal Query As String) As DataSet
        Cmd_Access.CommandText = Query
        Da_Access = New OleDbDataAdapter
        Da_Access.SelectCommand = Cmd_Access
        BindingTransAccess = New DataSet
        Da_Access.Fill(BindingTransAccess, "MyTable")
    End Function
End Module
