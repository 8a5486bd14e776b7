' Loads a saved watch-service invoice into the form and helps pick payment methods for it. When
' the invoice number field is left, the invoice header is read. The invoice is refused if it has a
' DP that has no payment record yet. Otherwise the watch details, their service notes, the parts
' sold, the second payment record's methods and the photos are read in that order, and then the
' totals are worked out. The two combo-box handlers build the payment-method list for a chosen
' group and compute the card charge for the amount still unpaid.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports ZXing
Imports ZXing.Datamatrix
Imports ZXing.Common

Partial Public Class Service_Jam_Ditinggal_Selesai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from the header's pre_order column: False when it is empty or "T", and True for any
    ''' other value.
    ''' </summary>
    Private FlagPO As Boolean

    ''' <summary>
    ''' Works through each query in turn, and each step needs the values loaded before it. TxtDP is
    ''' checked after the header is read, KodeService links the notes query to the details, and the
    ''' goods subtotal is needed for the service subtotal.
    ''' </summary>
    Private Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        Dim KodeService As String = ""
        Dim Nilai As Double = 0
        Dim Hitung As Double = 0
        Dim xNoG As String

        ' A blank number does nothing, so tabbing through an empty field never clears the form.
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub

        OpenConn()

        SQL = "Select a.no_faktur,a.tanggal,a.kode_kategori,a.kode_customer,b.nama,b.hp,a.grand_total,a.dp,a.kode_teknisi,a.keterangan,"
        SQL = SQL & "isnull(a.nota_hilang,'T') as nota_hilang,isnull(a.pre_order,'') as pre_order "
        SQL = SQL & "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_kategori = b.kode_kategori and "
        SQL = SQL & "a.kode_customer = b.kode_customer "
        ' Single quotes in the typed number are doubled so that they stay inside the SQL string
        ' literal.
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & TxtNoFaktur.Text.Trim().Replace("'", "''") & "'"

        Using DR As SqlDataReader = Open(SQL, False)

            If DR.Read Then

                TglFaktur.Value = DR!tanggal
                TxtNoFaktur.Text = DR!no_faktur
                TxtKategori.Text = DR!kode_kategori
                TxtKdCust.Text = DR!kode_customer
                TxtNamaCust.Text = DR!nama
                TxtHP.Text = DR!hp
                TxtTeknisi.Text = DR!kode_teknisi
                ' The same grand total fills TxtNilai, TxtTBJ and TxtTotalBJ, all formatted with
                ' no decimals.
                TxtNilai.Text = Format(DR!grand_total, "N0")
                TxtTBJ.Text = Format(DR!grand_total, "N0")
                TxtDP.Text = Format(DR!dp, "N0")
                TxtTotalBJ.Text = Format(DR!grand_total, "N0")
                TabControl1.SelectedTab = TabPage4
                TxtKodeBarang.Focus()
                BtnHapus.Enabled = True

                ' The raw grand total is kept here because the service subtotal below is this
                ' value minus the parts total.
                Nilai = DR!grand_total
                ' A missing nota_hilang becomes 'T'. Val("T") is 0, so the first combo entry is
                ' chosen, while a stored "1" selects index 1.
                CmbHilang.SelectedIndex = Val(DR!nota_hilang)
                If DR!pre_order = "" Or DR!pre_order = "T" Then
                    FlagPO = False
                Else
                    FlagPO = True
                End If
            Else
                ' When the invoice is not found, the form is cleared and the connection closed
                ' before leaving, so none of the later queries run.
                KoSoNg()
                LvService.Focus()
                CloseConn()
                Exit Sub
            End If
        End Using


        ' A DP that is not zero needs at least one payment row whose details name this invoice.
        ' Otherwise the form is cleared and loading stops.
        If TxtDP.Text <> "0" Then
            OpenConn()
            SQL = "Select top 1 a.no_pelunasan "
            SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"

            Using DR As SqlDataReader = Open(SQL, False)
                If Not DR.Read Then
                    MessageBox.Show("DP harus dibayar terlebih dahulu!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    CloseConn()
                    KoSoNg()
                    Exit Sub
                End If

            End Using
        End If


        KodeService = ""

        OpenConn()

        LvJam.Items.Clear()

        SQL = "select * from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                ' Only the urutan of the last detail row read survives the loop, and it alone is
                ' used to load LvKet. If there are no detail rows, it stays empty.
                KodeService = DR!urutan

                ' A saved completion date locks the checkbox as checked. Without one, the date
                ' defaults to today and the box can still be ticked.
                If IsDBNull(DR!tgl_selesai) = False Then
                    ChkSelesai.Enabled = False
                    ChkSelesai.Checked = True
                    TglSelesai.Value = DR!tgl_selesai
                Else
                    ChkSelesai.Enabled = True
                    ChkSelesai.Checked = False
                    TglSelesai.Value = Now.Date
                End If

                If IsDBNull(DR!tgl_ambil) = True Then
                    ChkAmbil.Checked = False
                    TglAmbil.Value = Now.Date
                Else
                    ChkAmbil.Checked = True
                    TglAmbil.Value = DR!tgl_ambil
                End If

                ' The checkbox and date states above are overwritten on each row, so they end up
                ' showing the last detail row.
                Lv = LvJam.Items.Add(DR!kode_jenis)
                Lv.SubItems.Add(DR!kode_merk)
                Lv.SubItems.Add(DR!kode_barang)
                Lv.SubItems.Add(DR!warna_dial)
                Lv.SubItems.Add(DR!jenis_tali)
                Lv.SubItems.Add(DR!warna_tali)
                Lv.SubItems.Add(DR!kondisi)
                Lv.SubItems.Add(DR!permintaan)
            Loop
        End Using


        OpenConn()

        LvKet.Items.Clear()

        SQL = "select keterangan,harga from service_jam_details_ket where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "urutan = '" & KodeService & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = LvKet.Items.Add(DR!keterangan)
                Lv.SubItems.Add(Format(DR!harga, "N0"))
            Loop
        End Using

        Hitung = 0
        LJual.Items.Clear()

        SQL = "select * from service_jam_barang where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                ' The item text is a pipe-joined key with a fixed XXX segment in the sixth
                ' position, so code that splits it must keep that order.
                Lv = LJual.Items.Add(DR!kode_stock_owner & "|" & DR!kode_jenis & "|" & DR!kode_merk & "|" & DR!kode_kategori & "|" & DR!kode_barang & "|XXX|" & DR!kode_supplier)
                Lv.SubItems.Add(DR!kode_barang)
                Lv.SubItems.Add(Format(DR!harga, "N0"))
                Lv.SubItems.Add(DR!jumlah)
                Lv.SubItems.Add(Format(DR!diskon_nominal, "N0"))
                ' Net line amount is price times quantity minus the discount amount. For example,
                ' 50,000 × 2 − 10,000 = 90,000. The same figure is added to Hitung below.
                Lv.SubItems.Add(Format(((DR!harga * DR!jumlah) - DR!diskon_nominal), "N0"))
                Lv.SubItems.Add(DR!urut_pembelian)
                ' Rows loaded from the database get "L" in this column. Payment rows at the end of
                ' the method get the same mark.
                Lv.SubItems.Add("L")
                Lv.SubItems.Add(General_Class.CekZERO(DR!lama_garansi))
                If IsDBNull(DR!tgl_garansi) = True Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(DR!tgl_garansi, "yyyy-MM-dd"))
                End If


                Hitung = Hitung + ((DR!harga * DR!jumlah) - DR!diskon_nominal)
            Loop
        End Using

        TxtSTBarang.Text = Format(Hitung, "N0")
        ' The service subtotal is whatever is left of the grand total after parts. For example,
        ' 250,000 − 90,000 gives 160,000.
        TxtSTJasa.Text = Format(Nilai - Hitung, "N0")


        OpenConn()
        xNoG = ""

        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        ' Only the payment record with no_bayar = '2' for this invoice is taken. If none exists,
        ' xNoG stays empty and the next query finds no rows.
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & TxtNoFaktur.Text.Replace("'", "''") & "' and a.no_bayar = '2'"

        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read Then
                xNoG = DR!no_pelunasan
            End If
        End Using

        Hitung = 0
        LCB.Items.Clear()

        SQL = "select a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,a.no_trace,b.kode_group "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & xNoG & "' "
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = LCB.Items.Add(DR!cara_bayar)
                Lv.SubItems.Add(Format(DR!total, "N0"))
                Lv.SubItems.Add(Format(DR!charge, "N2"))
                Lv.SubItems.Add(DR!kode_account)
                Lv.SubItems.Add(DR!persen_Charge)
                Lv.SubItems.Add(DR!kode_group)
                Lv.SubItems.Add(DR!no_trace)
                Lv.SubItems.Add("L")


                ' Hitung is reset above, so here it sums only the payment lines of the record
                ' found in xNoG.
                Hitung = Hitung + DR!total
            Loop
        End Using


        ' When the DP already covers the whole total, the amount paid shows 0 no matter which
        ' payment lines were loaded.
        If FormatHitung(TxtTBJ.Text) - FormatHitung(TxtDP.Text) = 0 Then
            TxtBayar.Text = "0"
        Else
            TxtBayar.Text = Format(Hitung, "N0")
        End If

        ' The remaining balance is the total minus the amount paid. For example, 250,000 − 150,000
        ' leaves 100,000.
        TxtTSisa.Text = Format(ChangeDotToNothing(TxtTBJ.Text) - ChangeDotToNothing(TxtBayar.Text), "N0")



        OpenConn()
        LvFoto.Items.Clear()

        SQL = "select no_faktur,no_urut_foto from service_jam_foto "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "' "
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                ' Each photo shows as the invoice number and its photo sequence, separated by a
                ' space.
                Lv = LvFoto.Items.Add(DR!no_faktur & " " & DR!no_urut_foto)
            Loop
        End Using


        HitungAll()
        CloseConn()
        ' Loading switched to TabPage4 earlier. It ends on TabPage1 after HitungAll has
        ' recalculated.
        TabControl1.SelectedTab = TabPage1

    End Sub


    ''' <summary>
    ''' Pressing Enter moves focus from the group combo to the method combo, and from there to the
    ''' trace number field.
    ''' </summary>
    Private Sub CmbGCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGCB.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbCB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Lists the methods in the selected group that this UserID may use, leaving out any with a
    ''' non-null flag_klaim. Each entry is formatted as "method | account | charge%" so the charge
    ''' handler can split it.
    ''' </summary>
    Private Sub CmbGCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbGCB.SelectedIndexChanged
        OpenConn()
        CmbCB.Items.Clear()

        SQL = "Select a.* "
        SQL = SQL & "from cara_bayar as a inner join users_cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & UserID & "' and "
        SQL = SQL & "a.kode_group = '" & CmbGCB.Text.Replace("'", "''") & "' and a.flag_klaim is null "
        SQL = SQL & "order by a.cara_bayar"

        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                CmbCB.Items.Add(DR!cara_bayar & " | " & DR!kode_account & " | " & Format(DR!charge, "N2"))
            Loop
        End Using


        CmbCB.SelectedItem = -1
        ' The charge is reset because the rebuilt list has no method chosen yet.
        TxtCharge.Text = "0"
        CloseConn()
    End Sub

    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNoTrace.Focus()
        End If
    End Sub

    Private Sub CmbCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCB.SelectedIndexChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub

        Dim xSisa As Double

        ' The suggested amount is the remaining balance minus TxtTotal, and it never drops below
        ' zero.
        xSisa = FormatHitung(TxtTSisa.Text) - FormatHitung(TxtTotal.Text)
        If xSisa < 0 Then
            TxtCBJlh.Text = "0"
        Else
            TxtCBJlh.Text = xSisa
        End If
        xSplit = CmbCB.Text.Split("|")
        ' The third pipe segment is the charge percent, applied to the amount and rounded to 2
        ' decimals. For example, 2.50% of 100,000 gives 2,500.00.
        TxtCharge.Text = Math.Round(CDbl(ChangeDotToComma(xSplit(2).Trim)) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub


End Class
