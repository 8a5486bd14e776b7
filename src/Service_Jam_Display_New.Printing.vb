' Reprints documents and stores attachments for the focused invoice in the LService list. Each
' reprint handler runs the same gate in the same order: the list must not be empty, a named
' permission must pass Grant_Oto, an authorizer must be set in OtoID, and non-admin users are
' capped at two reprints. The user then confirms, UpdateCetakUlang records the reprint, and a
' print routine receives the focused invoice number. OtoID and OtoNoFak are shared with the
' Otorisasi dialog, so they are set before it opens and OtoID is read after it closes.
' Cetak_Faktur builds a Crystal Reports receipt and shows it in Print_Form. The two file handlers
' copy a chosen file into, and open it from, a "surat" folder under the application folder, named
' after the invoice number.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class Service_Jam_Display_New
    Inherits System.Windows.Forms.Form

#Region "Cetak Ulang"
    ''' <summary>
    ''' Builds the receipt for one invoice and one payment sequence. Jenis is matched against
    ''' pelunasan_penjualan_details.urutan and is also passed to the report as No_Bayar. The
    ''' settlement number is looked up first, then the dp column of service_jam decides whether the
    ''' receipt may be printed at all.
    ''' </summary>
    Private Sub Cetak_Faktur(ByVal NoFaktur As String, ByVal Jenis As String)
        Dim rptdoc As Service_Jam_Kwitansi = Nothing, NoPelunasan As String = ""
        Dim ParamFields As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
        Dim ParamField As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
        Dim ppv As CrystalDecisions.Shared.ParameterValues
        Dim PV As CrystalDecisions.Shared.ParameterDiscreteValue

        ' cari no_pelunasan
        SQL = "Select top 1 a.no_pelunasan "
        SQL += "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.no_pelunasan = b.no_pelunasan "
        ' Single quotes are doubled so values stay inside the SQL string literals, e.g. a number
        ' O'1 becomes 'O''1'.
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan.Replace("'", "''") & "' and b.no_faktur_jual = '" & NoFaktur.Replace("'", "''") & "' and b.urutan = '" & Jenis.Replace("'", "''") & "'"

        ' The reader is disposed when the Using block ends, before the next query reuses SQL.
        Using RD1 As SqlDataReader = Open(SQL, False)
            If RD1.Read Then
                ' TOP 1 means at most one row, so a single Read is enough; where several
                ' settlements match, the database decides which one comes back.
                NoPelunasan = RD1.Item("no_pelunasan")
            End If
        End Using

        SQL = "select top 1 dp from service_jam where kode_perusahaan = '" & KodePerusahaan.Replace("'", "''") & "' and "
        SQL &= "no_faktur = '" & NoFaktur.Replace("'", "''") & "'"
        ' The same DataSet is both the dp check and the report's data source; its table is
        ' addressed as "MyTable".
        Using DS As DataSet = BindingTrans(SQL, False)
            ' When the invoice has no service_jam row, nothing is shown and no message appears.
            If DS.Tables("MyTable").Rows.Count <> 0 Then
                ' A NULL dp is taken as "not yet validated by the cashier", and printing is
                ' refused; a dp of 0 is not NULL and passes.
                If IsDBNull(DS.Tables("MyTable").Rows(0).Item("dp")) Then
                    MessageBox.Show("Faktur tidak dapat dicetak, karena belum divalidasi kasir!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CloseConn()
                    Exit Sub
                End If

                With Print_Form
                    rptdoc = New Service_Jam_Kwitansi
                    ' Data source is set before the logon and filter, so the report reads from the
                    ' DataSet filled above.
                    rptdoc.SetDataSource(DS) ' ganti nama sesuai tabel

                    'SQL server
                    rptdoc.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    ' The Crystal selection formula also uses single-quoted strings, so
                    ' apostrophes are doubled here for the same reason as in the SQL.
                    CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan.Replace("'", "''") & "' and {Service_Jam.No_faktur} = '" & NoFaktur.Replace("'", "''") & "'" ' ganti nama faktur jual

                    rptdoc.RecordSelectionFormula = CRSF
                    ' An empty report title keeps the viewer from showing a default title taken
                    ' from the report's summary info.
                    rptdoc.SummaryInfo.ReportTitle = ""

                    ' parameter nama report
                    ParamFields = rptdoc.DataDefinition.ParameterFields
                    ' Each parameter follows the same pattern: read its current values, add one
                    ' discrete value, then apply. The names "No_Pelunasan" and "No_Bayar" must
                    ' match the report's parameter names or Item fails.
                    ParamField = ParamFields.Item("No_Pelunasan")
                    ppv = ParamField.CurrentValues
                    PV = New CrystalDecisions.Shared.ParameterDiscreteValue
                    PV.Value = NoPelunasan
                    ppv.Add(PV)
                    ParamField.ApplyCurrentValues(ppv)

                    ' No_Bayar receives the payment sequence used in the lookup above, so the
                    ' report shows the same payment the settlement was found by.
                    ParamField = ParamFields.Item("No_Bayar")
                    ppv = ParamField.CurrentValues
                    PV = New CrystalDecisions.Shared.ParameterDiscreteValue
                    PV.Value = Jenis
                    ppv.Add(PV)
                    ParamField.ApplyCurrentValues(ppv)

                    ' The suffix is appended only when missing, so printing twice in the same
                    ' Print_Form does not produce a title ending in the suffix two times.
                    If Not .Text.EndsWith(" | Faktur Service Jam") Then .Text &= " | Faktur Service Jam"
                    .CrystalReportViewer1.ReportSource = rptdoc
                    ' The group tree panel is hidden so the viewer shows only the report page.
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using '  End Using DS As DataSet = BindingTrans(SQL)      
    End Sub
    ''' <summary>
    ''' Down-payment receipt, customer copy. Cetak_Kwitansi's second argument is True for DP and
    ''' False for settlement, and its third is True for the merchant copy, as the four kwitansi
    ''' handlers show when paired with their confirmation texts.
    ''' </summary>
    Private Sub CetakUlangFakturDPServiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakUlangFakturDPServiceToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub

        ' This permission name is shared by all four kwitansi reprint handlers (DP and settlement,
        ' customer and merchant copy).
        If Not Grant_Oto("CETAK ULANG FAKTUR KWITANSI SERVICE JAM", True) Then Exit Sub

        ' OtoID is cleared first so a value left over from an earlier authorization cannot let
        ' this reprint through; OtoNoFak tells the dialog which invoice is involved.
        OtoID = "" : OtoNoFak = LService.FocusedItem.Text
        ' Level "3" users must have someone else authorize through the Otorisasi dialog, and an
        ' OtoID still empty after it closes counts as a refusal; every other level authorizes as
        ' itself.
        If UserLevel = "3" Then  ' tata usaha
            Otorisasi.TxtUserID.Focus()
            Otorisasi.ShowDialog()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else  ' admin dan spv
            OtoID = UserID
        End If

        ' Level "1" skips the cap. For other levels, a count of 0 or 1 from CekCetakUlang lets the
        ' reprint go ahead, and a count of 2 or more blocks it.
        If UserLevel <> "1" Then '  1 admin
            If CekCetakUlang(LService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' Choosing No leaves before UpdateCetakUlang, so a cancelled reprint is not recorded.
        Dim Msg As String = MessageBox.Show("Cetak ulang kwitansi DP (Customer Copy)?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = vbNo Then Exit Sub

        ' Recording happens after all checks and the confirmation, and before the print routine is
        ' called.
        UpdateCetakUlang()
        Cetak_Kwitansi(LService.FocusedItem.Text, True, False, "", False)
        LService.Focus()
    End Sub
    ''' <summary>
    ''' SPK reprint. Rows whose column 8 reads "SERVICE CEPAT" are rejected first, before any
    ''' permission check; the text is trimmed and uppercased, so " service cepat " also matches.
    ''' </summary>
    Private Sub CetakUlangFakturPelunasanServiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakUlangFakturPelunasanServiceToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub

        ' khusus cetak SPK tata usaha
        If LService.FocusedItem.SubItems(8).Text.Trim.ToUpper = "SERVICE CEPAT" Then
            MessageBox.Show("Nomor faktur " & LService.FocusedItem.Text & " service cepat, tidak ada SPK!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Not Grant_Oto("CETAK ULANG SPK SERVICE JAM", True) Then Exit Sub

        OtoID = "" : OtoNoFak = LService.FocusedItem.Text
        If UserLevel = "3" Then  ' tata usaha
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else  ' admin dan spv
            OtoID = UserID
        End If

        If UserLevel <> "1" Then '  1 admin
            If CekCetakUlang(LService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        Dim Msg As String = MessageBox.Show("Cetak ulang SPK service?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = vbNo Then Exit Sub

        ' Cetak_SPK_CR is called with "T" as its second argument for this reprint.
        UpdateCetakUlang()

        ' cetak & update
        Cetak_SPK_CR(LService.FocusedItem.Text, "T")

        LService.Focus()
    End Sub
    ''' <summary>
    ''' Statement-letter reprint, only for invoices flagged in column 10. A trimmed value of "0" is
    ''' refused, and any other value, including an empty one, goes on to the permission check.
    ''' </summary>
    Private Sub CetakSuratPernyataanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakSuratPernyataanToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub

        ' cetak surat pernyataan (khusus yang nota FC diwakilkan/nota hilang)
        If LService.FocusedItem.SubItems(10).Text.Trim.ToUpper = "0" Then
            MessageBox.Show("Nomor faktur " & LService.FocusedItem.Text & " tidak hilang faktur!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Not Grant_Oto("CETAK ULANG SURAT PERNYATAAN", True) Then Exit Sub

        OtoID = "" : OtoNoFak = LService.FocusedItem.Text
        If UserLevel = "3" Then  ' tata usaha
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else  ' admin dan spv
            OtoID = UserID
        End If

        If UserLevel <> "1" Then '  1 admin
            If CekCetakUlang(LService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        Dim Msg As String = MessageBox.Show("Cetak ulang surat pernyataan?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If Msg = vbNo Then Exit Sub

        UpdateCetakUlang()
        ' The statement is printed with "1" as its second argument.
        Cetak_Surat_Penyataan(LService.FocusedItem.Text, "1")
        LService.Focus()
        ' Focus goes last to Print_Form1, so the report window, not the list, ends up in front.
        Print_Form1.Focus()
    End Sub
    ''' <summary>
    ''' Battery/movement warranty card reprint. It uses the same gate as the other reprints, and
    ''' Print_Form2 is brought forward after printing.
    ''' </summary>
    Private Sub KartuGaransiBateraiToolStripMenuItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KartuGaransiBateraiToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub

        If Not Grant_Oto("CETAK ULANG GARANSI BATERAI", True) Then Exit Sub

        OtoID = "" : OtoNoFak = LService.FocusedItem.Text
        If UserLevel = "3" Then  ' tata usaha
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else  ' admin dan spv
            OtoID = UserID
        End If

        If UserLevel <> "1" Then '  1 admin
            If CekCetakUlang(LService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        Dim Msg As String = MessageBox.Show("Cetak ulang garansi baterai/mesin?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = vbNo Then Exit Sub

        UpdateCetakUlang()
        Cetak_Kartu_Garansi_Baterai(LService.FocusedItem.Text)
        LService.Focus()
        Print_Form2.Focus()
    End Sub
    ''' <summary>
    ''' Tool-usage reprint, using the same gate and cap. Focus returns only to the list.
    ''' </summary>
    Private Sub CetakUlangPemakaianAlatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakUlangPemakaianAlatToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub

        If Not Grant_Oto("CETAK ULANG PEMAKAIAN ALAT", True) Then Exit Sub

        OtoID = "" : OtoNoFak = LService.FocusedItem.Text
        If UserLevel = "3" Then  ' tata usaha
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else  ' admin dan spv
            OtoID = UserID
        End If

        If UserLevel <> "1" Then '  1 admin
            If CekCetakUlang(LService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        Dim Msg As String = MessageBox.Show("Cetak ulang pemakaian alat?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = vbNo Then Exit Sub

        UpdateCetakUlang()
        Cetak_Pemakaian_Alat(LService.FocusedItem.Text)
        LService.Focus()
    End Sub
    ''' <summary>
    ''' Settlement receipt, customer copy: False for DP and False for the merchant copy.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        If LService.Items.Count = 0 Then Exit Sub

        If Not Grant_Oto("CETAK ULANG FAKTUR KWITANSI SERVICE JAM", True) Then Exit Sub

        OtoID = "" : OtoNoFak = LService.FocusedItem.Text
        If UserLevel = "3" Then  ' tata usaha
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else  ' admin dan spv
            OtoID = UserID
        End If

        If UserLevel <> "1" Then '  1 admin
            If CekCetakUlang(LService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        Dim Msg As String = MessageBox.Show("Cetak ulang kwitansi pelunasan (Customer Copy)?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = vbNo Then Exit Sub

        UpdateCetakUlang()
        Cetak_Kwitansi(LService.FocusedItem.Text, False, False, "", False)
        LService.Focus()
    End Sub
    ''' <summary>
    ''' Goods-received slip reprint, under its own permission name; Print_Form is brought forward
    ''' after printing.
    ''' </summary>
    Private Sub CetakUlangTandaTerimaBarangServiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakUlangTandaTerimaBarangServiceToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub

        If Not Grant_Oto("CETAK ULANG TANDA TERIMA SERVICE", True) Then Exit Sub

        OtoID = "" : OtoNoFak = LService.FocusedItem.Text
        If UserLevel = "3" Then  ' tata usaha
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else  ' admin dan spv
            OtoID = UserID
        End If

        If UserLevel <> "1" Then '  1 admin
            If CekCetakUlang(LService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        Dim Msg As String = MessageBox.Show("Cetak ulang tanda terima service?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = vbNo Then Exit Sub

        UpdateCetakUlang()

        ' cetak & update
        Cetak_Tanda_Terima(LService.FocusedItem.Text)
        LService.Focus()
        Print_Form.Focus()
    End Sub
    ''' <summary>
    ''' DP receipt, merchant copy: True for DP and True for the merchant copy.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        If LService.Items.Count = 0 Then Exit Sub

        If Not Grant_Oto("CETAK ULANG FAKTUR KWITANSI SERVICE JAM", True) Then Exit Sub

        OtoID = "" : OtoNoFak = LService.FocusedItem.Text
        If UserLevel = "3" Then  ' tata usaha
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else  ' admin dan spv
            OtoID = UserID
        End If

        If UserLevel <> "1" Then '  1 admin
            If CekCetakUlang(LService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        Dim Msg As String = MessageBox.Show("Cetak ulang kwitansi DP (Merchant Copy)?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = vbNo Then Exit Sub

        UpdateCetakUlang()
        Cetak_Kwitansi(LService.FocusedItem.Text, True, True, "", False)
        LService.Focus()
    End Sub
    ''' <summary>
    ''' Settlement receipt, merchant copy: False for DP and True for the merchant copy.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        If LService.Items.Count = 0 Then Exit Sub

        If Not Grant_Oto("CETAK ULANG FAKTUR KWITANSI SERVICE JAM", True) Then Exit Sub

        OtoID = "" : OtoNoFak = LService.FocusedItem.Text
        If UserLevel = "3" Then  ' tata usaha
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else  ' admin dan spv
            OtoID = UserID
        End If

        If UserLevel <> "1" Then '  1 admin
            If CekCetakUlang(LService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        Dim Msg As String = MessageBox.Show("Cetak ulang kwitansi pelunasan (Merchant Copy)?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = vbNo Then Exit Sub

        UpdateCetakUlang()
        Cetak_Kwitansi(LService.FocusedItem.Text, False, True, "", False)
        LService.Focus()
    End Sub
    ''' <summary>
    ''' Stores a user-chosen file as the statement attachment for the focused invoice. The file is
    ''' named from the invoice number so the open handler below can find it again.
    ''' </summary>
    Private Sub SimpanSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpanSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub

        ' The invoice number becomes the file name, so it is cleaned the same way as in the open
        ' handler; both must produce the same name.
        Dim NoFaktur As String = LService.FocusedItem.Text

        ' Hapus karakter ilegal dari nomor faktur untuk keamanan
        Dim invalidChars As String = Path.GetInvalidFileNameChars()
        ' Each character not allowed in file names becomes "_", e.g. "INV/001" turns into
        ' "INV_001".
        For Each c As Char In invalidChars
            NoFaktur = NoFaktur.Replace(c.ToString(), "_")
        Next

        ' Buka jendela pemilihan file
        Dim ofd As New OpenFileDialog()
        ofd.Title = "Pilih File yang Ingin Disimpan"
        ofd.Filter = "Semua File (*.*)|*.*"
        ' Only one file is taken, so each save stores one attachment.
        ofd.Multiselect = False ' Hanya bisa pilih satu file

        ' Cancelling the dialog leaves without touching the folder.
        If ofd.ShowDialog() = DialogResult.OK Then
            Try
                ' Dapatkan path file sumber yang dipilih oleh pengguna
                Dim sourceFilePath As String = ofd.FileName

                ' Tentukan path folder target di dalam folder aplikasi
                Dim targetDirectory As String = Path.Combine(Application.StartupPath, "surat")

                ' Buat folder target jika belum ada
                If Not Directory.Exists(targetDirectory) Then
                    ' CreateDirectory is only reached when the folder is missing; the first save
                    ' creates it.
                    Directory.CreateDirectory(targetDirectory)
                End If

                ' Ekstrak ekstensi file asli
                Dim fileExtension As String = Path.GetExtension(sourceFilePath) ' Contoh: ".pdf"
                ' The original extension is kept. Saving "scan.pdf" for INV_001 gives
                ' "INV_001.pdf", and a later "foto.jpg" gives "INV_001.jpg" next to it rather than
                ' replacing it.
                Dim newFileName As String = NoFaktur & fileExtension ' Contoh: "INV-001.pdf"

                ' Tentukan path tujuan lengkap untuk file baru
                Dim destinationFilePath As String = Path.Combine(targetDirectory, newFileName)

                ' Salin file ke lokasi baru dan timpa jika sudah ada (True)
                File.Copy(sourceFilePath, destinationFilePath, True)
                ' File.Copy keeps the source's last-write time, so the copy is stamped with now.
                ' The open handler picks the newest match by this time, so the latest save wins
                ' even if the source file was old.
                File.SetLastWriteTime(destinationFilePath, DateTime.Now)

                ' Success message names the stored file.
                MessageBox.Show($"File berhasil disimpan dengan nama: {newFileName}", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' Any failure (missing source, locked or read-only target, no write access) is
                ' only reported and leaves the rest of the form untouched.
                MessageBox.Show("Terjadi kesalahan saat menyimpan file: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opens the stored attachment for the focused invoice with the program Windows associates with
    ''' its extension.
    ''' </summary>
    Private Sub BukaSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BukaSuratPernyataanNotaHilangAtauDiwakilkanToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub

        ' Cleaned exactly as in the save handler, so "INV/001" is searched for as "INV_001".
        Dim NoFaktur As String = LService.FocusedItem.Text

        ' Hapus karakter ilegal dari nomor faktur untuk keamanan
        Dim invalidChars As String = Path.GetInvalidFileNameChars()
        For Each c As Char In invalidChars
            NoFaktur = NoFaktur.Replace(c.ToString(), "_")
        Next

        ' Every error in finding or launching the file ends in the message at the bottom.
        Try
            ' Tentukan path folder sumber
            Dim sourceFolderPath As String = Path.Combine(Application.StartupPath, "surat")

            ' Cek apakah folder-nya ada
            If Not Directory.Exists(sourceFolderPath) Then
                ' A missing folder means nothing has ever been saved, which is shown as
                ' information, not as an error.
                MessageBox.Show("Folder penyimpanan belum ada. Belum ada file yang pernah disimpan.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Gunakan pencocokan wildcard untuk mencari file berdasarkan nama faktur
            Dim searchPattern As String = $"{NoFaktur}.*"
            ' The pattern "INV_001.*" matches every stored extension, e.g. both INV_001.pdf and
            ' INV_001.jpg.
            Dim foundFiles As String() = Directory.GetFiles(sourceFolderPath, searchPattern)

            ' With several matches, the one with the latest write time is opened. The save handler
            ' stamps that time, so this is the most recently saved attachment.
            If foundFiles.Length > 0 Then
                ' File ditemukan, buka dengan program default Windows
                Dim fileToOpen As String = foundFiles.OrderByDescending(Function(f) File.GetLastWriteTime(f)).First() ' Ambil file terbaru yang cocok
                ' Passing a document path to Process.Start opens it with its associated
                ' application, not as an executable run from here.
                Process.Start(fileToOpen)
            Else
                ' File tidak ditemukan
                MessageBox.Show($"File lampiran untuk nomor faktur {NoFaktur} tidak ditemukan.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Errors from launching the file, such as no program being associated with its
            ' extension, are reported here.
            MessageBox.Show("Terjadi kesalahan saat membuka file: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


End Class
