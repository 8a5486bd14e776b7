' Handles leaving the invoice-number box in one of two ways: an empty box gets a freshly generated
' number, and a filled box loads that saved inden sale into the form. Loading runs one joined
' query and fills the header controls from the first row. It then adds every detail row to two
' list views in the same order: LJual for display and LDummy for the raw codes. Next it looks up
' the invoice's first payment record and lists that payment's methods in LCB. It ends with
' HitungAll, and it shares the SQL, GetNoVal, FlagPPN and FlagLunas fields with the rest of the
' class.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class Penjualan_Inden
    Inherits System.Windows.Forms.Form

    Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            ' The new number is six year-month digits plus "JI", an eight-character prefix that
            ' matches the Left(no_faktur,8) filter. Get_Last_Number appends a four-wide sequence
            ' taken only from this company's invoices with that same prefix.
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyyyMM") & "JI" & General_Class.Get_Last_Number("penjualan_inden", "no_faktur", 4, _
                               "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyyyMM") & "JI")
            ' Nothing is loaded for a new number, so the form keeps whatever the user has already
            ' entered.
            Exit Sub
        Else
            OpenConn()
            ' Header and customer columns repeat on every detail row. Because all joins are inner,
            ' an invoice with no details, an unknown customer or a detail whose sales code is
            ' absent from Sales returns no rows. The header then stays as it was, though the
            ' payment section below still runs.
            SQL = "SELECT Penjualan_Inden.Jenis_Transaksi, Penjualan_Inden.Tanggal, Penjualan_Inden.Kode_Customer, Penjualan_Inden.Tgl_Jatuh_Tempo, Penjualan_Inden.Flag_PPN, "
            SQL &= "Penjualan_Inden.Keterangan, Penjualan_Inden.Persen_Diskon, Penjualan_Inden.Diskon_Nominal, Penjualan_Inden.Flag_Lunas, "
            SQL &= "Penjualan_Inden_Details.*, "
            SQL &= "Customers.Kode_Kategori AS Kategori_Customer, Customers.Nama AS NamaCust, Customers.Kode_Account_Piutang, "
            SQL &= "Customers.Alamat, Customers.Kota, Customers.Tgl_Lahir, Customers.HP "
            SQL &= "FROM Penjualan_Inden "
            SQL &= "INNER JOIN Penjualan_Inden_Details ON Penjualan_Inden.Kode_Perusahaan = Penjualan_Inden_Details.Kode_Perusahaan AND "
            SQL &= "Penjualan_Inden.No_Faktur = Penjualan_Inden_Details.No_Faktur "
            SQL &= "INNER JOIN Customers ON Penjualan_Inden.Kode_Perusahaan = Customers.Kode_Perusahaan AND "
            SQL &= "Penjualan_Inden.Kode_Customer = Customers.Kode_Customer "
            SQL &= "INNER JOIN Sales ON Penjualan_Inden_Details.Kode_Perusahaan = Sales.Kode_Perusahaan AND "
            SQL &= "Penjualan_Inden_Details.Kode_Sales = Sales.Kode_Sales "
            ' Single quotes in the typed number are doubled so they stay inside the string
            ' literal.
            SQL &= "WHERE Penjualan_Inden.Kode_Perusahaan = '" & KodePerusahaan & "' and Penjualan_Inden.No_Faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            SQL &= "ORDER BY Penjualan_Inden_Details.Urut"
            Dim Lv As ListViewItem
            Using rs As SqlDataReader = Open(SQL, False)
                Dim Ld As ListViewItem
                ' Only the first row fills the header controls, because the header values are the
                ' same on every row.
                If rs.Read Then
                    If rs!jenis_transaksi = "T" Then
                        CmbJTrans.SelectedIndex = 0
                    Else
                        CmbJTrans.SelectedIndex = 1
                    End If
                    CmbJCust.Text = rs!Kategori_Customer
                    TglFaktur.Value = rs!tanggal
                    TxtNoFaktur.Text = rs!no_faktur
                    TxtKdCust.Text = rs!kode_customer
                    TxtNamaCust.Text = rs!namacust
                    TxtAcc.Text = rs!kode_account_piutang
                    TxtAlamat.Text = rs!alamat
                    TxtKota.Text = rs!kota
                    TglLahir.Value = rs!Tgl_Lahir
                    TxtHP.Text = rs!hp
                    ' The due-term combo index is the day gap between invoice date and due date,
                    ' so a 30-day term selects index 30. The combo's items must therefore line up
                    ' one per day.
                    CmbJT.SelectedIndex = DateDiff(DateInterval.Day, rs!tanggal, rs!tgl_jatuh_tempo)
                    TglJT.Value = rs!tgl_jatuh_tempo
                    FlagPPN = rs!flag_ppn
                    FlagLunas = rs!flag_lunas
                    TxtKet.Text = rs!keterangan
                    TxtPDiskon.Text = rs!persen_diskon
                    TxtNominal.Text = Format(rs!diskon_nominal, "N0")
                    LJual.Items.Clear()
                    ' The item text is a composite key of the stock codes joined by "|", with a
                    ' literal XXX placed between the item code and the supplier code.
                    Lv = LJual.Items.Add(rs!kode_stock_owner & "|" & rs!kode_jenis & "|" & rs!kode_merk & "|" & rs!kode_kategori & "|" & rs!kode_barang _
                    & "|XXX|" & rs!kode_supplier)
                    Lv.SubItems.Add(rs!kode_barang)
                    Lv.SubItems.Add(Format(rs!harga, "N0"))
                    Lv.SubItems.Add(Format(rs!jumlah, "N0"))
                    Lv.SubItems.Add(Format(rs!total, "N0"))
                    Lv.SubItems.Add(rs!persen_diskon1)
                    Lv.SubItems.Add(Format(rs!Nilai_diskon1, "N0"))
                    Lv.SubItems.Add(rs!persen_diskon2)
                    Lv.SubItems.Add(Format(rs!Nilai_diskon2, "N0"))
                    Lv.SubItems.Add(rs!persen_diskon3)
                    Lv.SubItems.Add(Format(rs!Nilai_diskon3, "N0"))
                    Lv.SubItems.Add(rs!persen_diskon4)
                    Lv.SubItems.Add(Format(rs!Nilai_diskon4, "N0"))
                    Lv.SubItems.Add(rs!kode_sales)
                    Lv.SubItems.Add(rs!nf_pembelian)
                    Lv.SubItems.Add(rs!urut_pembelian)
                    Lv.SubItems.Add(Format(rs!disc_nominal, "N0"))
                    ' LDummy runs parallel to LJual, one item per detail row in the same order,
                    ' and it holds raw values such as kode_modal and the unformatted jumlah.
                    LDummy.Items.Clear()
                    Ld = LDummy.Items.Add(rs!kode_stock_owner)
                    Ld.SubItems.Add(rs!kode_jenis)
                    Ld.SubItems.Add(rs!kode_merk)
                    Ld.SubItems.Add(rs!kode_kategori)
                    Ld.SubItems.Add(rs!kode_barang)
                    Ld.SubItems.Add(rs!kode_modal)
                    Ld.SubItems.Add(rs!kode_supplier)
                    Ld.SubItems.Add(rs!jumlah)
                    Ld.SubItems.Add(rs!nf_pembelian)
                    ' This loop repeats the first-row item building for the remaining rows, so any
                    ' change to the columns must be made in both copies.
                    While rs.Read
                        Lv = LJual.Items.Add(rs!kode_stock_owner & "|" & rs!kode_jenis & "|" & rs!kode_merk & "|" & rs!kode_kategori & "|" & rs!kode_barang _
                        & "|XXX|" & rs!kode_supplier)
                        Lv.SubItems.Add(rs!kode_barang)
                        Lv.SubItems.Add(Format(rs!harga, "N0"))
                        Lv.SubItems.Add(Format(rs!jumlah, "N0"))
                        Lv.SubItems.Add(Format(rs!total, "N0"))
                        Lv.SubItems.Add(rs!persen_diskon1)
                        Lv.SubItems.Add(Format(rs!Nilai_diskon1, "N0"))
                        Lv.SubItems.Add(rs!persen_diskon2)
                        Lv.SubItems.Add(Format(rs!Nilai_diskon2, "N0"))
                        Lv.SubItems.Add(rs!persen_diskon3)
                        Lv.SubItems.Add(Format(rs!Nilai_diskon3, "N0"))
                        Lv.SubItems.Add(rs!persen_diskon4)
                        Lv.SubItems.Add(Format(rs!Nilai_diskon4, "N0"))
                        Lv.SubItems.Add(rs!kode_sales)
                        Lv.SubItems.Add(rs!nf_pembelian)
                        Lv.SubItems.Add(rs!urut_pembelian)
                        Lv.SubItems.Add(Format(rs!disc_nominal, "N0"))
                        Ld = LDummy.Items.Add(rs!kode_stock_owner)
                        Ld.SubItems.Add(rs!kode_jenis)
                        Ld.SubItems.Add(rs!kode_merk)
                        Ld.SubItems.Add(rs!kode_kategori)
                        Ld.SubItems.Add(rs!kode_barang)
                        Ld.SubItems.Add(rs!kode_modal)
                        Ld.SubItems.Add(rs!kode_supplier)
                        Ld.SubItems.Add(rs!jumlah)
                        Ld.SubItems.Add(rs!nf_pembelian)
                    End While
                    LCustomer.Visible = False
                    LBarang.Visible = False
                    If FlagPPN = "Y" Then
                        ChkPPn.Checked = True
                    Else
                        ChkPPn.Checked = False
                    End If
                    ' Switches the form into edit mode for an existing invoice, and this happens
                    ' only when a row was read.
                    BtnSimpan.Text = "&Update"
                    BtnHapus.Enabled = True
                    BtnCetak.Enabled = True
                End If
            End Using
            OpenConn()
            ' Cleared so that a payment number left over from an earlier invoice is not reused
            ' when this invoice has no payment.
            GetNoVal = ""
            SQL = "Select no_pelunasan from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and "
            ' urutan '1' selects a single payment record that references this invoice.
            SQL = SQL & "no_faktur_jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' and urutan = '1'"
            Using srs As SqlDataReader = Open(SQL, False)
                If srs.Read Then
                    GetNoVal = srs!no_pelunasan
                End If
            End Using
            ' Cleared first, so only the payment methods of the current invoice remain listed.
            LCB.Items.Clear()
            SQL = "select a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,b.kode_group "
            SQL &= "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & Replace(GetNoVal, "'", "''") & "'"
            Using srs As SqlDataReader = Open(SQL, False)
                While srs.Read
                    ' The subitem order is total, charge, account, percent charge, group, which
                    ' differs from the SELECT column order. Code that reads LCB by index depends
                    ' on this layout.
                    Lv = LCB.Items.Add(srs!cara_bayar)
                    Lv.SubItems.Add(Format(srs!total, "N0"))
                    Lv.SubItems.Add(Format(srs!charge, "N0"))
                    Lv.SubItems.Add(srs!kode_account)
                    Lv.SubItems.Add(srs!persen_Charge)
                    Lv.SubItems.Add(srs!kode_group)
                End While
            End Using
            CloseConn()
            ' Recomputes the form totals from the freshly filled lists.
            Call HitungAll()
        End If
    End Sub

End Class
