' Fills the detail lists of the form when a service invoice in LService is double-clicked. The one
' handler opens the shared connection and runs a chain of queries, each filtered by KodePerusahaan
' and the focused invoice number. Each query is read through Open into its own ListView, and the
' connection is closed at the end. The subtotals for parts, services and payments are summed from
' the formatted text the loops have just written, so those column positions must stay in step.
' Payment rows depend on a settlement-number lookup that must run before each payment query.
Imports System.Data.SqlClient
Partial Public Class Service_Jam_Display_New
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses LService.FocusedItem.Text as the invoice number for every query below, and rebuilds
    ''' each detail list from scratch on every double-click.
    ''' </summary>
    Private Sub LService_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LService.DoubleClick
        ' Leaves before OpenConn when the list is empty, so no connection is opened and there is
        ' nothing to close.
        If LService.Items.Count = 0 Then Exit Sub
        OpenConn()

        'DETAIL SERVICE
        LvJam.Items.Clear()
        ' Every value is placed in the SQL with its single quotes doubled (AB'C becomes AB''C), so
        ' an apostrophe stays inside the string literal.
        SQL = "select kode_jenis,kode_merk,kode_barang,warna_dial,jenis_tali,warna_tali,kondisi,permintaan,tgl_selesai,tgl_ambil "
        SQL = SQL & "from service_jam_details where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL = SQL & "no_faktur = '" & Replace(LService.FocusedItem.Text, "'", "''") & "' "
        ' The Using block disposes each reader before the next query runs on the same connection.
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = LvJam.Items.Add(DR.Item("kode_jenis"))
                Lv.SubItems.Add(DR.Item("kode_merk"))
                Lv.SubItems.Add(DR.Item("kode_barang"))
                Lv.SubItems.Add(DR.Item("warna_dial"))
                Lv.SubItems.Add(DR.Item("jenis_tali"))
                Lv.SubItems.Add(DR.Item("warna_tali"))
                Lv.SubItems.Add(DR.Item("kondisi"))
                Lv.SubItems.Add(DR.Item("permintaan"))
                ' A null finish or pickup date is shown as "-" instead of being passed to Format.
                If IsDBNull(DR.Item("tgl_selesai")) = True Then
                    Lv.SubItems.Add("-")
                Else
                    Lv.SubItems.Add(Format(DR.Item("tgl_selesai"), "dd/MMM/yyyy"))
                End If
                If IsDBNull(DR.Item("tgl_ambil")) = True Then
                    Lv.SubItems.Add("-")
                Else
                    Lv.SubItems.Add(Format(DR.Item("tgl_ambil"), "dd/MMM/yyyy"))
                End If
            Loop
        End Using

        'BARANG
        LJual.Items.Clear()
        SQL = "select kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_supplier,harga,jumlah,diskon_nominal,urut_pembelian "
        SQL = SQL & "from service_jam_barang where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL = SQL & "no_faktur = '" & Replace(LService.FocusedItem.Text, "'", "''") & "' "
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                ' The item text joins six codes with "|" and puts the literal token XXX between
                ' kode_barang and kode_supplier, giving seven pipe-separated fields.
                Lv = LJual.Items.Add(DR.Item("kode_stock_owner") & "|" & DR.Item("kode_jenis") & "|" _
                                         & DR.Item("kode_merk") & "|" & DR.Item("kode_kategori") & "|" _
                                         & DR.Item("kode_barang") & "|XXX|" & DR.Item("kode_supplier"))
                Lv.SubItems.Add(DR.Item("kode_barang"))
                Lv.SubItems.Add(Format(DR.Item("harga"), "N0"))
                Lv.SubItems.Add(DR.Item("jumlah"))
                Lv.SubItems.Add(Format(DR.Item("diskon_nominal"), "N0"))
                ' The line total is harga times jumlah minus diskon_nominal, for example 15000 × 2
                ' − 5000 = 25000. It lands in SubItems(5), the column summed below.
                Lv.SubItems.Add(Format((DR.Item("harga") * DR.Item("jumlah")) - DR.Item("diskon_nominal"), "N0"))
                Lv.SubItems.Add(DR.Item("urut_pembelian"))
            Loop
        End Using

        ' Sums SubItems(5) after passing its N0 text through ChangeDotToNothing. Rows of 25000 and
        ' 10000 give 35000 in TxtSTBarang.
        Dim Total As Double = 0
        For i = 0 To LJual.Items.Count - 1
            Total = Total + ChangeDotToNothing(LJual.Items(i).SubItems(5).Text)
        Next
        TxtSTBarang.Text = Format(Total, "N0")

        'jasa
        LJasa.Items.Clear()
        SQL = "select kode_jasa,kode_jenis,harga,jumlah,diskon_nominal "
        SQL = SQL & "from service_jam_jasa "
        SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL = SQL & "no_faktur = '" & Replace(LService.FocusedItem.Text, "'", "''") & "'"

        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                ' Same column layout as the parts list, so SubItems(5) is again the line total
                ' after discount.
                Lv = LJasa.Items.Add(DR.Item("kode_jasa"))
                Lv.SubItems.Add(DR.Item("kode_jenis"))
                Lv.SubItems.Add(Format(DR.Item("harga"), "N0"))
                Lv.SubItems.Add(DR.Item("jumlah"))
                Lv.SubItems.Add(Format(DR.Item("diskon_nominal"), "N0"))
                Lv.SubItems.Add(Format((DR.Item("harga") * DR.Item("jumlah")) - DR.Item("diskon_nominal"), "N0"))
            Loop
        End Using
        ' Total is reused, so it must be reset before summing the service lines.
        Total = 0
        For i = 0 To LJasa.Items.Count - 1
            Total = Total + ChangeDotToNothing(LJasa.Items(i).SubItems(5).Text)
        Next
        TxtSTJasa.Text = Format(Total, "N0")

        LvFoto.Items.Clear()
        ' The preview is cleared so a photo from the previously opened invoice is not left
        ' showing.
        Preview.Image = Nothing
        SQL = "select no_faktur,no_urut_foto from service_jam_foto "
        SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(LService.FocusedItem.Text, "'", "''") & "' "
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                ' Each photo row is shown as the invoice number and no_urut_foto joined by a
                ' space.
                Lv = LvFoto.Items.Add(DR.Item("no_faktur") & " " & DR.Item("no_urut_foto"))
            Loop
        End Using

        'PELUNASAN
        Dim No_Pelunasan As String = ""
        ' Finds the first settlement linked to this invoice with urutan '1'. If none exists,
        ' No_Pelunasan stays empty and the payment query filters on an empty no_pelunasan.
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and b.no_faktur_jual = '" & Replace(LService.FocusedItem.Text, "'", "''") & "' and b.urutan = '1'"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            If DR.Read Then
                No_Pelunasan = DR.Item("no_pelunasan")
            End If
        End Using

        ' LCB is cleared only here, so the payment rows of the urutan '2' settlement below are
        ' appended after those of urutan '1'.
        LCB.Items.Clear()
        SQL = "select a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,b.kode_group "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.no_pelunasan = '" & Replace(No_Pelunasan, "'", "''") & "'"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = LCB.Items.Add(DR.Item("cara_bayar"))
                Lv.SubItems.Add(Format(DR.Item("total"), "N0"))
                ' The charge is shown with two decimals, while the totals use N0.
                Lv.SubItems.Add(Format(DR.Item("charge"), "N2"))
                Lv.SubItems.Add(DR.Item("kode_account"))
                ' The column name is written persen_Charge here but persen_charge in the query;
                ' the reader's name lookup still finds the column.
                Lv.SubItems.Add(DR.Item("persen_Charge"))
                Lv.SubItems.Add(DR.Item("kode_group"))
            Loop
        End Using
        '===============================================================end pelunasan 1

        No_Pelunasan = ""
        ' Repeats the lookup for the settlement with urutan '2', reusing No_Pelunasan after
        ' resetting it.
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and b.no_faktur_jual = '" & Replace(LService.FocusedItem.Text, "'", "''") & "' and b.urutan = '2'"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            If DR.Read Then
                No_Pelunasan = DR.Item("no_pelunasan")
            End If
        End Using

        SQL = "select a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,b.kode_group "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.no_pelunasan = '" & Replace(No_Pelunasan, "'", "''") & "'"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = LCB.Items.Add(DR.Item("cara_bayar"))
                Lv.SubItems.Add(Format(DR.Item("total"), "N0"))
                Lv.SubItems.Add(Format(DR.Item("charge"), "N2"))
                Lv.SubItems.Add(DR.Item("kode_account"))
                Lv.SubItems.Add(DR.Item("persen_Charge"))
                Lv.SubItems.Add(DR.Item("kode_group"))
            Loop
        End Using

        ' Sums SubItems(1), the payment total column, across the rows of both settlements; the
        ' charge column is not included. Payments of 100000 and 50000 give 150000.
        Total = 0
        For i = 0 To LCB.Items.Count - 1
            Total = Total + ChangeDotToNothing(LCB.Items(i).SubItems(1).Text)
        Next
        TxtTotal.Text = Format(Total, "N0")
        'END PELUNASAN

        'KLAIM GARANSI
        LvKlaim.Items.Clear()
        SQL = "Select no_klaim_garansi,tanggal,kondisi,permintaan "
        SQL = SQL & "from service_jam_klaim_garansi "
        SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(LService.FocusedItem.Text, "'", "''") & "'"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = LvKlaim.Items.Add(DR.Item("no_klaim_garansi"))
                ' Claim dates use dd-MM-yyyy, unlike the dd/MMM/yyyy used for the service dates
                ' above.
                Lv.SubItems.Add(Format(DR.Item("tanggal"), "dd-MM-yyyy"))
                Lv.SubItems.Add(DR.Item("kondisi"))
                Lv.SubItems.Add(DR.Item("permintaan"))
            Loop
        End Using

        'KLAIM GARANSI BARANG
        LvBarang.Items.Clear()
        ' The subquery gathers every claim number of this invoice, so parts from all of its claims
        ' are listed, each tagged with its claim number.
        SQL = "Select no_klaim_garansi,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,jumlah "
        SQL = SQL & "from service_jam_klaim_barang "
        SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_klaim_garansi in (select no_klaim_garansi from service_jam_klaim_garansi "
        SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(LService.FocusedItem.Text, "'", "''") & "')"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = LvBarang.Items.Add(DR.Item("no_klaim_garansi"))
                ' This key joins only four codes, without the kode_barang, XXX and kode_supplier
                ' fields used in the parts list.
                Lv.SubItems.Add(DR.Item("kode_stock_owner") & "|" & DR.Item("kode_jenis") & "|" _
                                         & DR.Item("kode_merk") & "|" & DR.Item("kode_kategori"))
                Lv.SubItems.Add(DR.Item("kode_barang"))
                Lv.SubItems.Add(DR.Item("jumlah"))
            Loop
        End Using

        'KLAIM GARANSI JASA
        LvJasa.Items.Clear()
        ' Lists the services of every claim on this invoice through the same subquery as the claim
        ' parts.
        SQL = "Select no_klaim_garansi,kode_jasa,kode_jenis,jumlah "
        SQL = SQL & "from service_jam_klaim_jasa "
        SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_klaim_garansi in (select no_klaim_garansi from service_jam_klaim_garansi "
        SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(LService.FocusedItem.Text, "'", "''") & "')"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = LvJasa.Items.Add(DR.Item("no_klaim_garansi"))
                Lv.SubItems.Add(DR.Item("kode_jasa"))
                Lv.SubItems.Add(DR.Item("kode_jenis"))
                Lv.SubItems.Add(DR.Item("jumlah"))
            Loop
        End Using

        LvBatal.Items.Clear()
        ' isnull turns a null approval, no_ref or kode_voucher into an empty string, so
        ' SubItems.Add always receives text for those columns.
        SQL = "Select kode_transaksi,tanggal,keterangan,rekening_tujuan,jumlah, "
        SQL = SQL & "isnull(approval,'') as approval,isnull(no_ref,'') as no_ref,isnull(kode_voucher,'') as kode_voucher "
        SQL = SQL & "from pengeluaran_dana "
        ' Disbursements are matched on no_faktur_service rather than no_faktur.
        SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur_service = '" & Replace(LService.FocusedItem.Text, "'", "''") & "'"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = LvBatal.Items.Add(DR.Item("kode_transaksi"))
                Lv.SubItems.Add(Format(DR.Item("tanggal"), "dd-MM-yyyy"))
                Lv.SubItems.Add(DR.Item("keterangan"))
                Lv.SubItems.Add(DR.Item("rekening_tujuan"))
                Lv.SubItems.Add(Format(DR.Item("jumlah"), "N0"))
                Lv.SubItems.Add(DR.Item("approval"))
                Lv.SubItems.Add(DR.Item("no_ref"))
                Lv.SubItems.Add(DR.Item("kode_voucher"))
            Loop
        End Using
        ' Closes the connection opened at the start of the handler, after the last reader has been
        ' disposed.
        CloseConn()
    End Sub
End Class
