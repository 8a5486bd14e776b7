' Drives a data-entry form for a watch service invoice: the service type, the customer, the
' technician, the watches handed in, and the down-payment methods. The invoice number and all
' combo-box lookups are prepared by KoSoNg, which runs on load and again on refresh. Enter-key
' handlers move focus field by field through the tabs. ASK turns the watch fields into rows of
' LvJam, and TxtCBJlh's Enter handler turns payment fields into rows of LCB. HitungAll recomputes
' the remaining balance and the payment total from those rows. The service type chosen in CmbJT
' decides which watch fields are enabled, which ones ASK requires, and where focus goes after
' payment.
Imports IxsaDex.General_Module
Imports IxsaDex.General_Class
Imports System.Data.SqlClient

Partial Public Class Service_Jam_AAAA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by ASK and the payment handler to hold the ListView row just added, so that its
    ''' sub-items can be appended column by column.
    ''' </summary>
    Dim Lv As ListViewItem

    ''' <summary>
    ''' Pins the customer label at a fixed spot, (451, 82). KoSoNg hides it and resets every field,
    ''' and then focus starts on the service type.
    ''' </summary>
    Private Sub Service_Jam_NT_1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim xLoc As New Point
        xLoc.X = 451
        xLoc.Y = 82
        LCustomer.Location = xLoc

        ' Stretching makes the capture and preview images fill their boxes whatever the source
        ' resolution.
        picCapture.SizeMode = PictureBoxSizeMode.StretchImage
        Preview.SizeMode = PictureBoxSizeMode.StretchImage

        ' The same reset is reused by BtnRefresh, so anything added to the initial state belongs
        ' in KoSoNg rather than here.
        KoSoNg()
        CmbJT.Focus()
    End Sub
    ''' <summary>
    ''' Resets the whole form to an empty invoice. It reloads devices and lookup lists, builds a
    ''' fresh invoice number, clears the watch and payment lists, and re-enables every watch field.
    ''' </summary>
    Private Sub KoSoNg()

        ' When LoadDeviceList finds no device, a placeholder text is added as the only list entry
        ' and Start stays disabled, so capture cannot begin.
        LoadDeviceList()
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
        ' Stop, Capture and Add all start disabled, so a capture session has to begin with Start.
        BtnStop.Enabled = False
        BtnCapture.Enabled = False
        BtnAdd.Enabled = False

        '---{ GENERAL }---
        TglFaktur.Value = GetServerDate()
        ' The number is "SV", then xInitial, then the invoice date as six digits (yyMMdd), then
        ' the result of Get_Last_Number. That result is scoped to this company and to rows whose
        ' first 10 characters equal the same prefix. The prefix is 10 characters long only when
        ' xInitial has two characters.
        TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
        CmbJT.Items.Clear()

        CmbJT.Items.Add("Service Cepat")
        CmbJT.Items.Add("Service Ganti Baterai atau Tali Jam")
        CmbJT.Items.Add("Service Tinggal")

        RBNew.Checked = False
        RBOld.Checked = False

        ' One connection is opened for all the lookup queries below and closed at the end of this
        ' method. Each reader is disposed by its Using block before the next query reuses SQL.
        OpenConn()
        CmbKCust.Items.Clear()
        SQL = "select kode_kategori from kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' order by kode_kategori"
        Using read As SqlDataReader = Open(SQL, False)
            While read.Read
                CmbKCust.Items.Add(read.Item("kode_kategori"))
            End While
        End Using
        ' With two or more categories the second one (index 1) is preselected; with zero or one,
        ' nothing is selected.
        If CmbKCust.Items.Count > 1 Then CmbKCust.SelectedIndex = 1 Else CmbKCust.SelectedIndex = -1
        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtHP.Text = ""
        TxtAcc.Text = ""

        CmbTeknisi.Items.Clear()
        SQL = "select kode_teknisi from teknisi where kode_perusahaan = '" & KodePerusahaan & "' order by kode_teknisi"
        Using read As SqlDataReader = Open(SQL, False)
            While read.Read
                CmbTeknisi.Items.Add(read.Item("kode_teknisi"))
            End While
        End Using
        CmbTeknisi.SelectedIndex = -1
        TxtKet.Text = ""
        TabControl1.SelectedTab = TabPage1

        '---{ DATA BARANG }---
        CmbJenis.Items.Clear()
        SQL = "select kode_jenis from jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' order by kode_jenis"
        Using read As SqlDataReader = Open(SQL, False)
            While read.Read
                CmbJenis.Items.Add(read.Item("kode_jenis"))
            End While
        End Using
        CmbJenis.SelectedIndex = -1

        ' Brands depend on the chosen item type, so the list is left empty here and refilled by
        ' CmbJenis_SelectedIndexChanged.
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
        CmbJenisTali.Items.Add("-")
        TxtWarnaTali.Text = ""
        TxtKondisi.Text = ""
        TxtPermintaan.Text = ""

        ' The three money boxes are reset to "0" rather than blank, so HitungAll and the
        ' validation in TxtCBJlh_KeyPress read a number.
        LvJam.Items.Clear()

        TxtTBJ.Text = "0"
        TxtTDP.Text = "0"
        TxtTSisa.Text = "0"

        '---{ CARA BAYAR }---
        CmbGCB.Items.Clear()
        SQL = "Select kode_group from cara_bayar_group where kode_perusahaan = '" & KodePerusahaan & "' order by kode_group"
        Using read As SqlDataReader = Open(SQL, False)
            While read.Read
                CmbGCB.Items.Add(read.Item("kode_group"))
            End While
        End Using
        ' The payment-method list is not filled here; it stays empty until filled elsewhere after
        ' a group is picked.
        CmbCB.Items.Clear()

        TxtCBJlh.Text = "0"
        TxtCharge.Text = "0"
        TxtTotal.Text = "0"
        LCB.Items.Clear()

        ' The ampersand marks S as the Alt-key mnemonic of the save button.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False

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

        ' The customer label is only shown by other code, so a reset hides it again.
        LCustomer.Visible = False

        CloseConn()
    End Sub

    ''' <summary>
    ''' This and the following KeyPress handlers form an Enter-key chain (character 13) that moves
    ''' focus through the fields in entry order.
    ''' </summary>
    Private Sub TglFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNoFaktur.Focus()
        End If
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJT.Focus()
        End If
    End Sub

    Private Sub CmbJT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJT.KeyPress
        If e.KeyChar = Chr(13) Then
            RBNew.Focus()
        End If
    End Sub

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
    ''' Which tab comes next depends on whether CmbJT_SelectedIndexChanged left the watch fields
    ''' enabled. For "Service Cepat" they are disabled, so Enter jumps straight to the cost fields
    ''' on TabPage2.
    ''' </summary>
    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbJenis.Enabled = True Then
                TabControl1.SelectedTab = TabPage1
                CmbJenis.Focus()
            Else
                TabControl1.SelectedTab = TabPage2
                TxtTBJ.Focus()
            End If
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
    ''' Index 0 is always the "Merk Lain" entry that CmbJenis_SelectedIndexChanged puts first. Only
    ''' then is free-text brand entry allowed; any other choice clears and locks it.
    ''' </summary>
    Private Sub CmbMerk_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbMerk.SelectedIndexChanged
        If CmbMerk.SelectedIndex = 0 Then
            TxtMerkLain.ReadOnly = False
        Else
            TxtMerkLain.ReadOnly = True
            TxtMerkLain.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the brand list for the chosen item type. "Merk Lain" is kept at index 0 so that the
    ''' index checks in ASK and CmbMerk_SelectedIndexChanged keep their meaning.
    ''' </summary>
    Private Sub CmbJenis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJenis.SelectedIndexChanged
        OpenConn()
        CmbMerk.Items.Clear()
        ' Quotes in the type name are doubled before being placed inside the SQL literal.
        CmbMerk.Items.Add("Merk Lain")
        SQL = "select kode_merk from merk_barang where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & CmbJenis.Text.Replace("'", "''") & "' order by kode_merk"
        Using read As SqlDataReader = Open(SQL, False)
            While read.Read
                CmbMerk.Items.Add(read.Item("kode_merk"))
            End While
        End Using
        ' Clearing the selection forces a new brand choice after every type change, so a brand
        ' from another type cannot carry over.
        CmbMerk.SelectedIndex = -1
    End Sub

    Private Sub TxtMerkLain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMerkLain.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdBarang.Focus()
        End If
    End Sub

    ''' <summary>
    ''' For "Service Ganti Baterai atau Tali Jam" the dial-colour box is disabled. Enter on the item
    ''' code then adds the watch row directly through ASK instead of moving on.
    ''' </summary>
    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtWarnaDial.Enabled = True Then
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

    Private Sub TxtPermintaan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPermintaan.KeyPress
        If e.KeyChar = Chr(13) Then
            ASK()
        End If
    End Sub

    ''' <summary>
    ''' Validates the watch fields for the current service type, appends one row to LvJam, clears
    ''' the fields, and asks whether another watch follows. Case 0 does nothing, because that
    ''' service type takes no watch rows.
    ''' </summary>
    Private Sub ASK()
        Dim xx As String = ""
        Select Case CmbJT.SelectedIndex
            Case 0 'Service Cepat

            ' For type 1 the checks form one ElseIf chain. When "Merk Lain" is chosen and its text
            ' is filled, the chain ends there, so the item-code check is reached only for a listed
            ' brand.
            Case 1 'Service Ganti Baterai atau Tali Jam
                If CmbJenis.SelectedIndex = -1 Then
                    MessageBox.Show("Jenis barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbJenis.Focus()
                    Exit Sub
                ElseIf CmbMerk.SelectedIndex = -1 Then
                    MessageBox.Show("Merk barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbMerk.Focus()
                    Exit Sub
                ElseIf CmbMerk.SelectedIndex = 0 Then
                    If TxtMerkLain.Text.Trim.Length = 0 Then
                        MessageBox.Show("Merk lain harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        TxtMerkLain.Focus()
                        Exit Sub
                    End If
                ElseIf TxtKdBarang.Text.Trim.Length = 0 Then
                    MessageBox.Show("Kode barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtKdBarang.Focus()
                    Exit Sub
                End If

                ' LvJam columns in order: type, brand (the free text when index 0 is chosen), item
                ' code, dial colour, strap type, strap colour, condition, and request. For type 1
                ' the disabled fields are still read, which gives empty strings for the cleared
                ' ones.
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

                ' Fields are cleared after the row is built, so the next watch starts blank. The
                ' brand list itself stays loaded until the type changes.
                CmbJenis.SelectedIndex = -1
                CmbMerk.SelectedIndex = -1
                TxtMerkLain.Text = ""
                TxtKdBarang.Text = ""
                TxtWarnaDial.Text = ""
                CmbJenisTali.SelectedIndex = -1
                TxtWarnaTali.Text = ""
                TxtKondisi.Text = ""
                TxtPermintaan.Text = ""

                ' Yes returns to the type field for another watch; No moves to the cost tab.
                xx = MessageBox.Show("Input data jam lain?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If xx = vbYes Then
                    CmbJenis.Focus()
                Else
                    TabControl1.SelectedTab = TabPage2
                    TxtTBJ.Focus()
                End If

            ' "Service Tinggal" requires every watch field, with one exception: the item code may
            ' be left blank when the brand is "Merk Lain".
            Case 2 'Service Tinggal
                If CmbJenis.SelectedIndex = -1 Then
                    MessageBox.Show("Jenis barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbJenis.Focus()
                    Exit Sub
                ElseIf CmbMerk.SelectedIndex = -1 Then
                    MessageBox.Show("Merk barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbMerk.Focus()
                    Exit Sub
                ElseIf CmbMerk.SelectedIndex = 0 And TxtMerkLain.Text.Trim.Length = 0 Then
                    MessageBox.Show("Merk lain harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtMerkLain.Focus()
                    Exit Sub
                Else
                    ' VB's And evaluates both sides here, which is harmless because both are
                    ' simple reads.
                    If CmbMerk.SelectedIndex <> 0 And TxtKdBarang.Text.Trim.Length = 0 Then
                        MessageBox.Show("Kode barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        TxtKdBarang.Focus()
                        Exit Sub
                    ElseIf TxtWarnaDial.Text.Trim.Length = 0 Then
                        MessageBox.Show("Warna dial harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        TxtWarnaDial.Focus()
                        Exit Sub
                    ElseIf CmbJenisTali.SelectedIndex = -1 Then
                        MessageBox.Show("Jenis tali barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        CmbJenisTali.Focus()
                        Exit Sub
                    ElseIf TxtWarnaTali.Text.Trim.Length = 0 Then
                        MessageBox.Show("Warna tali harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        TxtWarnaTali.Focus()
                        Exit Sub
                    ElseIf TxtKondisi.Text.Trim.Length = 0 Then
                        MessageBox.Show("Kondisi barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        TxtKondisi.Focus()
                        Exit Sub
                    ElseIf TxtPermintaan.Text.Trim.Length = 0 Then
                        MessageBox.Show("Permintaan service harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        TxtPermintaan.Focus()
                        Exit Sub
                    End If
                End If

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

                CmbJenis.SelectedIndex = -1
                CmbMerk.SelectedIndex = -1
                TxtMerkLain.Text = ""
                TxtKdBarang.Text = ""
                TxtWarnaDial.Text = ""
                CmbJenisTali.SelectedIndex = -1
                TxtWarnaTali.Text = ""
                TxtKondisi.Text = ""
                TxtPermintaan.Text = ""

                xx = MessageBox.Show("Input data jam lain?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If xx = vbYes Then
                    CmbJenis.Focus()
                Else
                    TabControl1.SelectedTab = TabPage2
                    TxtTBJ.Focus()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Everything is re-enabled first so that switching between types never leaves fields disabled
    ''' from the previous choice. Each case then disables what that type does not use.
    ''' </summary>
    Private Sub CmbJT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJT.SelectedIndexChanged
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

        ' For example, index 1 keeps type, brand, free-text brand, item code and the list enabled,
        ' while colour, strap, condition and request stay disabled. Index 0 disables all of them,
        ' including LvJam.
        Select Case CmbJT.SelectedIndex
            Case 0 'Service Cepat
                CmbJenis.Enabled = False
                CmbMerk.Enabled = False
                TxtMerkLain.Enabled = False
                TxtKdBarang.Enabled = False
                TxtWarnaDial.Enabled = False
                CmbJenisTali.Enabled = False
                TxtWarnaTali.Enabled = False
                TxtKondisi.Enabled = False
                TxtPermintaan.Enabled = False
                LvJam.Enabled = False
            Case 1 'Service Ganti Baterai atau Tali Jam
                CmbJenis.Enabled = True
                CmbMerk.Enabled = True
                TxtMerkLain.Enabled = True
                TxtKdBarang.Enabled = True
                TxtWarnaDial.Enabled = False
                CmbJenisTali.Enabled = False
                TxtWarnaTali.Enabled = False
                TxtKondisi.Enabled = False
                TxtPermintaan.Enabled = False
                LvJam.Enabled = True
            ' Type 2 needs every watch field, so nothing is disabled after the blanket enable
            ' above.
            Case 2 'Service Tinggal

        End Select
    End Sub

    ''' <summary>
    ''' Enter moves on to the down payment; other keys are filtered below.
    ''' </summary>
    Private Sub TxtTBJ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTBJ.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtTDP.Focus()
        End If
        ' Only the digits 0 to 9 and backspace pass; any other character is replaced before it
        ' reaches the box.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtTDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTDP.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbGCB.Focus()
        End If
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub CmbGCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGCB.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbCB.Focus()
        End If
    End Sub

    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtCBJlh.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter first validates the cost and payment inputs. It then rejects a duplicate method or an
    ''' overpayment, adds the method as an LCB row, and recomputes the totals.
    ''' </summary>
    Private Sub TxtCBJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCBJlh.KeyPress
        If e.KeyChar = Chr(13) Then
            '-----{ TOTAL BIAYA JAM }-----
            If TxtTBJ.Text.Trim.Length = 0 Or Val(TxtTBJ.Text) = 0 Then
                MessageBox.Show("Total biaya service harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtTBJ.Focus()
                Exit Sub
            ElseIf TxtTDP.Text.Trim.Length = 0 Or Val(TxtTDP.Text) = 0 Then
                MessageBox.Show("Down payment harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtTDP.Focus()
                Exit Sub
            ElseIf CmbGCB.SelectedIndex = -1 Then
                MessageBox.Show("Group cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbGCB.Focus()
                Exit Sub
            ElseIf CmbCB.SelectedIndex = -1 Then
                MessageBox.Show("Cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbCB.Focus()
                Exit Sub
            ElseIf TxtCBJlh.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCBJlh.Focus()
                Exit Sub
            ElseIf TxtCharge.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah charge harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCharge.Focus()
                Exit Sub
            End If
            Dim xx As String

            '-----{ CARA BAYAR }-----
            Dim TotalCaraBayar As Double = 0
            ' Each existing payment row is compared with the selected method's code, the part
            ' before the first "|", and the running total of their amounts is added up in the same
            ' pass.
            For a As Integer = 0 To LCB.Items.Count - 1
                xSplit = CmbCB.Text.Split("|")
                If xSplit(0).Trim.ToUpper = LCB.Items(a).Text.ToUpper Then
                    MessageBox.Show("Cara bayar " & CmbCB.Text & " sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbCB.Focus()
                    Exit Sub
                End If
                TotalCaraBayar += ChangeDotToNothing(LCB.Items(a).SubItems(1).Text)
            Next
            ' The amounts already entered plus the new one may not exceed the down payment. For
            ' example, with a down payment of 50000 and 30000 already entered, a new 25000 gives
            ' 55000 and is rejected.
            If (TotalCaraBayar + ChangeDotToNothing(TxtCBJlh.Text)) > ChangeDotToNothing(TxtTDP.Text) Then
                MessageBox.Show("Total bayar tidak boleh lebih dari DP!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCBJlh.Focus()
                Exit Sub
            End If

            ' The method text must hold at least three "|"-separated parts: code, then two more
            ' values stored in sub-items 3 and 4. With fewer parts, the index reads below throw.
            xSplit = CmbCB.Text.Split("|")
            Lv = LCB.Items.Add(xSplit(0).Trim)
            ' LCB columns: code, amount (N0), charge (N2), split parts 1 and 2, and group.
            ' LCB_DoubleClick reads the group back from index 5 and the amount and charge from 1
            ' and 2.
            Lv.SubItems.Add(Format(Val(ChangeDotToNothing(TxtCBJlh.Text)), "N0"))
            Lv.SubItems.Add(Format(Val(ChangeCommaToDot(TxtCharge.Text)), "N2"))
            Lv.SubItems.Add(xSplit(1).Trim)
            Lv.SubItems.Add(xSplit(2).Trim)
            Lv.SubItems.Add(CmbGCB.Text)

            CmbGCB.SelectedIndex = -1
            CmbCB.SelectedIndex = -1
            TxtCBJlh.Text = "0"
            TxtCharge.Text = "0"

            ' Runs after the row is added, so that TxtTotal includes the new payment.
            HitungAll()

            xx = MessageBox.Show("Input cara bayar lain ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If xx = vbYes Then
                CmbGCB.Focus()
            Else
                ' Only "Service Tinggal" leads on to the capture tab, so the left watch can be
                ' photographed before saving.
                If CmbJT.SelectedIndex = 2 Then
                    TabControl1.SelectedTab = TabPage3
                    BtnStart.Focus()
                Else
                    BtnSimpan.Focus()
                End If
            End If
        End If
        ' Digits and backspace pass. Enter, already handled above, is also replaced here like any
        ' other character.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Sisa is the cost minus the down payment, and TxtTotal is the sum of the LCB amount column.
    ''' For example, a cost of 150000 with a down payment of 50000 gives a Sisa of 100000, formatted
    ''' with group separators.
    ''' </summary>
    Public Sub HitungAll()
        ' Both text boxes go through ChangeDotToNothing before subtraction, the same conversion
        ' used on the N0 strings stored in LCB.
        TxtTSisa.Text = Format(ChangeDotToNothing(TxtTBJ.Text) - ChangeDotToNothing(TxtTDP.Text), "N0")
        '---{ HITUNG TOTAL BAYAR }---
        Dim TotalCaraBayar As Double = 0
        For a As Integer = 0 To LCB.Items.Count - 1
            TotalCaraBayar += ChangeDotToNothing(LCB.Items(a).SubItems(1).Text)
        Next
        TxtTotal.Text = Format(TotalCaraBayar, "N0")
        '---{ END }---
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts a new blank invoice, including a new invoice number, without closing the form.
    ''' </summary>
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        KoSoNg()
        CmbJT.Focus()
    End Sub

    ''' <summary>
    ''' Puts the double-clicked payment back into the edit fields, then removes its row so that
    ''' pressing Enter again does not trip the duplicate-method check.
    ''' </summary>
    Private Sub LCB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCB.DoubleClick
        If LCB.Items.Count = 0 Then
            Exit Sub
        End If
        ' The group is reselected first. Only after that is the method matched by code among the
        ' items CmbCB holds at that point.
        For a As Integer = 0 To CmbGCB.Items.Count - 1
            If CmbGCB.Items(a).ToString.ToUpper = LCB.FocusedItem.SubItems(5).Text.ToUpper Then
                CmbGCB.SelectedIndex = a
                Exit For
            End If
        Next
        For a As Integer = 0 To CmbCB.Items.Count - 1
            xSplit = CmbCB.Items(a).ToString.Split("|")
            If xSplit(0).Trim.ToUpper = LCB.FocusedItem.Text.ToUpper Then
                CmbCB.SelectedIndex = a
                Exit For
            End If
        Next
        ' The amount is written back as plain digits so that it passes the digit-only filter when
        ' edited.
        TxtCBJlh.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(1).Text)
        TxtCharge.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(2).Text)
        ' Removing the row before HitungAll means the total no longer counts the payment being
        ' edited.
        LCB.FocusedItem.Remove()
        CmbCB.Focus()
        HitungAll()
    End Sub

End Class
