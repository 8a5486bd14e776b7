Imports System.Data.SqlClient

''' <summary>
''' Sales and receivables, driven from the menu as a user does: counter sales, pre-orders, customer
''' returns, collecting receivables and moving card/transfer receipts to the bank.
''' </summary>
Public Class SalesTests

    ''' <summary>
    ''' Faktur Penjualan: two items from two lots (one picked from the list, one scanned), paid in
    ''' cash. Stock and lots go down, the receipt and a balanced journal are posted and the slip
    ''' prints with both items.
    ''' </summary>
    <Fact>
    Public Sub SaleOfTwoItemsFromLotsPostsStockReceiptJournalAndSlip()
        Dim Kode As String = "J" & Unique()
        Dim Lot1 As Integer = Lot(Kode & "A", 5, 100000, 150000)
        Dim Lot2 As Integer = Lot(Kode & "B", 3, 40000, 60000)
        Dim Screen As Penjualan = FromMenu(Of Penjualan)("Penjualan", "Faktur Penjualan")

        Jual(Screen, "BUDI " & Kode, Kode & "A", Lot1, 2, Kode & "B", Lot2, 1)
        Assert.Equal("360.000", Screen.TxtGrandTotal.Text)
        Bayar(Screen, "TUNAI")
        Screen.CmbJPenj.SelectedItem = "TOKO"
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan simpan . . ? ?"}, Messages.ToArray())
        Dim Faktur As String = CStr(Scalar("select no_faktur from penjualan_details where kode_barang = '" & Kode & "A'"))
        Assert.Equal(360000D, CDec(Scalar("select gtotal from penjualan where no_faktur = '" & Faktur & "'")))
        Assert.Equal("Y", Scalar("select flag_lunas from penjualan where no_faktur = '" & Faktur & "'"))
        Assert.Equal(3, CInt(Scalar("select stock from barang where kode_barang = '" & Kode & "A'")))
        Assert.Equal(3, CInt(Scalar("select sisa from purchase_details where urut = " & Lot1)))
        Assert.Equal(2, CInt(Scalar("select sisa from purchase_details where urut = " & Lot2)))
        Assert.Equal(360000D, CDec(Scalar("select sum(b.total) from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on a.no_pelunasan = b.no_pelunasan where a.no_faktur_jual = '" & Faktur & "'")))
        AssertJurnal(Faktur, 360000D + 360000D + 240000D)
        Dim Slip As String = PrintedText(Before, Kode & "A")
        Assert.Contains(Kode & "B", Slip)
        Assert.Contains("360.000", Slip)
        Assert.Equal(0, Screen.LJual.Items.Count)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Faktur Penjualan: a cash discount over the company's limit is refused and set back to 0,
    ''' and the line total is the whole price again.
    ''' </summary>
    <Fact>
    Public Sub CashDiscountOverTheLimitIsRefusedAndTheLineTotalStaysWhole()
        Dim Kode As String = "K" & Unique()
        Dim Lot1 As Integer = Lot(Kode & "A", 5, 100000, 150000)
        Dim Screen As Penjualan = FromMenu(Of Penjualan)("Penjualan", "Faktur Penjualan")

        Screen.TxtScan.Text = CStr(Lot1)
        Press(Screen.TxtScan, Chr(13))
        Screen.TxtJlh.Text = "1"
        Screen.ChkDisc.Checked = True
        Assert.Equal("150.000", Screen.TxtTotal.Text)
        Assert.Equal(New String() {"Diskon tidak boleh lebih dari Rp." & Format(xBatasDiskon, "N0") & "!"}, Dialogs(Sub() Screen.TxtDiscN.Text = CStr(xBatasDiskon + 1000)).ToArray())
        Assert.Equal("0", Screen.TxtDiscN.Text)
        Assert.Equal("150.000", Screen.TxtTotal.Text)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Daftar Penjualan: the day's sales list shows the invoice and its lines; a double-click opens
    ''' it in Faktur Penjualan, and Cetak Ulang prints its slip again.
    ''' </summary>
    <Fact>
    Public Sub SaleIsListedOpensFromTheListAndIsReprinted()
        Dim Kode As String = "D" & Unique()
        Dim Faktur As String = Terjual(Kode, True)
        Izin("CETAK ULANG FAKTUR PENJUALAN")
        Dim List As Penjualan_Display = FromMenu(Of Penjualan_Display)("Penjualan", "Daftar Penjualan")

        List.BtnCari.PerformClick()
        Dim Row As ListViewItem = List.LJual.Items.Cast(Of ListViewItem)().Single(Function(I) I.Text = Faktur)
        Row.Focused = True
        Raise(List.LJual, "OnClick", EventArgs.Empty)
        Assert.Equal(2, List.LDetail.Items.Count)
        Raise(List.LJual, "OnDoubleClick", EventArgs.Empty)
        Dim Screen As Penjualan = IxsaDex.My.MyProject.Forms.Penjualan
        Assert.Equal(Faktur, Screen.TxtNoFaktur.Text)
        Assert.Equal(2, Screen.LJual.Items.Count)
        Assert.Equal("&Update", Screen.BtnSimpan.Text)
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnCetak.PerformClick())

        Assert.Equal(New String() {"Cetak ulang faktur . . ? ?"}, Messages.ToArray())
        Dim Slip As String = PrintedText(Before, "(?m)^" & Microsoft.VisualBasic.Right(Faktur, 4) & " +\d")
        Assert.Contains(Kode & "A", Slip)
        Assert.Equal(0, Screen.LJual.Items.Count)
        Screen.Close()
        List.Close()
    End Sub

    ''' <summary>
    ''' Hapus: an unpaid (credit) invoice opened by its number is deleted; its lines, header and
    ''' journal are gone and the stock and lots are back.
    ''' </summary>
    <Fact>
    Public Sub DeletingAnUnpaidSaleGivesStockBackAndRemovesItsJournal()
        Dim Kode As String = "H" & Unique()
        Dim Faktur As String = Terjual(Kode, False)
        Assert.Equal(3, CInt(Scalar("select stock from barang where kode_barang = '" & Kode & "A'")))
        Izin("HAPUS DATA PENJUALAN")
        Dim Screen As Penjualan = FromMenu(Of Penjualan)("Penjualan", "Faktur Penjualan")
        Screen.TxtNoFaktur.Text = Faktur
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.True(Screen.BtnHapus.Enabled)

        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnHapus.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan hapus data ini?"}, Messages.ToArray())
        Assert.Equal(0, CInt(Scalar("select count(*) from penjualan where no_faktur = '" & Faktur & "'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from penjualan_details where no_faktur = '" & Faktur & "'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from jurnal where ref_no = '" & Faktur & "'")))
        Assert.Equal(5, CInt(Scalar("select stock from barang where kode_barang = '" & Kode & "A'")))
        Assert.Equal(5, CInt(Scalar("select sisa from purchase_details where kode_barang = '" & Kode & "A'")))
        Assert.Equal(3, CInt(Scalar("select sisa from purchase_details where kode_barang = '" & Kode & "B'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Penjualan Inden: a pre-order of two items with a down payment; the order, its lines, the
    ''' payment and a balanced journal of the payment are posted, the stock stays, and the down
    ''' payment note (NOTA PANJAR) prints with the payment.
    ''' </summary>
    <Fact>
    Public Sub PreOrderWithDownPaymentPostsPaymentAndPrintsItsNote()
        Dim Kode As String = "I" & Unique()
        Dim Lot1 As Integer = Lot(Kode & "A", 5, 100000, 150000)
        Dim Lot2 As Integer = Lot(Kode & "B", 3, 40000, 60000)
        Dim Screen As Penjualan_Inden = FromMenu(Of Penjualan_Inden)("Penjualan", "Penjualan Inden")

        Jual(Screen, "SITI " & Kode, Kode & "A", Lot1, 2, Kode & "B", Lot2, 1)
        Screen.CmbGCB.SelectedItem = "TUNAI"
        Screen.CmbCB.SelectedIndex = 0
        Screen.TxtCBJlh.Text = "100000"
        Assert.Equal(New String() {"Input cara bayar lain ? ?"}, Dialogs(Sub() Press(Screen.TxtCharge, Chr(13)), {DialogResult.No}).ToArray())
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan simpan . . ? ?"}, Messages.ToArray())
        Dim Faktur As String = CStr(Scalar("select no_faktur from penjualan_inden_details where kode_barang = '" & Kode & "A'"))
        Assert.Equal(2, CInt(Scalar("select count(*) from penjualan_inden_details where no_faktur = '" & Faktur & "'")))
        Assert.Equal(360000D, CDec(Scalar("select gtotal from penjualan_inden where no_faktur = '" & Faktur & "'")))
        Assert.Equal("T", Scalar("select flag_lunas from penjualan_inden where no_faktur = '" & Faktur & "'"))
        Assert.Equal(100000D, CDec(Scalar("select bayar from pelunasan_penjualan_details where no_faktur_jual = '" & Faktur & "'")))
        AssertJurnal(Faktur, 100000D)
        Assert.Equal(5, CInt(Scalar("select stock from barang where kode_barang = '" & Kode & "A'")))
        Dim Note As String = PrintedText(Before, Kode & "B")
        Assert.Contains("NOTA PANJAR", Note)
        Assert.Contains("360.000", Note)
        Assert.Matches("TUNAI +100\.000", Note)
        Screen.Close()
    End Sub
    ''' <summary>
    ''' Retur Penjualan: the customer takes back both items of an invoice; stock and lots go up, the
    ''' return and a balanced journal (stock against cost, return against receivable) are posted and
    ''' the return slip prints.
    ''' </summary>
    <Fact>
    Public Sub CustomerReturnAgainstAnInvoiceGivesStockBackPostsJournalAndPrints()
        Dim Kode As String = "R" & Unique()
        Dim Faktur As String = Terjual(Kode, True, 1)
        Dim Customer As String = CStr(Scalar("select kode_customer from penjualan where no_faktur = '" & Faktur & "'"))
        Dim Screen As Retur_Penjualan = FromMenu(Of Retur_Penjualan)("Penjualan", "Retur Penjualan")

        Screen.TxtKdCust.Text = Customer
        Raise(Screen.TxtKdCust, "OnLeave", EventArgs.Empty)
        Assert.Equal("ANI " & Kode, Screen.TxtNamaCust.Text)
        Assert.Equal("UMUM", Screen.TxtKategori.Text)
        Screen.TxtKet.Text = "RUSAK"
        Screen.TxtNoFak.Text = Faktur
        Kembali(Screen, Kode & "A")
        Kembali(Screen, Kode & "B")
        Assert.Equal("210.000", Screen.TxtGrandTotal.Text)
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan simpan . . ? ?"}, Messages.ToArray())
        Dim Retur As String = CStr(Scalar("select no_retur_jual from retur_penjualan where no_faktur_jual = '" & Faktur & "'"))
        Assert.Equal(210000D, CDec(Scalar("select gtotal from retur_penjualan where no_retur_jual = '" & Retur & "'")))
        Assert.Equal(2, CInt(Scalar("select count(*) from retur_penjualan_details where no_retur_jual = '" & Retur & "'")))
        Assert.Equal(5, CInt(Scalar("select stock from barang where kode_barang = '" & Kode & "A'")))
        Assert.Equal(5, CInt(Scalar("select sisa from purchase_details where kode_barang = '" & Kode & "A'")))
        Assert.Equal(3, CInt(Scalar("select sisa from purchase_details where kode_barang = '" & Kode & "B'")))
        AssertJurnal(Retur, 140000D + 210000D)
        Dim Slip As String = PrintedText(Before, Retur)
        Assert.Contains("RETUR PENJUALAN", Slip)
        Assert.Contains(Kode & "B", Slip)
        Assert.Equal(0, Screen.LvItems.Items.Count)
        Screen.Close()
    End Sub
    ''' <summary>
    ''' A return of two pieces of one item and one of another puts the cost of all three pieces back
    ''' in stock in its journal (2 x 100.000 + 40.000).
    ''' </summary>
    <Fact>
    Public Sub ReturnOfSeveralPiecesPutsTheCostOfEachPieceBackInStock()
        Dim Kode As String = "Q" & Unique()
        Dim Faktur As String = Terjual(Kode, True)
        Dim Customer As String = CStr(Scalar("select kode_customer from penjualan where no_faktur = '" & Faktur & "'"))
        Dim Screen As Retur_Penjualan = FromMenu(Of Retur_Penjualan)("Penjualan", "Retur Penjualan")

        Screen.TxtKdCust.Text = Customer
        Raise(Screen.TxtKdCust, "OnLeave", EventArgs.Empty)
        Screen.TxtKet.Text = "RUSAK"
        Screen.TxtNoFak.Text = Faktur
        Kembali(Screen, Kode & "A", "2")
        Kembali(Screen, Kode & "B")
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())
        Dim Retur As String = CStr(Scalar("select no_retur_jual from retur_penjualan where no_faktur_jual = '" & Faktur & "'"))
        Assert.Equal(240000D, Persediaan(Retur))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Pelunasan Penjualan: a credit invoice is collected in full in cash, with or without a
    ''' discount and with a note holding an apostrophe; the invoice is marked paid, the settlement
    ''' and its payment are posted and the journal takes the cash and the discount against the
    ''' receivable. Deleting a cash sale's receipt (it has no journal of its own) afterwards on the
    ''' same screen leaves that journal. Opened again and updated with a new note and part of the
    ''' cash turned into a transfer of the day before, it keeps the note, the transfer's date and
    ''' the journal's total.
    ''' </summary>
    <Theory>
    <InlineData(0)>
    <InlineData(5000)>
    Public Sub CollectingACreditInvoiceMarksItPaidAndPostsCashAgainstReceivable(ByVal Diskon As Integer)
        Dim Kode As String = "P" & Unique()
        Dim Faktur As String = Terjual(Kode, False)
        Dim Tunai As String = Terjual(Kode & "T", True)
        Dim Screen As Pelunasan_Penjualan = FromMenu(Of Pelunasan_Penjualan)("Penjualan", "Pelunasan Penjualan")

        Screen.TxtKeterangan.Text = "PELUNASAN D'ARI " & Kode
        Screen.TxtNoFaktur.Text = Faktur
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal("360.000", Screen.TxtNilai.Text)
        Screen.TxtNominal.Text = CStr(Diskon)
        Screen.TxtBayar.Text = "360000"
        Assert.Equal(New String() {"Input faktur lain . . ? ?"}, Dialogs(Sub() Press(Screen.TxtBayar, Chr(13)), {DialogResult.No}).ToArray())
        Screen.CmbCB.SelectedIndex = Screen.CmbCB.FindString("TUNAI")
        Screen.TxtJumlah.Text = "360000"
        Screen.TxtKet.Text = "CASH"
        Assert.Equal(New String() {"Input cara bayar lain . . ? ?"}, Dialogs(Sub() Press(Screen.TxtKet, Chr(13)), {DialogResult.No}).ToArray())
        Dim Pelunasan As String = Screen.TxtNoVal.Text
        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan simpan data pelunasan ini . . ? ?"}, Messages.ToArray())
        Assert.Equal("Y", Scalar("select flag_lunas from penjualan where no_faktur = '" & Faktur & "'"))
        Assert.Equal(360000D, CDec(Scalar("select bayar from pelunasan_penjualan_details where no_pelunasan = '" & Pelunasan & "' and no_faktur_jual = '" & Faktur & "'")))
        Assert.Equal("TUNAI", Scalar("select cara_bayar from pelunasan_penjualan_bayar where no_pelunasan = '" & Pelunasan & "'"))
        Assert.Equal("PELUNASAN D'ARI " & Kode, Scalar("select keterangan from pelunasan_penjualan where no_pelunasan = '" & Pelunasan & "'"))
        AssertJurnal(Pelunasan, 360000D + Diskon)
        Assert.Equal(360000D, CDec(Scalar("select b.debit from jurnal as a inner join detail_jurnal as b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Pelunasan & "' and b.kode_account = '110100'")))
        Assert.Equal(360000D + Diskon, CDec(Scalar("select b.kredit from jurnal as a inner join detail_jurnal as b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Pelunasan & "' and b.keterangan = 'PIUTANG : " & Faktur & "'")))
        Assert.Equal(0, Screen.LFaktur.Items.Count)

        Screen.TxtNoVal.Text = CStr(Scalar("select no_pelunasan from pelunasan_penjualan_details where no_faktur_jual = '" & Tunai & "'"))
        Raise(Screen.TxtNoVal, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {"Anda yakin akan hapus data pelunasan ini . . ! !"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Assert.Equal(0, CInt(Scalar("select count(*) from pelunasan_penjualan_details where no_faktur_jual = '" & Tunai & "'")))
        AssertJurnal(Pelunasan, 360000D + Diskon)

        Screen.TxtNoVal.Text = Pelunasan
        Raise(Screen.TxtNoVal, "OnLeave", EventArgs.Empty)
        Screen.TxtKeterangan.Text = "LUNAS D'ARI " & Kode
        Screen.LPembayaran.Items(0).Focused = True
        Raise(Screen.LPembayaran, "OnDoubleClick", EventArgs.Empty)
        Screen.TxtJumlah.Text = "160000"
        Dialogs(Sub() Press(Screen.TxtKet, Chr(13)), {DialogResult.Yes})
        Screen.CmbCB.SelectedIndex = Screen.CmbCB.FindString("TRANSFER")
        Screen.TglBayar.Value = Now.Date.AddDays(-1)
        Screen.TxtJumlah.Text = "200000"
        Dialogs(Sub() Press(Screen.TxtKet, Chr(13)), {DialogResult.No})
        Assert.Equal(New String() {"Anda yakin akan simpan data pelunasan ini . . ? ?"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal("LUNAS D'ARI " & Kode, Scalar("select keterangan from pelunasan_penjualan where no_pelunasan = '" & Pelunasan & "'"))
        Assert.Equal(Now.Date.AddDays(-1), CDate(Scalar("select tanggal from pelunasan_penjualan_bayar where no_pelunasan = '" & Pelunasan & "' and cara_bayar = 'TRANSFER BANK'")))
        AssertJurnal(Pelunasan, 360000D + Diskon)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Jurnal Pemindahan Dana: the EDC report of the day lists a card (EDC) receipt at its amount;
    ''' it is found for the branch and group, ticked and moved to the bank; the receipt is marked
    ''' moved and the journal puts the amount less the card charge in the bank and the charge in
    ''' its cost account.
    ''' </summary>
    <Fact>
    Public Sub CardReceiptIsMovedToTheBankLessItsCharge()
        Dim Kode As String = "E" & Unique()
        Dim Lot1 As Integer = Lot(Kode & "A", 5, 100000, 150000)
        Dim Lot2 As Integer = Lot(Kode & "B", 3, 40000, 60000)
        ExecuteSql("insert into bank_masuk (kode_perusahaan, kode_account, inisial) select '001', '110200', 'BM01' where not exists (select 1 from bank_masuk where kode_perusahaan = '001' and kode_account = '110200')")
        Dim Sale As Penjualan = FromMenu(Of Penjualan)("Penjualan", "Faktur Penjualan")
        Jual(Sale, "EDI " & Kode, Kode & "A", Lot1, 2, Kode & "B", Lot2, 1)
        Bayar(Sale, "EDC")
        Sale.CmbJPenj.SelectedItem = "TOKO"
        Dialogs(Sub() Sale.BtnSimpan.PerformClick())
        Sale.Close()
        Dim Faktur As String = CStr(Scalar("select no_faktur from penjualan_details where kode_barang = '" & Kode & "A'"))
        Dim Screen As Jurnal_Pemindahan_Dana = FromMenu(Of Jurnal_Pemindahan_Dana)("Penjualan", "Jurnal Pemindahan Dana")

        Screen.BtnCetak1.PerformClick()
        Dim Edc As DataRow = Rows("select total, total_bayar from laporan_daftar_piutang_edc where no_faktur = '" & Faktur & "'").Rows(0)
        Assert.Equal(New Decimal() {360000D, 360000D}, New Decimal() {CDec(Edc("total")), CDec(Edc("total_bayar"))})
        IxsaDex.My.MyProject.Forms.Print_Form.Close()
        Screen.CmbSO.SelectedItem = "PST"
        Screen.CmbGCB.SelectedItem = "EDC"
        Screen.BtnCari.PerformClick()
        Screen.Lv1.Items.Cast(Of ListViewItem)().Single(Function(I) I.Text.Contains(Faktur)).Checked = True
        Assert.Equal("356.400,00", Screen.TxtGT.Text)
        Screen.CmbAcc.SelectedIndex = Screen.CmbAcc.FindString("110200")
        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan simpan jurnal ini?"}, Messages.ToArray())
        Dim Terima As DataTable = Rows("select b.kode_pindah, b.ka_tujuan from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on a.no_pelunasan = b.no_pelunasan where a.no_faktur_jual = '" & Faktur & "'")
        Dim Pindah As String = CStr(Terima.Rows(0)("kode_pindah"))
        Assert.Equal("110200", Terima.Rows(0)("ka_tujuan"))
        AssertJurnal(Pindah, 360000D)
        Dim Debit As DataTable = Rows("select b.kode_account, b.debit from jurnal as a inner join detail_jurnal as b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Pindah & "' and b.debit <> 0 order by b.kode_account")
        Assert.Equal(356400D, CDec(Debit.Rows(0)("debit")))
        Assert.Equal("610100", Debit.Rows(1)("kode_account"))
        Assert.Equal(3600D, CDec(Debit.Rows(1)("debit")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Jurnal Pemindahan Dana: a moved card receipt that paid two invoices opens again by its code
    ''' as one line and is updated to another account; the journal keeps the receipt's amount and
    ''' puts it, less the charge, in the account now chosen.
    ''' </summary>
    <Fact>
    Public Sub MovedCardReceiptOfTwoInvoicesIsUpdatedToAnotherAccount()
        Dim Kode As String = "VJ" & Unique()
        Exec("insert into pelunasan_penjualan (kode_perusahaan, no_pelunasan, tanggal, keterangan, user_validasi) values ('001', @p0, @p1, '', 'ADMIN')", Kode, DateTime.Today)
        Exec("insert into pelunasan_penjualan_details (kode_perusahaan, no_pelunasan, no_faktur_jual, tgl_faktur_jual, nama, total, bayar, urutan) values ('001', @p0, @p1, @p2, 'ANI', 200000, 200000, 1), ('001', @p0, @p3, @p2, 'ANI', 160000, 160000, 2)", Kode, Kode & "A", DateTime.Today, Kode & "B")
        Exec("insert into pelunasan_penjualan_bayar (kode_perusahaan, no_pelunasan, no_bayar, tanggal, cara_bayar, total, persen_charge, charge, kode_account, kode_stock_owner) values ('001', @p0, 1, @p1, 'EDC BANK', 360000, 1, 3600, '110600', 'PST')", Kode, DateTime.Today)
        Izin("UPDATE DATA JURNAL PEMINDAHAN DANA")
        ExecuteSql("insert into bank_masuk (kode_perusahaan, kode_account, inisial) select '001', '110200', 'BM01' where not exists (select 1 from bank_masuk where kode_perusahaan = '001' and kode_account = '110200')")
        ExecuteSql("insert into bank_masuk (kode_perusahaan, kode_account, inisial) select '001', '110100', 'KS01' where not exists (select 1 from bank_masuk where kode_perusahaan = '001' and kode_account = '110100')")
        Dim Screen As Jurnal_Pemindahan_Dana = FromMenu(Of Jurnal_Pemindahan_Dana)("Penjualan", "Jurnal Pemindahan Dana")
        Screen.CmbSO.SelectedItem = "PST"
        Screen.CmbGCB.SelectedItem = "EDC"
        Screen.BtnCari.PerformClick()
        Screen.Lv1.Items.Cast(Of ListViewItem)().Single(Function(I) I.SubItems(1).Text = Kode).Checked = True
        Screen.CmbAcc.SelectedIndex = Screen.CmbAcc.FindString("110200")
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())
        Dim Pindah As String = CStr(Scalar("select kode_pindah from pelunasan_penjualan_bayar where no_pelunasan = '" & Kode & "'"))

        Screen.TxtKdPindah.Text = Pindah
        Screen.BtnCariKP.PerformClick()
        Assert.Equal(1, Screen.Lv1.Items.Count)
        Assert.Equal("356.400,00", Screen.TxtGT.Text)
        Screen.CmbAcc.SelectedIndex = Screen.CmbAcc.FindString("110100")
        Assert.Equal(New String() {"Anda yakin akan simpan jurnal ini?"}, Dialogs(Sub() Screen.BtnUpdate.PerformClick()).ToArray())
        AssertJurnal(Pindah, 360000D)
        Assert.Equal(356400D, CDec(Scalar("select b.debit from jurnal as a inner join detail_jurnal as b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Pindah & "' and b.kode_account = '110100'")))
        Screen.Close()
    End Sub
    ''' <summary>
    ''' Every screen of the Penjualan menu opens from its entry without a message, and the lists of
    ''' pre-orders and returns search the day.
    ''' </summary>
    <Fact>
    Public Sub EverySalesScreenOpensFromItsMenu()
        Dim Screens As New List(Of Form) From {
            FromMenu(Of Penjualan)("Penjualan", "Faktur Penjualan"),
            FromMenu(Of Penjualan_Display)("Penjualan", "Daftar Penjualan"),
            FromMenu(Of Penjualan_Inden)("Penjualan", "Penjualan Inden"),
            FromMenu(Of Penjualan_Inden_Display)("Penjualan", "Daftar Penjualan Inden"),
            FromMenu(Of Retur_Penjualan)("Penjualan", "Retur Penjualan"),
            FromMenu(Of Retur_Penjualan_Display)("Penjualan", "Daftar Retur Penjualan"),
            FromMenu(Of Pelunasan_Penjualan)("Penjualan", "Pelunasan Penjualan"),
            FromMenu(Of Jurnal_Pemindahan_Dana)("Penjualan", "Jurnal Pemindahan Dana"),
            FromMenu(Of Pendapatan_Lain)("Penjualan", "Pendapatan Lain")}

        Assert.All(Screens, Sub(F) Assert.True(F.Visible))
        Assert.Empty(Dialogs(Sub() DirectCast(Screens(3), Penjualan_Inden_Display).BtnCari.PerformClick()))
        Assert.Empty(Dialogs(Sub() DirectCast(Screens(5), Retur_Penjualan_Display).BtnCari.PerformClick()))
        Screens.ForEach(Sub(F) F.Close())
    End Sub

    ''' <summary>
    ''' The entry checks of a sale and a pre-order: no items, a quantity past the lot's stock, a
    ''' cash sale not paid in full, a pre-order without a customer; nothing is saved.
    ''' </summary>
    <Fact>
    Public Sub SalesAndPreOrdersRefuseIncompleteEntries()
        Dim Kode As String = "K" & Unique()
        Dim Lot1 As Integer = Lot(Kode & "A", 5, 100000, 150000)
        Dim Screen As Penjualan = FromMenu(Of Penjualan)("Penjualan", "Faktur Penjualan")
        Screen.TxtNamaCust.Text = "KURANG " & Kode
        Press(Screen.TxtNamaCust, Chr(13))
        Screen.CmbJPenj.SelectedItem = "TOKO"
        Assert.Equal(New String() {"Item yang dibeli belum diisi . . ! !"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())

        Screen.TxtScan.Text = CStr(Lot1)
        Press(Screen.TxtScan, Chr(13))
        Screen.TxtJlh.Text = "6"
        Assert.Equal(New String() {"Stock tidak mencukupi . . ! !"}, Dialogs(Sub() Raise(Screen.TxtJlh, "OnLeave", EventArgs.Empty)).ToArray())
        Assert.Equal("0", Screen.TxtJlh.Text)
        Baris(Screen, 2)
        Screen.CmbGCB.SelectedItem = "TUNAI"
        Screen.CmbCB.SelectedIndex = 0
        Screen.TxtCBJlh.Text = "100000"
        Dialogs(Sub() Press(Screen.TxtCharge, Chr(13)), {DialogResult.No})
        Assert.Equal(New String() {"Jumlah bayar tidak sama dengan grand total . . ! !"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal(0, CInt(Scalar("select count(*) from penjualan_details where kode_barang = '" & Kode & "A'")))
        Screen.Close()

        Dim Inden As Penjualan_Inden = FromMenu(Of Penjualan_Inden)("Penjualan", "Penjualan Inden")
        Assert.Equal(New String() {"Customer harus diisi . . ! !"}, Dialogs(Sub() Inden.BtnSimpan.PerformClick()).ToArray())
        Inden.Close()
    End Sub

    ''' <summary>
    ''' A paid invoice is not deleted (its settlement goes first), and deleting needs the
    ''' permission.
    ''' </summary>
    <Fact>
    Public Sub PaidSaleIsNotDeletedAndDeletingNeedsThePermission()
        Dim Kode As String = "L" & Unique()
        Dim Faktur As String = Terjual(Kode, True)
        Izin("HAPUS DATA PENJUALAN")
        Dim Screen As Penjualan = FromMenu(Of Penjualan)("Penjualan", "Faktur Penjualan")
        Screen.TxtNoFaktur.Text = Faktur
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)

        Assert.Equal(New String() {"Faktur ini sudah lunas, batalkan dahulu pelunasannya" & vbCr & "setelah itu faktur baru dapat dihapus."}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        ExecuteSql("delete from auth_center where userid = 'ADMIN' and auth_name = 'HAPUS DATA PENJUALAN'")
        Try
            Assert.Equal(New String() {"Anda tidak memiliki otorisasi untuk melakukan " & vbCr & "HAPUS DATA PENJUALAN!"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Finally
            Izin("HAPUS DATA PENJUALAN")
        End Try
        Assert.Equal(2, CInt(Scalar("select count(*) from penjualan_details where no_faktur = '" & Faktur & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' A return needs a known customer, the invoice number before the item, an item of that
    ''' customer's invoice, and an invoice not returned before.
    ''' </summary>
    <Fact>
    Public Sub ReturnNeedsAKnownCustomerAnItemOfTheirInvoiceAndOneReturnPerInvoice()
        Dim Kode As String = "M" & Unique()
        Dim Faktur As String = Terjual(Kode, True, 1)
        Dim Customer As String = CStr(Scalar("select kode_customer from penjualan where no_faktur = '" & Faktur & "'"))
        Dim Screen As Retur_Penjualan = FromMenu(Of Retur_Penjualan)("Penjualan", "Retur Penjualan")

        Screen.TxtKdCust.Text = "TIDAKADA"
        Assert.Equal(New String() {"Kode customer tidak ditemukan . . ! !"}, Dialogs(Sub() Raise(Screen.TxtKdCust, "OnLeave", EventArgs.Empty)).ToArray())
        Assert.Equal("", Screen.TxtKdCust.Text)
        Assert.Equal(New String() {"Nomor faktur penjualan harus diisi terlebih dahulu."}, Dialogs(Sub() Screen.TxtKdBarang.Text = Kode & "A").ToArray())

        ExecuteSql("insert into customers (kode_perusahaan, kode_kategori, kode_customer, nama, kode_account_piutang, blacklist) values ('001', 'UMUM', @k, 'PELANGGAN LAIN', '110300', 'T')", New SqlParameter("@k", "C" & Kode))
        Screen.TxtKdCust.Text = "C" & Kode
        Raise(Screen.TxtKdCust, "OnLeave", EventArgs.Empty)
        Screen.TxtNoFak.Text = Faktur
        Screen.TxtKdBarang.Text = Kode & "A"
        Screen.LBarang.Items(0).Focused = True
        Raise(Screen.LBarang, "OnDoubleClick", EventArgs.Empty)
        Screen.TxtJlh.Text = "1"
        Assert.Equal(New String() {"Barang yang anda input tidak ada " & vbCr & "di dalam faktur penjualan . . ! !"}, Dialogs(Sub() Press(Screen.TxtNominal, Chr(13))).ToArray())

        Screen.TxtKdCust.Text = Customer
        Raise(Screen.TxtKdCust, "OnLeave", EventArgs.Empty)
        ExecuteSql("insert into retur_penjualan (kode_perusahaan, no_retur_jual, no_faktur_jual) values ('001', @r, @f)", New SqlParameter("@r", "X" & Kode), New SqlParameter("@f", Faktur))
        Assert.Equal(New String() {"Nomor faktur penjualan sudah pernah dilakukan retur."}, Dialogs(Sub() Press(Screen.TxtNominal, Chr(13))).ToArray())
        Assert.Equal(0, Screen.LvItems.Items.Count)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Collecting refuses an unknown invoice and a payment above what is owed, and saves only when
    ''' the payments equal what is collected.
    ''' </summary>
    <Fact>
    Public Sub CollectingRefusesOverpaymentAndPaymentsUnequalToTheInvoices()
        Dim Kode As String = "N" & Unique()
        Dim Faktur As String = Terjual(Kode, False)
        Dim Screen As Pelunasan_Penjualan = FromMenu(Of Pelunasan_Penjualan)("Penjualan", "Pelunasan Penjualan")

        Screen.TxtNoFaktur.Text = "TIDAKADA"
        Assert.Equal(New String() {"No faktur tidak ditemukan . . ! !"}, Dialogs(Sub() Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)).ToArray())
        Screen.TxtNoFaktur.Text = Faktur
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Screen.TxtBayar.Text = "400000"
        Assert.Equal(New String() {"Jumlah bayar anda tidak boleh lebih dari nilai piutang . . ! !"}, Dialogs(Sub() Press(Screen.TxtBayar, Chr(13))).ToArray())
        Screen.TxtBayar.Text = "200000"
        Assert.Equal(New String() {"Jumlah bayar anda kurang dari nilai piutang, lanjut . . ? ?", "Input faktur lain . . ? ?"}, Dialogs(Sub() Press(Screen.TxtBayar, Chr(13)), {DialogResult.Yes, DialogResult.No}).ToArray())
        Screen.CmbCB.SelectedIndex = Screen.CmbCB.FindString("TUNAI")
        Screen.TxtJumlah.Text = "100000"
        Dialogs(Sub() Press(Screen.TxtKet, Chr(13)), {DialogResult.No})

        Assert.Equal(New String() {"Total nilai faktur yang dilunasi dengan pembayaran tidak sama . . ! !"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal("T", Scalar("select flag_lunas from penjualan where no_faktur = '" & Faktur & "'"))
        Assert.Equal(0, CInt(Scalar("select count(*) from pelunasan_penjualan_details where no_faktur_jual = '" & Faktur & "'")))
        Screen.Close()
    End Sub

    ''' <summary>Moving funds needs the bank account and at least one ticked receipt.</summary>
    <Fact>
    Public Sub MovingFundsNeedsTheBankAccountAndATickedReceipt()
        Dim Screen As Jurnal_Pemindahan_Dana = FromMenu(Of Jurnal_Pemindahan_Dana)("Penjualan", "Jurnal Pemindahan Dana")
        Assert.Equal(New String() {"Kode account tujuan harus diisi . . ! !"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        ExecuteSql("insert into bank_masuk (kode_perusahaan, kode_account, inisial) select '001', '110200', 'BM01' where not exists (select 1 from bank_masuk where kode_perusahaan = '001' and kode_account = '110200')")
        Screen.BtnRefresh.PerformClick()
        Screen.CmbAcc.SelectedIndex = Screen.CmbAcc.FindString("110200")
        Assert.Equal(New String() {"Data item yang dipindah jurnal belum dicetang ! !"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Screen.Close()
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' One item of the invoice back: its code brings up the invoice's lines, the line is picked,
    ''' one piece (or Jumlah), Enter on the nominal discount adds it.
    ''' </summary>
    Private Shared Sub Kembali(ByVal Screen As Retur_Penjualan, ByVal Kode As String, Optional ByVal Jumlah As String = "1")
        Screen.TxtKdBarang.Text = Kode
        Screen.LBarang.Items.Cast(Of ListViewItem)().First(Function(I) I.Text = Kode).Focused = True
        Raise(Screen.LBarang, "OnDoubleClick", EventArgs.Empty)
        Screen.TxtJlh.Text = Jumlah
        Assert.Equal(New String() {"Input data item lain . . ? ?"}, Dialogs(Sub() Press(Screen.TxtNominal, Chr(13))).ToArray())
    End Sub

    ''' <summary>
    ''' A sale made on Faktur Penjualan of Jumlah1 pieces of Kode A (lot of 5) and 1 of Kode B (lot of 3)
    ''' to a new walk-in customer, paid in cash or left on credit; returns its number.
    ''' </summary>
    Private Shared Function Terjual(ByVal Kode As String, ByVal Tunai As Boolean, Optional ByVal Jumlah1 As Integer = 2) As String
        Dim Lot1 As Integer = Lot(Kode & "A", 5, 100000, 150000)
        Dim Lot2 As Integer = Lot(Kode & "B", 3, 40000, 60000)
        Dim Screen As Penjualan = FromMenu(Of Penjualan)("Penjualan", "Faktur Penjualan")
        Jual(Screen, "ANI " & Kode, Kode & "A", Lot1, Jumlah1, Kode & "B", Lot2, 1)
        If Tunai Then
            Bayar(Screen, "TUNAI")
        Else
            Screen.CmbJTrans.SelectedIndex = 1
            Screen.CmbJT.SelectedIndex = 30
        End If
        Screen.CmbJPenj.SelectedItem = "TOKO"
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())
        Screen.Close()
        Return CStr(Scalar("select no_faktur from penjualan_details where kode_barang = '" & Kode & "A'"))
    End Function

    ''' <summary>Grants the logged-in user (ADMIN) a permission that Grant_Oto checks.</summary>
    Private Shared Sub Izin(ByVal Nama As String)
        ExecuteSql("insert into auth_center (kode_perusahaan, userid, group_name, auth_name) select '001', 'ADMIN', 'PENJUALAN', @n where not exists (select 1 from auth_center where kode_perusahaan = '001' and userid = 'ADMIN' and auth_name = @n)", New SqlParameter("@n", Nama))
    End Sub

    ''' <summary>
    ''' An item of branch PST (type JAM, brand CASIO) bought this month in one lot of Jumlah pieces
    ''' at Harga, sold at HargaJual; returns the lot's serial (purchase_details.urut). The rows a
    ''' sale reads around it (type, sales person, kind of sale) are made when missing.
    ''' </summary>
    Private Shared Function Lot(ByVal Kode As String, ByVal Jumlah As Integer, ByVal Harga As Decimal, ByVal HargaJual As Decimal) As Integer
        If String.IsNullOrEmpty(UserName) Then Login()
        Dim Modal As String = Dekripsi(EncryptKey, CStr(Harga))
        Dim Faktur As String = DateTime.Now.ToString("yyMMdd") & "PI" & Kode
        ExecuteSql("insert into jenis_barang (kode_perusahaan, kode_jenis, keterangan, flag_value, aktif) select '001', 'JAM', 'JAM TANGAN', 'Y', 'Y' where not exists (select 1 from jenis_barang where kode_perusahaan = '001' and kode_jenis = 'JAM')")
        ExecuteSql("insert into sales (kode_perusahaan, kode_sales, nama, aktif) select '001', 'SLS1', 'SALES SATU', 'Y' where not exists (select 1 from sales where kode_perusahaan = '001' and kode_sales = 'SLS1')")
        ExecuteSql("insert into jenis_penjualan (kode_perusahaan, jenis_penjualan) select '001', 'TOKO' where not exists (select 1 from jenis_penjualan where kode_perusahaan = '001' and jenis_penjualan = 'TOKO')")
        ExecuteSql("insert into purchase (kode_perusahaan, no_faktur, tanggal, kode_supplier, userid) values ('001', @f, dateadd(hh, -2, getdate()), 'SUP', 'ADMIN')", New SqlParameter("@f", Faktur))
        ExecuteSql("insert into barang (kode_perusahaan, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, harga_beli, harga_jual, stock, aktif, garansi, garansi_baterai) " &
                "values ('001', 'PST', 'JAM', 'CASIO', 'PRIA', @k, @m, 'SUP', @h, @hj, @j, 'Y', '0', '0')",
                New SqlParameter("@k", Kode), New SqlParameter("@m", Modal), New SqlParameter("@h", Harga), New SqlParameter("@hj", HargaJual), New SqlParameter("@j", Jumlah))
        ExecuteSql("insert into purchase_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, jumlah, harga, harga_jual, sisa, tgl_beli, counter) " &
                "values ('001', @f, 'PST', 'JAM', 'CASIO', 'PRIA', @k, @m, 'SUP', @j, @h, @hj, @j, getdate(), 0)",
                New SqlParameter("@f", Faktur), New SqlParameter("@k", Kode), New SqlParameter("@m", Modal), New SqlParameter("@h", Harga), New SqlParameter("@hj", HargaJual), New SqlParameter("@j", Jumlah))
        Return CInt(Scalar("select urut from purchase_details where kode_barang = '" & Kode & "'"))
    End Function

    ''' <summary>
    ''' The counter entry of a sale: the customer's name (Enter makes a walk-in customer), then per
    ''' item its code picked from the lot list or its lot serial scanned, the quantity and the sales
    ''' person, Enter on the discount box adding the line.
    ''' </summary>
    Private Shared Sub Jual(ByVal Screen As Form, ByVal Nama As String, ByVal Kode1 As String, ByVal Lot1 As Integer, ByVal Jumlah1 As Integer, ByVal Kode2 As String, ByVal Lot2 As Integer, ByVal Jumlah2 As Integer)
        ControlNamed(Screen, "TxtNamaCust").Text = Nama
        Press(ControlNamed(Screen, "TxtNamaCust"), Chr(13))
        ControlNamed(Screen, "TxtKdBarang").Text = Kode1
        Dim LotList As ListView = ControlNamed(Screen, "LBarang")
        LotList.Items.Cast(Of ListViewItem)().First(Function(I) I.SubItems(10).Text = CStr(Lot1)).Focused = True
        Raise(LotList, "OnDoubleClick", EventArgs.Empty)
        Baris(Screen, Jumlah1)
        ControlNamed(Screen, "TxtScan").Text = CStr(Lot2)
        Press(ControlNamed(Screen, "TxtScan"), Chr(13))
        Assert.Equal(Kode2, ControlNamed(Screen, "TxtKdBarang").Text)
        Baris(Screen, Jumlah2)
    End Sub

    Private Shared Sub Baris(ByVal Screen As Form, ByVal Jumlah As Integer)
        ControlNamed(Screen, "TxtJlh").Text = CStr(Jumlah)
        DirectCast(ControlNamed(Screen, "CmbSales"), ComboBox).SelectedItem = "SLS1"
        Assert.Equal(New String() {"Input data item lain . . ? ?"}, Dialogs(Sub() Press(ControlNamed(Screen, "ChkDisc"), Chr(13))).ToArray())
    End Sub

    ''' <summary>What is left to pay, paid in the first way of a payment group.</summary>
    Private Shared Sub Bayar(ByVal Screen As Form, ByVal Group As String)
        DirectCast(ControlNamed(Screen, "CmbGCB"), ComboBox).SelectedItem = Group
        DirectCast(ControlNamed(Screen, "CmbCB"), ComboBox).SelectedIndex = 0
        Assert.Equal(New String() {"Input cara bayar lain ? ?"}, Dialogs(Sub() Press(ControlNamed(Screen, "TxtCharge"), Chr(13)), {DialogResult.No}).ToArray())
    End Sub

    ''' <summary>A control of a screen by its name.</summary>
    Private Shared Function ControlNamed(ByVal Screen As Form, ByVal Name As String) As Control
        Return Screen.Controls.Find(Name, True)(0)
    End Function

    ''' <summary>The cost put back in stock by a return's journal (its PERSEDIAAN debit).</summary>
    Private Shared Function Persediaan(ByVal Retur As String) As Decimal
        Return CDec(Scalar("select b.debit from jurnal as a inner join detail_jurnal as b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Retur & "' and b.keterangan = 'PERSEDIAAN|" & Retur & "'"))
    End Function

    ''' <summary>The journal of Ref is posted and balances at Total on each side.</summary>
    Private Shared Sub AssertJurnal(ByVal Ref As String, ByVal Total As Decimal)
        Dim Sums As DataTable = Rows("select sum(b.debit) as d, sum(b.kredit) as k from jurnal as a inner join detail_jurnal as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_voucher = b.kode_voucher where a.ref_no = '" & Ref & "'")
        Assert.Equal(Total, CDec(Sums.Rows(0)("d")))
        Assert.Equal(Total, CDec(Sums.Rows(0)("k")))
    End Sub

#End Region
End Class
