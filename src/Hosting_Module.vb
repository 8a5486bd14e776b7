' Wraps one SQL Server connection to the hosting database, opened by OpenConnHosting, which also
' prepares the shared CmdHosting command. The Trans methods reuse CmdHosting, so OpenConnHosting
' must run first, and their exceptions reach the caller. ExecuteHosting, OpenHosting and
' BindingHosting instead build a new command on CnHosting with no timeout, show any error in a
' message box and return Nothing on failure. Those three log every query, adding "[!!!]" and the
' message when it failed. SendToServerSync writes a Server_Sync row through ExecuteTrans, not
' through CnHosting.
Imports System.Data.SqlClient
Module Hosting_Module
    'Location Hosting X
    Public CnHosting           As SqlConnection
    Public CmdHosting          As SqlCommand
    Public DAHosting           As SqlDataAdapter
    Public DrHosting           As SqlDataReader
    ''' <summary>
    ''' These fields are read from My.Settings once, when the module is first used; none of the
    ''' methods shown here read them.
    ''' </summary>
    Public HostServer          As String = My.Settings.HostServer
    Public HostDatabase        As String = My.Settings.HostDatabase
    Public HostUserID          As String = My.Settings.HostUserID
    Public HostPasword         As String = My.Settings.HostPasword

    Public Sub OpenConnHosting()
        CnHosting = New SqlConnection
        ' The HostingConnection setting: its Connect Timeout is in seconds, and Max Pool Size caps
        ' the pooled connections for this string at 400.
        CnHosting.ConnectionString = My.Settings.HostingConnection
        ' Open throws if the server cannot be reached, and nothing here catches it, so the caller
        ' must.
        CnHosting.Open()

        ' Each call replaces CnHosting and CmdHosting with new objects bound to each other.
        CmdHosting = New SqlCommand
        CmdHosting.Connection = CnHosting
        CmdHosting.CommandType = CommandType.Text
    End Sub

    Public Sub ExecuteTransHosting(ByVal Query As String)
        ' Uses CmdHosting's default timeout of 30 seconds. If ExecuteNonQuery throws, WriteLog is
        ' skipped, so only successful statements are logged.
        CmdHosting.CommandText = Query
        CmdHosting.ExecuteNonQuery()
        WriteLog(Query)
    End Sub

    Public Function OpenTransHosting(ByVal Query As String) As SqlDataReader
        CmdHosting.CommandText = Query
        ' The reader stays open on CnHosting. Unless the connection allows multiple active result
        ' sets, other commands on it fail until the caller closes the reader. This query is not
        ' logged.
        OpenTransHosting = CmdHosting.ExecuteReader
    End Function

    Public Sub CloseTransHosting()
        ' Rolls back only when a transaction was attached to CmdHosting; otherwise it does
        ' nothing, and it never closes the connection.
        If Not CmdHosting.Transaction Is Nothing Then
            CmdHosting.Transaction.Rollback()
        End If
    End Sub

    Public Function BindingTransHosting(ByVal Query As String) As DataSet
        CmdHosting.CommandText = Query
        DAHosting = New SqlDataAdapter
        DAHosting.SelectCommand = CmdHosting

        BindingTransHosting = New DataSet
        ' Fill opens and closes the connection only if it was closed. Callers read the result as
        ' Tables("MyTable").
        DAHosting.Fill(BindingTransHosting, "MyTable")
        WriteLog(Query)
    End Function

    Public Sub SendToServerSync(ByVal Description As String, ByVal Reference As String, ByVal Qty As Integer, ByVal UserID As String)
        SQL = "Insert Into Server_Sync(kode_perusahaan,tanggal,description,reference_code,qty,flag,userid)"
        ' The timestamp uses the local clock with a 24-hour time, so 2:05:09 PM becomes 14:05:09.
        SQL = SQL & "Values('" & KodePerusahaan & "','" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "','"
        ' Single quotes are doubled so they survive inside the SQL literals; for example, it's
        ' becomes it''s. Qty is also written as a quoted literal.
        SQL = SQL & Replace(Description, "'", "''") & "','" & Replace(Reference, "'", "''") & "','" & Qty & "','T','" & Replace(UserID, "'", "''") & "')" 'T singkatan dari Trigger
        ExecuteTrans(SQL, False, -1, "")
    End Sub

    Public Sub ExecuteHosting(ByVal Query As String)
        Dim ExceptionError As Boolean = False
        Dim ErrorMessage As String = ""
        Try
            Cmd = New SqlCommand
            Cmd.Connection = CnHosting
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = Query
            ' A CommandTimeout of 0 makes the command wait indefinitely instead of failing after
            ' 30 seconds.
            Cmd.CommandTimeout = 0
            Cmd.ExecuteNonQuery()
            Cmd = Nothing
        Catch ex As Exception
            ExceptionError = True
            ErrorMessage = ex.Message
            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Errors are swallowed after the message box, so this log line is the only trace the
            ' caller's flow keeps of a failure.
            If ExceptionError = True Then
                WriteLog("[!!!] " & Query & " - " & ErrorMessage)
            Else
                WriteLog(Query)
            End If
        End Try
    End Sub

    Public Function OpenHosting(ByVal Query As String) As SqlDataReader
        Dim ExceptionError As Boolean = False
        Dim ErrorMessage As String = ""
        Try
            Cmd = New SqlCommand
            Cmd.Connection = CnHosting
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = Query
            Cmd.CommandTimeout = 0
            ' The reader is returned open and must be closed before CnHosting runs another
            ' command.
            OpenHosting = Cmd.ExecuteReader()
        Catch ex As Exception
            ExceptionError = True
            ErrorMessage = ex.Message
            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Callers must check for Nothing before reading.
            OpenHosting = Nothing
        Finally
            If ExceptionError = True Then
                WriteLog("[!!!] " & Query & " - " & ErrorMessage)
            Else
                WriteLog(Query)
            End If
        End Try
    End Function

    Public Function BindingHosting(ByVal Query As String) As DataSet
        Dim ExceptionError As Boolean = False
        Dim ErrorMessage As String = ""

        Try
            Cmd = New SqlCommand
            Cmd.Connection = CnHosting
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = Query
            Cmd.CommandTimeout = 0

            Da = New SqlDataAdapter
            Da.SelectCommand = Cmd

            BindingHosting = New DataSet
            ' On success the DataSet holds one table named "MyTable".
            Da.Fill(BindingHosting, "MyTable")
            Da = Nothing
            Cmd = Nothing
        Catch ex As Exception
            ExceptionError = True
            ErrorMessage = ex.Message
            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            BindingHosting = Nothing
        Finally
            If ExceptionError = True Then
                WriteLog("[!!!] " & Query & " - " & ErrorMessage)
            Else
                WriteLog(Query)
            End If
        End Try
    End Function
End Module
