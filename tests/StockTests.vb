Imports System.Data.SqlClient

''' <summary>
''' The stock and label screens, each opened from the Stock menu of the running program and driven as
''' a user does, on items and lots the test makes itself.
''' </summary>
Public Class StockTests

    ''' <summary>
    ''' Adjustment Stock: two items come in and one goes out of a lot of its purchase; the adjustment
    ''' becomes lots of its own, moves the stock, posts a balanced inventory/HPP journal and shows its
    ''' slip. A line without a quantity is refused first.
    ''' </summary>
    <Fact>
    Public Sub AdjustmentInAndOutMovesLotsStockAndJournalAndPrints()
        Dim ItemA As String = NewItem("PST", 5, 100000)
        Dim ItemB As String = NewItem("PST", 0, 40000)
        Dim Screen As Adjustment_Stock = FromMenu(Of Adjustment_Stock)("Stock", "Adjustment Stock")
        Screen.TxtKet.Text = "selisih hitung"

        Screen.TxtKdBarang1.Text = ItemA
        Pick(Screen.LBarang1, 0)
        Screen.TxtJlh1.Text = "0"
        Assert.Equal(New String() {"Jumlah harus diisi . . ! !"}, Dialogs(Sub() Press(Screen.TxtJlh1, ChrW(13))).ToArray())
        Screen.TxtJlh1.Text = "3"
        Dialogs(Sub() Press(Screen.TxtJlh1, ChrW(13)), {DialogResult.Yes})
        Screen.TxtKdBarang1.Text = ItemB
        Pick(Screen.LBarang1, 0)
        Screen.TxtJlh1.Text = "2"
        Dialogs(Sub() Press(Screen.TxtJlh1, ChrW(13)), {DialogResult.No})

        Screen.TxtKdBarang2.Text = ItemA
        Pick(Screen.LBarang2, 0)
        Screen.TxtJlh2.Text = "4"
        Dialogs(Sub() Press(Screen.TxtJlh2, ChrW(13)), {DialogResult.No})
        Assert.Equal(2, Screen.LMasuk.Items.Count)
        Assert.Equal(1, Screen.LKeluar.Items.Count)
        Assert.Equal("380.000", Screen.TxtSub1.Text)

        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan simpan . . ? ?"}, Messages.ToArray())
        Dim Kode As String = CStr(Scalar("select kode_adjustment from adjustment_details where kode_barang = '" & ItemB & "'"))
        Assert.Equal("SELISIH HITUNG", Scalar("select keterangan from adjustment where kode_adjustment = '" & Kode & "'"))
        Assert.Equal(4, CInt(Scalar("select stock from barang where kode_barang = '" & ItemA & "'")))
        Assert.Equal(2, CInt(Scalar("select stock from barang where kode_barang = '" & ItemB & "'")))
        Assert.Equal(1, CInt(Scalar("select sisa from purchase_details where kode_barang = '" & ItemA & "' and no_faktur <> '" & Kode & "'")))
        Assert.Equal(3, CInt(Scalar("select sisa from purchase_details where kode_barang = '" & ItemA & "' and no_faktur = '" & Kode & "'")))
        Dim Journal As DataTable = Rows("select d.kode_account, d.debit, d.kredit from jurnal as j inner join detail_jurnal as d on j.kode_perusahaan = d.kode_perusahaan and j.kode_voucher = d.kode_voucher where j.ref_no = '" & Kode & "' order by d.nomor")
        Assert.Equal(New String() {"110400 380000 0", "510100 0 380000", "510100 400000 0", "110400 0 400000"},
                     Journal.Rows.Cast(Of DataRow)().Select(Function(R) R(0) & " " & CDec(R(1)).ToString("0") & " " & CDec(R(2)).ToString("0")).ToArray())
        Dim Report As Object = Viewer().CrystalReportViewer1.ReportSource
        Assert.Equal("Adjustment_Stock_Faktur", Report.GetType().Name)
        Assert.Contains("{Adjustment.Kode_Adjustment} = '" & Kode & "'", CStr(Report.RecordSelectionFormula))
        Assert.Equal(0, Screen.LMasuk.Items.Count)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Transfer Stock: two items of branch CBG, one picked by its code and one by scanning its lot,
    ''' go to PST through TRANSIT: the branch's lots and stock go down, transit holds them as a lot
    ''' of the transfer, the receiving branch gets an empty lot awaiting them, and the slip shows.
    ''' A quantity above the lot's stock is cut back first, and a line opened again to edit is taken back.
    ''' </summary>
    <Fact>
    Public Sub TransferBetweenBranchesGoesThroughTransitAndPrints()
        Dim ItemA As String = NewItem("CBG", 3, 100000)
        Dim ItemB As String = NewItem("CBG", 2, 40000)
        Dim LotB As String = CStr(Scalar("select urut from purchase_details where kode_barang = '" & ItemB & "'"))
        ExecuteSql("update purchase_details set tgl_beli = '2020-01-02 03:04:05' where urut = " & LotB)
        Dim Screen As Transfer_Stock1 = FromMenu(Of Transfer_Stock1)("Stock", "Transfer Stock")
        Screen.CmbAsal.SelectedIndex = Screen.CmbAsal.Items.IndexOf("CBG")
        Screen.CmbTujuan.SelectedIndex = Screen.CmbTujuan.Items.IndexOf("PST")
        Assert.Equal("TRANSIT", Screen.CmbTransit.Text)
        Screen.TxtKet.Text = "kirim ke pusat"

        Screen.TxtKdBarang.Text = ItemA
        Pick(Screen.LBarang, 0)
        Screen.TxtJlh.Text = "9"
        Assert.Equal(New String() {"Stock tidak cukup . . ! !"}, Dialogs(Sub() Press(Screen.TxtJlh, ChrW(13))).ToArray())
        Assert.Equal("3", Screen.TxtJlh.Text)
        Screen.TxtJlh.Text = "2"
        Dialogs(Sub() Press(Screen.TxtJlh, ChrW(13)), {DialogResult.Yes})
        Pick(Screen.L1, 0)
        Assert.Equal(New String() {"Input data item lain . . ? ?"}, Dialogs(Sub() Press(Screen.TxtJlh, ChrW(13)), {DialogResult.Yes}).ToArray())
        Screen.TxtScan.Text = LotB
        Press(Screen.TxtScan, ChrW(13))
        Assert.Equal(ItemB, Screen.TxtKdBarang.Text)
        Dialogs(Sub() Press(Screen.TxtJlh, ChrW(13)), {DialogResult.No})
        Assert.Equal("4", Screen.TxtTotJlh.Text)

        Assert.Empty(Dialogs(Sub() Screen.BtnSimpan.PerformClick()))

        Dim Faktur As String = CStr(Scalar("select no_faktur from transfer_stock_details where kode_barang = '" & ItemA & "'"))
        Assert.Equal("CBG TRANSIT PST Y KIRIM KE PUSAT", String.Join(" ", Rows("select gudang_asal, gudang_transit, gudang_tujuan, on_transit, keterangan from transfer_stock where no_faktur = '" & Faktur & "'").Rows(0).ItemArray))
        Assert.Equal("1 0", StockOf(ItemA, "CBG") & " " & StockOf(ItemB, "CBG"))
        Assert.Equal("2 2", StockOf(ItemA, "TRANSIT") & " " & StockOf(ItemB, "TRANSIT"))
        Assert.Equal("1 0", Scalar("select sisa from purchase_details where kode_barang = '" & ItemA & "' and kode_stock_owner = 'CBG'") & " " & Scalar("select sisa from purchase_details where urut = " & LotB))
        Assert.Equal("2 2", String.Join(" ", Rows("select jumlah, sisa from purchase_details where no_faktur = '" & Faktur & "' and kode_stock_owner = 'TRANSIT' and kode_barang = '" & ItemA & "'").Rows(0).ItemArray))
        Assert.Equal("0 0 2", String.Join(" ", Rows("select jumlah, sisa, jlh_ts from purchase_details where no_faktur = '" & Faktur & "' and kode_stock_owner = 'PST' and kode_barang = '" & ItemA & "'").Rows(0).ItemArray))
        Assert.Equal(#1/2/2020 3:04:05 AM#, CDate(Scalar("select tgl_beli from transfer_stock_details where no_faktur = '" & Faktur & "' and kode_barang = '" & ItemB & "'")))
        Dim Report As Object = Viewer().CrystalReportViewer1.ReportSource
        Assert.Equal("Transfer_Stock_Faktur", Report.GetType().Name)
        Assert.Contains("{Transfer_Stock.No_faktur} = '" & Faktur & "'", CStr(Report.RecordSelectionFormula))
        Assert.Equal(0, Screen.L1.Items.Count)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Daftar Transfer Stock: the day's transfers list with their lines; reprinting the slip needs
    ''' its permission, refused first without it; a double-click opens the transfer to edit.
    ''' </summary>
    <Fact>
    Public Sub TransferDisplayListsItsLinesAndReprintsWithPermission()
        Dim Item As String = NewItem("CBG", 2, 100000)
        Dim Faktur As String = SendTransfer("CBG", "PST", Item, 2)
        ExecuteSql("delete from auth_center where userid = 'ADMIN' and auth_name = 'CETAK ULANG FAKTUR TRANSFER STOCK'")
        Dim Screen As Transfer_Stock_Display = FromMenu(Of Transfer_Stock_Display)("Stock", "Daftar Transfer Stock")

        Screen.BtnCari.PerformClick()
        Dim Row As ListViewItem = Screen.LTs.Items.Cast(Of ListViewItem)().Single(Function(I) I.Text = Faktur)
        Assert.Equal("CBG TRANSIT PST Y", String.Join(" ", Enumerable.Range(2, 3).Select(Function(C) Row.SubItems(C).Text)) & " " & Row.SubItems(7).Text)
        Row.Selected = True
        Row.Focused = True
        Raise(Screen.LTs, "OnClick", EventArgs.Empty)
        Assert.Equal(Item, Screen.LDetail.Items(0).SubItems(1).Text)
        Assert.Equal("2", Screen.LDetail.Items(0).SubItems(2).Text)

        Assert.Equal(New String() {"Anda tidak memiliki otorisasi untuk melakukan " & vbCr & "CETAK ULANG FAKTUR TRANSFER STOCK!"},
                     Dialogs(Sub() Screen.CetakUlangFakturTransferStockToolStripMenuItem.PerformClick()).ToArray())
        ExecuteSql("insert into auth_center (kode_perusahaan, userid, group_name, auth_name) values (@p, 'ADMIN', 'STOCK', 'CETAK ULANG FAKTUR TRANSFER STOCK')", New SqlParameter("@p", KodePerusahaan))
        Viewer().CrystalReportViewer1.ReportSource = Nothing
        Assert.Empty(Dialogs(Sub() Screen.CetakUlangFakturTransferStockToolStripMenuItem.PerformClick()))
        Assert.Contains("{Transfer_Stock.No_faktur} = '" & Faktur & "'", CStr(Viewer().CrystalReportViewer1.ReportSource.RecordSelectionFormula))

        Raise(Screen.LTs, "OnDoubleClick", EventArgs.Empty)
        Dim Edit As Transfer_Stock1 = IxsaDex.My.MyProject.Forms.Transfer_Stock1
        Assert.True(Edit.Visible)
        Assert.Equal(Faktur, Edit.TxtNoFaktur.Text)
        Assert.Equal(Item, Edit.L1.Items(0).SubItems(1).Text)
        Assert.Equal("&Update", Edit.BtnSimpan.Text)
        Grant("UPDATE DATA TRANSFER STOCK")
        Pick(Edit.L1, 0)
        Dialogs(Sub() Press(Edit.TxtJlh, ChrW(13)), {DialogResult.No})
        Dialogs(Sub() Edit.BtnSimpan.PerformClick())
        Assert.Equal(Format(CDate(Scalar("select tgl_beli from purchase_details where kode_barang = '" & Item & "' and kode_stock_owner = 'CBG'")), "yyyy-MM-dd HH:mm:ss"),
                     Format(CDate(Scalar("select tgl_beli from transfer_stock_details where no_faktur = '" & Faktur & "'")), "yyyy-MM-dd HH:mm:ss"))
        Edit.Close()
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Terima Transfer Stock: the user's branch (PST) sees the transfer on its way and takes it in:
    ''' transit gives the items up, the branch's lot of the transfer and its stock get them, and the
    ''' transfer is marked received. Saving with no transfer chosen is refused first.
    ''' </summary>
    <Fact>
    Public Sub ReceivingATransferMovesItFromTransitIntoTheBranch()
        Dim Item As String = NewItem("CBG", 3, 100000)
        Dim Faktur As String = SendTransfer("CBG", "PST", Item, 3)
        Dim Screen As Transfer_Stock_Terima = FromMenu(Of Transfer_Stock_Terima)("Stock", "Terima Transfer Stock")
        Assert.Equal(New String() {"Belum ada faktur yang dipilih."}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())

        Screen.LvOnTrans.Items.Cast(Of ListViewItem)().Single(Function(I) I.Text = Faktur).Selected = True
        Assert.Equal(Item, Screen.LvDetails.Items(0).SubItems(1).Text)
        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan proses terima TS ini . . ? ?"}, Messages.ToArray())
        Assert.Equal("T", Scalar("select on_transit from transfer_stock where no_faktur = '" & Faktur & "'"))
        Assert.Equal("Y", Scalar("select terima from transfer_stock_details where no_faktur = '" & Faktur & "'"))
        Assert.Equal("0 3", StockOf(Item, "TRANSIT") & " " & StockOf(Item, "PST"))
        Assert.Equal("3 3", String.Join(" ", Rows("select jumlah, sisa from purchase_details where no_faktur = '" & Faktur & "' and kode_stock_owner = 'PST'").Rows(0).ItemArray))
        Assert.Equal(0, CInt(Scalar("select sisa from purchase_details where no_faktur = '" & Faktur & "' and kode_stock_owner = 'TRANSIT'")))
        Assert.DoesNotContain(Screen.LvOnTrans.Items.Cast(Of ListViewItem)(), Function(I) I.Text = Faktur)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Stock Opname: scanning the serials on the labels starts a new stock-take (after asking) and
    ''' counts one piece a scan; an unknown serial is refused; deleting a scan from the list removes
    ''' it from the stock-take.
    ''' </summary>
    <Fact>
    Public Sub StockTakeCountsScannedSerialsAndDeletesAScan()
        Dim ItemA As String = NewItem("PST", 2, 100000)
        Dim ItemB As String = NewItem("PST", 1, 40000)
        Dim LotA As String = CStr(Scalar("select urut from purchase_details where kode_barang = '" & ItemA & "'"))
        Dim LotB As String = CStr(Scalar("select urut from purchase_details where kode_barang = '" & ItemB & "'"))
        Dim Screen As Opname = FromMenu(Of Opname)("Stock", "Stock Opname")
        Dim Kode As String = Screen.TxtKdOp.Text
        Screen.TxtKet.Text = "opname akhir tahun"

        Screen.TxtScan.Text = LotA
        Assert.Equal(New String() {"Anda sedang membuat kode opname baru, yakin?"}, Dialogs(Sub() Press(Screen.TxtScan, ChrW(13))).ToArray())
        Screen.TxtScan.Text = LotB
        Press(Screen.TxtScan, ChrW(13))
        Screen.TxtScan.Text = "99999999"
        Assert.Equal(New String() {"Nomor urut tidak ditemukan . . ! !"}, Dialogs(Sub() Press(Screen.TxtScan, ChrW(13))).ToArray())
        Assert.Equal("2", Screen.TxtJlh.Text)
        Assert.Equal("140.000", Screen.TxtTotal.Text)
        Assert.Equal("OPNAME AKHIR TAHUN", Scalar("select keterangan from opname where kode_opname = '" & Kode & "'"))
        Assert.Equal(ItemA & " " & ItemB, String.Join(" ", Rows("select kode_barang from opname_details where kode_opname = '" & Kode & "' order by urutan_scan").Rows.Cast(Of DataRow)().Select(Function(R) R(0))))

        Dim Row As ListViewItem = Screen.L1.Items.Cast(Of ListViewItem)().Single(Function(I) I.SubItems(7).Text = LotB)
        Row.Selected = True
        Row.Focused = True
        Assert.Equal(New String() {"Hapus data " & ItemB & " (" & LotB & ") ?"}, Dialogs(Sub() Screen.HapusToolStripMenuItem.PerformClick()).ToArray())

        Assert.Equal(ItemA, Scalar("select kode_barang from opname_details where kode_opname = '" & Kode & "'"))
        Assert.Equal(1, CInt(Scalar("select count(*) from opname_details where kode_opname = '" & Kode & "'")))
        Assert.Equal("1", Screen.TxtJlh.Text)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Stock Opname, Laporan Opname: the detail and summary reports of the period, and the
    ''' comparisons of counted against system stock (all items, only the differences, one
    ''' stock-take), for the type chosen.
    ''' </summary>
    <Fact>
    Public Sub StockTakePrintsDetailSummaryAndComparisons()
        If String.IsNullOrEmpty(UserName) Then Login()
        Dim Jenis As String = "OP" & DateTime.Now.ToString("HHmmssfff")
        ExecuteSql("insert into jenis_barang (kode_perusahaan, kode_jenis, keterangan) values (@p, @j, @j)", New SqlParameter("@p", KodePerusahaan), New SqlParameter("@j", Jenis))
        Dim Counted As String = NewItem("PST", 2, 100000, Jenis)
        Dim Missing As String = NewItem("PST", 1, 40000, Jenis)
        Dim Kode As String = "OPX" & Jenis
        ' The print lists only the brands of merk_barang, which other jobs may have filled.
        ExecuteSql("insert into merk_barang (kode_perusahaan, kode_jenis, kode_merk, keterangan) values (@p, @j, 'CASIO', 'CASIO')", New SqlParameter("@p", KodePerusahaan), New SqlParameter("@j", Jenis))
        ExecuteSql("insert into opname (kode_perusahaan, kode_opname, tanggal, keterangan, userid) values (@p, @k, @t, 'OPNAME', 'ADMIN')", New SqlParameter("@p", KodePerusahaan), New SqlParameter("@k", Kode), New SqlParameter("@t", DateTime.Today))
        ' An item of a second type, bought 2 and sold 1 this month, counted nowhere.
        Dim Jenis2 As String = Jenis & "S"
        ExecuteSql("insert into jenis_barang (kode_perusahaan, kode_jenis, keterangan) values (@p, @j, @j)", New SqlParameter("@p", KodePerusahaan), New SqlParameter("@j", Jenis2))
        Dim Sold As String = NewItem("PST", 2, 100000, Jenis2)
        Sell(Sold, 1)
        For Each Piece As Integer In {1, 2}
            ExecuteSql("insert into opname_details (kode_perusahaan, kode_opname, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, no_urut, tgl_jam_scan, jumlah, harga_beli, harga_jual, userid) " &
                    "select kode_perusahaan, @k, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, urut, getdate(), 1, harga, harga_jual, 'ADMIN' from purchase_details where kode_barang = @b",
                    New SqlParameter("@k", Kode), New SqlParameter("@b", Counted))
        Next
        Dim Screen As Opname = FromMenu(Of Opname)("Stock", "Stock Opname")
        Screen.MyTab.SelectedTab = Screen.TabPage2
        Screen.CmbJenis.SelectedIndex = Screen.CmbJenis.Items.IndexOf(Jenis)

        Screen.BtnCDetail.PerformClick()
        Assert.Equal("Opname_Detail", Viewer().CrystalReportViewer1.ReportSource.GetType().Name)
        Assert.Contains("{Opname_Details.Kode_Jenis} = '" & Jenis & "'", CStr(Viewer().CrystalReportViewer1.ReportSource.RecordSelectionFormula))
        Screen.BtnCRekap.PerformClick()
        Assert.Equal("Opname_Rekap", Viewer().CrystalReportViewer1.ReportSource.GetType().Name)
        Assert.Contains("{VW_Opname.Kode_Jenis} = '" & Jenis & "'", CStr(Viewer().CrystalReportViewer1.ReportSource.RecordSelectionFormula))

        Screen.BtnCBanding.PerformClick()
        Assert.Equal(Counted & " 2 2|" & Missing & " 0 1", Comparison())
        Assert.Equal("Opname_Pembanding", Viewer().CrystalReportViewer1.ReportSource.GetType().Name)
        Screen.BtnCBandingS.PerformClick()
        Assert.Equal(Missing & " 0 1", Comparison())
        Screen.Tgl1.Value = DateTime.Today.AddDays(1)
        Assert.Equal(New String() {"Tanggal 1 tidak boleh lebih dari tanggal 2 . . ! !"}, Dialogs(Sub() Screen.BtnCRekap.PerformClick()).ToArray())

        Screen.MyTab.SelectedTab = Screen.TabPage1
        Screen.TxtKdOp.Text = Kode
        Leave(Screen.TxtKdOp)
        Assert.Equal("2", Screen.TxtJlh.Text)
        Screen.BtnCetak.PerformClick()
        Assert.Equal(Counted & " 2 2", Comparison())
        Assert.Equal("Kode Opname : " & Kode, Viewer().CrystalReportViewer1.ReportSource.SummaryInfo.ReportTitle)

        ' The comparison of all branches takes the sold piece off the item's stock.
        Screen.MyTab.SelectedTab = Screen.TabPage2
        Screen.CmbJenis.SelectedIndex = Screen.CmbJenis.Items.IndexOf(Jenis2)
        Screen.BtnCBanding.PerformClick()
        Assert.Equal(Sold & " 0 1", Comparison())
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Info Stock: the filters a user adds (a type, then only items in stock) list the items of
    ''' every branch with their stock and total; the same filter twice is refused.
    ''' </summary>
    <Fact>
    Public Sub StockLookupListsItemsByTheFiltersAdded()
        Dim Jenis As String = "IS" & DateTime.Now.ToString("HHmmssfff")
        Dim InStock As String = NewItem("PST", 2, 100000, Jenis)
        Dim Empty As String = NewItem("PST", 0, 40000, Jenis)
        Dim Branch As String = NewItem("CBG", 3, 100000, Jenis)
        Dim Screen As Info_Stock = FromMenu(Of Info_Stock)("Stock", "Info Stock")
        Screen.CmbParam.SelectedIndex = Screen.CmbParam.Items.IndexOf("Kode_Jenis")
        Screen.TxtValue.Text = Jenis
        Screen.BtnSubmit.PerformClick()
        Screen.TxtValue.Text = Jenis
        Assert.Equal(New String() {"Parameter dan value yang sama sudah anda masukkan!"}, Dialogs(Sub() Screen.BtnSubmit.PerformClick()).ToArray())
        Assert.Equal(1, Screen.LvCari.Items.Count)

        Screen.BtnCari.PerformClick()
        Assert.Equal({"PST " & InStock & " 2", "PST " & Empty & " 0", "CBG " & Branch & " 3"}.OrderBy(Function(L) L).ToArray(),
                     Screen.LvTampil.Items.Cast(Of ListViewItem)().Select(Function(I) I.Text & " " & I.SubItems(4).Text & " " & I.SubItems(6).Text).OrderBy(Function(L) L).ToArray())
        Assert.Equal("5", Screen.TxtGJlh.Text)
        Screen.CmbStock.SelectedIndex = 2
        Screen.BtnCari.PerformClick()
        Assert.Equal(2, Screen.LvTampil.Items.Count)
        Assert.DoesNotContain(Screen.LvTampil.Items.Cast(Of ListViewItem)(), Function(I) I.SubItems(4).Text = Empty)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Cek Selisih Stock: an item whose stock no longer agrees with its lots and its movements is
    ''' listed with the recounted stock, and the statements to set it right are written to
    ''' "Update LOG.txt"; an item received through Stock In, whose stock agrees, is not listed.
    ''' </summary>
    <Fact>
    Public Sub StockDifferenceCheckListsAnItemWhoseStockDisagrees()
        Dim Item As String = NewItem("PST", 3, 100000)
        ExecuteSql("update barang set stock = 4 where kode_barang = @b", New SqlParameter("@b", Item))
        Dim Received As String = NewItem("PST", 2, 100000, Kind:="SI")
        Dim Log As String = IO.Path.GetFullPath("Update LOG.txt")
        Dim Before As Long = If(IO.File.Exists(Log), New IO.FileInfo(Log).Length, 0)
        Dim Screen As Cek_Selisih_Stock = FromMenu(Of Cek_Selisih_Stock)("Stock", "Cek Selisih Stock")

        Assert.Equal(New String() {"Proses selesai . . ! !"}, Dialogs(Sub() Screen.BtnStart.PerformClick()).ToArray())

        Dim Row As ListViewItem = Screen.Lv1.Items.Cast(Of ListViewItem)().Single(Function(I) I.Text.Contains("|" & Item & "|"))
        Assert.Equal("3 4 3 1", String.Join(" ", Enumerable.Range(1, 4).Select(Function(C) Row.SubItems(C).Text)))
        Assert.DoesNotContain(Screen.Lv1.Items.Cast(Of ListViewItem)(), Function(I) I.Text.Contains("|" & Received & "|"))
        Dim Written As String = IO.File.ReadAllText(Log).Substring(CInt(Before))
        Assert.Contains("update barang set stock = '3' where", Written)
        Assert.Contains("kode_barang = '" & Item & "'", Written)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Tutup Saldo Stock: closing the month of branch PST keeps each item's stock at the month's end
    ''' as its balance for the period; a two-digit year is refused first.
    ''' </summary>
    <Fact>
    Public Sub MonthEndClosingKeepsEachItemsBalanceForThePeriod()
        Dim Item As String = NewItem("PST", 3, 100000)
        Dim Screen As Proses_Tutup_Saldo_Stock = FromMenu(Of Proses_Tutup_Saldo_Stock)("Stock", "Tutup Saldo Stock")
        Screen.CmbSO.SelectedIndex = Screen.CmbSO.Items.IndexOf("PST | NON TRANSIT")
        Screen.CmbBulan.SelectedIndex = DateTime.Today.Month - 1
        Screen.TxtTahun.Text = DateTime.Today.ToString("yy")
        Assert.Equal(New String() {"Tahun harus diisi 4 digit . . ! !"}, Dialogs(Sub() Screen.BtnProses.PerformClick()).ToArray())
        Screen.TxtTahun.Text = DateTime.Today.ToString("yyyy")

        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnProses.PerformClick())

        Assert.Equal(New String() {"Proses tutup stock . . ? ?", "Proses tutup stock selesai . . ! !"}, Messages.ToArray())
        Dim Balance As DataTable = Rows("select jumlah, harga from saldo_stock where kode_barang = '" & Item & "' and kode_stock_owner = 'PST' and periode = '" & DateTime.Today.ToString("yyyyMM") & "'")
        Assert.Equal("3 100000", CInt(Balance.Rows(0)(0)) & " " & CDec(Balance.Rows(0)(1)).ToString("0"))

        ' All three are sold in the same month and the month is closed again: the balance kept is 0.
        Sell(Item, 3)
        Assert.Equal(New String() {"Proses tutup stock . . ? ?", "Proses tutup stock selesai . . ! !"}, Dialogs(Sub() Screen.BtnProses.PerformClick()).ToArray())
        Assert.Equal(0, CInt(Scalar("select jumlah from saldo_stock where kode_barang = '" & Item & "' and kode_stock_owner = 'PST' and periode = '" & DateTime.Today.ToString("yyyyMM") & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Cetak QR Code TS: the lots a transfer brought to a branch, found by the transfer's number,
    ''' print one label per piece sent (QR, branch|type, brand|category, item, serial) on the PDF
    ''' queue and count the print on the lot; searching with no number is refused.
    ''' </summary>
    <Fact>
    Public Sub QrLabelsOfATransfersLotsPrintOnePerPieceSent()
        Dim Item As String = NewItem("CBG", 0, 100000)
        Dim Faktur As String = DateTime.Now.ToString("yyMMdd") & "TS" & Item
        ExecuteSql("insert into purchase_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, jumlah, harga, harga_jual, sisa, jlh_ts, tgl_beli, counter) " &
                "select kode_perusahaan, @f, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, 2, harga_beli, harga_jual, 2, 2, getdate(), 0 from barang where kode_barang = @b",
                New SqlParameter("@f", Faktur), New SqlParameter("@b", Item))
        Dim Lot As String = CStr(Scalar("select urut from purchase_details where no_faktur = '" & Faktur & "'"))
        Dim Screen As Cetak_QR_Code_TS = FromMenu(Of Cetak_QR_Code_TS)("Stock", "Cetak QR Code TS")
        Assert.Equal(New String() {"Value pencarian harus diisi . . ! !"}, Dialogs(Sub() Screen.BtnCari.PerformClick()).ToArray())

        Screen.TxtValue.Text = Faktur
        Screen.BtnCari.PerformClick()
        Screen.BtnTambah.PerformClick()
        Assert.Equal("2", Screen.TxtGJlh.Text)
        Dim Before As String() = PdfFiles()
        Assert.Equal(New String() {"Anda yakin akan cetak QR Code?"}, Dialogs(Sub() Screen.BtnPrint.PerformClick()).ToArray())

        Dim Text As String = PrintedText(Before, Item)
        Assert.Equal(2, Occurrences(Text, "CBG|JAM"))
        Assert.Equal(2, Occurrences(Text, "CASIO|PRIA"))
        Assert.Equal(2, Occurrences(Text, Item))
        Assert.Equal(2, Occurrences(Text, Lot))
        Assert.Equal(1, CInt(Scalar("select counter from purchase_details where urut = " & Lot)))
        Assert.Equal(0, Screen.Lv2.Items.Count)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Permintaan / Otorisasi Cetak Ulang QR Code: a user asks to reprint the labels of a lot,
    ''' naming the approver (refused without one); the approver approves it; the approved request
    ''' then prints its labels on the PDF queue, is closed and counts the print on the lot.
    ''' </summary>
    <Fact>
    Public Sub LabelReprintRequestIsApprovedThenPrinted()
        Dim Item As String = NewItem("PST", 2, 100000)
        Dim Lot As String = CStr(Scalar("select urut from purchase_details where kode_barang = '" & Item & "'"))
        Dim Request As Cetak_QR_Code_Requested = FromMenu(Of Cetak_QR_Code_Requested)("Stock", "Permintaan Cetak Ulang QR Code")
        Request.TxtValue.Text = Item
        Request.BtnCari.PerformClick()
        Request.BtnTambah.PerformClick()
        Assert.Equal(New String() {"User id otoriassi harus diisi!"}, Dialogs(Sub() Request.BtnSimpan.PerformClick()).ToArray())
        Request.CmbOto.SelectedIndex = Request.CmbOto.Items.IndexOf("ADMIN")
        Assert.Equal(New String() {"Yakin akan simpan request cetak QR Code ini?"}, Dialogs(Sub() Request.BtnSimpan.PerformClick()).ToArray())
        Dim Nomor As String = CStr(Scalar("select nomor from qr_request where kode_barang = '" & Item & "'"))
        Assert.Equal("T T 2", String.Join(" ", Rows("select otorisasi, sudah_cetak, jlh_cetak_qr from qr_request where nomor = " & Nomor).Rows(0).ItemArray))

        Dim Approval As Cetak_QR_Code_Requested_Oto = FromMenu(Of Cetak_QR_Code_Requested_Oto)("Stock", "Otorisasi Cetak Ulang QR Code")
        Approval.Lv2.Items.Cast(Of ListViewItem)().Single(Function(I) I.SubItems(13).Text = Nomor).Checked = True
        Assert.Equal(New String() {"Anda yakin akan otorisasi data diatas?"}, Dialogs(Sub() Approval.BtnOto.PerformClick()).ToArray())
        Assert.Equal("Y", Scalar("select otorisasi from qr_request where nomor = " & Nomor))
        Approval.Close()

        Request.BtnClearAll.PerformClick()
        Dim Before As String() = PdfFiles()
        Assert.Equal(New String() {"Anda yakin akan cetak QR Code?"}, Dialogs(Sub() Request.BtnPrint.PerformClick()).ToArray())
        Dim Text As String = PrintedText(Before, Item)
        Assert.Equal(2, Occurrences(Text, Item))
        Assert.Equal(2, Occurrences(Text, Lot))
        Assert.Equal("Y", Scalar("select sudah_cetak from qr_request where nomor = " & Nomor))
        Assert.Equal(1, CInt(Scalar("select counter from purchase_details where urut = " & Lot)))
        Assert.DoesNotContain(Request.Lv2.Items.Cast(Of ListViewItem)(), Function(I) I.SubItems(14).Text = Nomor)

        ' The approver lists the day's requests again and approves them all: the printed one keeps
        ' the time it was approved.
        ExecuteSql("update qr_request set tgl_oto = '2000-01-01 08:00:00' where nomor = " & Nomor)
        Approval = FromMenu(Of Cetak_QR_Code_Requested_Oto)("Stock", "Otorisasi Cetak Ulang QR Code")
        Approval.BtnCari.PerformClick()
        Approval.ChkAll.Checked = True
        Assert.Equal(New String() {"Anda yakin akan otorisasi data diatas?"}, Dialogs(Sub() Approval.BtnOto.PerformClick()).ToArray())
        Assert.Equal(New DateTime(2000, 1, 1, 8, 0, 0), CDate(Scalar("select tgl_oto from qr_request where nomor = " & Nomor)))
        Approval.Close()

        ' A new request for the same lot, cancelled from its menu, is deleted; the printed one stays.
        Request.TxtValue.Text = Item
        Request.BtnCari.PerformClick()
        Request.BtnTambah.PerformClick()
        Request.CmbOto.SelectedIndex = Request.CmbOto.Items.IndexOf("ADMIN")
        Dialogs(Sub() Request.BtnSimpan.PerformClick())
        Dim Again As String = CStr(Scalar("select nomor from qr_request where kode_barang = '" & Item & "' and sudah_cetak = 'T'"))
        Request.Lv2.Items.Cast(Of ListViewItem)().Single(Function(I) I.SubItems(14).Text = Again).Focused = True
        Assert.Equal(New String() {"Hapus data " & Item & "?"}, Dialogs(Sub() Request.BatalkanRequestToolStripMenuItem.PerformClick()).ToArray())
        Assert.Equal(0, CInt(Scalar("select count(*) from qr_request where nomor = " & Again)))
        Assert.Equal("Y", Scalar("select sudah_cetak from qr_request where nomor = " & Nomor))
        Request.Close()
    End Sub

    ''' <summary>
    ''' Daftar Adjustment Stock: the adjustments of the period list; choosing one shows its lines in
    ''' and out with their grand totals. A period that ends before it starts is refused.
    ''' </summary>
    <Fact>
    Public Sub AdjustmentDisplayListsThePeriodsAdjustmentsAndTheirLines()
        Dim Item As String = NewItem("PST", 0, 100000)
        Dim Kode As String = "ADX" & Item
        ExecuteSql("insert into adjustment (kode_perusahaan, kode_adjustment, tanggal, keterangan, userid) values (@p, @k, @t, 'HITUNG ULANG', 'ADMIN')",
                New SqlParameter("@p", KodePerusahaan), New SqlParameter("@k", Kode), New SqlParameter("@t", DateTime.Today))
        For Each Line As Object() In {New Object() {"I", 3}, New Object() {"O", 1}}
            ExecuteSql("insert into adjustment_details (kode_perusahaan, kode_adjustment, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, jumlah, harga_beli, harga_jual, total, pembeda, nf_pembelian) " &
                    "select kode_perusahaan, @k, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, @n, harga_beli, harga_jual, harga_beli * @n, @d, @k from barang where kode_barang = @b",
                    New SqlParameter("@k", Kode), New SqlParameter("@n", Line(1)), New SqlParameter("@d", Line(0)), New SqlParameter("@b", Item))
        Next
        Dim Screen As Adjustment_Stock_Display_Data = FromMenu(Of Adjustment_Stock_Display_Data)("Stock", "Daftar Adjustment Stock")
        Screen.Tgl1.Value = DateTime.Today.AddDays(1)
        Assert.Equal(New String() {"Periode I tidak boleh lebih dari periode II . . ! !"}, Dialogs(Sub() Screen.BtnCari.PerformClick()).ToArray())

        Screen.BtnCari.PerformClick()
        Dim Row As ListViewItem = Screen.LAdjust.Items.Cast(Of ListViewItem)().Single(Function(I) I.Text = Kode)
        Assert.Equal("HITUNG ULANG", Row.SubItems(2).Text)
        Row.Selected = True
        Row.Focused = True
        Raise(Screen.LAdjust, "OnClick", EventArgs.Empty)
        Dim Lines As ListView.ListViewItemCollection = Screen.LMasuk.Items
        Assert.Equal(Item & " 3 300.000", Lines(0).SubItems(1).Text & " " & Lines(0).SubItems(2).Text & " " & Lines(0).SubItems(5).Text)
        Assert.Equal("Grand Total : 300.000", Lines(1).SubItems(4).Text & " " & Lines(1).SubItems(5).Text)
        Assert.Equal(2, Screen.LKeluar.Items.Count)
        Assert.Equal("100.000", Screen.LKeluar.Items(1).SubItems(5).Text)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' An adjustment called up again by its code can be reprinted and deleted, each only with its
    ''' permission; deleting it puts the stock and the lots it drew on back and removes its own lot
    ''' and its journal.
    ''' </summary>
    <Fact>
    Public Sub SavedAdjustmentReprintsAndDeletesOnlyWithPermission()
        Dim Item As String = NewItem("PST", 5, 100000)
        ExecuteSql("delete from auth_center where userid = 'ADMIN' and auth_name in ('CETAK ULANG FAKTUR ADJUSTMENT STOCK', 'HAPUS DATA ADJUSTMENT STOCK')")
        Dim Screen As Adjustment_Stock = FromMenu(Of Adjustment_Stock)("Stock", "Adjustment Stock")
        Screen.TxtKdBarang1.Text = Item
        Pick(Screen.LBarang1, 0)
        Screen.TxtJlh1.Text = "2"
        Dialogs(Sub() Press(Screen.TxtJlh1, ChrW(13)), {DialogResult.No})
        Screen.TxtKdBarang2.Text = Item
        Pick(Screen.LBarang2, 0)
        Screen.TxtJlh2.Text = "1"
        Dialogs(Sub() Press(Screen.TxtJlh2, ChrW(13)), {DialogResult.No})
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())
        Dim Kode As String = CStr(Scalar("select kode_adjustment from adjustment_details where kode_barang = '" & Item & "' and pembeda = 'I'"))
        Assert.Equal(6, StockOf(Item, "PST"))

        Screen.TxtKdAdjust.Text = Kode
        Leave(Screen.TxtKdAdjust)
        Assert.Equal("&Update", Screen.BtnSimpan.Text)
        Assert.Equal("2 1", Screen.LMasuk.Items(0).SubItems(5).Text & " " & Screen.LKeluar.Items(0).SubItems(5).Text)
        Assert.Equal(New String() {"Anda tidak memiliki otorisasi untuk melakukan " & vbCr & "CETAK ULANG FAKTUR ADJUSTMENT STOCK!"}, Dialogs(Sub() Screen.BtnCetak.PerformClick()).ToArray())
        Grant("CETAK ULANG FAKTUR ADJUSTMENT STOCK")
        Viewer().CrystalReportViewer1.ReportSource = Nothing
        Assert.Empty(Dialogs(Sub() Screen.BtnCetak.PerformClick()))
        Assert.Contains("{Adjustment.Kode_Adjustment} = '" & Kode & "'", CStr(Viewer().CrystalReportViewer1.ReportSource.RecordSelectionFormula))

        Screen.TxtKdAdjust.Text = Kode
        Leave(Screen.TxtKdAdjust)
        Assert.Equal(New String() {"Anda tidak memiliki otorisasi untuk melakukan " & vbCr & "HAPUS DATA ADJUSTMENT STOCK!"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Grant("HAPUS DATA ADJUSTMENT STOCK")
        Assert.Equal(New String() {"Anda yakin akan hapus data ini . . ? ?"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())

        Assert.Equal(5, StockOf(Item, "PST"))
        Assert.Equal("5", String.Join(" ", Rows("select sisa from purchase_details where kode_barang = '" & Item & "'").Rows.Cast(Of DataRow)().Select(Function(R) R(0))))
        Assert.Equal(0, CInt(Scalar("select count(*) from adjustment_details where kode_adjustment = '" & Kode & "'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from adjustment where kode_adjustment = '" & Kode & "'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from jurnal where ref_no = '" & Kode & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' A transfer between the same branch is refused when the branch is chosen; a transfer not yet
    ''' received can be deleted with its permission, which gives the sending branch its stock and its
    ''' lot back and empties transit.
    ''' </summary>
    <Fact>
    Public Sub TransferNeedsTwoBranchesAndAnUnreceivedOneIsDeletedBackToTheBranch()
        Dim Item As String = NewItem("CBG", 2, 100000)
        Dim Faktur As String = SendTransfer("CBG", "PST", Item, 2)
        Grant("HAPUS DATA TRANSFER STOCK")
        Dim Screen As Transfer_Stock1 = FromMenu(Of Transfer_Stock1)("Stock", "Transfer Stock")
        Screen.CmbAsal.SelectedIndex = Screen.CmbAsal.Items.IndexOf("CBG")
        Screen.CmbTujuan.SelectedIndex = Screen.CmbTujuan.Items.IndexOf("CBG")
        Assert.Equal(New String() {"Gudang tujuan dan asal tidak boleh sama . . ! !"}, Dialogs(Sub() Leave(Screen.CmbTujuan)).ToArray())
        Assert.Equal(-1, Screen.CmbTujuan.SelectedIndex)

        Screen.TxtNoFaktur.Text = Faktur
        Leave(Screen.TxtNoFaktur)
        Assert.True(Screen.BtnHapus.Enabled)
        Assert.Equal(New String() {"Anda yakin akan menghapus transaksi" & vbCr & "transfer stock ini . . ? ?"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())

        Assert.Equal("2 0", StockOf(Item, "CBG") & " " & StockOf(Item, "TRANSIT"))
        Assert.Equal(2, CInt(Scalar("select sisa from purchase_details where kode_barang = '" & Item & "' and kode_stock_owner = 'CBG'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from transfer_stock where no_faktur = '" & Faktur & "'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from purchase_details where no_faktur = '" & Faktur & "'")))
        Screen.Close()
    End Sub

    ' ---- what the tests share: the menu, the user's keys and clicks, items with lots ----

    ''' <summary>
    ''' Sends Quantity of Item from branch From to branch To through Transfer Stock, as a user does;
    ''' returns the transfer's number.
    ''' </summary>
    Private Shared Function SendTransfer(ByVal From As String, ByVal [To] As String, ByVal Item As String, ByVal Quantity As Integer) As String
        Dim Screen As Transfer_Stock1 = FromMenu(Of Transfer_Stock1)("Stock", "Transfer Stock")
        Screen.CmbAsal.SelectedIndex = Screen.CmbAsal.Items.IndexOf(From)
        Screen.CmbTujuan.SelectedIndex = Screen.CmbTujuan.Items.IndexOf([To])
        Screen.TxtKet.Text = "transfer"
        Screen.TxtKdBarang.Text = Item
        Pick(Screen.LBarang, 0)
        Screen.TxtJlh.Text = CStr(Quantity)
        Dialogs(Sub() Press(Screen.TxtJlh, ChrW(13)), {DialogResult.No})
        Dialogs(Sub() Screen.BtnSimpan.PerformClick())
        Screen.Close()
        Return CStr(Scalar("select no_faktur from transfer_stock_details where kode_barang = '" & Item & "'"))
    End Function

    ''' <summary>The stock of Item at branch SO.</summary>
    Private Shared Function StockOf(ByVal Item As String, ByVal SO As String) As Integer
        Return CInt(Scalar("select stock from barang where kode_barang = '" & Item & "' and kode_stock_owner = '" & SO & "'"))
    End Function

    ''' <summary>The user's comparison rows (item, counted, system stock), as the report gets them.</summary>
    Private Shared Function Comparison() As String
        Return String.Join("|", Rows("select kode_barang, jumlah, stock from opname_pembanding where userid = 'ADMIN' order by kode_barang").Rows.Cast(Of DataRow)().Select(Function(R) String.Join(" ", R.ItemArray)))
    End Function

    ''' <summary>Gives the user ADMIN the permission Name (auth_center), as Otorisasi Fitur does.</summary>
    Private Shared Sub Grant(ByVal Name As String)
        ExecuteSql("delete from auth_center where userid = 'ADMIN' and auth_name = @a", New SqlParameter("@a", Name))
        ExecuteSql("insert into auth_center (kode_perusahaan, userid, group_name, auth_name) values (@p, 'ADMIN', 'STOCK', @a)", New SqlParameter("@p", KodePerusahaan), New SqlParameter("@a", Name))
    End Sub

    ''' <summary>A sale of this day (number with PJ) of Count pieces of Item, at the item's branch and buying price.</summary>
    Private Shared Sub Sell(ByVal Item As String, ByVal Count As Integer)
        Dim Faktur As String = DateTime.Now.ToString("yyMMdd") & "PJ" & Item
        ExecuteSql("insert into penjualan (kode_perusahaan, no_faktur, tanggal, flag_lunas, userid) values (@p, @f, getdate(), 'Y', 'ADMIN')", New SqlParameter("@p", KodePerusahaan), New SqlParameter("@f", Faktur))
        ExecuteSql("insert into penjualan_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, jumlah, harga_beli) " &
                   "select kode_perusahaan, @f, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, @n, harga_beli from barang where kode_barang = @b",
                   New SqlParameter("@f", Faktur), New SqlParameter("@n", Count), New SqlParameter("@b", Item))
    End Sub

    ''' <summary>The report viewer the program shows its prints in.</summary>
    Private Shared Function Viewer() As Print_Form
        Return IxsaDex.My.MyProject.Forms.Print_Form
    End Function

    ''' <summary>A double-click on row Index of List.</summary>
    Private Shared Sub Pick(ByVal List As ListView, ByVal Index As Integer)
        DoubleClick(List, List.Items(Index))
    End Sub

    ''' <summary>Focus leaving Control.</summary>
    Private Shared Sub Leave(ByVal Control As Control)
        Raise(Control, "OnLeave", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A new item (of type Jenis, brand CASIO, kategori PRIA, supplier SUP, its modal the price code of Price) at
    ''' branch SO with a unique code; with Stock above 0 it was bought this month in a purchase invoice (yyMMdd PI ...) as one
    ''' lot, so its stock, its lots and the stock the program recounts all agree. Kind "SI" makes that a Stock In receipt
    ''' (yyMMdd SI ...) as Stock In writes it. Returns the code.
    ''' </summary>
    Private Shared Function NewItem(ByVal SO As String, ByVal Stock As Integer, ByVal Price As Integer, Optional ByVal Jenis As String = "JAM", Optional ByVal Kind As String = "PI") As String
        If String.IsNullOrEmpty(UserName) Then Login()
        Threading.Thread.Sleep(2)
        Dim Code As String = "ST" & DateTime.Now.ToString("MMddHHmmssfff")
        ExecuteSql("insert into barang (kode_perusahaan, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, nama, satuan, harga_beli, harga_jual, stock, aktif, garansi, otorisasi) " &
                "values (@p, @so, @jenis, 'CASIO', 'PRIA', @code, @modal, 'SUP', @code, 'PCS', @price, @jual, @stock, 'Y', '', 'T')",
                New SqlParameter("@p", KodePerusahaan), New SqlParameter("@so", SO), New SqlParameter("@code", Code), New SqlParameter("@modal", Dekripsi(EncryptKey, CStr(Price))),
                New SqlParameter("@price", Price), New SqlParameter("@jual", Price * 3 \ 2), New SqlParameter("@stock", Stock), New SqlParameter("@jenis", Jenis))
        If Stock > 0 Then
            Dim Faktur As String = DateTime.Now.ToString("yyMMdd") & Kind & Code
            ExecuteSql("insert into purchase (kode_perusahaan, no_faktur, tanggal, kode_supplier, userid, gtotal, lunas) values (@p, @f, getdate(), 'SUP', 'ADMIN', @total, 'Y')",
                    New SqlParameter("@p", KodePerusahaan), New SqlParameter("@f", Faktur), New SqlParameter("@total", Price * Stock))
            ExecuteSql("insert into purchase_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, jumlah, harga, total, harga_jual, sisa, tgl_beli, counter) " &
                    "values (@p, @f, @so, @jenis, 'CASIO', 'PRIA', @code, @modal, 'SUP', @stock, @price, @total, @jual, @stock, getdate(), 0)",
                    New SqlParameter("@p", KodePerusahaan), New SqlParameter("@f", Faktur), New SqlParameter("@so", SO), New SqlParameter("@code", Code), New SqlParameter("@modal", Dekripsi(EncryptKey, CStr(Price))),
                    New SqlParameter("@stock", Stock), New SqlParameter("@price", Price), New SqlParameter("@total", Price * Stock), New SqlParameter("@jual", Price * 3 \ 2), New SqlParameter("@jenis", Jenis))
            If Kind = "SI" Then
                ExecuteSql("insert into stock_in (kode_perusahaan, no_faktur, tanggal, kode_supplier, keterangan, userid) values (@p, @f, getdate(), 'SUP', 'KIRIMAN', 'ADMIN')", New SqlParameter("@p", KodePerusahaan), New SqlParameter("@f", Faktur))
                ExecuteSql("insert into stock_in_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_modal, kode_supplier, kode_barang, jumlah, harga_beli, harga_jual, total) " &
                           "select kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_modal, kode_supplier, kode_barang, jumlah, harga, harga_jual, total from purchase_details where no_faktur = @f", New SqlParameter("@f", Faktur))
            End If
        End If
        Return Code
    End Function

End Class
