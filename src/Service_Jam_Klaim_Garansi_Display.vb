''' <summary>
''' Searches warranty claims by a date range, by one chosen text field, or both, and lists the
''' matching claim rows. Selecting a row loads that claim's detail, parts and service rows into
''' three more lists. It also controls reprinting of two claim documents. Kosong resets the filters
''' and list columns and keeps the CmbParam captions and ArrParam column expressions aligned by
''' index. BtnCari_Click turns the enabled filters into a query. LvService_SelectedIndexChanged
''' reads the focused row's claim number and runs three queries between one OpenConn and CloseConn
''' pair. The two reprint handlers set OtoID and OtoNoFak before any authorization dialog, check a
''' reprint count, and record the reprint before printing.
''' </summary>
Public Class Service_Jam_Klaim_Garansi_Display
    ''' <summary>
    ''' Holds the SQL column expression for each CmbParam caption at the same index, so both must be
    ''' filled in the same order; BtnCari_Click reads ArrParam(CmbParam.SelectedIndex).
    ''' </summary>
    Dim ArrParam As New ArrayList
    Dim Lv As ListViewItem
    Private Sub Service_Jam_Klaim_Garansi_Display_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        ChkTgl.Focus()
    End Sub
    Private Sub Kosong()
        CmbParam.Items.Clear()
        ' Both collections are cleared before refilling, so each refresh rebuilds four aligned
        ' entries instead of appending duplicates; choosing "Nama Customer" (index 2) filters on
        ' dbo.Customers.Nama.
        ArrParam.Clear()
        CmbParam.Items.Add("No Faktur")
        ArrParam.Add("dbo.Service_Jam_Klaim_Garansi.No_Faktur")
        CmbParam.Items.Add("Kode Customer")
        ArrParam.Add("dbo.Service_Jam_Klaim_Garansi.Kode_Customer")
        CmbParam.Items.Add("Nama Customer")
        ArrParam.Add("dbo.Customers.Nama")
        CmbParam.Items.Add("No HP")
        ArrParam.Add("dbo.Customers.HP")

        ' The controls are disabled directly as well as unchecked, because setting Checked to
        ' False on an already unchecked box raises no CheckedChanged event.
        ChkTgl.Checked = False
        ChkLain.Checked = False
        Tgl1.Enabled = False
        Tgl1.Value = Now.Date
        Tgl2.Enabled = False
        Tgl2.Value = Now.Date
        CmbParam.Enabled = False
        CmbParam.SelectedIndex = -1
        TxtValue.Enabled = False
        TxtValue.Text = ""

        ' The width assignments assume the designer defines at least seven columns here, ten in
        ' LvDetails and six in LBarang and LJasa; a missing column index throws.
        LvService.Columns(0).Width = 105
        LvService.Columns(1).Width = 80
        LvService.Columns(2).Width = 230
        LvService.Columns(3).Width = 100
        LvService.Columns(4).Width = 250
        LvService.Columns(5).Width = 250
        LvService.Columns(6).Width = 70
        LvService.Items.Clear()

        LvDetails.Columns(0).Width = 70
        LvDetails.Columns(1).Width = 90
        LvDetails.Columns(2).Width = 120
        LvDetails.Columns(3).Width = 100
        LvDetails.Columns(4).Width = 80
        LvDetails.Columns(5).Width = 80
        LvDetails.Columns(6).Width = 80
        LvDetails.Columns(7).Width = 250
        LvDetails.Columns(8).Width = 250
        LvDetails.Columns(9).Width = 90
        LvDetails.Items.Clear()

        LBarang.Columns(0).Width = 319
        LBarang.Columns(1).Width = 141
        LBarang.Columns(2).Width = 111
        LBarang.Columns(3).Width = 34
        LBarang.Columns(4).Width = 62
        LBarang.Columns(5).Width = 82
        LBarang.Items.Clear()

        LJasa.Columns(0).Width = 299
        LJasa.Columns(1).Width = 166
        LJasa.Columns(2).Width = 74
        LJasa.Columns(3).Width = 42
        LJasa.Columns(4).Width = 72
        LJasa.Columns(5).Width = 83
        LJasa.Items.Clear()
    End Sub
    ''' <summary>
    ''' Ties the date pickers to the checkbox so the date range is only editable when it will be
    ''' used in the search.
    ''' </summary>
    Private Sub ChkTgl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkTgl.CheckedChanged
        If ChkTgl.Checked Then
            Tgl1.Enabled = True
            Tgl2.Enabled = True
        Else
            Tgl1.Enabled = False
            Tgl2.Enabled = False
        End If
    End Sub
    Private Sub ChkLain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkLain.CheckedChanged
        If ChkLain.Checked Then
            CmbParam.Enabled = True
            TxtValue.Enabled = True
        Else
            CmbParam.Enabled = False
            TxtValue.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus through the filter controls in order, skipping the date pickers when they
    ''' are disabled.
    ''' </summary>
    Private Sub ChkTgl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            If Tgl1.Enabled Then
                Tgl1.Focus()
            Else
                ChkLain.Focus()
            End If
        End If
    End Sub
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub
    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkLain.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Skips straight to the search button when the text filter is off.
    ''' </summary>
    Private Sub ChkLain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkLain.KeyPress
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
            TxtValue.Focus()
        End If
    End Sub
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari.Focus()
        End If
    End Sub
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' At least one search mode must be on; when the text mode is on, both a parameter and a
        ' non-blank value are required.
        If ChkTgl.Checked = False And ChkLain.Checked = False Then
            MessageBox.Show("Pilih salah satu model pencarian!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ChkTgl.Focus()
            Exit Sub
        End If
        If ChkLain.Checked Then
            If CmbParam.SelectedIndex = -1 Then
                MessageBox.Show("Parameter pencarian harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbParam.Focus()
                Exit Sub
            End If
            If TxtValue.Text.Trim.Length = 0 Then
                MessageBox.Show("Value pencarian harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtValue.Focus()
                Exit Sub
            End If
        End If
        ' The connection opens only after validation passes, so the early exits above never leave
        ' it open.
        Call OpenConn()
        LvService.Items.Clear()
        ' Each claim appears once for every Klaim_Details row it has.
        ' Because of the inner join on Klaim_Details, a claim with no rows in that table is not listed.
        SQL = "SELECT dbo.Service_Jam_Klaim_Garansi.No_Klaim_Garansi, dbo.Service_Jam_Klaim_Garansi.Tanggal, dbo.Service_Jam_Klaim_Garansi.No_Faktur, "
        SQL += "dbo.Service_Jam_Klaim_Details.Kondisi, dbo.Service_Jam_Klaim_Details.Permintaan, "
        SQL += "dbo.Service_Jam_Klaim_Garansi.UserID, dbo.Customers.Kode_Customer, dbo.Customers.Nama "
        SQL += "FROM dbo.Service_Jam_Klaim_Details "
        SQL += "INNER JOIN dbo.Service_Jam_Klaim_Garansi ON dbo.Service_Jam_Klaim_Details.Kode_Perusahaan = dbo.Service_Jam_Klaim_Garansi.Kode_Perusahaan AND "
        SQL += "dbo.Service_Jam_Klaim_Details.No_Klaim_Garansi = dbo.Service_Jam_Klaim_Garansi.No_Klaim_Garansi "
        SQL += "INNER JOIN dbo.Customers ON dbo.Service_Jam_Klaim_Garansi.Kode_Perusahaan = dbo.Customers.Kode_Perusahaan AND "
        SQL += "dbo.Service_Jam_Klaim_Garansi.Kode_Kategori = dbo.Customers.Kode_Kategori And dbo.Service_Jam_Klaim_Garansi.Kode_Customer = dbo.Customers.Kode_Customer "
        ' Results are limited to the current KodePerusahaan and to headers whose Batal column is
        ' NULL; the date and text filters below are appended with AND.
        SQL = SQL & "WHERE dbo.Service_Jam_Klaim_Garansi.Kode_Perusahaan = '" & KodePerusahaan & "' AND dbo.Service_Jam_Klaim_Garansi.Batal IS NULL "

        If ChkTgl.Checked Then
            ' Both dates are formatted to their date part only, and BETWEEN includes both end
            ' points.
            SQL = SQL & "AND dbo.Service_Jam_Klaim_Garansi.Tanggal BETWEEN '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' AND '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' "
        End If
        If ChkLain.Checked Then
            ' The value is wrapped in % for a contains match, and each single quote is doubled so
            ' a value containing an apostrophe stays inside the string literal.
            SQL = SQL & "AND " & ArrParam(CmbParam.SelectedIndex) & " LIKE '%" & TxtValue.Text.Replace("'", "''") & "%' "
        End If
        ' Newest dates come first; claims on the same date are ordered by claim number.
        SQL += "ORDER BY dbo.Service_Jam_Klaim_Garansi.Tanggal desc, dbo.Service_Jam_Klaim_Garansi.No_Klaim_Garansi"
        Using RsTemp1 = Open(SQL, False)
            Do While RsTemp1.Read
                ' The same claim number can show on several rows, one per detail row; the third
                ' column joins customer name and code with " | ".
                Lv = LvService.Items.Add(RsTemp1!no_klaim_garansi)
                Lv.SubItems.Add(Format(RsTemp1!tanggal, "yyyy-MM-dd"))
                Lv.SubItems.Add(RsTemp1!nama & " | " & RsTemp1!kode_customer)
                Lv.SubItems.Add(RsTemp1!no_faktur)
                Lv.SubItems.Add(RsTemp1!kondisi)
                Lv.SubItems.Add(RsTemp1!permintaan)
                Lv.SubItems.Add(RsTemp1!userid)
            Loop
        End Using
        Call CloseConn()
    End Sub
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        ChkTgl.Focus()
    End Sub
    Private Sub LvService_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvService.SelectedIndexChanged
        ' FocusedItem is used below, so an empty list exits before it is touched.
        If LvService.Items.Count = 0 Then Exit Sub

        ' Switches to the details tab before loading so the user sees the lists being refilled.
        TabControl1.SelectedTab = TabPage6

        Call OpenConn()
        LvDetails.Items.Clear()
        ' The claim number comes from the focused row's first column and has its quotes doubled
        ' before going into the query.
        SQL = "select * from service_jam_klaim_details where kode_perusahaan = '" & KodePerusahaan & "' and no_klaim_garansi = '" & LvService.FocusedItem.Text.Replace("'", "''") & "'"
        Using RsTemp1 = Open(SQL, False)
            Do While RsTemp1.Read
                Lv = LvDetails.Items.Add(RsTemp1!kode_stock_owner)
                Lv.SubItems.Add(RsTemp1!kode_jenis)
                Lv.SubItems.Add(RsTemp1!kode_merk)
                Lv.SubItems.Add(RsTemp1!kode_barang)
                Lv.SubItems.Add(RsTemp1!warna_dial)
                Lv.SubItems.Add(RsTemp1!jenis_tali)
                Lv.SubItems.Add(RsTemp1!warna_tali)
                Lv.SubItems.Add(RsTemp1!kondisi)
                Lv.SubItems.Add(RsTemp1!permintaan)
                Lv.SubItems.Add(RsTemp1!urutan)
            Loop
        End Using

        LBarang.Items.Clear()
        SQL = "Select * from service_jam_klaim_barang where kode_perusahaan = '" & KodePerusahaan & "' and no_klaim_garansi = '" & LvService.FocusedItem.Text.Replace("'", "''") & "'"
        Using RsTemp1 = Open(SQL, False)
            Do While RsTemp1.Read
                ' The first column joins four code fields with "|" so one cell identifies the
                ' stock item group.
                Lv = LBarang.Items.Add(RsTemp1!kode_stock_owner & "|" & RsTemp1!kode_jenis & "|" & RsTemp1!kode_merk & "|" & RsTemp1!kode_kategori)
                Lv.SubItems.Add(RsTemp1!kode_barang)
                Lv.SubItems.Add(Format(RsTemp1!harga, "N0"))
                Lv.SubItems.Add(RsTemp1!jumlah)
                Lv.SubItems.Add(Format(RsTemp1!diskon_nominal, "N0"))
                ' The line total is price times quantity minus the nominal discount, shown with N0
                ' (grouped, no decimals); for example 50000 × 2 − 5000 gives 95,000.
                Lv.SubItems.Add(Format(RsTemp1!harga * RsTemp1!jumlah - RsTemp1!diskon_nominal, "N0"))
            Loop
        End Using

        LJasa.Items.Clear()
        SQL = "Select * from service_jam_klaim_jasa where kode_perusahaan = '" & KodePerusahaan & "' and no_klaim_garansi = '" & LvService.FocusedItem.Text.Replace("'", "''") & "'"
        Using RsTemp1 = Open(SQL, False)
            Do While RsTemp1.Read
                Lv = LJasa.Items.Add(RsTemp1!kode_jasa)
                Lv.SubItems.Add(RsTemp1!kode_jenis)
                Lv.SubItems.Add(Format(RsTemp1!harga, "N0"))
                Lv.SubItems.Add(RsTemp1!jumlah)
                Lv.SubItems.Add(Format(RsTemp1!diskon_nominal, "N0"))
                ' The services total uses the same formula as parts: harga × jumlah −
                ' diskon_nominal.
                Lv.SubItems.Add(Format(RsTemp1!harga * RsTemp1!jumlah - RsTemp1!diskon_nominal, "N0"))
            Loop
        End Using

        Call CloseConn()
    End Sub
    Private Sub CetakHistoriKlaimGaransiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub CetakKuponKlaimGaransiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakKuponKlaimGaransiToolStripMenuItem.Click
        If LvService.Items.Count = 0 Then Exit Sub
        ' The reprint is refused when Grant_Oto returns False for this permission name.
        If Not (Grant_Oto("CETAK ULANG KUPON KLAIM GARANSI", True)) Then Exit Sub
        ' OtoID is cleared so that, for level 3 users, only a value set while the Otorisasi dialog
        ' is open counts as authorization; OtoNoFak carries the claim number and is set before the
        ' dialog opens.
        OtoID = ""
        OtoNoFak = LvService.FocusedItem.Text
        ' Level "3" users need an authorization through the modal dialog; every other level
        ' reprints under its own UserID.
        If UserLevel = "3" Then
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            OtoID = UserID
        End If

        ' Level "1" users have no reprint limit; other levels are refused once the count for this
        ' claim reaches 2.
        If UserLevel <> "1" Then
            If CekCetakUlangKlaimGaransi(LvService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        Dim tnyaCetak As String
        ' The DialogResult is stored as its numeric text and compared with vbNo, which has the
        ' same number as DialogResult.No.
        tnyaCetak = MessageBox.Show("Cetak ulang kupon klaim garansi?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If tnyaCetak = vbNo Then Exit Sub

        ' The reprint is recorded before the print routine is called.
        Call UpdateCetakUlangGaransi()
        Cetak_Kupon_Klaim_Garansi(LvService.FocusedItem.Text)
        LvService.Focus()
        Print_Form.Focus()
    End Sub
    ''' <summary>
    ''' Follows the coupon reprint flow with a different permission name, prompt and print routine;
    ''' CekCetakUlangKlaimGaransi gets only the claim number here too, the same argument the coupon
    ''' reprint passes.
    ''' </summary>
    Private Sub CetakBuktiPemakaianSparepartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakBuktiPemakaianSparepartToolStripMenuItem.Click
        If LvService.Items.Count = 0 Then Exit Sub
        If Not (Grant_Oto("CETAK ULANG PEMAKAIAN SPAREPART KLAIM GARANSI", True)) Then Exit Sub
        OtoID = ""
        OtoNoFak = LvService.FocusedItem.Text
        If UserLevel = "3" Then
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            OtoID = UserID
        End If

        If UserLevel <> "1" Then
            ' Same limit rule as the coupon reprint: levels other than "1" are refused at a count
            ' of 2 or more.
            If CekCetakUlangKlaimGaransi(LvService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        Dim tnyaCetak As String
        tnyaCetak = MessageBox.Show("Cetak ulang bukti pemakaian alat?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If tnyaCetak = vbNo Then Exit Sub

        ' As with the coupon, the reprint is recorded before the print call, and focus then moves
        ' to Print_Form.
        Call UpdateCetakUlangGaransi()
        Cetak_Pemakaian_Alat_Garansi(LvService.FocusedItem.Text)
        LvService.Focus()
        Print_Form.Focus()
    End Sub
End Class
