' Loads a saved watch battery/strap service invoice into the form when the invoice number field is
' left, and drives a phone-number customer lookup. TxtNoFaktur_Leave runs five queries in a fixed
' order: the header joined to its customer, the service details, the first damage note, the sold
' items and the photo list. Each query fills its own control, and HitungAll runs at the end. The
' phone box handlers filter keystrokes and move focus. In old-customer mode they fill LCustomer
' with matching customers. All queries share the SQL and Lv fields and are scoped to
' KodePerusahaan.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_BT_TJ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds id_mobile from the loaded invoice header.
    ''' </summary>
    Friend WithEvents LblID As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds no_faktur_mobile from the loaded invoice header.
    ''' </summary>
    Friend WithEvents LblNoFak As System.Windows.Forms.Label

    ''' <summary>
    ''' When any lookup fails, KoSoNg is called and the rest of the loading is skipped, so the
    ''' detail lists are never filled for a rejected invoice.
    ''' </summary>
    Private Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub
        Dim cekbi As Boolean = True

        '============================================================================ Header
        OpenConn()
        SQL = "Select a.*,b.nama,b.kode_account_piutang,b.hp "
        SQL &= "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL &= "a.kode_kategori = b.kode_kategori and a.kode_customer = b.kode_customer "
        ' Only invoices of the current company that are not cancelled (batal is NULL) match.
        ' Doubling single quotes keeps the typed number inside the string literal.
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' and batal is NULL"
        Dim rsa As SqlDataReader = Open(SQL, False)
        Using rsa
            If rsa.Read = True Then
                ' Only jenis_service "2" is accepted here. Any other service type is rejected and
                ' the form is cleared.
                If rsa("jenis_service") <> "2" Then
                    MessageBox.Show("Faktur ini bukan service baterai/tali jam!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    KoSoNg()
                    Exit Sub
                End If


                ' A loaded invoice is forced into old-customer mode and locked. This matters
                ' because the TxtHP handlers exit early when RBNew is checked.
                RBNew.Checked = False
                RBOld.Checked = True
                RBNew.Enabled = False
                RBOld.Enabled = False

                TglFaktur.Value = rsa("tanggal")
                TxtNoFaktur.Text = rsa("no_faktur")

                CmbKCust.Text = rsa("kode_kategori")

                TxtKdCust.Text = rsa("kode_customer")

                TxtNamaCust.Text = rsa("nama")
                TxtHP.Text = rsa("hp")
                TxtAcc.Text = rsa("kode_account_piutang")

                CmbTeknisi.Text = rsa("kode_teknisi")
                TxtTotal.Text = rsa("grand_total")

                ' ToString turns a NULL mobile value into an empty label instead of failing the
                ' assignment.
                LblID.Text = rsa("id_mobile").ToString
                LblNoFak.Text = rsa("no_faktur_mobile").ToString

                If IsDBNull(rsa("dp")) Then
                    cekbi = True
                Else
                    cekbi = False
                End If


                ' A NULL dp keeps the invoice in first-save mode with delete disabled. Any stored
                ' dp switches the button to update and allows deleting.
                If IsDBNull(rsa("dp")) = True Then
                    BtnSimpan.Text = "&Simpan"
                    BtnHapus.Enabled = False
                Else
                    BtnSimpan.Text = "&Update"
                    BtnHapus.Enabled = True
                End If

            Else
                MessageBox.Show("Nomor faktur tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                KoSoNg()
                Exit Sub
            End If
        End Using

        '============================================================================ Detail Service
        LCustomer.Visible = False
        ' The customer list is hidden just before this line because setting TxtHP.Text above fires
        ' TxtHP_TextChanged in old-customer mode, which shows and fills it.
        OpenConn()
        LvJam.Items.Clear()
        SQL = "select * from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Dim rsItems As SqlDataReader = Open(SQL, False)
        Using rsItems
            Do While rsItems.Read
                ' Each service detail row gives one list item: type code first, then brand, item,
                ' dial colour, strap type, strap colour, condition, request and service cost.
                Lv = LvJam.Items.Add(rsItems("kode_jenis"))
                Lv.SubItems.Add(rsItems("kode_merk"))
                Lv.SubItems.Add(rsItems("kode_barang"))
                Lv.SubItems.Add(rsItems("warna_dial"))
                Lv.SubItems.Add(rsItems("jenis_tali"))
                Lv.SubItems.Add(rsItems("warna_tali"))
                Lv.SubItems.Add(rsItems("kondisi"))
                Lv.SubItems.Add(rsItems("permintaan"))
                Lv.SubItems.Add(rsItems("biaya_service"))
            Loop
        End Using

        '============================================================================ Detail kerusakan
        OpenConn()
        ' Only the first keterangan row is shown. An invoice without one clears the text box
        ' rather than keeping earlier text.
        SQL = "Select top 1 keterangan from service_jam_details_ket where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Dim rsket As SqlDataReader = Open(SQL, False)
        Using rsket
            If rsket.Read = True Then
                TxtKet.Text = rsket("keterangan")
            Else
                TxtKet.Text = ""
            End If
        End Using
        LvKet.Visible = False


        '============================================================================ Detail jual
        OpenConn()
        LJual.Items.Clear()

        ' The correlated subquery takes kode_barang from the service detail row with the same
        ' invoice and urutan. It yields '' when there is no such row.
        SQL = "select *,"

        SQL &= "ISNULL(("

        ' The identitas column takes kode_barang from the service detail of the same invoice with the same urutan.
        ' ISNULL turns no match into an empty string.
        SQL &= "select kode_barang from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "no_faktur = service_jam_barang.no_faktur and urutan = service_jam_barang.urutan"

        SQL &= "),'') as identitas "

        SQL &= "from service_jam_barang where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"

        Dim rsb As SqlDataReader = Open(SQL, False)
        Using rsb
            Do While rsb.Read
                ' The item key joins stock owner, type, brand, category, item code, the literal
                ' XXX and supplier with "|". Code that reads this key must split it in the same
                ' order.
                Lv = LJual.Items.Add(rsb("kode_stock_owner") & "|" & rsb("kode_jenis") & "|" & _
                                      rsb("kode_merk") & "|" & rsb("kode_kategori") & "|" & rsb("kode_barang") & _
                                      "|XXX|" & rsb("kode_supplier"))
                Lv.SubItems.Add(rsb("kode_barang"))
                Lv.SubItems.Add(Format(rsb("harga"), "N0"))
                Lv.SubItems.Add(rsb("jumlah"))
                Lv.SubItems.Add(Format(rsb("diskon_nominal"), "N0"))
                ' Line total is price times quantity minus the nominal discount. For example,
                ' harga 150000, jumlah 2 and diskon 10000 give 290,000.
                Lv.SubItems.Add(Format(rsb("harga") * rsb("jumlah") - rsb("diskon_nominal"), "N0"))
                Lv.SubItems.Add(rsb("urut_pembelian"))
                ' add kode barang
                Lv.SubItems.Add(rsb("identitas")) 'Kode Barang

                'add masa garansi
                Lv.SubItems.Add(General_Class.CekZERO(rsb("lama_garansi")))

                ' A missing warranty date becomes an empty cell. Otherwise it is written as
                ' yyyy-MM-dd.
                If IsDBNull(rsb("tgl_garansi")) Then
                    Lv.SubItems.Add("") 'tgl garansi
                Else
                    Lv.SubItems.Add(Format(rsb("tgl_garansi"), "yyyy-MM-dd")) 'tgl garansi
                End If

            Loop
        End Using

        '============================================================================ Foto Unit

        OpenConn()
        LvFoto.Items.Clear()
        SQL = "select no_faktur,no_urut_foto from service_jam_foto "
        SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' "
        Dim rsfoto As SqlDataReader = Open(SQL, False)
        Using rsfoto
            Do While rsfoto.Read
                ' Each photo appears as the invoice number, a space and its photo sequence number.
                Lv = LvFoto.Items.Add(rsfoto("no_faktur") & " " & rsfoto("no_urut_foto"))
            Loop
        End Using
        ' The connection is closed only once, after the last reader; each section before reopens
        ' through OpenConn.
        Call CloseConn()

        '============================================================================
        Call HitungAll()
    End Sub

    ''' <summary>
    ''' The Down arrow moves the user from the phone box into the suggestion list.
    ''' </summary>
    Private Sub TxtHP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtHP.KeyDown
        If e.KeyCode = Keys.Down Then

            LCustomer.Focus()

        End If
    End Sub

    Private Sub TxtHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbTeknisi.Focus()
        End If
        ' Only digits and backspace pass through. Every other character, including Enter after it
        ' has moved focus, is blanked.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then e.KeyChar = ""
    End Sub

    Private Sub TxtHP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHP.Leave
        ' The lookup does nothing unless old-customer mode is selected.
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub

        If RBNew.Checked = True Then Exit Sub

        If TxtHP.Text.Trim.Length = 0 Then
            TxtHP.Text = ""
            LCustomer.Visible = False
        End If

        ' Reuses the customer-code leave logic, passing TxtHP as the sender.
        TxtKdCust_Leave(TxtHP, e)
    End Sub

    Private Sub TxtHP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHP.TextChanged
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub

        If RBNew.Checked = True Then Exit Sub

        If TxtHP.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If


        LCustomer.Visible = True

        OpenConn()
        LCustomer.Items.Clear()
        ' Prefix match on hp, so typing "0812" lists phones starting with 0812. At most 30
        ' customers with blacklist 'T' are listed, sorted by name.
        SQL = "select top 30 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and hp like '" & Replace(TxtHP.Text, "'", "''") & _
              "%' and blacklist = 'T' order by nama"
        Dim rs As SqlDataReader = Open(SQL, False)
        Using rs
            Do While rs.Read
                Lv = LCustomer.Items.Add(rs("kode_customer"))
                Lv.SubItems.Add(rs("nama"))
                Lv.SubItems.Add(rs("HP"))
            Loop
        End Using
        Call CloseConn()
    End Sub

End Class
