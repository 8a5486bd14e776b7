' Loads a watch-service invoice and its customer into the form, and handles looking up and
' validating customers as the user types a code or name. Leaving the invoice number field fills
' the header fields, then the part, service, photo and payment lists, each from its own query
' scoped to the current company. It then recalculates the totals through HitungAll. Typing in the
' customer code fills a floating list of matches. Leaving the code or name field confirms the
' customer, fills their details, rejects blacklisted ones and resets the fields when the code is
' unknown. New-customer mode turns these lookups off.
Imports System.Data.SqlClient

Partial Public Class Service_Jam
    Inherits System.Windows.Forms.Form

    Private Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        ' An empty or blank invoice number does nothing, so tabbing through the field without
        ' typing leaves the form untouched.
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub
        Dim Sts As Boolean = True
        Dim I As Integer
        Call OpenConn()
        SQL = "Select a.*,b.nama,b.kode_account_piutang,b.alamat,b.kota,b.tgl_lahir,b.hp "
        SQL = SQL + "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL + "a.kode_kategori = b.kode_kategori and a.kode_customer = b.kode_customer "
        ' Cancelled invoices (batal set) are excluded, so they never load. When no row matches,
        ' the header fields keep their old values, but the lists below are still cleared and
        ' reloaded for the typed number.
        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' and batal is NULL"
        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read Then
                TglFaktur.Value = DR("tanggal")
                TxtNoFaktur.Text = DR("no_faktur")
                CmbKCust.Text = DR("kode_kategori")
                CmbLamaGaransi.Text = DR("lama_garansi")
                TxtKdCust.Text = DR("kode_customer")
                TxtNamaCust.Text = DR("nama")
                TxtAcc.Text = DR("kode_account_piutang")
                TxtAlamat.Text = DR("alamat")
                TxtKota.Text = DR("kota")
                ' A missing birth date shows as today, because the date picker cannot hold a null.
                If IsDBNull(DR("tgl_lahir")) = True Then
                    TglLahir.Value = Now.Date
                Else
                    TglLahir.Value = DR("tgl_lahir")
                End If
                TxtHP.Text = DR("hp")

                ' The type combo is matched by item text. If no item equals kode_jenis, the
                ' previous selection stays.
                For I = 0 To CmbJenis.Items.Count - 1
                    If DR("kode_jenis") = CmbJenis.Items(I).ToString Then
                        CmbJenis.SelectedIndex = I
                        Exit For
                    End If
                Next
                CmbMerk.Text = DR("kode_merk")
                TxtKdBarang.Text = DR("kode_barang")
                TxtWarnaDial.Text = DR("warna_dial")
                CmbJenisTali.Text = DR("jenis_tali")
                TxtWarnaTali.Text = DR("warna_tali")
                CmbGaransi.Text = DR("status_garansi")
                TxtGaransi.Text = DR("lama_garansi")
                CmbTeknisi.Text = DR("kode_teknisi")
                ' Any value other than "Y" clears the delivery checkbox, so a stale tick from an
                ' earlier invoice never carries over.
                If CekNULL(DR("kirim")) = "Y" Then
                    ChkKirim.Checked = True
                Else
                    ChkKirim.Checked = False
                End If
                TxtKondisi.Text = DR("kondisi")
                TxtPermintaan.Text = DR("permintaan")
                TxtTDP.Text = CekZERO(DR("dp"))
                If IsDBNull(DR("dp")) = True Then
                    Sts = True
                Else
                    Sts = False
                End If

                ' A null dp keeps the form in save mode with delete and print disabled. Any stored
                ' dp switches to update mode and enables both.
                If IsDBNull(DR("dp")) = True Then
                    BtnSimpan.Text = "&Simpan"
                    BtnHapus.Enabled = False
                    BtnCetak.Enabled = False
                Else
                    BtnSimpan.Text = "&Update" : BtnHapus.Enabled = True : BtnCetak.Enabled = True
                End If
            End If
        End Using

        ' The customer lookup list may have been shown while fields were being filled, so it is
        ' hidden before the detail lists load.
        LCustomer.Visible = False
        Call OpenConn()
        LJual.Items.Clear()
        SQL = "select * from service_jam_barang where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL + "no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            While DR.Read
                ' The item key joins the stock owner, type, brand, category, item and supplier
                ' codes with "|", with a literal XXX segment between item and supplier. For
                ' example S1, J2, M3, K4, B5 and P6 give "S1|J2|M3|K4|B5|XXX|P6".
                Lv = LJual.Items.Add(DR("kode_stock_owner") & "|" & DR("kode_jenis") & "|" & DR("kode_merk") & "|" & DR("kode_kategori") & "|" & DR("kode_barang") & "|XXX|" & DR("kode_supplier"))
                Lv.SubItems.Add(DR("kode_barang"))
                Lv.SubItems.Add(Format(DR("harga"), "N0"))
                Lv.SubItems.Add(DR("jumlah"))
                Lv.SubItems.Add(Format(DR("diskon_nominal"), "N0"))
                ' The line total is price times quantity minus the discount. For example 50000 × 2
                ' − 10000 = 90000, shown with no decimals.
                Lv.SubItems.Add(Format((DR("harga") * DR("jumlah")) - DR("diskon_nominal"), "N0"))
                Lv.SubItems.Add(DR("urut_pembelian"))
                ' Every row loaded from the database gets "O" in its last column. Service rows
                ' below are marked the same way.
                Lv.SubItems.Add("O")
            End While
        End Using

        Call OpenConn()
        LJasa.Items.Clear()
        SQL = "select * from service_jam_jasa "
        SQL = SQL + "where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL + "no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            While DR.Read
                Lv = LJasa.Items.Add(DR("kode_jasa"))
                Lv.SubItems.Add(CekNULL(DR("kode_jenis")))
                Lv.SubItems.Add(Format(DR("harga"), "N0"))
                Lv.SubItems.Add(DR("jumlah"))
                Lv.SubItems.Add(Format(DR("diskon_nominal"), "N0"))
                Lv.SubItems.Add(Format((DR("harga") * DR("jumlah")) - DR("diskon_nominal"), "N0"))
                Lv.SubItems.Add("O")
            End While
        End Using

        Call OpenConn()
        LvFoto.Items.Clear()
        SQL = "select no_faktur,no_urut_foto from service_jam_foto "
        SQL = SQL + "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' "
        Using DR As SqlDataReader = Open(SQL, False)
            While DR.Read
                ' Each photo entry is shown as the invoice number and the photo sequence number,
                ' separated by a space.
                Lv = LvFoto.Items.Add(DR("no_faktur") & " " & DR("no_urut_foto"))
            End While
        End Using

        Call OpenConn()
        Dim Nopel As String = ""
        ' Only the first settlement found that references this invoice is used. If none is found,
        ' Nopel stays as initialised and no payment details are read from a match.
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL + "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL + "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read Then
                Nopel = DR("no_pelunasan")
            End If
        End Using

        ' No new OpenConn here: the connection opened before the settlement query is reused for
        ' the payment-method query.
        LCB.Items.Clear()
        SQL = "select a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,b.kode_group "
        SQL = SQL + "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & Replace(Nopel, "'", "''") & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            While DR.Read
                Lv = LCB.Items.Add(DR("cara_bayar"))
                Lv.SubItems.Add(Format(DR("total"), "N0"))
                Lv.SubItems.Add(Format(DR("charge"), "N2"))
                Lv.SubItems.Add(DR("kode_account"))
                Lv.SubItems.Add(DR("persen_Charge"))
                Lv.SubItems.Add(DR("kode_group"))
            End While
        End Using

        ' HitungAll runs only after all lists are filled, so the totals it computes include every
        ' loaded row.
        Call CloseConn()
        Call HitungAll()
    End Sub

    Private Sub TglFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNoFaktur.Focus()
        End If
    End Sub

    Private Sub TxtKdCust_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.GotFocus
        Dim MyPoint As Point
        ' Places the shared customer lookup list just below the code field. The name field moves
        ' it to its own position.
        MyPoint.X = 26 : MyPoint.Y = 63
        LCustomer.Location = MyPoint
    End Sub

    Private Sub TxtKdCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdCust.KeyDown
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtKdCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdCust.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtKdCust.Text.Trim.Length = 0 Then
                TxtNamaCust.Focus()
                Exit Sub
            Else
                ' Enter runs the same lookup as leaving the field, passing the key event as a
                ' plain EventArgs, and then hides the list.
                TxtKdCust_Leave(TxtKdCust, e)
                LCustomer.Visible = False
            End If
        End If
        ' An apostrophe keystroke is swallowed by replacing it with the null character.
        If e.KeyChar = "'" Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtKdCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.Leave
        ' New-customer mode skips validation, because the typed code is not expected to exist yet.
        If ChkCustBaru.Checked = True Then Exit Sub
        If TxtKdCust.Text.Trim.Length = 0 Then Exit Sub
        ' When focus moved into the lookup list, the check is skipped so the user can pick a row
        ' first.
        If LCustomer.Focused = True Then Exit Sub
        Call OpenConn()
        Dim CustUmum As String = ""

        ' customer_umum from the company's interfacing row becomes the account used after a
        ' blacklist rejection.
        Using DR As SqlDataReader = Open("Select * from interfacing where kode_perusahaan = '" & KodePerusahaan & "'", False)
            If DR.Read Then
                CustUmum = DR("customer_umum")
            End If
        End Using

        Dim I As Integer
        ' A blacklisted customer is found too, so the blacklist warning below can show.
        SQL = "select * from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer = '" & Replace(TxtKdCust.Text, "'", "''") & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read Then
                TxtKdCust.Text = DR("kode_customer")
                TxtNamaCust.Text = DR("nama")
                TxtAlamat.Text = DR("alamat")
                TxtKota.Text = DR("kota")
                If IsDBNull(DR("tgl_lahir")) = True Then
                    TglLahir.Value = (Now.Date)
                Else
                    TglLahir.Value = DR("tgl_lahir")
                End If
                TxtHP.Text = DR("hp")
                ' An empty receivable account falls back to KCustomerUmum. The blacklist branch
                ' below uses CustUmum instead.
                If CekNULL(DR("kode_account_piutang")) = "" Then
                    TxtAcc.Text = KCustomerUmum
                Else
                    TxtAcc.Text = DR("kode_account_piutang")
                End If
                For I = 0 To CmbKCust.Items.Count - 1
                    If CmbKCust.Items(I) = DR("kode_kategori") Then
                        CmbKCust.SelectedIndex = I
                        Exit For
                    End If
                Next

                ' A blacklisted customer is loaded first and then wiped: code and name are
                ' cleared, the account is reset and focus goes to the name field.
                If CekNULL(DR("blacklist")) = "Y" Then
                    LCustomer.Visible = False
                    MessageBox.Show("Customer ini di blacklist . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtKdCust.Text = "" : TxtNamaCust.Text = ""
                    TxtAcc.Text = CustUmum
                    TxtNamaCust.Focus()
                End If
            Else
                ' For an unknown code, the customer fields and category are cleared and the birth
                ' date reset to today. TxtAcc is left as it was.
                MessageBox.Show("Kode customer tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbKCust.SelectedIndex = -1
                TxtKdCust.Text = "" : TxtNamaCust.Text = "" : TxtAlamat.Text = "" : TxtKota.Text = ""
                TglLahir.Value = (Now.Date)
                TxtHP.Text = ""
            End If
            LCustomer.Visible = False
        End Using
        CloseConn()
    End Sub

    Private Sub TxtKdCust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.TextChanged
        If ChkCustBaru.Checked = True Then Exit Sub
        If TxtKdCust.Text.Trim.Length = 0 Then LCustomer.Visible = False : Exit Sub
        LCustomer.Visible = True
        Call OpenConn()
        LCustomer.Items.Clear()
        ' Lists at most 30 non-blacklisted customers whose code starts with the typed text, sorted
        ' by code. Typing "C0", for example, shows up to 30 codes beginning with C0.
        SQL = "select top 30 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer like '" & Replace(TxtKdCust.Text, "'", "''") & "%' and blacklist = 'T' order by kode_customer"
        Using DR As SqlDataReader = Open(SQL, False)
            While DR.Read
                ' The list columns run category, code, name, address, phone, account, city and
                ' birth date. A null birth date becomes an empty column, and other dates use the
                ' yyyy-MM-dd format.
                Lv = LCustomer.Items.Add(DR("kode_kategori"))
                Lv.SubItems.Add(DR("kode_customer"))
                Lv.SubItems.Add(DR("nama"))
                Lv.SubItems.Add(DR("Alamat"))
                Lv.SubItems.Add(DR("HP"))
                Lv.SubItems.Add(DR("kode_account_piutang")) '5
                Lv.SubItems.Add(DR("kota"))
                If IsDBNull(DR("tgl_lahir")) = True Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(DR("tgl_lahir"), "yyyy-MM-dd"))
                End If
            End While
        End Using
        CloseConn()
    End Sub

    Private Sub TxtNamaCust_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.GotFocus
        Dim MyPoint As Point
        MyPoint.X = 26 : MyPoint.Y = 92
        LCustomer.Location = MyPoint
    End Sub

    Private Sub TxtNamaCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaCust.KeyDown
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtNamaCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaCust.KeyPress
        If e.KeyChar = Chr(13) Then
            ' When the address is read-only, its fields cannot be edited here, so Enter jumps
            ' straight to the watch type and hides the lookup list.
            If TxtAlamat.ReadOnly = True Then
                CmbJenis.Focus()
                LCustomer.Visible = False
            Else
                TxtAlamat.Focus()
            End If
        End If
        If e.KeyChar = "'" Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtNamaCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.Leave
        If ChkCustBaru.Checked = True Then Exit Sub
        ' A name of only spaces is blanked and the list hidden before the code check runs.
        If TxtNamaCust.Text.Trim.Length = 0 Then
            TxtNamaCust.Text = ""
            LCustomer.Visible = False
        End If
        ' Leaving the name re-runs the code lookup, so an entered code is validated again. An
        ' empty code makes that lookup return at once.
        TxtKdCust_Leave(TxtNamaCust, e)
    End Sub

End Class
