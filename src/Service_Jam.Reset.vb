' Resets the watch-service entry form and lists finished service orders that have not been
' collected. Kosong does the full reset: it reloads the capture devices, rebuilds the fixed combo
' lists, rereads four lookup lists from the database and clears every entry field and list.
' Kosong1 clears the same fields but reuses the device list and combo items that Kosong left, so
' Kosong has to run first. The Enter-key handlers pass focus through the search filters to
' BtnCari, which fills LService. Clicking a row in LService either clears the form or loads that
' order through TxtNoFaktur_Leave.
Imports System.Data.SqlClient

Imports Microsoft.VisualBasic.ControlChars
Imports System.Math
Imports System.Drawing.Drawing2D.GraphicsPath
Imports System.Drawing.Imaging
Imports Printing = System.Drawing.Printing

Partial Public Class Service_Jam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Full reset. With InputBaru True, ChkInput keeps its state; otherwise it is unchecked. All
    ''' other entry state goes back to its defaults, and the combo lists that Kosong1 relies on are
    ''' rebuilt here.
    ''' </summary>
    Private Sub Kosong(Optional ByVal InputBaru As Boolean = False)
        LoadDeviceList()
        ' When LoadDeviceList found devices, the first one is selected and Start is enabled.
        ' Otherwise the text "No Capture Device" is added as a placeholder item, and Kosong1 looks
        ' for that exact text to tell a real device from the placeholder.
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
        ' Stop, Capture and Add start disabled after every reset, and the three lookup lists that
        ' drop over the form are hidden.
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False
        LCustomer.Visible = False
        LBarang.Visible = False
        LJasaCari.Visible = False

        If InputBaru = False Then
            ChkInput.Checked = False
        End If
        ChkCustBaru.Checked = False
        ChkTglLahir.Checked = True

        ' Customer code and name stay editable so a customer can be searched. The other customer
        ' detail fields stay locked and TglLahir stays disabled.
        TxtKdCust.ReadOnly = False
        TxtNamaCust.ReadOnly = False
        TxtAcc.ReadOnly = True
        TxtAlamat.ReadOnly = True
        TxtKota.ReadOnly = True
        TglLahir.Enabled = False
        TxtHP.ReadOnly = True
        LService.Enabled = True

        ' A width of 0 hides a column but keeps its subitem data. The same trick hides LBarang
        ' columns 9 and 10, LJual 6 and 7, LJasa 6 and LCB 4 and 5.
        LCustomer.Columns(0).Width = 0
        LCustomer.Columns(1).Width = 86
        LCustomer.Columns(2).Width = 184
        LCustomer.Columns(3).Width = 231
        LCustomer.Columns(4).Width = 112
        LCustomer.Columns(5).Width = 62

        LBarang.Columns(0).Width = 60
        LBarang.Columns(1).Width = 75
        LBarang.Columns(2).Width = 122
        LBarang.Columns(3).Width = 72
        LBarang.Columns(4).Width = 131
        LBarang.Columns(5).Width = 77
        LBarang.Columns(6).Width = 77
        LBarang.Columns(7).Width = 55
        LBarang.Columns(8).Width = 79
        LBarang.Columns(9).Width = 0
        LBarang.Columns(10).Width = 0

        LService.Columns(0).Width = 88
        LService.Columns(1).Width = 71
        LService.Columns(2).Width = 200
        LService.Columns(3).Width = 300
        LService.Columns(4).Width = 400
        LService.Columns(5).Width = 400
        LService.Columns(6).Width = 70

        LvFoto.Columns(0).Width = 120
        LvFoto.Items.Clear()

        ChkTgl.Checked = False
        Tgl1.Enabled = False
        Tgl2.Enabled = False
        ' Both filter dates come from GetServerDate, and TglFaktur later copies Tgl1, so all three
        ' start on the same day.
        Tgl1.Value = GetServerDate()
        Tgl2.Value = Tgl1.Value

        ChkParam.Checked = False
        CmbParam.Enabled = False
        TxtValue.ReadOnly = True
        ' Each item's text is used as a column name in BtnCari, so the order matters. Index 2
        ' ("Nama") filters the customers table (alias b), and every other index filters
        ' service_jam (alias a). The default is index 1 (Kode_Customer).
        CmbParam.Items.Clear()
        CmbParam.Items.Add("No_Faktur")
        CmbParam.Items.Add("Kode_Customer")
        CmbParam.Items.Add("Nama")
        CmbParam.Items.Add("Kode_Jenis")
        CmbParam.Items.Add("Kode_Merk")
        CmbParam.Items.Add("Kode_Barang")
        CmbParam.Items.Add("Kondisi")
        CmbParam.Items.Add("Permintaan")
        CmbParam.SelectedIndex = 1
        TxtValue.Text = ""

        TabControl1.SelectedTab = TabPage5

        TglFaktur.Value = Tgl1.Value
        TxtNoFaktur.Text = ""
        CmbLamaGaransi.Items.Clear()
        CmbLamaGaransi.Items.Add("3")
        CmbLamaGaransi.Items.Add("6")
        CmbLamaGaransi.Items.Add("12")
        CmbLamaGaransi.Items.Add("24")

        ' A single connection serves four lookup reads. Each reader is disposed by its Using block
        ' before the next Open, and CloseConn runs after the last read. Each combo is then left
        ' with no selection.
        OpenConn()
        CmbKCust.Items.Clear()
        SQL = "select kode_kategori from kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' order by kode_kategori"
        Using RdGen = Open(SQL, False)
            Do While RdGen.Read
                CmbKCust.Items.Add(RdGen.Item("kode_kategori"))
            Loop
        End Using
        CmbKCust.SelectedIndex = -1
        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtAcc.Text = ""
        TxtAlamat.Text = ""
        TxtKota.Text = ""
        ' Birth date uses the local clock (Now.Date), unlike the filter dates, which come from the
        ' server.
        TglLahir.Value = Now.Date
        TxtHP.Text = ""

        CmbJenis.Items.Clear()
        SQL = "select kode_jenis from jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' order by kode_jenis"
        Using RdGen = Open(SQL, False)
            Do While RdGen.Read
                CmbJenis.Items.Add(RdGen.Item("kode_jenis"))
            Loop
        End Using
        CmbJenis.SelectedIndex = -1

        CmbMerk.SelectedIndex = -1
        TxtMerkLain.ReadOnly = True
        TxtKdBarang.Text = ""
        TxtWarnaDial.Text = ""
        CmbJenisTali.Items.Clear()
        CmbJenisTali.Items.Add("Rantai")
        CmbJenisTali.Items.Add("Karet")
        CmbJenisTali.Items.Add("Kulit")
        CmbJenisTali.Items.Add("Parasut")
        CmbJenisTali.Items.Add("Keramik")
        CmbJenisTali.Items.Add("-")
        TxtWarnaTali.Text = ""

        CmbGaransi.Items.Clear()
        CmbGaransi.Items.Add("YA")
        CmbGaransi.Items.Add("TIDAK")
        CmbGaransi.SelectedIndex = -1
        ' Amount and quantity fields reset to "0", while text fields reset to an empty string.
        TxtGaransi.Text = "0"

        CmbTeknisi.Items.Clear()
        SQL = "select kode_teknisi from teknisi where kode_perusahaan = '" & KodePerusahaan & "' order by kode_teknisi"
        Using RdGen = Open(SQL, False)
            Do While RdGen.Read
                CmbTeknisi.Items.Add(RdGen.Item("kode_teknisi"))
            Loop
        End Using
        CmbTeknisi.SelectedIndex = -1
        TxtKondisi.Text = ""
        TxtPermintaan.Text = ""

        TxtNamaBarang.Text = ""
        TxtScanBarang.Text = ""
        TxtKodeBarang.Text = ""
        TxtStockBarang.Text = "0"
        TxtHJualBarang.Text = "0"
        TxtJlhBarang.Text = "0"
        TxtDiskonBarang.Text = "0"
        TxtTotalBarang.Text = ""
        TxtUrut.Text = ""
        TxtONBarang.Text = "N"
        TxtONJasa.Text = "N"
        LJual.Items.Clear()
        LJual.Columns(0).Width = 319
        LJual.Columns(1).Width = 141
        LJual.Columns(2).Width = 111
        LJual.Columns(3).Width = 34
        LJual.Columns(4).Width = 62
        LJual.Columns(5).Width = 82
        LJual.Columns(6).Width = 0
        LJual.Columns(7).Width = 0

        TxtSTBarang.Text = "0"
        TxtKodeJasa.Text = ""
        TxtKdJenis.Text = ""
        TxtHargaJasa.Text = "0"
        TxtJlhJasa.Text = "0"
        TxtDiskonJasa.Text = "0"
        TxtTotalJasa.Text = "0"
        LJasa.Columns(0).Width = 299
        LJasa.Columns(1).Width = 166
        LJasa.Columns(2).Width = 74
        LJasa.Columns(3).Width = 42
        LJasa.Columns(4).Width = 72
        LJasa.Columns(5).Width = 83
        LJasa.Columns(6).Width = 0
        LJasa.Items.Clear()

        ' Payment groups are the last lookup read on the open connection. The payment-method combo
        ' CmbCB is only emptied here, not filled.
        CmbGCB.Items.Clear()
        SQL = "Select kode_group from cara_bayar_group where kode_perusahaan = '" & KodePerusahaan & "' order by kode_group"
        Using RdGen = Open(SQL, False)
            Do While RdGen.Read
                CmbGCB.Items.Add(RdGen.Item("kode_group"))
            Loop
        End Using
        CloseConn()
        CmbCB.Items.Clear()
        TxtCBJlh.Text = "0"
        TxtCharge.Text = "0"
        TxtTotal.Text = "0"
        LCB.Items.Clear()
        LCB.Columns(0).Width = 334
        LCB.Columns(1).Width = 126
        LCB.Columns(2).Width = 116
        LCB.Columns(3).Width = 102
        LCB.Columns(4).Width = 0
        LCB.Columns(5).Width = 0

        TxtSTJasa.Text = "0"
        TxtTBJ.Text = "0"
        TxtTDP.Text = "0"
        TxtTSisa.Text = "0"
        TxtGTotal.Text = "0"
        ' The "&" makes Alt+S the shortcut key for the button. Delete and print are disabled on a
        ' fresh form.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False
        ' Only UserLevel "1" may type an invoice number; for any other level the field is
        ' read-only.
        If UserLevel = "1" Then
            TxtNoFaktur.ReadOnly = False
        Else
            TxtNoFaktur.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Light reset. It skips LoadDeviceList and reads nothing from the database; only GetServerDate
    ''' is called. Combo items are kept, except for CmbJenisTali, which is rebuilt. ChkInput,
    ''' ChkCustBaru, the ReadOnly states, BtnSimpan's caption and the Delete and Print buttons are
    ''' left as they were.
    ''' </summary>
    Private Sub Kosong1()
        ' Uses the device list that Kosong built. Real devices select the first one. The
        ' placeholder, or an empty list, disables Start, and the placeholder is added only when
        ' the list is empty so it never appears twice.
        If lstDevices.Items.Count > 0 AndAlso Not lstDevices.Items.Contains("No Capture Device") Then
            BtnStart.Enabled = True
            lstDevices.SelectedIndex = 0
            BtnStart.Enabled = True
        Else
            If lstDevices.Items.Count = 0 Then lstDevices.Items.Add("No Capture Device")
            BtnStart.Enabled = False
        End If
        picCapture.Image = Nothing
        Preview.Image = Nothing
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False
        LCustomer.Visible = False
        LBarang.Visible = False
        LJasaCari.Visible = False

        LCustomer.Columns(0).Width = 0
        LCustomer.Columns(1).Width = 86
        LCustomer.Columns(2).Width = 184
        LCustomer.Columns(3).Width = 231
        LCustomer.Columns(4).Width = 112
        LCustomer.Columns(5).Width = 62

        LBarang.Columns(0).Width = 65
        LBarang.Columns(1).Width = 78
        LBarang.Columns(2).Width = 124
        LBarang.Columns(3).Width = 72
        LBarang.Columns(4).Width = 131
        LBarang.Columns(5).Width = 77
        LBarang.Columns(6).Width = 77
        LBarang.Columns(7).Width = 55
        LBarang.Columns(8).Width = 79
        ' Unlike Kosong, LBarang column 9 is shown at 100 and columns 0 to 2 are a little wider.
        ' LService column 6 and LJual column 7 are not touched and keep their current widths.
        LBarang.Columns(9).Width = 100
        LBarang.Columns(10).Width = 0


        LService.Columns(0).Width = 88
        LService.Columns(1).Width = 71
        LService.Columns(2).Width = 200
        LService.Columns(3).Width = 300
        LService.Columns(4).Width = 400
        LService.Columns(5).Width = 400

        LvFoto.Columns(0).Width = 120
        LvFoto.Items.Clear()

        ChkTgl.Checked = False
        Tgl1.Enabled = False
        Tgl2.Enabled = False
        Tgl1.Value = GetServerDate()
        Tgl2.Value = Tgl1.Value

        ChkParam.Checked = False
        CmbParam.Enabled = False
        TxtValue.ReadOnly = True
        ' This needs the items Kosong added; on an empty CmbParam, setting index 1 throws
        ' ArgumentOutOfRangeException.
        CmbParam.SelectedIndex = 1
        TxtValue.Text = ""

        TglFaktur.Value = Tgl1.Value
        TxtNoFaktur.Text = ""
        CmbKCust.SelectedIndex = -1
        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtAcc.Text = ""
        TxtAlamat.Text = ""
        TxtKota.Text = ""
        TglLahir.Value = Now.Date
        TxtHP.Text = ""

        CmbJenis.SelectedIndex = -1
        CmbMerk.SelectedIndex = -1
        TxtKdBarang.Text = ""
        TxtWarnaDial.Text = ""

        CmbJenisTali.Items.Clear()
        CmbJenisTali.Items.Add("Rantai")
        CmbJenisTali.Items.Add("Karet")
        CmbJenisTali.Items.Add("Kulit")
        CmbJenisTali.Items.Add("Parasut")
        CmbJenisTali.Items.Add("Keramik")
        CmbJenisTali.Items.Add("-")
        TxtWarnaTali.Text = ""
        CmbGaransi.SelectedIndex = -1
        TxtGaransi.Text = "0"

        CmbTeknisi.SelectedIndex = -1
        TxtKondisi.Text = ""
        TxtPermintaan.Text = ""

        TxtNamaBarang.Text = ""
        TxtScanBarang.Text = ""
        TxtKodeBarang.Text = ""
        TxtStockBarang.Text = "0"
        TxtHJualBarang.Text = "0"
        TxtJlhBarang.Text = "0"
        TxtDiskonBarang.Text = "0"
        TxtTotalBarang.Text = ""
        TxtUrut.Text = ""
        LJual.Items.Clear()
        LJual.Columns(0).Width = 319
        LJual.Columns(1).Width = 141
        LJual.Columns(2).Width = 111
        LJual.Columns(3).Width = 34
        LJual.Columns(4).Width = 62
        LJual.Columns(5).Width = 82
        LJual.Columns(6).Width = 0
        TxtSTBarang.Text = "0"
        TxtKodeJasa.Text = ""
        TxtKdJenis.Text = ""
        TxtHargaJasa.Text = "0"
        TxtJlhJasa.Text = "0"
        TxtDiskonJasa.Text = "0"
        TxtTotalJasa.Text = "0"
        LJasa.Columns(0).Width = 299
        LJasa.Columns(1).Width = 166
        LJasa.Columns(2).Width = 74
        LJasa.Columns(3).Width = 42
        LJasa.Columns(4).Width = 72
        LJasa.Columns(5).Width = 83
        LJasa.Columns(6).Width = 0
        LJasa.Items.Clear()

        ' CmbGCB keeps its groups and only its selection is cleared, while CmbCB is emptied.
        CmbGCB.SelectedIndex = -1
        CmbCB.Items.Clear()
        TxtCBJlh.Text = "0"
        TxtCharge.Text = "0"
        TxtTotal.Text = "0"
        LCB.Items.Clear()
        LCB.Columns(0).Width = 334
        LCB.Columns(1).Width = 126
        LCB.Columns(2).Width = 116
        LCB.Columns(3).Width = 102
        LCB.Columns(4).Width = 0
        LCB.Columns(5).Width = 0

        TxtSTJasa.Text = "0"
        TxtTBJ.Text = "0"
        TxtTDP.Text = "0"
        TxtTSisa.Text = "0"
        TxtGTotal.Text = "0"
    End Sub

    ''' <summary>
    ''' Enter (Chr(13)) moves along the filter controls. From ChkTgl it goes to Tgl1 when the date
    ''' filter is on; otherwise it skips to ChkParam.
    ''' </summary>
    Private Sub ChkTgl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            If Tgl1.Enabled = True Then
                Tgl1.Focus()
            Else
                ChkParam.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' From Tgl1, Enter goes to Tgl2 when it is enabled, else to ChkParam. Both pickers are enabled
    ''' together, so this normally reaches Tgl2.
    ''' </summary>
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            If Tgl2.Enabled = True Then
                Tgl2.Focus()
            Else
                ChkParam.Focus()
            End If
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkParam.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter goes to CmbParam when the parameter filter is on, otherwise straight to BtnCari. A
    ''' further Enter on the focused button clicks it and runs the search.
    ''' </summary>
    Private Sub ChkParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkParam.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbParam.Enabled = True Then
                CmbParam.Focus()
            Else
                BtnCari.Focus()
            End If
        End If
    End Sub

    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then
            If Not TxtValue.ReadOnly Then
                TxtValue.Focus()
            Else
                BtnCari.Focus()
            End If
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Lists orders for the current company and the stock owner xKodeSO that have selesai = 'Y', no
    ''' tgl_ambil and no batal, with the newest invoice first. If Tgl1 is later than Tgl2 while the
    ''' date filter is on, a warning is shown, both dates go back to today and no query runs.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If ChkTgl.Checked Then
            If Tgl1.Value > Tgl2.Value Then
                MessageBox.Show("Periode I tidak boleh lebih dari periode II!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Tgl1.Value = Now.Date
                Tgl2.Value = Now.Date
                Exit Sub
            End If
        End If

        OpenConn()
        SQL = "select a.no_faktur,a.tanggal,a.kode_customer,b.nama,a.kode_jenis,a.kode_merk,a.kode_barang,a.kondisi,a.permintaan,isnull(a.cetak_spk,0) as spk "
        SQL += "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_customer = b.kode_customer "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.selesai = 'Y' and a.tgl_ambil is null and "
        SQL += "a.kode_stock_owner = '" & xKodeSO & "' and a.batal is NULL "
        If ChkTgl.Checked Then
            ' The dates are sent as yyyy-MM-dd strings in a BETWEEN, so both end days are
            ' included.
            SQL += "and a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' "
        End If
        If ChkParam.Checked Then
            ' FindStringExact maps the text in the combo back to an item. When the text matches no
            ' item (-1), the parameter filter is silently dropped.
            Dim ParamIndex As Integer = CmbParam.FindStringExact(CmbParam.Text)
            If ParamIndex >= 0 Then
                Dim ParamKolom As String = CmbParam.Items(ParamIndex).ToString()
                If ParamIndex = 2 Then
                    ' Quotes in the search value are doubled, and the value is wrapped in %
                    ' wildcards. For example, Nama with value a'b adds "and b.Nama like '%a''b%'".
                    SQL += "and b." & ParamKolom & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
                Else
                    SQL += "and a." & ParamKolom & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
                End If
            End If
        End If
        SQL += "order by a.no_faktur desc"
        ' Old rows are cleared before the reader opens, so an empty result leaves an empty list.
        LService.Items.Clear()
        Using RdGen = Open(SQL, False)
            Do While RdGen.Read
                ' Subitems in order: date, "name [code]", "jenis|merk|barang", condition, request,
                ' and spk at index 6. The spk value comes from isnull(cetak_spk,0). Rows with "0"
                ' are light green and all others sky blue, and LService_Click reads the same
                ' subitem.
                Lv = LService.Items.Add(RdGen.Item("no_faktur"))
                Lv.SubItems.Add(Format(RdGen.Item("tanggal"), "yyyy-MM-dd"))
                Lv.SubItems.Add(RdGen.Item("nama") & " [" & RdGen.Item("kode_customer") & "]")
                Lv.SubItems.Add(RdGen.Item("kode_jenis") & "|" & RdGen.Item("kode_merk") & "|" & RdGen.Item("kode_barang"))
                Lv.SubItems.Add(RdGen.Item("kondisi"))
                Lv.SubItems.Add(RdGen.Item("permintaan"))
                Lv.SubItems.Add(RdGen.Item("spk"))
                If RdGen.Item("spk") = "0" Then
                    Lv.BackColor = Color.LightGreen
                Else
                    Lv.BackColor = Color.SkyBlue
                End If
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Unchecking resets both dates to local today (Now.Date), not to the server date that Kosong
    ''' uses.
    ''' </summary>
    Private Sub ChkTgl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkTgl.CheckedChanged
        If ChkTgl.Checked Then
            Tgl1.Enabled = True
            Tgl2.Enabled = True
        Else
            Tgl1.Enabled = False
            Tgl2.Enabled = False
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
        End If
    End Sub

    ''' <summary>
    ''' Unchecking clears the selection and the value. Kosong unchecks ChkParam before setting index
    ''' 1, so after a reset the default column survives even though the combo is disabled.
    ''' </summary>
    Private Sub ChkParam_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkParam.CheckedChanged
        If ChkParam.Checked Then
            CmbParam.Enabled = True
            TxtValue.ReadOnly = False
        Else
            CmbParam.Enabled = False
            TxtValue.ReadOnly = True
            CmbParam.SelectedIndex = -1
            TxtValue.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' With an empty list, a click does nothing. Subitem 6 is the spk flag: "0" only runs Kosong1,
    ''' so no order is loaded. Any other value copies the invoice number into TxtNoFaktur and calls
    ''' TxtNoFaktur_Leave directly, with LService as the sender, to load the order; the lookup lists
    ''' are then hidden.
    ''' </summary>
    Private Sub LService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LService.Click
        If LService.Items.Count = 0 Then Exit Sub

        If LService.FocusedItem.SubItems(6).Text = "0" Then
            Kosong1()
        Else
            Preview.Image = Nothing
            TxtNoFaktur.Text = LService.FocusedItem.Text
            Call TxtNoFaktur_Leave(LService, e)
            LCustomer.Visible = False
            LBarang.Visible = False
            LJasaCari.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter in the invoice field moves on to the customer category combo.
    ''' </summary>
    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKCust.Focus()
        End If
    End Sub
End Class
