Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class L_Stock
    Inherits System.Windows.Forms.Form

    ''' <summary>The columns that name one item of one stock owner (the key of barang).</summary>
    Private Shared ReadOnly Kunci As String() = {"kode_stock_owner", "kode_jenis", "kode_merk", "kode_kategori", "kode_barang", "kode_modal", "kode_supplier"}

    ''' <summary>
    ''' The stock movements of one item between @awal and @akhir, one row per document line:
    ''' tanggal, no_faktur, keterangan and jumlah (in positive, out negative), from the documents
    ''' the stock movement summaries (L_Kepala_Rekap, L_Kepala_Rekap_Gabungan) count; a transfer
    ''' leaves the sending branch on its date and reaches the receiving one when received.
    ''' </summary>
    Private Shared ReadOnly SqlMutasi As String = String.Join(" union all ", New String() {
        Bagian("purchase", "purchase_details", "no_faktur", "PEMBELIAN", 1, "kode_stock_owner", "tanggal", " and substring(a.no_faktur,7,2) = 'PI'"),
        Bagian("retur_pembelian", "retur_pembelian_details", "no_retur_beli", "RETUR PEMBELIAN", -1, "kode_stock_owner", "tanggal"),
        Bagian("retur_pembelian_kembali", "retur_pembelian_kembali_details", "no_retur_beli", "RETUR PEMBELIAN KEMBALI", 1, "kode_stock_owner", "tanggal"),
        Bagian("penjualan", "penjualan_details", "no_faktur", "PENJUALAN", -1, "kode_stock_owner", "tanggal", " and a.batal is null"),
        Bagian("retur_penjualan", "retur_penjualan_details", "no_retur_jual", "RETUR PENJUALAN", 1, "kode_stock_owner", "tanggal"),
        Bagian("adjustment", "adjustment_details", "kode_adjustment", "ADJUSTMENT STOCK", 1, "kode_stock_owner", "tanggal", " and b.pembeda = 'I'"),
        Bagian("adjustment", "adjustment_details", "kode_adjustment", "ADJUSTMENT STOCK", -1, "kode_stock_owner", "tanggal", " and b.pembeda = 'O'"),
        Bagian("stock_in", "stock_in_details", "no_faktur", "STOCK IN", 1, "kode_stock_owner", "tanggal"),
        Bagian("transfer_stock", "transfer_stock_details", "no_faktur", "TRANSFER STOCK KELUAR", -1, "gudang_asal", "tanggal"),
        Bagian("transfer_stock", "transfer_stock_details", "no_faktur", "TRANSFER STOCK MASUK", 1, "gudang_tujuan", "tgl_terima", " and b.terima = 'Y'")}) & " order by tanggal, no_faktur"

    ''' <summary>
    ''' One kind of document in SqlMutasi: header and line tables joined on Nomor, the text shown,
    ''' Arah 1 for stock in or -1 for stock out, the line's stock owner column, the header's date
    ''' column and any further condition.
    ''' </summary>
    Private Shared Function Bagian(ByVal Header As String, ByVal Detail As String, ByVal Nomor As String, ByVal Ket As String, ByVal Arah As Integer, ByVal Gudang As String, ByVal Tanggal As String, Optional ByVal Syarat As String = "") As String
        ' Every part uses the same parameter names, so one command binds them once for the whole
        ' union. Arah signs the quantity; for example, Arah -1 with a line of 5 gives -5. The date
        ' column is aliased tanggal so the trailing "order by tanggal, no_faktur" sorts across all
        ' parts. Syarat is appended right after the date test, so it must start with " and". Table
        ' and column names are pasted in as text and come only from the constants in SqlMutasi.
        Return "select a." & Tanggal & " as tanggal, a." & Nomor & " as no_faktur, '" & Ket & "' as keterangan, " & Arah & " * b.jumlah as jumlah " &
               "from " & Header & " as a inner join " & Detail & " as b on a.kode_perusahaan = b.kode_perusahaan and a." & Nomor & " = b." & Nomor & " " &
               "where a.kode_perusahaan = @kode_perusahaan and b." & Gudang & " = @kode_stock_owner and b.kode_jenis = @kode_jenis and " &
               "b.kode_merk = @kode_merk and b.kode_kategori = @kode_kategori and b.kode_barang = @kode_barang and b.kode_modal = @kode_modal and " &
               "b.kode_supplier = @kode_supplier and a." & Tanggal & " between @awal and @akhir" & Syarat
    End Function

    ''' <summary>
    ''' Builds the report chosen in CmbJLaporan for the items the filters pick. Each item's stock
    ''' on the first day is the month before's closing stock (saldo_stock) plus its movements from
    ''' the 1st; the period's movements then give what came in, what went out and the stock on the
    ''' last day. Kartu stock shows these per item (in summary or line by line), the stock lists show
    ''' the stock on the last day per item or per type and brand.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' A reversed period is rejected, and both dates are reset to today before the user tries
        ' again.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode I tidak boleh lebih dari periode II . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date : Tgl2.Value = Now.Date : Tgl1.Focus() : Exit Sub
        End If
        ' Index -1 means no report type is chosen. Every later branch is selected by this index.
        If CmbJLaporan.SelectedIndex = -1 Then
            MessageBox.Show("Jenis laporan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJLaporan.Focus() : Exit Sub
        End If

        ' The closing stock is kept per month, so the opening balance is rebuilt from the 1st. For
        ' example, Tgl1 = 15 March gives Awal = 1 March and Mulai = 15 March.
        Dim Awal As Date = New Date(Tgl1.Value.Year, Tgl1.Value.Month, 1)
        Dim Mulai As Date = Tgl1.Value.Date
        ' The end bound is the last second of Tgl2's day, so documents timed during that day fall
        ' inside "between". For example, 31 March gives 31 March 23:59:59.
        Dim Akhir As Date = Tgl2.Value.Date.AddDays(1).AddSeconds(-1)

        ' The table is built to one schema that serves every report type: the key columns first,
        ' then the descriptive, movement and price columns.
        Dim Laporan As New DataTable("MyTable")
        For Each Kolom As String In Kunci.Concat(New String() {"nama", "tanggal", "no_faktur", "keterangan", "stock_awal", "masuk", "keluar", "stock_akhir", "penjualan", "harga_beli", "harga_jual"})
            ' tanggal is typed Date; stock_awal, stock_akhir, masuk, keluar, penjualan, harga_beli
            ' and harga_jual are Double; every other column is String.
            Laporan.Columns.Add(Kolom, If(Kolom = "tanggal", GetType(Date), If(Kolom.StartsWith("stock") OrElse Kolom = "masuk" OrElse Kolom = "keluar" OrElse Kolom = "penjualan" OrElse Kolom.StartsWith("harga"), GetType(Double), GetType(String))))
        Next

        ' The connection is opened once for the whole loop, because SaldoStock and Mutasi run two
        ' or three queries on Cn for each item.
        OpenConn()
        Using Barang As DataTable = DaftarBarang()
            ' The maximum is at least 1 so the bar stays valid when no item matches. Each item
            ' adds 1, so the bar is full after the last item.
            PBar.Minimum = 0 : PBar.Value = 0 : PBar.Maximum = Math.Max(1, Barang.Rows.Count)
            For Each Item As DataRow In Barang.Rows
                PBar.Value += 1
                LblStatus.Text = Item("kode_stock_owner") & " | " & Item("kode_barang")
                ' The status label and bar repaint between items while this loop holds the UI
                ' thread.
                Application.DoEvents()

                ' The opening stock is the closing balance plus every movement from the 1st to one
                ' second before Mulai. With saldo 10 and +5, -3 on the 1st to the 14th, it is 12.
                ' When Tgl1 is itself the 1st, that upper bound falls before Awal, so no movement
                ' is added.
                Dim StockAwal As Double = SaldoStock(Item, Tgl1.Value) + Mutasi(Item, Awal, Mulai.AddSeconds(-1)).Rows.Cast(Of DataRow)().Sum(Function(R) CDbl(R("jumlah")))
                Dim Periode As DataTable = Mutasi(Item, Mulai, Akhir)
                ' Masuk sums the positive quantities, and Keluar negates the negative ones, so
                ' both come out positive. For example, +4, -2 and -1 give Masuk 4 and Keluar 3.
                Dim Masuk As Double = Periode.Rows.Cast(Of DataRow)().Where(Function(R) CDbl(R("jumlah")) > 0).Sum(Function(R) CDbl(R("jumlah")))
                Dim Keluar As Double = -Periode.Rows.Cast(Of DataRow)().Where(Function(R) CDbl(R("jumlah")) < 0).Sum(Function(R) CDbl(R("jumlah")))
                ' Only lines labelled PENJUALAN count as sold, turned positive. Sales returns are
                ' not subtracted here; they already count in Masuk.
                Dim Terjual As Double = -Periode.Rows.Cast(Of DataRow)().Where(Function(R) CStr(R("keterangan")) = "PENJUALAN").Sum(Function(R) CDbl(R("jumlah")))
                ' Continuing the example, 12 + 4 - 3 gives 13.
                Dim StockAkhir As Double = StockAwal + Masuk - Keluar

                Select Case CmbJLaporan.SelectedIndex
                    Case 0
                        ' Summary card: an item is left out only when it has no opening stock and
                        ' no movement in the period.
                        If StockAwal <> 0 OrElse Periode.Rows.Count <> 0 Then Baris(Laporan, Item, "", StockAwal, Masuk, Keluar, StockAkhir, Terjual)
                    Case 1
                        ' Detail card: a SALDO AWAL line dated Mulai comes first, then one line
                        ' per movement in date and document order, each carrying the running
                        ' balance.
                        If StockAwal <> 0 OrElse Periode.Rows.Count <> 0 Then
                            Dim Saldo As Double = StockAwal
                            Baris(Laporan, Item, "SALDO AWAL", StockAwal, 0, 0, Saldo, 0)("tanggal") = Mulai
                            For Each Gerak As DataRow In Periode.Rows
                                Dim Jumlah As Double = CDbl(Gerak("jumlah"))
                                Saldo += Jumlah
                                ' The signed quantity is split into masuk or keluar. Starting from
                                ' 12, +4 gives masuk 4 and balance 16, then -1 gives keluar 1 and
                                ' balance 15. stock_awal repeats the opening figure on every line.
                                With Baris(Laporan, Item, CStr(Gerak("keterangan")), StockAwal, Math.Max(Jumlah, 0), Math.Max(-Jumlah, 0), Saldo, 0)
                                    .Item("tanggal") = Gerak("tanggal")
                                    .Item("no_faktur") = Gerak("no_faktur")
                                End With
                            Next
                        End If
                    Case 3
                        ' This report keeps an item that still has stock or that sold something in
                        ' the period.
                        If StockAkhir <> 0 OrElse Terjual <> 0 Then Baris(Laporan, Item, "", StockAwal, Masuk, Keluar, StockAkhir, Terjual)
                    Case Else
                        ' The remaining types keep only items whose stock on the last day is not
                        ' zero.
                        If StockAkhir <> 0 Then Baris(Laporan, Item, "", StockAwal, Masuk, Keluar, StockAkhir, Terjual)
                End Select
            Next
        End Using
        CloseConn()
        LblStatus.Text = ""

        ' Per type and brand: the stock and (with cost) its value at the purchase price.
        If CmbJLaporan.SelectedIndex = 4 OrElse CmbJLaporan.SelectedIndex = 5 Then
            ' Clone copies the columns and the table name but no rows. The grouped rows fill only
            ' kode_jenis, kode_merk, stock_akhir and, for index 4, harga_beli; all other columns
            ' stay null.
            Dim PerMerk As DataTable = Laporan.Clone()
            ' Type and brand are joined with "|" into one grouping key.
            For Each Kelompok In Laporan.Rows.Cast(Of DataRow)().GroupBy(Function(R) CStr(R("kode_jenis")) & "|" & CStr(R("kode_merk")))
                Dim Baru As DataRow = PerMerk.Rows.Add()
                Baru("kode_jenis") = Kelompok.First()("kode_jenis")
                Baru("kode_merk") = Kelompok.First()("kode_merk")
                Baru("stock_akhir") = Kelompok.Sum(Function(R) CDbl(R("stock_akhir")))
                ' The value is stock times purchase price, summed per group. For example, 3 at
                ' 1,000 and 2 at 1,500 give stock 5 and value 6,000. With index 5, harga_beli
                ' stays null.
                If CmbJLaporan.SelectedIndex = 4 Then Baru("harga_beli") = Kelompok.Sum(Function(R) CDbl(R("stock_akhir")) * CDbl(R("harga_beli")))
            Next
            Laporan = PerMerk
        End If

        ' This test runs after grouping, so an empty report is caught for every type.
        If Laporan.Rows.Count = 0 Then
            MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The layout follows the same index as the row rules above. Any index past 5 uses
        ' L_Stock_Format_2.
        Dim Rpt As ReportClass
        Select Case CmbJLaporan.SelectedIndex
            Case 0 : Rpt = New L_Stock_Kartu_Rekap
            Case 1 : Rpt = New L_Stock_Kartu_Details
            Case 2 : Rpt = New L_Stock_Format_1
            Case 3 : Rpt = New L_Stock_Penjualan
            Case 4 : Rpt = New L_Stock_Jenis_Merk_Modal
            Case 5 : Rpt = New L_Stock_Jenis_Merk
            Case Else : Rpt = New L_Stock_Format_2
        End Select
        ' The DataSet carries the single table, still named MyTable, as the report's data source.
        Dim Data As New DataSet
        Data.Tables.Add(Laporan)
        With Print_Form
            Rpt.SetDataSource(Data)
            Rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
            ' vbCr splits the title over two lines. The dates are written with the full month
            ' name.
            Rpt.SummaryInfo.ReportTitle = "Stock Owner : " & CmbSO.Text & " | Parameter : " & CmbValue.Text & vbCr &
                "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy")
            ' The viewer form takes the report type's text as its caption and shows the report
            ' with the group tree hidden.
            .Text = CmbJLaporan.Text
            .CrystalReportViewer1.ReportSource = Rpt
            .CrystalReportViewer1.DisplayGroupTree = False
            .Refresh()
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' The items (barang) the filters pick: stock owner, type ("code | description"), brand,
    ''' category, value flag and, unless it is empty or GABUNGAN, the item code with its supplier
    ''' and cost code.
    ''' </summary>
    Private Function DaftarBarang() As DataTable
        ' Every filter value is sent as a parameter. Only column names from this method are
        ' written into the text.
        Dim Command As New SqlCommand("", Cn)
        Dim Query As String = "select a.*, b.flag_value from barang as a inner join jenis_barang as b on a.kode_perusahaan = b.kode_perusahaan and " &
                              "a.kode_jenis = b.kode_jenis where a.kode_perusahaan = @kode_perusahaan "
        Command.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
        Dim Filter As New Dictionary(Of String, String)
        ' Index 0 in each combo means no filter on that column.
        If CmbSO.SelectedIndex > 0 Then Filter("a.kode_stock_owner") = CmbSO.Text
        ' The type combo holds "code | description", and only the trimmed code before "|" is
        ' matched.
        If CmbJBarang.SelectedIndex > 0 Then Filter("a.kode_jenis") = CmbJBarang.Text.Split("|")(0).Trim
        If CmbMerk.SelectedIndex > 0 Then Filter("a.kode_merk") = CmbMerk.Text
        If CmbKatBrg.SelectedIndex > 0 Then Filter("a.kode_kategori") = CmbKatBrg.Text
        ' Flag index 1 matches "Y", and any higher index matches "T".
        If CmbValue.SelectedIndex > 0 Then Filter("b.flag_value") = IIf(CmbValue.SelectedIndex = 1, "Y", "T")
        ' An empty item code or GABUNGAN (any case) selects all items. Supplier and cost code
        ' narrow the search only when an item code is given.
        If TxtKdBarang.Text.Trim.Length <> 0 AndAlso TxtKdBarang.Text.Trim.ToUpper <> "GABUNGAN" Then
            Filter("a.kode_barang") = TxtKdBarang.Text.Trim
            If TxtKS.Text.Trim.Length <> 0 Then Filter("a.kode_supplier") = TxtKS.Text.Trim
            If TxtKM.Text.Trim.Length <> 0 Then Filter("a.kode_modal") = TxtKM.Text.Trim
        End If
        For Each Syarat In Filter
            ' @kode_perusahaan is already bound, so the filters are named @f1, @f2 and so on. For
            ' example, owner and brand give "and a.kode_stock_owner = @f1 and a.kode_merk = @f2".
            Dim Nama As String = "@f" & Command.Parameters.Count
            Query &= "and " & Syarat.Key & " = " & Nama & " "
            Command.Parameters.AddWithValue(Nama, Syarat.Value)
        Next
        ' This ordering sets the order of the report's rows, because BtnCetak_Click adds them item
        ' by item.
        Command.CommandText = Query & "order by a.kode_stock_owner, a.kode_jenis, a.kode_merk, a.kode_kategori, a.kode_barang"
        DaftarBarang = New DataTable
        Using Adapter As New SqlDataAdapter(Command)
            Adapter.Fill(DaftarBarang)
        End Using
        Command.Dispose()
    End Function

    ''' <summary>The item's closing stock of the month before the month of Tanggal (Proses_Tutup_Saldo_Stock).</summary>
    Private Function SaldoStock(ByVal Item As DataRow, ByVal Tanggal As Date) As Double
        ' isnull(sum(...),0) yields 0 when no closing row exists, so such an item starts from its
        ' movements alone. The sum also adds up several matching rows.
        Using Command As New SqlCommand("select isnull(sum(jumlah),0) from saldo_stock where kode_perusahaan = @kode_perusahaan and periode = @periode and " &
                                        "kode_stock_owner = @kode_stock_owner and kode_jenis = @kode_jenis and kode_merk = @kode_merk and kode_kategori = @kode_kategori and " &
                                        "kode_barang = @kode_barang and kode_modal = @kode_modal and kode_supplier = @kode_supplier", Cn)
            Parameter(Command, Item)
            ' The period compared is the value GetBulanMinSatu returns for Tanggal.
            Command.Parameters.AddWithValue("@periode", GetBulanMinSatu(Tanggal))
            Return CDbl(Command.ExecuteScalar())
        End Using
    End Function

    ''' <summary>The item's movements (SqlMutasi) from Dari to Sampai.</summary>
    Private Function Mutasi(ByVal Item As DataRow, ByVal Dari As Date, ByVal Sampai As Date) As DataTable
        ' Each call runs the whole union for one item. Dari and Sampai are both inclusive, through
        ' "between".
        Mutasi = New DataTable
        Using Command As New SqlCommand(SqlMutasi, Cn), Adapter As New SqlDataAdapter(Command)
            Parameter(Command, Item)
            Command.Parameters.AddWithValue("@awal", Dari)
            Command.Parameters.AddWithValue("@akhir", Sampai)
            Adapter.Fill(Mutasi)
        End Using
    End Function

    ''' <summary>
    ''' Binds the company and each of the seven key columns from the item row. Each name in Kunci
    ''' must exist as a column of the row and as a parameter in the SQL; SaldoStock and Mutasi both
    ''' rely on this.
    ''' </summary>
    Private Shared Sub Parameter(ByVal Command As SqlCommand, ByVal Item As DataRow)
        Command.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
        For Each Kolom As String In Kunci
            Command.Parameters.AddWithValue("@" & Kolom, Item(Kolom))
        Next
    End Sub

    ''' <summary>Adds a line for Item to Laporan and returns it.</summary>
    Private Shared Function Baris(ByVal Laporan As DataTable, ByVal Item As DataRow, ByVal Keterangan As String, ByVal StockAwal As Double, ByVal Masuk As Double, ByVal Keluar As Double, ByVal StockAkhir As Double, ByVal Terjual As Double) As DataRow
        ' Rows.Add() appends an empty row, which is then filled. Key, nama and price columns are
        ' copied from the item row, so barang must have them. tanggal and no_faktur stay null
        ' unless the caller sets them on the returned row.
        Dim Baru As DataRow = Laporan.Rows.Add()
        For Each Kolom As String In Kunci.Concat(New String() {"nama", "harga_beli", "harga_jual"})
            Baru(Kolom) = Item(Kolom)
        Next
        Baru("keterangan") = Keterangan
        Baru("stock_awal") = StockAwal
        Baru("masuk") = Masuk
        Baru("keluar") = Keluar
        Baru("stock_akhir") = StockAkhir
        ' Names the Crystal Reports layout resource L_Penjualan_Per_Customer.rpt for the report
        ' engine. ResourceName returns the short file name, FullResourceName returns the name
        ' under IxsaDex, NewGenerator always returns True, and every setter ignores the value
        ' given.
        Baru("penjualan") = Terjual
        Return Baru
    End Function

End Class
