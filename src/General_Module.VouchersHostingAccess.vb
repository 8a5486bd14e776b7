' Manages voucher rows in a company-scoped voucher_details table with SQL text built from
' quote-escaped literals, and wraps two more database connections in shared module-level objects.
' BeriVoucher moves one row from status B to D for a source invoice, BatalVoucher moves that
' invoice's D rows and its K claim rows to X, and CekVoucherDidapatTerpakai reports a K row tied
' to a source invoice. Get_Voucher_Didapat packs an invoice's D rows into a delimited string,
' which Info_Voucher_Didapat splits back apart for a message box. The hosting and access helpers
' open a connection into a public field and reuse one public command, so their Open routine must
' run before the execute, read or fill routines.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Management

Partial Module General_Module
  ''' <summary>
  ''' Members count up from 1 as Byte values, so Faktur_Pembelian is 1 and
  ''' Jurnal_Kwitansi_Penjualan, the twelfth member, is 12.
  ''' </summary>
  Public Enum Priviledges As Byte
    Faktur_Pembelian = 1
    Jurnal_Faktur_Pembelian
    Faktur_Penjualan
    Jurnal_Faktur_Penjualan
    Faktur_Retur_Pembelian
    Jurnal_Faktur_Retur_Pembelian
    Faktur_Retur_Penjualan
    Jurnal_Faktur_Retur_Penjualan
    Kwitansi_Pembelian
    Jurnal_Kwitansi_Pembelian
    Kwitansi_Penjualan
    Jurnal_Kwitansi_Penjualan
  End Enum
  ''' <summary>
  ''' Values run from 1 to 5 in declaration order, so Jurnal is 5.
  ''' </summary>
  Public Enum JenisJurnal As Byte
    Kas_Masuk = 1
    Kas_Keluar
    Bank_Masuk
    Bank_Keluar
    Jurnal
  End Enum
  ''' <summary>
  ''' Returns the voucher code of a K row whose no_faktur_sumber is NoFaktur, or an empty string
  ''' when no row matches.
  ''' </summary>
  Public Function CekVoucherDidapatTerpakai(ByVal NoFaktur As String) As String
    Dim VoucherDipakai As String = ""
    Dim SQL As String
    SQL = "Select top 1 kode_voucher from voucher_details " & _
                  "where kode_perusahaan = '" & EscapeSqlLiteral(KodePerusahaan) & "' and no_faktur_sumber = '" & EscapeSqlLiteral(NoFaktur) & "' and status = 'K'"
    Dim Dr = Open(SQL, False)
    Using Dr
      If Dr.Read Then
        VoucherDipakai = Dr.Item("kode_voucher")
      End If
    End Using
    Return VoucherDipakai
  End Function
  Public Sub BatalVoucher(ByVal NoFaktur As String)
    Dim SQL As String
    ' Matches two kinds of row for the invoice: K rows by no_faktur_klaim and D rows by
    ' no_faktur_sumber. Rows in B or X are left alone, so a second call changes nothing more. Each
    ' matched row gets today's date, the current UserID and a reason that ends with the invoice
    ' number.
    SQL = "Update voucher_details set status = 'X', tgl_batal = '" & Format(Now.Date, "yyyy-MM-dd") & "', " & _
                  "userid_batal = '" & EscapeSqlLiteral(UserID) & "', alasan_batal = 'BATAL SERVICE " & EscapeSqlLiteral(NoFaktur) & "' "
    SQL = SQL & "where kode_perusahaan = '" & EscapeSqlLiteral(KodePerusahaan) & "' and "
    SQL = SQL & "((status = 'K' and no_faktur_klaim = '" & EscapeSqlLiteral(NoFaktur) & "') or "
    SQL = SQL & "(status = 'D' and no_faktur_sumber = '" & EscapeSqlLiteral(NoFaktur) & "'))"
    ExecuteTrans(SQL, False, -1, "")
  End Sub
  Public Sub BeriVoucher(ByVal KdKategori As String, _
                         ByVal KdCustomer As String, _
                         ByVal NoFaktur As String, _
                         ByVal NilaiFaktur As Double, _
                         ByVal Tanggal As Date)
    Dim SQL As String
    ' The same date string feeds the issue date, the expiry arithmetic and the program date
    ' window.
    Dim Tgl As String = Format(Tanggal, "yyyy-MM-dd")
    ' Takes a single B row. Expiry is the issue date plus masa_berlaku_hari, capped at the
    ' program's tgl_akhir. With 30 days of validity and tgl_akhir 10 days away, expiry is
    ' tgl_akhir. With tgl_akhir 60 days away, expiry is the issue date plus 30.
    SQL = "Update top (1) vd set vd.status = 'D', vd.kode_kategori = '" & EscapeSqlLiteral(KdKategori) & "'," & _
               "vd.kode_customer = '" & EscapeSqlLiteral(KdCustomer) & "', vd.tgl_diberikan = '" & Tgl & "'," & _
               "vd.no_faktur_sumber = '" & EscapeSqlLiteral(NoFaktur) & "', vd.userid_diberikan = '" & EscapeSqlLiteral(UserID) & "'," & _
               "vd.tgl_expired = case when dateadd(day, v.masa_berlaku_hari, '" & Tgl & "') > v.tgl_akhir " & _
               "then v.tgl_akhir else dateadd(day, v.masa_berlaku_hari, '" & Tgl & "') end "
    ' The updlock and readpast hints make concurrent callers skip rows already locked by another
    ' session, so simultaneous issues take different rows instead of the same one.
    SQL = SQL & "from voucher_details as vd with (updlock, readpast) " & _
               "inner join voucher as v on vd.kode_perusahaan = v.kode_perusahaan and vd.kode_program = v.kode_program "
    SQL = SQL & "where vd.kode_perusahaan = '" & EscapeSqlLiteral(KodePerusahaan) & "' and vd.status = 'B' "
    ' Picks the active program whose date window holds Tgl and whose syarat_spending is the
    ' highest one not above the invoice value, which CLng rounds to a whole number. Only programs
    ' with a B row left count. With thresholds 100000 and 500000, an invoice of 750000 picks the
    ' 500000 program and one of 300000 picks the 100000 program. When none qualify, the subquery
    ' yields NULL and no row is updated.
    SQL = SQL & "and vd.kode_program = ("
    SQL = SQL & "  select top 1 p.kode_program from voucher as p "
    SQL = SQL & "  where p.kode_perusahaan = '" & EscapeSqlLiteral(KodePerusahaan) & "' and p.aktif = 'Y' "
    SQL = SQL & "  and '" & Tgl & "' between p.tgl_mulai and p.tgl_akhir "
    SQL = SQL & "  and p.syarat_spending <= " & CLng(NilaiFaktur) & " "
    SQL = SQL & "  and exists (select 1 from voucher_details as s where s.kode_perusahaan = p.kode_perusahaan "
    SQL = SQL & "  and s.kode_program = p.kode_program and s.status = 'B') "
    SQL = SQL & "  order by p.syarat_spending desc) "
    'buat cegah klo fungsi ini run 2x ke nmr faktur yg sama gak double vouc
    SQL = SQL & "and not exists (select 1 from voucher_details as x where x.kode_perusahaan = '" & EscapeSqlLiteral(KodePerusahaan) & "' "
    ' K rows also block, so an invoice whose voucher was already claimed gets no new one. X rows
    ' do not block, so after BatalVoucher the same invoice can be issued a voucher again.
    SQL = SQL & "and x.no_faktur_sumber = '" & EscapeSqlLiteral(NoFaktur) & "' and x.status in ('D','K'))"
    ExecuteTrans(SQL, False, -1, "")
  End Sub
  ''' <summary>
  ''' Doubling each single quote keeps the value inside its quoted SQL literal. Nothing is returned
  ''' as is, and string concatenation treats it as empty.
  ''' </summary>
  Private Function EscapeSqlLiteral(ByVal Value As String) As String
    If Value Is Nothing Then Return Value
    Return Value.Replace("'", "''")
  End Function
  ''' <summary>
  ''' Builds one entry per D voucher of the invoice, in kode_voucher order, as code|discount|expiry,
  ''' with entries joined by "#". The discount is nilai_diskon capped at maks_pemakaian: a discount
  ''' of 50000 with a cap of 25000 shows as 25000 with the current culture's thousands separator.
  ''' Returns an empty string when there are none.
  ''' </summary>
  Public Function Get_Voucher_Didapat(ByVal Nomor_Faktur As String) As String
    Dim Voucher_Didapat As String = ""
    Dim SQL As String
    SQL = "Select a.kode_voucher,a.tgl_expired,"
    SQL = SQL & "case when b.nilai_diskon > b.maks_pemakaian then b.maks_pemakaian else b.nilai_diskon end as potongan "
    SQL = SQL & "from voucher_details as a inner join voucher as b on a.kode_perusahaan = b.kode_perusahaan and "
    SQL = SQL & "a.kode_program = b.kode_program "
    SQL = SQL & "where a.kode_perusahaan = '" & EscapeSqlLiteral(KodePerusahaan) & "' and a.no_faktur_sumber = '" & EscapeSqlLiteral(Nomor_Faktur) & "' and a.status = 'D' "
    SQL = SQL & "order by a.kode_voucher"
    Dim Dr = Open(SQL, False)
    Using Dr
      While Dr.Read
        ' Puts the separator only before the second and later entries.
        If Not Voucher_Didapat = "" Then Voucher_Didapat = Voucher_Didapat & "#"
        Voucher_Didapat = Voucher_Didapat & Dr.Item("kode_voucher") & "|" & _
                          Format(Dr.Item("potongan"), "N0") & "|" & _
                          Format(Dr.Item("tgl_expired"), "dd MMM yyyy")
      End While
    End Using
    Return Voucher_Didapat
  End Function
  Public Sub Info_Voucher_Didapat(ByVal Nomor_Faktur As String)
    ' Opens and closes its own connection around the query, because Get_Voucher_Didapat only uses
    ' whatever connection Open relies on.
    OpenConn()
    Dim Voucher_Didapat As String = Get_Voucher_Didapat(Nomor_Faktur)
    CloseConn()
    If Voucher_Didapat = "" Then Exit Sub
    Dim S As String = "CUSTOMER MENDAPAT VOUCHER DARI TRANSAKSI INI!" & vbCr & vbCr
    ' Assumes codes contain neither "#" nor "|". Indexes 0 to 2 follow the field order written by
    ' Get_Voucher_Didapat.
    For Each V As String In Voucher_Didapat.Split("#"c)
      Dim b As String() = V.Split("|"c)
      S = S & "Kode Voucher : " & b(0) & vbCr
      S = S & "Nilai             : Rp " & b(1) & vbCr
      S = S & "Berlaku s/d    : " & b(2) & vbCr & vbCr
    Next
    S = S & "Info voucher juga tercetak di kwitansi customer." & vbCr
    S = S & "MOHON INFORMASIKAN KE CUSTOMER."
    MessageBox.Show(S, "Voucher Customer", MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

End Module
Module Hosting_Module
  Public CnHosting As SqlConnection

  Public CmdHosting As SqlCommand
  Public DAHosting As SqlDataAdapter
  Public DrHosting As SqlDataReader
  ''' <summary>
  ''' Read from settings when the module is first used. OpenConnHosting builds its connection from
  ''' the HostingConnection setting, not from these fields.
  ''' </summary>
  Public HostServer As String = My.Settings.HostServer
  Public HostDatabase As String = My.Settings.HostDatabase
  Public HostUserID As String = My.Settings.HostUserID
  Public HostPasword As String = My.Settings.HostPasword
  ''' <summary>
  ''' Must run before ExecuteTransHosting, OpenTransHosting and BindingTransHosting, which all reuse
  ''' CmdHosting. Each call replaces both fields with new objects.
  ''' </summary>
  Sub OpenConnHosting()
    CnHosting = New SqlConnection
    CnHosting.ConnectionString = My.Settings.HostingConnection
    CnHosting.Open()
    CmdHosting = New SqlCommand
    CmdHosting.Connection = CnHosting
    CmdHosting.CommandType = CommandType.Text
  End Sub

  ''' <summary>
  ''' Has no error handling: an exception propagates, and the query is logged only after it
  ''' succeeds.
  ''' </summary>
  Sub ExecuteTransHosting(ByVal Query As String)
    CmdHosting.CommandText = Query
    CmdHosting.ExecuteNonQuery()
    WriteLog(Query)
  End Sub

  ''' <summary>
  ''' Returns an open reader on CmdHosting's connection, which the caller has to close before
  ''' issuing another command on that connection.
  ''' </summary>
  Function OpenTransHosting(ByVal Query As String) As SqlDataReader
    CmdHosting.CommandText = Query
    OpenTransHosting = CmdHosting.ExecuteReader
  End Function

  ''' <summary>
  ''' Rolls back only when a transaction is attached to CmdHosting. It does not close the
  ''' connection.
  ''' </summary>
  Sub CloseTransHosting()
    If CmdHosting.Transaction IsNot Nothing Then
      CmdHosting.Transaction.Rollback()
    End If
  End Sub
  Function BindingTransHosting(ByVal Query As String) As DataSet
    CmdHosting.CommandText = Query
    DAHosting = New SqlDataAdapter
    DAHosting.SelectCommand = CmdHosting
    Dim DsHosting As New DataSet
    DAHosting.Fill(DsHosting, "MyTable")
    WriteLog(Query)
    Return DsHosting
  End Function
  ''' <summary>
  ''' Writes to the shared SQL variable, overwriting its earlier content, and runs the insert
  ''' through ExecuteTrans instead of the hosting connection. The row gets flag T and the current
  ''' timestamp to the second.
  ''' </summary>
  Sub SendToServerSync(ByVal Description As String, ByVal Reference As String, ByVal Qty As Integer, ByVal UserID As String)
    SQL = "Insert Into Server_Sync(kode_perusahaan,tanggal,description,reference_code,qty,flag,userid)"
    SQL = SQL & "Values('" & EscapeHostingLiteral(KodePerusahaan) & "','" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "','"
    SQL = SQL & EscapeHostingLiteral(Description) & "','" & EscapeHostingLiteral(Reference) & "','" & Qty & "','T','" & EscapeHostingLiteral(UserID) & "')"
    ExecuteTrans(SQL, False, -1, "")
  End Sub
  Private Function EscapeHostingLiteral(ByVal Value As String) As String
    If Value Is Nothing Then Return Value
    Return Value.Replace("'", "''")
  End Function
  ''' <summary>
  ''' Runs on CnHosting through the shared Cmd with no timeout (0). Errors are shown in a dialog and
  ''' swallowed, so the caller cannot detect failure. The log entry gets a [!!!] prefix and the
  ''' message when the query fails.
  ''' </summary>
  Sub ExecuteHosting(ByVal Query As String)
    Dim Err As Boolean = False
    Dim ErrMsg As String = ""
    Try
      Cmd = New SqlCommand
      Cmd.Connection = CnHosting
      Cmd.CommandType = CommandType.Text
      Cmd.CommandText = Query
      Cmd.CommandTimeout = 0
      Cmd.ExecuteNonQuery()
      Cmd = Nothing
    Catch ex As Exception
      Err = True
      ErrMsg = ex.Message
      MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
      If Err Then
        WriteLog("[!!!] " & Query & " - " & ErrMsg)
      Else
        WriteLog(Query)
      End If
    End Try
  End Sub
  ''' <summary>
  ''' Returns Nothing after an error, so callers must check before reading. On success Cmd stays
  ''' assigned, because the reader still depends on it.
  ''' </summary>
  Function OpenHosting(ByVal Query As String) As SqlDataReader
    Dim Err As Boolean = False
    Dim ErrMsg As String = ""
    Try
      Cmd = New SqlCommand
      Cmd.Connection = CnHosting
      Cmd.CommandType = CommandType.Text
      Cmd.CommandText = Query
      Cmd.CommandTimeout = 0
      Return Cmd.ExecuteReader
    Catch ex As Exception
      Err = True
      ErrMsg = ex.Message
      MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return Nothing
    Finally
      If Err Then
        WriteLog("[!!!] " & Query & " - " & ErrMsg)
      Else
        WriteLog(Query)
      End If
    End Try
  End Function

  ''' <summary>
  ''' Returns Nothing after an error. On success it clears the shared Da and Cmd, and the rows are
  ''' in the table named MyTable.
  ''' </summary>
  Function BindingHosting(ByVal Query As String) As DataSet
    Dim Err As Boolean = False
    Dim ErrMsg As String = ""
    Try
      Cmd = New SqlCommand
      Cmd.Connection = CnHosting
      Cmd.CommandType = CommandType.Text
      Cmd.CommandText = Query
      Cmd.CommandTimeout = 0
      Da = New SqlDataAdapter
      Da.SelectCommand = Cmd
      Dim Ds As New DataSet
      Da.Fill(Ds, "MyTable")
      Da = Nothing
      Cmd = Nothing
      Return Ds
    Catch ex As Exception
      Err = True
      ErrMsg = ex.Message
      MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return Nothing
    Finally
      If Err Then
        WriteLog("[!!!] " & Query & " - " & ErrMsg)
      Else
        WriteLog(Query)
      End If
    End Try
  End Function
End Module
Module Module_Access

  Public Cn_Access As OleDb.OleDbConnection
  Public Cmd_Access As OleDb.OleDbCommand
  Public Da_Access As OleDb.OleDbDataAdapter
  Public Dr_Access As OleDb.OleDbDataReader
  Public Ds_Access As DataSet

  Public Const CServer_Access = "192.168.100.254"
  Public Const CDatabase_Access = "STOCK"
  Public Const CUserId_Access = "sa"
  Public Const CPassword_Access = "YOUR_ACCESS_PASSWORD_HERE"

  ''' <summary>
  ''' The connection string is inline and uses the SQLOLEDB provider, a 30-second connect timeout
  ''' and a pool of at most 400 connections. The command is created only after Open succeeds.
  ''' </summary>
  Sub OpenConnAccess()
    Cn_Access = New OleDbConnection
    Cn_Access.ConnectionString = "Provider=SQLOLEDB;Data Source=192.168.100.254;" & _
                    "Initial Catalog=STOCK;" & _
                    "User Id=sa;" & _
                    "Password=YOUR_ACCESS_PASSWORD_HERE;;" & _
                    "Connect Timeout=30;" & _
                    "Max Pool Size=400"
    Cn_Access.Open()
    Cmd_Access = New OleDbCommand
    Cmd_Access.Connection = Cn_Access
    Cmd_Access.CommandType = CommandType.Text
  End Sub

  ''' <summary>
  ''' Calling this again after closing does nothing, because the field is then Nothing. Cmd_Access
  ''' keeps its reference to the closed connection.
  ''' </summary>
  Sub CloseConnAccess()
    If Cn_Access IsNot Nothing Then
      Cn_Access.Close()
      Cn_Access = Nothing
    End If
  End Sub

  ''' <summary>
  ''' Requires OpenConnAccess first, and exceptions propagate to the caller.
  ''' </summary>
  Sub ExecuteTransAccess(ByVal Query As String)
    Cmd_Access.CommandText = Query
    Cmd_Access.ExecuteNonQuery()
  End Sub

  Function OpenTransAccess(ByVal Query As String) As OleDbDataReader
    Cmd_Access.CommandText = Query
    OpenTransAccess = Cmd_Access.ExecuteReader
  End Function

  ''' <summary>
  ''' Does nothing unless a transaction is attached to Cmd_Access.
  ''' </summary>
  Sub CloseTransAccess()
    If Cmd_Access.Transaction IsNot Nothing Then
      Cmd_Access.Transaction.Rollback()
    End If
  End Sub
  ''' <summary>
  ''' Fills a fresh DataSet each call into a table named MyTable, leaving Da_Access holding the
  ''' adapter.
  ''' </summary>
  Function BindingTransAccess(ByVal Query As String) As DataSet
    Cmd_Access.CommandText = Query
    Da_Access = New OleDbDataAdapter
    Da_Access.SelectCommand = Cmd_Access
    Dim Ds As New DataSet
    Da_Access.Fill(Ds, "MyTable")
    Return Ds
  End Function
End Module
