Imports System.Data.SqlClient
Imports System.Drawing

''' <summary>
''' Watch service: intake, finishing, cancelling with approval, browsing and reprints, warranty
''' claims, driven through the service screens against the SQL Server stand-in.
''' </summary>
Public Class ServiceTests

    ''' <summary>
    ''' Every service screen opens from the Service menu of Dynamic_Menu; the ones with a photo tab
    ''' find no camera here and say so.
    ''' </summary>
    <Fact>
    Public Sub EveryServiceScreenOpensFromTheMenu()
        Dim Screens As New Dictionary(Of String, String) From {
            {"Service Jam", "Service_Jam"}, {"Service Jam Selesai", "Service_Jam_Selesai"},
            {"Daftar Service Jam", "Service_Jam_Display"}, {"Service Jam Lama", "Service_Jam_AAAA"},
            {"Service Cepat", "Service_Jam_Cepat"}, {"Service Cepat Selesai", "Service_Jam_Cepat_Selesai"},
            {"Service Baterai dan Tali", "Service_Jam_BT_TJ"}, {"Service Baterai dan Tali Selesai", "Service_Jam_BT_TJ_Selesai"},
            {"Service Ditinggal", "Service_Jam_Ditinggal"}, {"Service Ditinggal Selesai", "Service_Jam_Ditinggal_Selesai"},
            {"Daftar Service", "Service_Jam_Display_New"}, {"Klaim Garansi", "Service_Jam_Klaim_Garansi"},
            {"Daftar Klaim Garansi", "Service_Jam_Klaim_Garansi_Display"}}
        Masters()
        Dim Failures As New List(Of String)
        For Each Entry In Screens
            Dim Screen As Form = FromMenu(Of Form)("Service", Entry.Key)
            If Screen.GetType().Name <> Entry.Value Then Failures.Add(Entry.Key & ": " & Screen.GetType().Name)
            Dim Devices As ListBox = Screen.Controls.Find("lstDevices", True).OfType(Of ListBox)().FirstOrDefault()
            If Devices IsNot Nothing AndAlso Not Devices.Items.Contains("No Capture Device") Then Failures.Add(Entry.Key & ": devices " & Devices.Items.Count)
            Screen.Close()
        Next
        Assert.Empty(Failures)
    End Sub

    ''' <summary>
    ''' Quick service intake: a new customer, a technician, the request and two service lines from
    ''' the description list; saving first without a request is refused, then the order, its
    ''' detail and lines and the customer are written with the total of the lines; updating the
    ''' order keeps its description.
    ''' </summary>
    <Fact>
    Public Sub QuickServiceIntakeSavesOrderLinesAndNewCustomer()
        Masters()
        Dim Name As String = "CEPAT " & Unique()
        Dim Screen As Service_Jam_Cepat = FromMenu(Of Service_Jam_Cepat)("Service", "Service Cepat")
        Screen.RBNew.Checked = True
        Screen.CmbKCust.SelectedItem = "UMUM"
        Screen.TxtNamaCust.Text = Name
        Screen.TxtHP.Text = "0811" & Unique()
        Screen.CmbTeknisi.SelectedItem = "TEK1"
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      AddServiceLine(Screen.TxtKet, Screen.TxtHarga, "GANTI BATERAI")
                                                      AddServiceLine(Screen.TxtKet, Screen.TxtHarga, "POLES KACA")
                                                      Screen.BtnSimpan.PerformClick()
                                                      Screen.TxtPermintaan.Text = "cepat selesai"
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub)

        Assert.Equal(New String() {"Input data item lain . . ? ?", "Input data item lain . . ? ?", "Permintaan service harus diisi!", "Simpan data service jam?"}, Messages.ToArray())
        Dim Order As DataRow = OrderOf(Name)
        Assert.Equal("1", Order("jenis_service"))
        Assert.Equal("TEK1", Order("kode_teknisi"))
        Assert.Equal(80000D, CDec(Order("grand_total")))
        Assert.Equal("GANTI BATERAI, POLES KACA", Order("keterangan"))
        Assert.Equal("CEPAT SELESAI", Scalar("select permintaan from service_jam_details where no_faktur = '" & CStr(Order("no_faktur")) & "'"))
        Assert.Equal(2, Rows("select * from service_jam_details_ket where no_faktur = '" & CStr(Order("no_faktur")) & "'").Rows.Count)
        Assert.StartsWith("U", CStr(Order("kode_customer")))

        Grant("UPDATE DATA SERVICE JAM")
        Screen.TxtNoFaktur.Text = CStr(Order("no_faktur"))
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {"Simpan data service jam?"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal("GANTI BATERAI, POLES KACA", OrderOf(Name)("keterangan"))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Finishing a quick service: the open order is picked from the list, saving without a payment
    ''' is refused, then a cash payment of the whole total with pickup closes the order (step 2,
    ''' finish and pickup dates), books the settlement and prints the customer and merchant
    ''' receipts on the PDF queue; cancelling it then takes the settlement back out (step 1).
    ''' </summary>
    <Fact>
    Public Sub QuickServiceFinishTakesPaymentAndPrintsReceipts()
        Masters()
        Dim Faktur As String = NewOrder("1", 80000, 0)
        Dim Screen As Service_Jam_Cepat_Selesai = FromMenu(Of Service_Jam_Cepat_Selesai)("Service", "Service Cepat Selesai")
        PickFromList(Screen.LvService, Faktur)
        Assert.Equal("80.000", Screen.TxtBayar.Text)
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Screen.BtnSimpan.PerformClick()
                                                      AddPayment(Screen.CmbGCB, Screen.CmbCB, Screen.TxtNoTrace, Screen.TxtCBJlh, "TUNAI")
                                                      Screen.ChkAmbil.Checked = True
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub, New DialogResult() {DialogResult.OK, DialogResult.No, DialogResult.Yes})

        Assert.Equal(New String() {"Cara bayar harus diisi!", "Input cara bayar lain ? ?", "Simpan data service jam?"}, Messages.ToArray())
        Assert.Equal(2, CInt(Scalar("select step_ke from service_jam where no_faktur = '" & Faktur & "'")))
        Assert.IsNotType(Of DBNull)(Scalar("select tgl_ambil from service_jam_details where no_faktur = '" & Faktur & "'"))
        Assert.Equal(80000D, CDec(Scalar("select bayar from pelunasan_penjualan_details where no_faktur_jual = '" & Faktur & "'")))
        Assert.Equal("TUNAI", Scalar("select b.cara_bayar from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on a.no_pelunasan = b.no_pelunasan where a.no_faktur_jual = '" & Faktur & "'"))
        Dim Customer As String = CustomerName(Faktur)
        Assert.Contains("KWITANSI PELUNASAN SERVICE", PrintedText(Before, Customer & "[\s\S]*CONTACT US"))
        Assert.Contains("TUNAI", PrintedText(Before, Customer & "[\s\S]*Merchant Copy"))

        Screen.TxtNoFaktur.Text = Faktur
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {"Batalkan data service jam?"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Assert.Equal(1, CInt(Scalar("select step_ke from service_jam where no_faktur = '" & Faktur & "'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from pelunasan_penjualan_details where no_faktur_jual = '" & Faktur & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Battery/strap intake: a new customer, the service description picked from its list, a
    ''' watch, a battery from a lot for that watch and its photo; saving before the photo is
    ''' refused, then the order, watch, part (taken from the lot and the stock), labour (the rest of
    ''' the total) and photo are written; updating it keeps one note per watch and the stock, also
    ''' when its invoice number holds an apostrophe.
    ''' </summary>
    <Fact>
    Public Sub BatteryStrapIntakeTakesPartFromLotAndSavesPhoto()
        Masters()
        Grant("TAMBAH DATA SERVICE JAM BARANG")
        Dim Battery As String = "BT" & Unique()
        Dim Lot As Integer = NewLot("BT", Battery, 3, 10000, 35000)
        Dim Name As String = "BTTJ " & Unique()
        Dim Watch As String = "W" & Unique()
        Dim Screen As Service_Jam_BT_TJ = FromMenu(Of Service_Jam_BT_TJ)("Service", "Service Baterai dan Tali")
        Screen.RBNew.Checked = True
        Screen.CmbKCust.SelectedItem = "UMUM"
        Screen.TxtNamaCust.Text = Name
        Screen.TxtHP.Text = "0812" & Unique()
        Screen.CmbTeknisi.SelectedItem = "TEK1"
        Screen.TxtKet.Text = "GANTI BATERAI"
        PickFromList(Screen.LvKet, "GANTI BATERAI")
        Screen.CmbJenis.SelectedItem = "JAM"
        Screen.CmbMerk.SelectedItem = "CASIO"
        Screen.TxtKdBarang.Text = Watch
        Screen.TxtPermintaan.Text = "baterai baru"
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Press(Screen.TxtBiayaService, Chr(13))
                                                      Screen.TxtKodeBarang.Text = Battery
                                                      PickFromList(Screen.LBarang, "PST")
                                                      Screen.TxtJlhBarang.Text = "1"
                                                      Screen.CmbId.SelectedItem = Watch
                                                      Press(Screen.CmbId, Chr(13))
                                                      Screen.BtnSimpan.PerformClick()
                                                      TakePhoto(Screen.TxtNoFaktur.Text & " 1", Screen.BtnAdd)
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub, New DialogResult() {DialogResult.No, DialogResult.No})

        Assert.Equal(New String() {"Input data jam lain?", "Input data item lain . . ? ?", "Foto item perbaikan belum diambil!", "Simpan data service jam?"}, Messages.ToArray())
        Dim Order As DataRow = OrderOf(Name)
        Dim Faktur As String = CStr(Order("no_faktur"))
        Assert.Equal("2", Order("jenis_service"))
        Assert.Equal(50000D, CDec(Order("grand_total")))
        Assert.Equal(Watch, Scalar("select kode_barang from service_jam_details where no_faktur = '" & Faktur & "'"))
        Dim Part As DataRow = Rows("select * from service_jam_barang where no_faktur = '" & Faktur & "'").Rows(0)
        Assert.Equal(Battery, Part("kode_barang"))
        Assert.Equal(24, CInt(Part("lama_garansi")))
        Assert.Equal(15000D, CDec(Scalar("select harga from service_jam_jasa where no_faktur = '" & Faktur & "'")))
        Assert.Equal(2, CInt(Scalar("select sisa from purchase_details where urut = " & Lot)))
        Assert.Equal(2, CInt(Scalar("select stock from barang where kode_barang = '" & Battery & "'")))
        Assert.Equal(1, Rows("select no_urut_foto from service_jam_foto where no_faktur = '" & Faktur & "'").Rows.Count)
        Grant("UPDATE DATA SERVICE JAM")
        Screen.TxtNoFaktur.Text = Faktur
        Assert.Equal(New String() {"Simpan data service jam?"}, Dialogs(Sub()
                                                                          Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
                                                                          Screen.BtnSimpan.PerformClick()
                                                                      End Sub).ToArray())
        Assert.Equal(1, CInt(Scalar("select count(*) from service_jam_details_ket where no_faktur = '" & Faktur & "'")))
        Assert.Equal(2, CInt(Scalar("select stock from barang where kode_barang = '" & Battery & "'")))
        Dim Quoted As String = Faktur.Replace("SV", "SV'")
        For Each Table As String In New String() {"service_jam", "service_jam_details", "service_jam_details_ket", "service_jam_barang", "service_jam_jasa", "service_jam_foto"}
            Exec("update " & Table & " set no_faktur = @p0 where no_faktur = @p1", Quoted, Faktur)
        Next
        Screen.TxtNoFaktur.Text = Quoted
        Assert.Equal(New String() {"Simpan data service jam?"}, Dialogs(Sub()
                                                                          Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
                                                                          Screen.BtnSimpan.PerformClick()
                                                                      End Sub).ToArray())
        Assert.Equal(1, CInt(Scalar("select count(*) from service_jam_details_ket where no_faktur = '" & Quoted.Replace("'", "''") & "'")))
        Assert.Equal(2, CInt(Scalar("select stock from barang where kode_barang = '" & Battery & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Finishing a battery/strap service picked up by someone else: finishing without pickup saves
    ''' the finish date alone, no payment, and the order stays listed; picking it up without a payment
    ''' is refused; then the cash payment with pickup and "nota hilang" closes the order with the
    ''' receiver, books the settlement, prints both receipts, hands the battery warranty card (one
    ''' QR card per battery) and the statement for the lost receipt to the report viewers. Cancelling
    ''' the finish takes the order back to step 1 and its settlement away.
    ''' </summary>
    <Fact>
    Public Sub BatteryStrapFinishPrintsReceiptsWarrantyCardAndStatement()
        Masters()
        Dim Faktur As String = NewOrder("2", 50000, 0)
        ExecuteSql("insert into service_jam_barang (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, urut_pembelian, jumlah, harga, harga_beli, diskon_nominal, urutan, lama_garansi, tgl_garansi, tgl_potong_stock) " &
                   "select '001', no_faktur, 'PST', 'BT', 'CASIO', 'UMUM', 'BT-SR626', 'KM', 'SUP', '1', 1, 35000, 10000, 0, urutan, 24, dateadd(mm, 24, getdate()), getdate() from service_jam_details where no_faktur = @f",
                   New SqlParameter("@f", Faktur))
        Dim Screen As Service_Jam_BT_TJ_Selesai = FromMenu(Of Service_Jam_BT_TJ_Selesai)("Service", "Service Baterai dan Tali Selesai")
        PickFromList(Screen.LvService, Faktur)
        Assert.Equal(New String() {"Simpan data service jam?"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Dim Finished As DataRow = Rows("select * from service_jam_details where no_faktur = '" & Faktur & "'").Rows(0)
        Assert.False(IsDBNull(Finished("tgl_selesai")))
        Assert.True(IsDBNull(Finished("tgl_ambil")))
        Assert.Equal(1, CInt(Scalar("select step_ke from service_jam where no_faktur = '" & Faktur & "'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from pelunasan_penjualan_details where no_faktur_jual = '" & Faktur & "'")))
        PickFromList(Screen.LvService, Faktur)
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Screen.ChkAmbil.Checked = True
                                                      Screen.BtnSimpan.PerformClick()
                                                      AddPayment(Screen.CmbGCB, Screen.CmbCB, Screen.TxtNoTrace, Screen.TxtCBJlh, "TUNAI")
                                                      Screen.CmbHilang.SelectedIndex = 1
                                                      Screen.TxtPenerima.Text = "adik pemilik"
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub, New DialogResult() {DialogResult.OK, DialogResult.No, DialogResult.Yes})

        Assert.Equal(New String() {"Cara bayar harus diisi!", "Input cara bayar lain ? ?", "Simpan data service jam?"}, Messages.ToArray())
        Dim Order As DataRow = Rows("select * from service_jam where no_faktur = '" & Faktur & "'").Rows(0)
        Assert.Equal(2, CInt(Order("step_ke")))
        Assert.Equal("1", Order("nota_hilang"))
        Assert.Equal("ADIK PEMILIK", Order("penerima"))
        Assert.Equal(50000D, CDec(Scalar("select bayar from pelunasan_penjualan_details where no_faktur_jual = '" & Faktur & "'")))
        Dim Customer As String = CustomerName(Faktur)
        PrintedText(Before, Customer & "[\s\S]*CONTACT US")
        PrintedText(Before, Customer & "[\s\S]*Merchant Copy")
        Dim Card As Service_Jam_Kartu_Garansi_Baterai = Assert.IsType(Of Service_Jam_Kartu_Garansi_Baterai)(IxsaDex.My.MyProject.Forms.Print_Form2.CrystalReportViewer1.ReportSource)
        Assert.Contains(Faktur, Card.RecordSelectionFormula)
        Assert.Equal(1, CInt(Scalar("select count(*) from cetak_qr_baterai where no_faktur = '" & Faktur & "' and kode_barang = 'BT-SR626'")))
        Dim Statement As Service_Jam_Surat_Pernyataan = Assert.IsType(Of Service_Jam_Surat_Pernyataan)(IxsaDex.My.MyProject.Forms.Print_Form1.CrystalReportViewer1.ReportSource)
        Assert.Contains(Faktur, Statement.RecordSelectionFormula)
        Screen.TxtNoFaktur.Text = Faktur
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {"Batalkan data service jam?"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Assert.Equal(1, CInt(Scalar("select step_ke from service_jam where no_faktur = '" & Faktur & "'")))
        Assert.Equal(0, CInt(Scalar("select count(*) from pelunasan_penjualan_details where no_faktur_jual = '" & Faktur & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' General drop-off intake: a new customer, saving before the watch is entered is refused; then
    ''' the watch, two service lines picked from their list and a deposit are saved as a type 3
    ''' order and its work order (Nota Service, two copies) goes to the default printer.
    ''' </summary>
    <Fact>
    Public Sub DropOffIntakeSavesOrderAndPrintsWorkOrder()
        Masters()
        Dim Name As String = "TINGGAL " & Unique()
        Dim Watch As String = "D" & Unique()
        Dim Screen As Service_Jam_Ditinggal = FromMenu(Of Service_Jam_Ditinggal)("Service", "Service Ditinggal")
        Screen.RBNew.Checked = True
        Screen.CmbKCust.SelectedItem = "UMUM"
        Screen.TxtNamaCust.Text = Name
        Screen.TxtHP.Text = "0813" & Unique()
        Screen.CmbTeknisi.SelectedItem = "TEK1"
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Screen.BtnSimpan.PerformClick()
                                                      Screen.CmbJenis.SelectedItem = "JAM"
                                                      Screen.CmbMerk.SelectedItem = "CASIO"
                                                      Screen.TxtKdBarang.Text = Watch
                                                      Screen.TxtKondisi.Text = "mati total"
                                                      Screen.TxtPermintaan.Text = "periksa mesin"
                                                      Press(Screen.TxtPermintaan, Chr(13))
                                                      For Each Line As String In New String() {"GANTI BATERAI", "POLES KACA"}
                                                          Screen.TxtKet.Text = Line
                                                          PickFromList(Screen.LvKet, Line)
                                                          Press(Screen.TxtHarga, Chr(13))
                                                      Next
                                                      Screen.TxtDP.Text = "20000"
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub, New DialogResult() {DialogResult.OK, DialogResult.Yes, DialogResult.No})

        Assert.Equal(New String() {"Jam tangan yang diservice harus diisi!", "Input data item lain . . ? ?", "Input data item lain . . ? ?", "Simpan data service jam?"}, Messages.ToArray())
        Dim Order As DataRow = OrderOf(Name)
        Dim Faktur As String = CStr(Order("no_faktur"))
        Assert.Equal("3", Order("jenis_service"))
        Assert.Equal(80000D, CDec(Order("grand_total")))
        Assert.Equal(20000D, CDec(Order("dp")))
        Assert.Equal(Watch, Scalar("select kode_barang from service_jam_details where no_faktur = '" & Faktur & "'"))
        Assert.Equal(2, Rows("select * from service_jam_details_ket where no_faktur = '" & Faktur & "'").Rows.Count)
        Dim Slip As String = PrintedText(Before, "Service_Jam_Nota_Service[\s\S]*" & Faktur)
        Assert.Contains("NOTA SERVICE", Slip)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' A drop-off intake for a new customer whose name holds an apostrophe, with a typed service
    ''' line and a watch request holding one too: the customer, the order's description, its line
    ''' and the watch's request are saved as typed.
    ''' </summary>
    <Fact>
    Public Sub DropOffIntakeSavesNameAndServiceLineWithApostrophe()
        Masters()
        Dim Name As String = "MA'RUF " & Unique()
        Dim Screen As Service_Jam_Ditinggal = FromMenu(Of Service_Jam_Ditinggal)("Service", "Service Ditinggal")
        Screen.RBNew.Checked = True
        Screen.CmbKCust.SelectedItem = "UMUM"
        Screen.TxtNamaCust.Text = Name
        Screen.TxtHP.Text = "0814" & Unique()
        Screen.CmbTeknisi.SelectedItem = "TEK1"
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Screen.CmbJenis.SelectedItem = "JAM"
                                                      Screen.CmbMerk.SelectedItem = "CASIO"
                                                      Screen.TxtKdBarang.Text = "D" & Unique()
                                                      Screen.TxtPermintaan.Text = "SELESAI HARI JUM'AT"
                                                      Press(Screen.TxtPermintaan, Chr(13))
                                                      Screen.TxtKet.Text = "AMBIL HARI JUM'AT"
                                                      Screen.TxtHarga.Text = "50000"
                                                      Press(Screen.TxtHarga, Chr(13))
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub, New DialogResult() {DialogResult.No})

        Assert.Equal(New String() {"Input data item lain . . ? ?", "Simpan data service jam?"}, Messages.ToArray())
        Dim Order As DataRow = OrderOf(Name.Replace("'", "''"))
        Assert.Equal("AMBIL HARI JUM'AT", Order("keterangan"))
        Assert.Equal("AMBIL HARI JUM'AT", Scalar("select keterangan from service_jam_details_ket where no_faktur = '" & CStr(Order("no_faktur")) & "'"))
        Assert.Equal("SELESAI HARI JUM'AT", Scalar("select permintaan from service_jam_details where no_faktur = '" & CStr(Order("no_faktur")) & "'"))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Updating a saved drop-off order: leaving the invoice number loads it with its total (the sum
    ''' of its service lines), and the update keeps that total, also when the watch was taken back
    ''' to change its condition and when the invoice number holds an apostrophe.
    ''' </summary>
    <Fact>
    Public Sub DropOffUpdateKeepsTheOrderTotal()
        Masters()
        Grant("UPDATE DATA SERVICE JAM")
        Dim Faktur As String = NewOrder("3", 80000, 0)
        Dim Screen As Service_Jam_Ditinggal = FromMenu(Of Service_Jam_Ditinggal)("Service", "Service Ditinggal")
        Screen.TxtNoFaktur.Text = Faktur
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal("80.000", Screen.TxtNilai.Text)
        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnSimpan.PerformClick())

        Assert.Equal(New String() {"Simpan data service jam?"}, Messages.ToArray())
        Assert.Equal(80000D, CDec(Scalar("select grand_total from service_jam where no_faktur = '" & Faktur & "'")))
        Screen.TxtNoFaktur.Text = Faktur
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        DoubleClick(Screen.LvJam, Screen.LvJam.Items(0))
        Screen.TxtKondisi.Text = "KACA RETAK"
        Press(Screen.TxtPermintaan, Chr(13))
        Assert.Equal(New String() {"Simpan data service jam?"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal("KACA RETAK", Scalar("select kondisi from service_jam_details where no_faktur = '" & Faktur & "'"))
        Assert.Equal(80000D, CDec(Scalar("select grand_total from service_jam where no_faktur = '" & Faktur & "'")))

        Dim Quoted As String = Faktur.Replace("SVT", "SV'")
        For Each Table As String In New String() {"service_jam", "service_jam_details", "service_jam_details_ket", "service_jam_barang", "service_jam_jasa"}
            Exec("update " & Table & " set no_faktur = @p0 where no_faktur = @p1", Quoted, Faktur)
        Next
        Screen.TxtNoFaktur.Text = Quoted
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {"Simpan data service jam?"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal(80000D, CDec(Scalar("select grand_total from service_jam where no_faktur = '" & Quoted.Replace("'", "''") & "'")))
        Assert.Equal(1, CInt(Scalar("select count(*) from service_jam_details_ket where no_faktur = '" & Quoted.Replace("'", "''") & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Finishing a general service: the open orders are shown, a part is taken from its lot with a
    ''' 3-month warranty, the rest is paid in cash with pickup; saving before the photo is refused,
    ''' then the order is closed (step 3), the part (3-month warranty) leaves the lot and the stock, the
    ''' labour is the rest of the total, the settlement is booked, the photo is stored as taken (it
    ''' ends as a JPEG does), both receipts and the parts slip print, and the pickup receipt
    ''' (Service_Jam_TT) reaches the viewer; cancelling the finish takes its settlement away.
    ''' </summary>
    <Fact>
    Public Sub DropOffFinishTakesPartsPaymentAndPrintsReceipts()
        Masters()
        Grant("TAMBAH DATA SERVICE JAM BARANG")
        Dim Faktur As String = NewOrder("3", 80000, 0)
        Dim Part As String = "S" & Unique()
        Dim Lot As Integer = NewLot("SPR", Part, 2, 20000, 50000)
        Dim Screen As Service_Jam_Ditinggal_Selesai = FromMenu(Of Service_Jam_Ditinggal_Selesai)("Service", "Service Ditinggal Selesai")
        Screen.BtnTampil.PerformClick()
        PickFromList(Screen.LvService, Faktur)
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Screen.TxtKodeBarang.Text = Part
                                                      PickFromList(Screen.LBarang, "PST")
                                                      Screen.TxtJlhBarang.Text = "1"
                                                      Screen.CmbGaransi.SelectedItem = "3"
                                                      Press(Screen.CmbGaransi, Chr(13))
                                                      AddPayment(Screen.CmbGCB, Screen.CmbCB, Screen.TxtNoTrace, Screen.TxtCBJlh, "TUNAI")
                                                      Screen.ChkSelesai.Checked = True
                                                      Screen.ChkAmbil.Checked = True
                                                      Screen.BtnSimpan.PerformClick()
                                                      TakePhoto(Faktur & " 1", Screen.BtnAdd)
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub, New DialogResult() {DialogResult.No, DialogResult.No})

        Assert.Equal(New String() {"Input data item lain . . ? ?", "Input cara bayar lain ? ?", "Foto item perbaikan belum diambil!", "Simpan data service jam?"}, Messages.ToArray())
        Assert.Equal(3, CInt(Scalar("select step_ke from service_jam where no_faktur = '" & Faktur & "'")))
        Dim Used As DataRow = Rows("select * from service_jam_barang where no_faktur = '" & Faktur & "'").Rows(0)
        Assert.Equal(Part, Used("kode_barang"))
        Assert.Equal(3, CInt(Used("lama_garansi")))
        Assert.Equal(1, CInt(Scalar("select sisa from purchase_details where urut = " & Lot)))
        Assert.Equal(30000D, CDec(Scalar("select harga from service_jam_jasa where no_faktur = '" & Faktur & "'")))
        Assert.Equal(80000D, CDec(Scalar("select b.total from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on a.no_pelunasan = b.no_pelunasan where a.no_faktur_jual = '" & Faktur & "'")))
        Assert.Equal(1, Rows("select no_urut_foto from service_jam_foto where no_faktur = '" & Faktur & "'").Rows.Count)
        Dim Foto As Byte() = CType(Scalar("select foto from service_jam_foto where no_faktur = '" & Faktur & "'"), Byte())
        Assert.Equal(CByte(&HD9), Foto(Foto.Length - 1))
        Dim Customer As String = CustomerName(Faktur)
        PrintedText(Before, Customer & "[\s\S]*Merchant Copy")
        Assert.Contains(Faktur, Assert.IsType(Of Service_Jam_TT)(IxsaDex.My.MyProject.Forms.Print_Form.CrystalReportViewer1.ReportSource).RecordSelectionFormula)
        Screen.TxtNoFaktur.Text = Faktur
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal(New String() {"Batalkan data service jam?"}, Dialogs(Sub() Screen.BtnHapus.PerformClick()).ToArray())
        Assert.Equal(0, CInt(Scalar("select count(*) from pelunasan_penjualan_details where no_faktur_jual = '" & Faktur & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' A drop-off order finished but not yet picked up, with "Nota Hilang" chosen: the order is
    ''' saved as finished, and the lost-receipt statement is refused with its warning because the
    ''' order holds no lost-receipt mark until pickup (nota_hilang still empty).
    ''' </summary>
    <Fact>
    Public Sub DropOffFinishedWithoutPickupRefusesTheLostReceiptStatement()
        Masters()
        Dim Faktur As String = NewOrder("3", 80000, 0)
        Dim Screen As Service_Jam_Ditinggal_Selesai = FromMenu(Of Service_Jam_Ditinggal_Selesai)("Service", "Service Ditinggal Selesai")
        Screen.BtnTampil.PerformClick()
        PickFromList(Screen.LvService, Faktur)
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Screen.ChkSelesai.Checked = True
                                                      Screen.CmbHilang.SelectedIndex = 1
                                                      Screen.TxtPenerima.Text = "adik pemilik"
                                                      TakePhoto(Faktur & " 1", Screen.BtnAdd)
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub, New DialogResult() {DialogResult.Yes})

        Assert.Equal(New String() {"Simpan data service jam?", "Service ini tidak ada nota hilang atau diwakilkan!"}, Messages.ToArray())
        Assert.True(IsDBNull(Scalar("select nota_hilang from service_jam where no_faktur = '" & Faktur & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' A level 3 clerk cancels a quick service: the Otorisasi dialog refuses the supervisor's wrong
    ''' password and stays open, accepts the right one, then the order is flagged cancelled with
    ''' the clerk, time and reason, and the cancellation slip prints.
    ''' </summary>
    <Fact>
    Public Sub CancellingNeedsSupervisorApproval()
        Masters()
        Dim Faktur As String = NewOrder("1", 60000, 0)
        Dim Supervisor As String = NewUser("2")
        Dim Clerk As String = NewUser("3")
        Try
            Login(Clerk, "rahasia")
            Dim Screen As Service_Jam_Cepat = FromMenu(Of Service_Jam_Cepat)("Service", "Service Cepat")
            Screen.TxtNoFaktur.Text = Faktur
            Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
            Dim Before As String() = PdfFiles()
            Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnHapus.PerformClick(), Nothing,
                                                      Sub(Dialog) Later(Dialog, Sub() Approve(Dialog, Supervisor, "salah", "rahasia", "customer batal")))

            Assert.Equal(New String() {"User ID/password tidak ditemukan . . ! !", "Anda yakin akan hapus data ini?"}, Messages.ToArray())
            Dim Order As DataRow = Rows("select * from service_jam where no_faktur = '" & Faktur & "'").Rows(0)
            Assert.Equal("Y", Order("batal"))
            Assert.Equal(Clerk, Order("userid_batal"))
            Assert.Equal("customer batal", Order("alasan_batal"))
            Assert.Contains("customer batal", PrintedText(Before, Faktur))
            Screen.Close()
        Finally
            Login()
        End Try
    End Sub

    ''' <summary>
    ''' Otorisasi approves only a user of this company who is not level 3 with his right password:
    ''' a wrong password, a level 3 user and an empty user ID are refused, and giving up (Batal)
    ''' leaves no approval, so the cancellation stops and the order stays.
    ''' </summary>
    <Fact>
    Public Sub OtorisasiRefusesWrongPasswordLevelThreeAndEmptyUser()
        Masters()
        Dim Faktur As String = NewOrder("1", 60000, 0)
        Dim Other As String = NewUser("3")
        Dim Clerk As String = NewUser("3")
        Try
            Login(Clerk, "rahasia")
            Dim Screen As Service_Jam_Cepat = FromMenu(Of Service_Jam_Cepat)("Service", "Service Cepat")
            Screen.TxtNoFaktur.Text = Faktur
            Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
            Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnHapus.PerformClick(), Nothing,
                                                      Sub(Dialog) Later(Dialog, Sub()
                                                          Dim Oto As Otorisasi = CType(Dialog, Otorisasi)
                                                          Oto.BtnOK.PerformClick()
                                                          Oto.TxtUserID.Text = "ADMIN"
                                                          Oto.TxtPass.Text = "salah"
                                                          Oto.BtnOK.PerformClick()
                                                          Oto.TxtUserID.Text = Other
                                                          Oto.TxtPass.Text = "rahasia"
                                                          Oto.BtnOK.PerformClick()
                                                          Oto.BtnBatal.PerformClick()
                                                      End Sub))

            Assert.Equal(New String() {"User ID harus diisi terlebih dahulu . . ! !", "User ID/password tidak ditemukan . . ! !", "User ID/password tidak ditemukan . . ! !", "User ID tidak punya akses hapus data service!"}, Messages.ToArray())
            Assert.IsType(Of DBNull)(Scalar("select batal from service_jam where no_faktur = '" & Faktur & "'"))
            Screen.Close()
        Finally
            Login()
        End Try
    End Sub

    ''' <summary>
    ''' Browsing orders (Daftar Service): a search with the parameter ticked again but no field chosen
    ''' asks for the field; the search by customer name lists the finished order and
    ''' picking it shows its watch, part, labour and payments; then each reprint kind of its menu
    ''' reaches the printer or its viewer (DP and settlement receipts for customer and merchant,
    ''' work order, statement, warranty card, parts slip, pickup receipt), each counted on the order.
    ''' </summary>
    <Fact>
    Public Sub BrowsingOrdersAndReprintingEachKind()
        Masters()
        For Each Right As String In New String() {"CETAK ULANG FAKTUR KWITANSI SERVICE JAM", "CETAK ULANG SPK SERVICE JAM", "CETAK ULANG SURAT PERNYATAAN", "CETAK ULANG GARANSI BATERAI", "CETAK ULANG PEMAKAIAN ALAT", "CETAK ULANG TANDA TERIMA SERVICE"}
            Grant(Right)
        Next
        Dim Faktur As String = FinishedOrder()
        Dim Customer As String = CustomerName(Faktur)
        Dim Screen As Service_Jam_Display_New = FromMenu(Of Service_Jam_Display_New)("Service", "Daftar Service")
        Screen.ChkParam.Checked = True
        Screen.ChkParam.Checked = False
        Screen.ChkParam.Checked = True
        Assert.Equal(New String() {"Parameter pencarian harus diisi!"}, Dialogs(Sub() Screen.BtnCari.PerformClick()).ToArray())
        Screen.CmbParam.SelectedIndex = 1
        Screen.TxtValue.Text = Customer
        Screen.BtnCari.PerformClick()
        Assert.Equal(New String() {Faktur}, Screen.LService.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
        PickFromList(Screen.LService, Faktur)
        Assert.Equal("MTP-1", Screen.LvJam.Items(0).SubItems(2).Text)
        Assert.Equal(1, Screen.LJual.Items.Count)
        Assert.Equal(2, Screen.LCB.Items.Count)

        Dim Before As String() = PdfFiles()
        Dim Reprints As ToolStripItem() = {Screen.CetakUlangFakturDPServiceToolStripMenuItem, Screen.ToolStripMenuItem2, Screen.ToolStripMenuItem1, Screen.ToolStripMenuItem3,
                                           Screen.CetakUlangFakturPelunasanServiceToolStripMenuItem, Screen.CetakSuratPernyataanToolStripMenuItem, Screen.KartuGaransiBateraiToolStripMenuItem,
                                           Screen.CetakUlangPemakaianAlatToolStripMenuItem, Screen.CetakUlangTandaTerimaBarangServiceToolStripMenuItem}
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      For Each Reprint As ToolStripItem In Reprints
                                                          Reprint.PerformClick()
                                                      Next
                                                  End Sub)

        Assert.Equal(Reprints.Length, Messages.Count)
        Assert.All(Messages, Sub(M) Assert.StartsWith("Cetak ulang", M))
        Assert.Equal(Reprints.Length, CInt(Scalar("select cetak_ulang from service_jam where no_faktur = '" & Faktur & "'")))
        Assert.Equal(Reprints.Length, CInt(Scalar("select count(*) from service_jam_cu where no_faktur = '" & Faktur & "'")))
        PrintedText(Before, "KWITANSI DP[\s\S]*" & Customer & "[\s\S]*Merchant Copy")
        PrintedText(Before, "KWITANSI PELUNASAN[\s\S]*" & Customer & "[\s\S]*Merchant Copy")
        PrintedText(Before, "Service_Jam_Nota_Service[\s\S]*" & Faktur)
        PrintedText(Before, "PEMAKAIAN SPAREPART[\s\S]*BT-" & Faktur)
        Assert.Contains(Faktur, Assert.IsType(Of Service_Jam_Surat_Pernyataan)(IxsaDex.My.MyProject.Forms.Print_Form1.CrystalReportViewer1.ReportSource).RecordSelectionFormula)
        Assert.Contains(Faktur, Assert.IsType(Of Service_Jam_Kartu_Garansi_Baterai)(IxsaDex.My.MyProject.Forms.Print_Form2.CrystalReportViewer1.ReportSource).RecordSelectionFormula)
        Assert.Contains(Faktur, Assert.IsType(Of Service_Jam_TT)(IxsaDex.My.MyProject.Forms.Print_Form.CrystalReportViewer1.ReportSource).RecordSelectionFormula)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Reprints are limited to two for users other than level 1: a level 2 user reprints the DP
    ''' receipt twice, the third time is refused and not counted; a user without the right is
    ''' refused before anything is counted.
    ''' </summary>
    <Fact>
    Public Sub ReprintsStopAfterTwoBelowLevelOne()
        Masters()
        Dim Faktur As String = FinishedOrder()
        Dim Clerk As String = NewUser("2")
        ExecuteSql("insert into auth_center (kode_perusahaan, userid, group_name, auth_name) values ('001', @u, 'SERVICE JAM', 'CETAK ULANG FAKTUR KWITANSI SERVICE JAM')", New SqlParameter("@u", Clerk))
        Try
            Login(Clerk, "rahasia")
            Dim Screen As Service_Jam_Display_New = FromMenu(Of Service_Jam_Display_New)("Service", "Daftar Service")
            Screen.ChkParam.Checked = True
            Screen.CmbParam.SelectedIndex = 0
            Screen.TxtValue.Text = Faktur
            Screen.BtnCari.PerformClick()
            PickFromList(Screen.LService, Faktur)
            Dim Messages As List(Of String) = Dialogs(Sub()
                                                          For Each Attempt As Integer In Enumerable.Range(1, 3)
                                                              Screen.CetakUlangFakturDPServiceToolStripMenuItem.PerformClick()
                                                          Next
                                                          Screen.KartuGaransiBateraiToolStripMenuItem.PerformClick()
                                                      End Sub)

            Assert.Equal(New String() {"Cetak ulang kwitansi DP (Customer Copy)?", "Cetak ulang kwitansi DP (Customer Copy)?", "Cetak ulang hanya bisa 2 kali!",
                                       "Anda tidak memiliki otorisasi untuk melakukan " & vbCr & "CETAK ULANG GARANSI BATERAI!"}, Messages.ToArray())
            Assert.Equal(2, CInt(Scalar("select cetak_ulang from service_jam where no_faktur = '" & Faktur & "'")))
            Assert.Equal(Clerk, Scalar("select userid_cu from service_jam where no_faktur = '" & Faktur & "'"))
            Screen.Close()
        Finally
            Login()
        End Try
    End Sub

    ''' <summary>
    ''' A level 3 user's order list (Daftar Service) holds only the orders of the user's own branch:
    ''' an order of this branch is found by its number, one of another branch is not.
    ''' </summary>
    <Fact>
    Public Sub LevelThreeListsOnlyItsOwnBranchOrders()
        Masters()
        Dim Own As String = FinishedOrder()
        Dim Other As String = FinishedOrder()
        ExecuteSql("update service_jam set kode_stock_owner = 'CBG' where no_faktur = @f", New SqlParameter("@f", Other))
        Dim Clerk As String = NewUser("3")
        Try
            Login(Clerk, "rahasia")
            Dim Screen As Service_Jam_Display_New = FromMenu(Of Service_Jam_Display_New)("Service", "Daftar Service")
            Dim Found As New List(Of String)
            For Each Faktur As String In New String() {Own, Other}
                Screen.ChkParam.Checked = True
                Screen.CmbParam.SelectedIndex = 0
                Screen.TxtValue.Text = Faktur
                Screen.BtnCari.PerformClick()
                Found.AddRange(Screen.LService.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
            Next
            Assert.Equal(New String() {Own}, Found.ToArray())
            Screen.Close()
        Finally
            Login()
        End Try
    End Sub

    ''' <summary>
    ''' A warranty claim: the picked-up order is found by its number, its watch and its battery
    ''' (still under warranty) are chosen, a new battery is taken from a lot; saving without a
    ''' technician is refused; then the claim, its watch and part are written, the order counts
    ''' the claim, the part leaves the lot, the claim payment is booked, and the parts slips and
    ''' claim coupons print.
    ''' </summary>
    <Fact>
    Public Sub WarrantyClaimReplacesThePartUnderWarranty()
        Masters()
        Dim Faktur As String = FinishedOrder()
        Dim Battery As String = "BK" & Unique()
        Dim Lot As Integer = NewLot("BT", Battery, 2, 10000, 35000)
        Dim Screen As Service_Jam_Klaim_Garansi = ClaimScreen(Faktur)
        Dim Klaim As String = Screen.TxtNoKlaim.Text
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Screen.TxtKodeBarang.Text = Battery
                                                      PickFromList(Screen.LBarang, "PST")
                                                      Screen.TxtJlhBarang.Text = "1"
                                                      Press(Screen.TxtJlhBarang, Chr(13))
                                                      Screen.TxtKondisiKlaim.Text = "baterai soak"
                                                      Screen.TxtPermintaanKlaim.Text = "ganti baterai"
                                                      Screen.CmbGCB.SelectedItem = "KLAIM"
                                                      Screen.CmbCB.SelectedIndex = 0
                                                      Screen.BtnSimpan.PerformClick()
                                                      Screen.CmbTeknisi.SelectedItem = "TEK1"
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub, New DialogResult() {DialogResult.No})

        Assert.Equal(New String() {"Input data item lain . . ? ?", "Teknisi harus diisi!", "Simpan data klaim service jam?"}, Messages.ToArray())
        Dim Claim As DataRow = Rows("select * from service_jam_klaim_garansi where no_klaim_garansi = '" & Klaim & "'").Rows(0)
        Assert.Equal(Faktur, Claim("no_faktur"))
        Assert.Equal("BATERAI SOAK", Claim("kondisi"))
        Assert.Equal("MTP-1", Scalar("select kode_barang from service_jam_klaim_details where no_klaim_garansi = '" & Klaim & "'"))
        Assert.Equal(Battery, Scalar("select kode_barang from service_jam_klaim_barang where no_klaim_garansi = '" & Klaim & "'"))
        Assert.Equal(1, CInt(Scalar("select kali_klaim_garansi from service_jam where no_faktur = '" & Faktur & "'")))
        Assert.Equal(1, CInt(Scalar("select sisa from purchase_details where urut = " & Lot)))
        Assert.Equal(15000D, CDec(Scalar("select total from pelunasan_penjualan_details where no_faktur_jual = '" & Klaim & "'")))
        PrintedText(Before, "KLAIM SPAREPART[\s\S]*" & Battery)
        PrintedText(Before, "C L A I M E D")
        Screen.Close()
    End Sub

    ''' <summary>
    ''' A claim part scanned by its lot number is charged the lot's selling price, also after the
    ''' row is taken back for editing (double click) and added again.
    ''' </summary>
    <Fact>
    Public Sub WarrantyClaimChargesAScannedPartItsLotPrice()
        Masters()
        Dim Faktur As String = FinishedOrder()
        Dim Battery As String = "BS" & Unique()
        Dim Lot As Integer = NewLot("BT", Battery, 2, 10000, 35000)
        Dim Screen As Service_Jam_Klaim_Garansi = ClaimScreen(Faktur)
        Dim Klaim As String = Screen.TxtNoKlaim.Text
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Screen.TxtScanBarang.Text = CStr(Lot)
                                                      Press(Screen.TxtScanBarang, Chr(13))
                                                      Screen.TxtJlhBarang.Text = "1"
                                                      Press(Screen.TxtJlhBarang, Chr(13))
                                                      DoubleClick(Screen.LvBarang, Screen.LvBarang.Items(0))
                                                      Press(Screen.TxtJlhBarang, Chr(13))
                                                      Screen.CmbTeknisi.SelectedItem = "TEK1"
                                                      Screen.TxtKondisiKlaim.Text = "baterai soak"
                                                      Screen.TxtPermintaanKlaim.Text = "ganti baterai"
                                                      Screen.CmbGCB.SelectedItem = "KLAIM"
                                                      Screen.CmbCB.SelectedIndex = 0
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub)

        Assert.Equal(New String() {"Input data item lain . . ? ?", "Input data item lain . . ? ?", "Simpan data klaim service jam?"}, Messages.ToArray())
        Assert.Equal(35000D, CDec(Scalar("select harga from service_jam_klaim_barang where no_klaim_garansi = '" & Klaim & "'")))
        Assert.Equal(35000D, CDec(Scalar("select total from pelunasan_penjualan_details where no_faktur_jual = '" & Klaim & "'")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Claim list (Daftar Klaim Garansi): the claim is found by its service number, listed once though
    ''' it has two parts, and the coupon and the parts slip are reprinted, each counted on the claim's
    ''' shared reprint counter.
    ''' </summary>
    <Fact>
    Public Sub ClaimListReprintsCouponAndPartsSlip()
        Masters()
        Grant("CETAK ULANG KUPON KLAIM GARANSI")
        Grant("CETAK ULANG PEMAKAIAN SPAREPART KLAIM GARANSI")
        Dim Faktur As String = FinishedOrder()
        Dim Klaim As String = "KG" & Unique()
        ExecuteSql("insert into service_jam_klaim_garansi (kode_perusahaan, no_klaim_garansi, tanggal, kode_stock_owner, no_faktur, kondisi, permintaan, userid, kode_teknisi, kode_kategori, kode_customer) " &
                   "select '001', @k, @h, 'PST', no_faktur, 'SOAK', 'GANTI', 'ADMIN', 'TEK1', kode_kategori, kode_customer from service_jam where no_faktur = @f",
                   New SqlParameter("@k", Klaim), New SqlParameter("@h", DateTime.Today), New SqlParameter("@f", Faktur))
        ExecuteSql("insert into service_jam_klaim_details (kode_perusahaan, no_klaim_garansi, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_barang, warna_dial, jenis_tali, warna_tali, kondisi, permintaan, no_urut) " &
                   "select '001', @k, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_barang, warna_dial, jenis_tali, warna_tali, 'SOAK', 'GANTI', urutan from service_jam_details where no_faktur = @f",
                   New SqlParameter("@k", Klaim), New SqlParameter("@f", Faktur))
        For Each Part As String In New String() {"BK-", "BL-"}
            ExecuteSql("insert into service_jam_klaim_barang (kode_perusahaan, no_klaim_garansi, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, urut_pembelian, jumlah, harga, harga_beli, diskon_nominal, nf_pembelian, tgl_garansi) " &
                       "values ('001', @k, 'PST', 'BT', 'CASIO', 'UMUM', @b, 'KM', 'SUP', '1', 1, 15000, 10000, 0, 'PI', dateadd(mm, 24, getdate()))",
                       New SqlParameter("@k", Klaim), New SqlParameter("@b", Part & Klaim))
        Next
        Dim Screen As Service_Jam_Klaim_Garansi_Display = FromMenu(Of Service_Jam_Klaim_Garansi_Display)("Service", "Daftar Klaim Garansi")
        Screen.ChkLain.Checked = True
        Screen.CmbParam.SelectedIndex = 0
        Screen.TxtValue.Text = Faktur
        Screen.BtnCari.PerformClick()
        Assert.Equal(New String() {Klaim}, Screen.LvService.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
        PickRow(Screen.LvService, Klaim)
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Screen.CetakKuponKlaimGaransiToolStripMenuItem.PerformClick()
                                                      Screen.CetakBuktiPemakaianSparepartToolStripMenuItem.PerformClick()
                                                  End Sub)

        Assert.Equal(New String() {"Cetak ulang kupon klaim garansi?", "Cetak ulang bukti pemakaian alat?"}, Messages.ToArray())
        Assert.Equal(2, CInt(Scalar("select cetak_ulang from service_jam_klaim_garansi where no_klaim_garansi = '" & Klaim & "'")))
        Assert.Equal(2, CInt(Scalar("select count(*) from service_jam_cu where no_faktur = '" & Klaim & "'")))
        PrintedText(Before, "C L A I M E D[\s\S]*Reprint\[1\]")
        PrintedText(Before, "KLAIM SPAREPART[\s\S]*BK-" & Klaim)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' The older all-in-one order (Service Jam): a new customer, the watch, a part from a lot and a
    ''' labour line, a down payment; saving before the payment is entered is refused; then the order
    ''' with its part and labour, the part out of its lot and the DP payment are written, and the DP
    ''' receipt (Service_Jam_Kwitansi) and the work order (Service_Jam_Nota_Service) reach their viewers.
    ''' </summary>
    <Fact>
    Public Sub OlderOrderTakesPartsLabourAndDownPayment()
        Masters()
        Grant("TAMBAH DATA SERVICE JAM BARANG")
        Grant("TAMBAH DATA SERVICE JAM JASA")
        Dim Part As String = "SJ" & Unique()
        Dim Lot As Integer = NewLot("SPR", Part, 2, 20000, 50000)
        Dim Jasa As String = "JS" & Unique()
        ExecuteSql("insert into jasa_service (kode_perusahaan, kode_jasa, keterangan, harga) values ('001', @j, 'BERSIH MESIN', 40000)", New SqlParameter("@j", Jasa))
        Dim Name As String = "LAMA " & Unique()
        Dim Screen As Service_Jam = FromMenu(Of Service_Jam)("Service", "Service Jam")
        Screen.ChkInput.Checked = True
        Screen.ChkCustBaru.Checked = True
        Screen.CmbKCust.SelectedItem = "UMUM"
        Screen.TxtNamaCust.Text = Name
        Screen.TxtAlamat.Text = "JL. MERDEKA 1"
        Screen.TxtKota.Text = "MEDAN"
        Screen.TxtHP.Text = "0814" & Unique()
        Screen.CmbJenis.SelectedItem = "JAM"
        Screen.CmbMerk.SelectedItem = "CASIO"
        Screen.TxtKdBarang.Text = "W" & Unique()
        Screen.TxtWarnaDial.Text = "PUTIH"
        Screen.CmbJenisTali.SelectedItem = "Kulit"
        Screen.TxtWarnaTali.Text = "HITAM"
        Screen.CmbGaransi.SelectedItem = "TIDAK"
        Screen.TxtGaransi.Text = "0"
        Screen.CmbTeknisi.SelectedItem = "TEK1"
        Screen.TxtKondisi.Text = "lambat"
        Screen.TxtPermintaan.Text = "servis mesin"
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Screen.TxtKodeBarang.Text = Part
                                                      PickFromList(Screen.LBarang, "PST")
                                                      Screen.TxtJlhBarang.Text = "1"
                                                      Press(Screen.TxtDiskonBarang, Chr(13))
                                                      Screen.TxtKodeJasa.Text = Jasa
                                                      Raise(Screen.TxtKodeJasa, "OnLeave", EventArgs.Empty)
                                                      Screen.TxtJlhJasa.Text = "1"
                                                      Press(Screen.TxtDiskonJasa, Chr(13))
                                                      Screen.TxtTDP.Text = "20000"
                                                      Screen.BtnSimpan.PerformClick()
                                                      AddPayment(Screen.CmbGCB, Screen.CmbCB, Nothing, Screen.TxtCBJlh, "TUNAI")
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub, New DialogResult() {DialogResult.No, DialogResult.No, DialogResult.OK, DialogResult.No})

        Assert.Equal(New String() {"Input data item lain . . ? ?", "Input data item lain . . ? ?", "Cara bayar harus diisi!", "Input cara bayar lain ? ?", "Simpan data service jam?"}, Messages.ToArray())
        Dim Order As DataRow = OrderOf(Name)
        Dim Faktur As String = CStr(Order("no_faktur"))
        Assert.Equal(20000D, CDec(Order("dp")))
        Assert.Equal(Part, Scalar("select kode_barang from service_jam_barang where no_faktur = '" & Faktur & "'"))
        Assert.Equal(Jasa, Scalar("select kode_jasa from service_jam_jasa where no_faktur = '" & Faktur & "'"))
        Assert.Equal(1, CInt(Scalar("select sisa from purchase_details where urut = " & Lot)))
        Assert.Equal(20000D, CDec(Scalar("select b.total from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on a.no_pelunasan = b.no_pelunasan where a.no_faktur_jual = '" & Faktur & "'")))
        Assert.Contains(Faktur, Assert.IsType(Of Service_Jam_Kwitansi)(IxsaDex.My.MyProject.Forms.Print_Form.CrystalReportViewer1.ReportSource).RecordSelectionFormula)
        Assert.Contains(Faktur, Assert.IsType(Of Service_Jam_Nota_Service)(IxsaDex.My.MyProject.Forms.Print_Form1.CrystalReportViewer1.ReportSource).RecordSelectionFormula)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' An order of the older screen (Service Jam) for an existing customer, picked by code, sent to
    ''' the supplier without a DP: it is saved under that customer.
    ''' </summary>
    <Fact>
    Public Sub OlderOrderKeepsTheExistingCustomer()
        Masters()
        Dim Customer As String = "C" & Unique()
        ExecuteSql("insert into customers (kode_perusahaan, kode_kategori, kode_customer, nama, alamat, kota, hp, kode_account_piutang, blacklist) values ('001', 'UMUM', @c, @c, '', '', '0812', '110300', 'T')", New SqlParameter("@c", Customer))
        Dim Screen As Service_Jam = FromMenu(Of Service_Jam)("Service", "Service Jam")
        Screen.ChkInput.Checked = True
        Screen.TxtKdCust.Text = Customer
        Press(Screen.TxtKdCust, Chr(13))
        Screen.CmbJenis.SelectedItem = "JAM"
        Screen.CmbMerk.SelectedItem = "CASIO"
        Screen.TxtKdBarang.Text = "W" & Unique()
        Screen.TxtWarnaDial.Text = "PUTIH"
        Screen.CmbJenisTali.SelectedItem = "Kulit"
        Screen.TxtWarnaTali.Text = "HITAM"
        Screen.CmbGaransi.SelectedItem = "TIDAK"
        Screen.TxtGaransi.Text = "0"
        Screen.ChkKirim.Checked = True
        Assert.Equal(New String() {"Simpan data service jam?"}, Dialogs(Sub() Screen.BtnSimpan.PerformClick()).ToArray())
        Assert.Equal(Customer, OrderOf(Customer)("kode_customer"))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' The older multi-watch order (Service Jam Lama), left for service: a new customer, two watches
    ''' with their condition and request, a photo, a total of 80.000 and a cash DP of 20.000; the
    ''' watches are saved as typed and the DP's journal credits the new customer's receivable
    ''' account. Opened by its number it shows the total and DP, and after one watch's request is
    ''' changed, Update saves the new request and keeps the total, the DP, the DP's settlement
    ''' (sisa 60.000, bayar 20.000, cash 20.000) and its journal. A first save with the DP cleared
    ''' to 0 after the payment is entered is refused.
    ''' </summary>
    <Fact>
    Public Sub OlderMultiWatchOrderSavesConditionAndRequest()
        Masters()
        Dim Name As String = "AAAA " & Unique()
        Dim Screen As Service_Jam_AAAA = FromMenu(Of Service_Jam_AAAA)("Service", "Service Jam Lama")
        Screen.CmbJT.SelectedIndex = 2
        Screen.RBNew.Checked = True
        Screen.CmbKCust.SelectedItem = "UMUM"
        Screen.TxtNamaCust.Text = Name
        Screen.TxtHP.Text = "0815" & Unique()
        Screen.CmbTeknisi.SelectedItem = "TEK1"
        Screen.TxtKet.Text = "SERVIS"
        Dim AddWatch As Action(Of String) = Sub(Request As String)
                                                Screen.CmbJenis.SelectedItem = "JAM"
                                                Screen.CmbMerk.SelectedItem = "CASIO"
                                                Screen.TxtKdBarang.Text = "W" & Unique()
                                                Screen.TxtWarnaDial.Text = "PUTIH"
                                                Screen.CmbJenisTali.SelectedItem = "KULIT"
                                                Screen.TxtWarnaTali.Text = "HITAM"
                                                Screen.TxtKondisi.Text = "mati"
                                                Screen.TxtPermintaan.Text = Request
                                                Press(Screen.TxtPermintaan, Chr(13))
                                            End Sub
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      AddWatch("ganti mesin")
                                                      AddWatch("ganti baterai")
                                                      Screen.TxtTBJ.Text = "80000"
                                                      Screen.TxtTDP.Text = "20000"
                                                      AddPayment(Screen.CmbGCB, Screen.CmbCB, Nothing, Screen.TxtCBJlh, "TUNAI")
                                                      TakePhoto(Screen.TxtNoFaktur.Text & " 1", Screen.BtnAdd)
                                                      Screen.TxtTDP.Text = "0"
                                                      Screen.BtnSimpan.PerformClick()
                                                      Screen.TxtTDP.Text = "20000"
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub, New DialogResult() {DialogResult.Yes, DialogResult.No, DialogResult.No})

        Assert.Equal(New String() {"Input data jam lain?", "Input data jam lain?", "Input cara bayar lain ? ?", "DP tidak boleh beda dari total bayar!", "Simpan data service jam?"}, Messages.ToArray())
        Dim Faktur As String = CStr(OrderOf(Name)("no_faktur"))
        Dim Watch As Func(Of String) = Function() String.Join(", ", Rows("select kondisi, permintaan from service_jam_details where no_faktur = '" & Faktur & "' order by permintaan").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "/" & r(1)))
        Assert.Equal("MATI/GANTI BATERAI, MATI/GANTI MESIN", Watch())
        Dim Journal As Func(Of String) = Function() String.Join(", ", Rows("select b.kode_account, b.debit, b.kredit from jurnal as a inner join detail_jurnal as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_voucher = b.kode_voucher where a.ref_no = '" & Faktur & "' order by b.debit desc").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & CDec(r(1)).ToString("0") & ":" & CDec(r(2)).ToString("0")))
        Assert.Equal("110100:20000:0, 110300:0:20000", Journal())
        Grant("UPDATE DATA SERVICE JAM")
        Screen.TxtNoFaktur.Text = Faktur
        Raise(Screen.TxtNoFaktur, "OnLeave", EventArgs.Empty)
        Assert.Equal("80000/20000", Screen.TxtTBJ.Text & "/" & Screen.TxtTDP.Text)
        Messages = Dialogs(Sub()
                               PickFromList(Screen.LvJam, "JAM")
                               Screen.TxtPermintaan.Text = "poles kaca"
                               Press(Screen.TxtPermintaan, Chr(13))
                               Screen.BtnSimpan.PerformClick()
                           End Sub, New DialogResult() {DialogResult.No})
        Assert.Equal(New String() {"Input data jam lain?", "Simpan data service jam?"}, Messages.ToArray())
        Assert.Equal("MATI/GANTI BATERAI, MATI/POLES KACA", Watch())
        Dim Money As Func(Of String, String) = Function(Sql) String.Join("/", Rows(Sql & " = '" & Faktur & "'").Rows.Cast(Of DataRow)().SelectMany(Function(r) r.ItemArray).Select(Function(v) CDec(v).ToString("0")))
        Assert.Equal("80000/20000", Money("select grand_total, dp from service_jam where no_faktur"))
        Assert.Equal("80000/60000/20000/20000", Money("select a.total, a.sisa, a.bayar, b.total from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.no_pelunasan = b.no_pelunasan where a.no_faktur_jual"))
        Assert.Equal("110100:20000:0, 110300:0:20000", Journal())
        Screen.Close()
    End Sub

    ''' <summary>
    ''' A watch of another brand (Merk Lain) left for service on the older multi-watch order: with
    ''' only the brand typed it is refused for its dial colour and not listed; with its dial, strap,
    ''' condition and request (its item code left empty) it is listed.
    ''' </summary>
    <Fact>
    Public Sub OlderMultiWatchOrderOtherBrandNeedsItsDetails()
        Masters()
        Dim Screen As Service_Jam_AAAA = FromMenu(Of Service_Jam_AAAA)("Service", "Service Jam Lama")
        Screen.CmbJT.SelectedIndex = 2
        Screen.CmbJenis.SelectedItem = "JAM"
        Screen.CmbMerk.SelectedIndex = 0
        Screen.TxtMerkLain.Text = "seiko"
        Assert.Equal(New String() {"Warna dial harus diisi!"}, Dialogs(Sub() Press(Screen.TxtPermintaan, Chr(13))).ToArray())
        Assert.Equal(0, Screen.LvJam.Items.Count)
        Screen.TxtWarnaDial.Text = "PUTIH"
        Screen.CmbJenisTali.SelectedItem = "KULIT"
        Screen.TxtWarnaTali.Text = "HITAM"
        Screen.TxtKondisi.Text = "mati"
        Screen.TxtPermintaan.Text = "ganti mesin"
        Assert.Equal(New String() {"Input data jam lain?"}, Dialogs(Sub() Press(Screen.TxtPermintaan, Chr(13))).ToArray())
        Assert.Equal("SEIKO", Screen.LvJam.Items(0).SubItems(1).Text)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' Finishing an order of the older screen (Service Jam Selesai): the open order with its DP is
    ''' found by customer name; saving with neither finish nor pickup is refused; then the rest is
    ''' paid by transfer with finish and pickup: the order gets its dates, the settlement is
    ''' booked, the journal posts the transfer against the receivable and the service invoice
    ''' (Service_Jam_Kwitansi) reaches the viewer.
    ''' </summary>
    <Fact>
    Public Sub OlderOrderFinishTakesTheRestAndPrintsTheInvoice()
        Masters()
        Dim Faktur As String = NewOrder("", 40000, 20000)
        OlderShape(Faktur)
        ExecuteSql("insert into service_jam_jasa (kode_perusahaan, no_faktur, kode_jasa, kode_jenis, jumlah, harga, diskon_nominal) values ('001', @f, 'JASA SERVICE', 'JAM', 1, 40000, 0)", New SqlParameter("@f", Faktur))
        ExecuteSql("insert into pelunasan_penjualan (kode_perusahaan, no_pelunasan, tanggal, keterangan, user_validasi, tgl_input) values ('001', @p, getdate(), 'DP', 'ADMIN', getdate())", New SqlParameter("@p", "DP" & Faktur))
        ExecuteSql("insert into pelunasan_penjualan_details (kode_perusahaan, no_pelunasan, no_faktur_jual, tgl_faktur_jual, kode_kategori, kode_customer, nama, total, pdiskon, ndiskon, disc_nominal, sisa, bayar, urutan, flag_ppn) select '001', @p, no_faktur, tanggal, kode_kategori, kode_customer, 'X', 40000, 0, 0, 0, 0, 20000, '1', 'T' from service_jam where no_faktur = @f",
                   New SqlParameter("@p", "DP" & Faktur), New SqlParameter("@f", Faktur))
        ExecuteSql("insert into pelunasan_penjualan_bayar (kode_perusahaan, no_pelunasan, no_bayar, tanggal, cara_bayar, total, persen_charge, charge, keterangan, kode_account, kode_stock_owner, no_trace) values ('001', @p, '1', getdate(), 'TUNAI', 20000, 0, 0, 'DP', '110100', 'PST', '-')", New SqlParameter("@p", "DP" & Faktur))
        Dim Screen As Service_Jam_Selesai = FromMenu(Of Service_Jam_Selesai)("Service", "Service Jam Selesai")
        Screen.ChkParam.Checked = True
        Screen.CmbParam.SelectedItem = "Nama"
        Screen.TxtValue.Text = CustomerName(Faktur)
        Screen.BtnCari.PerformClick()
        PickRow(Screen.LService, Faktur)
        Assert.Equal("40.000", Screen.TxtTBJ.Text)
        Dim Messages As List(Of String) = Dialogs(Sub()
                                                      Screen.BtnSimpan.PerformClick()
                                                      AddPayment(Screen.CmbGCB, Screen.CmbCB, Nothing, Screen.TxtCBJlh, "TRANSFER")
                                                      Screen.ChkSelesai.Checked = True
                                                      Screen.ChkAmbil.Checked = True
                                                      Screen.BtnSimpan.PerformClick()
                                                  End Sub, New DialogResult() {DialogResult.OK, DialogResult.No, DialogResult.Yes})

        Assert.Equal(New String() {"Data service harus selesai atau diambil!", "Input cara bayar lain?", "Update data service jam?"}, Messages.ToArray())
        Dim Order As DataRow = Rows("select * from service_jam where no_faktur = '" & Faktur & "'").Rows(0)
        Assert.IsType(Of DateTime)(Order("tgl_selesai"))
        Assert.IsType(Of DateTime)(Order("tgl_ambil"))
        Assert.Equal(20000D, CDec(Scalar("select b.total from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on a.no_pelunasan = b.no_pelunasan where a.no_faktur_jual = '" & Faktur & "' and b.cara_bayar = 'TRANSFER BANK'")))
        Dim Journal As DataTable = Rows("select b.kode_account, b.debit, b.kredit from jurnal as a inner join detail_jurnal as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_voucher = b.kode_voucher where a.ref_no = '" & Faktur & "' order by b.debit desc")
        Assert.Equal(New String() {"110200:20000:0", "110300:0:20000"}, Journal.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & CDec(r(1)).ToString("0") & ":" & CDec(r(2)).ToString("0")).ToArray())
        Assert.Contains(Faktur, Assert.IsType(Of Service_Jam_Kwitansi)(IxsaDex.My.MyProject.Forms.Print_Form.CrystalReportViewer1.ReportSource).RecordSelectionFormula)
        Screen.Close()
    End Sub

    ''' <summary>
    ''' The photo dialog of a general-service order (Daftar Service, "Simpan Foto"): it lists the
    ''' order's stored photo and shows it when picked; a newly taken photo is added and Update
    ''' stores it with the order.
    ''' </summary>
    <Fact>
    Public Sub PhotoDialogShowsAndStoresTheOrdersPhotos()
        Masters()
        Dim Faktur As String = FinishedOrder()
        Using Stored As New Bitmap(32, 24), Jpeg As New IO.MemoryStream
            Stored.Save(Jpeg, Imaging.ImageFormat.Jpeg)
            ExecuteSql("insert into service_jam_foto (kode_perusahaan, no_faktur, no_urut_foto, foto) values ('001', @f, 1, @b)", New SqlParameter("@f", Faktur), New SqlParameter("@b", SqlDbType.Image) With {.Value = Jpeg.ToArray()})
        End Using
        Dim Screen As Service_Jam_Display_New = FromMenu(Of Service_Jam_Display_New)("Service", "Daftar Service")
        Screen.ChkParam.Checked = True
        Screen.CmbParam.SelectedIndex = 0
        Screen.TxtValue.Text = Faktur
        Screen.BtnCari.PerformClick()
        PickFromList(Screen.LService, Faktur)
        Dim Listed As String() = Nothing
        Dim Shown As Image = Nothing
        Dim Messages As List(Of String) = Dialogs(Sub() Screen.ToolStripMenuItem9.PerformClick(), Nothing,
                                                  Sub(Dialog) Later(Dialog, Sub()
                                                                                Dim Photos As Service_Jam_Display_New_Foto_Dialog = CType(Dialog, Service_Jam_Display_New_Foto_Dialog)
                                                                                Listed = Photos.LvFoto.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                                                                                Photos.LvFoto.Items(0).Focused = True
                                                                                Photos.LvFoto.Items(0).Selected = True
                                                                                Shown = Photos.Preview.Image
                                                                                TakePhoto(Faktur & " 2", Photos.BtnAdd)
                                                                                Photos.BtnSimpan.PerformClick()
                                                                            End Sub))

        Assert.Empty(Messages)
        Assert.Equal(New String() {Faktur & " 1"}, Listed)
        Assert.NotNull(Shown)
        Assert.Equal(New Object() {1, 2}, Rows("select no_urut_foto from service_jam_foto where no_faktur = '" & Faktur & "' order by no_urut_foto").Rows.Cast(Of DataRow)().Select(Function(r) CObj(CInt(r(0)))).ToArray())
        Assert.False(IO.File.Exists(IO.Path.Combine(Application.StartupPath, Faktur & " 2.jpg")))
        Screen.Close()
    End Sub

    ''' <summary>
    ''' The older order list (Daftar Service Jam): a search with the parameter ticked again but no
    ''' field chosen asks for the field; the order is found by customer name, picking it
    ''' shows its part and both payments, and the DP and settlement receipts are reprinted
    ''' (Service_Jam_Kwitansi with the payment's settlement number and payment number).
    ''' </summary>
    <Fact>
    Public Sub OlderOrderListShowsOrderAndReprintsReceipts()
        Masters()
        Grant("CETAK ULANG FAKTUR KWITANSI SERVICE JAM")
        Dim Faktur As String = FinishedOrder()
        OlderShape(Faktur)
        Dim Screen As Service_Jam_Display = FromMenu(Of Service_Jam_Display)("Service", "Daftar Service Jam")
        Screen.ChkParam.Checked = True
        Screen.ChkParam.Checked = False
        Screen.ChkParam.Checked = True
        Assert.Equal(New String() {"Parameter pencarian harus diisi!"}, Dialogs(Sub() Screen.BtnCari.PerformClick()).ToArray())
        Screen.CmbParam.SelectedItem = "Nama"
        Screen.TxtValue.Text = CustomerName(Faktur)
        Screen.BtnCari.PerformClick()
        PickRow(Screen.LService, Faktur)
        Assert.Equal("BT-" & Faktur, Screen.LJual.Items(0).SubItems(1).Text)
        Assert.Equal(2, Screen.LCB.Items.Count)
        Dim Receipts As New List(Of String)
        For Each Reprint As ToolStripItem In New ToolStripItem() {Screen.CetakUlangFakturDPServiceToolStripMenuItem, Screen.CetakUlangFakturPelunasanServiceToolStripMenuItem}
            PickRow(Screen.LService, Faktur)
            Assert.Empty(Dialogs(Sub() Reprint.PerformClick()))
            Dim Receipt As Service_Jam_Kwitansi = Assert.IsType(Of Service_Jam_Kwitansi)(IxsaDex.My.MyProject.Forms.Print_Form.CrystalReportViewer1.ReportSource)
            Assert.Contains(Faktur, Receipt.RecordSelectionFormula)
            Receipts.Add(String.Join("/", Receipt.DataDefinition.ParameterFields.Cast(Of CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition)().Select(Function(p) CStr(p.CurrentValues(0).Value))))
        Next
        Assert.Equal(New String() {"DP" & Faktur & "/1", "LN" & Faktur & "/2"}, Receipts.ToArray())
        Screen.Close()
    End Sub

    ''' <summary>
    ''' The master rows the service screens list: two customer categories (the intake screens
    ''' preselect the second), a technician, item types with a brand, service descriptions, a
    ''' payment method for claims (in a group of its own).
    ''' </summary>
    Private Shared Sub Masters()
        UseTestServer()
        For Each Statement As String In New String() {
            "insert into kategori_customer (kode_perusahaan, kode_kategori, keterangan, inisial) values ('001', 'MEMBER', 'MEMBER', 'M')",
            "insert into kategori_customer (kode_perusahaan, kode_kategori, keterangan, inisial) values ('001', 'UMUM', 'UMUM', 'U')",
            "insert into teknisi (kode_perusahaan, kode_stock_owner, kode_teknisi, nama, aktif) values ('001', 'PST', 'TEK1', 'TEKNISI SATU', 'Y')",
            "insert into jenis_barang (kode_perusahaan, kode_jenis, keterangan, flag_value, aktif) values ('001', 'JAM', 'JAM TANGAN', 'Y', 'Y')",
            "insert into jenis_barang (kode_perusahaan, kode_jenis, keterangan, flag_value, aktif) values ('001', 'BT', 'BATERAI', 'Y', 'Y')",
            "insert into merk_barang (kode_perusahaan, kode_jenis, kode_merk, keterangan) values ('001', 'JAM', 'CASIO', 'CASIO')",
            "insert into keterangan_service (kode_perusahaan, keterangan, harga, harga_minimum, flag_bt_tj) values ('001', 'GANTI BATERAI', 50000, 40000, 'Y')",
            "insert into keterangan_service (kode_perusahaan, keterangan, harga, harga_minimum) values ('001', 'POLES KACA', 30000, 20000)",
            "insert into cara_bayar_group (kode_perusahaan, kode_group) values ('001', 'KLAIM')",
            "insert into cara_bayar (kode_perusahaan, cara_bayar, kode_account, charge, kode_group, flag_klaim) values ('001', 'KLAIM TUNAI', '110100', 0, 'KLAIM', 'Y')",
            "insert into users_cara_bayar (kode_perusahaan, userid, cara_bayar) select '001', 'ADMIN', 'KLAIM TUNAI' where not exists (select * from users_cara_bayar where userid = 'ADMIN' and cara_bayar = 'KLAIM TUNAI')"}
            Try
                ExecuteSql(Statement)
            Catch ex As SqlException When ex.Number = 2627
                ' already there from an earlier test
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Picks a service description as a user does: typed into the description box (looked up when
    ''' it is left, which fills its price), then Enter in the price box adds the line.
    ''' </summary>
    Private Shared Sub AddServiceLine(ByVal Description As TextBox, ByVal Price As TextBox, ByVal Text As String)
        Description.Text = Text
        Raise(Description, "OnLeave", EventArgs.Empty)
        Press(Price, Chr(13))
    End Sub

    ''' <summary>
    ''' An open service order of the given type made with SQL for the finishing screens: a customer,
    ''' the header (today, step 1, this branch, TEK1), one watch line and one service line of Total.
    ''' Returns its number.
    ''' </summary>
    Private Shared Function NewOrder(ByVal Jenis As String, ByVal Total As Decimal, ByVal DP As Decimal) As String
        Dim Faktur As String = "SVT" & Unique()
        Dim Customer As String = "C" & Unique()
        ExecuteSql("insert into customers (kode_perusahaan, kode_kategori, kode_customer, nama, alamat, kota, hp, kode_account_piutang, blacklist) values ('001', 'UMUM', @c, @n, '', '', '0812', '110300', 'T')",
                New SqlParameter("@c", Customer), New SqlParameter("@n", "NAMA " & Customer))
        ExecuteSql("insert into service_jam (kode_perusahaan, no_faktur, tanggal, kode_kategori, kode_customer, kode_stock_owner, kode_teknisi, keterangan, grand_total, dp, userid, jenis_service, step_ke, cetak_spk) " &
                "values ('001', @f, @h, 'UMUM', @c, 'PST', 'TEK1', 'GANTI BATERAI', @t, @d, 'ADMIN', @j, 1, 1)",
                New SqlParameter("@f", Faktur), New SqlParameter("@h", DateTime.Today), New SqlParameter("@c", Customer), New SqlParameter("@t", Total), New SqlParameter("@d", DP), New SqlParameter("@j", Jenis))
        ExecuteSql("insert into service_jam_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_barang, warna_dial, jenis_tali, warna_tali, kondisi, permintaan, biaya_service) " &
                "values ('001', @f, 'PST', 'JAM', 'CASIO', 'MTP-1', 'HITAM', 'KULIT', 'COKLAT', 'MATI', 'GANTI BATERAI', @t)",
                New SqlParameter("@f", Faktur), New SqlParameter("@t", Total))
        ExecuteSql("insert into service_jam_details_ket (kode_perusahaan, no_faktur, urutan, keterangan, harga) select '001', @f, urutan, 'GANTI BATERAI', @t from service_jam_details where no_faktur = @f",
                New SqlParameter("@f", Faktur), New SqlParameter("@t", Total))
        Return Faktur
    End Function

    Private Shared Function CustomerName(ByVal Faktur As String) As String
        Return CStr(Scalar("select b.nama from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_kategori = b.kode_kategori and a.kode_customer = b.kode_customer where a.no_faktur = '" & Faktur & "'"))
    End Function

    ''' <summary>
    ''' One payment line: the payment group, its first method, a trace number, then Enter in the
    ''' amount box (the amount the screen proposes) adds it to the payment list.
    ''' </summary>
    Private Shared Sub AddPayment(ByVal Group As ComboBox, ByVal Method As ComboBox, ByVal Trace As TextBox, ByVal Amount As TextBox, ByVal GroupName As String)
        Group.SelectedItem = GroupName
        Method.SelectedIndex = 0
        If Trace IsNot Nothing Then Trace.Text = "-"
        Press(Amount, Chr(13))
    End Sub

    ''' <summary>Gives the logged-in user one of the rights Grant_Oto checks (Auth_Center).</summary>
    Private Shared Sub Grant(ByVal Right As String)
        If String.IsNullOrEmpty(UserName) Then Login()
        If Scalar("select count(*) from auth_center where userid = '" & UserID & "' and auth_name = '" & Right & "'") = 0 Then
            ExecuteSql("insert into auth_center (kode_perusahaan, userid, group_name, auth_name) values ('001', @u, 'SERVICE JAM', @a)", New SqlParameter("@u", UserID), New SqlParameter("@a", Right))
        End If
    End Sub

    ''' <summary>
    ''' A purchased lot of Quantity pieces of a new item (this branch, CASIO, this month's purchase
    ''' invoice) so that its stock, its lot remainder and its stock card agree. Returns the lot's urut.
    ''' </summary>
    Private Shared Function NewLot(ByVal Jenis As String, ByVal Item As String, ByVal Quantity As Integer, ByVal Cost As Decimal, ByVal Price As Decimal) As Integer
        Dim Invoice As String = DateTime.Now.ToString("yyMMdd") & "PI" & Item
        ExecuteSql("insert into purchase (kode_perusahaan, no_faktur, tanggal, kode_supplier, userid) values ('001', @f, dateadd(hh, -2, getdate()), 'SUP', 'ADMIN')", New SqlParameter("@f", Invoice))
        ExecuteSql("insert into barang (kode_perusahaan, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, nama, harga_beli, harga_jual, stock, aktif) " &
                "values ('001', 'PST', @j, 'CASIO', 'UMUM', @b, 'KM', 'SUP', @b, @c, @p, @q, 'Y')",
                New SqlParameter("@j", Jenis), New SqlParameter("@b", Item), New SqlParameter("@c", Cost), New SqlParameter("@p", Price), New SqlParameter("@q", Quantity))
        ExecuteSql("insert into purchase_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, jumlah, harga, harga_jual, sisa, tgl_beli) " &
                "values ('001', @f, 'PST', @j, 'CASIO', 'UMUM', @b, 'KM', 'SUP', @q, @c, @p, @q, getdate())",
                New SqlParameter("@f", Invoice), New SqlParameter("@j", Jenis), New SqlParameter("@b", Item), New SqlParameter("@c", Cost), New SqlParameter("@p", Price), New SqlParameter("@q", Quantity))
        Return CInt(Scalar("select urut from purchase_details where kode_barang = '" & Item & "'"))
    End Function

    ''' <summary>The order saved for the customer of that name.</summary>
    Private Shared Function OrderOf(ByVal Name As String) As DataRow
        Return Rows("select a.* from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_kategori = b.kode_kategori and a.kode_customer = b.kode_customer where b.nama = '" & Name & "'").Rows(0)
    End Function

    ''' <summary>
    ''' Double-clicks the first row of a list whose text is Text (an order of a screen's order list,
    ''' an entry of a pick list) as a user picks it: focused first, then selected.
    ''' </summary>
    Private Shared Sub PickFromList(ByVal List As ListView, ByVal Text As String)
        Dim Item As ListViewItem = List.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = Text)
        Item.Focused = True
        Item.Selected = True
        Raise(List, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' What the camera leaves behind when a frame is captured (there is no capture device here):
    ''' the photo ("invoice n.jpg") in the program folder and the Add button enabled; then Add (on the
    ''' photo tab) lists it.
    ''' </summary>
    Private Shared Sub TakePhoto(ByVal Name As String, ByVal Add As Button)
        Using Photo As New Bitmap(64, 48)
            Photo.Save(IO.Path.Combine(Application.StartupPath, Name & ".jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        Dim Page As TabPage = TryCast(Add.Parent, TabPage)
        If Page IsNot Nothing Then CType(Page.Parent, TabControl).SelectedTab = Page
        Add.Enabled = True
        Add.PerformClick()
    End Sub

    ''' <summary>
    ''' A user of the given level (password "rahasia") who may open the Service screens and pay
    ''' in cash, working at this branch. Returns the user ID.
    ''' </summary>
    Private Shared Function NewUser(ByVal Level As String) As String
        UseTestServer()
        Dim User As String = "U" & Level & Unique()
        ExecuteSql("insert into users (kode_perusahaan, userid, username, pass, userlevel, kode_account, computer_id, hak_otorisasi, pass_mobile) values ('001', @u, @u, hashbytes('MD5', 'rahasia'), @l, '110100', '', 'T', '')",
                   New SqlParameter("@u", User), New SqlParameter("@l", Level))
        ExecuteSql("insert into users_settings (kode_perusahaan, userid, kode_proyek, kode_stock_owner, printer_thermal, printer_garansi, printer_laporan) values ('001', @u, 'PUSAT', 'PST', 'PDF', 'PDF', 'PDF')", New SqlParameter("@u", User))
        ExecuteSql("insert into users_cara_bayar (kode_perusahaan, userid, cara_bayar) values ('001', @u, 'TUNAI')", New SqlParameter("@u", User))
        For Each Menu As String In New String() {"M05", "M05001", "M05002", "M05003", "M05004", "M05005", "M05006", "M05007", "M05008", "M05009", "M05010", "M05011", "M05012", "M05013"}
            ExecuteSql("insert into usersmenu (kode_perusahaan, userid, child) values ('001', @u, @m)", New SqlParameter("@u", User), New SqlParameter("@m", Menu))
        Next
        Return User
    End Function

    ''' <summary>
    ''' Runs Action once the dialog's own message loop has it, so the message boxes it opens are
    ''' answered by Dialogs as they come.
    ''' </summary>
    Private Shared Sub Later(ByVal Dialog As Form, ByVal Action As Action)
        Dialog.BeginInvoke(Action)
    End Sub

    ''' <summary>
    ''' Answers the modal forms of an approved step: in Otorisasi the supervisor first types Wrong,
    ''' then Right (OK each time); the reason box (InputBox) gets Reason.
    ''' </summary>
    Private Shared Sub Approve(ByVal Dialog As Form, ByVal Supervisor As String, ByVal Wrong As String, ByVal Right As String, ByVal Reason As String)
        Dim Oto As Otorisasi = TryCast(Dialog, Otorisasi)
        If Oto IsNot Nothing Then
            Oto.TxtUserID.Text = Supervisor
            Oto.TxtPass.Text = Wrong
            Oto.BtnOK.PerformClick()
            Oto.TxtPass.Text = Right
            Oto.BtnOK.PerformClick()
        Else
            Dialog.Controls.OfType(Of TextBox)().First().Text = Reason
            Dialog.AcceptButton.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Klaim Garansi from the menu, with the order found by its number (search by parameter) and
    ''' its watch and its part (branch PST) picked, as a user starts a claim.
    ''' </summary>
    Private Shared Function ClaimScreen(ByVal Faktur As String) As Service_Jam_Klaim_Garansi
        Dim Screen As Service_Jam_Klaim_Garansi = FromMenu(Of Service_Jam_Klaim_Garansi)("Service", "Klaim Garansi")
        Screen.ChkLain.Checked = True
        Screen.CmbParam.SelectedIndex = 0
        Screen.TxtValue.Text = Faktur
        Screen.BtnCari.PerformClick()
        PickRow(Screen.LvService, Faktur)
        PickRow(Screen.LvDetails, "PST")
        PickRow(Screen.LvDetailsBarang, "PST")
        Return Screen
    End Function

    ''' <summary>
    ''' A general-service order that went the whole way, made with SQL: a DP of 20.000 paid
    ''' (payment 1), finished and picked up by someone else ("nota hilang") with a battery part
    ''' "BT-<invoice>" and the rest paid (payment 2). Returns its number.
    ''' </summary>
    Private Shared Function FinishedOrder() As String
        Dim Faktur As String = NewOrder("3", 80000, 20000)
        ExecuteSql("update service_jam set step_ke = 3, nota_hilang = '1', penerima = 'ADIK', pre_order = 'T' where no_faktur = @f", New SqlParameter("@f", Faktur))
        ExecuteSql("update service_jam_details set tgl_selesai = getdate(), tgl_ambil = getdate(), userid_tgl_ambil = 'ADMIN' where no_faktur = @f", New SqlParameter("@f", Faktur))
        ExecuteSql("insert into service_jam_barang (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, urut_pembelian, jumlah, harga, harga_beli, diskon_nominal, urutan, lama_garansi, tgl_garansi, tgl_potong_stock) " &
                   "select '001', no_faktur, 'PST', 'BT', 'CASIO', 'UMUM', 'BT-' + no_faktur, 'KM', 'SUP', '1', 1, 35000, 10000, 0, urutan, 24, dateadd(mm, 24, getdate()), getdate() from service_jam_details where no_faktur = @f",
                   New SqlParameter("@f", Faktur))
        For Each Payment As Object() In New Object() {New Object() {"1", 20000D, "DP"}, New Object() {"2", 60000D, "LN"}}
            Dim Pelunasan As String = Payment(2) & Faktur
            ExecuteSql("insert into pelunasan_penjualan (kode_perusahaan, no_pelunasan, tanggal, keterangan, user_validasi, tgl_input) values ('001', @p, getdate(), 'SERVICE', 'ADMIN', getdate())", New SqlParameter("@p", Pelunasan))
            ExecuteSql("insert into pelunasan_penjualan_details (kode_perusahaan, no_pelunasan, no_faktur_jual, tgl_faktur_jual, kode_kategori, kode_customer, nama, total, pdiskon, ndiskon, disc_nominal, sisa, bayar, urutan, flag_ppn) " &
                       "select '001', @p, no_faktur, tanggal, kode_kategori, kode_customer, 'X', 80000, 0, 0, 0, 0, @t, @n, 'T' from service_jam where no_faktur = @f",
                       New SqlParameter("@p", Pelunasan), New SqlParameter("@t", Payment(1)), New SqlParameter("@n", Payment(0)), New SqlParameter("@f", Faktur))
            ExecuteSql("insert into pelunasan_penjualan_bayar (kode_perusahaan, no_pelunasan, no_bayar, tanggal, cara_bayar, total, persen_charge, charge, keterangan, kode_account, kode_stock_owner, no_trace) " &
                       "values ('001', @p, @n, getdate(), 'TUNAI', @t, 0, 0, 'BAYAR', '110100', 'PST', '-')",
                       New SqlParameter("@p", Pelunasan), New SqlParameter("@n", Payment(0)), New SqlParameter("@t", Payment(1)))
        Next
        Return Faktur
    End Function

    ''' <summary>Selects and clicks the row of a list whose text is Text (a single click shows its details).</summary>
    Private Shared Sub PickRow(ByVal List As ListView, ByVal Text As String)
        Dim Item As ListViewItem = List.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = Text)
        Item.Focused = True
        Item.Selected = True
        Raise(List, "OnClick", EventArgs.Empty)
    End Sub
    ''' <summary>The header columns the older Service Jam screen writes for its single watch.</summary>
    Private Shared Sub OlderShape(ByVal Faktur As String)
        ExecuteSql("update service_jam set kode_jenis = 'JAM', kode_merk = 'CASIO', kode_barang = 'MTP-1', warna_dial = 'PUTIH', jenis_tali = 'KULIT', warna_tali = 'HITAM', status_garansi = 'TIDAK', lama_garansi = '0', kondisi = 'LAMBAT', permintaan = 'SERVIS', gtotal_jasa = grand_total, gtotal_barang = 0, selesai = 'Y' where no_faktur = @f", New SqlParameter("@f", Faktur))
    End Sub
End Class
