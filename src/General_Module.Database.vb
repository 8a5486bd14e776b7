' Wraps SQL Server (SqlClient) and OleDb access in module-wide helpers, and adds routines for
' number-text conversion, month periods and voucher numbering. OpenConn builds a connection string
' from the settings-loaded server fields, opens it into the shared Cn and binds the shared Cmd to
' it. Execute, Open and Binding then each create a fresh command on Cn or on a passed connection,
' run it with no time limit, show any error in a message box instead of throwing, and pass the
' query to WriteLog. The transactional set works differently: OpenConnTrans prepares Cn and Cmd,
' ExecuteTrans, OpenTrans and BindingTrans reuse that one Cmd and let exceptions reach the caller,
' and CloseTrans rolls back any transaction still on Cmd and releases both. Because Cn, Cmd, Dr,
' Da and their OleDb counterparts are single shared slots, each call overwrites the previous
' command, and a reader must be closed before the next command runs on the same connection.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Module General_Module
    ''' <summary>
    ''' These SqlClient objects are shared by every caller in the module. Binding reassigns Da and
    ''' clears it after each successful fill, so its value lasts only for one call. Dr is the reader
    ''' slot that CloseDr closes.
    ''' </summary>
    Public Da As SqlDataAdapter
    Public Dr As SqlDataReader
    Public Ds As DataSet

    ''' <summary>
    ''' These are the OleDb counterparts. The OleDb overloads of Execute, Open and Binding take
    ''' their connection as a parameter and reuse Cmd1 and Da1, so the code here never touches Cn1.
    ''' </summary>
    Public Cn1 As OleDbConnection
    Public Cmd1 As OleDbCommand
    Public Da1 As OleDbDataAdapter
    Public Dr1 As OleDbDataReader

    Public KodePerusahaan As String = "001"
    Public FlagDiskonJual As String
    Public FlagDiskonBeli As String
    ''' <summary>
    ''' These connection parts, and EncryptKey below, are copied from My.Settings once, when the
    ''' module is first initialized. OpenConn and OpenConnTrans read these fields on every call, so
    ''' assigning new values before reconnecting sends later connections elsewhere without changing
    ''' the saved settings.
    ''' </summary>
    Public CServer As String = My.Settings.CServer
    Public CDatabase As String = My.Settings.CDatabase
    Public CUserId As String = My.Settings.CUserId
    Public CPassword As String = My.Settings.CPassword


    Public UserName As String
    Public UserID As String = "admin" 'Kode User Yg Menggunakan aplikasi
    Public UserLevel As String
    Public CRQuery As String
    Public CRRT As String
    Public CRName As String
    Public CRQuery_Acc As String
    Public CRSF_Acc As String
    Public CRRT_Acc As String
    Public CRName_Acc As String
    Public StyleBB As String


    Public xSplit() As String
    Public xSplit2() As String
    Public xSplit3() As String
    Public xSplit4() As String

    Public AccUserID As String = ""
    Public xProyek As String = ""
    Public xKodeSO As String = ""
    Public KPersediaan As String
    Public KPPNMasukan As String
    Public KReturPembelian As String
    Public KDiskonPembelian As String
    Public KPendapatanLain As String
    Public KPenjualan As String
    Public KPenjualanDO As String
    Public KReturPenjualan As String
    Public KDiskonPenjualan As String
    Public KChargeEDC As String
    Public KCustomerUmum As String
    Public KHPP As String
    Public KJasa As String
    Public KBarang As String
    Public xInitial As String = ""
    Public xBatasDiskon As Double = 0
    Public xPThermal As String = ""
    Public xPGaransi As String = ""
    Public xPLaporan As String = ""

    Public Judul As String = "Stock With Accounting Application"
    Public EncryptKey As String = My.Settings.EncryptKey
    Public AppName As String = ""
    Public OtoID As String = ""
    Public OtoNoFak As String = ""

    ''' <summary>
    ''' Joins the five parts with "$" in the given order, e.g. ("A","B","C","D","E") gives
    ''' "A$B$C$D$E". An empty part leaves two adjacent separators, and a part that itself contains
    ''' "$" cannot be told apart when the string is split again.
    ''' </summary>
    Public Function Get_Kode_Lengkap(ByVal SO As String, ByVal Jenis As String, ByVal Merk As String, ByVal Kategori As String, ByVal Barang As String) As String
        Return SO + "$" + Jenis + "$" + Merk + "$" + Kategori + "$" + Barang
    End Function

    ''' <summary>
    ''' Passes the same four connection parts to General_Class and General before opening. It then
    ''' replaces Cn with a new open connection and Cmd with a text command bound to it. An already
    ''' open Cn is not closed here, so callers that must keep it check its state first, as
    ''' GetAccountName does.
    ''' </summary>
    Public Sub OpenConn()
        General_Class.SetConnectionString(CServer, CDatabase, CUserId, CPassword)
        General.SetConnectionString(CServer, CDatabase, CUserId, CPassword)

        Cn = New SqlConnection
        ' Connect Timeout only limits the Open call. Commands use their own CommandTimeout, which
        ' the methods below set to 0, meaning no limit.
        Cn.ConnectionString = "Data Source=" & CServer & ";Initial Catalog=" & CDatabase & ";User Id=" & CUserId & ";Password=" & CPassword & ";;Connect Timeout=30;Max Pool Size=400"
        Cn.Open()

        Cmd = New SqlCommand
        Cmd.Connection = Cn
        Cmd.CommandType = CommandType.Text
    End Sub
    ''' <summary>
    ''' Repeated calls do nothing extra because Cn is cleared to Nothing after closing. Cmd still
    ''' points at the closed connection, so OpenConn must run before the shared-connection methods
    ''' are used again.
    ''' </summary>
    Public Sub CloseConn()
        If Not Cn Is Nothing Then
            Cn.Close()
            Cn = Nothing
        End If
    End Sub
    Public Sub WriteLog(ByVal Log As String)
    End Sub
    ''' <summary>
    ''' Runs a non-query on the shared Cn with a fresh Cmd. Failures are shown in a message box and
    ''' swallowed, so the caller cannot tell from the call whether the statement ran. The Finally
    ''' block builds the log entry for both outcomes, prefixing failures with "[!!!]" and the error
    ''' text. ParamNotWrite=True skips logging entirely.
    ''' </summary>
    Public Sub Execute(ByVal Query As String, Optional ByVal ParamNotWrite As Boolean = False)
        Dim IsError As Boolean = False
        Dim Message As String = ""

        Try
            Cmd = New SqlCommand
            Cmd.Connection = Cn
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = Query
            Cmd.CommandTimeout = 0

            Cmd.ExecuteNonQuery()
            ' Clearing Cmd after success means the *Trans methods, which reuse Cmd, cannot follow
            ' an Execute call until OpenConnTrans recreates it. After a failure, Cmd keeps the
            ' failed command.
            Cmd = Nothing
        Catch ex As Exception
            IsError = True
            Message = ex.Message

            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not ParamNotWrite Then
                If IsError = True Then
                    WriteLog("[!!!] " + Query + " - " + Message)
                Else
                    WriteLog(Query)
                End If
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Works like the Cn-based Execute but on a caller-supplied connection, which must already be
    ''' open. There is no ParamNotWrite switch, so every query goes to WriteLog. It still overwrites
    ''' the shared Cmd.
    ''' </summary>
    Public Sub Execute(ByVal Query As String, ByVal Connection As SqlConnection)
        Dim IsError As Boolean = False
        Dim Message As String = ""

        Try
            Cmd = New SqlCommand
            Cmd.Connection = Connection
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = Query
            Cmd.CommandTimeout = 0

            Cmd.ExecuteNonQuery()
            Cmd = Nothing
        Catch ex As Exception
            IsError = True
            Message = ex.Message

            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            If IsError = True Then
                WriteLog("[!!!] " + Query + " - " + Message)
            Else
                WriteLog(Query)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' OleDb variant that uses the shared Cmd1. Its error handling and logging match the
    ''' SqlConnection overload.
    ''' </summary>
    Public Sub Execute(ByVal Query As String, ByVal Connection As OleDbConnection)
        Dim IsError As Boolean = False
        Dim Message As String = ""

        Try
            Cmd1 = New OleDbCommand
            Cmd1.Connection = Connection
            Cmd1.CommandType = CommandType.Text
            Cmd1.CommandText = Query
            Cmd1.CommandTimeout = 0

            Cmd1.ExecuteNonQuery()
            Cmd1 = Nothing
        Catch ex As Exception
            IsError = True
            Message = ex.Message

            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If IsError = True Then
                WriteLog("[!!!] " + Query + " - " + Message)
            Else
                WriteLog(Query)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns a live reader on the shared Cn, or Nothing after a message box when the command
    ''' fails, so callers must test for Nothing. The reader keeps Cn busy until it is closed.
    ''' Without MultipleActiveResultSets in the connection string, another command on Cn fails while
    ''' this reader is open. Finally runs after ExecuteReader has returned, so both outcomes are
    ''' logged.
    ''' </summary>
    Public Function Open(ByVal Query As String, Optional ByVal ParamNotWrite As Boolean = False) As SqlDataReader
        Dim IsError As Boolean = False
        Dim Message As String = ""

        Try
            Cmd = New SqlCommand
            Cmd.Connection = Cn
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = Query
            Cmd.CommandTimeout = 0

            Return Cmd.ExecuteReader

        Catch ex As Exception
            IsError = True
            Message = ex.Message

            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
             If Not ParamNotWrite Then
                If IsError = True Then
                    WriteLog("[!!!] " + Query + " - " + Message)
                Else
                    WriteLog(Query)
                End If
            End If
        End Try
    End Function
    ''' <summary>
    ''' Returns a reader on a caller-supplied SqlConnection. Unlike the Cn overload, it logs every
    ''' query. The shared Cmd is replaced but not cleared afterwards, so it stays bound to that
    ''' connection.
    ''' </summary>
    Public Function Open(ByVal Query As String, ByVal Connection As SqlConnection) As SqlDataReader
        Dim IsError As Boolean = False
        Dim Message As String = ""

        Try
            Cmd = New SqlCommand
            Cmd.Connection = Connection
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = Query
            Cmd.CommandTimeout = 0

            Return Cmd.ExecuteReader

        Catch ex As Exception
            IsError = True
            Message = ex.Message

            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally

            If IsError = True Then
                WriteLog("[!!!] " + Query + " - " + Message)
            Else
                WriteLog(Query)
            End If
        End Try
    End Function
    ''' <summary>
    ''' OleDb reader counterpart. Like the SqlClient overloads, it returns Nothing on failure after
    ''' the message box.
    ''' </summary>
    Public Function Open(ByVal Query As String, ByVal Connection As OleDbConnection) As OleDbDataReader
        Dim IsError As Boolean = False
        Dim Message As String = ""

        Try
            Cmd1 = New OleDbCommand
            Cmd1.Connection = Connection
            Cmd1.CommandType = CommandType.Text
            Cmd1.CommandText = Query
            Cmd1.CommandTimeout = 0

            Return Cmd1.ExecuteReader

        Catch ex As Exception
            IsError = True
            Message = ex.Message

            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally

            If IsError = True Then
                WriteLog("[!!!] " + Query + " - " + Message)
            Else
                WriteLog(Query)
            End If
        End Try
    End Function
    ''' <summary>
    ''' Closes only the reader stored in the module field Dr. Readers held in local variables, such
    ''' as those in the Using blocks below, are not affected. Clearing Dr makes a second call do
    ''' nothing.
    ''' </summary>
    Public Sub CloseDr()
        If Not Dr Is Nothing Then
            Dr.Close()
            Dr = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Fills a new DataSet with the query result as a table named "MyTable", which is the name read
    ''' back by callers such as GetAccountName1. It returns Nothing after showing the error, so the
    ''' caller must check for Nothing before using Tables. Da and Cmd are cleared only on success.
    ''' </summary>
    Public Function Binding(ByVal Query As String, Optional ByVal ParamNotWrite As Boolean = False) As DataSet
        Dim IsError As Boolean = False
        Dim Message As String = ""

        Try
            Cmd = New SqlCommand
            Cmd.Connection = Cn
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = Query
            Cmd.CommandTimeout = 0

            Da = New SqlDataAdapter
            Da.SelectCommand = Cmd
            ' Assigning to the function name sets the return value. On failure, the Return Nothing
            ' in the Catch replaces it.
            Binding = New DataSet
            Da.Fill(Binding, "MyTable")

            Da = Nothing
            Cmd = Nothing
        Catch ex As Exception
            IsError = True
            Message = ex.Message

            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
            If Not ParamNotWrite Then
                If IsError = True Then
                    WriteLog("[!!!] " + Query + " - " + Message)
                Else
                    WriteLog(Query)
                End If
            End If
        End Try
    End Function
    ''' <summary>
    ''' Same as the Cn-based Binding but on a caller-supplied SqlConnection, and it logs every
    ''' query.
    ''' </summary>
    Public Function Binding(ByVal Query As String, ByVal Connection As SqlConnection) As DataSet
        Dim IsError As Boolean = False
        Dim Message As String = ""

        Try
            Cmd = New SqlCommand
            Cmd.Connection = Connection
            Cmd.CommandType = CommandType.Text
            Cmd.CommandText = Query
            Cmd.CommandTimeout = 0

            Da = New SqlDataAdapter
            Da.SelectCommand = Cmd
            Binding = New DataSet
            Da.Fill(Binding, "MyTable")

            Da = Nothing
            Cmd = Nothing
        Catch ex As Exception
            IsError = True
            Message = ex.Message

            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
            If IsError = True Then
                WriteLog("[!!!] " + Query + " - " + Message)
            Else
                WriteLog(Query)
            End If
        End Try
    End Function
    ''' <summary>
    ''' OleDb version that fills "MyTable" through the shared Da1 and Cmd1.
    ''' </summary>
    Public Function Binding(ByVal Query As String, ByVal Connection As OleDbConnection) As DataSet
        Dim IsError As Boolean = False
        Dim Message As String = ""

        Try
            Cmd1 = New OleDbCommand
            Cmd1.Connection = Connection
            Cmd1.CommandType = CommandType.Text
            Cmd1.CommandText = Query
            Cmd1.CommandTimeout = 0

            Da1 = New OleDbDataAdapter
            Da1.SelectCommand = Cmd1
            Binding = New DataSet
            Da1.Fill(Binding, "MyTable")

            Da1 = Nothing
            Cmd1 = Nothing
        Catch ex As Exception
            IsError = True
            Message = ex.Message

            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
            If IsError = True Then
                WriteLog("[!!!] " + Query + " - " + Message)
            Else
                WriteLog(Query)
            End If
        End Try
    End Function
    ''' <summary>
    ''' Sets up the connection the same way as OpenConn, except that it does not call
    ''' General.SetConnectionString. The Cmd it leaves bound to Cn is the one ExecuteTrans,
    ''' OpenTrans and BindingTrans reuse. So this must run first, and no Execute, Open or Binding
    ''' call may replace Cmd in between. A transaction started on Cn must be assigned to
    ''' Cmd.Transaction for those methods to run inside it.
    ''' </summary>
    Public Sub OpenConnTrans()
        General_Class.SetConnectionString(CServer, CDatabase, CUserId, CPassword)

        Cn = New SqlConnection
        Cn.ConnectionString = "Data Source=" & CServer & ";Initial Catalog=" & CDatabase & ";User Id=" & CUserId & ";Password=" & CPassword & ";;Connect Timeout=30;Max Pool Size=400"
        Cn.Open()

        Cmd = New SqlCommand
        Cmd.Connection = Cn
        Cmd.CommandType = CommandType.Text
    End Sub


    ''' <summary>
    ''' Runs a non-query on the shared Cmd and returns the affected-row count. Unlike Execute, it
    ''' does not catch errors, so a failed statement reaches the caller, and a later CloseTrans
    ''' rolls back the transaction still on Cmd.
    ''' </summary>
    Public Function ExecuteTrans(ByVal Query As String, Optional ByVal ParamNotWrite As Boolean = False,
                                 Optional ByVal MinRows As Integer = -1, Optional ByVal Tag As String = "") As Integer
        Cmd.CommandText = Query
        Cmd.CommandTimeout = 0
        Dim rows As Integer = Cmd.ExecuteNonQuery()

        ' The row count is logged before the MinRows check, so a rejected update still appears in
        ' the log with its count.
        If Not ParamNotWrite Then WriteLog("[rows=" & rows & "] " & Tag & " " & Query)

        ' ---- Guard: pastikan update harus mengenai baris (kalau MinRows >= 0) ----
        If MinRows >= 0 AndAlso rows < MinRows Then
            ' With the default MinRows of -1 the check is off. With MinRows=1, an UPDATE that
            ' matched no row gives rows=0, and since 0 < 1 this throws with Tag and the query in
            ' the message, so the caller can roll back. ExecuteNonQuery returns -1 for SELECT, so
            ' a SELECT fails any MinRows of 0 or more.
            Throw New Exception("Update tidak mengenai baris manapun (rows=" & rows & ", minimal=" & MinRows & "). Tag=" & Tag & vbCrLf & Query)
        End If

        Return rows
    End Function
    ''' <summary>
    ''' Returns a reader on the shared Cmd, so it runs on Cn under any transaction attached to Cmd.
    ''' Logging happens before execution, so failed queries are logged too, and errors reach the
    ''' caller. The reader must be closed before the next ExecuteTrans or BindingTrans, which use
    ''' the same connection.
    ''' </summary>
    Public Function OpenTrans(ByVal Query As String, Optional ByVal ParamNotWrite As Boolean = False) As SqlDataReader
        If Not ParamNotWrite Then WriteLog(Query)

        Cmd.CommandText = Query
        Cmd.CommandTimeout = 0
        Return Cmd.ExecuteReader
    End Function
    ''' <summary>
    ''' Ends a transactional session in any state. A transaction still attached to Cmd is rolled
    ''' back, and every error from rollback, close or dispose is swallowed, so Cn and Cmd always end
    ''' as Nothing. Work meant to persist must be committed before this call. Calling it after a
    ''' commit still closes the connection because any rollback failure is ignored.
    ''' </summary>
    Public Sub CloseTrans()
        Try
            If Cmd IsNot Nothing AndAlso Cmd.Transaction IsNot Nothing Then
                Try
                    Cmd.Transaction.Rollback()
                    WriteLog("[ROLLBACK]")
                Catch
                End Try
                Cmd.Transaction = Nothing
            End If
        Catch
        Finally
            Try
                If Cn IsNot Nothing Then
                    If Cn.State <> ConnectionState.Closed Then Cn.Close()
                    Cn.Dispose()
                End If
            Catch
            End Try
            Cn = Nothing
            Cmd = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Fills "MyTable" through the shared Cmd and its transaction. CommandTimeout is not set here,
    ''' so it keeps whatever the last ExecuteTrans or OpenTrans left (0), or the command default if
    ''' neither ran. Logging comes after Fill, so only successful queries are logged, and failures
    ''' reach the caller.
    ''' </summary>
    Public Function BindingTrans(ByVal Query As String, Optional ByVal ParamNotWrite As Boolean = False) As DataSet
        Cmd.CommandText = Query

        Da = New SqlDataAdapter
        Da.SelectCommand = Cmd
        BindingTrans = New DataSet

        Da.Fill(BindingTrans, "MyTable")
        If Not ParamNotWrite Then WriteLog(Query)
    End Function
    ''' <summary>
    ''' Removes every "." and then converts with Val, which reads a leading number and treats only
    ''' "." as a decimal point. "1.234.567" gives 1234567. "1.234,50" becomes "1234,50" and Val
    ''' stops at the comma, giving 1234.
    ''' </summary>
    Public Function ChangeDotToNothing(ByVal x As String) As Double
        ChangeDotToNothing = Val(Replace(x, ".", ""))
    End Function
    ''' <summary>
    ''' Removes the dots but keeps the text, leaving any comma in place.
    ''' </summary>
    Public Function ChangeDotToNothing1(ByVal x As String) As String
        ChangeDotToNothing1 = Replace(x, ".", "")
    End Function
    Public Function ChangeCommaToDot(ByVal x As String) As String
        ChangeCommaToDot = Replace(x, ",", ".")
    End Function
    ''' <summary>
    ''' Turns a comma decimal into Val's dot decimal, so "12,5" gives 12.5. Text with thousands dots
    ''' must have its dots removed first: "1.234,5" would become "1.234.5", and Val stops at the
    ''' second dot, giving 1.234.
    ''' </summary>
    Public Function ChangeCommaToDot1(ByVal x As String) As Double
        ChangeCommaToDot1 = Val(Replace(x, ",", "."))
    End Function
    Public Function ChangeDotToComma(ByVal x As String) As String
        ChangeDotToComma = Replace(x, ".", ",")
    End Function
    Public Function ChangeDotToComma1(ByVal x As String) As Double
        ChangeDotToComma1 = Replace(x, ".", ",")
    End Function
    ''' <summary>
    ''' Zero maps to a single space, not an empty string. Other values are rounded to whole numbers
    ''' with the current culture's group separators, e.g. 1234.6 shows as "1,235" under a culture
    ''' that groups with commas.
    ''' </summary>
    Public Function ChangeZeroToSpace(ByVal x As Double) As String
        If x = 0 Then
            ChangeZeroToSpace = " "
        Else
            ChangeZeroToSpace = Format(x, "N0")
        End If
    End Function
    ''' <summary>
    ''' Builds a year-and-month key for the month before Bulan. Bulan=3 gives Tahun &amp; "02",
    ''' through Right("0" &amp; 2, 2). Bulan=1 goes back one year: Val(Tahun)-1 followed by "12".
    ''' Bulan is not range-checked, so 0 gives Tahun &amp; "-1".
    ''' </summary>
    Public Function GetBulanMinSatu(ByVal Bulan As Integer, ByVal Tahun As String) As String
        If Bulan = 1 Then
            GetBulanMinSatu = (Val(Tahun) - 1) & "12"
        Else
            GetBulanMinSatu = Tahun & Right("0" & (Bulan - 1), 2)
        End If
    End Function
    ''' <summary>
    ''' Builds the same key from a Date, so the month part is always a two-digit value from 01 to 12
    ''' after the year.
    ''' </summary>
    Public Function GetBulanMinSatu(ByVal Tanggal As Date) As String
        If Month(Tanggal) = 1 Then
            GetBulanMinSatu = (Year(Tanggal) - 1) & "12"
        Else
            GetBulanMinSatu = Year(Tanggal) & Right("0" & (Month(Tanggal) - 1), 2)
        End If
    End Function
    ''' <summary>
    ''' Returns the first and last second of the month as a "start|end" string for callers to split
    ''' on "|". Tahun is converted to a number for Mod: February ends on the 29th whenever it is
    ''' divisible by 4, otherwise on the 28th. A Bulan outside 1 to 12 returns "".
    ''' </summary>
    Public Function GetPeriod(ByVal Bulan As Integer, ByVal Tahun As String) As String
        Select Case Bulan
            Case 1
                GetPeriod = Tahun + "-01-01 00:00:00|" + Tahun + "-01-31 23:59:59"
            Case 2
                If Tahun Mod 4 = 0 Then
                    GetPeriod = Tahun + "-02-01 00:00:00|" + Tahun + "-02-29 23:59:59"
                Else
                    GetPeriod = Tahun + "-02-01 00:00:00|" + Tahun + "-02-28 23:59:59"
                End If
            Case 3
                GetPeriod = Tahun + "-03-01 00:00:00|" + Tahun + "-03-31 23:59:59"
            Case 4
                GetPeriod = Tahun + "-04-01 00:00:00|" + Tahun + "-04-30 23:59:59"
            Case 5
                GetPeriod = Tahun + "-05-01 00:00:00|" + Tahun + "-05-31 23:59:59"
            Case 6
                GetPeriod = Tahun + "-06-01 00:00:00|" + Tahun + "-06-30 23:59:59"
            Case 7
                GetPeriod = Tahun + "-07-01 00:00:00|" + Tahun + "-07-31 23:59:59"
            Case 8
                GetPeriod = Tahun + "-08-01 00:00:00|" + Tahun + "-08-31 23:59:59"
            Case 9
                GetPeriod = Tahun + "-09-01 00:00:00|" + Tahun + "-09-30 23:59:59"
            Case 10
                GetPeriod = Tahun + "-10-01 00:00:00|" + Tahun + "-10-31 23:59:59"
            Case 11
                GetPeriod = Tahun + "-11-01 00:00:00|" + Tahun + "-11-30 23:59:59"
            Case 12
                GetPeriod = Tahun + "-12-01 00:00:00|" + Tahun + "-12-31 23:59:59"
            Case Else
                GetPeriod = ""
        End Select
    End Function

    ''' <summary>
    ''' Same conversion as ChangeDotToNothing.
    ''' </summary>
    Public Function Ganti(ByVal x As String) As Double
        Ganti = Val(Replace(x, ".", ""))
    End Function
    ''' <summary>
    ''' Same replacement as ChangeCommaToDot.
    ''' </summary>
    Public Function Ubah(ByVal x As String) As String
        Ubah = Replace(x, ",", ".")
    End Function
    ''' <summary>
    ''' Finds the company's highest voucher code whose first four characters equal KodeJurnal and
    ''' next six equal Tanggal, so those inputs must be four and six characters long. The last four
    ''' characters plus one become the counter, zero-padded to four digits: a code ending "0041"
    ''' gives KodeJurnal &amp; Tanggal &amp; "0042". With no match the counter starts at "0001".
    ''' From 1000 upward no padding is added. The read goes through General.Open.
    ''' </summary>
    Public Function GetLastNumber(ByVal Tanggal As String, ByVal KodeJurnal As String, ByVal Kode_Perusahaan As String) As String
        SQL = "select top 1 * from jurnal " & _
              "where kode_perusahaan = '" & Replace(Kode_Perusahaan, "'", "''") & "' " & _
              "and left(kode_voucher,4) = '" & Replace(KodeJurnal, "'", "''") & "' " & _
              "and substring(kode_voucher,5,6) = '" & Replace(Tanggal, "'", "''") & "' " & _
              "order by kode_voucher desc"
        ' Disposing the reader at the end of the Using block closes it before the function
        ' returns.
        Using Dr As SqlDataReader = General.Open(SQL)
            If Dr.Read Then
                Dim LastNumber As Integer = Right(Dr.Item("kode_voucher"), 4) + 1
                Select Case LastNumber
                    Case 1 To 9
                        GetLastNumber = KodeJurnal + Tanggal + "000" + CStr(LastNumber)
                    Case 10 To 99
                        GetLastNumber = KodeJurnal + Tanggal + "00" + CStr(LastNumber)
                    Case 100 To 999
                        GetLastNumber = KodeJurnal + Tanggal + "0" + CStr(LastNumber)
                    Case Else
                        GetLastNumber = KodeJurnal + Tanggal + CStr(LastNumber)
                End Select
            Else
                GetLastNumber = KodeJurnal + Tanggal + "0001"
            End If
        End Using
    End Function
    ''' <summary>
    ''' Same lookup and numbering as GetLastNumber.
    ''' </summary>
    Public Function GetLastNumber1(ByVal Tanggal As String, ByVal KodeJurnal As String, ByVal Kode_Perusahaan As String) As String
        SQL = "select top 1 * from jurnal " & _
              "where kode_perusahaan = '" & Replace(Kode_Perusahaan, "'", "''") & "' " & _
              "and left(kode_voucher,4) = '" & Replace(KodeJurnal, "'", "''") & "' " & _
              "and substring(kode_voucher,5,6) = '" & Replace(Tanggal, "'", "''") & "' " & _
              "order by kode_voucher desc"
        Using Dr As SqlDataReader = General.Open(SQL)
            If Dr.Read Then
                Dim LastNumber As Integer = Right(Dr.Item("kode_voucher"), 4) + 1
                Select Case LastNumber
                    Case 1 To 9
                        GetLastNumber1 = KodeJurnal + Tanggal + "000" + CStr(LastNumber)
                    Case 10 To 99
                        GetLastNumber1 = KodeJurnal + Tanggal + "00" + CStr(LastNumber)
                    Case 100 To 999
                        GetLastNumber1 = KodeJurnal + Tanggal + "0" + CStr(LastNumber)
                    Case Else
                        GetLastNumber1 = KodeJurnal + Tanggal + CStr(LastNumber)
                End Select
            Else
                GetLastNumber1 = KodeJurnal + Tanggal + "0001"
            End If
        End Using
    End Function
    ''' <summary>
    ''' Same numbering, but the lookup goes through OpenTrans on the shared Cmd. So it sees rows
    ''' written earlier in the caller's transaction and needs OpenConnTrans to have run. The Using
    ''' block closes the reader before the caller's next ExecuteTrans.
    ''' </summary>
    Public Function GetLastNumber2(ByVal Tanggal As String, ByVal KodeJurnal As String, ByVal Kode_Perusahaan As String) As String
        SQL = "select top 1 * from jurnal " & _
              "where kode_perusahaan = '" & Replace(Kode_Perusahaan, "'", "''") & "' " & _
              "and left(kode_voucher,4) = '" & Replace(KodeJurnal, "'", "''") & "' " & _
              "and substring(kode_voucher,5,6) = '" & Replace(Tanggal, "'", "''") & "' " & _
              "order by kode_voucher desc"
        Using Dr As SqlDataReader = OpenTrans(SQL)
            If Dr.Read Then
                Dim LastNumber As Integer = Right(Dr.Item("kode_voucher"), 4) + 1
                Select Case LastNumber
                    Case 1 To 9
                        GetLastNumber2 = KodeJurnal + Tanggal + "000" + CStr(LastNumber)
                    Case 10 To 99
                        GetLastNumber2 = KodeJurnal + Tanggal + "00" + CStr(LastNumber)
                    Case 100 To 999
                        GetLastNumber2 = KodeJurnal + Tanggal + "0" + CStr(LastNumber)
                    Case Else
                        GetLastNumber2 = KodeJurnal + Tanggal + CStr(LastNumber)
                End Select
            Else
                GetLastNumber2 = KodeJurnal + Tanggal + "0001"
            End If
        End Using
    End Function

    ''' <summary>
    ''' Calls OpenConn only when Cn is not open, so a caller's open Cn (and a reader on it) is
    ''' kept and no connection is abandoned. Returns "" when the account does not exist.
    ''' </summary>
    Public Function GetAccountName(ByVal Kode_Perusahaan As String, ByVal AccountNumber As String) As String
        If Cn Is Nothing OrElse Cn.State = ConnectionState.Closed Then OpenConn()
        Using DsAccount As DataSet = General.Binding("select keterangan from accounts where kode_perusahaan = '" & Replace(Kode_Perusahaan, "'", "''") & "' and kode_account = '" & Replace(AccountNumber, "'", "''") & "'")
            Dim Dt As DataTable = DsAccount.Tables("MyTable")
            If Dt.Rows.Count <> 0 Then
                ' When several rows match, only the first row's value is returned.
                GetAccountName = General_Class.CekNULL(Dt.Rows(0).Item("keterangan"))
            Else
                GetAccountName = ""
            End If
        End Using
    End Function
    ''' <summary>
    ''' Unlike GetAccountName, this uses this module's Binding on Cn without opening it, so Cn must
    ''' already be open. If Binding fails, it returns Nothing after the message box, and reading
    ''' DsAccount.Tables then raises a NullReferenceException.
    ''' </summary>
    Public Function GetAccountName1(ByVal Kode_Perusahaan As String, ByVal AccountNumber As String) As String
        Using DsAccount As DataSet = Binding("select keterangan from accounts where kode_perusahaan = '" & Replace(Kode_Perusahaan, "'", "''") & "' and kode_account = '" & Replace(AccountNumber, "'", "''") & "'")
            Dim Dt As DataTable = DsAccount.Tables("MyTable")
            If Dt.Rows.Count <> 0 Then
                GetAccountName1 = General_Class.CekNULL(Dt.Rows(0).Item("keterangan"))
            Else
                GetAccountName1 = ""
            End If
        End Using
    End Function

End Module
