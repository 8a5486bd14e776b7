Imports System.Data.SqlClient
Partial Public Class Service_Jam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the save button for a watch service order. It checks the form field by field and
    ''' stops at the first problem. It then confirms the order is not finished and that the user
    ''' holds the needed grants. In one database transaction it writes the order, its parts and
    ''' services, stock movements, payment and journal entries. The button caption picks the path:
    ''' "&amp;Simpan" creates, and any other caption takes the edit path, which first reverses the
    ''' stock taken by the earlier save. A stock consistency check runs last and can undo everything
    ''' before the commit.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        '-|Validasi input data---------------------------------------------------------|
        If ChkCustBaru.Checked = True Then
            If CmbKCust.SelectedIndex = -1 Then
                MessageBox.Show("Jenis customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.Focus()
                TabControl1.SelectedTab = TabPage5
                Exit Sub
            End If
            If TxtNamaCust.Text.Trim.Length = 0 Then
                MessageBox.Show("Nama customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtNamaCust.Focus()
                TabControl1.SelectedTab = TabPage5
                Exit Sub
            End If
            If TxtAlamat.Text.Trim.Length = 0 Then
                MessageBox.Show("Alamat customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtAlamat.Focus()
                TabControl1.SelectedTab = TabPage5
                Exit Sub
            End If
            If TxtKota.Text.Trim.Length = 0 Then
                MessageBox.Show("Kota customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKota.Focus()
                TabControl1.SelectedTab = TabPage5
                Exit Sub
            End If
            If TxtHP.Text.Trim.Length = 0 Then
                MessageBox.Show("Nomor HP customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtHP.Focus()
                TabControl1.SelectedTab = TabPage5
                Exit Sub
            End If
        Else
            If TxtKdCust.Text.Trim.Length = 0 Then
                MessageBox.Show("Kode customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKdCust.Focus()
                TabControl1.SelectedTab = TabPage5
                Exit Sub
            End If
            If CmbKCust.SelectedIndex = -1 Then
                MessageBox.Show("Jenis customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.Focus()
                TabControl1.SelectedTab = TabPage5
                Exit Sub
            End If
        End If
        ' The invoice number box must hold text even when creating, because this check runs before
        ' the create path replaces the text with a newly generated number. This check focuses
        ' LService and, unlike the others, leaves the current tab as it is.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LService.Focus()
            Exit Sub
        End If
        ' The item checks on TabPage1 run in a fixed order: CmbJenis, CmbMerk, TxtKdBarang,
        ' TxtWarnaDial, CmbJenisTali, TxtWarnaTali, CmbGaransi, then TxtGaransi. The first empty
        ' or unselected one stops the save and is the only one reported.
        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbJenis.Focus()
            TabControl1.SelectedTab = TabPage1
            Exit Sub
        End If
        If CmbMerk.SelectedIndex = -1 Then
            MessageBox.Show("Merk barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbMerk.Focus()
            TabControl1.SelectedTab = TabPage1
            Exit Sub
        End If
        If TxtKdBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdBarang.Focus()
            TabControl1.SelectedTab = TabPage1
            Exit Sub
        End If
        If TxtWarnaDial.Text.Trim.Length = 0 Then
            MessageBox.Show("Warna dial harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtWarnaDial.Focus()
            TabControl1.SelectedTab = TabPage1
            Exit Sub
        End If
        If CmbJenisTali.SelectedIndex = -1 Then
            MessageBox.Show("Jenis tali harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbJenisTali.Focus()
            TabControl1.SelectedTab = TabPage1
            Exit Sub
        End If
        If TxtWarnaTali.Text.Trim.Length = 0 Then
            MessageBox.Show("Warna tali harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtWarnaTali.Focus()
            TabControl1.SelectedTab = TabPage1
            Exit Sub
        End If
        If CmbGaransi.SelectedIndex = -1 Then
            MessageBox.Show("Status garansi harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbGaransi.Focus()
            TabControl1.SelectedTab = TabPage1
            Exit Sub
        End If
        If TxtGaransi.Text.Trim.Length = 0 Then
            MessageBox.Show("Lama garansi harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtGaransi.Focus()
            TabControl1.SelectedTab = TabPage1
            Exit Sub
        End If
        ' The DP field must not be blank, but "0" passes. A zero DP skips all of the payment
        ' checks further down and leaves DP at 0.
        If TxtTDP.Text.Trim.Length = 0 Then
            MessageBox.Show("DP harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtTDP.Focus()
            TabControl1.SelectedTab = TabPage6
            Exit Sub
        End If
        ' Unless ChkKirim is checked, an order with no part rows in LJual and no service rows in
        ' LJasa is refused. With ChkKirim checked, both lists may be empty.
        If ChkKirim.Checked = False Then
            If LJual.Items.Count = 0 And LJasa.Items.Count = 0 Then
                MessageBox.Show("Barang service dan jasa harus diisi salah satu!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKodeBarang.Focus()
                TabControl1.SelectedTab = TabPage4
                Exit Sub
            End If
        End If
        '-|Akhir validasi input data---------------------------------------------------|

        Dim DP As Double = 0

        ' DP stays 0 unless the entered down payment is non-zero. It later feeds the bayar and
        ' sisa columns of the payment details. A non-zero DP needs at least one payment row in
        ' LCB, must not exceed the total in TxtTBJ, and must equal the sum of the LCB amounts.
        If Val(TxtTDP.Text) <> 0 Then
            If LCB.Items.Count = 0 Then
                MessageBox.Show("Cara bayar harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TabControl1.SelectedTab = TabPage6
                CmbGCB.Focus()
                Exit Sub
            End If

            ' A DP above the total resets the field to "0" so the user re-enters it. Example: DP
            ' 600000 against a total of 500000 is refused, while 500000 against 500000 is allowed.
            ' Both sides go through ChangeDotToNothing, as every displayed amount in this handler
            ' does before comparison or SQL.
            If ChangeDotToNothing(TxtTDP.Text) > ChangeDotToNothing(TxtTBJ.Text) Then
                MessageBox.Show("DP tidak boleh lebih besar dari total!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TabControl1.SelectedTab = TabPage6
                TxtTDP.Text = "0"
                TxtTDP.Focus()
                Exit Sub
            End If

            ' Column 1 of each LCB row holds a payment amount. Example: rows of 300000 and 200000
            ' give DP = 500000, which passes only if TxtTDP also reads 500000.
            For i As Integer = 0 To LCB.Items.Count - 1
                DP = DP + ChangeDotToNothing(LCB.Items.Item(i).SubItems(1).Text)
            Next

            If DP <> ChangeDotToNothing(TxtTDP.Text) Then
                MessageBox.Show("DP tidak boleh beda dari total bayar!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TabControl1.SelectedTab = TabPage6
                CmbGCB.Focus()
                Exit Sub
            End If
        End If

        ' An order whose tgl_selesai is already set counts as finished and can be neither saved
        ' nor updated. When no row matches the number, the check passes.
        OpenConn()
        SQL = "select tgl_selesai from service_jam where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text) & "'"
        Using Dr As SqlDataReader = Open(SQL, False)
            If Dr.Read Then
                If IsDBNull(Dr.Item("tgl_selesai")) = False Then
                    MessageBox.Show("Proses simpan/update tidak dapat dilakukan," & vbCr & _
                    "karena service sudah selesai!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' The connection is closed on this early exit as well as after the reader, so
                    ' every way out of the check leaves it closed.
                    CloseConn()
                    Exit Sub
                End If
            End If
        End Using
        CloseConn()

        ' Updating needs the UPDATE DATA SERVICE JAM grant from Grant_Oto. When the invoice number
        ' box is editable, the administrator-only grant is also required. A False result from
        ' either call ends the handler without saving.
        If BtnSimpan.Text.ToUpper = "&UPDATE" Then
            If Grant_Oto("UPDATE DATA SERVICE JAM", True) = False Then Exit Sub
            If TxtNoFaktur.ReadOnly = False Then
                If Grant_Oto("UPDATE DATA SERVICE JAM KHUSUS ADMINISTRATOR", True) = False Then Exit Sub
            End If
        End If

        'Cek Barang Service-----------------------------------------------------------|
        Dim GG As Integer = 0
        ' Looks up each part's purchase row by the urut held in SubItems(6). A part whose
        ' kode_jenis is SPR and kode_kategori is MESIN makes CmbLamaGaransi mandatory, and its
        ' text goes into GG, which is later stored as garansi_mesin. With no such part, GG stays
        ' 0. The connection is opened and closed once per part.
        For baris As Integer = 0 To LJual.Items.Count - 1
            OpenConn()
            SQL = "Select kode_jenis,kode_kategori from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "urut = '" & LJual.Items(baris).SubItems(6).Text & "'"
            Using Dr As SqlDataReader = Open(SQL, False)
                If Dr.Read Then
                    If Dr.Item("kode_jenis").ToString.Trim.ToUpper = "SPR" And Dr.Item("kode_kategori").ToString.Trim.ToUpper = "MESIN" Then
                        If CmbLamaGaransi.SelectedIndex = -1 Then
                            MessageBox.Show("Lama garansi untuk sparepart mesin harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            CmbLamaGaransi.Focus()
                            CloseConn()
                            Exit Sub
                        End If
                        ' The selected text is converted to Integer on assignment, so the entries
                        ' of CmbLamaGaransi need to be numeric.
                        GG = CmbLamaGaransi.Text
                    End If
                End If
            End Using
            CloseConn()
        Next
        'Akhir barang service---------------------------------------------------------|

        If BtnSimpan.Text = "&Simpan" Then
            ' In create mode the number is built from "SV", xInitial and the yyMMdd of TglFaktur.
            ' A suffix from Get_Last_Number (length argument 2) follows, computed over existing
            ' numbers whose first ten characters equal that prefix. The new number is placed in
            ' TxtNoFaktur before the user confirms, and every later statement reads it from there.
            OpenConn()
            TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & _
            Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
            CloseConn()
        End If

        ' Answering No exits after the number was generated but before any database write, so the
        ' box keeps the newly generated number.
        Dim Tanya As DialogResult = MessageBox.Show("Simpan data service jam?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Tanya = Windows.Forms.DialogResult.No Then Exit Sub

        ' The order date, customer input date, and payment and journal timestamps use the server
        ' clock. tgl_potong_stock and tgl_faktur_jual use the date picked in TglFaktur instead.
        Dim TglServer As Date = GetServerDate()
        Dim NFPL As String = ""
        Dim NoPelunasan As String = ""
        Dim NoVoucher As String = ""
        Dim KirimSent As String = ""
        Dim MERK As String = ""
        ' The first brand entry stands for a brand typed into TxtMerkLain, which is stored trimmed
        ' and uppercased. Any other entry uses the combo text uppercased.
        If CmbMerk.SelectedIndex = 0 Then
            MERK = TxtMerkLain.Text.Trim.ToUpper
        Else
            MERK = CmbMerk.Text.ToUpper
        End If

        ' A new customer gets a code from GetKodeCustomer, which is passed the first character of
        ' the category text. In edit mode the code already in TxtKdCust is kept.
        If BtnSimpan.Text = "&Simpan" Then
            If ChkCustBaru.Checked = True Then
                TxtKdCust.Text = GetKodeCustomer(Microsoft.VisualBasic.Left(CmbKCust.Text, 1))
            End If
        End If

        ' The transaction is attached to Cmd before any write. The Commit after the consistency
        ' checks and each Rollback in this handler act on it.
        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction

        If BtnSimpan.Text = "&Simpan" Then

            Dim XX_Stock As String = ""
            ' Before anything is written, each part's purchase record is fetched through
            ' GetGalo2Trans. Field 7 of the pipe-separated result is compared with the requested
            ' quantity in SubItems(3). Example: field 7 of 2 against a quantity of 3 adds the part
            ' name from SubItems(1) to the list. All short parts are gathered and reported in one
            ' message.
            For Baris As Integer = 0 To LJual.Items.Count - 1
                Dim X_Urut As String = GetGalo2Trans(LJual.Items(Baris).SubItems(6).Text)
                xSplit = X_Urut.Split("|")
                If Val(xSplit(7).Trim) < ChangeDotToNothing(LJual.Items(Baris).SubItems(3).Text) Then
                    XX_Stock = XX_Stock & LJual.Items(Baris).SubItems(1).Text & Chr(13)
                End If
            Next

            ' Any shortage ends the handler before a single row is written.
            If XX_Stock <> "" Then
                MessageBox.Show("Stock tidak mencukupi untuk item : " & Chr(13) & XX_Stock, "Perhatian")
                CloseConn()
                Exit Sub
            End If

            ' Part and service rows already stored under this number are removed first. A number
            ' that already has detail rows therefore ends up holding only the rows now in the
            ' lists.
            SQL = "Delete From Service_Jam_Barang Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete From Service_Jam_Jasa Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")

            Dim TglLahirX As String = ""
            ' The birth date goes into the SQL as an unquoted NULL when ChkTglLahir is checked,
            ' and otherwise as a quoted yyyy-MM-dd literal. That is why the insert below
            ' concatenates TglLahirX without surrounding quotes.
            If ChkTglLahir.Checked = True Then
                TglLahirX = "NULL"
            Else
                TglLahirX = "'" & Format(TglLahir.Value, "yyyy-MM-dd") & "'"
            End If
            ' The customer is inserted only when no row with this category and code exists, so
            ' saving again with the same code adds no duplicate. Email is left empty. The credit
            ' limit, due days of 365, receivable account KCustomerUmum and blacklist 'T' are fixed
            ' defaults.
            If ChkCustBaru.Checked = True Then
                SQL = "select kode_customer from customers where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "kode_kategori = '" & SqlStr(CmbKCust.Text) & "' and kode_customer = '" & SqlStr(TxtKdCust.Text) & "'"
                Using Dt As DataSet = BindingTrans(SQL, False)
                    If Dt.Tables("MyTable").Rows.Count = 0 Then
                        SQL = "insert into customers (kode_perusahaan,kode_kategori,kode_customer,nama,alamat,kota,tgl_lahir,hp,email,"
                        SQL = SQL & "limit_kredit,lama_jt,kode_account_piutang,blacklist,tgl_input)"
                        SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlStr(CmbKCust.Text) & "','" & SqlStr(TxtKdCust.Text.Trim.ToUpper) & "','"
                        SQL = SQL & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & "','" & SqlStr(TxtAlamat.Text.Trim.ToUpper) & "','"
                        SQL = SQL & SqlStr(TxtKota.Text.Trim.ToUpper) & "'," & TglLahirX & ",'"
                        SQL = SQL & SqlStr(TxtHP.Text.Trim) & "','','9999999999','365','" & KCustomerUmum & "','T','" & Format(TglServer, "yyyy-MM-dd") & "')"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                End Using
            End If

            ' A typed brand is added to merk_barang for the chosen item type when it is not
            ' already there. The brand text also serves as its description.
            If CmbMerk.SelectedIndex = 0 Then
                SQL = "Select kode_merk from merk_barang where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & SqlStr(CmbJenis.Text) & "' and "
                SQL = SQL & "kode_merk = '" & SqlStr(TxtMerkLain.Text) & "'"
                Using Dt As DataSet = BindingTrans(SQL, False)
                    If Dt.Tables("MyTable").Rows.Count = 0 Then
                        SQL = "Insert Into Merk_Barang (kode_perusahaan,kode_jenis,kode_merk,keterangan) "
                        SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlStr(CmbJenis.Text) & "','" & SqlStr(TxtMerkLain.Text.Trim.ToUpper) & "','" & SqlStr(TxtMerkLain.Text.Trim.ToUpper) & "')"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                End Using
            End If

            ' The order header is inserted only when ChkInput is checked. Kirim becomes Y or T
            ' from ChkKirim, and Selesai is written as Y. DP and garansi_mesin are not part of
            ' this insert; the update further down sets them.
            If ChkInput.Checked = True Then
                If ChkKirim.Checked = True Then
                    KirimSent = "Y"
                Else
                    KirimSent = "T"
                End If
                SQL = "Insert Into Service_Jam (Kode_Perusahaan,No_Faktur,Tanggal,Kode_Kategori,Kode_Customer,Kode_Stock_Owner,Kode_Jenis,Kode_Merk,"
                SQL = SQL & "Kode_Barang,Warna_Dial,Jenis_Tali,Warna_Tali,Status_Garansi,Lama_Garansi,Kode_Teknisi,Kondisi,Permintaan,"
                SQL = SQL & "GTotal_Jasa,GTotal_Barang,Selesai,UserID,Kirim)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','" & Format(TglServer, "yyyy-MM-dd") & "','"
                SQL = SQL & SqlStr(CmbKCust.Text) & "','" & SqlStr(TxtKdCust.Text.Trim.ToUpper) & "','" & xKodeSO & "','" & SqlStr(CmbJenis.Text) & "','" & SqlStr(MERK) & "','"
                SQL = SQL & SqlStr(TxtKdBarang.Text.Trim.ToUpper) & "','" & SqlStr(TxtWarnaDial.Text.Trim.ToUpper) & "','" & SqlStr(CmbJenisTali.Text.Trim.ToUpper) & "','"
                SQL = SQL & SqlStr(TxtWarnaTali.Text.Trim.ToUpper) & "','" & SqlStr(CmbGaransi.Text) & "','" & SqlStr(TxtGaransi.Text.Trim.ToUpper) & "','" & SqlStr(CmbTeknisi.Text) & "','"
                SQL = SQL & SqlStr(TxtKondisi.Text.Trim.ToUpper) & "','" & SqlStr(TxtPermintaan.Text.Trim.ToUpper) & "','" & ChangeDotToNothing(TxtSTJasa.Text) & "','"
                SQL = SQL & ChangeDotToNothing(TxtSTBarang.Text) & "','Y','" & UserID & "','" & KirimSent & "')"
                ExecuteTrans(SQL, False, -1, "")
            End If

            ' Each LJual row's Text is a pipe-separated item key: fields 0 to 4 give stock owner,
            ' jenis, merk, kategori and item code, and field 6 gives the supplier. kode_modal and
            ' harga_beli come from fields 5 and 8 of the GetGalo2Trans result instead. SubItems 2,
            ' 3, 4 and 6 carry price, quantity, discount and the purchase urut.
            For i As Integer = 0 To LJual.Items.Count - 1
                xSplit = LJual.Items(i).Text.Split("|")
                Dim Y_Urut As String = GetGalo2Trans(LJual.Items(i).SubItems(6).Text)
                Dim YY_Urut As String() = Y_Urut.Split("|")

                SQL = "Insert Into Service_Jam_Barang (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                SQL = SQL & "kode_barang,kode_modal,kode_supplier,urut_pembelian,jumlah,harga,harga_beli,diskon_nominal,tgl_potong_stock)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlStr(TxtNoFaktur.Text) & "','" & xSplit(0).Trim & "','"
                SQL = SQL & xSplit(1).Trim & "','" & xSplit(2).Trim & "','" & xSplit(3).Trim & "','"
                SQL = SQL & xSplit(4).Trim & "','" & YY_Urut(5).Trim & "','" & xSplit(6).Trim & "','"
                SQL = SQL & LJual.Items(i).SubItems(6).Text & "','" & ChangeDotToNothing(LJual.Items(i).SubItems(3).Text) & "','"
                SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(2).Text) & "','" & ChangeCommaToDot(YY_Urut(8).Trim) & "','"
                SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(4).Text) & "','" & Format(TglFaktur.Value, "yyyy-MM-dd") & "')"
                ExecuteTrans(SQL, False, -1, "")


                ' The item's stock in Barang drops by the quantity, matched on all seven key
                ' columns. These are the same columns the consistency check at the end joins on,
                ' so both must stay aligned.
                SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(LJual.Items(i).SubItems(3).Text) & " "
                SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and "
                SQL = SQL & "kode_merk = '" & xSplit(2).Trim & "' and "
                SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and "
                SQL = SQL & "kode_barang = '" & xSplit(4).Trim & "' and "
                SQL = SQL & "kode_modal = '" & YY_Urut(5).Trim & "' and "
                SQL = SQL & "kode_supplier = '" & xSplit(6).Trim & "'"
                ExecuteTrans(SQL, False, -1, "")

                'Kurangi stock di pembelian--------------------------------------------------------------------------------------------------------------|
                Dim STOK As Double = ChangeDotToNothing(LJual.Items(i).SubItems(3).Text)
                Dim SProses As Boolean = False
                Dim X_STOK As Double
                Dim PSisa As Double = 0

                ' Reduces sisa on the purchase rows found for this urut. When a row's sisa is
                ' below the remaining quantity, the row is emptied and the rest carries to the
                ' next row; otherwise sisa is reduced and the loop stops. Example: sisa 10 and
                ' quantity 4 set sisa to 6. With sisa 3 and quantity 5, the row goes to 0 and 2
                ' remain.
                SQL = "Select sisa,urut from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "urut = '" & LJual.Items(i).SubItems(6).Text & "'"
                Using DX As DataSet = BindingTrans(SQL, False)
                    With DX.Tables("MyTable")
                        If .Rows.Count <> 0 Then
                            For Baris As Integer = 0 To .Rows.Count - 1
                                If .Rows(Baris).Item("sisa") < STOK Then
                                    X_STOK = 0
                                    STOK = STOK - .Rows(Baris).Item("Sisa")
                                    PSisa = .Rows(Baris).Item("Sisa")
                                    SProses = True
                                Else
                                    X_STOK = .Rows(Baris).Item("Sisa") - STOK
                                    PSisa = STOK
                                    SProses = False
                                End If
                                SQL = "Update purchase_details set sisa = " & X_STOK & " "
                                SQL = SQL & "Where urut = '" & .Rows(Baris).Item("urut") & "'"
                                ExecuteTrans(SQL, False, -1, "")

                                If SProses = False Then Exit For
                            Next
                        Else
                            ' A part whose purchase row cannot be found rolls back the
                            ' transaction, taking the writes already made in this save with it.
                            MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Cmd.Transaction.Rollback()
                            Exit Sub
                        End If
                    End With
                End Using

            Next

            SQL = "Delete From Service_Jam_Jasa Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")
            For j As Integer = 0 To LJasa.Items.Count - 1
                SQL = "Insert Into Service_Jam_Jasa (kode_perusahaan,no_faktur,kode_jasa,kode_jenis,jumlah,harga,diskon_nominal)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlStr(TxtNoFaktur.Text) & "','" & LJasa.Items(j).Text & "','"
                SQL = SQL & LJasa.Items(j).SubItems(1).Text & "','" & ChangeDotToNothing(LJasa.Items(j).SubItems(3).Text) & "','"
                SQL = SQL & ChangeDotToNothing(LJasa.Items(j).SubItems(2).Text) & "','"
                SQL = SQL & ChangeDotToNothing(LJasa.Items(j).SubItems(4).Text) & "')"
                ExecuteTrans(SQL, False, -1, "")
            Next

            ' Sets DP, the totals and garansi_mesin on the header. This runs whether or not
            ' ChkInput was checked. When no header was inserted, it changes only a row that
            ' already carries this number.
            SQL = "Update Service_Jam Set Kode_Kategori = '" & SqlStr(CmbKCust.Text) & "',kode_customer = '" & SqlStr(TxtKdCust.Text.Trim.ToUpper) & "',"
            SQL = SQL & "kode_jenis = '" & SqlStr(CmbJenis.Text) & "',kode_merk = '" & SqlStr(MERK) & "',kode_barang = '" & SqlStr(TxtKdBarang.Text.Trim.ToUpper) & "',"
            SQL = SQL & "warna_dial = '" & SqlStr(TxtWarnaDial.Text.Trim.ToUpper) & "',jenis_tali = '" & SqlStr(CmbJenisTali.Text.Trim.ToUpper) & "',"
            SQL = SQL & "warna_tali = '" & SqlStr(TxtWarnaTali.Text.Trim.ToUpper) & "',status_garansi = '" & SqlStr(CmbGaransi.Text) & "',"
            SQL = SQL & "lama_garansi = '" & SqlStr(TxtGaransi.Text) & "',kode_teknisi = '" & SqlStr(CmbTeknisi.Text) & "',kondisi = '" & SqlStr(TxtKondisi.Text.Trim.ToUpper) & "',"
            SQL = SQL & "permintaan = '" & SqlStr(TxtPermintaan.Text.Trim.ToUpper) & "',dp = '" & ChangeDotToNothing(TxtTDP.Text) & "',"
            SQL = SQL & "gtotal_barang = '" & ChangeDotToNothing(TxtSTBarang.Text) & "',gtotal_jasa = '" & ChangeDotToNothing(TxtSTJasa.Text) & "', "
            SQL = SQL & "garansi_mesin = '" & GG & "' "
            SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' Payment records are created only when LCB has rows. The number is the server's
            ' yyMMdd, then "VS", then a suffix from Get_Last_Number2 (length argument 3). That
            ' suffix is computed over numbers sharing those eight leading characters.
            If LCB.Items.Count <> 0 Then
                NFPL = Format(TglServer, "yyMMdd") & "VS" & Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, _
                "And", "Left(no_pelunasan,8)", Format(TglServer, "yyMMdd") & "VS")

                SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
                SQL = SQL & "values('" & KodePerusahaan & "','" & NFPL & "','" & Format(TglServer, "yyyy-MM-dd HH:mm:ss")
                SQL = SQL & "','SERVICE JAM " & SqlStr(TxtNoFaktur.Text.ToUpper) & "','" & UserID & "','"
                SQL = SQL & Format(TglServer, "yyyy-MM-dd HH:mm:ss") & "')"
                ExecuteTrans(SQL, False, -1, "")

                ' One detail row ties the payment to this invoice with urutan '1', which the edit
                ' path uses to find it again. The total is TxtTBJ, bayar is DP, and sisa is their
                ' difference. Example: a total of 500000 and DP of 200000 store sisa 300000 and
                ' bayar 200000.
                SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & NFPL & "','" & SqlStr(TxtNoFaktur.Text.Trim.ToUpper)
                SQL = SQL & "','" & Format(TglFaktur.Value, "yyyy-MM-dd") & "','"
                SQL = SQL & SqlStr(CmbKCust.Text) & "','" & SqlStr(TxtKdCust.Text.Trim.ToUpper) & "','"
                SQL = SQL & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & "','" & ChangeDotToNothing(TxtTBJ.Text) & " ','0','0','0','"
                SQL = SQL & ChangeDotToNothing(TxtTBJ.Text) - DP & "','" & DP & "','1','T')"
                ExecuteTrans(SQL, False, -1, "")

                ' Each LCB row becomes a payment line with no_bayar '1'. Column 1 is the amount,
                ' column 4 the charge percentage, column 2 the charge amount, and column 3 the
                ' account. The same account receives the debit in the journal below.
                For i As Integer = 0 To LCB.Items.Count - 1
                    SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                    SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & NFPL & "','1','"
                    SQL = SQL & Format(TglServer, "yyyy-MM-dd HH:mm:ss") & "','"
                    SQL = SQL & LCB.Items(i).Text & "','" & ChangeDotToNothing(LCB.Items(i).SubItems(1).Text) & "','"
                    SQL = SQL & ChangeCommaToDot(LCB.Items(i).SubItems(4).Text) & "','"
                    SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(LCB.Items(i).SubItems(2).Text)) & "','"
                    SQL = SQL & "BAYAR SERVICE : " & SqlStr(TxtNoFaktur.Text.ToUpper) & "','" & LCB.Items(i).SubItems(3).Text & "','"
                    SQL = SQL & xKodeSO & "')"
                    ExecuteTrans(SQL, False, -1, "")
                Next

            End If

            ' The voucher number comes from GetLastNumber for the server's yyyyMM and "JE01".
            ' Ref_No stores the invoice number, which is how the edit path finds this voucher
            ' again.
            NoVoucher = GetLastNumber(Format(TglServer, "yyyyMM"), "JE01", KodePerusahaan)
            SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & NoVoucher & "','"
            SQL = SQL & Format(TglServer, "yyyy-MM-dd HH:mm:ss") & "','"
            SQL = SQL & "SERVICE JAM : " & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','" & UserID & "','"
            SQL = SQL & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','" & xProyek & "')"
            ExecuteTrans(SQL, False, -1, "")

            ' The invoice total from TxtTBJ is debited to the account in TxtAcc. The parts and
            ' service subtotals are credited to KBarang and KJasa. The entry balances when TxtTBJ
            ' equals TxtSTBarang plus TxtSTJasa, for example 300000 plus 200000 against 500000.
            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & SqlStr(TxtAcc.Text) & "','"
            SQL = SQL & "PIUTANG USAHA : " & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & " | " & SqlStr(TxtNoFaktur.Text) & "','"
            SQL = SQL & ChangeDotToNothing(TxtTBJ.Text) & "',0,1)"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & KBarang & "','"
            SQL = SQL & "PENDAPATAN BARANG : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & ChangeDotToNothing(TxtSTBarang.Text) & "',1)"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & KJasa & "','"
            SQL = SQL & "PENDAPATAN JASA : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & ChangeDotToNothing(TxtSTJasa.Text) & "',1)"
            ExecuteTrans(SQL, False, -1, "")

            '****************************
            '-- START POSTING TO GP & HP
            '****************************
            Dim Gudang As Double = 0
            ' Gudang is the cost of the parts used: field 8 of each part's purchase record times
            ' its quantity. Example: two units at 25000 and one at 40000 give Gudang = 90000. That
            ' amount is debited to KHPP and credited to KPersediaan.
            For k As Integer = 0 To LJual.Items.Count - 1
                Dim KodeX_Urut As String = GetGalo2Trans(LJual.Items(k).SubItems(6).Text)
                Dim xKodeSplit() As String = KodeX_Urut.Split("|")
                Gudang = Gudang + (CDbl(xKodeSplit(8)) * ChangeDotToNothing(LJual.Items(k).SubItems(3).Text))
            Next

            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & KHPP & "','"
            SQL = SQL & "HPP : " & SqlStr(TxtNoFaktur.Text) & "','" & Gudang & "',0,1)"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & KPersediaan & "','"
            SQL = SQL & "PERSEDIAAN : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & Gudang & "',1)"
            ExecuteTrans(SQL, False, -1, "")
            '****************************
            '-- END POSTING TO GP & HP
            '****************************

            Dim D_Debit As Double = 0
            Dim SF As String = ""
            ' Payment lines are labelled PELUNASAN when DP reaches the total and DOWN PAYMENT
            ' otherwise. Since a DP above the total was refused earlier, PELUNASAN means DP equals
            ' the total.
            If ChangeDotToNothing(TxtTDP.Text) >= ChangeDotToNothing(TxtTBJ.Text) Then
                SF = "PELUNASAN"
            Else
                SF = "DOWN PAYMENT"
            End If

            ' Each payment debits its own account from LCB column 3 with flag_bayar 'Y', and
            ' D_Debit sums them. One credit of that sum to the TxtAcc account follows. It is
            ' skipped when the sum is 0, which is the case whenever LCB is empty.
            For i = 0 To LCB.Items.Count - 1
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & LCB.Items(i).SubItems(3).Text & "','"
                SQL = SQL & SF & " " & LCB.Items(i).Text & " : " & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','"
                SQL = SQL & ChangeDotToNothing(LCB.Items(i).SubItems(1).Text) & "',0,1,'Y')"
                ExecuteTrans(SQL, False, -1, "")
                D_Debit = D_Debit + (ChangeDotToNothing(LCB.Items(i).SubItems(1).Text))
            Next

            If D_Debit <> 0 Then
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & SqlStr(TxtAcc.Text) & "','"
                SQL = SQL & "PIUTANG : " & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & " | " & SqlStr(TxtNoFaktur.Text) & "',0,'"
                SQL = SQL & D_Debit & "',1,'Y')"
                ExecuteTrans(SQL, False, -1, "")
            End If

        Else    'EDIT
            ' The edit path first returns to stock everything the earlier save took. It then
            ' deletes and rewrites the details from the current lists, so an edit does not deduct
            ' the same quantities twice.
            Dim S_Stock As Double
            Dim S_SS As Boolean
            Dim S_Beli As Double
            Dim SS_Sisa As Double

            ' Reads the part rows saved last time for this invoice. Each row's jumlah is handed
            ' back to both purchase_details and Barang, using the key values stored with the row
            ' rather than the current lists.
            SQL = "select * from Service_Jam_Barang where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text) & "'"
            Using DTB As DataSet = BindingTrans(SQL, False)
                For j As Integer = 0 To DTB.Tables("MyTable").Rows.Count - 1
                    S_Stock = DTB.Tables("MyTable").Rows(j).Item("jumlah")
                    S_SS = False
                    S_Beli = 0

                    SQL = "Select jumlah As JlhBeli,Sisa,urut "
                    SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "urut = '" & DTB.Tables("MyTable").Rows(j).Item("urut_pembelian") & "'"
                    Using DX As DataSet = BindingTrans(SQL, False)
                        With DX.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                For Baris As Integer = 0 To .Rows.Count - 1
                                    ' Restores sisa toward the purchased jumlah. If the used
                                    ' amount (jumlah minus sisa) is below what remains to give
                                    ' back, sisa becomes jumlah and the rest carries on; otherwise
                                    ' sisa grows by the remainder and the loop stops. Example:
                                    ' jumlah 10, sisa 6, giving back 3 sets sisa to 9. With sisa
                                    ' 9, it becomes 10 and 2 remain.
                                    If .Rows(Baris).Item("jlhbeli") - .Rows(Baris).Item("sisa") < S_Stock Then
                                        SS_Sisa = .Rows(Baris).Item("jlhbeli")
                                        S_Stock = S_Stock - (.Rows(Baris).Item("jlhbeli") - .Rows(Baris).Item("sisa"))
                                        S_SS = True
                                    Else
                                        SS_Sisa = .Rows(Baris).Item("sisa") + S_Stock
                                        S_SS = False
                                    End If
                                    SQL = "Update purchase_details set sisa = " & SS_Sisa & " where "
                                    SQL = SQL & "urut = '" & .Rows(Baris).Item("urut") & "'"
                                    ExecuteTrans(SQL, False, -1, "")
                                    If S_SS = False Then Exit For
                                Next

                            End If
                        End With
                    End Using

                    ' Barang gets back the full saved jumlah for the row, matched on the seven key
                    ' columns stored in Service_Jam_Barang.
                    SQL = "Update Barang set stock = stock + " & DTB.Tables("MyTable").Rows(j).Item("jumlah") & " "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & DTB.Tables("MyTable").Rows(j).Item("kode_stock_owner") & "' and "
                    SQL = SQL & "kode_jenis = '" & DTB.Tables("MyTable").Rows(j).Item("kode_jenis") & "' and "
                    SQL = SQL & "kode_merk = '" & DTB.Tables("MyTable").Rows(j).Item("kode_merk") & "' and "
                    SQL = SQL & "kode_kategori = '" & DTB.Tables("MyTable").Rows(j).Item("kode_kategori") & "' and "
                    SQL = SQL & "kode_barang = '" & DTB.Tables("MyTable").Rows(j).Item("kode_barang") & "' and "
                    SQL = SQL & "kode_modal = '" & DTB.Tables("MyTable").Rows(j).Item("kode_modal") & "' and "
                    SQL = SQL & "kode_supplier = '" & DTB.Tables("MyTable").Rows(j).Item("kode_supplier") & "'"
                    ExecuteTrans(SQL, False, -1, "")
                Next
            End Using
            ' The old part and service rows are deleted only after their quantities were restored
            ' above. Deleting them first would lose the quantities needed for the restore.
            SQL = "Delete From Service_Jam_Barang Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete From Service_Jam_Jasa Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")


            ' Here the shortage check comes after the restore and the deletion, while on the
            ' create path it precedes every write. Any short part still ends the handler with the
            ' listed names.
            Dim XX_Stock As String = ""
            For Baris As Integer = 0 To LJual.Items.Count - 1
                Dim X_Urut As String = GetGalo2Trans(LJual.Items(Baris).SubItems(6).Text)
                xSplit = X_Urut.Split("|")
                If Val(xSplit(7).Trim) < ChangeDotToNothing(LJual.Items(Baris).SubItems(3).Text) Then
                    XX_Stock = XX_Stock & LJual.Items(Baris).SubItems(1).Text & Chr(13)
                End If
            Next

            If XX_Stock <> "" Then
                MessageBox.Show("Stock tidak mencukupi untuk item : " & Chr(13) & XX_Stock, "Perhatian")
                CloseConn()
                Exit Sub
            End If

            ' The header is updated only when ChkInput is checked. The update records the editing
            ' user in userid_update and sets Kirim from ChkKirim.
            If ChkInput.Checked = True Then
                If ChkKirim.Checked = True Then
                    KirimSent = "Y"
                Else
                    KirimSent = "T"
                End If

                SQL = "Update Service_Jam "
                SQL = SQL & "Set kode_kategori = '" & SqlStr(CmbKCust.Text) & "',kode_customer = '" & SqlStr(TxtKdCust.Text.Trim.ToUpper) & "',kode_stock_owner = '" & xKodeSO & "',"
                SQL = SQL & "kode_jenis = '" & SqlStr(CmbJenis.Text) & "',kode_merk = '" & SqlStr(MERK) & "',kode_barang = '" & SqlStr(TxtKdBarang.Text.Trim.ToUpper) & "',"
                SQL = SQL & "warna_dial = '" & SqlStr(TxtWarnaDial.Text.Trim.ToUpper) & "',jenis_tali = '" & SqlStr(CmbJenisTali.Text.Trim.ToUpper) & "',"
                SQL = SQL & "warna_tali = '" & SqlStr(TxtWarnaTali.Text.Trim.ToUpper) & "',status_garansi = '" & SqlStr(CmbGaransi.Text) & "',lama_garansi = '" & SqlStr(TxtGaransi.Text.Trim.ToUpper) & "',"
                SQL = SQL & "kode_teknisi = '" & SqlStr(CmbTeknisi.Text) & "',kondisi = '" & SqlStr(TxtKondisi.Text.Trim.ToUpper) & "',permintaan = '" & SqlStr(TxtPermintaan.Text.Trim.ToUpper) & "',"
                SQL = SQL & "gtotal_jasa = '" & ChangeDotToNothing(TxtSTJasa.Text) & "',gtotal_barang = '" & ChangeDotToNothing(TxtSTBarang.Text) & "',"
                SQL = SQL & "userid_update = '" & UserID & "',kirim = '" & KirimSent & "' "
                SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text) & "'"
                ExecuteTrans(SQL, False, -1, "")

            End If

            ' Parts are rewritten and stock is taken again exactly as on the create path, using
            ' the same key fields, purchase rows and sisa reduction.
            For i As Integer = 0 To LJual.Items.Count - 1
                xSplit = LJual.Items(i).Text.Split("|")
                Dim Y_Urut As String = GetGalo2Trans(LJual.Items(i).SubItems(6).Text)
                Dim YY_Urut As String() = Y_Urut.Split("|")

                SQL = "Insert Into Service_Jam_Barang (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                SQL = SQL & "kode_barang,kode_modal,kode_supplier,urut_pembelian,jumlah,harga,harga_beli,diskon_nominal,tgl_potong_stock)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlStr(TxtNoFaktur.Text) & "','" & xSplit(0).Trim & "','"
                SQL = SQL & xSplit(1).Trim & "','" & xSplit(2).Trim & "','" & xSplit(3).Trim & "','"
                SQL = SQL & xSplit(4).Trim & "','" & YY_Urut(5).Trim & "','" & xSplit(6).Trim & "','"
                SQL = SQL & LJual.Items(i).SubItems(6).Text & "','" & ChangeDotToNothing(LJual.Items(i).SubItems(3).Text) & "','"
                SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(2).Text) & "','" & ChangeCommaToDot(YY_Urut(8).Trim) & "','"
                SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(4).Text) & "','" & Format(TglFaktur.Value, "yyyy-MM-dd") & "')"
                ExecuteTrans(SQL, False, -1, "")

                SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(LJual.Items(i).SubItems(3).Text) & " "
                SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and "
                SQL = SQL & "kode_merk = '" & xSplit(2).Trim & "' and "
                SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and "
                SQL = SQL & "kode_barang = '" & xSplit(4).Trim & "' and "
                SQL = SQL & "kode_modal = '" & YY_Urut(5).Trim & "' and "
                SQL = SQL & "kode_supplier = '" & xSplit(6).Trim & "'"
                ExecuteTrans(SQL, False, -1, "")

                'Kurangi stock di pembelian--------------------------------------------------------------------------------------------------------------|
                Dim STOK As Double = ChangeDotToNothing(LJual.Items(i).SubItems(3).Text)
                Dim SProses As Boolean = False
                Dim X_STOK As Double
                Dim PSisa As Double = 0

                SQL = "Select sisa,urut from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "urut = '" & LJual.Items(i).SubItems(6).Text & "'"
                Using DX As DataSet = BindingTrans(SQL, False)
                    With DX.Tables("MyTable")
                        If .Rows.Count <> 0 Then
                            For Baris As Integer = 0 To .Rows.Count - 1
                                If .Rows(Baris).Item("sisa") < STOK Then
                                    X_STOK = 0
                                    STOK = STOK - .Rows(Baris).Item("Sisa")
                                    PSisa = .Rows(Baris).Item("Sisa")
                                    SProses = True
                                Else
                                    X_STOK = .Rows(Baris).Item("Sisa") - STOK
                                    PSisa = STOK
                                    SProses = False
                                End If
                                SQL = "Update purchase_details set sisa = " & X_STOK & " "
                                SQL = SQL & "Where urut = '" & .Rows(Baris).Item("urut") & "'"
                                ExecuteTrans(SQL, False, -1, "")

                                If SProses = False Then Exit For
                            Next
                        Else
                            MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Cmd.Transaction.Rollback()
                            Exit Sub
                        End If
                    End With
                End Using

            Next

            ' Service rows need no delete here, because all of them for this invoice were removed
            ' above.
            For j As Integer = 0 To LJasa.Items.Count - 1
                SQL = "Insert Into Service_Jam_Jasa (kode_perusahaan,no_faktur,kode_jasa,kode_jenis,jumlah,harga,diskon_nominal)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlStr(TxtNoFaktur.Text) & "','" & LJasa.Items(j).Text & "','"
                SQL = SQL & LJasa.Items(j).SubItems(1).Text & "','" & ChangeDotToNothing(LJasa.Items(j).SubItems(3).Text) & "','"
                SQL = SQL & ChangeDotToNothing(LJasa.Items(j).SubItems(2).Text) & "','"
                SQL = SQL & ChangeDotToNothing(LJasa.Items(j).SubItems(4).Text) & "')"
                ExecuteTrans(SQL, False, -1, "")
            Next

            ' Sets DP, the totals and garansi_mesin from the current form, exactly as the create
            ' path does after its inserts.
            SQL = "Update Service_Jam Set Kode_Kategori = '" & SqlStr(CmbKCust.Text) & "',kode_customer = '" & SqlStr(TxtKdCust.Text.Trim.ToUpper) & "',"
            SQL = SQL & "kode_jenis = '" & SqlStr(CmbJenis.Text) & "',kode_merk = '" & SqlStr(MERK) & "',kode_barang = '" & SqlStr(TxtKdBarang.Text.Trim.ToUpper) & "',"
            SQL = SQL & "warna_dial = '" & SqlStr(TxtWarnaDial.Text.Trim.ToUpper) & "',jenis_tali = '" & SqlStr(CmbJenisTali.Text.Trim.ToUpper) & "',"
            SQL = SQL & "warna_tali = '" & SqlStr(TxtWarnaTali.Text.Trim.ToUpper) & "',status_garansi = '" & SqlStr(CmbGaransi.Text) & "',"
            SQL = SQL & "lama_garansi = '" & SqlStr(TxtGaransi.Text) & "',kode_teknisi = '" & SqlStr(CmbTeknisi.Text) & "',kondisi = '" & SqlStr(TxtKondisi.Text.Trim.ToUpper) & "',"
            SQL = SQL & "permintaan = '" & SqlStr(TxtPermintaan.Text.Trim.ToUpper) & "',dp = '" & ChangeDotToNothing(TxtTDP.Text) & "',"
            SQL = SQL & "gtotal_barang = '" & ChangeDotToNothing(TxtSTBarang.Text) & "',gtotal_jasa = '" & ChangeDotToNothing(TxtSTJasa.Text) & "', "
            SQL = SQL & "garansi_mesin = '" & GG & "' "
            SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' The earlier payment is found through its detail row with urutan '1'. Its header,
            ' details and payment lines are deleted, and a new payment with a new number is built
            ' below only when LCB has rows. Clearing LCB therefore removes the earlier payment
            ' entirely.
            NoPelunasan = ""
            SQL = "Select no_pelunasan From Pelunasan_Penjualan_Details "
            SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "no_faktur_jual = '" & SqlStr(TxtNoFaktur.Text) & "' and urutan = '1'"
            Using Dr As SqlDataReader = OpenTrans(SQL, False)
                If Dr.Read Then
                    NoPelunasan = Dr.Item("no_pelunasan")
                End If
            End Using
            SQL = "Delete from pelunasan_penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlStr(NoPelunasan) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlStr(NoPelunasan) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan_bayar where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlStr(NoPelunasan) & "'"
            ExecuteTrans(SQL, False, -1, "")

            If LCB.Items.Count <> 0 Then
                NFPL = Format(TglServer, "yyMMdd") & "VS" & Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, _
                "And", "Left(no_pelunasan,8)", Format(TglServer, "yyMMdd") & "VS")

                SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
                SQL = SQL & "values('" & KodePerusahaan & "','" & NFPL & "','" & Format(TglServer, "yyyy-MM-dd HH:mm:ss")
                SQL = SQL & "','SERVICE JAM " & SqlStr(TxtNoFaktur.Text.ToUpper) & "','" & UserID & "','"
                SQL = SQL & Format(TglServer, "yyyy-MM-dd HH:mm:ss") & "')"
                ExecuteTrans(SQL, False, -1, "")

                SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & NFPL & "','" & SqlStr(TxtNoFaktur.Text.Trim.ToUpper)
                SQL = SQL & "','" & Format(TglFaktur.Value, "yyyy-MM-dd") & "','"
                SQL = SQL & SqlStr(CmbKCust.Text) & "','" & SqlStr(TxtKdCust.Text.Trim.ToUpper) & "','"
                SQL = SQL & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & "','" & ChangeDotToNothing(TxtTBJ.Text) & " ','0','0','0','"
                SQL = SQL & ChangeDotToNothing(TxtTBJ.Text) - DP & "','" & DP & "','1','T')"
                ExecuteTrans(SQL, False, -1, "")

                For i As Integer = 0 To LCB.Items.Count - 1
                    SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                    SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & NFPL & "','1','"
                    SQL = SQL & Format(TglServer, "yyyy-MM-dd HH:mm:ss") & "','"
                    SQL = SQL & LCB.Items(i).Text & "','" & ChangeDotToNothing(LCB.Items(i).SubItems(1).Text) & "','"
                    SQL = SQL & ChangeCommaToDot(LCB.Items(i).SubItems(4).Text) & "','"
                    SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(LCB.Items(i).SubItems(2).Text)) & "','"
                    SQL = SQL & "BAYAR SERVICE : " & SqlStr(TxtNoFaktur.Text.ToUpper) & "','" & LCB.Items(i).SubItems(3).Text & "','"
                    SQL = SQL & xKodeSO & "')"
                    ExecuteTrans(SQL, False, -1, "")
                Next

            End If


            ' The earlier journal is found by ref_no equal to the invoice number. Its lines and
            ' header are deleted and rewritten under the same voucher number, while the posting
            ' date moves to the server time of this save.
            SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & SqlStr(TxtNoFaktur.Text) & "'"
            Using DR As SqlDataReader = OpenTrans(SQL, False)
                If DR.Read Then
                    NoVoucher = DR.Item("kode_voucher")
                End If
            End Using

            SQL = "Delete from Detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & NoVoucher & "'"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Delete from Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & NoVoucher & "'"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & NoVoucher & "','"
            SQL = SQL & Format(TglServer, "yyyy-MM-dd HH:mm:ss") & "','"
            SQL = SQL & "SERVICE JAM : " & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','" & UserID & "','"
            SQL = SQL & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','" & xProyek & "')"
            ExecuteTrans(SQL, False, -1, "")

            ' The journal lines are recomputed from the current totals, parts and payments,
            ' following the same debit and credit rules as the create path.
            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & SqlStr(TxtAcc.Text) & "','"
            SQL = SQL & "PIUTANG USAHA : " & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & " | " & SqlStr(TxtNoFaktur.Text) & "','"
            SQL = SQL & ChangeDotToNothing(TxtTBJ.Text) & "',0,1)"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & KBarang & "','"
            SQL = SQL & "PENDAPATAN BARANG : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & ChangeDotToNothing(TxtSTBarang.Text) & "',1)"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & KJasa & "','"
            SQL = SQL & "PENDAPATAN JASA : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & ChangeDotToNothing(TxtSTJasa.Text) & "',1)"
            ExecuteTrans(SQL, False, -1, "")

            Dim Gudang As Double = 0
            For k As Integer = 0 To LJual.Items.Count - 1
                Dim KodeX_Urut As String = GetGalo2Trans(LJual.Items(k).SubItems(6).Text)
                Dim xKodeSplit() As String = KodeX_Urut.Split("|")
                Gudang = Gudang + (CDbl(xKodeSplit(8)) * ChangeDotToNothing(LJual.Items(k).SubItems(3).Text))
            Next

            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & KHPP & "','"
            SQL = SQL & "HPP : " & SqlStr(TxtNoFaktur.Text) & "','" & Gudang & "',0,1)"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & KPersediaan & "','"
            SQL = SQL & "PERSEDIAAN : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & Gudang & "',1)"
            ExecuteTrans(SQL, False, -1, "")

            Dim D_Debit As Double = 0
            Dim SF As String = ""
            If ChangeDotToNothing(TxtTDP.Text) >= ChangeDotToNothing(TxtTBJ.Text) Then
                SF = "PELUNASAN"
            Else
                SF = "DOWN PAYMENT"
            End If

            For i = 0 To LCB.Items.Count - 1
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & LCB.Items(i).SubItems(3).Text & "','"
                SQL = SQL & SF & " " & LCB.Items(i).Text & " : " & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','"
                SQL = SQL & ChangeDotToNothing(LCB.Items(i).SubItems(1).Text) & "',0,1,'Y')"
                ExecuteTrans(SQL, False, -1, "")
                D_Debit = D_Debit + (ChangeDotToNothing(LCB.Items(i).SubItems(1).Text))
            Next

            If D_Debit <> 0 Then
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & SqlStr(TxtAcc.Text) & "','"
                SQL = SQL & "PIUTANG : " & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & " | " & SqlStr(TxtNoFaktur.Text) & "',0,'"
                SQL = SQL & D_Debit & "',1,'Y')"
                ExecuteTrans(SQL, False, -1, "")
            End If

        End If

        '******************************
        '--Cek kevalitan data GS VS SS
        '-- GS = Barang -> [((+) Pemb - (-) Penj)]
        '-- SS = PD Det -> [Jumlah - Sisa]
        '******************************

        For Baris As Integer = 0 To LJual.Items.Count - 1
            ' After either path, each part's key is checked: GSS is the stock in Barang, and SSS
            ' is the sum of sisa over purchase rows joined on all seven key columns. Both must
            ' match each other and the CekStock results, or the whole save is undone.
            Dim GSS As Integer = 0
            Dim SSS As Integer = 0

            Dim X_Urut As String = GetGalo2Trans(LJual.Items(Baris).SubItems(6).Text)
            Dim xSS() As String = X_Urut.Split("|")
            xSplit = LJual.Items(Baris).Text.Split("|")

            ' Grouping by a.stock collapses the joined purchase rows into one row per Barang
            ' entry, so SSS is the total remaining across every purchase of the item. With no
            ' matching row, both stay 0. Example: stock 7 with purchase rows holding sisa 4 and 3
            ' passes the first comparison.
            SQL = "Select a.stock,sum(b.sisa) as sisa "
            SQL = SQL & "From Barang as a inner join purchase_details as b on "
            SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
            SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
            SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
            SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "a.kode_stock_owner = '" & xSplit(0).Trim & "' and a.kode_jenis = '" & xSplit(1).Trim & "' and "
            SQL = SQL & "a.kode_merk = '" & xSplit(2).Trim & "' and a.kode_kategori = '" & xSplit(3).Trim & "' and "
            SQL = SQL & "a.kode_barang = '" & xSplit(4).Trim & "' and a.kode_modal = '" & xSS(5).Trim & "' and "
            SQL = SQL & "a.kode_supplier = '" & xSplit(6).Trim & "'"
            SQL = SQL & "Group by a.stock"
            Using Dr As SqlDataReader = OpenTrans(SQL, False)
                If Dr.Read Then
                    GSS = CekZERO(Dr.Item("stock"))
                    SSS = CekZERO(Dr.Item("sisa"))
                End If
            End Using

            ' On a mismatch, the local transaction is rolled back, and so is the CmdHosting
            ' transaction when that command exists. The item key is shown for reporting and a line
            ' is written through WriteLog. The handler then ends without printing or clearing the
            ' form.
            If GSS <> SSS Then
                Cmd.Transaction.Rollback()
                If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & _
                "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim & vbCr & _
                "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim & vbCr & "KODE MODAL : " & xSS(5).Trim & vbCr & _
                "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                CloseTrans()
                Exit Sub
            End If

            ' CekStock is called with the same key and the current server time. A result different
            ' from GSS rolls back exactly as above, with GS named in the message and log.
            If (CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xSS(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss"))) <> GSS Then
                Cmd.Transaction.Rollback()
                If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim & vbCr & _
                "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim & vbCr & "KODE MODAL : " & xSS(5).Trim & vbCr & _
                "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                CloseTrans()
                Exit Sub
            End If

            ' A second, separate CekStock call is compared with SSS, so each call reads its own
            ' server time. A mismatch rolls back as above, with SS named in the message and log.
            If (CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xSS(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss"))) <> SSS Then
                Cmd.Transaction.Rollback()
                If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & _
                "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim & vbCr & _
                "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim & vbCr & "KODE MODAL : " & xSS(5).Trim & vbCr & _
                "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                CloseTrans()
                Exit Sub
            End If

        Next

        '****************************************************************
        '-- END CEK KEVALIDAN DATA (GS) VS (SS)
        '****************************************************************


        Cmd.Transaction.Commit()
        ' Printing happens only after the commit. A receipt is printed through Cetak_Kwitansi when
        ' payment rows exist, and the SPK through Cetak_SPK when ChkInput is checked. The form is
        ' then cleared with Kosong(False).
        If LCB.Items.Count <> 0 Then Cetak_Kwitansi(TxtNoFaktur.Text)
        If ChkInput.Checked = True Then Cetak_SPK(TxtNoFaktur.Text)
        CloseTrans()
        Kosong(False)
        LService.Focus()
        Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, and turns
    ''' Nothing into an empty string. Example: it's becomes it''s. Values inserted without SqlStr in
    ''' this handler, such as the LJual key fields, skip this doubling.
    ''' </summary>
    Private Function SqlStr(ByVal Nilai As String) As String
        If Nilai Is Nothing Then Return ""
        Return Nilai.Replace("'", "''")
    End Function

End Class
