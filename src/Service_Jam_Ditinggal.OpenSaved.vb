' Loads a saved drop-off service invoice into the form, supports customer lookup by phone, and
' cancels an invoice while returning its parts to stock. TxtNoFaktur_Leave reads the header joined
' with its customer, then fills the item, charge and photo lists from separate queries; HitungAll
' then derives the total and balance from the charge list. The handlers share the module-level SQL
' string, the Lv list item and the connection opened by OpenConn, so every query block reopens the
' connection before reading. BtnHapus_Click checks authorisation, then runs the stock reversal and
' the cancel flags inside one transaction, and prints and clears the form only after the commit.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_Ditinggal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The header is read first, and the detail queries run only if it passes both checks. On any
    ''' early Exit Sub the Finally still disposes the header reader.
    ''' </summary>
    Private Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        ' A blank invoice number does nothing and leaves the form as it is.
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub
        Dim StatBaru As Boolean = True

        Call OpenConn()
        SQL = "Select a.*,b.nama,b.kode_account_piutang,b.hp "
        SQL = SQL & "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_kategori = b.kode_kategori and a.kode_customer = b.kode_customer "
        ' The "batal is NULL" filter hides cancelled invoices, so a number cancelled through
        ' BtnHapus_Click gets the not-found message.
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' and batal is NULL"
        Dim Dr1 As SqlDataReader = Open(SQL, False)
        Try
            If Dr1.Read Then
                ' Only rows whose jenis_service is "3" are loaded; any other value clears the form
                ' and returns focus to RBOld.
                If Dr1("jenis_service") <> "3" Then
                    MessageBox.Show("Faktur ini bukan service ditinggal!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Call KoSoNg()
                    RBOld.Focus()
                    Exit Sub
                End If

                ' The form is locked into RBOld mode, which is the mode the TxtHP handlers need
                ' before they do any lookup.
                RBNew.Checked = False
                RBOld.Checked = True
                RBNew.Enabled = False
                RBOld.Enabled = False

                TglFaktur.Value = Dr1("tanggal")
                TxtNoFaktur.Text = Dr1("no_faktur")
                CmbKCust.Text = Dr1("kode_kategori")
                TxtKdCust.Text = Dr1("kode_customer")
                TxtNamaCust.Text = Dr1("nama")
                TxtHP.Text = Dr1("hp")
                TxtAcc.Text = Dr1("kode_account_piutang")
                CmbTeknisi.Text = Dr1("kode_teknisi")

                TxtKet.Text = Dr1("keterangan")
                TxtNilai.Text = Dr1("grand_total")
                ' dp can be NULL, as the checks below show, so it goes through CekZERO instead of
                ' being assigned directly.
                TxtDP.Text = CekZERO(Dr1("dp"))
                ' ToString turns DBNull into an empty string, so these labels accept missing
                ' mobile values.
                LblID.Text = Dr1("id_mobile").ToString
                LblNoFak.Text = Dr1("no_faktur_mobile").ToString

                ' A missing estimated finish date falls back to today.
                If IsDBNull(Dr1("est_tgl_selesai")) = True Then
                    TglEstimasi.Value = Now.Date
                Else
                    TglEstimasi.Value = Dr1("est_tgl_selesai")
                End If

                If IsDBNull(Dr1("dp")) = True Then
                    StatBaru = True
                Else
                    StatBaru = False
                End If

                If CekNULL(Dr1("pre_order")) = "Y" Then
                    ChkPO.Checked = True
                Else
                    ChkPO.Checked = False
                End If

                ' A NULL dp keeps the Simpan caption and disables deletion. Any stored dp, even
                ' zero, switches the button to Update and enables BtnHapus.
                If IsDBNull(Dr1("dp")) = True Then
                    BtnSimpan.Text = "&Simpan"
                    BtnHapus.Enabled = False
                Else
                    BtnSimpan.Text = "&Update"
                    BtnHapus.Enabled = True
                End If

            Else
                MessageBox.Show("Nomor faktur tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Call KoSoNg()
                RBOld.Focus()
                Exit Sub
            End If
        Finally
            If Dr1 IsNot Nothing Then Dr1.Dispose()
        End Try

        ' Setting TxtHP.Text above raises TxtHP_TextChanged, which shows the suggestion list in
        ' RBOld mode and ends with CloseConn. The list is hidden here, and the connection is
        ' reopened before the next query.
        LCustomer.Visible = False
        '--------------------------------------
        Call OpenConn()
        LvJam.Items.Clear()
        SQL = "select * from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Dim Dr2 As SqlDataReader = Open(SQL, False)
        Try
            Do While Dr2.Read
                ' The subitems are added in a fixed order that must match LvJam's column layout.
                Lv = LvJam.Items.Add(Dr2("kode_jenis"))
                Lv.SubItems.Add(Dr2("kode_merk"))
                Lv.SubItems.Add(Dr2("kode_barang"))
                Lv.SubItems.Add(Dr2("warna_dial"))
                Lv.SubItems.Add(Dr2("jenis_tali"))
                Lv.SubItems.Add(Dr2("warna_tali"))
                Lv.SubItems.Add(Dr2("kondisi"))
                Lv.SubItems.Add(Dr2("permintaan"))
                Lv.SubItems.Add(Dr2("biaya_service"))
            Loop
        Finally
            If Dr2 IsNot Nothing Then Dr2.Dispose()
        End Try
        '--------------------------------------
        Call OpenConn()
        LKetBesar.Items.Clear()
        SQL = "Select keterangan,harga from service_jam_details_ket where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Dim Dr3 As SqlDataReader = Open(SQL, False)
        Try
            Do While Dr3.Read
                Lv = LKetBesar.Items.Add(Dr3("keterangan"))
                ' Prices are stored as N0 text, and HitungAll later parses this text back from
                ' column 1.
                Lv.SubItems.Add(Format(Dr3("harga"), "N0"))
            Loop
        Finally
            If Dr3 IsNot Nothing Then Dr3.Dispose()
        End Try
        ' This recalculation overwrites the grand_total loaded into TxtNilai, so the displayed
        ' total always comes from the charge lines.
        Call HitungAll()

        '-----------------------------------------------------------
        Call OpenConn()
        LvFoto.Items.Clear()
        SQL = "select no_faktur,no_urut_foto from service_jam_foto "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' "
        Dim Dr4 As SqlDataReader = Open(SQL, False)
        Try
            Do While Dr4.Read
                ' Each photo entry is the invoice number and its photo sequence joined by a space.
                Lv = LvFoto.Items.Add(Dr4("no_faktur") & " " & Dr4("no_urut_foto"))
            Loop
        Finally
            If Dr4 IsNot Nothing Then Dr4.Dispose()
        End Try

        Call CloseConn()
    End Sub

    Private Sub TxtHP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtHP.KeyDown
        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If
    End Sub

    Private Sub TxtHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbTeknisi.Focus()
        End If
        ' Only digits and Backspace get through. Other keys, including Enter after it has moved
        ' focus, are replaced with ChrW(0) so the box discards them.
        If Not (((e.KeyChar >= "0"c) And (e.KeyChar <= "9"c)) Or e.KeyChar = vbBack) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub TxtHP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHP.Leave
        ' The lookup runs only in RBOld mode; if RBNew is checked or neither button is checked,
        ' the handler exits.
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub
        If TxtHP.Text.Trim.Length = 0 Then TxtHP.Text = "" : LCustomer.Visible = False
        ' The customer lookup continues in TxtKdCust_Leave, with TxtHP passed as the sender.
        Call TxtKdCust_Leave(TxtHP, e)
    End Sub

    Private Sub TxtHP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHP.TextChanged
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked = True Then Exit Sub
        If TxtHP.Text.Trim.Length = 0 Then LCustomer.Visible = False : Exit Sub
        LCustomer.Visible = True
        Call OpenConn()
        LCustomer.Items.Clear()
        ' This is a prefix match that returns at most 30 customers whose blacklist is 'T', sorted
        ' by name. For example, typing 0812 lists up to 30 such customers whose hp begins with
        ' 0812.
        SQL = "select top 30 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and hp like '" & Replace(TxtHP.Text, "'", "''") & "%' and blacklist = 'T' order by nama"
        Dim Dr As SqlDataReader = Open(SQL, False)
        Try
            Do While Dr.Read
                Lv = LCustomer.Items.Add(Dr("kode_customer"))
                Lv.SubItems.Add(Dr("nama"))
                Lv.SubItems.Add(Dr("HP"))
            Loop
        Finally
            If Dr IsNot Nothing Then Dr.Dispose()
        End Try
        Call CloseConn()
    End Sub

    '--------------HAPUS DATA
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' OtoID is cleared first so that a non-empty value after the dialog can only come from
        ' Otorisasi. Users at level "3" need that authorisation, and everyone else is recorded
        ' under their own UserID.
        OtoID = ""
        OtoNoFak = TxtNoFaktur.Text
        If UserLevel = "3" Then
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses hapus data service!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else
            OtoID = UserID
        End If
        Dim Hapus As String
        Hapus = MessageBox.Show("Anda yakin akan hapus data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Hapus = MsgBoxResult.No Then Exit Sub
        ' The reason is cut to 100 characters. Cancelling the input box gives an empty reason, and
        ' the cancellation still goes ahead.
        Dim Alasan As String = InputBox("Masukkan alasan pembatalan.", "Pembatalan Service")
        Alasan = Microsoft.VisualBasic.Left(Alasan, 100)
        ' The server's clock, not the client's, supplies tanggal_batal.
        Dim TglSkrg As Date = GetServerDate()

        Call OpenConn()
        Dim KetNo As String = ""
        ' This looks for a settlement whose first payment row (no_bayar '1') covers this invoice.
        ' It runs on its own connection before the transaction starts.
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' and a.no_bayar = '1'"
        Dim Dr1 As SqlDataReader = Open(SQL, False)
        Try
            If Dr1.Read Then
                KetNo = Dr1("no_pelunasan")
            End If
        Finally
            If Dr1 IsNot Nothing Then Dr1.Dispose()
        End Try
        Call CloseConn()

        Try
            Call OpenConnTrans()
            ' Every update below shares this transaction. If any statement throws, control jumps
            ' to Catch, which calls CloseTrans without reaching Commit.
            Cmd.Transaction = Cn.BeginTransaction

            '-----------------INI JIKA BARANGNYA KE STOCK LAGI
            SQL = "select * from Service_Jam_Barang where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            Using DS As DataSet = BindingTrans(SQL, False)
                Dim I As Integer, II As Integer, KBrg As Double
                Dim Sisa As Double
                ' Each part row on the invoice is returned to its purchase lot first, and then its
                ' full quantity is added back to Barang.stock.
                For I = 0 To DS.Tables("MyTable").Rows.Count - 1
                    KBrg = DS.Tables("MyTable").Rows(I)("jumlah")
                    Dim StatLbh As Boolean = False
                    Dim LSisa As Double = 0
                    '----------membalikkan purchase-------------
                    SQL = "Select jumlah As JlhBeli,Sisa,urut "
                    SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "urut = '" & Replace(DS.Tables("MyTable").Rows(I)("urut_pembelian").ToString, "'", "''") & "'"
                    Using DSSO As DataSet = BindingTrans(SQL, False)
                        Dim TB As DataTable = DSSO.Tables("MyTable")
                        If TB.Rows.Count Then
                            For II = 0 To TB.Rows.Count - 1
                                ' The amount consumed from a lot is jlhbeli minus sisa. For
                                ' example, with jlhbeli 10, sisa 4 and KBrg 3, 6 were consumed,
                                ' which is at least 3, so sisa becomes 7 and the loop stops. With
                                ' KBrg 8, sisa is set to 10, KBrg drops to 2 and the loop moves to
                                ' the next row.
                                If TB.Rows(II)("jlhbeli") - TB.Rows(II)("sisa") < KBrg Then
                                    Sisa = TB.Rows(II)("jlhbeli")
                                    KBrg = KBrg - (TB.Rows(II)("jlhbeli") - TB.Rows(II)("sisa"))
                                    StatLbh = True
                                Else
                                    Sisa = TB.Rows(II)("sisa") + KBrg
                                    StatLbh = False
                                End If
                                SQL = "Update purchase_details set sisa = " & Sisa & " where "
                                SQL = SQL & "urut = '" & Replace(TB.Rows(II)("urut").ToString, "'", "''") & "'"
                                Call ExecuteTrans(SQL, False, -1, "")
                                If StatLbh = False Then Exit For
                            Next
                        End If
                        TB = Nothing
                    End Using
                    '-------------UPDATE STOCK---------------
                    SQL = "Update Barang set stock = stock + " & DS.Tables("MyTable").Rows(I)("jumlah") & " "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & Replace(DS.Tables("MyTable").Rows(I)("kode_stock_owner").ToString, "'", "''") & "' and "
                    SQL = SQL & "kode_jenis = '" & Replace(DS.Tables("MyTable").Rows(I)("kode_jenis").ToString, "'", "''") & "' and "
                    SQL = SQL & "kode_merk = '" & Replace(DS.Tables("MyTable").Rows(I)("kode_merk").ToString, "'", "''") & "' and "
                    SQL = SQL & "kode_kategori = '" & Replace(DS.Tables("MyTable").Rows(I)("kode_kategori").ToString, "'", "''") & "' and "
                    SQL = SQL & "kode_barang = '" & Replace(DS.Tables("MyTable").Rows(I)("kode_barang").ToString, "'", "''") & "' and "
                    SQL = SQL & "kode_modal = '" & Replace(DS.Tables("MyTable").Rows(I)("kode_modal").ToString, "'", "''") & "' and "
                    SQL = SQL & "kode_supplier = '" & Replace(DS.Tables("MyTable").Rows(I)("kode_supplier").ToString, "'", "''") & "'"
                    Call ExecuteTrans(SQL, False, -1, "")
                Next
            End Using

            ' The part rows are flagged first and then the header. The header flag is what
            ' TxtNoFaktur_Leave filters on.
            SQL = "Update Service_Jam_Barang Set Batal = 'Y' "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            Call ExecuteTrans(SQL, False, -1, "")

            '------------------------------------------
            SQL = "Update Service_Jam Set Batal = 'Y',userid_batal = '" & Replace(UserID, "'", "''") & "',tanggal_batal = '" & Format(TglSkrg, "yyyy-MM-dd HH:mm:ss") & "', "
            SQL = SQL & "alasan_batal = '" & Replace(Alasan, "'", "''") & "' "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            Call ExecuteTrans(SQL, False, -1, "")

            ' Printing the cancellation and clearing the form happen only after the commit
            ' succeeds.
            Cmd.Transaction.Commit()
            Call CloseTrans()

            Call Cetak_Batal_Service(TxtNoFaktur.Text)
            Call KoSoNg()
            RBOld.Focus()
        Catch ex As Exception
            CloseTrans()
            ' The log records the last SQL that was built, which identifies the statement that
            ' failed.
            Call WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The total is the sum of column 1 of LKetBesar, and the balance is that total minus TxtDP.
    ''' For example, if the lines parse to 50000 and 25000 and TxtDP is 20000, TxtNilai shows 75,000
    ''' and TxtSisa shows 55,000. Writing TxtNilai raises TxtNilai_TextChanged, which enters this
    ''' method again.
    ''' </summary>
    Sub HitungAll()
        Dim Nilai As Double = 0
        Dim I As Integer
        For I = 0 To LKetBesar.Items.Count - 1
            Nilai = Nilai + ChangeDotToNothing(LKetBesar.Items(I).SubItems(1).Text)
        Next
        TxtNilai.Text = Format(Nilai, "N0")
        ' TxtDP passes through Val, which relies on TxtDP_KeyPress allowing only digits to be
        ' typed.
        TxtSisa.Text = Format((ChangeDotToNothing(TxtNilai.Text) - Val(TxtDP.Text)), "N0")
    End Sub

    Private Sub TxtNilai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNilai.KeyPress
        ' Enter moves focus on to the down-payment box.
        If e.KeyChar = Chr(13) Then
            TxtDP.Focus()
        End If
        If Not (((e.KeyChar >= "0"c) And (e.KeyChar <= "9"c)) Or e.KeyChar = vbBack) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub TxtDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDP.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the down-payment box switches to TabPage3 and puts focus on BtnStart.
            TabControl1.SelectedTab = TabPage3
            BtnStart.Focus()
        End If
        If Not (((e.KeyChar >= "0"c) And (e.KeyChar <= "9"c)) Or e.KeyChar = vbBack) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    ''' <summary>
    ''' Any change to the total or the down payment recalculates the balance right away.
    ''' </summary>
    Private Sub TxtNilai_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNilai.TextChanged
        HitungAll()
    End Sub

    Private Sub TxtDP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDP.TextChanged
        HItungAll()
    End Sub

    Private Sub TxtKet_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKet.Leave
        If TxtKet.Text.Trim.Length = 0 Then Exit Sub
        ' If focus has moved into the LvKet list, the lookup is skipped so that choosing an entry
        ' there is not interrupted.
        If LvKet.Focused = True Then Exit Sub
        Call OpenConn()
        ' The lookup needs an exact match on keterangan. A hit replaces the text with the stored
        ' wording and fills in the price.
        SQL = "select keterangan,harga from keterangan_service where kode_perusahaan = '" & KodePerusahaan & "' and keterangan = '" & Replace(TxtKet.Text, "'", "''") & "'"
        Dim DR As SqlDataReader = Open(SQL, False)
        Try
            If DR.Read Then
                TxtKet.Text = DR.Item("keterangan")
                TxtHarga.Text = DR.Item("harga")
                TxtDP.Focus()
            Else
                ' If there is no match, the text and price are cleared and focus returns to
                ' TxtKet. LvKet is hidden in both cases.
                MessageBox.Show("Keterangan tidak ditemukan . . ! !", Judul)
                TxtKet.Text = ""
                TxtHarga.Text = ""
                TxtKet.Focus()
            End If
            LvKet.Visible = False
        Finally
            If DR IsNot Nothing Then DR.Dispose()
        End Try
        Call CloseConn()
    End Sub


End Class
