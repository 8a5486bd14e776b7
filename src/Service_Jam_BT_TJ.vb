' Resets and drives a data-entry form that builds a service invoice made of up to five item rows
' plus a running total. KoSoNg does a full reset: it reloads the capture device list and the
' lookup combos from the database and proposes the next invoice number. KoSoNg1 clears the same
' fields without querying or renumbering. Enter-key handlers move focus through the fields in a
' fixed order that ends in ASK, which validates the item fields, checks the cost against a
' minimum, appends a LvJam row, copies its code into CmbId and recomputes TxtTotal.
' Double-clicking a LvJam row does the reverse, loading it back into the editors and removing it.
Imports System.Data.SqlClient
Imports System.Management


Partial Public Class Service_Jam_BT_TJ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Full reset of the form, including database lookups and a new invoice number. LoadDeviceList
    ''' runs first because the capture button states below depend on how many devices it added.
    ''' </summary>
    Private Sub KoSoNg()
        LoadDeviceList()
        ' With at least one device, the first is preselected. Otherwise a placeholder entry keeps
        ' the list from looking empty while BtnStart stays disabled.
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
        BtnStop.Enabled = False
        BtnCapture.Enabled = False

        BtnAdd.Enabled = False
        ' Users at level "3" cannot change the invoice date or number, so both keep the
        ' server-proposed values below.
        If UserLevel = "3" Then
            TglFaktur.Enabled = False
            TxtNoFaktur.Enabled = False
        End If
        ' The date comes from the server rather than the local clock, and it must be set before
        ' the next line because the invoice prefix is built from it.
        TglFaktur.Value = GetServerDate()
        ' Prefix is "SV" + xInitial + yyMMdd, and Get_Last_Number is filtered by company and by
        ' the first 10 characters equal to that prefix. "SV" (2) plus the date (6) is 8
        ' characters, so the 10-character filter lines up with the prefix only when xInitial is
        ' two characters long.
        TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & General_Class.Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
        RBNew.Checked = False
        RBOld.Checked = False
        RBNew.Enabled = True
        RBOld.Enabled = True
        GroupBox2.Visible = False
        LblID.Text = ""
        LblNoFak.Text = ""
        Switching(True)

        LvHeader.Columns(0).Width = 30
        LvHeader.Columns(1).Width = 130
        LvHeader.Columns(2).Width = 130
        LvHeader.Columns(3).Width = 50
        LvHeader.Columns(4).Width = 190
        LvHeader.Columns(5).Width = 90
        LvHeader.Columns(6).Width = 80
        LvHeader.Columns(7).Width = 250
        LvHeader.Columns(8).Width = 70
        ' A zero width hides the column while its subitem text stays available to code.
        LvHeader.Columns(9).Width = 0

        LvDetail.Columns(0).Width = 80
        LvDetail.Columns(1).Width = 80
        LvDetail.Columns(2).Width = 120
        LvDetail.Columns(3).Width = 120
        LvDetail.Columns(4).Width = 90
        LvDetail.Columns(5).Width = 90
        LvDetail.Columns(6).Width = 90
        LvDetail.Columns(7).Width = 180
        LvDetail.Columns(8).Width = 180
        LvDetail.Columns(9).Width = 80

        ' One connection serves all three lookup queries below and stays open until CloseConn at
        ' the end of this method.
        Call OpenConn()
        CmbKCust.Items.Clear()
        SQL = "select kode_kategori from kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' " & _
              "order by kode_kategori"
        Using Dr As SqlDataReader = Open(SQL, False)
            Do While Dr.Read
                CmbKCust.Items.Add(Dr("kode_kategori"))
            Loop
        End Using
        ' Index 1 is chosen when there are at least two customer categories. With fewer rows, the
        ' last available index (or none) is chosen instead.
        CmbKCust.SelectedIndex = Math.Min(1, CmbKCust.Items.Count - 1)
        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtHP.Text = ""
        TxtAcc.Text = ""

        CmbTeknisi.Items.Clear()
        SQL = "select kode_teknisi from teknisi where kode_perusahaan = '" & KodePerusahaan & "' " & _
              "order by kode_teknisi"
        Using Dr As SqlDataReader = Open(SQL, False)
            Do While Dr.Read
                CmbTeknisi.Items.Add(Dr("kode_teknisi"))
            Loop
        End Using
        ' No technician is preselected, so the user has to choose one explicitly.
        CmbTeknisi.SelectedIndex = -1
        TxtKet.Text = ""
        TxtKet.ReadOnly = False
        TabControl1.SelectedTab = TabPage1

        CmbJenis.Items.Clear()
        SQL = "select kode_jenis from jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' " & _
              "order by kode_jenis"
        Using Dr As SqlDataReader = Open(SQL, False)
            Do While Dr.Read
                CmbJenis.Items.Add(Dr("kode_jenis"))
            Loop
        End Using
        ' Brands depend on the chosen type, so CmbMerk is emptied next and is only filled again
        ' when a type is picked.
        CmbJenis.SelectedIndex = -1

        CmbMerk.Items.Clear()
        TxtMerkLain.Text = ""
        TxtKdBarang.Text = ""
        TxtWarnaDial.Text = ""

        ' This fixed option list is rebuilt on every reset. LvJam_DoubleClick matches these texts
        ' case-insensitively to reselect a row's value.
        CmbJenisTali.Items.Clear()
        CmbJenisTali.Items.Add("RANTAI")
        CmbJenisTali.Items.Add("KARET")
        CmbJenisTali.Items.Add("KULIT")
        CmbJenisTali.Items.Add("PARASUT")
        CmbJenisTali.Items.Add("KERAMIK")
        CmbJenisTali.Items.Add("RT FIBRE")
        CmbJenisTali.Items.Add("RT KERAMIK")
        CmbJenisTali.Items.Add("FIBRE")
        CmbJenisTali.Items.Add("KAYU")
        CmbJenisTali.Items.Add("-")
        TxtWarnaTali.Text = ""
        TxtKondisi.Text = ""
        TxtPermintaan.Text = ""
        ' ASK rejects a cost whose Val is 0, so this starting "0" forces the user to type a real
        ' cost.
        TxtBiayaService.Text = "0"
        LvJam.Items.Clear()
        LJual.Items.Clear()
        TxtTotal.Text = "0"

        TxtNamaBarang.Text = ""
        TxtScanBarang.Text = ""
        TxtKodeBarang.Text = ""
        TxtStockBarang.Text = "0"
        TxtHJualBarang.Text = "0"
        TxtJlhBarang.Text = "0"
        TxtDiskonBarang.Text = "0"
        TxtTotalBarang.Text = "0"
        TxtSTBarang.Text = "0"
        TxtSTJasa.Text = "0"
        ' CmbId mirrors the item codes of the LvJam rows. ASK adds to it and LvJam_DoubleClick
        ' removes from it.
        CmbId.Items.Clear()
        TxtHJualBarang.ReadOnly = True

        CmbGaransi.Items.Clear()
        ' Only the two options "0" and "24" exist, and "0" is the default.
        CmbGaransi.Items.Add("0")
        CmbGaransi.Items.Add("24")
        CmbGaransi.SelectedIndex = 0
        TglGaransi.Value = GetServerDate()
        TglGaransi.Enabled = False
        LvJam.Columns(0).Width = 70
        LvJam.Columns(1).Width = 120
        LvJam.Columns(2).Width = 150
        LvJam.Columns(3).Width = 80
        LvJam.Columns(4).Width = 80
        LvJam.Columns(5).Width = 80
        LvJam.Columns(6).Width = 300
        LvJam.Columns(7).Width = 300
        LvJam.Columns(8).Width = 80

        LJual.Columns(0).Width = 220
        LJual.Columns(1).Width = 125
        LJual.Columns(2).Width = 70
        LJual.Columns(3).Width = 30
        LJual.Columns(4).Width = 50
        LJual.Columns(5).Width = 70
        LJual.Columns(6).Width = 60
        LJual.Columns(7).Width = 120
        LJual.Columns(8).Width = 60
        LJual.Columns(9).Width = 80

        LBarang.Columns(0).Width = 60
        LBarang.Columns(1).Width = 75
        ' Columns 2 and 7 get 17 pixels more than their base widths.
        LBarang.Columns(2).Width = 105 + 17
        LBarang.Columns(3).Width = 72
        LBarang.Columns(4).Width = 131
        LBarang.Columns(5).Width = 77
        LBarang.Columns(6).Width = 77
        LBarang.Columns(7).Width = 38 + 17
        LBarang.Columns(8).Width = 79
        LBarang.Columns(9).Width = 0
        LBarang.Columns(10).Width = 0

        LvFoto.Items.Clear()
        ' The ampersand makes S the access key of the button.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        CmbJenis.Enabled = True
        CmbMerk.Enabled = True
        TxtMerkLain.Enabled = True
        TxtKdBarang.Enabled = True
        TxtWarnaDial.Enabled = True
        CmbJenisTali.Enabled = True
        TxtWarnaTali.Enabled = True
        TxtKondisi.Enabled = True
        TxtPermintaan.Enabled = True
        LvJam.Enabled = True
        ' These suggestion lists stay hidden until other handlers show them.
        LCustomer.Visible = False
        LBarang.Visible = False
        LvKet.Visible = False
        Pic1.Image = Nothing

        ' Closes the connection opened before the lookup queries.
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Lighter reset that reuses the lookup items already loaded by KoSoNg and only resets
    ''' selections and text. It does not touch the device list, the invoice number, the date values,
    ''' picCapture, Preview or Pic1.
    ''' </summary>
    Private Sub KoSoNg1()
        ' This lock differs from KoSoNg: every level except "1" loses date editing here, and
        ' TxtNoFaktur is left as it is.
        If UserLevel <> "1" Then
            TglFaktur.Enabled = False
        End If

        RBNew.Checked = False
        RBOld.Checked = False
        RBNew.Enabled = True
        RBOld.Enabled = True
        GroupBox2.Visible = False
        LblID.Text = ""
        LblNoFak.Text = ""

        LvHeader.Columns(0).Width = 30
        LvHeader.Columns(1).Width = 130
        LvHeader.Columns(2).Width = 130
        LvHeader.Columns(3).Width = 50
        LvHeader.Columns(4).Width = 190
        LvHeader.Columns(5).Width = 90
        LvHeader.Columns(6).Width = 80
        LvHeader.Columns(7).Width = 250
        LvHeader.Columns(8).Width = 70
        LvHeader.Columns(9).Width = 0

        LvDetail.Columns(0).Width = 80
        LvDetail.Columns(1).Width = 80
        LvDetail.Columns(2).Width = 120
        LvDetail.Columns(3).Width = 120
        LvDetail.Columns(4).Width = 90
        LvDetail.Columns(5).Width = 90
        LvDetail.Columns(6).Width = 90
        LvDetail.Columns(7).Width = 180
        LvDetail.Columns(8).Width = 180
        LvDetail.Columns(9).Width = 80

        ' Works only on the CmbKCust items loaded by an earlier KoSoNg. With no items, Min(1, -1)
        ' gives -1 and clears the selection.
        CmbKCust.SelectedIndex = Math.Min(1, CmbKCust.Items.Count - 1)
        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtHP.Text = ""
        TxtAcc.Text = ""
        CmbTeknisi.SelectedIndex = -1
        TxtKet.Text = ""
        TxtKet.ReadOnly = False
        TabControl1.SelectedTab = TabPage1
        CmbJenis.SelectedIndex = -1
        CmbMerk.Items.Clear()
        TxtMerkLain.Text = ""
        TxtKdBarang.Text = ""
        TxtWarnaDial.Text = ""
        CmbJenisTali.Items.Clear()
        CmbJenisTali.Items.Add("RANTAI")
        CmbJenisTali.Items.Add("KARET")
        CmbJenisTali.Items.Add("KULIT")
        CmbJenisTali.Items.Add("PARASUT")
        CmbJenisTali.Items.Add("KERAMIK")
        CmbJenisTali.Items.Add("RT FIBRE")
        CmbJenisTali.Items.Add("RT KERAMIK")
        CmbJenisTali.Items.Add("FIBRE")
        CmbJenisTali.Items.Add("KAYU")
        CmbJenisTali.Items.Add("-")
        TxtWarnaTali.Text = ""
        TxtKondisi.Text = ""
        TxtPermintaan.Text = ""
        TxtBiayaService.Text = "0"
        LvJam.Items.Clear()
        LJual.Items.Clear()
        TxtTotal.Text = "0"

        TxtNamaBarang.Text = ""
        TxtScanBarang.Text = ""
        TxtKodeBarang.Text = ""
        TxtStockBarang.Text = "0"
        TxtHJualBarang.Text = "0"
        TxtJlhBarang.Text = "0"
        TxtDiskonBarang.Text = "0"
        TxtTotalBarang.Text = "0"
        TxtSTBarang.Text = "0"
        TxtSTJasa.Text = "0"
        CmbId.Items.Clear()
        TxtHJualBarang.ReadOnly = True

        CmbGaransi.Items.Clear()
        CmbGaransi.Items.Add("0")
        CmbGaransi.Items.Add("24")
        ' TglGaransi keeps its current value and enabled state, unlike in KoSoNg.
        CmbGaransi.SelectedIndex = 0

        LvJam.Columns(0).Width = 70
        LvJam.Columns(1).Width = 120
        LvJam.Columns(2).Width = 150
        LvJam.Columns(3).Width = 80
        LvJam.Columns(4).Width = 80
        LvJam.Columns(5).Width = 80
        LvJam.Columns(6).Width = 300
        LvJam.Columns(7).Width = 300
        LvJam.Columns(8).Width = 80

        LJual.Columns(0).Width = 220
        LJual.Columns(1).Width = 125
        LJual.Columns(2).Width = 70
        LJual.Columns(3).Width = 30
        LJual.Columns(4).Width = 50
        LJual.Columns(5).Width = 70
        LJual.Columns(6).Width = 60
        LJual.Columns(7).Width = 120
        LJual.Columns(8).Width = 60
        LJual.Columns(9).Width = 80

        LBarang.Columns(0).Width = 60
        LBarang.Columns(1).Width = 75
        LBarang.Columns(2).Width = 105 + 17
        LBarang.Columns(3).Width = 72
        LBarang.Columns(4).Width = 131
        LBarang.Columns(5).Width = 77
        LBarang.Columns(6).Width = 77
        LBarang.Columns(7).Width = 38 + 17
        LBarang.Columns(8).Width = 79
        LBarang.Columns(9).Width = 0
        LBarang.Columns(10).Width = 0

        LvFoto.Items.Clear()
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        CmbJenis.Enabled = True
        CmbMerk.Enabled = True
        TxtMerkLain.Enabled = True
        TxtKdBarang.Enabled = True
        TxtWarnaDial.Enabled = True
        CmbJenisTali.Enabled = True
        TxtWarnaTali.Enabled = True
        TxtKondisi.Enabled = True
        TxtPermintaan.Enabled = True
        LvJam.Enabled = True
        LCustomer.Visible = False
        LBarang.Visible = False
        LvKet.Visible = False

    End Sub

    ''' <summary>
    ''' Enter (Chr 13) moves focus through the header fields: TglFaktur, then TxtNoFaktur, then
    ''' RBOld, then CmbKCust, then TxtNamaCust, then TxtHP.
    ''' </summary>
    Private Sub TglFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNoFaktur.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter goes to RBOld and skips RBNew.
    ''' </summary>
    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            RBOld.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Either radio button continues to CmbKCust.
    ''' </summary>
    Private Sub RBNew_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RBNew.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKCust.Focus()
        End If
    End Sub

    Private Sub RBOld_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RBOld.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKCust.Focus()
        End If
    End Sub

    Private Sub CmbKCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKCust.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNamaCust.Focus()
        End If
    End Sub

    Private Sub CmbTeknisi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTeknisi.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The Down arrow moves focus into the LvKet suggestion list.
    ''' </summary>
    Private Sub TxtKet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKet.KeyDown
        If e.KeyCode = Keys.Down Then LvKet.Focus()
    End Sub

    ''' <summary>
    ''' On Enter the Leave logic runs right away, before focus moves, and then the suggestions are
    ''' hidden and entry continues on the item fields.
    ''' </summary>
    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            TabControl1.SelectedTab = TabPage1
            TxtKet_Leave(TxtKet, e)
            LvKet.Visible = False
            CmbJenis.Focus()
        End If
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbMerk.Focus()
        End If
    End Sub

    Private Sub CmbMerk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbMerk.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtMerkLain.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is the "Merk Lain" entry that CmbJenis_SelectedIndexChanged always adds first. Only
    ''' that choice allows free text; any other brand clears TxtMerkLain and makes it read-only.
    ''' </summary>
    Private Sub CmbMerk_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbMerk.SelectedIndexChanged
        If CmbMerk.SelectedIndex = 0 Then
            TxtMerkLain.ReadOnly = False
        Else
            TxtMerkLain.ReadOnly = True : TxtMerkLain.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Each change of type rebuilds the brand list for that type, with quotes in the type text
    ''' doubled for the SQL literal. "Merk Lain" is inserted before the database brands so that it
    ''' sits at index 0.
    ''' </summary>
    Private Sub CmbJenis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJenis.SelectedIndexChanged
        OpenConn()
        CmbMerk.Items.Clear()
        CmbMerk.Items.Add("Merk Lain")
        SQL = "select kode_merk from merk_barang where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & Replace(CmbJenis.Text, "'", "''") & "' " & _
              "order by kode_merk"
        Using Dr As SqlDataReader = Open(SQL, False)
            Do While Dr.Read
                CmbMerk.Items.Add(Dr("kode_merk"))
            Loop
        End Using
        ' No brand is preselected, so ASK requires an explicit choice.
        CmbMerk.SelectedIndex = -1
    End Sub

    Private Sub TxtMerkLain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMerkLain.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdBarang.Focus()
        End If
    End Sub

    ''' <summary>
    ''' When TxtWarnaDial is disabled, Enter here skips the rest of the chain and submits the item
    ''' through ASK.
    ''' </summary>
    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtWarnaDial.Enabled Then
                TxtWarnaDial.Focus()
            Else
                ASK()
            End If
        End If
    End Sub

    Private Sub TxtWarnaDial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtWarnaDial.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenisTali.Focus()
        End If
    End Sub

    Private Sub CmbJenisTali_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenisTali.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtWarnaTali.Focus()
        End If
    End Sub

    Private Sub TxtWarnaTali_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtWarnaTali.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKondisi.Focus()
        End If
    End Sub

    Private Sub TxtKondisi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKondisi.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPermintaan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The Enter chain for item fields ends at TxtBiayaService.
    ''' </summary>
    Private Sub TxtPermintaan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPermintaan.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtBiayaService.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Validates the item fields in order and appends one LvJam row. On any failure it shows a
    ''' message, focuses the offending field and exits without changing LvJam, CmbId or TxtTotal.
    ''' </summary>
    Private Sub ASK()
        ' At most five rows are allowed. With five already present, focus moves to the second tab.
        If LvJam.Items.Count >= 5 Then
            MessageBox.Show("Identitas jam yang diinput hanya bisa 5 item!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TabControl1.SelectedTab = TabPage2
            TxtKodeBarang.Focus()
            Exit Sub
        End If
        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbJenis.Focus()
            Exit Sub
        End If
        If CmbMerk.SelectedIndex = -1 Then
            MessageBox.Show("Merk barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbMerk.Focus()
            Exit Sub
        End If
        ' "Merk Lain" only needs free text in TxtMerkLain. A listed brand instead requires both an
        ' item code and cost text.
        If CmbMerk.SelectedIndex = 0 Then
            If TxtMerkLain.Text.Trim.Length = 0 Then
                MessageBox.Show("Merk lain harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtMerkLain.Focus()
                Exit Sub
            End If
        Else
            If TxtKdBarang.Text.Trim.Length = 0 Then
                MessageBox.Show("Kode barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKdBarang.Focus()
                Exit Sub
            End If
            If TxtBiayaService.Text.Trim.Length = 0 Then
                MessageBox.Show("Biaya service harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtBiayaService.Focus()
                Exit Sub
            End If
        End If
        ' Val returns 0 for blank or non-numeric text as well as for "0", so any such cost is
        ' rejected here.
        If Val(TxtBiayaService.Text) = 0 Then
            MessageBox.Show("Keterangan service harus diisi dulu!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKet.Focus()
            Exit Sub
        End If
        ' Duplicate codes are matched trimmed and case-insensitive, so "ab12 " collides with
        ' "AB12". Two "Merk Lain" rows with empty codes also collide.
        For I = 0 To LvJam.Items.Count - 1
            If LvJam.Items(I).SubItems(2).Text.Trim.ToUpper = TxtKdBarang.Text.Trim.ToUpper Then
                MessageBox.Show("Kode barang sudah anda masukkan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKdBarang.Focus()
                Exit Sub
            End If
        Next

        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan service harus diisi terlebih dahulu!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKet.Focus()
            Exit Sub
        End If

        ' If TxtKet matches a description row for this company, the cost must be at least its
        ' harga_minimum; for example, a minimum of 50000 rejects a cost of 40000. No matching row
        ' means no minimum applies.
        OpenConn()
        SQL = "Select harga_minimum from keterangan_service where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "keterangan = '" & Replace(TxtKet.Text, "'", "''") & "'"
        Using Dr As SqlDataReader = Open(SQL, False)
            If Dr.Read Then
                If Val(TxtBiayaService.Text) < Dr("harga_minimum") Then
                    MessageBox.Show("Biaya service tidak boleh kurang dari biaya minimum!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtBiayaService.Focus()
                    ' The reader and connection are closed before the early exit, because the
                    ' CloseConn after the Using block is skipped.
                    Dr.Close()
                    CloseConn()
                    Exit Sub
                End If
            End If
        End Using
        CloseConn()

        ' Row layout is column 0 type, 1 brand, 2 code, 3 to 7 descriptive fields and 8 cost. It
        ' matches the nine LvJam columns sized in KoSoNg and the indexes read by
        ' LvJam_DoubleClick.
        Lv = LvJam.Items.Add(CmbJenis.Text)
        If CmbMerk.SelectedIndex = 0 Then
            Lv.SubItems.Add(TxtMerkLain.Text.Trim.ToUpper)
        Else
            Lv.SubItems.Add(CmbMerk.Text)
        End If
        Lv.SubItems.Add(TxtKdBarang.Text.Trim.ToUpper)
        Lv.SubItems.Add(TxtWarnaDial.Text.Trim.ToUpper)
        Lv.SubItems.Add(CmbJenisTali.Text)
        Lv.SubItems.Add(TxtWarnaTali.Text.Trim.ToUpper)
        Lv.SubItems.Add(TxtKondisi.Text.Trim.ToUpper)
        Lv.SubItems.Add(TxtPermintaan.Text.Trim.ToUpper)
        Lv.SubItems.Add(TxtBiayaService.Text)
        CmbId.Items.Add(TxtKdBarang.Text.Trim.ToUpper)

        ' The total is recomputed from every row's column 8, passed through ChangeDotToNothing,
        ' rather than adjusted by the new amount. It is shown with no decimals and with group
        ' separators.
        Dim hitung As Double = 0
        For i = 0 To LvJam.Items.Count - 1
            hitung = hitung + ChangeDotToNothing(LvJam.Items(i).SubItems(8).Text)
        Next
        TxtTotal.Text = Format(hitung, "N0")

        CmbJenis.SelectedIndex = -1
        CmbMerk.SelectedIndex = -1
        TxtMerkLain.Text = ""
        TxtKdBarang.Text = ""
        TxtWarnaDial.Text = ""
        CmbJenisTali.SelectedIndex = -1
        TxtWarnaTali.Text = ""
        TxtKondisi.Text = ""
        TxtPermintaan.Text = ""
        ' After the first item the description is locked, so later items reuse the same TxtKet
        ' value until a reset.
        TxtKet.ReadOnly = True
        ' The cost is cleared to an empty string here, not "0" as in the resets.
        TxtBiayaService.Text = ""

        Dim msg As String = ""
        ' Yes returns to the type field for another item. No jumps to the second tab and the
        ' total.
        msg = MessageBox.Show("Input data jam lain?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If msg = vbYes Then
            CmbJenis.Focus()
        Else
            TabControl1.SelectedTab = TabPage2
            TxtTotal.Focus()
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Full reset, then focus moves to the existing-customer option.
    ''' </summary>
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        KoSoNg()
        RBOld.Focus()
    End Sub

    ''' <summary>
    ''' Edits a row by loading the focused item back into the editors and then removing it from
    ''' LvJam and CmbId.
    ''' </summary>
    Private Sub LvJam_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvJam.DoubleClick
        If LvJam.Items.Count = 0 Then Exit Sub

        ' Selecting the type fires CmbJenis_SelectedIndexChanged, which rebuilds CmbMerk. This
        ' must happen before the brand matching below.
        For i = 0 To CmbJenis.Items.Count - 1
            If CmbJenis.Items(i).ToString.ToUpper = LvJam.FocusedItem.Text.ToUpper Then
                CmbJenis.SelectedIndex = i : Exit For
            End If
        Next

        ' msg1 gets "0" for each non-matching brand and "1" at a match. For example, with items
        ' [Merk Lain, A, B], brand "B" yields "001" and "X" yields "000", which falls back to
        ' index 0 with the text in TxtMerkLain.
        Dim msg1 As String = ""
        For i = 0 To CmbMerk.Items.Count - 1
            If CmbMerk.Items(i).ToString.ToUpper = LvJam.FocusedItem.SubItems(1).Text.ToUpper Then
                CmbMerk.SelectedIndex = i : msg1 = msg1 & "1" : Exit For
            Else
                msg1 = msg1 & "0"
            End If
        Next

        If InStr(msg1, "1", CompareMethod.Text) = 0 Then
            CmbMerk.SelectedIndex = 0 : TxtMerkLain.Text = LvJam.FocusedItem.SubItems(1).Text.ToUpper
        End If

        TxtKdBarang.Text = LvJam.FocusedItem.SubItems(2).Text.ToUpper
        TxtWarnaDial.Text = LvJam.FocusedItem.SubItems(3).Text.ToUpper

        For i = 0 To CmbJenisTali.Items.Count - 1
            If CmbJenisTali.Items(i).ToString.ToUpper = LvJam.FocusedItem.SubItems(4).Text.ToUpper Then
                CmbJenisTali.SelectedIndex = i : Exit For
            End If
        Next

        TxtWarnaTali.Text = LvJam.FocusedItem.SubItems(5).Text.ToUpper
        TxtKondisi.Text = LvJam.FocusedItem.SubItems(6).Text.ToUpper
        TxtPermintaan.Text = LvJam.FocusedItem.SubItems(7).Text.ToUpper

        TxtBiayaService.Text = ChangeDotToNothing(LvJam.FocusedItem.SubItems(8).Text.ToUpper)
        ' The row is removed only after all its values are copied, and TxtKdBarang now holds the
        ' code used for the CmbId cleanup.
        LvJam.FocusedItem.Remove()

        ' Removes one matching code, compared trimmed and case-insensitive, scanning backward so
        ' that RemoveAt does not shift unvisited indexes.
        For i = CmbId.Items.Count - 1 To 0 Step -1
            If TxtKdBarang.Text.Trim.ToUpper = CmbId.Items(i).ToString.Trim.ToUpper Then
                CmbId.Items.RemoveAt(i) : Exit For
            End If
        Next
        CmbJenis.Focus()
    End Sub

    ''' <summary>
    ''' The Down arrow moves focus into the LCustomer suggestion list.
    ''' </summary>
    Private Sub TxtNamaCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaCust.KeyDown
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtNamaCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaCust.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHP.Focus()
        End If
        ' Single quotes (Chr 39) are swallowed by replacing them with Chr(0), so a typed name
        ' cannot contain one.
        If e.KeyChar = Chr(39) Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' Acts only when RBOld is checked. A blank name is normalized and hides LCustomer, then the
    ''' customer-code Leave logic runs with TxtNamaCust as sender.
    ''' </summary>
    Private Sub TxtNamaCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.Leave
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub

        If TxtNamaCust.Text.Trim.Length = 0 Then TxtNamaCust.Text = "" : LCustomer.Visible = False
        TxtKdCust_Leave(TxtNamaCust, e)
    End Sub

End Class
