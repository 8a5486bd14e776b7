Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The report screens, opened as the menu opens them: each reads the rows other screens' jobs
''' write (sales, purchases, journals, service orders ..., inserted here with SQL) and hands the
''' rows it computed for the chosen period to the report viewer.
''' </summary>
Public Class ReportScreenTests
    Implements IDisposable

    ''' <summary>The year the last test took; each test works in a year of its own, far from the dates other tests write.</summary>
    Private Shared LastYear As Integer = 2100 + CInt((DateTime.Now.Ticks \ TimeSpan.TicksPerSecond) Mod 200) * 35

    ''' <summary>The message boxes the last click showed.</summary>
    Private Messages As List(Of String)

    ''' <summary>Logs in once (the program's globals and the test database are then set).</summary>
    Public Sub New()
        If String.IsNullOrEmpty(UserName) Then Login()
    End Sub

    ''' <summary>Closes the report viewer a test left open, so the next test starts without it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Open As Form In ViewerForms()
            Open.Close()
        Next
    End Sub

    ''' <summary>
    ''' Each report screen refuses an incomplete or reversed choice with its own warning, opens
    ''' no report, and (for a reversed period) puts both dates back on today.
    ''' </summary>
    <Fact>
    Public Sub ReportScreensRefuseAnIncompleteOrReversedChoice()
        Refused(Of Buku_Besar)("Buku Besar", Sub(S) S.TxtKodeAcc.Text = "", Function(S) S.BtnCetak, "Kode account harus diisi . . ! !")
        Refused(Of Laba_Rugi)("Laba Rugi", Sub(S) S.Tgl1.Value = S.Tgl2.Value.AddDays(1), Function(S) S.BtnCetak, "Periode I tidak boleh lebih dari periode II!", Function(S) S.Tgl1.Value = Now.Date)
        Refused(Of L_Kepala_Rekap)("Laporan Kepala Rekap", Sub(S) S.CmbSO.SelectedIndex = 0, Function(S) S.BtnCetak, "Parameter harus diisi . . ! !")
        Refused(Of L_Kepala_Rekap_Gabungan)("Laporan Kepala Rekap Gabungan", Sub(S) S.Tgl1.Value = S.Tgl2.Value.AddDays(1), Function(S) S.BtnCetak, "Periode pertama tidak boleh lebih dari periode kedua . . ! !")
        Refused(Of L_Adjustment)("Laporan Adjustment Stock", Sub(S) S.CmbJenis.SelectedIndex = -1, Function(S) S.BtnCetak, "Jenis laporan harus diisi . . ! !")
        Dim Y As Integer = NewYear()
        Insert("customers", "kode_kategori", "UMUM", "kode_customer", "C" & Y, "nama", "TANPA RETUR " & Y)
        Refused(Of L_Retur_Penjualan)("Laporan Retur Penjualan", Sub(S) S.CmbCustomer.SelectedIndex = S.CmbCustomer.FindString("TANPA RETUR " & Y), Function(S) S.BtnCetak, "Tidak ada data yang dapat dicetak . . ! !")
        Refused(Of L_Daftar_Piutang)("Laporan Daftar Piutang", Sub(S) S.TxtKdCust.Text = "", Function(S) S.BtnCetak, "Kode customer harus diisi . . ! !")
        Refused(Of L_Pelunasan_Pembelian)("Laporan Pelunasan Pembelian", Sub(S) S.Tgl1.Value = S.Tgl2.Value.AddDays(1), Function(S) S.BtnCetak, "Periode I tidak boleh lebih dari periode II . . ! !", Function(S) S.Tgl1.Value = Now.Date)
        Refused(Of L_Daftar_Hutang)("Laporan Daftar Hutang", Sub(S) S.CmbSupplier.SelectedIndex = -1, Function(S) S.BtnCetak, "Supplier harus diisi . . ! !")
        Refused(Of L_Jurnal_Pemindahan_Dana)("Laporan Jurnal Pemindahan Dana", Sub(S) S.Tgl1.Value = S.Tgl2.Value.AddDays(1), Function(S) S.BtnCetak, "Periode pertama tidak boleh lebih dari periode kedua . . ! !", Function(S) S.Tgl1.Value = Now.Date)
        Refused(Of L_Service_Jam)("Laporan Service Jam", Sub(S) S.Tgl1.Value = S.Tgl2.Value.AddDays(1), Function(S) S.BtnCetak, "Periode I tidak boleh lebih dari periode II . . ! !", Function(S) S.Tgl2.Value = Now.Date)
        Refused(Of L_Service_Klaim)("Laporan Klaim Garansi", Sub(S) S.TxtKdCust.Text = "", Function(S) S.BtnCetak, "Customer harus diisi . . ! !")
    End Sub

    '----------------------------------------------------------------- accounting

    <Fact>
    Public Sub ProfitAndLossDetailShowsEachAccountAndTheTotalsOfThePeriod()
        Dim Y As Integer = NewYear()
        ProfitAndLossSetup(Y)
        Dim Screen As Laba_Rugi = FromMenu(Of Laba_Rugi)("Laporan", "Laba Rugi")
        Screen.Tgl1.Value = New Date(Y, 3, 1)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Screen.RBDetail.Checked = True
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.IsType(Of Laba_Rugi_Rpt)(Rpt)
        Dim Lines As DataTable = Rpt.DataSource.Tables(0)
        Assert.Equal(1000000D, Amount(Lines, "kode_account", "410100", "jumlah"))
        Assert.Equal(30000D, Amount(Lines, "kode_account", "710100", "jumlah"))
        Assert.Equal(1000000D, Amount(Lines, "keterangan", "PENJUALAN BERSIH", "jumlah"))
        Assert.Equal(300000D, Amount(Lines, "keterangan", "LABA/RUGI KOTOR", "jumlah"))
        Assert.Equal(250000D, Amount(Lines, "keterangan", "LABA/RUGI USAHA", "jumlah"))
        Assert.Equal(260000D, Amount(Lines, "keterangan", "LABA/RUGI SEBELUM PAJAK", "jumlah"))
        Assert.Equal(230000D, Amount(Lines, "keterangan", "LABA/RUGI SETELAH PAJAK", "jumlah"))
        Assert.Contains("Proyek : Gabungan", Rpt.SummaryInfo.ReportTitle)
        Screen.Close()
    End Sub

    <Fact>
    Public Sub ProfitAndLossSummaryGroupsTheAccountsUnderTheirGroupAccount()
        Dim Y As Integer = NewYear()
        ProfitAndLossSetup(Y)
        Dim Screen As Laba_Rugi = FromMenu(Of Laba_Rugi)("Laporan", "Laba Rugi")
        Screen.Tgl1.Value = New Date(Y, 3, 1)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Screen.RBRekap.Checked = True
        Dim Lines As DataTable = Print(Screen.BtnCetak).DataSource.Tables(0)

        Assert.Equal(50000D, Amount(Lines, "kode_account", "610000", "jumlah"))
        Assert.Equal("BIAYA OPERASIONAL", Lines.Select("kode_account = '610000'")(0)("keterangan"))
        Assert.Equal(0, Lines.Select("kode_account = '610100'").Length)
        Assert.Equal(230000D, Amount(Lines, "keterangan", "LABA/RUGI SETELAH PAJAK", "jumlah"))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Section setup: an account picked in a section's list is added once (the pickers then no
    ''' longer offer it); a double click on it asks and takes it out again.
    ''' </summary>
    <Fact>
    Public Sub ProfitAndLossSectionsTakeAnAccountOnceAndGiveItBack()
        Dim Code As String = "69" & DateTime.Now.ToString("ssfff").Substring(1)
        Account(Code, "BIAYA UJI " & Code, "D")
        Dim Screen As Laba_Rugi = FromMenu(Of Laba_Rugi)("Laporan", "Laba Rugi")
        Screen.TabControl1.SelectedTab = Screen.BtnBiaya.Parent
        Screen.CmbBiaya.SelectedIndex = Screen.CmbBiaya.FindString(Code & " |")
        Assert.Empty(Dialogs(Sub() Screen.BtnBiaya.PerformClick()))

        Assert.Equal(1, Scalar("select count(*) from lr_biaya where kode_account = '" & Code & "'"))
        Assert.Contains(Code, Screen.LvBiaya.Items.Cast(Of ListViewItem)().Select(Function(I) I.Text))
        Assert.Equal(-1, Screen.CmbPenjualan.FindString(Code & " |"))
        Assert.Equal(New String() {"Kode account harus diisi terlebih dahulu . . ! !"}, Dialogs(Sub() Screen.BtnBiaya.PerformClick()).ToArray())

        DoubleClick(Screen.LvBiaya, Code)
        Assert.Equal(0, Scalar("select count(*) from lr_biaya where kode_account = '" & Code & "'"))
        Assert.NotEqual(-1, Screen.CmbBiaya.FindString(Code & " |"))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Balance sheet from 1 January of the chosen date's year: the opening balances of December
    ''' before, the year's journals, and the year's profit under capital; both sides balance.
    ''' </summary>
    <Fact>
    Public Sub BalanceSheetBalancesAssetsWithLiabilitiesCapitalAndTheYearsProfit()
        Dim Y As Integer = NewYear()
        ProfitAndLossSections()
        Account("120100", "PERALATAN", "D")
        Account("130100", "AKTIVA LAIN LAIN", "D")
        Account("220100", "HUTANG BANK", "K")
        Section("N_Aktiva_Lancar", "110100") : Section("N_Aktiva_Lancar", "110400")
        Section("N_Aktiva_Tetap", "120100") : Section("N_Aktiva_Lain", "130100")
        Section("N_Hutang_Lancar", "210100") : Section("N_Hutang_Jangka_Panjang", "220100")
        Section("N_Modal", "310100")
        Exec("insert into saldo (kode_perusahaan, kode_account, tahun, saldo) values (@p0, '110100', @p1, 500000), (@p0, '310100', @p1, 500000)", KodePerusahaan, (Y - 1) & "12")
        Jurnal(Y & "PB", New Date(Y, 2, 10), "110400", 800000, 0, "210100", 0, 800000)
        Jurnal(Y & "PJ", New Date(Y, 3, 10), "110100", 1000000, 0, "410100", 0, 1000000)
        Jurnal(Y & "HP", New Date(Y, 3, 10), "510100", 600000, 0, "110400", 0, 600000)
        Jurnal(Y & "PL", New Date(Y, 4, 2), "110100", 7, 0, "410100", 0, 7)

        Exec("insert into neraca (kode_perusahaan, kode_account_kiri, userid) values (@p0, 'JUDUL', @p1)", KodePerusahaan, "LAIN" & Y)

        Dim Screen As Neraca = FromMenu(Of Neraca)("Laporan", "Neraca")
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Assert.Equal(New Date(Y, 1, 1), Screen.Tgl1.Value)
        Screen.RBDetail.Checked = True
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.IsType(Of Neraca_Rpt)(Rpt)
        Dim Lines As DataTable = Rpt.DataSource.Tables(0)
        Assert.Equal(1500000D, Amount(Lines, "kode_account_kiri", "110100", "jumlah_kiri"))
        Assert.Equal(200000D, Amount(Lines, "kode_account_kiri", "110400", "jumlah_kiri"))
        Assert.Equal(800000D, Amount(Lines, "kode_account_kanan", "210100", "jumlah_kanan"))
        Assert.Equal(400000D, Amount(Lines, "kode_account_kanan", "LR", "jumlah_kanan"))
        Assert.Equal(900000D, Amount(Lines, "keterangan_kanan", "TOTAL MODAL", "jumlah_kanan"))
        Assert.Equal(1700000D, Amount(Lines, "keterangan_kiri", "TOTAL AKTIVA", "jumlah_kiri"))
        Assert.Equal(1700000D, Amount(Lines, "keterangan_kanan", "TOTAL PASIVA", "jumlah_kanan"))
        Assert.Equal("110100", Lines.Select("kode_account_kanan = '210100'").Single()("kode_account_kiri"))
        Assert.Equal(1, Scalar("select count(*) from neraca where userid = 'LAIN" & Y & "'"))
        Assert.Contains("Periode : " & Format(New Date(Y, 3, 31), "dd-MMM-yyyy"), Rpt.SummaryInfo.ReportTitle)
        Screen.Close()
    End Sub

    <Fact>
    Public Sub BalanceSheetSectionsTakeAnAccountOnceAndGiveItBack()
        Dim Code As String = "19" & DateTime.Now.ToString("ssfff").Substring(1)
        Account(Code, "KAS UJI " & Code, "D")
        Dim Screen As Neraca = FromMenu(Of Neraca)("Laporan", "Neraca")
        Screen.CmbAL.SelectedIndex = Screen.CmbAL.FindString(Code & " |")
        Dialogs(Sub() Screen.BtnAL.PerformClick())

        Assert.Equal(1, Scalar("select count(*) from n_aktiva_lancar where kode_account = '" & Code & "'"))
        Assert.Equal("D", Screen.LvAL.Items.Cast(Of ListViewItem)().Single(Function(I) I.Text = Code).SubItems(2).Text)
        Assert.Equal(-1, Screen.CmbModal.FindString(Code & " |"))
        Assert.Equal(New String() {"Kode account harus diisi terlebih dahulu . . ! !"}, Dialogs(Sub() Screen.BtnAL.PerformClick()).ToArray())

        DoubleClick(Screen.LvAL, Code, DialogResult.No)
        Assert.Equal(1, Scalar("select count(*) from n_aktiva_lancar where kode_account = '" & Code & "'"))
        DoubleClick(Screen.LvAL, Code)
        Assert.Equal(0, Scalar("select count(*) from n_aktiva_lancar where kode_account = '" & Code & "'"))
        Assert.DoesNotContain(Code, Screen.LvAL.Items.Cast(Of ListViewItem)().Select(Function(I) I.Text))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' General ledger of one account from the 15th: the opening balance is the month before's
    ''' saldo plus the entries from the 1st, each line carries the running balance; the company's
    ''' ledger style picks the portrait or landscape layout.
    ''' </summary>
    <Fact>
    Public Sub LedgerCarriesTheOpeningBalanceAndARunningBalanceInBothLayouts()
        Dim Y As Integer = NewYear()
        Exec("insert into saldo (kode_perusahaan, kode_account, tahun, saldo) values (@p0, '110100', @p1, 100000)", KodePerusahaan, Y & "02")
        Jurnal(Y & "A", New Date(Y, 3, 5), "110100", 40000, 0, "410100", 0, 40000)
        Jurnal(Y & "B", New Date(Y, 3, 20), "110100", 250000, 0, "410100", 0, 250000)
        Jurnal(Y & "C", New Date(Y, 3, 25), "610100", 30000, 0, "110100", 0, 30000)
        Jurnal(Y & "D", New Date(Y, 4, 2), "110100", 7, 0, "410100", 0, 7)
        Dim Screen As Buku_Besar = FromMenu(Of Buku_Besar)("Laporan", "Buku Besar")
        Screen.Tgl1.Value = New Date(Y, 3, 15)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Screen.TxtKodeAcc.Text = "110100"
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.IsType(Of Buku_Besar_Potrait)(Rpt)
        Assert.Equal(New String() {Y & "B", Y & "C"}, Rpt.DataSource.Tables(0).Rows.Cast(Of DataRow)().Select(Function(R) CStr(R("kode_voucher"))).ToArray())
        Dim Ledger As DataTable = Rows("select kode_voucher, saldo, selisih from tbl_buku_besar where userid = '" & UserID & "' order by tanggal")
        Assert.Equal(New Decimal() {140000, 140000}, Ledger.Rows.Cast(Of DataRow)().Select(Function(R) CDec(R("saldo"))).ToArray())
        Assert.Equal(New Decimal() {390000, 360000}, Ledger.Rows.Cast(Of DataRow)().Select(Function(R) CDec(R("selisih"))).ToArray())

        StyleBB = "L"
        Try
            Assert.IsType(Of Buku_Besar_Landscape)(Print(Screen.BtnCetak))
        Finally
            StyleBB = "P"
        End Try
        Screen.Close()
    End Sub

    '----------------------------------------------------------------- sales

    ''' <summary>
    ''' The sales reports that hand the report the period's invoices through their selection
    ''' formula (the data set only proves there is one): the chosen customer and the period's
    ''' bounds are in the formula, the invoice of the period is found, not the later one.
    ''' </summary>
    <Theory>
    <InlineData(0, "L_Penjualan_Rekap_Rpt")>
    <InlineData(1, "L_Penjualan_Details_Rpt")>
    <InlineData(2, "L_Penjualan_Details_Harian")>
    <InlineData(7, "L_Penjualan_Rekap_Admin")>
    <InlineData(8, "L_Penjualan_Details_Admin")>
    <InlineData(10, "L_Penjualan_Per_Supplier_Details")>
    Public Sub SalesReportSelectsThePeriodsInvoicesOfTheCustomer(ByVal Kind As Integer, ByVal ReportName As String)
        Dim Y As Integer = NewYear()
        Dim Customer As String = SalesSetup(Y)
        Dim Screen As L_Penjualan = SalesScreen(Y, Kind)
        Screen.TxtKdCust.Text = Customer
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(ReportName, Rpt.GetType().Name)
        Assert.Equal(Y & "F1", Rpt.DataSource.Tables(0).Rows(0)(0))
        Assert.Contains("{Penjualan.Tanggal} >= #" & Format(New Date(Y, 3, 1), "yyyy-MM-dd 00:00:00") & "# and {Penjualan.Tanggal} <= #" & Format(New Date(Y, 3, 31), "yyyy-MM-dd 23:59:59") & "#", Rpt.RecordSelectionFormula)
        Assert.Contains("{Penjualan.Kode_Customer} = '" & Customer & "'", Rpt.RecordSelectionFormula)
        Assert.Contains("Periode : 01 ", CStr(Rpt.DataDefinition.ParameterFields("Judul").CurrentValues(0).Value))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' The sales reports that total the period's invoices into a work table (per sales person,
    ''' per date, per customer, per supplier): quantity, sales and cost of the period only; a
    ''' period without sales then says so, keeping none of the earlier run's rows.
    ''' </summary>
    <Theory>
    <InlineData(3, "L_Penjualan_Per_Sales", "Kode_Sales", "S1", 2, 200000, 120000)>
    <InlineData(4, "L_Penjualan_Per_Sales_Per_Jenis", "Kode_Sales", "S2", 1, 50000, 30000)>
    <InlineData(5, "L_Penjualan_Per_Tanggal", "Tanggal", "-03-20", 1, 50000, 30000)>
    <InlineData(6, "L_Penjualan_Per_Customer", "Kode_Customer", "C", 3, 250000, 150000)>
    <InlineData(9, "L_Penjualan_Per_Supplier", "Kode_Supplier", "SUP2", 1, 50000, 30000)>
    Public Sub SalesReportTotalsThePeriodsInvoices(ByVal Kind As Integer, ByVal ReportName As String, ByVal Key As String, ByVal Value As String, ByVal Jumlah As Integer, ByVal Total As Integer, ByVal Modal As Integer)
        Dim Y As Integer = NewYear()
        SalesSetup(Y)
        For Each Work As String In New String() {"sales", "tanggal", "customer", "supplier"}
            Exec("insert into laporan_penjualan_per_" & Work & " (kode_perusahaan, userid, jumlah) values (@p0, @p1, 1)", KodePerusahaan, "LAIN" & Y)
        Next
        Dim Screen As L_Penjualan = SalesScreen(Y, Kind)
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(ReportName, Rpt.GetType().Name)
        Dim Wanted As String = If(Value.StartsWith("-"), Y & Value, Value & Y)
        Dim Found As DataRow = Rpt.DataSource.Tables(0).Rows.Cast(Of DataRow)().Single(Function(R) If(TypeOf R(Key) Is Date, Format(R(Key), "yyyy-MM-dd"), R(Key).ToString()) = Wanted)
        Assert.Equal(Jumlah, CInt(Found("Jumlah")))
        Assert.Equal(Total, CInt(Found("Total_Jual")))
        Assert.Equal(Modal, CInt(Found("Total_Modal")))
        Assert.Equal(If(Kind = 6, 1, 2), Rpt.DataSource.Tables(0).Rows.Count)
        If Kind = 4 Then Assert.Equal(50000, CInt(Scalar("select total_jual from laporan_penjualan_per_sales1 where kode_sales = 'S2" & Y & "' and kode_jenis = 'JAM'")))

        ' Discounts with a fraction, totalled under id-ID (decimal comma, as the program sets at login).
        Exec("update penjualan set nominal_diskon = @p0 where no_faktur = @p1", 0.25D, Y & "F1")
        Exec("update penjualan set nominal_diskon = @p0 where no_faktur = @p1", 0.5D, Y & "F2")
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("id-ID")
            Rpt = Print(Screen.BtnCetak)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        Found = Rpt.DataSource.Tables(0).Rows.Cast(Of DataRow)().Single(Function(R) If(TypeOf R(Key) Is Date, Format(R(Key), "yyyy-MM-dd"), R(Key).ToString()) = Wanted)
        Dim Potongan As Decimal = If(Kind = 3, 0.25D, If(Kind = 6, 0.75D, 0.5D))
        Assert.Equal(Potongan, CDec(Found("Nominal_Diskon")))
        Assert.Equal(If(Kind = 9, Total, Total - Potongan), CDec(Found("Total_Jual")))

        Screen.Tgl1.Value = New Date(Y, 5, 1)
        Screen.Tgl2.Value = New Date(Y, 5, 31)
        Assert.Null(Print(Screen.BtnCetak))
        Assert.Equal(New String() {"Tidak ada data yang dapat dicetak . . ! !"}, Messages.ToArray())
        Screen.Close()
    End Sub

    ''' <summary>
    ''' The reports kept for some users print only with their permission (Auth_Center), and a
    ''' period without sales says so instead of opening the viewer.
    ''' </summary>
    <Fact>
    Public Sub SalesReportsNeedTheirPermissionAndAPeriodWithSales()
        Dim Y As Integer = NewYear()
        SalesSetup(Y)
        Dim Screen As L_Penjualan = SalesScreen(Y, 3)
        Exec("delete from auth_center where userid = @p0 and auth_name = 'CETAK LAPORAN PENJUALAN PER SALES'", UserID)
        Assert.Null(Print(Screen.BtnCetak))
        Assert.Equal(New String() {"Anda tidak memiliki otorisasi untuk melakukan " & vbCr & "CETAK LAPORAN PENJUALAN PER SALES!"}, Messages.ToArray())

        Screen.CmbJenis.SelectedIndex = 0
        Screen.Tgl1.Value = New Date(Y, 5, 1)
        Screen.Tgl2.Value = New Date(Y, 5, 31)
        Assert.Null(Print(Screen.BtnCetak))
        Assert.Equal(New String() {"Tidak ada data yang dapat dicetak . . ! !"}, Messages.ToArray())
        Screen.Close()
    End Sub

    <Theory>
    <InlineData(0, "L_Retur_Penjualan_Rekap")>
    <InlineData(1, "L_Retur_Penjualan_Detail")>
    <InlineData(2, "L_Retur_Penjualan_Rekap_Admin")>
    <InlineData(3, "L_Retur_Penjualan_Detail_Admin")>
    Public Sub SalesReturnReportSelectsThePeriodsReturnsOfTheCustomer(ByVal Kind As Integer, ByVal ReportName As String)
        Dim Y As Integer = NewYear()
        Dim Customer As String = SalesSetup(Y)
        For Each R As Object() In New Object()() {New Object() {Y & "R1", New Date(Y, 3, 15)}, New Object() {Y & "R2", New Date(Y, 4, 15)}}
            Insert("retur_penjualan", "no_retur_jual", R(0), "tanggal", R(1), "kode_kategori", "UMUM", "kode_customer", Customer, "gtotal", 50000, "no_faktur_jual", Y & "F1")
            Insert("retur_penjualan_details", "no_retur_jual", R(0), "kode_stock_owner", "PST", "kode_jenis", "JAM", "kode_barang", "B" & Y, "jumlah", 1, "harga", 50000, "total", 50000)
        Next
        Grant("CETAK LAPORAN RETUR PENJUALAN REKAP KHUSUS ADMIN", "CETAK LAPORAN RETUR PENJUALAN DETAIL KHUSUS ADMIN")
        Dim Screen As L_Retur_Penjualan = FromMenu(Of L_Retur_Penjualan)("Laporan", "Laporan Retur Penjualan")
        Screen.Tgl1.Value = New Date(Y, 3, 1)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Screen.CmbCustomer.SelectedIndex = Screen.CmbCustomer.FindStringExact("PELANGGAN " & Y & " | " & Customer)
        Screen.CmbJenis.SelectedIndex = Kind
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(ReportName, Rpt.GetType().Name)
        Assert.Equal(Y & "R1", Rpt.DataSource.Tables(0).Rows(0)(0))
        Assert.Contains("{Retur_Penjualan.Tanggal} <= #" & Format(New Date(Y, 3, 31), "yyyy-MM-dd 23:59:59") & "# ", Rpt.RecordSelectionFormula)
        Assert.Contains("{Retur_Penjualan.Kode_Customer} = '" & Customer & "'", Rpt.RecordSelectionFormula)
        Screen.Close()
    End Sub

    '----------------------------------------------------------------- stock documents

    ''' <summary>Adjustments of the period in one branch, summed per adjustment (the detail layout is ReportTests').</summary>
    <Fact>
    Public Sub AdjustmentSummarySelectsThePeriodsAdjustmentsOfTheBranch()
        Dim Y As Integer = NewYear()
        Jenis("JAM", "Y")
        For Each A As Object() In New Object()() {New Object() {Y & "A1", New Date(Y, 3, 15)}, New Object() {Y & "A2", New Date(Y, 4, 15)}}
            Insert("adjustment", "kode_adjustment", A(0), "tanggal", A(1), "keterangan", "OPNAME", "userid", UserID)
            Insert("adjustment_details", "kode_adjustment", A(0), "kode_stock_owner", "CBG", "kode_jenis", "JAM", "kode_barang", "B" & Y, "jumlah", -1, "harga_beli", 60000, "total", -60000)
        Next
        Dim Screen As L_Adjustment = FromMenu(Of L_Adjustment)("Laporan", "Laporan Adjustment Stock")
        Screen.Tgl1.Value = New Date(Y, 3, 1)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Screen.CmbSO.SelectedItem = "CBG"
        Screen.CmbValue.SelectedIndex = 1
        Screen.CmbJenis.SelectedIndex = 0
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.IsType(Of L_Adjustment_Rekap)(Rpt)
        Assert.Equal(Y & "A1", Rpt.DataSource.Tables(0).Rows(0)(0))
        Assert.Equal("{Adjustment.Tanggal} >= #" & Format(New Date(Y, 3, 1), "yyyy-MM-dd 00:00:00") & "# and {Adjustment.Tanggal} <= #" & Format(New Date(Y, 3, 31), "yyyy-MM-dd 23:59:59") & "# AND {Adjustment_Details.Kode_Stock_Owner} = 'CBG' AND {Jenis_Barang.Flag_Value} = 'Y' ", Rpt.RecordSelectionFormula)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Transfers by the day they left the branch or the day they arrived: the period's transfer
    ''' out of PST is found by its invoice date, the one received in the period by its receiving date.
    ''' </summary>
    <Theory>
    <InlineData(0, 0, "Gudang_Asal", "PST", "L_Transfer_Stock_Rekap", "T1")>
    <InlineData(1, 1, "Gudang_Tujuan", "CBG", "L_Transfer_Stock_Detail", "T2")>
    Public Sub TransferReportSelectsThePeriodsTransfersByTheChosenDate(ByVal Kind As Integer, ByVal DateKind As Integer, ByVal Branch As String, ByVal Code As String, ByVal ReportName As String, ByVal Faktur As String)
        Dim Y As Integer = NewYear()
        Jenis("JAM", "Y")
        For Each T As Object() In New Object()() {New Object() {Y & "T1", New Date(Y, 3, 15), New Date(Y, 4, 2)}, New Object() {Y & "T2", New Date(Y, 2, 27), New Date(Y, 3, 2)}}
            Insert("transfer_stock", "no_faktur", T(0), "tanggal", T(1), "gudang_asal", "PST", "gudang_transit", "TRANSIT", "gudang_tujuan", "CBG", "on_transit", "T", "tgl_terima", T(2))
            Insert("transfer_stock_details", "no_faktur", T(0), "gudang_asal", "PST", "gudang_transit", "TRANSIT", "gudang_tujuan", "CBG", "kode_stock_owner", "PST", "kode_jenis", "JAM", "kode_barang", "B" & Y, "jumlah", 1, "terima", "Y")
        Next
        Dim Screen As L_Transfer_Stock = FromMenu(Of L_Transfer_Stock)("Laporan", "Laporan Transfer Stock")
        Screen.Tgl1.Value = New Date(Y, 3, 1)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Screen.CmbTgl.SelectedIndex = DateKind
        If DateKind = 0 Then Screen.CmbAsal.SelectedItem = Code Else Screen.CmbTujuan.SelectedItem = Code
        Screen.CmbJenis.SelectedIndex = Kind
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(ReportName, Rpt.GetType().Name)
        Assert.Equal(Y & Faktur, Rpt.DataSource.Tables(0).Rows(0)(0))
        Assert.StartsWith("{Transfer_Stock." & If(DateKind = 0, "Tanggal", "Tgl_Terima") & "} >= #" & Format(New Date(Y, 3, 1), "yyyy-MM-dd 00:00:00") & "#", Rpt.RecordSelectionFormula)
        Assert.Contains("{Transfer_Stock." & Branch & "} = '" & Code & "'", Rpt.RecordSelectionFormula)
        Screen.Close()
    End Sub

    <Fact>
    Public Sub TransferReportNeedsTheBranchTheTransfersLeftOrReached()
        Dim Screen As L_Transfer_Stock = FromMenu(Of L_Transfer_Stock)("Laporan", "Laporan Transfer Stock")
        Screen.CmbJenis.SelectedIndex = 0
        Screen.CmbTgl.SelectedIndex = 0
        Assert.Null(Print(Screen.BtnCetak))
        Assert.Equal(New String() {"Gudang asal atau transit harus diisi salah satu!"}, Messages.ToArray())
        Screen.CmbTgl.SelectedIndex = 1
        Assert.Null(Print(Screen.BtnCetak))
        Assert.Equal(New String() {"Gudang tujuan atau transit harus diisi salah satu!"}, Messages.ToArray())
        Screen.Close()
    End Sub

    '----------------------------------------------------------------- receivables and payables

    ''' <summary>
    ''' Receipts of the period (by payment date): each invoice a receipt pays goes into the work
    ''' table the report reads, with the payment method, amount and customer; April's receipt stays out.
    ''' </summary>
    <Theory>
    <InlineData(0, "L_Pelunasan_Penjualan_Rekap")>
    <InlineData(1, "L_Pelunasan_Penjualan_Rekap_Jenis")>
    <InlineData(2, "L_Pelunasan_Penjualan_Detail")>
    Public Sub ReceiptReportListsThePeriodsPaymentsPerInvoice(ByVal Kind As Integer, ByVal ReportName As String)
        Dim Y As Integer = NewYear()
        ReceiptSetup(Y, SalesSetup(Y))
        Dim Branch As String = xKodeSO
        xKodeSO = "R" & Y
        Try
            Dim Screen As L_Pelunasan_Penjualan = FromMenu(Of L_Pelunasan_Penjualan)("Laporan", "Laporan Pelunasan Penjualan")
            Screen.Tgl1.Value = New Date(Y, 3, 1)
            Screen.Tgl2.Value = New Date(Y, 3, 31)
            Screen.CmbSO.Text = "GABUNGAN"
            Screen.CmbJenis.SelectedIndex = Kind
            Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

            Assert.Equal(ReportName, Rpt.GetType().Name)
            Assert.Equal("{Laporan_Pelunasan_Penjualan_Rekap.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Laporan_Pelunasan_Penjualan_Rekap.UserID} = '" & UserID & "'", Rpt.RecordSelectionFormula)
            Dim Lines As DataTable = Rows("select no_pelunasan, no_faktur_jual, cara_bayar, total, customer from laporan_pelunasan_penjualan_rekap where userid = '" & UserID & "' order by no_pelunasan")
            Assert.Equal(New String() {Y & "P1|" & Y & "F1|TUNAI|150000|PELANGGAN " & Y, Y & "P3|" & Y & "F2|TRANSFER BANK|50000|PELANGGAN " & Y},
                         Lines.Rows.Cast(Of DataRow)().Select(Function(R) String.Join("|", R(0), R(1), R(2), CInt(R(3)), R(4))).ToArray())
            Screen.Close()
        Finally
            xKodeSO = Branch
        End Try
    End Sub

    ''' <summary>A level 3 user's list holds only their own branch; the detail then shows no other branch's receipts.</summary>
    <Fact>
    Public Sub ReceiptDetailOfABranchUserKeepsToTheirBranch()
        Dim Y As Integer = NewYear()
        ReceiptSetup(Y, SalesSetup(Y))
        Dim Branch As String = xKodeSO
        Dim Level As String = UserLevel
        xKodeSO = "CBG" : UserLevel = "3"
        Try
            Dim Screen As L_Pelunasan_Penjualan = FromMenu(Of L_Pelunasan_Penjualan)("Laporan", "Laporan Pelunasan Penjualan")
            Screen.Tgl1.Value = New Date(Y, 3, 1)
            Screen.Tgl2.Value = New Date(Y, 3, 31)
            Screen.CmbJenis.SelectedIndex = 2
            Assert.Null(Print(Screen.BtnCetak))
            Assert.Equal(New String() {"Data tidak ditemukan . . ! !"}, Messages.ToArray())
            Screen.Close()
        Finally
            xKodeSO = Branch : UserLevel = Level
        End Try
    End Sub

    ''' <summary>
    ''' The receipts report wants a branch (the user's is preselected) and waits while service
    ''' orders taken on the phone for the user's branch are still to be entered.
    ''' </summary>
    <Fact>
    Public Sub ReceiptReportWaitsForTheBranchsPendingServiceOrders()
        Dim Y As Integer = NewYear()
        Dim Branch As String = xKodeSO
        xKodeSO = "R" & Y
        Try
            Exec("insert into service_cepat_header (id, no_faktur, kode_so, flag_pakai, tanggal) values (@p0, @p1, @p2, 'T', @p3)", "M" & Y, "SC" & Y, xKodeSO, New Date(Y, 3, 1))
            Dim Screen As L_Pelunasan_Penjualan = FromMenu(Of L_Pelunasan_Penjualan)("Laporan", "Laporan Pelunasan Penjualan")
            Screen.CmbJenis.SelectedIndex = 0
            Assert.Null(Print(Screen.BtnCetak))
            Assert.Equal(New String() {"Stock owner harus diisi . . ! !"}, Messages.ToArray())
            Screen.CmbSO.Text = "GABUNGAN"
            Assert.Null(Print(Screen.BtnCetak))
            Assert.Equal(New String() {"Masih ada transaksi service yang belum selesai:" & vbNewLine & "- SC" & Y & " (Cepat)" & vbNewLine}, Messages.ToArray())
            Screen.Close()
        Finally
            xKodeSO = Branch
        End Try
    End Sub

    ''' <summary>
    ''' Receivables per invoice: today's open balance of the unpaid invoices, or the balance as
    ''' it stood on a chosen date (invoices up to then, less the receipts paid up to then).
    ''' </summary>
    <Theory>
    <InlineData(0, False, 0, "F1:50000")>
    <InlineData(1, True, 25, "F1:50000 F2:50000")>
    <InlineData(0, True, 11, "F1:200000")>
    Public Sub ReceivablesListTheOpenBalanceOfEachInvoice(ByVal Kind As Integer, ByVal OnDate As Boolean, ByVal Day As Integer, ByVal Expected As String)
        Dim Y As Integer = NewYear()
        Dim Customer As String = SalesSetup(Y)
        ReceiptSetup(Y, Customer)
        Dim Screen As L_Daftar_Piutang = FromMenu(Of L_Daftar_Piutang)("Laporan", "Laporan Daftar Piutang")
        Dialogs(Sub() Screen.TxtKdCust.Text = Customer)
        Screen.ChkPeriode.Checked = OnDate
        If OnDate Then Screen.Tgl1.Value = New Date(Y, 3, Day)
        Screen.CmbJenis.SelectedIndex = Kind
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(If(Kind = 0, "L_Daftar_Piutang_Rekap", "L_Daftar_Piutang_Detail"), Rpt.GetType().Name)
        Assert.Equal(Expected, String.Join(" ", Rpt.DataSource.Tables(0).Rows.Cast(Of DataRow)().OrderBy(Function(R) R("no_faktur")).Select(Function(R) CStr(R("no_faktur")).Substring(4) & ":" & CInt(R("sisa")))))
        Screen.Close()
    End Sub

    ''' <summary>Supplier payments of the period (by payment date) into the work table, or by the payment's own date per supplier.</summary>
    <Theory>
    <InlineData(0, "L_Pelunasan_Pembelian_Rekap")>
    <InlineData(1, "L_Pelunasan_Pembelian_Detail")>
    <InlineData(2, "L_Pelunasan_Pembelian_Supplier")>
    Public Sub SupplierPaymentReportListsThePeriodsPayments(ByVal Kind As Integer, ByVal ReportName As String)
        Dim Y As Integer = NewYear()
        Dim Supplier As String = PurchaseSetup(Y)
        Dim Screen As L_Pelunasan_Pembelian = FromMenu(Of L_Pelunasan_Pembelian)("Laporan", "Laporan Pelunasan Pembelian")
        Screen.Tgl1.Value = New Date(Y, 3, 1)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Screen.CmbSupplier.SelectedIndex = Screen.CmbSupplier.FindString(Supplier & " |")
        Screen.CmbJenis.SelectedIndex = Kind
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(ReportName, Rpt.GetType().Name)
        If Kind = 2 Then
            Assert.Equal(Y & "PB1", Rpt.DataSource.Tables(0).Rows.Cast(Of DataRow)().Single()(0))
            Assert.Contains("and {Pelunasan_Pembelian_Details.Kode_Supplier} = '" & Supplier & "'", Rpt.RecordSelectionFormula)
        Else
            Dim Lines As DataTable = Rows("select no_pelunasan, cara_bayar, total from laporan_pelunasan_pembelian_rekap where userid = '" & UserID & "'")
            Assert.Equal(New String() {Y & "PB1|TUNAI|200000"}, Lines.Rows.Cast(Of DataRow)().Select(Function(R) String.Join("|", R(0), R(1), CInt(R(2)))).ToArray())
        End If
        Screen.Close()
    End Sub

    ''' <summary>Payables per purchase invoice: today's open balance, or the balance on a chosen date.</summary>
    <Theory>
    <InlineData(0, False, "PI1:100000")>
    <InlineData(1, True, "PI1:100000 PI2:100000")>
    Public Sub PayablesListTheOpenBalanceOfEachPurchaseInvoice(ByVal Kind As Integer, ByVal OnDate As Boolean, ByVal Expected As String)
        Dim Y As Integer = NewYear()
        Dim Supplier As String = PurchaseSetup(Y)
        Dim Screen As L_Daftar_Hutang = FromMenu(Of L_Daftar_Hutang)("Laporan", "Laporan Daftar Hutang")
        Screen.CmbSupplier.SelectedIndex = Screen.CmbSupplier.FindStringExact("PEMASOK " & Y & " | " & Supplier)
        Screen.ChkPeriode.Checked = OnDate
        If OnDate Then Screen.Tgl1.Value = New Date(Y, 3, 31)
        Screen.CmbJenis.SelectedIndex = Kind
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(If(Kind = 0, "L_Daftar_Hutang_Rekap", "L_Daftar_Hutang_Detail"), Rpt.GetType().Name)
        Assert.Equal(Expected, String.Join(" ", Rpt.DataSource.Tables(0).Rows.Cast(Of DataRow)().OrderBy(Function(R) R("tanggal")).Select(Function(R) If(CStr(R("no_faktur")).Contains("0305"), "PI1", "PI2") & ":" & CInt(R("sisa")))))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Fund transfers: the receipts moved to another account in the period (by the day they were
    ''' moved), or the receipts not moved yet (by payment date).
    ''' </summary>
    <Theory>
    <InlineData(0, 1, "L_Jurnal_Pemindahan_Dana_Rpt", "P1")>
    <InlineData(1, 1, "L_Jurnal_Pemindahan_Dana_Rpt_CB", "P1")>
    <InlineData(2, 0, "L_Jurnal_Pemindahan_Dana_Rpt_CB", "P3")>
    Public Sub FundTransferReportListsTheMovedOrStillUnmovedReceipts(ByVal Kind As Integer, ByVal DateKind As Integer, ByVal ReportName As String, ByVal Receipt As String)
        Dim Y As Integer = NewYear()
        ReceiptSetup(Y, SalesSetup(Y))
        Dim Screen As L_Jurnal_Pemindahan_Dana = FromMenu(Of L_Jurnal_Pemindahan_Dana)("Laporan", "Laporan Jurnal Pemindahan Dana")
        Screen.Tgl1.Value = New Date(Y, 3, 1)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Screen.CmbTgl.SelectedIndex = DateKind
        Screen.CmbSO.SelectedItem = "PST"
        Screen.CmbJL.SelectedIndex = Kind
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(ReportName, Rpt.GetType().Name)
        Dim Lines As DataTable = Rows("select no_pelunasan, kode_pindah from laporan_jurnal_pemindahan_dana where userid = '" & UserID & "'")
        Assert.Equal(New String() {Y & Receipt}, Lines.Rows.Cast(Of DataRow)().Select(Function(R) CStr(R(0))).ToArray())

        Screen.CmbSO.SelectedIndex = 0
        Assert.Equal("CBG", Screen.CmbSO.Text)
        Assert.Null(Print(Screen.BtnCetak))
        Assert.Equal(New String() {"Data tidak ditemukan . . ! !"}, Messages.ToArray())
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Stock movement summary of one branch: the opening stock (last month's closing plus what
    ''' came in before the start day), then each kind of movement of the period with the running
    ''' stock and value.
    ''' </summary>
    <Fact>
    Public Sub StockMovementSummaryRunsFromTheOpeningStockThroughThePeriodsMovements()
        Dim Y As Integer = NewYear()
        StockMovementSetup(Y)
        Dim Screen As L_Kepala_Rekap = FromMenu(Of L_Kepala_Rekap)("Laporan", "Laporan Kepala Rekap")
        Screen.CmbSO.SelectedItem = "PST"
        Screen.CmbValue.SelectedIndex = 0
        Screen.Tgl1.Value = New Date(Y, 3, 5)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.IsType(Of L_Kepala_Rekap_Rpt)(Rpt)
        Dim Lines As DataTable = Rpt.DataSource.Tables(0)
        Assert.Equal("12|3|0|15|750000", Line(Lines.Select("keterangan = 'PEMBELIAN'").Single(), "saldostock", "tambahstock", "kurangstock", "selisihstock", "selisih"))
        Assert.Equal("12|0|4|11|550000", Line(Lines.Select("keterangan = 'PENJUALAN'").Single(), "saldostock", "tambahstock", "kurangstock", "selisihstock", "selisih"))
        Screen.Close()
    End Sub

    ''' <summary>The same summary for every branch side by side: opening, purchases, sales and closing stock per branch.</summary>
    <Fact>
    Public Sub StockMovementSummaryOfAllBranchesShowsEachBranchInItsColumn()
        Dim Y As Integer = NewYear()
        StockMovementSetup(Y)
        Dim Screen As L_Kepala_Rekap_Gabungan = FromMenu(Of L_Kepala_Rekap_Gabungan)("Laporan", "Laporan Kepala Rekap Gabungan")
        Screen.Tgl1.Value = New Date(Y, 3, 5)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.IsType(Of L_Kepala_Rekap_Gabungan_Bawah)(Rpt)
        Dim Lines As DataTable = Rpt.DataSource.Tables(0)
        For Each Expected As String In New String() {"Saldo Awal|12|5", "Pembelian|3|1", "Penjualan|4|1", "Saldo Akhir|11|5"}
            Dim Name As String = Expected.Split("|"c)(0)
            Assert.Equal(Expected, Name & "|" & Line(Lines.Select("keterangan = '" & Name & "'").Single(), "PST_qty", "CBG_qty"))
        Next
        Assert.Equal("{Kepala_Rekap_SO.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Kepala_Rekap_SO.UserID} = '" & UserID & "'", Rpt.RecordSelectionFormula)
        Screen.Close()
    End Sub

    '----------------------------------------------------------------- stock reports

    ''' <summary>
    ''' The stock reports of one item picked by its code (its supplier and cost code come with it):
    ''' the stock on the first day (last month's closing plus what moved since the 1st), what came
    ''' in and went out in the period, the stock on the last day and what was sold.
    ''' </summary>
    <Theory>
    <InlineData(0, "L_Stock_Kartu_Rekap")>
    <InlineData(2, "L_Stock_Format_1")>
    <InlineData(3, "L_Stock_Penjualan")>
    <InlineData(6, "L_Stock_Format_2")>
    Public Sub StockReportGivesTheItemsStockOnBothDaysAndItsMovements(ByVal Kind As Integer, ByVal ReportName As String)
        Dim Y As Integer = NewYear()
        Dim Screen As L_Stock = StockScreen(Y, Kind)
        Screen.CmbSO.SelectedItem = "PST"
        Screen.TxtKdBarang.Text = "B" & Y
        Dialogs(Sub() Press(Screen.TxtKdBarang, ChrW(13)))
        Assert.Equal("SP" & Y & "|KM", Screen.TxtKS.Text & "|" & Screen.TxtKM.Text)
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(ReportName, Rpt.GetType().Name)
        Dim Item As DataRow = Rpt.DataSource.Tables(0).Rows.Cast(Of DataRow)().Single()
        Assert.Equal("PST|B" & Y & "|12|3|6|9|4|90000", String.Join("|", Item("kode_stock_owner"), Item("kode_barang"), Item("stock_awal"), Item("masuk"), Item("keluar"), Item("stock_akhir"), Item("penjualan"), Item("harga_jual")))
        Assert.Contains("Periode : " & Format(New Date(Y, 3, 5), "dd MMMM yyyy"), Rpt.SummaryInfo.ReportTitle)
        Screen.Close()
    End Sub

    ''' <summary>The stock card line by line: the opening stock, then each document with the running stock.</summary>
    <Fact>
    Public Sub StockCardListsEachMovementWithTheRunningStock()
        Dim Y As Integer = NewYear()
        Dim Screen As L_Stock = StockScreen(Y, 1)
        Screen.CmbSO.SelectedItem = "PST"
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.IsType(Of L_Stock_Kartu_Details)(Rpt)
        Assert.Equal(New String() {"SALDO AWAL||0|0|12", "PEMBELIAN|PIB|3|0|15", "PENJUALAN|JB|0|4|11", "ADJUSTMENT STOCK|AB|0|1|10", "TRANSFER STOCK KELUAR|TB|0|1|9"},
                     Rpt.DataSource.Tables(0).Rows.Cast(Of DataRow)().Select(Function(R) String.Join("|", R("keterangan"), R("no_faktur").ToString().Replace(CStr(Y), "").Replace(Format(New Date(Y, 3, 10), "yyMMdd"), ""), R("masuk"), R("keluar"), R("stock_akhir"))).ToArray())
        Screen.Close()
    End Sub

    ''' <summary>Stock per type and brand over all branches, with its value at cost or without it.</summary>
    <Theory>
    <InlineData(4, "L_Stock_Jenis_Merk_Modal", "500000")>
    <InlineData(5, "L_Stock_Jenis_Merk", "")>
    Public Sub StockPerTypeAndBrandSumsTheBranches(ByVal Kind As Integer, ByVal ReportName As String, ByVal Value As String)
        Dim Y As Integer = NewYear()
        Dim Screen As L_Stock = StockScreen(Y, Kind)
        Screen.CmbSO.SelectedIndex = 0
        Screen.CmbMerk.SelectedItem = "M" & Y
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(ReportName, Rpt.GetType().Name)
        Dim Merk As DataRow = Rpt.DataSource.Tables(0).Rows.Cast(Of DataRow)().Single()
        Assert.Equal("JAM|M" & Y & "|10|" & Value, String.Join("|", Merk("kode_jenis"), Merk("kode_merk"), Merk("stock_akhir"), Merk("harga_beli")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' An unknown item code is refused and cleared (the report then covers every item), a period
    ''' that ends before it starts is refused, and a period without stock says so.
    ''' </summary>
    <Fact>
    Public Sub StockReportRefusesAnUnknownItemAndAReversedPeriod()
        Dim Y As Integer = NewYear()
        Dim Screen As L_Stock = StockScreen(Y, 0)
        Screen.CmbSO.SelectedItem = "CBG"
        Screen.TxtKdBarang.Text = "TIDAKADA" & Y
        Assert.Equal(New String() {"Kode barang tidak ditemukan . . ! !"}, Dialogs(Sub() Press(Screen.TxtKdBarang, ChrW(13))).ToArray())
        Assert.Equal("", Screen.TxtKdBarang.Text)
        Assert.Equal("CBG|B" & Y & "|0|1|0|1", String.Join("|", Print(Screen.BtnCetak).DataSource.Tables(0).Rows.Cast(Of DataRow)().Single().ItemArray.Where(Function(V, I) New Integer() {0, 4, 11, 12, 13, 14}.Contains(I))))

        Screen.Tgl1.Value = New Date(Y, 4, 1)
        Assert.Null(Print(Screen.BtnCetak))
        Assert.Equal(New String() {"Periode I tidak boleh lebih dari periode II . . ! !"}, Messages.ToArray())
        Screen.Tgl1.Value = New Date(Y - 1, 1, 1)
        Screen.Tgl2.Value = New Date(Y - 1, 1, 31)
        Assert.Null(Print(Screen.BtnCetak))
        Assert.Equal(New String() {"Tidak ada data yang dapat dicetak . . ! !"}, Messages.ToArray())
        Screen.Close()
    End Sub

    '----------------------------------------------------------------- watch service

    ''' <summary>
    ''' Each service report kind finds the technician's service orders of the period by its own
    ''' date and state (invoice date, down payment, date collected, not finished, finished and not
    ''' collected, parts taken from stock ...) and hands them to its report.
    ''' </summary>
    <Theory>
    <InlineData(0, "L_Service_Jam_Rekap", "SJ1 SJ3 SJ4")>
    <InlineData(1, "L_Service_Jam_Detail", "SJ1 SJ3 SJ4")>
    <InlineData(2, "L_Service_Jam_Rekap", "SJ1 SJ3 SJ4")>
    <InlineData(3, "L_Service_Jam_Penerimaan", "SJ1 SJ4")>
    <InlineData(4, "L_Service_Jam_Report_BlmSls", "SJ3")>
    <InlineData(5, "L_Service_Jam_Report_SdhSls", "SJ2")>
    <InlineData(6, "L_Service_Jam_Report", "SJ1")>
    <InlineData(7, "L_Service_Jam_Pemakaian_Alat", "SJ1 SJ3 SJ4")>
    <InlineData(9, "L_Service_Jam_Pemakaian_Alat_Stock", "SJ1")>
    <InlineData(10, "L_Service_Jam_Pemakaian_Alat_Stock_Diskon", "SJ1")>
    <InlineData(11, "L_Service_Jam_Insentif_Teknisi_Ambil", "SJ4")>
    Public Sub ServiceReportFindsTheTechniciansOrdersOfItsKind(ByVal Kind As Integer, ByVal ReportName As String, ByVal Orders As String)
        Dim Y As Integer = NewYear()
        Dim Screen As L_Service_Jam = ServiceScreen(Y, Kind)
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(ReportName, Rpt.GetType().Name)
        Assert.Contains(CStr(Rpt.DataSource.Tables(0).Rows(0)(0)).Replace(CStr(Y), ""), Orders.Split(" "c))
        Assert.Contains("Kode_Teknisi} = 'TK" & Y & "'", Rpt.RecordSelectionFormula)
        Select Case Kind
            Case 3, 4, 5, 6 : Assert.Equal(Screen.CmbJenis.Text, Rpt.DataDefinition.ParameterFields("Judul").CurrentValues(0).Value)
            Case 9, 10 : Assert.Equal(Format(New Date(Y, 3, 1), "yyyy-MM-dd 00:00:00"), Rpt.DataDefinition.ParameterFields("Tanggal1").CurrentValues(0).Value)
            Case 11 : Assert.Equal(Format(New Date(Y, 3, 31), "yyyy-MM-dd"), Rpt.DataDefinition.ParameterFields("@akhir").CurrentValues(0).Value)
        End Select
        Screen.Close()
    End Sub

    ''' <summary>
    ''' The technician incentive counts the batteries (type BT) the technician sold and fitted in
    ''' the period through SP_RPT_Rekap_Jual_Per_Jenis: one line for sales, one for services.
    ''' </summary>
    <Fact>
    Public Sub TechnicianIncentiveCountsTheBatteriesSoldAndFittedInThePeriod()
        Dim Y As Integer = NewYear()
        Dim Screen As L_Service_Jam = ServiceScreen(Y, 8)
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.IsType(Of L_Service_Jam_Insentif_Teknisi)(Rpt)
        Assert.Equal(New String() {"1|PENJUALAN|TK" & Y & "|2|40000", "2|SERVICE JAM|TK" & Y & "|1|25000"},
                     Rpt.DataSource.Tables(0).Rows.Cast(Of DataRow)().Select(Function(R) String.Join("|", R("Urut"), R("Keterangan"), R("Kode_Sales"), R("Jumlah"), CInt(R("Total")))).ToArray())
        Assert.Equal("{RPT_Rekap_Jual_Per_Jenis.UserID} = '" & UserID & "' ", Rpt.RecordSelectionFormula)
        Screen.Close()
    End Sub

    <Theory>
    <InlineData(0, "L_Service_Klaim_Rpt_Daftar")>
    <InlineData(1, "L_Service_Klaim_Rpt_Daftar_Modal")>
    Public Sub WarrantyClaimReportSelectsThePeriodsClaimsOfTheTechnician(ByVal Kind As Integer, ByVal ReportName As String)
        Dim Y As Integer = NewYear()
        Insert("teknisi", "kode_stock_owner", "PST", "kode_teknisi", "TK" & Y, "nama", "TEKNISI " & Y)
        For Each K As Object() In New Object()() {New Object() {"K1", New Date(Y, 3, 9)}, New Object() {"K2", New Date(Y, 4, 9)}}
            Insert("service_jam_klaim_garansi", "no_klaim_garansi", K(0) & Y, "tanggal", K(1), "kode_stock_owner", "PST", "no_faktur", "SJ1" & Y, "kode_teknisi", "TK" & Y, "kode_customer", "C" & Y)
            Insert("service_jam_klaim_details", "no_klaim_garansi", K(0) & Y, "no_faktur", "SJ1" & Y, "kode_stock_owner", "PST", "kode_jenis", "JAM")
        Next
        Dim Screen As L_Service_Klaim = FromMenu(Of L_Service_Klaim)("Laporan", "Laporan Klaim Garansi")
        Screen.CmbJenis.SelectedIndex = Kind
        Screen.Tgl1.Value = New Date(Y, 3, 1)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Screen.CmbTeknisi.SelectedItem = "TK" & Y
        Dim Rpt As ReportDocument = Print(Screen.BtnCetak)

        Assert.Equal(ReportName, Rpt.GetType().Name)
        Assert.Equal("K1" & Y, Rpt.DataSource.Tables(0).Rows.Cast(Of DataRow)().Single()(0))
        Assert.Contains("{Service_Jam_Klaim_Garansi.Tanggal} <= #" & Format(New Date(Y, 3, 31), "yyyy-MM-dd 23:59:59") & "# ", Rpt.RecordSelectionFormula)
        Assert.Contains("AND {Service_Jam_Klaim_Garansi.Kode_Teknisi} = 'TK" & Y & "' ", Rpt.RecordSelectionFormula)
        Screen.BtnExit.PerformClick()
        Assert.True(Screen.IsDisposed)
    End Sub

    '----------------------------------------------------------------- helpers

    Private Shared Function NewYear() As Integer
        LastYear += 1
        Return LastYear
    End Function

    ''' <summary>
    ''' Profit-and-loss sections (one account each) and the journals of March of year Y: sales
    ''' 1.000.000, purchases 100.000, cost of goods 600.000, expenses 50.000, other income 20.000,
    ''' other expenses 10.000, tax 30.000; and journals outside March that must not count.
    ''' </summary>
    Private Shared Sub ProfitAndLossSetup(ByVal Y As Integer)
        ProfitAndLossSections()
        Jurnal(Y & "J1", New Date(Y, 3, 10), "110100", 1000000, 0, "410100", 0, 1000000)
        Jurnal(Y & "J2", New Date(Y, 3, 11), "520100", 100000, 0, "210100", 0, 100000)
        Jurnal(Y & "J3", New Date(Y, 3, 12), "510100", 600000, 0, "110400", 0, 600000)
        Jurnal(Y & "J4", New Date(Y, 3, 13), "610100", 50000, 0, "110100", 0, 50000)
        Jurnal(Y & "J5", New Date(Y, 3, 14), "110100", 20000, 0, "430100", 0, 20000)
        Jurnal(Y & "J6", New Date(Y, 3, 15), "620100", 10000, 0, "110100", 0, 10000)
        Jurnal(Y & "J7", New Date(Y, 3, 31), "710100", 30000, 0, "110100", 0, 30000)
        Jurnal(Y & "J8", New Date(Y, 2, 28), "110100", 5, 0, "410100", 0, 5)
        Jurnal(Y & "J9", New Date(Y, 4, 1), "610100", 3, 0, "110100", 0, 3)
    End Sub

    ''' <summary>One account in each profit-and-loss section (Laba_Rugi's section setup).</summary>
    Private Shared Sub ProfitAndLossSections()
        Account("520100", "PEMBELIAN", "D")
        Account("610000", "BIAYA OPERASIONAL", "D")
        Account("620100", "BIAYA LAIN LAIN", "D")
        Account("710100", "PAJAK PENGHASILAN", "D")
        Section("LR_Penjualan", "410100") : Section("LR_Pembelian", "520100") : Section("LR_HPP", "510100")
        Section("LR_Biaya", "610100") : Section("LR_Pendapatan", "430100") : Section("LR_Biaya_Lain", "620100")
        Section("LR_Pajak", "710100")
    End Sub

    ''' <summary>
    ''' Sales of year Y as Penjualan saves them, for customer C&lt;Y&gt; (returned): invoice F1 on
    ''' 10 March (2 x 100.000, cost 60.000, sales S1, supplier SUP1), F2 on 20 March (1 x 50.000,
    ''' cost 30.000, sales S2, supplier SUP2) and F3 on 2 April; the admin may print every kind.
    ''' </summary>
    Private Shared Function SalesSetup(ByVal Y As Integer) As String
        Dim Customer As String = "C" & Y
        Jenis("JAM", "Y")
        If Scalar("select count(*) from kategori_customer where kode_kategori = 'UMUM'") = 0 Then Insert("kategori_customer", "kode_kategori", "UMUM", "keterangan", "UMUM")
        Insert("customers", "kode_kategori", "UMUM", "kode_customer", Customer, "nama", "PELANGGAN " & Y)
        For Each F As Object() In New Object()() {New Object() {"F1", New Date(Y, 3, 10), "S1", "SUP1", 2, 100000, 60000},
                                                  New Object() {"F2", New Date(Y, 3, 20), "S2", "SUP2", 1, 50000, 30000},
                                                  New Object() {"F3", New Date(Y, 4, 2), "S1", "SUP1", 5, 10000, 5000}}
            Insert("penjualan", "no_faktur", Y & F(0), "tanggal", F(1), "kode_kategori", "UMUM", "kode_customer", Customer, "flag_lunas", "T", "nominal_diskon", 0, "diskon_nominal", 0, "gtotal", F(4) * F(5), "tgl_jatuh_tempo", F(1))
            Insert("penjualan_details", "no_faktur", Y & F(0), "kode_stock_owner", "PST", "kode_jenis", "JAM", "kode_merk", "CASIO", "kode_kategori", "PRIA", "kode_barang", "B" & Y, "kode_modal", "KM", "kode_supplier", F(3) & Y,
                   "jumlah", F(4), "harga", F(5), "harga_beli", F(6), "total", F(4) * F(5), "kode_sales", F(2) & Y)
        Next
        Grant("CETAK LAPORAN PENJUALAN HARIAN DENGAN MODAL", "CETAK LAPORAN PENJUALAN PER SALES", "CETAK LAPORAN PENJUALAN PER SALES PER JENIS BARANG",
              "CETAK LAPORAN PENJUALAN PER TANGGAL", "CETAK LAPORAN PENJUALAN PER CUSTOMER", "CETAK LAPORAN PENJUALAN REKAP KHUSUS ADMIN",
              "CETAK LAPORAN PENJUALAN DETAIL KHUSUS ADMIN", "CETAK LAPORAN PENJUALAN PER SUPPLIER", "CETAK LAPORAN PENJUALAN PER SUPPLIER DETAIL")
        Return Customer
    End Function

    ''' <summary>
    ''' Receipts of customer Customer in year Y as Pelunasan_Penjualan saves them: P1 on 12 March
    ''' pays 150.000 of F1 in cash (moved to the bank on 14 March), P2 on 3 April pays F3, P3 on
    ''' 28 March pays F2 by transfer and is not moved yet.
    ''' </summary>
    Private Shared Sub ReceiptSetup(ByVal Y As Integer, ByVal Customer As String)
        For Each P As Object() In New Object()() {New Object() {"P1", New Date(Y, 3, 12), "F1", 200000, 150000, "TUNAI", "KP" & Y},
                                                  New Object() {"P2", New Date(Y, 4, 3), "F3", 50000, 50000, "TUNAI", "KQ" & Y},
                                                  New Object() {"P3", New Date(Y, 3, 28), "F2", 50000, 50000, "TRANSFER BANK", ""}}
            Insert("pelunasan_penjualan", "no_pelunasan", Y & P(0), "tanggal", P(1), "keterangan", "LUNAS", "user_validasi", UserID)
            Insert("pelunasan_penjualan_details", "no_pelunasan", Y & P(0), "no_faktur_jual", Y & P(2), "tgl_faktur_jual", P(1), "kode_kategori", "UMUM", "kode_customer", Customer, "nama", "PELANGGAN " & Y, "total", P(3), "bayar", P(4))
            Insert("pelunasan_penjualan_bayar", "no_pelunasan", Y & P(0), "no_bayar", 1, "tanggal", P(1), "cara_bayar", P(5), "total", P(4), "persen_charge", 0, "charge", 0, "kode_stock_owner", "PST",
                   "kode_pindah", P(6), "tgl_pindah", If(P(6) = "", DBNull.Value, CObj(CDate(P(1)).AddDays(2))), "ka_tujuan", "110200")
        Next
    End Sub

    ''' <summary>
    ''' Purchases of year Y from supplier SP&lt;Y&gt; (returned) as the purchase screens save them: PI1 on
    ''' 5 March for 300.000 with 200.000 paid on 20 March (PB1), PI2 on 25 March for 100.000 paid in
    ''' full on 10 April (PB2).
    ''' </summary>
    Private Shared Function PurchaseSetup(ByVal Y As Integer) As String
        Dim Supplier As String = "SP" & Y
        Insert("suppliers", "kode_supplier", Supplier, "nama", "PEMASOK " & Y)
        For Each P As Object() In New Object()() {New Object() {New Date(Y, 3, 5), 300000, "PB1", New Date(Y, 3, 20), 200000},
                                                  New Object() {New Date(Y, 3, 25), 100000, "PB2", New Date(Y, 4, 10), 100000}}
            Dim Faktur As String = Format(P(0), "yyMMdd") & "PI" & Y
            Insert("purchase", "no_faktur", Faktur, "tanggal", P(0), "kode_supplier", Supplier, "gtotal", P(1), "lunas", "T", "tgl_jt", CDate(P(0)).AddDays(30), "no_invoice_supplier", "INV" & Y)
            Insert("pelunasan_pembelian", "no_pelunasan", Y & P(2), "tanggal", P(3), "keterangan", "BAYAR", "user_validasi", UserID)
            Insert("pelunasan_pembelian_bayar", "no_pelunasan", Y & P(2), "no_bayar", 1, "tanggal", P(3), "cara_bayar", "TUNAI", "total", P(4))
            Insert("pelunasan_pembelian_details", "no_pelunasan", Y & P(2), "no_faktur_beli", Faktur, "tgl_faktur_beli", P(0), "kode_supplier", Supplier, "nama", "PEMASOK " & Y, "total", P(1), "bayar", P(4))
        Next
        Return Supplier
    End Function

    ''' <summary>
    ''' Service orders of technician TK&lt;Y&gt; in March of year Y, as the service screens save them:
    ''' SJ1 (general, 5 March, finished the 8th, collected the 10th, a battery fitted with 5.000
    ''' off), SJ2 (finished, not collected), SJ3 (not finished), SJ4 (battery/strap, paid in full
    ''' and collected the 7th), SJ0 in April; and two batteries he sold on 11 March. Then L_Service_Jam
    ''' opened for March, the technician and report kind Kind.
    ''' </summary>
    Private Shared Function ServiceScreen(ByVal Y As Integer, ByVal Kind As Integer) As L_Service_Jam
        Dim Teknisi As String = "TK" & Y
        Insert("teknisi", "kode_stock_owner", "PST", "kode_teknisi", Teknisi, "nama", "TEKNISI " & Y)
        For Each S As Object() In New Object()() {New Object() {"SJ1", New Date(Y, 3, 5), "3", 50000, 200000, New Date(Y, 3, 8), New Date(Y, 3, 10)},
                                                  New Object() {"SJ2", New Date(Y, 3, 6), "3", DBNull.Value, 100000, New Date(Y, 3, 9), DBNull.Value},
                                                  New Object() {"SJ3", New Date(Y, 3, 7), "3", 20000, 100000, DBNull.Value, DBNull.Value},
                                                  New Object() {"SJ4", New Date(Y, 3, 7), "2", 80000, 80000, New Date(Y, 3, 7), New Date(Y, 3, 7)},
                                                  New Object() {"SJ0", New Date(Y, 4, 7), "3", 10000, 50000, New Date(Y, 4, 8), New Date(Y, 4, 9)}}
            Insert("service_jam", "no_faktur", S(0) & Y, "tanggal", S(1), "jenis_service", S(2), "dp", S(3), "grand_total", S(4), "tgl_selesai", S(5), "tgl_ambil", S(6), "kode_stock_owner", "PST", "kode_teknisi", Teknisi, "kode_customer", "C" & Y)
            Insert("service_jam_details", "no_faktur", S(0) & Y, "kode_stock_owner", "PST", "kode_jenis", "JAM", "biaya_service", S(4), "tgl_selesai", S(5), "tgl_ambil", S(6))
        Next
        Insert("service_jam_barang", "no_faktur", "SJ1" & Y, "kode_stock_owner", "PST", "kode_jenis", "BT", "kode_barang", "BAT" & Y, "jumlah", 1, "harga", 30000, "harga_beli", 10000, "diskon_nominal", 5000, "tgl_potong_stock", New Date(Y, 3, 8))
        Insert("penjualan", "no_faktur", "SJP" & Y, "tanggal", New Date(Y, 3, 11), "kode_customer", "C" & Y, "gtotal", 40000)
        Insert("penjualan_details", "no_faktur", "SJP" & Y, "kode_stock_owner", "PST", "kode_jenis", "BT", "kode_barang", "BAT" & Y, "jumlah", 2, "harga", 20000, "total", 40000, "kode_teknisi", Teknisi)
        Dim Screen As L_Service_Jam = FromMenu(Of L_Service_Jam)("Laporan", "Laporan Service Jam")
        Screen.CmbJenis.SelectedIndex = Kind
        Screen.Tgl1.Value = New Date(Y, 3, 1)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Screen.CmbTeknisi.SelectedItem = Teknisi
        Return Screen
    End Function

    ''' <summary>
    ''' Stock of year Y: February's closing stock (PST 10, CBG 5 at 50.000, Proses_Tutup_Saldo_Stock),
    ''' purchases of 2 on 2 March and 3 on 10 March into PST and 1 into CBG, sales of 4 from PST and
    ''' 1 from CBG, all at a cost of 50.000.
    ''' </summary>
    Private Shared Sub StockMovementSetup(ByVal Y As Integer)
        Jenis("JAM", "Y")
        For Each S As Object() In New Object()() {New Object() {"PST", 10}, New Object() {"CBG", 5}}
            Insert("saldo_stock", "periode", Y & "02", "kode_stock_owner", S(0), "kode_jenis", "JAM", "kode_barang", "B" & Y, "jumlah", S(1), "harga", 50000)
        Next
        For Each P As Object() In New Object()() {New Object() {New Date(Y, 3, 2), "PST", 2}, New Object() {New Date(Y, 3, 10), "PST", 3}, New Object() {New Date(Y, 3, 11), "CBG", 1}}
            Dim Faktur As String = Format(P(0), "yyMMdd") & "PI" & P(1) & Y
            Insert("purchase", "no_faktur", Faktur, "tanggal", P(0), "kode_supplier", "SP" & Y, "gtotal", P(2) * 50000)
            Insert("purchase_details", "no_faktur", Faktur, "kode_stock_owner", P(1), "kode_jenis", "JAM", "kode_barang", "B" & Y, "jumlah", P(2), "harga", 50000, "total", P(2) * 50000, "sisa", P(2), "tgl_beli", P(0))
        Next
        For Each S As Object() In New Object()() {New Object() {"PST", 4}, New Object() {"CBG", 1}}
            Insert("penjualan", "no_faktur", "J" & S(0) & Y, "tanggal", New Date(Y, 3, 20), "kode_customer", "C" & Y, "gtotal", S(1) * 90000)
            Insert("penjualan_details", "no_faktur", "J" & S(0) & Y, "kode_stock_owner", S(0), "kode_jenis", "JAM", "kode_barang", "B" & Y, "jumlah", S(1), "harga", 90000, "harga_beli", 50000, "total", S(1) * 90000)
        Next
    End Sub

    ''' <summary>The values of Columns in Row, whole numbers joined by "|".</summary>
    Private Shared Function Line(ByVal Row As DataRow, ByVal ParamArray Columns() As String) As String
        Return String.Join("|", Columns.Select(Function(C) CLng(Row(C)).ToString()))
    End Function

    ''' <summary>
    ''' Item B&lt;Y&gt; (type JAM, brand M&lt;Y&gt;, cost 50.000, price 90.000) in PST and CBG and its movements
    ''' in year Y as the stock screens write them: February's closing stock of 10 in PST, bought 2 on
    ''' 2 March and 3 on 10 March, sold 4 on 20 March, 1 taken out by adjustment on 22 March, 1 sent
    ''' to CBG on 25 March and received there on the 26th, 5 sold in April. Then L_Stock opened for
    ''' 5 to 31 March with report kind Kind.
    ''' </summary>
    Private Shared Function StockScreen(ByVal Y As Integer, ByVal Kind As Integer) As L_Stock
        Dim Item As String = "B" & Y
        Dim Merk As String = "M" & Y
        Jenis("JAM", "Y")
        Insert("merk_barang", "kode_jenis", "JAM", "kode_merk", Merk)
        For Each Branch As String In New String() {"PST", "CBG"}
            Insert("barang", "kode_stock_owner", Branch, "kode_jenis", "JAM", "kode_merk", Merk, "kode_kategori", "PRIA", "kode_barang", Item, "kode_modal", "KM", "kode_supplier", "SP" & Y,
                   "nama", "JAM " & Y, "harga_beli", 50000, "harga_jual", 90000, "stock", 0, "aktif", "Y")
        Next
        Dim Key As Object() = {"kode_jenis", "JAM", "kode_merk", Merk, "kode_kategori", "PRIA", "kode_barang", Item, "kode_modal", "KM", "kode_supplier", "SP" & Y}
        Insert("saldo_stock", Key.Concat(New Object() {"periode", Y & "02", "kode_stock_owner", "PST", "jumlah", 10, "harga", 50000}).ToArray())
        For Each P As Object() In New Object()() {New Object() {New Date(Y, 3, 2), 2}, New Object() {New Date(Y, 3, 10), 3}}
            Dim Faktur As String = Format(P(0), "yyMMdd") & "PIB" & Y
            Insert("purchase", "no_faktur", Faktur, "tanggal", P(0), "kode_supplier", "SP" & Y)
            Insert("purchase_details", Key.Concat(New Object() {"no_faktur", Faktur, "kode_stock_owner", "PST", "jumlah", P(1), "harga", 50000}).ToArray())
        Next
        For Each S As Object() In New Object()() {New Object() {"JB" & Y, New Date(Y, 3, 20), 4}, New Object() {"JC" & Y, New Date(Y, 4, 20), 5}}
            Insert("penjualan", "no_faktur", S(0), "tanggal", S(1), "kode_customer", "C" & Y)
            Insert("penjualan_details", Key.Concat(New Object() {"no_faktur", S(0), "kode_stock_owner", "PST", "jumlah", S(2), "harga", 90000, "harga_beli", 50000}).ToArray())
        Next
        Insert("adjustment", "kode_adjustment", "AB" & Y, "tanggal", New Date(Y, 3, 22))
        Insert("adjustment_details", Key.Concat(New Object() {"kode_adjustment", "AB" & Y, "kode_stock_owner", "PST", "jumlah", 1, "pembeda", "O"}).ToArray())
        Insert("transfer_stock", "no_faktur", "TB" & Y, "tanggal", New Date(Y, 3, 25), "gudang_asal", "PST", "gudang_tujuan", "CBG", "on_transit", "T", "tgl_terima", New Date(Y, 3, 26))
        Insert("transfer_stock_details", Key.Concat(New Object() {"no_faktur", "TB" & Y, "gudang_asal", "PST", "gudang_tujuan", "CBG", "kode_stock_owner", "PST", "jumlah", 1, "terima", "Y"}).ToArray())
        Dim Screen As L_Stock = FromMenu(Of L_Stock)("Laporan", "Laporan Stock")
        Screen.CmbJLaporan.SelectedIndex = Kind
        Screen.Tgl1.Value = New Date(Y, 3, 5)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Return Screen
    End Function

    ''' <summary>L_Penjualan opened for March of year Y with report kind Kind chosen.</summary>
    Private Shared Function SalesScreen(ByVal Y As Integer, ByVal Kind As Integer) As L_Penjualan
        Dim Screen As L_Penjualan = FromMenu(Of L_Penjualan)("Laporan", "Laporan Penjualan")
        Screen.Tgl1.Value = New Date(Y, 3, 1)
        Screen.Tgl2.Value = New Date(Y, 3, 31)
        Screen.CmbSO.SelectedIndex = 0
        Screen.CmbJenis.SelectedIndex = Kind
        Return Screen
    End Function

    ''' <summary>An item type (Master_Jenis_Barang), when it is not there yet.</summary>
    Private Shared Sub Jenis(ByVal Code As String, ByVal FlagValue As String)
        If Scalar("select count(*) from jenis_barang where kode_jenis = '" & Code & "'") = 0 Then Insert("jenis_barang", "kode_jenis", Code, "keterangan", Code, "flag_value", FlagValue, "aktif", "Y")
    End Sub

    ''' <summary>Permissions given to the logged-in user (Auth_Center_Features), when not given yet.</summary>
    Private Shared Sub Grant(ByVal ParamArray Names() As String)
        For Each Name As String In Names
            If Scalar("select count(*) from auth_center where userid = '" & UserID & "' and auth_name = '" & Name & "'") = 0 Then Insert("auth_center", "userid", UserID, "auth_name", Name)
        Next
    End Sub

    ''' <summary>A row of Table for the company: column names and values in turn.</summary>
    Private Shared Sub Insert(ByVal Table As String, ByVal ParamArray ColumnsAndValues() As Object)
        Dim Columns As New List(Of String) From {"kode_perusahaan"}
        Dim Values As New List(Of Object) From {KodePerusahaan}
        For i As Integer = 0 To ColumnsAndValues.Length - 1 Step 2
            Columns.Add(CStr(ColumnsAndValues(i)))
            Values.Add(ColumnsAndValues(i + 1))
        Next
        Exec("insert into " & Table & " (" & String.Join(", ", Columns) & ") values (" & String.Join(", ", Enumerable.Range(0, Values.Count).Select(Function(i) "@p" & i)) & ")", Values.ToArray())
    End Sub

    ''' <summary>A journal as the posting screens write it: header, then lines of account, debit, kredit.</summary>
    Private Shared Sub Jurnal(ByVal Voucher As String, ByVal Tanggal As Date, ByVal ParamArray Lines() As Object)
        Exec("insert into jurnal (kode_perusahaan, kode_voucher, tanggal, keterangan, userid, kode_proyek) values (@p0, @p1, @p2, 'UJI', 'ADMIN', 'PUSAT')", KodePerusahaan, Voucher, Tanggal)
        For i As Integer = 0 To Lines.Length - 1 Step 3
            Exec("insert into detail_jurnal (kode_perusahaan, kode_voucher, kode_account, keterangan, debit, kredit) values (@p0, @p1, @p2, @p1, @p3, @p4)", KodePerusahaan, Voucher, Lines(i), Lines(i + 1), Lines(i + 2))
        Next
    End Sub

    ''' <summary>An account of the chart (Master_Accounts), when it is not there yet.</summary>
    Private Shared Sub Account(ByVal Code As String, ByVal Name As String, ByVal Posisi As String)
        If Scalar("select count(*) from accounts where kode_account = '" & Code & "'") = 0 Then
            Exec("insert into accounts (kode_perusahaan, kode_account, keterangan, posisi, saldo) values (@p0, @p1, @p2, @p3, 0)", KodePerusahaan, Code, Name, Posisi)
        End If
    End Sub

    ''' <summary>An account placed in a profit-and-loss or balance-sheet section, when it is not there yet.</summary>
    Private Shared Sub Section(ByVal Table As String, ByVal Code As String)
        If Scalar("select count(*) from " & Table & " where kode_account = '" & Code & "'") = 0 Then
            Exec("insert into " & Table & " (kode_perusahaan, kode_account) values (@p0, @p1)", KodePerusahaan, Code)
        End If
    End Sub

    ''' <summary>The amount in column Value of the one row whose Key column holds Text.</summary>
    Private Shared Function Amount(ByVal Lines As DataTable, ByVal Key As String, ByVal Text As String, ByVal Value As String) As Decimal
        Return CDec(Lines.Rows.Cast(Of DataRow)().Single(Function(R) R(Key).ToString() = Text)(Value))
    End Function

    ''' <summary>
    ''' Opens screen T from its Laporan menu entry Entry, makes the mistake Mistake, clicks the button Button picks and checks that
    ''' only Warning was shown, no report opened and (given) that Reset holds afterwards.
    ''' </summary>
    Private Sub Refused(Of T As Form)(ByVal Entry As String, ByVal Mistake As Action(Of T), ByVal Button As Func(Of T, Button), ByVal Warning As String, Optional ByVal Reset As Func(Of T, Boolean) = Nothing)
        Dim Screen As T = FromMenu(Of T)("Laporan", Entry)
        Dialogs(Sub() Mistake(Screen))
        Assert.Null(Print(Button(Screen)))
        Assert.Equal(New String() {Warning}, Messages.ToArray())
        If Reset IsNot Nothing Then Assert.True(Reset(Screen))
        Screen.Close()
    End Sub

    ''' <summary>Focuses the row of List showing Text and double-clicks it, answering the question with Answer.</summary>
    Private Shared Sub DoubleClick(ByVal List As ListView, ByVal Text As String, Optional ByVal Answer As DialogResult = DialogResult.Yes)
        List.FocusedItem = List.Items.Cast(Of ListViewItem)().Single(Function(I) I.Text = Text)
        Dialogs(Sub() Raise(List, "OnDoubleClick", EventArgs.Empty), New DialogResult() {Answer})
    End Sub

    ''' <summary>
    ''' Clicks Button as a user does and returns the report the viewer window then shows (Nothing
    ''' when none opens); Messages gets the message boxes it showed.
    ''' </summary>
    Private Function Print(ByVal Button As Button) As ReportDocument
        For Each Open As Form In ViewerForms()
            Open.Close()
        Next
        Dim Failure As Exception = Nothing
        Messages = Dialogs(Sub()
                               Try
                                   Button.PerformClick()
                               Catch ex As Exception
                                   Failure = ex
                               End Try
                           End Sub)
        If Failure IsNot Nothing Then Throw New InvalidOperationException(String.Join(" / ", Messages), Failure)
        Dim Viewer As Form = ViewerForms().FirstOrDefault()
        If Viewer Is Nothing Then Return Nothing
        Return Viewer.Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().Single().ReportSource
    End Function

    Private Shared Function ViewerForms() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(F) TypeOf F Is Print_Form OrElse TypeOf F Is Print_Form1 OrElse TypeOf F Is Print_Form2 OrElse TypeOf F Is ReportViewer).ToList()
    End Function
End Class
