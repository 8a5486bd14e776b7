Imports System.Data.SqlClient
Partial Public Class Service_Jam_BT_TJ_Selesai
    Inherits Form

    ''' <summary>
    ''' KoSoNg puts the whole form back into its empty state. It refills the capture-device list,
    ''' reloads the list of pending services and the payment groups, sets every column width and
    ''' clears every input. It runs from Refresh, after a save or delete, and when TxtNoFaktur_Leave
    ''' finds no matching invoice.
    ''' </summary>
    Private Sub KoSoNg()
        LoadDeviceList()
        ' With at least one device, the first one is preselected and Start is enabled. With none,
        ' a placeholder entry is added so the list is never empty, and Start stays disabled.
        If lstDevices.Items.Count > 0 Then

            BtnStart.Enabled = True


            lstDevices.SelectedIndex = 0

            BtnStart.Enabled = True
        Else
            lstDevices.Items.Add("No Capture Device")
            BtnStart.Enabled = False
        End If

        picCapture.Image = Nothing
        Preview.Image = Nothing
        ' On a reset form only Start is usable, so Stop, Capture and Add begin disabled.
        BtnStop.Enabled = False

        BtnCapture.Enabled = False

        BtnAdd.Enabled = False

        LvService.Columns(0).Width = 100
        LvService.Columns(1).Width = 90
        LvService.Columns(2).Width = 250
        LvService.Columns(3).Width = 100
        LvService.Columns(4).Width = 90
        LvService.Columns(5).Width = 320
        ' A width of 0 hides the nota_hilang column while keeping its value in each row.
        LvService.Columns(6).Width = 0

        OpenConn()
        LvService.Items.Clear()
        ' Only this company's and stock owner's services with jenis_service '2', step_ke '1' and
        ' no batal value are listed. A save with pickup sets step_ke to '2', which drops the
        ' invoice from this list, and BtnHapus_Click sets it back to '1'. isnull turns a missing
        ' nota_hilang into 'T'.
        SQL = "Select a.no_faktur,a.tanggal,a.kode_kategori,a.kode_customer,b.nama,a.grand_total,a.kode_teknisi,a.keterangan,isnull(a.nota_hilang,'T') as nota_hilang "
        SQL &= "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_kategori = b.kode_kategori and "
        SQL &= "a.kode_customer = b.kode_customer "
        ' Each apostrophe is doubled before the value goes inside the SQL literal, so a value
        ' containing one still forms a valid string.
        SQL &= "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.jenis_service = '2' and a.step_ke = '1' and a.kode_stock_owner = '" & Replace(xKodeSO, "'", "''") & "' and batal is NULL "
        SQL &= "order by a.tanggal,a.no_faktur"
        Using RDR = Open(SQL, False)
            Do While RDR.Read
                ' The sub-items must follow the column order sized above: invoice, date, "name |
                ' customer code", total, technician, remarks, then the hidden nota_hilang.
                Lv = LvService.Items.Add(RDR("no_faktur"))
                Lv.SubItems.Add(Format(RDR("tanggal"), "dd MMM yyyy"))
                Lv.SubItems.Add(RDR("nama") & " | " & RDR("kode_customer"))
                Lv.SubItems.Add(Format(RDR("grand_total"), "N0"))
                Lv.SubItems.Add(RDR("kode_teknisi"))
                Lv.SubItems.Add(RDR("keterangan"))
                Lv.SubItems.Add(RDR("nota_hilang"))
            Loop
        End Using

        TabControl1.SelectedTab = TabPage1
        ' The invoice date defaults to the server date rather than the local clock, and the finish
        ' and pickup dates below copy it.
        TglFaktur.Value = GetServerDate()

        ' Only user level "1" may type an invoice number directly. Other levels must pick one from
        ' LvService, whose double-click fills this box and calls TxtNoFaktur_Leave.
        If UserLevel = "1" Then
            TxtNoFaktur.ReadOnly = False
        Else
            TxtNoFaktur.ReadOnly = True
        End If

        TxtNoFaktur.Text = ""
        TxtKategori.Text = ""
        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtHP.Text = ""
        TxtTeknisi.Text = ""
        TxtKet.Text = ""
        TxtNilai.Text = "0"

        LvJam.Columns(0).Width = 70
        LvJam.Columns(1).Width = 120
        LvJam.Columns(2).Width = 150
        LvJam.Columns(3).Width = 80
        LvJam.Columns(4).Width = 80
        LvJam.Columns(5).Width = 80
        LvJam.Columns(6).Width = 300
        LvJam.Columns(7).Width = 300
        LvJam.Columns(8).Width = 80
        LvJam.Items.Clear()

        LJual.Columns(0).Width = 250
        LJual.Columns(1).Width = 120
        LJual.Columns(2).Width = 70
        LJual.Columns(3).Width = 40
        LJual.Columns(4).Width = 60
        LJual.Columns(5).Width = 100
        LJual.Columns(6).Width = 60
        LJual.Columns(7).Width = 120
        LJual.Columns(8).Width = 60
        LJual.Columns(9).Width = 80
        LJual.Items.Clear()

        TxtTotalBJ.Text = "0"
        TxtSTBarang.Text = "0"
        TxtSTJasa.Text = "0"
        TxtTBJ.Text = "0"
        TxtBayar.Text = "0"
        TxtTSisa.Text = "0"

        ' The payment groups are reloaded on every reset. Picking one fires
        ' CmbGCB_SelectedIndexChanged, which fills CmbCB with that group's methods.
        CmbGCB.Items.Clear()
        SQL = "Select kode_group from cara_bayar_group where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by kode_group"
        Using RDR = Open(SQL, False)
            Do While RDR.Read
                CmbGCB.Items.Add(RDR("kode_group"))
            Loop
        End Using
        CmbCB.Items.Clear()
        TxtCBJlh.Text = "0"
        TxtCharge.Text = "0"
        TxtTotal.Text = "0"
        ' "-" is the default trace number. TxtCBJlh_KeyPress only rejects an empty trace, so "-"
        ' is accepted.
        TxtNoTrace.Text = "-"

        LCB.Items.Clear()
        LCB.Columns(0).Width = 334
        LCB.Columns(1).Width = 126
        LCB.Columns(2).Width = 116
        LCB.Columns(3).Width = 102
        ' Columns 4 and 5 hold the charge percent and the payment group. They are hidden, but
        ' BtnSimpan_Click and LCB_DoubleClick still read them.
        LCB.Columns(4).Width = 0
        LCB.Columns(5).Width = 0
        LCB.Columns(6).Width = 100

        LvFoto.Items.Clear()
        CloseConn()

        ' One permission gates both date pickers together. Without it, the finish and pickup dates
        ' stay at the invoice date set below.
        If Grant_Oto("UBAH TANGGAL SELESAI DAN TANGGAL AMBIL", False) = False Then
            TglSelesai.Enabled = False
            TglAmbil.Enabled = False
        Else
            TglSelesai.Enabled = True
            TglAmbil.Enabled = True
        End If

        ' Save is enabled and Delete disabled until an invoice is loaded. TxtNoFaktur_Leave
        ' reverses this when the invoice already has a settlement.
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False

        TglSelesai.Value = TglFaktur.Value
        TglAmbil.Value = TglFaktur.Value
        ChkAmbil.Checked = False
        CmbHilang.Items.Clear()
        ' The entry order matters because the selected index is saved as nota_hilang, and
        ' TxtNoFaktur_Leave turns the stored value back into an index. Index 0, the blank entry,
        ' means none. Any higher index requires a receiver name on save and prints a statement.
        CmbHilang.Items.Add("")
        CmbHilang.Items.Add("Nota Hilang")
        CmbHilang.Items.Add("Pengambilan Service Diwakilkan")
        CmbHilang.Items.Add("Nota Hilang & Pengambilan Diwakilkan")
        CmbHilang.SelectedIndex = 0
        TxtPenerima.Text = ""
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        ' Enter (character 13) moves focus to the tab control, which fires Leave and loads the
        ' invoice.
        If Asc(e.KeyChar) = 13 Then
            TabControl1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The invoice is loaded in stages: header and customer, detail lines, remark, parts, any
    ''' existing settlement and its payments, then photos. The connection is reopened before each
    ''' stage. Empty input returns at once, and an unknown number resets the form through KoSoNg.
    ''' </summary>
    Private Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub

        ' NilaiJual keeps grand_total so that the service share can be derived once the parts have
        ' been summed.
        Dim NilaiJual As Double = 0
        OpenConn()
        SQL = "Select a.no_faktur,a.tanggal,a.kode_kategori,a.kode_customer,b.nama,b.hp,a.grand_total,a.kode_teknisi,a.keterangan,isnull(a.nota_hilang,'T') as nota_hilang "
        SQL &= "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_kategori = b.kode_kategori and "
        SQL &= "a.kode_customer = b.kode_customer "
        ' This lookup filters only on company and invoice number, unlike the list query, so any
        ' invoice of the company can be loaded by typing its number.
        SQL &= "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.no_faktur = '" & Replace(TxtNoFaktur.Text.Trim, "'", "''") & "'"
        Using RDR = Open(SQL, False)
            If RDR.Read Then
                TglFaktur.Value = RDR("tanggal")
                TxtNoFaktur.Text = RDR("no_faktur")
                TxtKategori.Text = RDR("kode_kategori")
                TxtKdCust.Text = RDR("kode_customer")
                TxtNamaCust.Text = RDR("nama")
                TxtHP.Text = RDR("hp")
                TxtTeknisi.Text = RDR("kode_teknisi")
                TxtNilai.Text = Format(RDR("grand_total"), "N0")
                ' The amount to pay, the bill total and the goods-and-service total all start as
                ' grand_total, so the remaining balance computed next starts at 0.
                TxtBayar.Text = Format(RDR("grand_total"), "N0")
                TxtTBJ.Text = Format(RDR("grand_total"), "N0")
                TxtTotalBJ.Text = Format(RDR("grand_total"), "N0")
                TxtTSisa.Text = Format(ChangeDotToNothing(TxtTBJ.Text) - ChangeDotToNothing(TxtBayar.Text), "N0")

                TabControl1.SelectedTab = TabPage2

                NilaiJual = RDR("grand_total")
                ' Val reads the stored code as a number. The 'T' supplied for a missing value
                ' gives 0, the blank entry, while a stored "3" selects the fourth entry.
                CmbHilang.SelectedIndex = Val(RDR("nota_hilang"))
            Else
                ' When nothing matches, the form is reset (which also clears TxtNoFaktur) and
                ' focus returns to the list.
                KoSoNg() : LvService.Focus() : CloseConn()
                Exit Sub
            End If
        End Using

        OpenConn()
        LvJam.Items.Clear()
        ChkAmbil.Checked = False
        ' Pickup defaults to unchecked with today's server date. If any detail row already has
        ' tgl_ambil, the box is checked and that date is shown; the last such row read wins.
        TglAmbil.Value = GetServerDate()
        SQL = "select * from service_jam_details where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using RDR = Open(SQL, False)
            Do While RDR.Read
                Lv = LvJam.Items.Add(RDR("kode_jenis"))
                Lv.SubItems.Add(RDR("kode_merk"))
                Lv.SubItems.Add(RDR("kode_barang"))
                Lv.SubItems.Add(RDR("warna_dial"))
                Lv.SubItems.Add(RDR("jenis_tali"))
                Lv.SubItems.Add(RDR("warna_tali"))
                Lv.SubItems.Add(RDR("kondisi"))
                Lv.SubItems.Add(RDR("permintaan"))
                Lv.SubItems.Add(Format(RDR("biaya_service"), "N0"))
                If IsDBNull(RDR("tgl_ambil")) = False Then
                    ChkAmbil.Checked = True
                    TglAmbil.Value = RDR("tgl_ambil")
                End If
            Loop
        End Using

        OpenConn()
        SQL = "Select top 1 keterangan from service_jam_details_ket where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using rdr = Open(SQL, False)
            If rdr.Read Then
                ' Only the first remark row found is shown.
                TxtKet.Text = rdr("keterangan")
            Else
                TxtKet.Text = ""
            End If
        End Using

        OpenConn()
        Dim NilaiBarang As Double = 0
        LJual.Items.Clear()
        ' The correlated subquery takes kode_barang from the service detail with the same invoice
        ' and urutan, shown as the part's identity column. ISNULL gives '' when no detail line
        ' matches.
        SQL = "select *,"
        SQL &= "ISNULL(("
        SQL &= "select kode_barang from service_jam_details where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL &= "no_faktur = service_jam_barang.no_faktur and urutan = service_jam_barang.urutan"
        SQL &= "),'') as identitas "
        SQL &= "from service_jam_barang where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL &= "no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using RDR = Open(SQL, False)
            Do While RDR.Read
                ' The first column is a key that joins stock owner, type, brand, category, item
                ' code, a literal XXX and the supplier with "|".
                Lv = LJual.Items.Add(RDR("kode_stock_owner") & "|" & RDR("kode_jenis") & "|" & RDR("kode_merk") & "|" & RDR("kode_kategori") & "|" & RDR("kode_barang") & "|XXX|" & RDR("kode_supplier"))
                Lv.SubItems.Add(RDR("kode_barang"))
                Lv.SubItems.Add(Format(RDR("harga"), "N0"))
                Lv.SubItems.Add(RDR("jumlah"))
                Lv.SubItems.Add(Format(RDR("diskon_nominal"), "N0"))
                ' The line value is price times quantity minus the nominal discount, e.g. 50,000 x
                ' 2 - 5,000 = 95,000. The same figure is added to NilaiBarang below.
                Lv.SubItems.Add(Format((RDR("harga") * RDR("jumlah")) - RDR("diskon_nominal"), "N0"))
                Lv.SubItems.Add(RDR("urut_pembelian"))
                Lv.SubItems.Add(RDR("identitas"))
                Lv.SubItems.Add(General_Class.CekZERO(RDR("lama_garansi")))
                If IsDBNull(RDR("tgl_garansi")) = True Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(RDR("tgl_garansi"), "yyyy-MM-dd"))
                End If
                NilaiBarang += (RDR("harga") * RDR("jumlah")) - RDR("diskon_nominal")
            Loop
        End Using

        TxtSTBarang.Text = Format(NilaiBarang, "N0")
        ' The service share is whatever part of grand_total is not goods. For example, grand_total
        ' 150,000 with goods of 95,000 shows 55,000.
        TxtSTJasa.Text = Format(NilaiJual - NilaiBarang, "N0")

        OpenConn()
        Dim NoPelunasan As String = ""
        SQL = "Select top 1 a.no_pelunasan "
        SQL &= "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL &= "a.no_pelunasan = b.no_pelunasan "
        SQL &= "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and b.no_faktur_jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using rdr = Open(SQL, False)
            ' A settlement found for this invoice means it was already saved with payment. Save is
            ' then disabled and only Delete, which undoes it, is enabled; without one the opposite
            ' holds.
            If rdr.Read Then
                NoPelunasan = rdr("no_pelunasan")
                BtnSimpan.Enabled = False
                BtnHapus.Enabled = True
            Else
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using

        LCB.Items.Clear()
        SQL = "select a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,a.no_trace,b.kode_group "
        SQL &= "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
        SQL &= "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.no_pelunasan = '" & Replace(NoPelunasan, "'", "''") & "'"
        Using rdr = Open(SQL, False)
            Do While rdr.Read
                ' The columns are filled in the same order that TxtCBJlh_KeyPress uses when it
                ' adds a payment row by hand.
                Lv = LCB.Items.Add(rdr("cara_bayar"))
                Lv.SubItems.Add(Format(rdr("total"), "N0"))
                Lv.SubItems.Add(Format(rdr("charge"), "N2"))
                Lv.SubItems.Add(rdr("kode_account"))
                Lv.SubItems.Add(rdr("persen_Charge"))
                Lv.SubItems.Add(rdr("kode_group"))
                Lv.SubItems.Add(General_Class.CekNULL(rdr("no_trace")))
            Loop
        End Using

        OpenConn()
        LvFoto.Items.Clear()
        SQL = "select no_faktur,no_urut_foto from service_jam_foto "
        SQL &= "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' "
        Using rdr = Open(SQL, False)
            Do While rdr.Read
                ' Each photo item's text is the invoice number, a space, then the photo sequence.
                ' BtnSimpan_Click splits this on the space and reads a local file of this name
                ' plus ".jpg".
                Lv = LvFoto.Items.Add(rdr("no_faktur") & " " & rdr("no_urut_foto"))
            Loop
        End Using

        ' The totals are recomputed from the loaded payments before the view returns to the first
        ' tab.
        HitungAll()
        CloseConn()

        TabControl1.SelectedTab = TabPage1
    End Sub

    ''' <summary>
    ''' HitungAll derives two figures from the controls. The remaining balance is the bill total
    ''' minus the amount to pay. TxtTotal is the sum of sub-item 1 (the amount) over every payment
    ''' row, e.g. rows of 100,000 and 50,000 give 150,000. It is called after each change to LCB.
    ''' </summary>
    Sub HitungAll()
        Dim TotalChargePelunasan As Double = 0
        TxtTSisa.Text = Format(ChangeDotToNothing(TxtTBJ.Text) - ChangeDotToNothing(TxtBayar.Text), "N0")
        Dim TotalM As Double = 0
        For a = 0 To LCB.Items.Count - 1
            TotalM += ChangeDotToNothing(LCB.Items(a).SubItems(1).Text)
        Next
        TxtTotal.Text = Format(TotalM, "N0")
    End Sub
    Private Sub LvService_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvService.DoubleClick
        If LvService.Items.Count = 0 Then Exit Sub
        ' The double-clicked row is the focused item. Loading reuses the Leave handler with
        ' Nothing arguments, which the handler does not read.
        TxtNoFaktur.Text = LvService.FocusedItem.Text
        TxtNoFaktur_Leave(Nothing, Nothing)
    End Sub

End Class
