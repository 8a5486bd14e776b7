Imports System.IO
Partial Public Class Service_Jam_Ditinggal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves a watch service order in one of two modes chosen by the caption of BtnSimpan.
    ''' "&amp;Simpan" creates a new invoice. Any other caption rewrites the existing one, and
    ''' "&amp;UPDATE" (compared case-insensitively) also needs authorisation and an unpaid invoice.
    ''' Every validation failure exits before any connection is opened. All database writes go
    ''' through one transaction on Cmd, which is either committed after the stock consistency checks
    ''' or rolled back. Photo cleanup, printing and the form reset happen only after a commit.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        '1 - CEK DATA CUSTOMER SUDAH ADA ATAU BELUM
        If RBNew.Checked = True Then
            ' SelectedIndex is -1 when nothing has been picked from the combo box, so typed text
            ' that matches no item also fails here.
            If CmbKCust.SelectedIndex = -1 Then
                MessageBox.Show("Jenis customer harus diisi!", "Perhatian", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Customer fields live on TabPage1, so the tab is switched as well as the focus,
                ' letting the user see the control that needs input.
                CmbKCust.Focus() : TabControl1.SelectedTab = TabPage1
                Exit Sub
            End If

            If TxtNamaCust.Text.Trim.Length = 0 Then
                MessageBox.Show("Nama customer harus diisi!", "Perhatian", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtNamaCust.Focus() : TabControl1.SelectedTab = TabPage1
                Exit Sub
            End If

            If TxtHP.Text.Trim.Length = 0 Then
                MessageBox.Show("Nomor HP customer harus diisi!", "Perhatian", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtHP.Focus() : TabControl1.SelectedTab = TabPage1
                Exit Sub
            End If
        Else
            If TxtKdCust.Text.Trim.Length = 0 Then
                MessageBox.Show("Kode customer harus diisi!", "Perhatian", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKdCust.Focus() : TabControl1.SelectedTab = TabPage1
                Exit Sub
            End If

            If CmbKCust.SelectedIndex = -1 Then
                MessageBox.Show("Jenis customer harus diisi!", "Perhatian", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.Focus() : TabControl1.SelectedTab = TabPage1
                Exit Sub
            End If
        End If

        'NOMOR FAKTUR
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            ' The invoice number must be present even for a new save, although a new save
            ' overwrites it with a generated number further down.
            MessageBox.Show("Nomor faktur harus diisi!", "Perhatian", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoFaktur.Focus() : Exit Sub
        End If


        ' The technician's text is stored as kode_teknisi, so a selection from the list is
        ' required.
        If CmbTeknisi.SelectedIndex = -1 Then
            MessageBox.Show("Teknisi harus diisi!", "Perhatian", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbTeknisi.Focus() : Exit Sub
        End If

        ' Only emptiness is checked here; the DP text is passed through ChangeDotToNothing when it
        ' is written.
        If TxtDP.Text.Trim.Length = 0 Then
            MessageBox.Show("DP harus diisi!", "Perhatian", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtDP.Focus() : Exit Sub
        End If


        'KETERANGAN SERVICE
        If LvJam.Items.Count = 0 Then
            ' At least one watch row is required, because the detail inserts and the urutan lookup
            ' for the service notes depend on it.
            MessageBox.Show("Jam tangan yang diservice harus diisi!", "Perhatian", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbJenis.Focus() : TabControl1.SelectedTab = TabPage1
            Exit Sub
        End If

        'KETERANGAN KERUSAKAN
        If LKetBesar.Items.Count = 0 Then
            ' At least one service note row is required, because the summary text and the
            ' Service_Jam_Details_Ket rows are both built from this list.
            MessageBox.Show("Keterangan service harus diisi!", "Perhatian", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKet.Focus() : TabControl1.SelectedTab = TabPage2
            Exit Sub
        End If

        Dim xNoFak, xKdCust, xKdSpl, xNamaSpl, xKeterangan, xWarna, xTali, _
             xMerk, NoPO, Urut As String
        Dim xErr, xDel, xGalo() As String, Msg As DialogResult

        'CEK PASSCODE JIKA UPDATE
        If BtnSimpan.Text.ToUpper = "&UPDATE" Then
            ' Grant_Oto must return True before an update may go on; otherwise the method stops
            ' without touching the database.
            If Grant_Oto("UPDATE DATA SERVICE JAM", True) = False Then Exit Sub
            Call OpenConn()
            ' Any row in pelunasan_penjualan_details for this invoice counts as a payment. The
            ' query only needs to know whether one exists, so top 1 is enough.
            SQL = "Select top 1 * from pelunasan_penjualan_details where kode_perusahaan = '" & _
                KodePerusahaan & "' and "
            SQL = SQL & "no_faktur_jual = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            Using Dr As SqlClient.SqlDataReader = Open(SQL)
                If Dr.Read Then
                    ' The connection is closed before exiting, because the normal CloseConn below
                    ' is skipped on this path.
                    MessageBox.Show("Faktur service ini sudah dibayar, tidak bisa update!", "Perhatian", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Call CloseConn() : Exit Sub
                End If
            End Using
            Call CloseConn()
        End If

        'GENERATE KETERANGAN
        xKeterangan = ""
        ' Builds one comma-separated summary from the note rows, with quotes doubled for the SQL
        ' literal. For example, rows "Ganti baterai" and "Poles" give "Ganti baterai, Poles".
        For i As Integer = 0 To LKetBesar.Items.Count - 1
            If xKeterangan <> "" Then xKeterangan = xKeterangan & ", "
            xKeterangan = xKeterangan & LKetBesar.Items(i).Text.Trim.Replace("'", "''")
        Next

        'AUTO NOMBER FAKTUR PENJUALAN
        If BtnSimpan.Text = "&Simpan" Then
            Call OpenConn()
            ' The number is "SV", then xInitial, then the invoice date as yyMMdd, then the part
            ' returned by Get_Last_Number. That part is looked up among rows whose first 10
            ' characters equal this same prefix. For the match to work, the prefix must be 10
            ' characters: 2 for SV and 6 for the date leave 2 for xInitial.
            TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & _
                Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", _
                                "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
            Call CloseConn()
        End If

        ' The new number is already in TxtNoFaktur before this prompt. If the user answers No, the
        ' box keeps the generated number.
        Msg = MessageBox.Show("Simpan data service jam?", "Perhatian", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Msg = Windows.Forms.DialogResult.No Then Exit Sub

        'BERESIN DULU
        Dim xdate As Date
        ' The server date, not the client clock, is used for the service date and for a new
        ' customer's tgl_input.
        xdate = GetServerDate()

        xKdCust = ""
        xKdSpl = ""
        xNamaSpl = ""
        xWarna = ""
        xMerk = ""

        Dim Po = ""

        ' The pre-order flag is stored as "Y" or "T" in pre_order and is also passed to both print
        ' routines.
        If ChkPO.Checked = True Then
            Po = "Y"
        Else
            Po = "T"
        End If

        ' Index 0 of CmbMerk stands for a brand typed by hand in TxtMerkLain; any other index uses
        ' the combo text.
        If CmbMerk.SelectedIndex = 0 Then
            xMerk = TxtMerkLain.Text.Trim.ToUpper
        Else
            xMerk = CmbMerk.Text.ToUpper
        End If


        'JIKA CUSTOMER BARU
        If BtnSimpan.Text = "&Simpan" Then
            If RBNew.Checked = True Then
                ' Only a new save with a new customer gets a generated code. It is derived from
                ' the first character of the category text, so the customer record and the header
                ' share the same code.
                TxtKdCust.Text = GetKodeCustomer(Microsoft.VisualBasic.Left(CmbKCust.Text, 1))
            End If
        End If

        ' From here on, every statement runs inside the transaction started on Cn and attached to
        ' Cmd. A failure path must roll this back and call CloseTrans.
        Call OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        ' @no_faktur is added once to the shared Cmd, so every later statement that names
        ' @no_faktur binds the trimmed, upper-cased invoice number. The new-save inserts instead
        ' put the number into the SQL text directly.
        Cmd.Parameters.AddWithValue("@no_faktur", TxtNoFaktur.Text.Trim.ToUpper)

        'DITINGGAL, SIMPAN HEADER DIMATIIN DAN DETAIL JAM TANGAN
        If BtnSimpan.Text = "&Simpan" Then
            '****************
            '* SIMPAN HEADER
            '****************
            SQL = "Update Service_umum_Header Set flag_pakai = 'Y' where id = '" & LblID.Text & "'"
            ' Marks the mobile header row identified by LblID as used, inside the same transaction
            ' as the service records.
            ExecuteTrans(SQL)

            'CEK DULU DATA CUSTOMER ADA, ATAU NDAK
            '--------------------------------------
            '-- DATA CUSTOMER SIMPAN DULU ----
            If RBNew.Checked = True Then
                ' The customer is inserted only when no row exists with the same company, category
                ' and code, so saving again with an existing code adds no duplicate.
                SQL = "select kode_customer from customers where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "kode_kategori = '" & CmbKCust.Text & "' and kode_customer = '" & TxtKdCust.Text & "'"
                Using DtSet1 As DataSet = BindingTrans(SQL)

                    With DtSet1.Tables("MyTable")
                        If .Rows.Count = 0 Then

                            SQL = "insert into customers (kode_perusahaan,kode_kategori,kode_customer,nama,alamat,kota,tgl_lahir,hp,email,"
                            SQL = SQL & "limit_kredit,lama_jt,kode_account_piutang,blacklist,tgl_input)"
                            SQL = SQL & "Values('" & KodePerusahaan & "','" & CmbKCust.Text & "','" & TxtKdCust.Text.Trim.ToUpper & "','"
                            ' A new customer gets only a name and phone number. Address, city and
                            ' email are empty, the birth date is NULL, the credit limit is
                            ' 9999999999, the term is 365 days and blacklist is 'T'.
                            SQL = SQL & TxtNamaCust.Text.Trim.ToUpper.Replace("'", "''") & "','','',NULL,'" & TxtHP.Text.Trim.Replace("'", "''") & "','','9999999999','365','"
                            SQL = SQL & KCustomerUmum & "','T','" & Format(xdate, "yyyy-MM-dd") & "')"
                            ExecuteTrans(SQL)

                        End If
                    End With
                End Using
            End If

            '########################
            For x As Integer = 0 To LvJam.Items.Count - 1
                '-- MERK BARANG
                '-----------------
                SQL = "Select kode_merk from merk_barang where kode_perusahaan = '" & _
                    KodePerusahaan & "' and kode_jenis = '" & LvJam.Items(x).Text & "' and "
                ' Column 0 of each watch row is the kind code and sub-item 1 is the brand. A brand
                ' missing for that kind is added to merk_barang before the detail rows refer to
                ' it.
                SQL = SQL & "kode_merk = '" & LvJam.Items(x).SubItems(1).Text.Replace("'", "''") & "'"
                Using DtSet3 As DataSet = BindingTrans(SQL)
                    With DtSet3.Tables("MyTable")
                        If .Rows.Count = 0 Then
                            SQL = "Insert Into Merk_Barang (kode_perusahaan,kode_jenis,kode_merk,keterangan) "
                            SQL = SQL & "Values('" & KodePerusahaan & "','" & LvJam.Items(x).Text & "','"
                            ' The inserted brand is trimmed and upper-cased, and the same text
                            ' serves as both code and description.
                            SQL = SQL & LvJam.Items(x).SubItems(1).Text.Trim.ToUpper.Replace("'", "''") & "','"
                            SQL = SQL & LvJam.Items(x).SubItems(1).Text.Trim.ToUpper.Replace("'", "''") & "')"
                            ExecuteTrans(SQL)
                        End If
                    End With
                End Using
            Next

            ' Creates the service header with Cetak_SPK '1', Jenis_Service '3' and Step_Ke '1'.
            ' The mobile id and mobile invoice number are copied from LblID and LblNoFak so the
            ' order stays linked to its mobile source.
            SQL = "Insert Into Service_Jam (Kode_Perusahaan,No_Faktur,Tanggal,Kode_Stock_Owner,Kode_Kategori,Kode_Customer,Kode_Teknisi,Keterangan,"
            SQL = SQL & "Grand_Total,DP,Cetak_SPK,UserID_SPK,UserID,Jenis_Service,Step_Ke,Est_Tgl_Selesai,id_mobile,no_faktur_mobile,pre_order)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.Trim.ToUpper & "','"
            SQL = SQL & Format(xdate, "yyyy-MM-dd") & "','" & xKodeSO & "','"
            SQL = SQL & CmbKCust.Text & "','" & TxtKdCust.Text.Trim.ToUpper & "','" & CmbTeknisi.Text & "','" & xKeterangan & "','"
            ' TxtNilai and TxtDP pass through ChangeDotToNothing before being stored as grand
            ' total and DP.
            SQL = SQL & ChangeDotToNothing(TxtNilai.Text) & "','" & ChangeDotToNothing(TxtDP.Text) & "','1','"
            SQL = SQL & UserID & "','" & UserID & "','3','1','"
            SQL = SQL & Format(TglEstimasi.Value, "yyyy-MM-dd") & "','" & LblID.Text & "','" & LblNoFak.Text & "','" & Po & "')"
            ExecuteTrans(SQL)

            '*****************
            '* SIMPAN DETAIL
            '*****************
            '---------------------
            '-- HARGA BARANG JAM --
            '---------------------
            For a As Integer = 0 To LvJam.Items.Count - 1
                ' One detail row per watch. Sub-items 1 to 7 map in order to brand, item code,
                ' dial colour, strap type, strap colour, condition and request.
                SQL = "Insert Into Service_Jam_Details (kode_perusahaan,no_faktur,kode_stock_owner,"
                SQL = SQL & "kode_jenis,kode_merk,kode_barang, "
                SQL = SQL & "warna_dial,jenis_tali,warna_tali,"
                SQL = SQL & "kondisi,permintaan,biaya_service)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.Trim.ToUpper & "','"
                SQL = SQL & xKodeSO & "','"
                SQL = SQL & LvJam.Items(a).Text & "','" & LvJam.Items(a).SubItems(1).Text.Replace("'", "''") & "','" & LvJam.Items(a).SubItems(2).Text.Replace("'", "''") & "','"
                SQL = SQL & LvJam.Items(a).SubItems(3).Text.Replace("'", "''") & "','" & LvJam.Items(a).SubItems(4).Text & "','" & LvJam.Items(a).SubItems(5).Text.Replace("'", "''") & "','"
                ' In a new save, every watch row gets the whole TxtNilai as its biaya_service; the
                ' update branch can take a per-row value instead.
                SQL = SQL & LvJam.Items(a).SubItems(6).Text.Replace("'", "''") & "','" & LvJam.Items(a).SubItems(7).Text.Replace("'", "''") & "','" & ChangeDotToNothing(TxtNilai.Text) & "')"
                ExecuteTrans(SQL)
            Next


            '---------------------
            '-- HARGA BARANG --
            '---------------------
            'cari urutan
            Dim zn As Integer = 0
            ' The notes are attached to one detail row's urutan: the first one the reader returns.
            ' zn stays 0 only if no detail row is found.
            SQL = "Select urutan from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text & "'"
            Using Dr As SqlClient.SqlDataReader = OpenTrans(SQL)
                If Dr.Read Then zn = CInt(Dr.Item("urutan"))
            End Using

            ' Each note row is inserted with the same urutan. Its price is sub-item 1 after
            ' ChangeDotToNothing.
            For a As Integer = 0 To LKetBesar.Items.Count - 1

                SQL = "Insert Into Service_Jam_Details_Ket (kode_perusahaan,no_faktur,urutan,keterangan,harga)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.Trim.ToUpper & "','" & zn & "','"
                SQL = SQL & LKetBesar.Items(a).Text.Replace("'", "''") & "','" & ChangeDotToNothing(LKetBesar.Items(a).SubItems(1).Text) & "')"
                ExecuteTrans(SQL)
            Next
        Else
            'DATA Jasa SERVICE JAM TANGAN BARU
            '========================================
            '****************
            '* RE EDIT 
            '****************
            '*MENGEMBALIKAN QTY ITEM 
            SQL = "select * from Service_Jam_Barang where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            ' Before the old item rows are deleted, each item's quantity is given back both to its
            ' purchase rows and to the Barang stock, so both totals move together.
            Using DtSet6 As DataSet = BindingTrans(SQL)

                With DtSet6.Tables("MyTable")
                    For n As Integer = 0 To .Rows.Count - 1
                        Dim Qty As Double = CDbl(.Rows(n).Item("jumlah"))
                        Dim xSimpan As Boolean = False
                        Dim HitungSisa As Double = 0
                        '------------------
                        '-- BALIKIN STOCK NYA
                        '------------------
                        SQL = "Select jumlah As JlhBeli,Sisa,urut "
                        SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                        ' Only purchase rows whose urut equals this item's urut_pembelian are read
                        ' back.
                        SQL = SQL & "urut = '" & .Rows(n).Item("urut_pembelian") & "'"
                        Using DtSet4 As DataSet = BindingTrans(SQL)
                            With DtSet4.Tables("MyTable")
                                If .Rows.Count <> 0 Then
                                    For m As Integer = 0 To .Rows.Count - 1
                                        ' jlhbeli minus sisa is what has been used from that
                                        ' purchase row. If the quantity to return is larger, the
                                        ' row is filled back to jlhbeli and the rest carries on to
                                        ' the next row. For example, with jlhbeli 10 and sisa 4, 6
                                        ' are used: returning 3 sets sisa to 7 and stops, while
                                        ' returning 8 sets sisa to 10 and carries 2 forward.
                                        If .Rows(m).Item("jlhbeli") - .Rows(m).Item("sisa") < Qty Then
                                            HitungSisa = CDbl(.Rows(m).Item("jlhbeli"))
                                            Qty = Qty - (.Rows(m).Item("jlhbeli") - .Rows(m).Item("sisa"))
                                            xSimpan = True
                                        Else
                                            HitungSisa = CDbl(.Rows(m).Item("sisa") + Qty)
                                            xSimpan = False
                                        End If
                                        SQL = "Update purchase_details set sisa = " & HitungSisa & " where "
                                        SQL = SQL & "urut = '" & .Rows(m).Item("urut") & "'"
                                        ExecuteTrans(SQL)

                                        ' The loop stops after the first row that absorbed the
                                        ' whole remaining quantity. If the rows run out first, the
                                        ' quantity left over is not applied to any purchase row.
                                        If xSimpan = False Then
                                            Exit For
                                        End If
                                    Next
                                End If
                            End With
                        End Using

                        'BALIKIN STOCK   
                        '-------------------------------------------'
                        SQL = "Update Barang set stock = stock + " & .Rows(n).Item("jumlah") & " "
                        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "kode_stock_owner = '" & .Rows(n).Item("kode_stock_owner") & "' and "
                        SQL = SQL & "kode_jenis = '" & .Rows(n).Item("kode_jenis") & "' and "
                        SQL = SQL & "kode_merk = '" & .Rows(n).Item("kode_merk") & "' and "
                        SQL = SQL & "kode_kategori = '" & .Rows(n).Item("kode_kategori") & "' and "
                        SQL = SQL & "kode_barang = '" & .Rows(n).Item("kode_barang") & "' and "
                        SQL = SQL & "kode_modal = '" & .Rows(n).Item("kode_modal") & "' and "
                        SQL = SQL & "kode_supplier = '" & .Rows(n).Item("kode_supplier") & "'"
                        ExecuteTrans(SQL)
                    Next
                End With
            End Using


            ' The item and labour rows for this invoice are deleted after their stock has been
            ' returned; this branch does not insert them again.
            SQL = "Delete From Service_Jam_Barang Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            ExecuteTrans(SQL)

            SQL = "Delete From Service_Jam_Jasa Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            ExecuteTrans(SQL)

            '***************************    
            '* UPDATE DATA SERVICE JAM 
            '***************************
            SQL = "Update Service_Jam "
            ' The header is updated in place instead of being reinserted, so its invoice number
            ' and date stay as they were.
            SQL = SQL & "Set kode_Stock_owner = '" & xKodeSO & "', kode_kategori = '" & CmbKCust.Text & "',"
            SQL = SQL & "kode_customer = '" & TxtKdCust.Text.Trim.ToUpper & "',"
            SQL = SQL & "kode_teknisi = '" & CmbTeknisi.Text & "',keterangan = '" & xKeterangan & "',"
            SQL = SQL & "grand_total = '" & ChangeDotToNothing(TxtNilai.Text) & "',"
            ' cetak_spk counts prints. isnull treats a missing count as 0, so NULL becomes 1 and 2
            ' becomes 3.
            SQL = SQL & "dp = '" & ChangeDotToNothing(TxtDP.Text) & "',cetak_spk = isnull(cetak_spk,0) + 1, userid_spk = '" & UserID & "',"
            SQL = SQL & "userid_update = '" & UserID & "',est_tgl_selesai = '" & Format(TglEstimasi.Value, "yyyy-MM-dd") & "', "
            SQL = SQL & "id_mobile = '" & LblID.Text & "', no_faktur_mobile = '" & LblNoFak.Text & "',pre_order = '" & Po & "' "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            ExecuteTrans(SQL)

            '---------------------
            '-- HARGA BARANG JAM --
            '---------------------
            SQL = "Delete from Service_Jam_Details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            ' The watch details are rebuilt from the list: all old rows are deleted, then each
            ' list row is inserted again.
            ExecuteTrans(SQL)

            For a As Integer = 0 To LvJam.Items.Count - 1
                SQL = "Insert Into Service_Jam_Details (kode_perusahaan,no_faktur,kode_stock_owner,"
                SQL = SQL & "kode_jenis,kode_merk,kode_barang, "
                SQL = SQL & "warna_dial,jenis_tali,warna_tali,"
                SQL = SQL & "kondisi,permintaan,biaya_service)"
                SQL = SQL & "Values('" & KodePerusahaan & "',@no_faktur,'"
                SQL = SQL & xKodeSO & "','"
                SQL = SQL & LvJam.Items(a).Text & "','" & LvJam.Items(a).SubItems(1).Text.Replace("'", "''") & "','" & LvJam.Items(a).SubItems(2).Text.Replace("'", "''") & "','"
                SQL = SQL & LvJam.Items(a).SubItems(3).Text.Replace("'", "''") & "','" & LvJam.Items(a).SubItems(4).Text & "','" & LvJam.Items(a).SubItems(5).Text.Replace("'", "''") & "','"
                ' A row carrying a ninth sub-item keeps its own service cost; shorter rows fall
                ' back to TxtNilai, as in a new save.
                SQL = SQL & LvJam.Items(a).SubItems(6).Text.Replace("'", "''") & "','" & LvJam.Items(a).SubItems(7).Text.Replace("'", "''") & "','" & ChangeDotToNothing(If(LvJam.Items(a).SubItems.Count > 8, LvJam.Items(a).SubItems(8).Text, TxtNilai.Text)) & "')"
                ExecuteTrans(SQL)
            Next

            '---------------------
            '-- HARGA BARANG --
            '---------------------
            SQL = "Delete from Service_Jam_Details_Ket where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            ' The notes are rebuilt the same way, and must come after the details so the urutan
            ' lookup sees the reinserted rows.
            ExecuteTrans(SQL)

            Dim xNo As Integer = 0
            'cari urutan
            SQL = "Select urutan from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            Using Dr As SqlClient.SqlDataReader = OpenTrans(SQL)
                ' xNo stays 0 if no detail row is read, and every note row then gets urutan 0.
                If Dr.Read Then xNo = CInt(Dr.Item("urutan"))
            End Using

            For a As Integer = 0 To LKetBesar.Items.Count - 1

                SQL = "Insert Into Service_Jam_Details_Ket (kode_perusahaan,no_faktur,urutan,keterangan,harga)"
                SQL = SQL & "Values('" & KodePerusahaan & "',@no_faktur,'" & xNo & "','"
                SQL = SQL & LKetBesar.Items(a).Text.Replace("'", "''") & "','" & ChangeDotToNothing(LKetBesar.Items(a).SubItems(1).Text) & "')"
                ExecuteTrans(SQL)
            Next
        End If

        '*****************
        '* SIMPAN FOTO
        '*****************
        If LvFoto.Items.Count <> 0 Then
            ' Any exception while reading or storing photos rolls back the whole save, closes the
            ' transaction and shows the message.
            Try
                Dim Size As Integer
                For Size = 0 To LvFoto.Items.Count - 1
                    '-- CEK DULU FOTO ADA ATAU NDAK
                    xSplit = LvFoto.Items(Size).Text.Split(" ")

                    SQL = "Select * From Service_Jam_Foto "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur and "
                    ' The second space-separated word of the item text is the photo number. An
                    ' item "A 3" gives number 3 and is read from "A 3.jpg" in the startup folder.
                    SQL = SQL & "no_urut_foto = '" & xSplit(1).Trim & "'"
                    Using DtSet As DataSet = BindingTrans(SQL)
                        With DtSet.Tables("MyTable")
                            ' A photo is stored only if no photo with that number exists yet for
                            ' this invoice, so an update adds new photos without duplicating
                            ' stored ones.
                            If .Rows.Count = 0 Then
                                fs = New FileStream(Application.StartupPath & "\" & LvFoto.Items(Size).Text & ".jpg", FileMode.Open, FileAccess.Read)
                                ' The whole file is read into rawData; ReDim to FileSize - 1 gives
                                ' exactly FileSize bytes.
                                FileSize = CType(fs.Length, UInt32)
                                ReDim rawData(FileSize - 1)
                                fs.Read(rawData, 0, FileSize)
                                fs.Close()

                                SQL = "Insert Into Service_Jam_Foto(kode_perusahaan,no_faktur,no_urut_foto,foto) "
                                SQL = SQL & "Values('" & KodePerusahaan & "',@no_faktur," & xSplit(1).Trim & ",@foto" & xSplit(1).Trim & ")"

                                ' The parameter name includes the photo number, so several photos
                                ' added to the same shared Cmd each get a distinct name.
                                Cmd.Parameters.Add("@foto" & xSplit(1).Trim, SqlDbType.Image).Value = rawData
                                ExecuteTrans(SQL)
                            End If
                        End With
                    End Using
                Next
            Catch Ex As Exception
                Cmd.Transaction.Rollback()
                Call CloseTrans()
                MessageBox.Show(Ex.Message) : Exit Sub
            End Try
        End If
        '###########################################
        '###### CEK STOCK ANTI SELISIH
        '##########################################
        SQL = "Select * from service_jam_barang where no_faktur = @no_faktur"
        ' Every item row of this invoice is checked before commit. The Barang stock (GS) and the
        ' summed purchase remainder (SS) must agree with each other and with CekStock.
        Using Dset7 As DataSet = BindingTrans(SQL)

            With Dset7.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    For n As Integer = 0 To .Rows.Count - 1
                        '###############################################
                        '############## CEK STOCK #####################
                        '###############################################
                        Dim GStock As Integer = 0
                        Dim SStock As Integer = 0

                        ' The kode_modal used in the checks comes from field 5 of the
                        ' GetGalo2Trans result for the purchase urut, not from the item row.
                        xGalo = GetGalo2Trans(.Rows(n).Item("urut_pembelian")).Split("|")
                        xErr = ""
                        ' The fields, in order, are: owner, kind, brand, category, item, modal,
                        ' supplier, quantity, price, the literal NoFaktur and purchase urut. The
                        ' split below relies on no code containing a pipe.
                        xErr = .Rows(n).Item("kode_stock_owner") & "|" & _
                               .Rows(n).Item("kode_jenis") & "|" & _
                               .Rows(n).Item("kode_merk") & "|" & _
                               .Rows(n).Item("kode_kategori") & "|" & _
                               .Rows(n).Item("kode_barang") & "|" & _
                               .Rows(n).Item("kode_modal") & "|" & _
                               .Rows(n).Item("kode_supplier") & "|" & _
                               .Rows(n).Item("jumlah") & "|" & _
                               .Rows(n).Item("harga") & "|NoFaktur|" & _
                               .Rows(n).Item("urut_pembelian")

                        '##########################################
                        '###### SPLIT DULU BARANG
                        '##########################################
                        xSplit = xErr.Split("|")

                        '##########################################
                        '###### CEK DULU STOCK ANTI SELISIH
                        '##########################################
                        SQL = "Select a.stock,sum(b.sisa) as sisa "
                        ' The join sums sisa over all purchase rows matching the item's seven
                        ' codes and groups by stock, giving one stock/remainder pair per item.
                        SQL = SQL & "From Barang as a inner join purchase_details as b on "
                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                        SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                        SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                        SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "a.kode_stock_owner = '" & xSplit(0).Trim & "' and a.kode_jenis = '" & xSplit(1).Trim & "' and "
                        SQL = SQL & "a.kode_merk = '" & xSplit(2).Trim & "' and a.kode_kategori = '" & xSplit(3).Trim & "' and "
                        SQL = SQL & "a.kode_barang = '" & xSplit(4).Trim & "' and a.kode_modal = '" & xGalo(5).Trim & "' and "
                        SQL = SQL & "a.kode_supplier = '" & xSplit(6).Trim & "'"
                        SQL = SQL & "Group by a.stock"
                        Using RSX As SqlClient.SqlDataReader = OpenTrans(SQL)
                            ' With no matching row, both values stay 0, so the GS versus SS
                            ' comparison passes.
                            If RSX.Read Then
                                GStock = CekZERO(RSX.Item("stock"))
                                SStock = CekZERO(RSX.Item("sisa"))
                            End If
                        End Using

                        '###########################
                        '### CEK SELISIH GS - SS
                        '###########################
                        If GStock <> SStock Then
                            Cmd.Transaction.Rollback()
                            If Not CmdHosting Is Nothing Then
                                ' CmdHosting is rolled back too when it exists, so a second
                                ' transaction cannot keep changes this one dropped.
                                CmdHosting.Transaction.Rollback()
                            End If
                            MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                           "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & _
                                           "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                           "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                           "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                           "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                           "KODE MODAL : " & xGalo(5).Trim & Chr(13) & _
                                           "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                                           "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                                           "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", _
                                           MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' The mismatch is logged with the invoice number and the check name
                            ' before the transaction is closed.
                            WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                            Call CloseTrans()
                            Exit Sub
                        End If

                        '###########################
                        '### CEK SELISIH GS
                        '###########################
                        If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xGalo(5).Trim, xSplit(6).Trim, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> GStock Then
                            Cmd.Transaction.Rollback()
                            If Not CmdHosting Is Nothing Then
                                CmdHosting.Transaction.Rollback()
                            End If
                            MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                           "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & _
                                           "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                           "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                           "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                           "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                           "KODE MODAL : " & xGalo(5).Trim & Chr(13) & _
                                           "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                                           "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                                           "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", _
                                           MessageBoxButtons.OK, MessageBoxIcon.Error)
                            WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                            Call CloseTrans()
                            Exit Sub
                        End If

                        '###########################
                        '### CEK SELISIH SS
                        '###########################
                        If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xGalo(5).Trim, xSplit(6).Trim, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> SStock Then
                            Cmd.Transaction.Rollback()
                            If Not CmdHosting Is Nothing Then
                                CmdHosting.Transaction.Rollback()
                            End If
                            MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                           "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & _
                                           "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                           "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                           "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                           "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                           "KODE MODAL : " & xGalo(5).Trim & Chr(13) & _
                                           "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                                           "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                                           "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", _
                                           MessageBoxButtons.OK, MessageBoxIcon.Error)
                            WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                            Call CloseTrans()
                            Exit Sub
                        End If
                    Next
                End If
            End With
        End Using

        '================== END CEK ANTI SELISIH
        Cmd.Transaction.Commit()
        Call CloseTrans()

        '-- DELETE FILE JPG DI FOLDER
        If LvFoto.Items.Count <> 0 Then
            ' After a committed save with photos, every .jpg in the startup folder is deleted, not
            ' just this invoice's photos. The deletion runs in a hidden cmd window.
            xDel = "Del """ & Application.StartupPath & "\*.jpg"""
            Shell("cmd.exe /c " & xDel, vbHide)
        End If

        '*****************
        '* CETAK GAMBAR 
        '*****************
        Call Cetak_SPK_CR(TxtNoFaktur.Text, Po)

        ' The pre-order document is printed only when ChkPO is ticked.
        If ChkPO.Checked = True Then Call Cetak_Order_PO(TxtNoFaktur.Text, Po)

        'TANYA CETAK FOTO DI APP MOBILE
        If LblID.Text.Trim <> "" Then
            Dim print As String
            print = MessageBox.Show("Cetak foto dari aplikasi mobile?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If print = vbYes Then
                CetakFoto(LblID.Text, "service_umum_header")
            End If
        End If

        ' KoSoNg runs last, after all printing that reads TxtNoFaktur; focus then returns to RBOld
        ' for the next entry.
        Call KoSoNg()
        RBOld.Focus()
    End Sub

End Class
