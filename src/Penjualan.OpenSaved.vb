Imports System.Data.SqlClient

Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called when focus leaves the invoice-number box: a blank box gets a new number, otherwise
    ''' the saved sale with that number is loaded into the form, its payment rows are loaded, and
    ''' totals are recomputed.
    ''' </summary>
    Public Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        ' A blank number builds a fresh one and returns without touching the database lists. The
        ' prefix is the invoice month as yyyyMM followed by xInitial, so a date in the third month
        ' gives a prefix whose first six characters end in 03. The search passed to
        ' Get_Last_Number compares the first eight characters of no_faktur with that prefix.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyyyMM") & xInitial & General_Class.Get_Last_Number("penjualan", "no_faktur", 4, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyyyMM") & xInitial)
            Exit Sub
        End If
        OpenConn()
        SQL = "SELECT Penjualan.Jenis_Transaksi, Penjualan.Tanggal, Penjualan.Kode_Customer, Penjualan.Tgl_Jatuh_Tempo, Penjualan.Flag_PPN, "
        SQL += "Penjualan.Keterangan, Penjualan.Persen_Diskon, Penjualan.Nominal_Diskon, Penjualan.Diskon_Nominal, Penjualan.Flag_Lunas, Penjualan.Jenis_Penjualan, "
        SQL += "Penjualan.Faktur_Garansi, "
        SQL += "Penjualan_Details.*, "
        SQL += "Customers.Kode_Kategori AS Kategori_Customer, Customers.Nama AS NamaCust, Customers.Kode_Account_Piutang, "
        SQL += "Customers.Alamat, Customers.Kota, Customers.Tgl_Lahir, Customers.HP "
        SQL += "FROM Penjualan "
        SQL += "INNER JOIN Penjualan_Details ON Penjualan.Kode_Perusahaan = Penjualan_Details.Kode_Perusahaan AND "
        SQL += "Penjualan.No_Faktur = Penjualan_Details.No_Faktur "
        SQL += "INNER JOIN Customers ON Penjualan.Kode_Perusahaan = Customers.Kode_Perusahaan AND "
        SQL += "Penjualan.Kode_Customer = Customers.Kode_Customer "
        SQL += "INNER JOIN Sales ON Penjualan_Details.Kode_Perusahaan = Sales.Kode_Perusahaan AND "
        SQL += "Penjualan_Details.Kode_Sales = Sales.Kode_Sales "
        ' Single quotes in the typed number are doubled so the value stays inside the SQL string
        ' literal. The filter also includes the company code, so the same number under another
        ' company is not matched.
        SQL = SQL & "WHERE Penjualan.Kode_Perusahaan = '" & KodePerusahaan & "' and Penjualan.No_Faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        SQL += "ORDER BY Penjualan_Details.Urut"

        Dim dr As SqlDataReader = Open(SQL, False)
        ' The Using block closes the reader even if a column conversion below throws.
        Using dr
            ' Each joined row repeats the header and customer columns, so the first row fills the
            ' header fields and also supplies the first detail line. Later rows add only detail
            ' lines. If no row matches, the form is left as it was, but the payment lookup and
            ' HitungAll below still run.
            If dr.Read = True Then

                ' Only "T" selects index 0; any other stored code selects index 1.
                If dr.Item("jenis_transaksi") = "T" Then
                    CmbJTrans.SelectedIndex = 0
                Else
                    CmbJTrans.SelectedIndex = 1
                End If

                CmbJCust.Text = dr.Item("Kategori_Customer")
                TglFaktur.Value = dr.Item("tanggal")
                TxtNoFaktur.Text = dr.Item("no_faktur")
                TxtKdCust.Text = dr.Item("kode_customer")
                TxtNamaCust.Text = dr.Item("namacust")
                TxtAcc.Text = dr.Item("kode_account_piutang")
                TxtAlamat.Text = dr.Item("alamat")
                TxtKota.Text = dr.Item("kota")

                ' A missing birth date shows today's date, because the date picker cannot hold a
                ' null value.
                If IsDBNull(dr.Item("tgl_lahir")) Then
                    TglLahir.Value = Now.Date
                Else
                    TglLahir.Value = dr.Item("Tgl_Lahir")
                End If

                TxtHP.Text = dr.Item("hp")
                ' The combo index is the number of days between the invoice date and the due date.
                ' For example, a 30-day term selects item 30, so the combo's items must be ordered
                ' by day count. A gap larger than the item count makes SelectedIndex throw.
                CmbJT.SelectedIndex = DateDiff(DateInterval.Day, dr.Item("tanggal"), dr.Item("tgl_jatuh_tempo"))
                TglJT.Value = dr.Item("tgl_jatuh_tempo")
                FlagPPN = dr.Item("flag_ppn")
                FlagLunas = dr.Item("flag_lunas")
                TxtNoFakBat.Text = General_Class.CekNULL(dr.Item("faktur_garansi"))
                TxtKet.Text = dr.Item("keterangan")

                TxtPDiskon.Text = ChangeCommaToDot(dr.Item("persen_diskon"))
                ' N0 rounds to whole units and adds group separators.
                TxtNominal.Text = Format(dr.Item("diskon_nominal"), "N0")
                CmbJPenj.Text = General_Class.CekNULL(dr.Item("jenis_penjualan"))

                Dim XX As ListViewItem

                ' The list is cleared before the first row is added, so reloading a number does
                ' not append to old lines.
                LJual.Items.Clear()
                ' The item text joins the stock, type, brand, category, item and supplier codes
                ' with pipes, and a literal XXX sits between the item and supplier codes. Sub-item
                ' order here must match the list's columns, and the loop below repeats it exactly.
                XX = LJual.Items.Add(dr.Item("kode_stock_owner") & "|" & dr.Item("kode_jenis") & "|" & dr.Item("kode_merk") & "|" & dr.Item("kode_kategori") & "|" & dr.Item("kode_barang") & "|XXX|" & dr.Item("kode_supplier"))
                XX.SubItems.Add(dr.Item("kode_barang"))
                XX.SubItems.Add(Format(dr.Item("harga"), "N0"))
                XX.SubItems.Add(Format(dr.Item("jumlah"), "N0"))
                XX.SubItems.Add(Format(dr.Item("total"), "N0"))
                XX.SubItems.Add(dr.Item("persen_diskon1"))
                XX.SubItems.Add(Format(dr.Item("Nilai_diskon1"), "N0"))
                XX.SubItems.Add(dr.Item("persen_diskon2"))
                XX.SubItems.Add(Format(dr.Item("Nilai_diskon2"), "N0"))
                XX.SubItems.Add(dr.Item("persen_diskon3"))
                XX.SubItems.Add(Format(dr.Item("Nilai_diskon3"), "N0"))
                XX.SubItems.Add(dr.Item("persen_diskon4"))
                XX.SubItems.Add(Format(dr.Item("Nilai_diskon4"), "N0"))
                XX.SubItems.Add(dr.Item("kode_sales"))
                XX.SubItems.Add(dr.Item("nf_pembelian"))
                XX.SubItems.Add(dr.Item("urut_pembelian"))
                XX.SubItems.Add(Format(dr.Item("disc_nominal"), "N0"))
                XX.SubItems.Add(General_Class.CekNULL(dr.Item("kode_teknisi")))

                Dim ZZ As ListViewItem

                ' LDummy keeps a parallel row for each detail line with the codes in separate
                ' columns and jumlah unformatted, and it adds kode_modal, which LJual does not
                ' hold.
                LDummy.Items.Clear()
                ZZ = LDummy.Items.Add(dr.Item("kode_stock_owner"))
                ZZ.SubItems.Add(dr.Item("kode_jenis"))
                ZZ.SubItems.Add(dr.Item("kode_merk"))
                ZZ.SubItems.Add(dr.Item("kode_kategori"))
                ZZ.SubItems.Add(dr.Item("kode_barang"))
                ZZ.SubItems.Add(dr.Item("kode_modal"))
                ZZ.SubItems.Add(dr.Item("kode_supplier"))
                ZZ.SubItems.Add(dr.Item("jumlah"))
                ZZ.SubItems.Add(dr.Item("nf_pembelian"))

                ' The loop continues from the second row because Read already consumed the first
                ' one above.
                While dr.Read
                    XX = LJual.Items.Add(dr.Item("kode_stock_owner") & "|" & dr.Item("kode_jenis") & "|" & dr.Item("kode_merk") & "|" & dr.Item("kode_kategori") & "|" & dr.Item("kode_barang") & "|XXX|" & dr.Item("kode_supplier"))
                    XX.SubItems.Add(dr.Item("kode_barang"))
                    XX.SubItems.Add(Format(dr.Item("harga"), "N0"))
                    XX.SubItems.Add(Format(dr.Item("jumlah"), "N0"))
                    XX.SubItems.Add(Format(dr.Item("total"), "N0"))
                    XX.SubItems.Add(dr.Item("persen_diskon1"))
                    XX.SubItems.Add(Format(dr.Item("Nilai_diskon1"), "N0"))
                    XX.SubItems.Add(dr.Item("persen_diskon2"))
                    XX.SubItems.Add(Format(dr.Item("Nilai_diskon2"), "N0"))
                    XX.SubItems.Add(dr.Item("persen_diskon3"))
                    XX.SubItems.Add(Format(dr.Item("Nilai_diskon3"), "N0"))
                    XX.SubItems.Add(dr.Item("persen_diskon4"))
                    XX.SubItems.Add(Format(dr.Item("Nilai_diskon4"), "N0"))
                    XX.SubItems.Add(dr.Item("kode_sales"))
                    XX.SubItems.Add(dr.Item("nf_pembelian"))
                    XX.SubItems.Add(dr.Item("urut_pembelian"))
                    XX.SubItems.Add(Format(dr.Item("disc_nominal"), "N0"))
                    XX.SubItems.Add(General_Class.CekNULL(dr.Item("kode_teknisi")))

                    ZZ = LDummy.Items.Add(dr.Item("kode_stock_owner"))
                    ZZ.SubItems.Add(dr.Item("kode_jenis"))
                    ZZ.SubItems.Add(dr.Item("kode_merk"))
                    ZZ.SubItems.Add(dr.Item("kode_kategori"))
                    ZZ.SubItems.Add(dr.Item("kode_barang"))
                    ZZ.SubItems.Add(dr.Item("kode_modal"))
                    ZZ.SubItems.Add(dr.Item("kode_supplier"))
                    ZZ.SubItems.Add(dr.Item("jumlah"))
                    ZZ.SubItems.Add(dr.Item("nf_pembelian"))
                End While

                ' The lookup lists are hidden so they do not cover the loaded invoice.
                LCustomer.Visible = False
                LBarang.Visible = False

                If FlagPPN = "Y" Then
                    ChkPPn.Checked = True
                Else
                    ChkPPn.Checked = False
                End If

                ' The form switches to update mode, and delete and print are enabled only once a
                ' saved invoice has been loaded.
                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
                BtnCetak.Enabled = True

            End If
        End Using
        OpenConn()
        ' The value is reset so a settlement number from a previously loaded invoice is not
        ' carried over.
        GetNoVal = ""
        SQL = "Select no_pelunasan from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and "
        ' Only the settlement detail row with urutan 1 is used to find the settlement number.
        SQL = SQL & "no_faktur_jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' and urutan = '1'"
        Dim dr1 As SqlDataReader = Open(SQL, False)
        Using dr1
            If dr1.Read = True Then
                GetNoVal = dr1.Item("no_pelunasan")
            End If
        End Using

        ' The payment list is cleared and refilled from the settlement's payment rows. Each row
        ' joins cara_bayar to get its group code.
        LCB.Items.Clear()
        SQL = "select a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,b.kode_group "
        SQL += "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & Replace(GetNoVal, "'", "''") & "'"

        Dim dr2 As SqlDataReader = Open(SQL, False)
        Using dr2
            While dr2.Read
                Lv = LCB.Items.Add(dr2.Item("cara_bayar"))
                Lv.SubItems.Add(Format(dr2.Item("total"), "N0"))
                ' The charge is shown with two decimals, while the paid total is shown as a whole
                ' number.
                Lv.SubItems.Add(Format(dr2.Item("charge"), "N2"))
                Lv.SubItems.Add(dr2.Item("kode_account"))
                Lv.SubItems.Add(dr2.Item("persen_Charge"))
                Lv.SubItems.Add(dr2.Item("kode_group"))
            End While
        End Using

        CloseConn()
        ' HitungAll runs last, after both lists and the discount fields hold the loaded values.
        HitungAll()
    End Sub
End Class
