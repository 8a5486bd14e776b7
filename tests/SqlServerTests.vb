Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading

''' <summary>
''' The program's data helpers (OpenConn, Execute, Open, Binding and the Trans variants) on the
''' database: its transactions, the date texts it writes under id-ID, the T-SQL its jobs rest on,
''' and errors reaching the caller.
''' </summary>
Public Class SqlServerTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test; it removes rows
    ''' whose voucher has the TEST-SQL- prefix, which every voucher inserted below carries, so each
    ''' test starts without rows left by earlier runs.
    ''' </summary>
    Public Sub New()
        UseTestServer()
        OpenConn()
        Execute("delete from Detail_Jurnal where kode_voucher like 'TEST-SQL-%'")
        Execute("delete from Jurnal where kode_voucher like 'TEST-SQL-%'")
    End Sub

    ''' <summary>A journal header as the posting screens write it.</summary>
    Private Function InsertJurnal(ByVal Voucher As String, ByVal Tanggal As String) As String
        ' The voucher and date are pasted in as quoted literals, and keterangan becomes "JURNAL "
        ' plus the voucher, so TEST-SQL-T2 gets "JURNAL TEST-SQL-T2", the text checked after the
        ' join update.
        Return "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,ref_no,kode_proyek)Values('001','" & Voucher & "','" & Tanggal & "','JURNAL " & Voucher & "','admin','','')"
    End Function

    <Fact>
    Public Sub TransactionIsSeenOnlyByItsOwnConnectionUntilCommitted()
        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        ExecuteTrans(InsertJurnal("TEST-SQL-1", "2026-12-14"))
        ' Inside its own transaction, the count already sees the uncommitted row.
        Using Reader As SqlDataReader = OpenTrans("select count(*) from Jurnal where kode_voucher = 'TEST-SQL-1'")
            Reader.Read()
            Assert.Equal(1, Reader(0))
        End Using
        ' another connection reads at once and does not see the open transaction's row
        Assert.Equal(0, Scalar("select count(*) from Jurnal where kode_voucher = 'TEST-SQL-1'"))
        ' The transaction is closed with no Commit, and the count that follows expects 0, so the
        ' row is never kept.
        CloseTrans()
        Assert.Equal(0, Scalar("select count(*) from Jurnal where kode_voucher = 'TEST-SQL-1'"))

        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        ExecuteTrans(InsertJurnal("TEST-SQL-2", "2026-12-14"))
        ' Commit must come before CloseTrans for the row to count as 1 afterwards.
        Cmd.Transaction.Commit()
        CloseTrans()
        Assert.Equal(1, Scalar("select count(*) from Jurnal where kode_voucher = 'TEST-SQL-2'"))
    End Sub

    <Fact>
    Public Sub DatesWrittenUnderIdIdFallInTheirDay()
        ' The culture is saved here and restored in Finally, so later code on this thread does not
        ' inherit id-ID.
        Dim Culture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("id-ID")
        Try
            ' Gives 5 March 2026 at 21:33:21. D1 is written as midnight of that day, D2 with its
            ' time, and D3 as the next day.
            Dim Day As New Date(2026, 3, 5, 21, 33, 21)
            Execute(InsertJurnal("TEST-SQL-D1", Format(Day, "yyyy-MM-dd")))
            Execute(InsertJurnal("TEST-SQL-D2", Format(Day, "yyyy-MM-dd HH:mm:ss")))
            Execute(InsertJurnal("TEST-SQL-D3", Format(Day.AddDays(1), "yyyy-MM-dd")))
            ' The range '2026-03-05 00:00:00' to '2026-03-05 23:59:59' takes in D1 and D2 but not
            ' D3.
            Dim Found As DataTable = Binding("select kode_voucher, tanggal from Jurnal where kode_voucher like 'TEST-SQL-D%' and tanggal between '" &
                                             Format(Day, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Day, "yyyy-MM-dd 23:59:59") & "' order by kode_voucher").Tables("MyTable")
            Assert.Equal({"TEST-SQL-D1", "TEST-SQL-D2"}, Found.Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("kode_voucher"))))
            ' Row 1 is D2, ordered after D1, and must come back with its full time of day.
            Assert.Equal(Day, CDate(Found.Rows(1)("tanggal")))
            Assert.Equal("05/03/2026", Format(Found.Rows(0)("tanggal"), "dd/MM/yyyy"))
            ' Comparing with a date-only literal matches midnight, so only D1 is found and D2 is
            ' not.
            Assert.Equal("TEST-SQL-D1", Scalar("select kode_voucher from Jurnal where kode_voucher like 'TEST-SQL-D%' and tanggal = '" & Format(Day, "yyyy-MM-dd") & "'"))
        Finally
            Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    <Fact>
    Public Sub LoginHashTopIsNullAndUpdateFromJoinGiveSqlServersResults()
        ' The test expects userid 'ADMIN' to match while the hash of 'admin' must match exactly,
        ' so the next query, using the hash of 'Admin', finds no row.
        Using Reader As SqlDataReader = Open("select userid from users where kode_perusahaan = '001' and userid = 'ADMIN' and pass = hashbytes('MD5', 'admin')")
            Assert.True(Reader.Read())
        End Using
        Using Reader As SqlDataReader = Open("select userid from users where kode_perusahaan = '001' and userid = 'admin' and pass = hashbytes('MD5', 'Admin')")
            Assert.False(Reader.Read())
        End Using

        ' Inserting out of order shows that the top 1 result comes from the order by clause, not
        ' from insertion order.
        For Each Voucher In {"TEST-SQL-T1", "TEST-SQL-T3", "TEST-SQL-T2"}
            Execute(InsertJurnal(Voucher, "2026-12-14"))
            Execute("Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)Values ('001','" & Voucher & "','110001','',1500,0,1)")
        Next
        Assert.Equal("TEST-SQL-T3", Scalar("select top 1 kode_voucher from Jurnal where kode_voucher like 'TEST-SQL-T%' order by kode_voucher desc"))
        ' Three lines of 1500 debit give 4500.
        Assert.Equal(4500D, CDec(Scalar("select isnull(sum(debit),0) as jlh from Detail_Jurnal where kode_voucher like 'TEST-SQL-T%'")))
        ' No rows match, so sum gives NULL, and isnull turns it into 0.
        Assert.Equal(0D, CDec(Scalar("select isnull(sum(debit),0) as jlh from Detail_Jurnal where kode_voucher = 'TEST-SQL-NONE'")))

        ' Copies the header's keterangan only onto T2's detail line; the other lines keep the ''
        ' they were inserted with.
        Execute("update b set b.keterangan = a.keterangan from Jurnal as a inner join Detail_Jurnal as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_voucher = b.kode_voucher where a.kode_voucher = 'TEST-SQL-T2'")
        Dim Lines As DataTable = Rows("select kode_voucher, keterangan from Detail_Jurnal where kode_voucher like 'TEST-SQL-T%' order by kode_voucher")
        Assert.Equal({"", "JURNAL TEST-SQL-T2", ""}, Lines.Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("keterangan"))))
    End Sub

    <Fact>
    Public Sub ErrorsReachTheCaller()
        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        ExecuteTrans(InsertJurnal("TEST-SQL-E1", "2026-12-14"))
        ' A second insert of the same voucher is expected to fail with SQL Server's duplicate-key
        ' error, 2627.
        Dim Failure As SqlException = Assert.Throws(Of SqlException)(Sub() ExecuteTrans(InsertJurnal("TEST-SQL-E1", "2026-12-14")))
        Assert.Equal(2627, Failure.Number)
        ' the failed statement leaves the transaction and its first row in place
        Cmd.Transaction.Commit()
        CloseTrans()
        Assert.Equal(1, Scalar("select count(*) from Jurnal where kode_voucher = 'TEST-SQL-E1'"))

        OpenConn()
        ' The test expects Execute to report the server error through exactly one dialog rather
        ' than by throwing; Single fails if no dialog is shown, or more than one.
        Dim Shown As List(Of String) = Dialogs(Sub() Execute("update Jurnal set no_such_column = 1 where kode_voucher = 'TEST-SQL-E1'"))
        Assert.Contains("Invalid column name 'no_such_column'.", Shown.Single())
    End Sub
End Class
