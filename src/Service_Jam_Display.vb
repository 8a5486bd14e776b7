' Displays watch service invoices and their details; it is read-only apart from opening reprints.
' The search panel builds a SELECT from an optional date-range filter and an optional text filter,
' then fills LService. Selecting a row in LService loads its parts, services, photo list, down
' payment and settlement payments, and warranty claims into the other lists. Selecting a photo
' loads its image into Preview. The context menu reprints a receipt through Cetak_Faktur with "1"
' or "2". The handlers share the module-level SQL string and Lv item, and LTanggal must stay
' index-aligned with CmbTgl; Kosong resets everything to the initial state.
Imports System.Data.SqlClient

Public Class Service_Jam_Display
    ''' <summary>
    ''' Reused by every fill loop to hold the row just added, so its subitems can be appended.
    ''' </summary>
    Dim Lv As ListViewItem
    Dim HBeli As Double = 0
    Dim HJual As Double = 0
    ''' <summary>
    ''' Column names parallel to the CmbTgl entries. BtnCari_Click takes CmbTgl.SelectedIndex and
    ''' reads the column at the same index, so both lists must be filled in the same order.
    ''' </summary>
    Dim LTanggal As New ArrayList

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; for example, the
    ''' input ab'c becomes ab''c.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Loads the picture for the focused photo entry from service_jam_foto and shows it in Preview,
    ''' or clears Preview when no row matches.
    ''' </summary>
    Private Sub LvFoto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvFoto.SelectedIndexChanged
        If LvFoto.Items.Count = 0 Then Exit Sub
        Try
            OpenConn()
            ' Entries are built in LService_SelectedIndexChanged as the invoice number, a space,
            ' then the photo sequence, so part 0 and part 1 are the two lookup keys.
            xSplit = LvFoto.FocusedItem.Text.Split(" ")
            SQL = "Select foto From service_jam_foto Where kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "no_faktur = '" & SqlText(xSplit(0).Trim) & "' and no_urut_foto = '" & SqlText(xSplit(1).Trim) & "'"
            Using MyData As SqlDataReader = OpenTrans(SQL, False)
                If MyData.Read Then
                    Dim arrImage() As Byte = Nothing
                    ' The stream is not disposed here because a Bitmap built from a stream needs
                    ' that stream for as long as the image is in use.
                    arrImage = MyData("foto")
                    Dim ms As New System.IO.MemoryStream(arrImage)
                    Dim objBitmap As New Bitmap(ms)
                    Preview.Image = objBitmap
                Else
                    Preview.Image = Nothing
                End If
            End Using
            CloseConn()
        Catch ex As Exception
            ' The connection is closed on the error path as well as the success path before the
            ' message is shown.
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Service_Jam_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Focus returns to the result list each time the form is activated, not only on first
        ' load.
        LService.Focus()
    End Sub

    Private Sub Service_Jam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Kosong()
        LService.Focus()
    End Sub

    ''' <summary>
    ''' Restores the form's initial state by setting column widths, clearing every list, rebuilding
    ''' the filter combos, disabling the filters and zeroing the totals. It runs on load and after
    ''' each reprint, so any selection and loaded details are lost at those points.
    ''' </summary>
    Private Sub Kosong()
        Preview.SizeMode = PictureBoxSizeMode.StretchImage
        Preview.Image = Nothing

        LService.Columns(0).Width = 88
        LService.Columns(1).Width = 71
        LService.Columns(2).Width = 200
        LService.Columns(3).Width = 300
        LService.Columns(4).Width = 150
        LService.Columns(5).Width = 150
        LService.Columns(6).Width = 150
        LService.Columns(7).Width = 70
        LService.Columns(8).Width = 90
        LService.Columns(9).Width = 150
        LService.Columns(10).Width = 400
        LService.Columns(11).Width = 400
        LService.Columns(12).Width = 100
        LService.Columns(13).Width = 100

        LvFoto.Columns(0).Width = 120
        LvFoto.Items.Clear()

        CmbTgl.Items.Clear()
        LTanggal.Clear()
        ' Each visible entry is added together with its column name, which keeps the two lists
        ' index-aligned.
        CmbTgl.Items.Add("Tanggal Faktur") : LTanggal.Add("Tanggal")
        CmbTgl.Items.Add("Tanggal Selesai") : LTanggal.Add("Tgl_Selesai")
        CmbTgl.Items.Add("Tanggal Ambil") : LTanggal.Add("Tgl_Ambil")
        ' Unchecking here raises ChkTgl_CheckedChanged if the box was checked, and that handler
        ' sets both dates to the local date; the next line then overrides them with the server
        ' date, so this order matters.
        CmbTgl.Enabled = False : ChkTgl.Checked = False
        Tgl1.Enabled = False : Tgl2.Enabled = False
        Tgl1.Value = GetServerDate() : Tgl2.Value = Tgl1.Value

        ' If ChkParam was checked, unchecking it fires ChkParam_CheckedChanged, which clears the
        ' selection; the default selection is set further down, after this line, so it survives.
        ChkParam.Checked = False : CmbParam.Enabled = False : TxtValue.ReadOnly = True
        CmbParam.Items.Clear()
        ' These entries are literal column names that BtnCari_Click inserts into the WHERE clause.
        ' Index 1 (Nama) belongs to the customers table and the others belong to service_jam.
        CmbParam.Items.Add("Kode_Customer")
        CmbParam.Items.Add("Nama")
        CmbParam.Items.Add("Kode_Jenis")
        CmbParam.Items.Add("Kode_Merk")
        CmbParam.Items.Add("Kode_Barang")
        CmbParam.Items.Add("Kondisi")
        CmbParam.Items.Add("Permintaan")
        CmbParam.SelectedIndex = 1
        TxtValue.Text = ""

        TabControl1.SelectedTab = TabPage4

        LJual.Items.Clear()
        LJual.Columns(0).Width = 400
        LJual.Columns(1).Width = 141
        LJual.Columns(2).Width = 87
        LJual.Columns(3).Width = 50
        LJual.Columns(4).Width = 80
        LJual.Columns(5).Width = 128
        ' A width of zero hides the urut_pembelian column while keeping its value on each row.
        LJual.Columns(6).Width = 0
        LJual.Items.Clear()
        TxtSTBarang.Text = "0"

        LJasa.Columns(0).Width = 338
        LJasa.Columns(1).Width = 191
        LJasa.Columns(2).Width = 95
        LJasa.Columns(3).Width = 58
        LJasa.Columns(4).Width = 81
        LJasa.Columns(5).Width = 128
        LJasa.Items.Clear()
        TxtSTJasa.Text = "0"

        TxtTotal.Text = "0"

        LvKlaim.Columns(0).Width = 120
        LvKlaim.Columns(1).Width = 90
        LvKlaim.Columns(2).Width = 400
        LvKlaim.Columns(3).Width = 400
        LvKlaim.Items.Clear()

        LvBarang.Columns(0).Width = 140
        LvBarang.Columns(1).Width = 365
        LvBarang.Columns(2).Width = 141
        LvBarang.Columns(3).Width = 34
        LvBarang.Items.Clear()

        LvJasa.Columns(0).Width = 140
        LvJasa.Columns(1).Width = 299
        LvJasa.Columns(2).Width = 166
        LvJasa.Columns(3).Width = 40
        LvJasa.Items.Clear()
    End Sub

    ''' <summary>
    ''' The Enter key moves focus along the filter controls, skipping any that are disabled, and the
    ''' chain ends at BtnCari.
    ''' </summary>
    Private Sub ChkTgl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbTgl.Enabled Then
                CmbTgl.Focus()
            Else
                ChkParam.Focus()
            End If
        End If
    End Sub

    Private Sub CmbTgl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            If Tgl1.Enabled Then
                Tgl1.Focus()
            Else
                ChkParam.Focus()
            End If
        End If
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            If Tgl2.Enabled Then
                Tgl2.Focus()
            Else
                ChkParam.Focus()
            End If
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then ChkParam.Focus()
    End Sub

    Private Sub ChkParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkParam.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbParam.Enabled Then
                CmbParam.Focus()
            Else
                BtnCari.Focus()
            End If
        End If
    End Sub

    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtValue.ReadOnly = False Then
                TxtValue.Focus()
            Else
                BtnCari.Focus()
            End If
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then BtnCari.Focus()
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' With neither filter checked the search does nothing, so an unfiltered listing is not
        ' possible.
        If ChkTgl.Checked = False And ChkParam.Checked = False Then Exit Sub
        If ChkTgl.Checked Then
            If CmbTgl.SelectedIndex = -1 Then
                MessageBox.Show("Parameter tanggal harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbTgl.Focus()
                Exit Sub
            End If
            ' A reversed range resets both dates to today and aborts without querying.
            If Tgl1.Value > Tgl2.Value Then
                MessageBox.Show("Periode I tidak boleh lebih dari periode II!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Tgl1.Value = Now.Date
                Tgl2.Value = Now.Date
                Exit Sub
            End If
        End If
        If ChkParam.Checked And CmbParam.SelectedIndex = -1 Then
            MessageBox.Show("Parameter pencarian harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbParam.Focus()
            Exit Sub
        End If

        OpenConn()

        ' Customer names come from the joined customers table, and only rows whose batal is NULL
        ' are kept.
        SQL = "select a.no_faktur,a.tanggal,a.kode_customer,b.nama,a.kode_jenis,a.kode_merk,a.kode_barang,a.warna_dial,a.jenis_tali,a.warna_tali,"
        SQL = SQL & "a.status_garansi,a.lama_garansi,a.kode_teknisi,a.kondisi,a.permintaan,a.tgl_selesai,a.tgl_ambil "
        SQL = SQL & "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_customer = b.kode_customer "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.batal is NULL "
        If ChkTgl.Checked Then
            ' The chosen column is inserted by name and compared with BETWEEN, which includes both
            ' ends; for example, choosing Tanggal Selesai adds "and a.Tgl_Selesai between 'start'
            ' and 'end'", with both dates in yyyy-MM-dd form.
            SQL = SQL & "and a." & LTanggal(CmbTgl.SelectedIndex) & " between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' "
        End If
        If ChkParam.Checked Then
            ' The customer name lives on alias b, so index 1 is handled separately; every other
            ' choice filters alias a with a contains-style LIKE.
            If CmbParam.SelectedIndex = 1 Then
                SQL = SQL & "and b." & CmbParam.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
            Else
                SQL = SQL & "and a." & CmbParam.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
            End If
        End If
        ' Sorting is descending on the invoice number, so the highest numbers appear first.
        SQL = SQL & "order by a.no_faktur desc"

        LService.Items.Clear()
        Using MyData As SqlDataReader = Open(SQL, False)
            Do While MyData.Read
                ' Subitems are added in the header order whose widths Kosong sets, 14 columns in
                ' all, so any new column must be added in both places.
                Lv = LService.Items.Add(MyData("no_faktur"))
                Lv.SubItems.Add(Format(MyData("tanggal"), "dd-MM-yyyy"))
                Lv.SubItems.Add(MyData("nama") & " [" & MyData("kode_customer") & "]")
                ' Type, brand and item codes are joined with pipes into a single column.
                Lv.SubItems.Add(MyData("kode_jenis") & "|" & MyData("kode_merk") & "|" & MyData("kode_barang"))
                Lv.SubItems.Add(MyData("warna_dial"))
                Lv.SubItems.Add(MyData("jenis_tali"))
                Lv.SubItems.Add(MyData("warna_tali"))
                Lv.SubItems.Add(MyData("status_garansi"))
                Lv.SubItems.Add(MyData("lama_garansi"))
                Lv.SubItems.Add(MyData("kode_teknisi"))
                Lv.SubItems.Add(MyData("kondisi"))
                Lv.SubItems.Add(MyData("permintaan"))
                ' Completion and pickup dates may be NULL and then show blank; they use the
                ' dd-MMM-yyyy format, unlike the invoice date.
                If IsDBNull(MyData("tgl_selesai")) Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(MyData("tgl_selesai"), "dd-MMM-yyyy"))
                End If
                If IsDBNull(MyData("tgl_ambil")) Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(MyData("tgl_ambil"), "dd-MMM-yyyy"))
                End If
            Loop
        End Using

        CloseConn()
    End Sub

    Private Sub ChkTgl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkTgl.CheckedChanged
        If ChkTgl.Checked Then
            CmbTgl.Enabled = True
            Tgl1.Enabled = True
            Tgl2.Enabled = True
        Else
            CmbTgl.Enabled = False : CmbTgl.SelectedIndex = -1
            Tgl1.Enabled = False : Tgl2.Enabled = False
            Tgl1.Value = Now.Date : Tgl2.Value = Now.Date
        End If
    End Sub

    Private Sub ChkParam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkParam.CheckedChanged
        If ChkParam.Checked Then
            CmbParam.Enabled = True : TxtValue.ReadOnly = False
        Else
            CmbParam.Enabled = False : TxtValue.ReadOnly = True
            CmbParam.SelectedIndex = -1 : TxtValue.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Loads every detail panel for the focused invoice in a fixed order: parts, services, photos,
    ''' both payments, then claims. OpenConn is called before several sections, but CloseConn is
    ''' called once at the end.
    ''' </summary>
    Private Sub LService_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LService.SelectedIndexChanged
        Dim TotNilai As Double
        If LService.Items.Count = 0 Then Exit Sub
        OpenConn()

        'Menampilkan Barang
        LJual.Items.Clear()
        SQL = "select * from service_jam_barang where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & SqlText(LService.FocusedItem.Text) & "' "
        Using MyData As SqlDataReader = Open(SQL, False)
            Do While MyData.Read
                ' The first column is a composite of stock-owner, type, brand, category and item
                ' codes, a literal XXX segment, then the supplier code.
                Lv = LJual.Items.Add(MyData("kode_stock_owner") & "|" & MyData("kode_jenis") & "|" & MyData("kode_merk") & "|" & MyData("kode_kategori") & "|" & MyData("kode_barang") & "|XXX|" & MyData("kode_supplier"))
                Lv.SubItems.Add(MyData("kode_barang"))
                Lv.SubItems.Add(Format(MyData("harga"), "N0"))
                Lv.SubItems.Add(MyData("jumlah"))
                Lv.SubItems.Add(Format(MyData("diskon_nominal"), "N0"))
                ' The line total is price times quantity minus the nominal discount; for example,
                ' 50,000 × 2 − 10,000 gives 90,000.
                Lv.SubItems.Add(Format(MyData("harga") * MyData("jumlah") - MyData("diskon_nominal"), "N0"))
                Lv.SubItems.Add(MyData("urut_pembelian"))
            Loop
        End Using
        ' The subtotal is rebuilt from the formatted text of column 5 of each row, passed through
        ' ChangeDotToNothing, instead of from the raw values, so it depends on the N0 formatting
        ' used above.
        TotNilai = 0
        For a As Integer = 0 To LJual.Items.Count - 1
            TotNilai = TotNilai + ChangeDotToNothing(LJual.Items(a).SubItems(5).Text)
        Next
        ' The parts subtotal is written to TxtSTBarang; the services section below repeats the
        ' same read-back pattern for TxtSTJasa.
        TxtSTBarang.Text = Format(TotNilai, "N0")

        'Menampilkan Jasa
        OpenConn()
        LJasa.Items.Clear()
        SQL = "select * from service_jam_jasa "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & SqlText(LService.FocusedItem.Text) & "'"
        Using MyData As SqlDataReader = Open(SQL, False)
            Do While MyData.Read
                Lv = LJasa.Items.Add(MyData("kode_jasa"))
                Lv.SubItems.Add(MyData("kode_jenis"))
                Lv.SubItems.Add(Format(MyData("harga"), "N0"))
                Lv.SubItems.Add(MyData("jumlah"))
                Lv.SubItems.Add(Format(MyData("diskon_nominal"), "N0"))
                Lv.SubItems.Add(Format(MyData("harga") * MyData("jumlah") - MyData("diskon_nominal"), "N0"))
            Loop
        End Using
        TotNilai = 0
        For a As Integer = 0 To LJasa.Items.Count - 1
            TotNilai = TotNilai + ChangeDotToNothing(LJasa.Items(a).SubItems(5).Text)
        Next
        TxtSTJasa.Text = Format(TotNilai, "N0")

        'Menampilkan Foto
        OpenConn()
        LvFoto.Items.Clear()
        Preview.Image = Nothing : SQL = "select no_faktur,no_urut_foto from service_jam_foto "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlText(LService.FocusedItem.Text) & "' "
        Using MyData As SqlDataReader = Open(SQL, False)
            Do While MyData.Read
                ' The entry text is the invoice number and photo sequence separated by a space;
                ' LvFoto_SelectedIndexChanged splits it on that space.
                Lv = LvFoto.Items.Add(MyData("no_faktur") & " " & MyData("no_urut_foto"))
            Loop
        End Using

        Dim NoPelunasan As String
        OpenConn()

        'Menampilkan Pembayaran DP
        NoPelunasan = ""
        ' A urutan of 1 marks the down payment and 2 marks the settlement. TOP 1 with no ORDER BY
        ' takes a single payment number, and which one is left to the server if several exist.
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & SqlText(LService.FocusedItem.Text) & "' and b.urutan = '1'"
        Using MyData3 As SqlDataReader = Open(SQL, False)
            If MyData3.Read Then
                NoPelunasan = MyData3("no_pelunasan")
            End If
        End Using
        ' LCB is cleared only here, so the down-payment rows and the settlement rows below
        ' accumulate in the same list.
        LCB.Items.Clear()
        SQL = "select a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,b.kode_group "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
        ' If the first lookup found nothing, NoPelunasan keeps the value it was given before the
        ' lookup.
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & SqlText(NoPelunasan) & "'"
        Using MyData As SqlDataReader = Open(SQL, False)
            Do While MyData.Read
                Lv = LCB.Items.Add(MyData("cara_bayar"))
                Lv.SubItems.Add(Format(MyData("total"), "N0"))
                Lv.SubItems.Add(Format(MyData("charge"), "N2"))
                Lv.SubItems.Add(MyData("kode_account"))
                Lv.SubItems.Add(MyData("persen_Charge"))
                Lv.SubItems.Add(MyData("kode_group"))
            Loop
        End Using

        'Menampilkan Pembayaran Pelunasan
        NoPelunasan = ""
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & SqlText(LService.FocusedItem.Text) & "' and b.urutan = '2'"
        Using MyData3 As SqlDataReader = Open(SQL, False)
            If MyData3.Read Then
                NoPelunasan = MyData3("no_pelunasan")
            End If
        End Using
        SQL = "select a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,b.kode_group "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & SqlText(NoPelunasan) & "'"
        Using MyData As SqlDataReader = Open(SQL, False)
            Do While MyData.Read
                Lv = LCB.Items.Add(MyData("cara_bayar"))
                Lv.SubItems.Add(Format(MyData("total"), "N0"))
                Lv.SubItems.Add(Format(MyData("charge"), "N2"))
                Lv.SubItems.Add(MyData("kode_account"))
                Lv.SubItems.Add(MyData("persen_Charge"))
                Lv.SubItems.Add(MyData("kode_group"))
            Loop
        End Using

        ' The grand total adds column 1 (total) across all payment rows from both payments.
        TotNilai = 0
        For a As Integer = 0 To LCB.Items.Count - 1
            TotNilai = TotNilai + ChangeDotToNothing(LCB.Items(a).SubItems(1).Text)
        Next
        TxtTotal.Text = Format(TotNilai, "N0")

        'Menampilkan Klaim Garansi & Barang
        LvKlaim.Items.Clear()
        SQL = "Select * from service_jam_klaim_garansi where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlText(LService.FocusedItem.Text) & "'"
        Using MyData As SqlDataReader = Open(SQL, False)
            Do While MyData.Read
                Lv = LvKlaim.Items.Add(MyData("no_klaim_garansi"))
                Lv.SubItems.Add(Format(MyData("tanggal"), "dd-MM-yyyy"))
                Lv.SubItems.Add(MyData("kondisi"))
                Lv.SubItems.Add(MyData("permintaan"))
            Loop
        End Using
        LvBarang.Items.Clear()
        ' Claim items are tied to the invoice only through the claim numbers, so a subquery
        ' collects the claims for this invoice first.
        SQL = "Select * from service_jam_klaim_barang where kode_perusahaan = '" & KodePerusahaan & "' and no_klaim_garansi in (select no_klaim_garansi from service_jam_klaim_garansi "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlText(LService.FocusedItem.Text) & "')"
        Using MyData As SqlDataReader = Open(SQL, False)
            Do While MyData.Read
                Lv = LvBarang.Items.Add(MyData("no_klaim_garansi"))
                Lv.SubItems.Add(MyData("kode_stock_owner") & "|" & MyData("kode_jenis") & "|" & MyData("kode_merk") & "|" & MyData("kode_kategori"))
                Lv.SubItems.Add(MyData("kode_barang"))
                Lv.SubItems.Add(MyData("jumlah"))
            Loop
        End Using

        'Menampilkan Klaim Garansi & Jasa
        LvJasa.Items.Clear()
        SQL = "Select * from service_jam_klaim_jasa where kode_perusahaan = '" & KodePerusahaan & "' and no_klaim_garansi in (select no_klaim_garansi from service_jam_klaim_garansi "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlText(LService.FocusedItem.Text) & "')"
        Using MyData As SqlDataReader = Open(SQL, False)
            Do While MyData.Read
                Lv = LvJasa.Items.Add(MyData("no_klaim_garansi"))
                Lv.SubItems.Add(MyData("kode_jasa"))
                Lv.SubItems.Add(MyData("kode_jenis"))
                Lv.SubItems.Add(MyData("jumlah"))
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Jenis is the urutan value ("1" or "2"). The method finds the matching payment number,
    ''' refuses to print while the invoice's dp is NULL, then loads the receipt report with logon,
    ''' record filter and parameters, and shows it in Print_Form.
    ''' </summary>
    Private Sub Cetak_Faktur(ByVal NoFaktur As String, ByVal Jenis As String)
        Dim Pel As Service_Jam_Kwitansi
        Dim NoPelunasan As String = ""

        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & SqlText(NoFaktur) & "' and b.urutan = '" & SqlText(Jenis) & "'"
        Using MyData2 As SqlDataReader = Open(SQL, False)
            If MyData2.Read Then
                NoPelunasan = MyData2("no_pelunasan")
            End If
        End Using

        SQL = "select top 1 dp from service_jam where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & SqlText(NoFaktur) & "'"
        Using MyTable As DataSet = BindingTrans(SQL, False)
            ' Rows.Count is used as a Boolean, so any nonzero count counts as true; when the
            ' invoice is not found nothing happens and no message is shown.
            If MyTable.Tables("MyTable").Rows.Count Then
                If IsDBNull(MyTable.Tables("MyTable").Rows(0)("dp")) Then
                    MessageBox.Show("Faktur tidak dapat dicetak, karena belum divalidasi kasir!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CloseConn() : Exit Sub
                End If
                With Print_Form
                    Pel = New Service_Jam_Kwitansi
                    Pel.SetDataSource(MyTable)
                    Pel.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    ' The record selection formula limits the report to this company and this
                    ' invoice.
                    CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Service_Jam.No_faktur} = '" & SqlText(NoFaktur) & "'"
                    Pel.RecordSelectionFormula = CRSF
                    Pel.SummaryInfo.ReportTitle = ""
                    Dim F As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions = Pel.DataDefinition.ParameterFields
                    Dim pdI As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
                    Dim pdIV As CrystalDecisions.Shared.ParameterValues
                    Dim V As CrystalDecisions.Shared.ParameterDiscreteValue
                    ' Each parameter follows the same steps: take its current values, add one
                    ' discrete value, then apply the set back to the definition.
                    pdI = F("No_Pelunasan") : pdIV = pdI.CurrentValues
                    V = New CrystalDecisions.Shared.ParameterDiscreteValue : V.Value = NoPelunasan : pdIV.Add(V) : pdI.ApplyCurrentValues(pdIV)
                    pdI = F("No_Bayar") : pdIV = pdI.CurrentValues
                    V = New CrystalDecisions.Shared.ParameterDiscreteValue : V.Value = Jenis : pdIV.Add(V) : pdI.ApplyCurrentValues(pdIV)

                    ' The suffix is appended only when it is missing, so repeated reprints do not
                    ' stack it on the window title.
                    If Not .Text.EndsWith(" | Faktur Service Jam") Then .Text &= " | Faktur Service Jam"
                    .CrystalReportViewer1.ReportSource = Pel
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh() : .Show()
                End With
            End If
        End Using
    End Sub

    Private Sub CetakUlangFakturDPServiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakUlangFakturDPServiceToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub
        ' Printing continues only when Grant_Oto returns True for this permission name.
        If Grant_Oto("CETAK ULANG FAKTUR KWITANSI SERVICE JAM", True) = False Then Exit Sub
        Cetak_Faktur(LService.FocusedItem.Text, "1")
        ' Kosong clears the list and details after printing, and focus then moves to Print_Form so
        ' the report appears in front.
        Kosong()
        LService.Focus()
        Print_Form.Focus()
    End Sub

    Private Sub CetakUlangFakturPelunasanServiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakUlangFakturPelunasanServiceToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub
        If Grant_Oto("CETAK ULANG FAKTUR KWITANSI SERVICE JAM", True) = False Then Exit Sub
        ' Same flow as the down-payment reprint, but with urutan "2" to select the settlement
        ' payment.
        Cetak_Faktur(LService.FocusedItem.Text, "2")
        Kosong()
        LService.Focus()
        Print_Form.Focus()
    End Sub
End Class
