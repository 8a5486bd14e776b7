Imports System.Data.SqlClient

''' <summary>
''' Purchasing and payables (menu "Pembelian"): orders, receipts, returns to suppliers, payment
''' plans, supplier payments and payment requests, each done on a screen as a user does it.
''' </summary>
Public Class PurchasingTests

    ''' <summary>
    ''' Purchase Pre Order: a supplier picked by code, two items picked from the lookup list with
    ''' their quantities, saved; the order and its lines are written and its form is handed to the
    ''' viewer. An order without items is refused first.
    ''' </summary>
    <Fact>
    Public Sub PreOrderOfTwoItemsIsSavedAndPrinted()
        Dim Screen As Purchase_Preorder = FromMenu(Of Purchase_Preorder)("Pembelian", "Purchase Pre Order")
        Dim Supplier As String = NewSupplier()
        Dim First As String = NewItem(Supplier, 0, 100000, 150000)
        Dim Second As String = NewItem(Supplier, 0, 20000, 30000)
        PickSupplier(Screen.TxtKdSupplier, Supplier)
        Assert.Equal(New String() {"Item yang dibeli belum diisi . . ! !"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        PickItem(Screen.TxtKdBarang, Screen.LvBarang, First, Screen.TxtJlh, 2)
        PickItem(Screen.TxtKdBarang, Screen.LvBarang, Second, Screen.TxtJlh, 5)
        Dim Number As String = Screen.TxtNoFaktur.Text
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal(300000.0, CDbl(Scalar("select gtotal - ppn from purchase_preorder where no_faktur = '" & Number & "'")))
        Assert.Equal(New Integer() {2, 5}, Column(Of Integer)("select jumlah from purchase_preorder_details where no_faktur = '" & Number & "' order by urut"))
        Assert.IsType(Of Purchase_Preorder_Faktur)(Shown())
        Assert.Contains(Number, Shown().RecordSelectionFormula)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Purchase Order, then Otorisasi Purchase Order: an order of two items (one with a 10%
    ''' discount) is saved and printed; it is approved from the list's menu and turned into a
    ''' purchase invoice (priced with the items' own discounts, none here), which writes the
    ''' invoice and its lots, raises the stock, lowers what is left on the order, posts a balanced
    ''' journal and prints the invoice. A line without a quantity is refused first.
    ''' </summary>
    <Fact>
    Public Sub OrderIsApprovedAndTurnedIntoAPurchaseInvoice()
        Dim Order As Purchase_Order = FromMenu(Of Purchase_Order)("Pembelian", "Purchase Order")
        Grant("Otorisasi Purchase Order", "SIMPAN PURCHASE INVOICE")
        Dim Supplier As String = NewSupplier()
        Dim First As String = NewItem(Supplier, 1, 100000, 150000)
        Dim Second As String = NewItem(Supplier, 0, 20000, 30000)
        PickSupplier(Order.TxtKdSupplier, Supplier)
        Order.TxtKdBarang.Text = First
        DoubleClick(Order.LvBarang, Order.LvBarang.Items(0))
        Assert.Equal(New String() {"Jumlah harus diisi . . ! !"}, Dialogs(Sub() Press(Order.TxtNominal, Chr(13))).ToArray())
        Order.TxtDisc1.Text = "10"
        PickItem(Order.TxtKdBarang, Order.LvBarang, First, Order.TxtJlh, 2, Order.TxtNominal)
        PickItem(Order.TxtKdBarang, Order.LvBarang, Second, Order.TxtJlh, 5, Order.TxtNominal)
        Assert.Equal("280.000", Order.TxtSubTotal.Text)
        Dim Number As String = Order.TxtNoFaktur.Text
        Dialogs(Sub() Order.BtnSimpan.PerformClick())
        Assert.Equal(New Double() {180000, 100000}, Column(Of Double)("select total from purchase_order_details where no_faktur = '" & Number & "' order by urut"))
        Assert.IsType(Of Purchase_Order_Faktur)(Shown())
        Order.Close()

        Dim Approval As Purchase_Order_Otorisasi = FromMenu(Of Purchase_Order_Otorisasi)("Pembelian", "Otorisasi Purchase Order")
        Approval.BtnTampil.PerformClick()
        Select_(Approval.LvPO, Number)
        Dialogs(Sub() Approval.OtorisasiToolStripMenuItem.PerformClick())
        Assert.Equal("Y", Scalar("select otorisasi1 from purchase_order where no_faktur = '" & Number & "'"))
        Select_(Approval.LvPO, Number)
        Raise(Approval.LvPO, "OnClick", EventArgs.Empty)
        Approval.BtnChkAll.PerformClick()
        Approval.TxtNoInv.Text = "INV-" & Number
        Dim Messages As List(Of String) = Dialogs(Sub() Approval.BtnUpdate.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan update ke pembelian . . ? ?"}, Messages.ToArray())
        Dim Invoice As String = CStr(Scalar("select no_faktur from purchase where no_faktur_po = '" & Number & "' and kode_supplier = '" & Supplier & "'"))
        Assert.Equal(New Integer() {2, 5}, Column(Of Integer)("select sisa from purchase_details where no_faktur = '" & Invoice & "' order by urut"))
        Assert.Equal(3, CInt(Scalar("select stock from barang where kode_barang = '" & First & "'")))
        Assert.Equal(0, CInt(Scalar("select sum(sisa) from purchase_order_details where no_faktur = '" & Number & "'")))
        Assert.Equal(New Double() {333000, 333000}, Column(Of Double)("select sum(b.debit) from jurnal a inner join detail_jurnal b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Invoice & "' union all select sum(b.kredit) from jurnal a inner join detail_jurnal b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Invoice & "'"))
        Assert.IsType(Of Purchase_Invoice)(Shown())
        Approval.Close()
    End Sub

    ''' <summary>
    ''' Stock In: goods received from a supplier without an order. Two items with their prices and
    ''' quantities are saved; the receipt, a purchase with its lots (remaining = quantity) and the
    ''' raised stock are written and the receipt is printed. A receipt without a supplier is
    ''' refused first.
    ''' </summary>
    <Fact>
    Public Sub GoodsReceivedWithoutOrderBecomeLotsAndStock()
        Dim Screen As Stock_In = FromMenu(Of Stock_In)("Pembelian", "Stock In")
        Dim Supplier As String = NewSupplier()
        Dim First As String = NewItem(Supplier, 0, 100000, 150000)
        Dim Second As String = NewItem(Supplier, 0, 20000, 30000)

        Screen.TxtKdBarang.Text = First
        DoubleClick(Screen.LvBarang, Screen.LvBarang.Items(0))
        Screen.TxtJlh.Text = "2"
        Assert.Equal(New String() {"Kode supplier harus diisi . . ! !"}, Dialogs(Sub() Press(Screen.TxtJlh, Chr(13))).ToArray())
        PickSupplier(Screen.TxtKdSupplier, Supplier)
        Screen.TxtKet.Text = "TERIMA TANPA PO"
        PickItem(Screen.TxtKdBarang, Screen.LvBarang, First, Screen.TxtJlh, 2)
        Screen.TxtKdBarang.Text = Second
        DoubleClick(Screen.LvBarang, Screen.LvBarang.Items(0))
        Screen.TxtHBeli.Text = "25000"
        Screen.TxtJlh.Text = "4"
        Dialogs(Sub() Press(Screen.TxtJlh, Chr(13)))
        Assert.Equal("300.000", Screen.TxtSubTotal.Text)
        Dim Number As String = Screen.TxtNoFaktur.Text
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal("TERIMA TANPA PO", Scalar("select keterangan from stock_in where no_faktur = '" & Number & "'"))
        Assert.Equal(300000.0, CDbl(Scalar("select gtotal from purchase where no_faktur = '" & Number & "'")))
        Assert.Equal(New Integer() {2, 4}, Column(Of Integer)("select sisa from purchase_details where no_faktur = '" & Number & "' order by urut"))
        Assert.Equal(New Integer() {2, 4}, Column(Of Integer)("select stock from barang where kode_supplier = '" & Supplier & "' order by kode_barang"))
        Assert.IsType(Of Stock_In_Faktur)(Shown())
        Assert.Contains(Number, Shown().RecordSelectionFormula)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Retur Pembelian, then Retur Pembelian Kembali: two items of a purchase go back to the
    ''' supplier to be replaced; the return and its lines are written, stock and the lots'
    ''' remaining quantities go down, the payable is debited against stock in a balanced journal
    ''' and the return is printed; the return is found in Daftar Retur Pembelian and opens there.
    ''' When the goods come back (one item, then the other, each receipt a document with its header),
    ''' the return is marked so and stock and lots go up again. A return whose kind is not chosen is
    ''' refused first.
    ''' </summary>
    <Fact>
    Public Sub ReturnToSupplierGoesBackAndComesBack()
        Dim Screen As Retur_Pembelian = FromMenu(Of Retur_Pembelian)("Pembelian", "Retur Pembelian")
        Dim Supplier As String = NewSupplier()
        Dim First As String = NewItem(Supplier, 0, 100000, 150000)
        Dim Second As String = NewItem(Supplier, 0, 20000, 30000)
        Dim Invoice As String = NewPurchase(Supplier, First, 3, 100000)
        NewPurchase(Supplier, Second, 5, 20000, Invoice)

        PickSupplier(Screen.TxtKdSupplier, Supplier)
        Assert.Equal("210100 | HUTANG DAGANG", Screen.TxtKA.Text)
        Screen.TxtKet.Text = "RUSAK"
        Screen.TxtNoFak.Text = Invoice
        PickItem(Screen.TxtKdBarang, Screen.LBarang, First, Screen.TxtJlh, 2, Screen.TxtNominal)
        PickItem(Screen.TxtKdBarang, Screen.LBarang, Second, Screen.TxtJlh, 5, Screen.TxtNominal)
        Assert.Equal("7", Screen.TxtTotalJlh.Text)
        Assert.Equal("333.000", Screen.TxtGrandTotal.Text)
        Assert.Equal(New String() {"Jenis retur belum diisi . . ! !"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Screen.CmbJenis.SelectedIndex = 1
        Dim Number As String = Screen.TxtNoFaktur.Text
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal(New Object() {"2", "T", 333000D}, Rows("select jenis_retur, kembali, gtotal from retur_pembelian where no_retur_beli = '" & Number & "'").Rows(0).ItemArray)
        Assert.Equal(New Integer() {1, 0}, Column(Of Integer)("select stock from barang where kode_supplier = '" & Supplier & "' order by kode_barang"))
        Assert.Equal(New Integer() {1, 0}, Column(Of Integer)("select sisa from purchase_details where no_faktur = '" & Invoice & "' order by urut"))
        Assert.Equal(New Double() {333000, 333000}, Column(Of Double)("select sum(b.debit) from jurnal a inner join detail_jurnal b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Number & "' and b.kode_account = '210100' union all select sum(b.kredit) from jurnal a inner join detail_jurnal b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Number & "' and b.kode_account = '110400'"))
        Assert.IsType(Of Retur_Pembelian_Invoice)(Shown())
        Screen.Close()

        Dim List As Retur_Pembelian_Display = FromMenu(Of Retur_Pembelian_Display)("Pembelian", "Daftar Retur Pembelian")
        List.BtnCari.PerformClick()
        Select_(List.LvRetur, Number)
        Raise(List.LvRetur, "OnDoubleClick", EventArgs.Empty)
        Dim Opened As Retur_Pembelian = IxsaDex.My.MyProject.Forms.Retur_Pembelian
        Assert.Equal(Supplier, Opened.TxtKdSupplier.Text)
        Assert.Equal(2, Opened.LvItems.Items.Count)
        Opened.Close()
        List.Close()

        Dim Back As Retur_Pembelian_Kembali = FromMenu(Of Retur_Pembelian_Kembali)("Pembelian", "Retur Pembelian Kembali")
        Select_(Back.LvRetur, Number)
        Raise(Back.LvRetur, "OnClick", EventArgs.Empty)
        Assert.Equal(New String() {"Pilih terlebih dahulu barang yang diterima . . ! !"}, Dialogs(Sub() Back.BtnSimpan.PerformClick()).ToArray())
        ' The first item comes back alone, then the other: each receipt is a document of its own.
        Back.LvDetails.Items.Cast(Of ListViewItem)().First(Function(I) I.SubItems(1).Text = First).Checked = True
        Dialogs(Sub() Back.BtnSimpan.PerformClick())
        Assert.Equal("T", Scalar("select kembali from retur_pembelian where no_retur_beli = '" & Number & "'"))
        Select_(Back.LvRetur, Number)
        Raise(Back.LvRetur, "OnClick", EventArgs.Empty)
        Back.ChkAll.Checked = True
        Dialogs(Sub() Back.BtnSimpan.PerformClick())

        Assert.Equal(New Integer() {2, 5}, Column(Of Integer)("select sum(b.jumlah) from retur_pembelian_kembali a inner join retur_pembelian_kembali_details b on a.kode_perusahaan = b.kode_perusahaan and a.no_retur_beli = b.no_retur_beli where a.ref_no = '" & Number & "' group by a.no_retur_beli order by 1"))
        Assert.Equal("Y", Scalar("select kembali from retur_pembelian where no_retur_beli = '" & Number & "'"))
        Assert.Equal(7, CInt(Scalar("select sum(jumlah) from retur_pembelian_kembali_details where ref_no = '" & Number & "'")))
        Assert.Equal(New Integer() {3, 5}, Column(Of Integer)("select stock from barang where kode_supplier = '" & Supplier & "' order by kode_barang"))
        Assert.Equal(New Integer() {3, 5}, Column(Of Integer)("select sisa from purchase_details where no_faktur = '" & Invoice & "' order by urut"))
        Back.Close()
    End Sub

    ''' <summary>
    ''' Rencana Pelunasan Pembelian, then Pelunasan Pembelian: a supplier's open invoice and return
    ''' are planned (the plan is printed with its amount in words, loads again by its code and
    ''' reprints) and then paid from the plan in cash for the invoice less the return; the invoice
    ''' becomes paid, the return used, and the journal debits the payable against the cash. A plan with nothing ticked and a payment that
    ''' does not cover the plan are refused first.
    ''' </summary>
    <Fact>
    Public Sub PaymentPlanIsPaidWithTheReturnOffset()
        Dim Plan As Rencana_Pelunasan_Pembelian = FromMenu(Of Rencana_Pelunasan_Pembelian)("Pembelian", "Rencana Pelunasan Pembelian")
        Dim Supplier As String = NewSupplier()
        Dim Invoice As String = NewPurchase(Supplier, NewItem(Supplier, 0, 100000, 150000), 10, 100000)
        Dim Return_ As String = NewReturn(Supplier, 250000)

        Plan.TxtKdSupplier.Text = Supplier
        Raise(Plan.TxtKdSupplier, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {Invoice, Return_}, Plan.LHutang.Items.Cast(Of ListViewItem)().Select(Function(I) I.Text).ToArray())
        Assert.Equal(New String() {"Anda belum mencentang salah satu faktur . . ! !"}, Dialogs(Sub() Plan.BtnSimpan.PerformClick()).ToArray())
        For Each Row As ListViewItem In Plan.LHutang.Items
            Row.Checked = True
        Next
        Assert.Equal("750.000", Plan.TxtGTotal.Text)
        Dim Code As String = Plan.TxtKodePP.Text
        Dialogs(Sub() Plan.BtnSimpan.PerformClick())
        Assert.Equal(New Double() {1000000, -250000}, Column(Of Double)("select nilai_faktur from pelunasan_pembelian_rencana where kode_pp = '" & Code & "' order by no_faktur"))
        Assert.IsType(Of Rencana_Pelunasan_Pembelian_Rpt)(Shown())
        Assert.Equal("TUJUH RATUS LIMA PULUH RIBU RUPIAH", CStr(Shown().DataDefinition.ParameterFields("Terbilang").CurrentValues(0).Value).Trim(""""c).Trim().ToUpper())
        Dim Printed As Object = Shown()
        Plan.TxtKodePP.Text = Code
        Raise(Plan.TxtKodePP, "OnLeave", EventArgs.Empty)
        Assert.Equal(Code & " " & Supplier & " 750.000", Plan.TxtKodePP.Text & " " & Plan.TxtKdSupplier.Text & " " & Plan.TxtGTotal.Text)
        Dialogs(Sub() Plan.BtnCetak.PerformClick())
        Assert.NotSame(Printed, Shown())
        Plan.Close()

        Dim Payment As Pelunasan_Pembelian = FromMenu(Of Pelunasan_Pembelian)("Pembelian", "Pelunasan Pembelian")
        Payment.TxtKeterangan.Text = "BAYAR " & Supplier
        Payment.TxtKodePP.Text = Code
        Raise(Payment.TxtKodePP, "OnLeave", EventArgs.Empty)
        Assert.Equal("750.000", Payment.TxtTHutang.Text)
        Assert.Equal(New String() {"Total nilai faktur yang dilunasi dengan pembayaran tidak sama . . ! !"}, Dialogs(Sub() Payment.BtnSimpan.PerformClick()).ToArray())
        Payment.CmbCB.SelectedIndex = Payment.CmbCB.Items.IndexOf("TUNAI | 110100")
        Payment.TxtJumlah.Text = "750000"
        Payment.TxtKet.Text = "KAS"
        Dialogs(Sub() Press(Payment.TxtKet, Chr(13)), New DialogResult() {DialogResult.No})
        Dim Number As String = Payment.TxtNoVal.Text
        Dialogs(Sub() Payment.BtnSimpan.PerformClick())

        Assert.Equal("Y", Scalar("select lunas from purchase where no_faktur = '" & Invoice & "'"))
        Assert.Equal("Y", Scalar("select flag_pakai from retur_pembelian where no_retur_beli = '" & Return_ & "'"))
        Assert.Equal(750000.0, CDbl(Scalar("select total from pelunasan_pembelian_bayar where no_pelunasan = '" & Number & "'")))
        Dim Voucher As String = CStr(Scalar("select kode_voucher from jurnal where ref_no = '" & Number & "' and kode_voucher = (select max(kode_voucher) from pelunasan_pembelian_rencana where kode_pp = '" & Code & "')"))
        Assert.Equal(New Double() {750000, 750000}, Column(Of Double)("select sum(debit) from detail_jurnal where kode_voucher = '" & Voucher & "' and kode_account = '210100' union all select sum(kredit) from detail_jurnal where kode_voucher = '" & Voucher & "' and kode_account = '110100'"))
        Payment.Close()
    End Sub

    ''' <summary>
    ''' Pengeluaran Dana, Approval, No Ref, Jurnal: a request to pay an expense from the bank is
    ''' entered (status 1) and its proof printed; it is approved (2), given the bank's reference
    ''' through the input box with its blank proof printed (3), and journalled, debiting the
    ''' expense and crediting the bank under the bank's voucher initial (4). A request without a
    ''' description is refused first.
    ''' </summary>
    <Fact>
    Public Sub PaymentRequestGoesThroughApprovalReferenceAndJournal()
        Dim Request As Pengeluaran_Dana = FromMenu(Of Pengeluaran_Dana)("Pembelian", "Pengeluaran Dana")
        ExecuteSql("delete from bank_keluar where kode_perusahaan = '001' and kode_account = '110200'")
        ExecuteSql("insert into bank_keluar (kode_perusahaan, kode_account, inisial) values ('001', '110200', 'BK01')")
        Request.BtnBersih.PerformClick()
        Dim Code As String = Request.TxtKdTrans.Text
        Press(Request.TxtKdTrans, Chr(13))
        Dim Amount As String = CStr(1000 + CInt(Unique().Substring(5)))
        Request.TxtRek.Text = "BANK A | 123 | PT JASA"
        Request.CmbDebit.SelectedIndex = Request.CmbDebit.Items.IndexOf("610100 | BIAYA CHARGE EDC")
        Request.CmbKasBank.SelectedIndex = Request.CmbKasBank.Items.IndexOf("110200 | BANK")
        Request.TxtJlh.Text = Amount
        Request.CmbJenis.SelectedIndex = 0
        Assert.Equal(New String() {"Keterangan transaksi harus diisi . . ! !"}, Dialogs(Sub() Request.BtnSimpan.PerformClick()).ToArray())
        Request.TxtKet.Text = "BIAYA " & Code
        Assert.Equal(New String() {"Anda yakin akan simpan?"}, Dialogs(Sub() Request.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal(New Object() {"1", CDec(Amount)}, Rows("select status, jumlah from pengeluaran_dana where kode_transaksi = '" & Code & "'").Rows(0).ItemArray)
        Request.BtnTampil.PerformClick()
        Request.Lv1.Items.Cast(Of ListViewItem)().First(Function(I) I.Text = Code).Checked = True
        Request.BtnCetak.PerformClick()
        Assert.IsType(Of Pengeluaran_Dana_Bukti_Rpt)(Shown())
        Assert.Contains(Code, Shown().RecordSelectionFormula)
        Request.Close()

        Dim Approval As Pengeluaran_Dana_Approval = FromMenu(Of Pengeluaran_Dana_Approval)("Pembelian", "Approval Pengeluaran Dana")
        Approval.Lv1.Items.Cast(Of ListViewItem)().First(Function(I) I.Text = Code).Checked = True
        Dialogs(Sub() Approval.BtnOto.PerformClick())
        Assert.Equal(New Object() {"2", "Y"}, Rows("select status, approval from pengeluaran_dana where kode_transaksi = '" & Code & "'").Rows(0).ItemArray)
        Approval.Close()

        Dim Reference As Pengeluaran_Dana_No_Ref = FromMenu(Of Pengeluaran_Dana_No_Ref)("Pembelian", "No Ref Pengeluaran Dana")
        Select_(Reference.Lv1, Code)
        Dialogs(Sub() Reference.InputNoReferensiToolStripMenuItem.PerformClick(), Nothing,
                Sub(Box As Form)
                    Box.Controls.OfType(Of TextBox)().Single().Text = "TRF" & Amount
                    Box.Controls.OfType(Of Button)().First(Function(B) B.DialogResult = DialogResult.OK).PerformClick()
                End Sub)
        Assert.Equal(New Object() {"3", "TRF" & Amount}, Rows("select status, no_ref from pengeluaran_dana where kode_transaksi = '" & Code & "'").Rows(0).ItemArray)
        Assert.IsType(Of Pengeluaran_Dana_Bukti_Blank)(Shown())
        Reference.Close()

        Dim Journal As Pengeluaran_Dana_Jurnal = FromMenu(Of Pengeluaran_Dana_Jurnal)("Pembelian", "Jurnal Pengeluaran Dana")
        Select_(Journal.Lv1, Code)
        Journal.Lv1.FocusedItem.Checked = True
        Dialogs(Sub() Journal.BtnBuat.PerformClick())
        Dim Voucher As String = CStr(Scalar("select kode_voucher from pengeluaran_dana where kode_transaksi = '" & Code & "' and status = '4'"))
        Assert.StartsWith("BK01", Voucher)
        Assert.Equal(New Object() {"610100", CDec(Amount), 0D, "110200", 0D, CDec(Amount)}, Rows("select kode_account, debit, kredit from detail_jurnal where kode_voucher = '" & Voucher & "' order by nomor").Rows.Cast(Of DataRow)().SelectMany(Function(R) R.ItemArray).ToArray())
        Journal.Close()
    End Sub

    ''' <summary>
    ''' Pengeluaran Dana: an amount typed with a decimal point (1500.50) is stored as 1,500.50.
    ''' </summary>
    <Fact>
    Public Sub PaymentRequestKeepsTheDecimalsOfItsAmount()
        Dim Request As Pengeluaran_Dana = FromMenu(Of Pengeluaran_Dana)("Pembelian", "Pengeluaran Dana")
        ExecuteSql("delete from bank_keluar where kode_perusahaan = '001' and kode_account = '110200'")
        ExecuteSql("insert into bank_keluar (kode_perusahaan, kode_account, inisial) values ('001', '110200', 'BK01')")
        Request.BtnBersih.PerformClick()
        Dim Code As String = Request.TxtKdTrans.Text
        Press(Request.TxtKdTrans, Chr(13))
        Request.TxtKet.Text = "BIAYA " & Code
        Request.TxtRek.Text = "BANK A | 123 | PT JASA"
        Request.CmbDebit.SelectedIndex = Request.CmbDebit.Items.IndexOf("610100 | BIAYA CHARGE EDC")
        Request.CmbKasBank.SelectedIndex = Request.CmbKasBank.Items.IndexOf("110200 | BANK")
        Request.TxtJlh.Text = "1500.50"
        Request.CmbJenis.SelectedIndex = 0
        Assert.Equal(New String() {"Anda yakin akan simpan?"}, Dialogs(Sub() Request.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal(1500.5D, CDec(Scalar("select jumlah from pengeluaran_dana where kode_transaksi = '" & Code & "'")))
        Request.Close()
    End Sub

    ''' <summary>
    ''' Daftar Purchase Invoice and Daftar Stock In: a supplier's invoice is found by its supplier
    ''' code, its lots are shown, it is marked checked and unchecked, reprinted, and the unchecked
    ''' list is printed; today's receipt is found (a ticked filter with no column is left out),
    ''' its lines shown and it is reprinted. A search by column without a column is refused first.
    ''' </summary>
    <Fact>
    Public Sub PurchasesAndReceiptsAreBrowsedAndReprinted()
        Dim Purchases As Purchase_Display = FromMenu(Of Purchase_Display)("Pembelian", "Daftar Purchase Invoice")
        Grant("CEK PURCHASE INVOICE")
        Dim Supplier As String = NewSupplier()
        Dim Item As String = NewItem(Supplier, 0, 100000, 150000)
        Dim Invoice As String = NewPurchase(Supplier, Item, 4, 100000)
        Dim Receipt As String = DateTime.Now.ToString("yyMMdd") & "SI" & Unique()
        ExecuteSql("insert into stock_in (kode_perusahaan, no_faktur, tanggal, kode_supplier, keterangan, userid) values ('001', @number, getdate(), @supplier, 'KIRIMAN', 'ADMIN')",
                   New SqlParameter("@number", Receipt), New SqlParameter("@supplier", Supplier))
        ExecuteSql("insert into stock_in_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_modal, kode_supplier, kode_barang, jumlah, harga_beli, harga_jual, total) " &
                   "values ('001', @number, 'PST', 'JAM', 'CASIO', 'PRIA', 'KM', @supplier, @item, 3, 100000, 150000, 300000)",
                   New SqlParameter("@number", Receipt), New SqlParameter("@supplier", Supplier), New SqlParameter("@item", Item))

        Purchases.ChkFilter.Checked = True
        Purchases.CmbKolom.SelectedIndex = -1
        Assert.Equal(New String() {"Kolom harus diisi . . ! !"}, Dialogs(Sub() Purchases.BtnCari.PerformClick()).ToArray())
        Purchases.CmbKolom.SelectedIndex = Purchases.CmbKolom.Items.IndexOf("Kode_Supplier")
        Purchases.TxtValue.Text = Supplier
        Purchases.BtnCari.PerformClick()
        Dim Row As ListViewItem = Purchases.LvPI.Items.Cast(Of ListViewItem)().Single()
        Assert.Equal(Invoice, Row.SubItems(1).Text)
        Row.Selected = True
        Row.Focused = True
        Raise(Purchases.LvPI, "OnClick", EventArgs.Empty)
        Assert.Equal("4", Purchases.LvDetails.Items(0).SubItems(2).Text)
        Purchases.CheckPurchaseInvoiceToolStripMenuItem.PerformClick()
        Assert.Equal("Y", Scalar("select checked from purchase where no_faktur = '" & Invoice & "'"))
        Purchases.UncheckPurchaseInvoiceToolStripMenuItem.PerformClick()
        Assert.Equal(DBNull.Value, Scalar("select checked from purchase where no_faktur = '" & Invoice & "'"))
        Purchases.CetakPurchaseInvoiceToolStripMenuItem.PerformClick()
        Assert.IsType(Of Purchase_Invoice)(Shown())
        Assert.Contains(Invoice, Shown().RecordSelectionFormula)
        Purchases.BtnCetak.PerformClick()
        Assert.IsType(Of Purchase_Display_Unchecked)(Shown())
        Assert.Contains("ISNULL({Purchase.Checked}) and {Purchase.Kode_Supplier} like '*" & Supplier & "*'", Shown().RecordSelectionFormula)
        Purchases.Close()

        Dim Receipts As Stock_In_Display = FromMenu(Of Stock_In_Display)("Pembelian", "Daftar Stock In")
        Receipts.ChkFilter.Checked = True
        Receipts.BtnCari.PerformClick()
        Select_(Receipts.LvPI, Receipt)
        Raise(Receipts.LvPI, "OnClick", EventArgs.Empty)
        Assert.Equal(Item, Receipts.LvDetails.Items(0).SubItems(4).Text)
        Receipts.CetakPurchaseInvoiceToolStripMenuItem.PerformClick()
        Assert.IsType(Of Stock_In_Faktur)(Shown())
        Assert.Contains(Receipt, Shown().RecordSelectionFormula)
        Receipts.Close()
    End Sub

    ''' <summary>
    ''' Rules of Purchase Order: an order past the supplier's credit limit is refused; a saved
    ''' order loaded again by its number comes back in update mode with its lines and cannot be
    ''' updated without the permission, nor once it has become a purchase invoice; deleting it
    ''' removes the order and its lines.
    ''' </summary>
    <Fact>
    Public Sub OrderRulesCreditLimitUpdateAndDelete()
        Dim Order As Purchase_Order = FromMenu(Of Purchase_Order)("Pembelian", "Purchase Order")
        Dim Supplier As String = NewSupplier()
        Dim Item As String = NewItem(Supplier, 0, 100000, 150000)
        NewPurchase(Supplier, Item, 1, 100000)
        ExecuteSql("update suppliers set limit_kredit = 150000 where kode_supplier = @supplier", New SqlParameter("@supplier", Supplier))
        PickSupplier(Order.TxtKdSupplier, Supplier)
        PickItem(Order.TxtKdBarang, Order.LvBarang, Item, Order.TxtJlh, 1, Order.TxtNominal)
        Assert.Equal(New String() {"Anda yakin akan simpan . . ? ?", "Hutang melebihi limit kredit supplier . . ! !"}, Dialogs(Sub() Order.BtnSimpan.PerformClick()).ToArray())
        ExecuteSql("update suppliers set limit_kredit = 1000000000 where kode_supplier = @supplier", New SqlParameter("@supplier", Supplier))
        Dim Number As String = Order.TxtNoFaktur.Text
        Dialogs(Sub() Order.BtnSimpan.PerformClick())

        ExecuteSql("delete from auth_center where userid = 'ADMIN' and auth_name = 'UPDATE DATA PURCHASE ORDER'")
        Order.TxtNoFaktur.Text = Number
        Raise(Order.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal("&Update", Order.BtnSimpan.Text)
        Assert.Equal(Item, Order.LvItems.Items(0).Text)
        Assert.Equal(New String() {"Anda yakin akan simpan . . ? ?", "Anda tidak memiliki otorisasi untuk melakukan " & vbCr & "UPDATE DATA PURCHASE ORDER!"}, Dialogs(Sub() Order.BtnSimpan.PerformClick()).ToArray())
        Grant("UPDATE DATA PURCHASE ORDER")
        ExecuteSql("update purchase set no_faktur_po = @number where kode_supplier = @supplier", New SqlParameter("@number", Number), New SqlParameter("@supplier", Supplier))
        Assert.Equal(New String() {"Anda yakin akan simpan . . ? ?", "Nomor faktur PO sudah jadi pembelian," & vbCr & "update tidak dapat dilakukan!"}, Dialogs(Sub() Order.BtnSimpan.PerformClick()).ToArray())

        Order.TxtNoFaktur.Text = Number
        Raise(Order.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Dialogs(Sub() Order.BtnHapus.PerformClick())
        Assert.Equal(0, CInt(Scalar("select count(*) from purchase_order where no_faktur = '" & Number & "'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from purchase_order_details where no_faktur = '" & Number & "'")))
        Order.Close()
    End Sub

    ''' <summary>
    ''' Deleting a receipt (Stock In): it needs the permission, and it is refused once part of its
    ''' lots has been used; otherwise the receipt, its purchase and lots go and the stock falls back.
    ''' </summary>
    <Fact>
    Public Sub ReceiptIsDeletedOnlyWithPermissionAndUnusedLots()
        Dim Screen As Stock_In = FromMenu(Of Stock_In)("Pembelian", "Stock In")
        Dim Supplier As String = NewSupplier()
        Dim Item As String = NewItem(Supplier, 0, 100000, 150000)
        PickSupplier(Screen.TxtKdSupplier, Supplier)
        PickItem(Screen.TxtKdBarang, Screen.LvBarang, Item, Screen.TxtJlh, 3)
        Dim Number As String = Screen.TxtNoFaktur.Text
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())
        ExecuteSql("delete from auth_center where userid = 'ADMIN' and auth_name = 'HAPUS DATA STOCK IN'")

        Screen.TxtNoFaktur.Text = Number
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {"Anda tidak memiliki otorisasi untuk melakukan " & vbCr & "HAPUS DATA STOCK IN!"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Grant("HAPUS DATA STOCK IN")
        ExecuteSql("update purchase_details set sisa = 2 where no_faktur = @number", New SqlParameter("@number", Number))
        Assert.Equal("Stock hasil adjust masuk sudah dipakai," & vbCr & "update adjustment tidak dapat dilakukan..!!", Dialogs(Sub() Screen.BtnHapus.PerformClick()).Last())
        ExecuteSql("update purchase_details set sisa = 3 where no_faktur = @number", New SqlParameter("@number", Number))
        Dialogs(Sub() Screen.BtnHapus.PerformClick())

        Assert.Equal(0, CInt(Scalar("select count(*) from stock_in where no_faktur = '" & Number & "'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from purchase_details where no_faktur = '" & Number & "'")))
        Assert.Equal(0, CInt(Scalar("select stock from barang where kode_barang = '" & Item & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Rules of Retur Pembelian: items are looked up only after the purchase invoice number is
    ''' given, and a return of more pieces than are in stock is refused.
    ''' </summary>
    <Fact>
    Public Sub ReturnNeedsTheInvoiceNumberAndEnoughStock()
        Dim Screen As Retur_Pembelian = FromMenu(Of Retur_Pembelian)("Pembelian", "Retur Pembelian")
        Dim Supplier As String = NewSupplier()
        Dim Item As String = NewItem(Supplier, 0, 100000, 150000)
        Dim Invoice As String = NewPurchase(Supplier, Item, 2, 100000)
        PickSupplier(Screen.TxtKdSupplier, Supplier)
        Screen.TxtKet.Text = "RUSAK"

        Assert.Contains("Nomor faktur pembelian harus diisi terlebih dahulu.", Dialogs(Sub() Screen.TxtKdBarang.Text = Item))
        Assert.Equal("", Screen.TxtKdBarang.Text)
        Screen.TxtNoFak.Text = Invoice
        PickItem(Screen.TxtKdBarang, Screen.LBarang, Item, Screen.TxtJlh, 3, Screen.TxtNominal)
        Screen.CmbJenis.SelectedIndex = 0
        Assert.Equal(New String() {"Anda yakin akan simpan . . ? ?", "Stock tidak mencukupi untuk item : " & vbCr & Item & vbCr}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal(0, CInt(Scalar("select count(*) from retur_pembelian where kode_supplier = '" & Supplier & "'")))
        Assert.Equal(2, CInt(Scalar("select stock from barang where kode_barang = '" & Item & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Retur Pembelian, update: a saved two-line return is loaded by its number (typed, then a
    ''' click into the list), its second line's quantity raised and updated; only that item's stock
    ''' and lot drop by one, and the journal debits the supplier's payables account with the new
    ''' total (PPN included) against stock.
    ''' </summary>
    <Fact>
    Public Sub SavedReturnIsUpdatedAgainstTheSuppliersPayables()
        Dim Screen As Retur_Pembelian = FromMenu(Of Retur_Pembelian)("Pembelian", "Retur Pembelian")
        Dim Supplier As String = NewSupplier()
        Dim Item As String = NewItem(Supplier, 0, 100000, 150000)
        Dim Second As String = NewItem(Supplier, 0, 20000, 30000)
        Dim Invoice As String = NewPurchase(Supplier, Item, 3, 100000)
        NewPurchase(Supplier, Second, 3, 20000, Invoice)
        PickSupplier(Screen.TxtKdSupplier, Supplier)
        Screen.TxtKet.Text = "RUSAK"
        Screen.TxtNoFak.Text = Invoice
        PickItem(Screen.TxtKdBarang, Screen.LBarang, Item, Screen.TxtJlh, 1, Screen.TxtNominal)
        PickItem(Screen.TxtKdBarang, Screen.LBarang, Second, Screen.TxtJlh, 1, Screen.TxtNominal)
        Screen.CmbJenis.SelectedIndex = 0
        Dim Number As String = Screen.TxtNoFaktur.Text
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Grant("UPDATE DATA RETUR PEMBELIAN")
        Screen.TxtNoFaktur.Focus()
        Screen.TxtNoFaktur.Text = Number
        Screen.LvItems.Focus()
        DoubleClick(Screen.LvItems, Screen.LvItems.Items(1))
        Screen.TxtJlh.Text = "2"
        Dialogs(Sub() Press(Screen.TxtNominal, Chr(13)))
        Assert.Equal(New String() {"Anda yakin akan simpan . . ? ?"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())

        Assert.Equal(New Integer() {2, 1}, Column(Of Integer)("select stock from barang where kode_supplier = '" & Supplier & "' order by kode_barang"))
        Assert.Equal(New Integer() {2, 1}, Column(Of Integer)("select sisa from purchase_details where no_faktur = '" & Invoice & "' order by kode_barang"))
        Assert.Equal(New String() {"210100 155400 0", "110400 0 155400"}, Rows("select b.kode_account, b.debit, b.kredit from jurnal a inner join detail_jurnal b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Number & "' order by b.debit desc").Rows.Cast(Of DataRow)().Select(Function(R) R(0) & " " & CDec(R(1)).ToString("0") & " " & CDec(R(2)).ToString("0")).ToArray())
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Rules of paying suppliers: an invoice cannot be paid above what is owed and a return only
    ''' by its (negative) amount; an invoice paid less a discount and offset by the return is
    ''' journalled in balance, and its rest offset by a second return with nothing to pay; a payment
    ''' request marked rejected in Approval ends as status 5.
    ''' </summary>
    <Fact>
    Public Sub PaymentsStayWithinTheDebtAndRejectedRequestsEnd()
        Dim Payment As Pelunasan_Pembelian = FromMenu(Of Pelunasan_Pembelian)("Pembelian", "Pelunasan Pembelian")
        Dim Supplier As String = NewSupplier()
        Dim Invoice As String = NewPurchase(Supplier, NewItem(Supplier, 0, 100000, 150000), 2, 100000)
        Dim Return_ As String = NewReturn(Supplier, 50000)

        Payment.TxtNoFaktur.Text = Invoice
        Raise(Payment.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal("200.000", Payment.TxtNilai.Text)
        Payment.TxtBayar.Text = "250000"
        Assert.Equal(New String() {"Jumlah bayar anda tidak boleh lebih dari nilai hutang . . ! !"}, Dialogs(Sub() Press(Payment.TxtBayar, Chr(13))).ToArray())
        Payment.TxtNoFaktur.Text = Return_
        Raise(Payment.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Payment.TxtBayar.Text = "50000"
        Assert.Equal(New String() {"Pembayaran retur harus negatif . . ! !"}, Dialogs(Sub() Press(Payment.TxtBayar, Chr(13))).ToArray())
        Assert.Equal(0, Payment.LFaktur.Items.Count)

        ' The invoice is paid less a fixed discount and offset by the return: the payable is
        ' debited with payment, discount and return together, and the journal balances.
        Payment.TxtKeterangan.Text = "BAYAR " & Supplier
        Payment.TxtKodePP.Text = "PP" & Unique()
        Payment.TxtNoFaktur.Text = Invoice
        Raise(Payment.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Payment.TxtNominal.Text = "20000"
        Payment.TxtBayar.Text = "180000"
        Dialogs(Sub() Press(Payment.TxtBayar, Chr(13)))
        Payment.TxtNoFaktur.Text = Return_
        Raise(Payment.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Dialogs(Sub() Press(Payment.TxtBayar, Chr(13)))
        Assert.Equal("130.000", Payment.TxtTHutang.Text)
        Payment.CmbCB.SelectedIndex = Payment.CmbCB.Items.IndexOf("TUNAI | 110100")
        Payment.TxtJumlah.Text = "130000"
        Payment.TxtKet.Text = "KAS"
        Dialogs(Sub() Press(Payment.TxtKet, Chr(13)), New DialogResult() {DialogResult.No})
        Dim Number As String = Payment.TxtNoVal.Text
        Assert.Equal(New String() {"Anda yakin akan simpan data pelunasan ini . . ? ?"}, Dialogs(Sub() Payment.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal(New Double() {150000, 150000, 130000}, Column(Of Double)("select sum(b.debit) from jurnal a inner join detail_jurnal b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Number & "' union all select sum(b.kredit) from jurnal a inner join detail_jurnal b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Number & "' union all select sum(b.kredit) from jurnal a inner join detail_jurnal b on a.kode_voucher = b.kode_voucher where a.ref_no = '" & Number & "' and b.kode_account = '110100'"))

        ' The rest of the invoice is settled by a second return of the same amount, with nothing to pay.
        Dim Second As String = NewReturn(Supplier, 20000)
        Payment.TxtKeterangan.Text = "POTONG RETUR " & Supplier
        Payment.TxtKodePP.Text = "PP" & Unique()
        Payment.TxtNoFaktur.Text = Invoice
        Raise(Payment.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal("20.000", Payment.TxtNilai.Text)
        Dialogs(Sub() Press(Payment.TxtBayar, Chr(13)))
        Payment.TxtNoFaktur.Text = Second
        Raise(Payment.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Dialogs(Sub() Press(Payment.TxtBayar, Chr(13)), New DialogResult() {DialogResult.No})
        Assert.Equal("0", Payment.TxtTHutang.Text)
        Assert.Equal(New String() {"Anda yakin akan simpan data pelunasan ini . . ? ?"}, Dialogs(Sub() Payment.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal("Y", Scalar("select lunas from purchase where no_faktur = '" & Invoice & "'"))
        Assert.Equal("Y", Scalar("select flag_pakai from retur_pembelian where no_retur_beli = '" & Second & "'"))
        Payment.Close()

        Dim Code As String = Unique() & "/MSV/" & DateTime.Now.ToString("MM/yy")
        ExecuteSql("insert into pengeluaran_dana (kode_perusahaan, kode_transaksi, tanggal, keterangan, rekening_tujuan, acc_debit, acc_kas_bank, jumlah, status, jenis, kode_proyek, kode_stock_owner) " &
                   "values ('001', @code, getdate(), 'BIAYA', 'BANK A', '610100', '110200', 1000, '1', 'B', 'PUSAT', 'PST')", New SqlParameter("@code", Code))
        Dim Approval As Pengeluaran_Dana_Approval = FromMenu(Of Pengeluaran_Dana_Approval)("Pembelian", "Approval Pengeluaran Dana")
        Select_(Approval.Lv1, Code)
        Approval.RejectToolStripMenuItem.PerformClick()
        Dialogs(Sub() Approval.BtnOto.PerformClick())
        Assert.Equal(New Object() {"5", "T"}, Rows("select status, approval from pengeluaran_dana where kode_transaksi = '" & Code & "'").Rows(0).ItemArray)
        Approval.Close()
    End Sub

    ''' <summary>A supplier with a payables account and a large credit limit.</summary>
    Private Shared Function NewSupplier() As String
        Dim Code As String = "S" & Unique()
        ExecuteSql("insert into suppliers (kode_perusahaan, kode_supplier, nama, alamat, telepon, contact_person, hp, limit_kredit, nama_bank, no_rek, nama_rek, lama_jatuh_tempo, kode_account_hutang) " &
                "values ('001', @code, @name, 'JL. PEMASOK 1', '021', 'BUDI', '0812', 1000000000, 'BANK A', '123', 'PT PEMASOK', 30, '210100')",
                New SqlParameter("@code", Code), New SqlParameter("@name", "PEMASOK " & Code))
        Return Code
    End Function

    ''' <summary>An authorised, active item of branch PST from Supplier, with Stock pieces.</summary>
    Private Shared Function NewItem(ByVal Supplier As String, ByVal Stock As Integer, ByVal BuyPrice As Double, ByVal SellPrice As Double) As String
        Dim Code As String = "B" & Unique()
        ExecuteSql("insert into barang (kode_perusahaan, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, nama, harga_beli, harga_jual, stock, aktif, otorisasi, disc1, rp_disc1, disc2, rp_disc2, disc3, rp_disc3, disc4, rp_disc4) " &
                "values ('001', 'PST', 'JAM', 'CASIO', 'PRIA', @code, 'KM', @supplier, @code, @buy, @sell, @stock, 'Y', 'Y', 0, 0, 0, 0, 0, 0, 0, 0)",
                New SqlParameter("@code", Code), New SqlParameter("@supplier", Supplier), New SqlParameter("@buy", BuyPrice),
                New SqlParameter("@sell", SellPrice), New SqlParameter("@stock", Stock))
        Return Code
    End Function

    ''' <summary>
    ''' A purchase invoice of this month (number with PI, as the stock checks count them) with one
    ''' lot of Count pieces of Item, added to Invoice when given; the item's stock goes up by Count.
    ''' </summary>
    Private Shared Function NewPurchase(ByVal Supplier As String, ByVal Item As String, ByVal Count As Integer, ByVal Price As Double, Optional ByVal Invoice As String = Nothing) As String
        If Invoice Is Nothing Then
            Invoice = DateTime.Now.ToString("yyMMdd") & "PI" & Unique()
            ExecuteSql("insert into purchase (kode_perusahaan, no_faktur, tanggal, kode_supplier, userid, flag_ppn, ppn, gtotal, no_faktur_po, lunas, tgl_jt) " &
                       "values ('001', @invoice, getdate(), @supplier, 'ADMIN', 'T', 0, 0, '', 'T', getdate())",
                       New SqlParameter("@invoice", Invoice), New SqlParameter("@supplier", Supplier))
        End If
        ExecuteSql("insert into purchase_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, jumlah, harga, persen_diskon1, nilai_diskon1, persen_diskon2, nilai_diskon2, persen_diskon3, nilai_diskon3, persen_diskon4, nilai_diskon4, diskon_nominal, total, harga_jual, sisa, tgl_beli) " &
                   "values ('001', @invoice, 'PST', 'JAM', 'CASIO', 'PRIA', @item, 'KM', @supplier, @count, @price, 0, 0, 0, 0, 0, 0, 0, 0, 0, @total, @price, @count, getdate())",
                   New SqlParameter("@invoice", Invoice), New SqlParameter("@item", Item), New SqlParameter("@supplier", Supplier),
                   New SqlParameter("@count", Count), New SqlParameter("@price", Price), New SqlParameter("@total", Count * Price))
        ExecuteSql("update purchase set gtotal = gtotal + @total where no_faktur = @invoice", New SqlParameter("@total", Count * Price), New SqlParameter("@invoice", Invoice))
        ExecuteSql("update barang set stock = stock + @count where kode_barang = @item", New SqlParameter("@count", Count), New SqlParameter("@item", Item))
        Return Invoice
    End Function

    ''' <summary>An unused return to Supplier of this day (number with RB) for Total, not yet offset against a payment.</summary>
    Private Shared Function NewReturn(ByVal Supplier As String, ByVal Total As Double) As String
        Dim Number As String = DateTime.Now.ToString("yyMMdd") & "RB" & Unique()
        ExecuteSql("insert into retur_pembelian (kode_perusahaan, no_retur_beli, tanggal, kode_supplier, keterangan, userid, flag_pakai, flag_ppn, ppn, gtotal, jenis_retur, kembali) " &
                   "values ('001', @number, getdate(), @supplier, 'RUSAK', 'ADMIN', 'T', 'T', 0, @total, '1', '')", New SqlParameter("@number", Number), New SqlParameter("@supplier", Supplier), New SqlParameter("@total", Total))
        Return Number
    End Function

    ''' <summary>Types Code into the supplier box and presses Enter.</summary>
    Private Shared Sub PickSupplier(ByVal Box As TextBox, ByVal Code As String)
        Box.Text = Code
        Dialogs(Sub() Press(Box, Chr(13)))
    End Sub

    ''' <summary>
    ''' Types Code into the item box, double-clicks the item in the lookup list, types the quantity
    ''' and presses Enter in it (or in Last, the box that adds the line); the question for another
    ''' item is answered Yes.
    ''' </summary>
    Private Shared Sub PickItem(ByVal Box As TextBox, ByVal Lookup As ListView, ByVal Code As String, ByVal Quantity As TextBox, ByVal Count As Integer, Optional ByVal Last As TextBox = Nothing)
        Box.Text = Code
        DoubleClick(Lookup, Lookup.Items.Cast(Of ListViewItem)().First(Function(I) I.Text = Code))
        Quantity.Text = CStr(Count)
        Dialogs(Sub() Press(If(Last, Quantity), Chr(13)))
    End Sub

    ''' <summary>Gives admin the permissions Names (table Auth_Center, as Grant_Oto reads it).</summary>
    Private Shared Sub Grant(ByVal ParamArray Names As String())
        For Each Name As String In Names
            ExecuteSql("delete from auth_center where kode_perusahaan = '001' and userid = 'ADMIN' and auth_name = @name", New SqlParameter("@name", Name))
            ExecuteSql("insert into auth_center (kode_perusahaan, userid, group_name, auth_name) values ('001', 'ADMIN', 'PEMBELIAN', @name)", New SqlParameter("@name", Name))
        Next
    End Sub

    ''' <summary>Selects and focuses the row of List whose first column is Text.</summary>
    Private Shared Sub Select_(ByVal List As ListView, ByVal Text As String)
        Dim Row As ListViewItem = List.Items.Cast(Of ListViewItem)().First(Function(I) I.Text = Text)
        Row.Selected = True
        Row.Focused = True
    End Sub

    ''' <summary>The report the viewer (Print_Form) was handed last.</summary>
    Private Shared Function Shown() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Return IxsaDex.My.MyProject.Forms.Print_Form.CrystalReportViewer1.ReportSource
    End Function

    ''' <summary>The first column of each row of Query.</summary>
    Private Shared Function Column(Of T)(ByVal Query As String) As T()
        Return Rows(Query).Rows.Cast(Of DataRow)().Select(Function(R) CType(R(0), T)).ToArray()
    End Function
End Class
