' When TxtNoFaktur loses focus, an empty box gets a freshly built number, and any other value is
' looked up as a saved record within KodePerusahaan. A found record fills the header controls and
' the FlagPPN and FlagPakai fields, then puts its detail rows into both LvItems and LDummy. Only
' after both lists are filled does it run HitungALL and set the buttons from the flags.
Imports System.Data.SqlClient

Partial Public Class Retur_Penjualan
    Inherits System.Windows.Forms.Form

    Dim FlagPPN As String
    Dim FlagPakai As String

    Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        Dim Li As ListViewItem, Lc As ListViewItem
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            ' The prefix is six date digits from TglFaktur plus "RJ", eight characters in all, and
            ' that same string is passed as the value for Left(no_retur_jual,8).
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "RJ" & General_Class.Get_Last_Number("retur_penjualan", "no_retur_jual", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_retur_jual,8)", Format(TglFaktur.Value, "yyMMdd") & "RJ")
            ' Leaving here skips the lookup, so the lists and other fields keep whatever they
            ' held.
            Exit Sub
        End If
        Call OpenConn()
        'MenampilkanData
        SQL = "SELECT Retur_Penjualan.*, Retur_Penjualan_Details.*, "
        SQL = SQL & "Customers.Nama AS NamaCust "
        SQL = SQL & "FROM Retur_Penjualan INNER JOIN Retur_Penjualan_Details ON Retur_Penjualan.Kode_Perusahaan = Retur_Penjualan_Details.Kode_Perusahaan AND "
        SQL = SQL & "Retur_Penjualan.No_Retur_Jual = Retur_Penjualan_Details.No_Retur_Jual "
        SQL = SQL & "INNER JOIN Customers ON Retur_Penjualan.Kode_Perusahaan = Customers.Kode_Perusahaan AND "
        SQL = SQL & "Retur_Penjualan.Kode_Customer = Customers.Kode_Customer "
        ' Replace doubles each apostrophe so that a quote typed in the box stays inside the string
        ' literal.
        SQL = SQL & "WHERE Retur_Penjualan.Kode_Perusahaan = '" & KodePerusahaan & "' and Retur_Penjualan.No_Retur_Jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        ' Both joins are inner, so a record with no detail rows or no matching customer returns no
        ' rows, and the form is left unchanged.
        Using rs As SqlDataReader = Open(SQL, False)
            ' Every joined row repeats the header columns, so the header is read from the first
            ' row only.
            If rs.Read Then
                TglFaktur.Value = rs!tanggal
                TxtNoFaktur.Text = rs!no_retur_jual
                TxtKategori.Text = rs!kode_kategori
                TxtKdCust.Text = rs!kode_customer
                TxtNamaCust.Text = rs!namacust
                FlagPPN = rs!flag_ppn
                FlagPakai = rs!flag_pakai
                TxtKet.Text = rs!keterangan
                TxtNoFak.Text = rs!no_faktur_jual
                LvItems.Items.Clear()
                ' The first row was already consumed by rs.Read above, so it is added here, and
                ' the loop below repeats the same column order for each later row.
                Li = LvItems.Items.Add(rs!kode_barang)
                Li.SubItems.Add(rs!kode_stock_owner)
                Li.SubItems.Add(rs!kode_jenis)
                Li.SubItems.Add(rs!kode_merk)
                Li.SubItems.Add(rs!kode_kategori)
                Li.SubItems.Add(rs!kode_modal)
                Li.SubItems.Add(rs!kode_supplier)
                Li.SubItems.Add(Format(rs!harga, "N0"))
                Li.SubItems.Add(Format(rs!jumlah, "N0"))
                Li.SubItems.Add(Format(rs!total, "N0"))
                Li.SubItems.Add(rs!persen_diskon1)
                Li.SubItems.Add(Format(rs!Nilai_diskon1, "N0"))
                Li.SubItems.Add(rs!persen_diskon2)
                Li.SubItems.Add(Format(rs!Nilai_diskon2, "N0"))
                Li.SubItems.Add(rs!persen_diskon3)
                Li.SubItems.Add(Format(rs!Nilai_diskon3, "N0"))
                Li.SubItems.Add(rs!persen_diskon4)
                Li.SubItems.Add(Format(rs!Nilai_diskon4, "N0"))
                Li.SubItems.Add(Format(rs!Diskon_nominal, "N0"))
                Li.SubItems.Add(rs!nf_pembelian)

                ' LDummy keeps a second copy of each line with kode_barang moved to the seventh
                ' column and jumlah stored without N0 formatting, unlike LvItems.
                LDummy.Items.Clear()
                Lc = LDummy.Items.Add(rs!kode_stock_owner)
                Lc.SubItems.Add(rs!kode_jenis)
                Lc.SubItems.Add(rs!kode_merk)
                Lc.SubItems.Add(rs!kode_kategori)
                Lc.SubItems.Add(rs!kode_modal)
                Lc.SubItems.Add(rs!kode_supplier)
                Lc.SubItems.Add(rs!kode_barang)
                Lc.SubItems.Add(rs!jumlah)
                Lc.SubItems.Add(rs!nf_pembelian)
                Do While rs.Read
                    Li = LvItems.Items.Add(rs!kode_barang)
                    Li.SubItems.Add(rs!kode_stock_owner)
                    Li.SubItems.Add(rs!kode_jenis)
                    Li.SubItems.Add(rs!kode_merk)
                    Li.SubItems.Add(rs!kode_kategori)
                    Li.SubItems.Add(rs!kode_modal)
                    Li.SubItems.Add(rs!kode_supplier)
                    Li.SubItems.Add(Format(rs!harga, "N0"))
                    Li.SubItems.Add(Format(rs!jumlah, "N0"))
                    Li.SubItems.Add(Format(rs!total, "N0"))
                    Li.SubItems.Add(rs!persen_diskon1)
                    Li.SubItems.Add(Format(rs!Nilai_diskon1, "N0"))
                    Li.SubItems.Add(rs!persen_diskon2)
                    Li.SubItems.Add(Format(rs!Nilai_diskon2, "N0"))
                    Li.SubItems.Add(rs!persen_diskon3)
                    Li.SubItems.Add(Format(rs!Nilai_diskon3, "N0"))
                    Li.SubItems.Add(rs!persen_diskon4)
                    Li.SubItems.Add(Format(rs!Nilai_diskon4, "N0"))
                    Li.SubItems.Add(Format(rs!Diskon_nominal, "N0"))
                    Li.SubItems.Add(rs!nf_pembelian)

                    Lc = LDummy.Items.Add(rs!kode_stock_owner)
                    Lc.SubItems.Add(rs!kode_jenis)
                    Lc.SubItems.Add(rs!kode_merk)
                    Lc.SubItems.Add(rs!kode_kategori)
                    Lc.SubItems.Add(rs!kode_modal)
                    Lc.SubItems.Add(rs!kode_supplier)
                    Lc.SubItems.Add(rs!kode_barang)
                    Lc.SubItems.Add(rs!jumlah)
                    Lc.SubItems.Add(rs!nf_pembelian)
                Loop

                ' Both lookup lists are hidden once a record has loaded.
                LCustomer.Visible = False
                LBarang.Visible = False

                ' Only an exact "Y" checks ChkPPn, and any other stored value unchecks it.
                If FlagPPN = "Y" Then
                    ChkPPn.Checked = True
                Else
                    ChkPPn.Checked = False
                End If

                ' HitungALL runs after both lists and ChkPPn are set, so it works on the loaded
                ' data.
                Call HitungALL()
                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
                BtnCetak.Enabled = True
                ' A FlagPakai of "Y" overrides the enabling just above and locks delete and print
                ' for this record.
                If FlagPakai = "Y" Then
                    BtnHapus.Enabled = False
                    BtnCetak.Enabled = False
                Else
                    BtnHapus.Enabled = True
                    BtnCetak.Enabled = True
                End If
            End If
        End Using
        ' The reader is already disposed by End Using before the connection is closed.
        Call CloseConn()
        TxtKdBarang.Focus()
    End Sub

End Class
