' Saves a watch-service order from the form. The Save button handler first validates the inputs.
' Inside one database transaction it then writes a new customer if needed, a typed-in brand, the
' service header and its watch lines, a payment settlement with its payment rows, a journal
' voucher and, for one service type, photos. The button caption chooses the mode: a fresh save
' numbers the invoice and inserts everything, while an update rewrites the header and replaces the
' lines, settlement and journal tied to the invoice number. Text values go through SqlText before
' being placed inside quoted SQL literals.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class Service_Jam_AAAA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation runs top to bottom and stops at the first failure. It shows a warning, moves
    ''' focus (and often the tab) to the offending control, and returns before any connection is
    ''' opened, so nothing is written until every check passes.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' ======== KONFIGURASI PENYIMPANAN DATA ===========
        If RBNew.Checked Then
            If CmbKCust.SelectedIndex = -1 Then
                MessageBox.Show("Jenis customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.Focus() : TabControl1.SelectedTab = TabPage1 : Return
            ElseIf TxtNamaCust.Text.Trim.Length = 0 Then
                MessageBox.Show("Nama customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtNamaCust.Focus() : TabControl1.SelectedTab = TabPage1 : Return
            ElseIf TxtHP.Text.Trim.Length = 0 Then
                MessageBox.Show("Nomor HP customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtHP.Focus() : TabControl1.SelectedTab = TabPage1 : Return
            End If
        Else
            ' An existing customer is identified by the code in TxtKdCust together with the
            ' category, so name and phone aren't required in this case.
            If TxtKdCust.Text.Trim.Length = 0 Then
                MessageBox.Show("Kode customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKdCust.Focus() : TabControl1.SelectedTab = TabPage1 : Return
            ElseIf CmbKCust.SelectedIndex = -1 Then
                MessageBox.Show("Jenis customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.Focus() : TabControl1.SelectedTab = TabPage1 : Return
            End If
        End If
        ' These checks apply to both new and existing customers.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoFaktur.Focus() : Return
        ElseIf CmbJT.SelectedIndex = -1 Then
            MessageBox.Show("Jenis transaksi harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbJT.Focus() : Return
        ElseIf CmbTeknisi.SelectedIndex = -1 Then
            MessageBox.Show("Teknisi harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbTeknisi.Focus() : Return
        ElseIf TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKet.Focus() : Return
        End If
        ' Transaction types at index 1 and 2 require at least one watch in LvJam; index 0 can be
        ' saved with an empty list.
        If CmbJT.SelectedIndex = 1 Or CmbJT.SelectedIndex = 2 Then
            If LvJam.Items.Count = 0 Then
                MessageBox.Show("Jam tangan yang diservice harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbJenis.Focus() : TabControl1.SelectedTab = TabPage1 : Return
            End If
        End If
        If TxtTBJ.Text.Trim.Length = 0 Then
            MessageBox.Show("Total service harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtTBJ.Focus() : TabControl1.SelectedTab = TabPage2 : Return
        ElseIf LCB.Items.Count = 0 Then
            MessageBox.Show("Pembayaran harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtTBJ.Focus() : TabControl1.SelectedTab = TabPage2 : Return
        ElseIf CmbJT.SelectedIndex = 2 Then
            If LvFoto.Items.Count = 0 Then
                MessageBox.Show("Foto item perbaikan belum diambil!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TabControl1.SelectedTab = TabPage2 : BtnStart.Focus() : Return
            End If
        End If

        ' ========================== AKHIR KONFIGURASI PENYIMPANAN DATA =============================

        Dim TbhDP As Double = 0
        Dim NoDP, Var, Merk, NomorVoucher, NomorPelunasan As String
        Dim JenisWaktu As DateTime

        ' These checks run for a nonzero down payment or any payment row, so the settlement's
        ' bayar (TbhDP) always equals both the DP and the payment rows.
        If Val(TxtTDP.Text) <> 0 Or LCB.Items.Count <> 0 Then
            If LCB.Items.Count = 0 Then
                MessageBox.Show("Cara bayar harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TabControl1.SelectedTab = TabPage2 : CmbGCB.Focus() : Return
            ElseIf ChangeDotToNothing(TxtTDP.Text) > ChangeDotToNothing(TxtTBJ.Text) Then
                MessageBox.Show("DP tidak boleh lebih besar dari total!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TabControl1.SelectedTab = TabPage2 : TxtTDP.Text = "0" : TxtTDP.Focus() : Return
            Else
                ' TbhDP sums column 1 of every payment row. For example, rows of 150000 and 50000
                ' give 200000, which must then equal the DP.
                For I As Integer = 0 To LCB.Items.Count - 1
                    TbhDP += ChangeDotToNothing(LCB.Items(I).SubItems(1).Text)
                Next
                If TbhDP <> ChangeDotToNothing(TxtTDP.Text) Then
                    MessageBox.Show("DP tidak boleh beda dari total bayar!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TabControl1.SelectedTab = TabPage2 : CmbGCB.Focus() : Return
                End If
            End If
        End If

        ' The caption selects the mode. An upper-cased "&UPDATE" needs the permission check,
        ' "&Simpan" is a fresh save, and any other caption falls into the update branch below.
        If BtnSimpan.Text.ToUpper = "&UPDATE" Then
            ' Grant_Oto is called with the permission name and True; a False result ends the
            ' handler before any numbering or writing.
            If Not Grant_Oto("UPDATE DATA SERVICE JAM", True) Then Exit Sub
        End If
        If BtnSimpan.Text = "&Simpan" Then
            Call OpenConn()
            ' The invoice number is "SV", then xInitial, then the six-digit date from TglFaktur,
            ' then whatever General_Class.Get_Last_Number returns for rows whose first 10
            ' characters equal that prefix. The prefix lines up with that filter only when
            ' xInitial is two characters long. This runs on its own connection before the
            ' confirmation, so the box keeps the new number even if the user answers No.
            TxtNoFaktur.Text = "SV" & xInitial & Format$(TglFaktur.Value, "yyMMdd") & General_Class.Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format$(TglFaktur.Value, "yyMMdd"))
            Call CloseConn()
        End If
        Dim DR As DialogResult
        ' Answering No ends the handler before any transaction is opened.
        DR = MessageBox.Show("Simpan data service jam?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If DR = Windows.Forms.DialogResult.No Then Exit Sub
        ' One server timestamp is used for every date written below. The invoice number and the
        ' settlement's tgl_faktur_jual take their date from TglFaktur instead.
        JenisWaktu = GetServerDate()
        NomorPelunasan = "" : Var = "" : NomorVoucher = "" : NoDP = ""
        Merk = ""
        ' Index 0 of CmbMerk means the brand was typed into TxtMerkLain; the same condition
        ' decides below whether a merk_barang row is added.
        If CmbMerk.SelectedIndex = 0 Then
            Merk = TxtMerkLain.Text.Trim.ToUpper
        Else
            Merk = CmbMerk.Text.ToUpper
        End If
        If BtnSimpan.Text = "&Simpan" Then
            If RBNew.Checked = True Then
                ' A new customer code is generated from the first character of the category text
                ' before the transaction opens; the journal credits the receivables account that the
                ' customer row below is given.
                TxtKdCust.Text = GetKodeCustomer(Microsoft.VisualBasic.Left(CmbKCust.Text, 1))
                TxtAcc.Text = KCustomerUmum
            End If
        End If
        ' From here, the transaction set on Cmd stays open until the Commit at the end or the
        ' Rollback in the photo handler ends it.
        Call OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        If BtnSimpan.Text = "&Simpan" Then
            ' === Simpan Customer ===
            If RBNew.Checked = True Then
                ' The customer is inserted only if no row with this company, category and code
                ' exists, so saving twice doesn't duplicate it.
                SQL = "select kode_customer from customers where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "kode_kategori = '" & SqlText(CmbKCust.Text) & "' and kode_customer = '" & SqlText(TxtKdCust.Text) & "'"
                Using DT As DataSet = BindingTrans(SQL, False)
                    With DT.Tables("MyTable")
                        If .Rows.Count = 0 Then
                            SQL = "insert into customers (kode_perusahaan,kode_kategori,kode_customer,nama,alamat,kota,tgl_lahir,hp,email,"
                            SQL = SQL & "limit_kredit,lama_jt,kode_account_piutang,blacklist,tgl_input)"
                            SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlText(CmbKCust.Text) & "','" & SqlText(TxtKdCust.Text.Trim.ToUpper) & "','"
                            SQL = SQL & SqlText(TxtNamaCust.Text.Trim.ToUpper) & "','','',NULL,'"
                            ' New customers get fixed defaults: credit limit 9999999999, term 365,
                            ' receivables account KCustomerUmum, blacklist 'T', and the server
                            ' date as input date.
                            SQL = SQL & SqlText(TxtHP.Text.Trim) & "','','9999999999','365','" & KCustomerUmum & "','T','" & Format(JenisWaktu, "yyyy-MM-dd") & "')"
                            ExecuteTrans(SQL, False, -1, "")
                        End If
                    End With
                End Using
            End If
            ' === Simpan Merk ===
            If CmbMerk.SelectedIndex = 0 Then
                ' A typed brand is stored upper-cased as both kode_merk and keterangan under the
                ' selected watch type, unless a matching row already exists.
                SQL = "Select kode_merk from merk_barang where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & SqlText(CmbJenis.Text) & "' and "
                SQL = SQL & "kode_merk = '" & SqlText(TxtMerkLain.Text) & "'"
                Using DT As DataSet = BindingTrans(SQL, False)
                    With DT.Tables("MyTable")
                        If .Rows.Count = 0 Then
                            SQL = "Insert Into Merk_Barang (kode_perusahaan,kode_jenis,kode_merk,keterangan) "
                            SQL = SQL & "Values('" & KodePerusahaan & "','"
                            SQL = SQL & SqlText(CmbJenis.Text) & "','" & SqlText(TxtMerkLain.Text.Trim.ToUpper) & "','"
                            SQL = SQL & SqlText(TxtMerkLain.Text.Trim.ToUpper) & "')"
                            ExecuteTrans(SQL, False, -1, "")
                        End If
                    End With
                End Using
            End If
            ' === Simpan Service Jam ===
            SQL = "Insert Into Service_Jam (Kode_Perusahaan,No_Faktur,Tanggal,Kode_Kategori,Kode_Customer,Kode_Teknisi,Keterangan,"
            SQL = SQL & "Grand_Total,DP,Cetak_SPK,UserID_SPK,UserID,Jenis_Service)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "','"
            SQL = SQL & Format(JenisWaktu, "yyyy-MM-dd") & "','" & SqlText(CmbKCust.Text) & "','" & SqlText(TxtKdCust.Text.Trim.ToUpper) & "','"
            SQL = SQL & SqlText(CmbTeknisi.Text) & "','" & SqlText(TxtKet.Text.Trim.ToUpper) & "','" & ChangeDotToNothing(TxtTBJ.Text) & "','"
            SQL = SQL & ChangeDotToNothing(TxtTDP.Text) & "','1','" & UserID & "','" & UserID & "','" & CmbJT.SelectedIndex & "')"
            ExecuteTrans(SQL, False, -1, "")
            ' ==== Simpan Detail Service Jam ====
            For I As Integer = 0 To LvJam.Items.Count - 1
                SQL = "Insert Into Service_Jam_Details (kode_perusahaan,no_faktur,kode_stock_owner,"
                SQL = SQL & "kode_jenis,kode_merk,kode_barang, "
                SQL = SQL & "warna_dial,jenis_tali,warna_tali,"
                SQL = SQL & "kondisi,permintaan)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "','"
                SQL = SQL & xKodeSO & "','"
                SQL = SQL & SqlText(LvJam.Items(I).Text) & "','" & SqlText(LvJam.Items(I).SubItems(1).Text) & "','"
                SQL = SQL & SqlText(LvJam.Items(I).SubItems(2).Text) & "','"
                SQL = SQL & SqlText(LvJam.Items(I).SubItems(3).Text) & "','" & SqlText(LvJam.Items(I).SubItems(4).Text) & "','"
                SQL = SQL & SqlText(LvJam.Items(I).SubItems(5).Text) & "','"
                SQL = SQL & SqlText(LvJam.Items(I).SubItems(6).Text) & "','" & SqlText(LvJam.Items(I).SubItems(7).Text) & "')"
                ExecuteTrans(SQL, False, -1, "")
            Next
            ' ==== Simpan Pelunasan ====
            If LCB.Items.Count <> 0 Then
                ' The settlement number starts with the six-digit server date plus "VS". That is
                ' eight characters, matching the Left(no_pelunasan,8) filter, and it is followed
                ' by the number Get_Last_Number2 returns for that prefix.
                NomorPelunasan = Format(JenisWaktu, "yyMMdd") & "VS" & General_Class.Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(JenisWaktu, "yyMMdd") & "VS")
                SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
                SQL = SQL & "values('" & KodePerusahaan & "','" & NomorPelunasan & "','" & Format(JenisWaktu, "yyyy-MM-dd HH:mm:ss") & "','SERVICE JAM "
                SQL = SQL & SqlText(TxtNoFaktur.Text.ToUpper) & "','" & UserID & "','"
                SQL = SQL & Format(JenisWaktu, "yyyy-MM-dd HH:mm:ss") & "')"
                ExecuteTrans(SQL, False, -1, "")
                ' ==== Simpan Pelunasan Details ====
                SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & NomorPelunasan & "','"
                SQL = SQL & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "','"
                SQL = SQL & Format(TglFaktur.Value, "yyyy-MM-dd") & "','" & SqlText(CmbKCust.Text) & "','"
                SQL = SQL & SqlText(TxtKdCust.Text.Trim.ToUpper) & "','"
                SQL = SQL & SqlText(TxtNamaCust.Text.Trim.ToUpper) & "','"
                SQL = SQL & ChangeDotToNothing(TxtTBJ.Text) & " ','0','0','0','"
                SQL = SQL & ChangeDotToNothing(TxtTBJ.Text) - TbhDP & "','"
                SQL = SQL & TbhDP & "','1','T')"
                ExecuteTrans(SQL, False, -1, "")
                ' ==== Simpan Pelunasan Pembayaran ====
                For I As Integer = 0 To LCB.Items.Count - 1
                    SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                    SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & NomorPelunasan & "','1','"
                    SQL = SQL & Format(JenisWaktu, "yyyy-MM-dd HH:mm:ss") & "','"
                    SQL = SQL & SqlText(LCB.Items(I).Text) & "','" & ChangeDotToNothing(LCB.Items(I).SubItems(1).Text) & "','"
                    SQL = SQL & ChangeCommaToDot(LCB.Items(I).SubItems(4).Text) & "','"
                    SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(LCB.Items(I).SubItems(2).Text)) & "','"
                    SQL = SQL & "BAYAR SERVICE : " & SqlText(TxtNoFaktur.Text.ToUpper) & "','"
                    SQL = SQL & SqlText(LCB.Items(I).SubItems(3).Text) & "','" & xKodeSO & "')"
                    ExecuteTrans(SQL, False, -1, "")
                Next
            End If
            ' ==== Simpan Jurnal ====
            NomorVoucher = GetLastNumber(Format(JenisWaktu, "yyyyMM"), "JE01", KodePerusahaan)
            SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlText(NomorVoucher) & "','" & Format(JenisWaktu, "yyyy-MM-dd HH:mm:ss") & "','"
            SQL = SQL & "SERVICE JAM : " & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "','" & UserID & "','"
            SQL = SQL & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "','" & xProyek & "')"
            ExecuteTrans(SQL, False, -1, "")
            Dim PP As Double = 0
            Dim CaraPembayaran As String = ""
            ' The label is PELUNASAN when the DP reaches the total and DOWN PAYMENT otherwise; for
            ' example, a DP of 200000 on a total of 500000 gives DOWN PAYMENT.
            If ChangeDotToNothing(TxtTDP.Text) >= ChangeDotToNothing(TxtTBJ.Text) Then
                CaraPembayaran = "PELUNASAN"
            Else
                CaraPembayaran = "DOWN PAYMENT"
            End If
            ' Each payment row debits its own account (column 3) for its amount, and PP
            ' accumulates those amounts for the balancing credit.
            For I As Integer = 0 To LCB.Items.Count - 1
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & SqlText(NomorVoucher) & "','" & SqlText(LCB.Items(I).SubItems(3).Text) & "','"
                SQL = SQL & CaraPembayaran & " " & SqlText(LCB.Items(I).Text) & " : "
                SQL = SQL & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "','" & ChangeDotToNothing(LCB.Items(I).SubItems(1).Text) & "',0,1,'Y')"
                ExecuteTrans(SQL, False, -1, "")
                PP = PP + ChangeDotToNothing(LCB.Items(I).SubItems(1).Text)
            Next
            ' A single credit to the account in TxtAcc for PP balances the debits above; for
            ' example, debits of 150000 and 50000 produce one credit of 200000.
            If PP <> 0 Then
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & SqlText(NomorVoucher) & "','" & SqlText(TxtAcc.Text) & "','"
                SQL = SQL & "PIUTANG : " & SqlText(TxtNamaCust.Text.Trim.ToUpper) & " | " & SqlText(TxtNoFaktur.Text) & "',0,'"
                SQL = SQL & PP & "',1,'Y')"
                ExecuteTrans(SQL, False, -1, "")
            End If
        Else
            ' ==== Update Servce jam ====
            SQL = "Update Service_Jam "
            SQL = SQL & "Set kode_kategori = '" & SqlText(CmbKCust.Text) & "',kode_customer = '" & SqlText(TxtKdCust.Text.Trim.ToUpper) & "',"
            SQL = SQL & "kode_teknisi = '" & SqlText(CmbTeknisi.Text) & "',keterangan = '" & SqlText(TxtKet.Text.Trim.ToUpper) & "',grand_total = '"
            SQL = SQL & ChangeDotToNothing(TxtTBJ.Text) & "',"
            SQL = SQL & "dp = '" & ChangeDotToNothing(TxtTDP.Text) & "',cetak_spk = isnull(cetak_spk,0) + 1, userid_spk = '" & UserID & "',"
            SQL = SQL & "userid_update = '" & UserID & "' "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlText(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")
            ' The watch lines are replaced wholesale: all existing details are deleted and the
            ' current LvJam rows are inserted again, so rows removed from the list disappear.
            SQL = "Delete from Service_Jam_Details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlText(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")
            For I As Integer = 0 To LvJam.Items.Count - 1
                SQL = "Insert Into Service_Jam_Details (kode_perusahaan,no_faktur,kode_stock_owner,"
                SQL = SQL & "kode_jenis,kode_merk,kode_barang, "
                SQL = SQL & "warna_dial,jenis_tali,warna_tali,"
                SQL = SQL & "kondisi,permintaan)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "','"
                SQL = SQL & xKodeSO & "','"
                SQL = SQL & SqlText(LvJam.Items(I).Text) & "','" & SqlText(LvJam.Items(I).SubItems(1).Text) & "','"
                SQL = SQL & SqlText(LvJam.Items(I).SubItems(2).Text) & "','"
                SQL = SQL & SqlText(LvJam.Items(I).SubItems(3).Text) & "','" & SqlText(LvJam.Items(I).SubItems(4).Text) & "','"
                SQL = SQL & SqlText(LvJam.Items(I).SubItems(5).Text) & "','"
                SQL = SQL & SqlText(LvJam.Items(I).SubItems(6).Text) & "','" & SqlText(LvJam.Items(I).SubItems(7).Text) & "')"
                ExecuteTrans(SQL, False, -1, "")
            Next
            ' ===== Update Pelunasan =====
            Var = ""
            ' The old settlement is found through its urutan 1 detail for this invoice. Its
            ' header, details and payments are then deleted before a new one is written under a
            ' fresh number.
            SQL = "Select no_pelunasan From Pelunasan_Penjualan_Details "
            SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "no_faktur_jual = '" & SqlText(TxtNoFaktur.Text) & "' and urutan = '1'"
            ' Only the first row the reader returns is used.
            Using Rd As SqlDataReader = OpenTrans(SQL, False)
                If Rd.Read Then
                    Var = Rd.Item("no_pelunasan")
                End If
            End Using
            SQL = "Delete from pelunasan_penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlText(Var) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlText(Var) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan_bayar where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlText(Var) & "'"
            ExecuteTrans(SQL, False, -1, "")
            ' This mirrors the new-save settlement, so the stored amounts follow the current
            ' payment rows.
            If LCB.Items.Count <> 0 Then
                NomorPelunasan = Format(JenisWaktu, "yyMMdd") & "VS" & General_Class.Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(JenisWaktu, "yyMMdd") & "VS")
                SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
                SQL = SQL & "values('" & KodePerusahaan & "','" & NomorPelunasan & "','" & Format(JenisWaktu, "yyyy-MM-dd HH:mm:ss") & "','SERVICE JAM "
                SQL = SQL & SqlText(TxtNoFaktur.Text.ToUpper) & "','" & UserID & "','"
                SQL = SQL & Format(JenisWaktu, "yyyy-MM-dd HH:mm:ss") & "')"
                ExecuteTrans(SQL, False, -1, "")
                ' ==== Simpan Pelunasan Details ====
                SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & NomorPelunasan & "','"
                SQL = SQL & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "','"
                SQL = SQL & Format(TglFaktur.Value, "yyyy-MM-dd") & "','" & SqlText(CmbKCust.Text) & "','"
                SQL = SQL & SqlText(TxtKdCust.Text.Trim.ToUpper) & "','"
                SQL = SQL & SqlText(TxtNamaCust.Text.Trim.ToUpper) & "','"
                SQL = SQL & ChangeDotToNothing(TxtTBJ.Text) & " ','0','0','0','"
                SQL = SQL & ChangeDotToNothing(TxtTBJ.Text) - TbhDP & "','"
                SQL = SQL & TbhDP & "','1','T')"
                ExecuteTrans(SQL, False, -1, "")
                ' ==== Simpan Pelunasan Pembayaran ====
                For I As Integer = 0 To LCB.Items.Count - 1
                    SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                    SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & NomorPelunasan & "','1','"
                    SQL = SQL & Format(JenisWaktu, "yyyy-MM-dd HH:mm:ss") & "','"
                    SQL = SQL & SqlText(LCB.Items(I).Text) & "','" & ChangeDotToNothing(LCB.Items(I).SubItems(1).Text) & "','"
                    SQL = SQL & ChangeCommaToDot(LCB.Items(I).SubItems(4).Text) & "','"
                    SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(LCB.Items(I).SubItems(2).Text)) & "','"
                    SQL = SQL & "BAYAR SERVICE : " & SqlText(TxtNoFaktur.Text.ToUpper) & "','"
                    SQL = SQL & SqlText(LCB.Items(I).SubItems(3).Text) & "','" & xKodeSO & "')"
                    ExecuteTrans(SQL, False, -1, "")
                Next
            End If
            ' ===== Update Jurnal =====
            SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & SqlText(TxtNoFaktur.Text) & "'"
            Using Rd As SqlDataReader = OpenTrans(SQL, False)
                If Rd.Read Then
                    NomorVoucher = Rd.Item("kode_voucher")
                End If
            End Using
            SQL = "Delete from Detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & SqlText(NomorVoucher) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & SqlText(NomorVoucher) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlText(NomorVoucher) & "','" & Format(JenisWaktu, "yyyy-MM-dd HH:mm:ss") & "','"
            SQL = SQL & "SERVICE JAM : " & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "','" & UserID & "','"
            SQL = SQL & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "','" & xProyek & "')"
            ExecuteTrans(SQL, False, -1, "")
            Dim PP As Double = 0
            Dim CaraPembayaran As String = ""
            If ChangeDotToNothing(TxtTDP.Text) >= ChangeDotToNothing(TxtTBJ.Text) Then
                CaraPembayaran = "PELUNASAN"
            Else
                CaraPembayaran = "DOWN PAYMENT"
            End If
            ' This uses the same debit per payment row and single receivables credit as the
            ' new-save journal.
            For I As Integer = 0 To LCB.Items.Count - 1
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & SqlText(NomorVoucher) & "','" & SqlText(LCB.Items(I).SubItems(3).Text) & "','"
                SQL = SQL & CaraPembayaran & " " & SqlText(LCB.Items(I).Text) & " : "
                SQL = SQL & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "','" & ChangeDotToNothing(LCB.Items(I).SubItems(1).Text) & "',0,1,'Y')"
                ExecuteTrans(SQL, False, -1, "")
                PP = PP + ChangeDotToNothing(LCB.Items(I).SubItems(1).Text)
            Next
            If PP <> 0 Then
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & SqlText(NomorVoucher) & "','" & SqlText(TxtAcc.Text) & "','"
                SQL = SQL & "PIUTANG : " & SqlText(TxtNamaCust.Text.Trim.ToUpper) & " | " & SqlText(TxtNoFaktur.Text) & "',0,'"
                SQL = SQL & PP & "',1,'Y')"
                ExecuteTrans(SQL, False, -1, "")
            End If
        End If
        ' Photos are saved only for transaction type index 2, inside the same transaction and
        ' after all other writes.
        If CmbJT.SelectedIndex = 2 Then
            Dim DelF As String
            Try
                For I As Integer = 0 To LvFoto.Items.Count - 1
                    ' Each LvFoto item's text is split on spaces, and its second word is used as
                    ' the photo's sequence number.
                    xSplit = LvFoto.Items(I).Text.Split(" ")
                    SQL = "Select * From Service_Jam_Foto "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlText(TxtNoFaktur.Text) & "' and "
                    SQL = SQL & "no_urut_foto = '" & xSplit(1).Trim & "'"
                    Using DT As DataSet = BindingTrans(SQL, False)
                        With DT.Tables("MyTable")
                            ' A photo whose sequence number already exists for this invoice is
                            ' skipped, so saving again doesn't duplicate it.
                            If .Rows.Count = 0 Then
                                ' The image is read from a .jpg in the program folder whose name
                                ' is the list item's text.
                                fs = New FileStream(Application.StartupPath & "\" & LvFoto.Items(I).Text & ".jpg", FileMode.Open, FileAccess.Read)

                                ' Mendapatkan ukuran file dan mengisinya kedalam array byte
                                FileSize = fs.Length
                                ' The buffer is sized to the file length and filled by one Read
                                ' call before the stream is closed.
                                rawData = New Byte(CInt(FileSize) - 1) {}
                                fs.Read(rawData, 0, FileSize)
                                fs.Close()

                                SQL = "Insert Into Service_Jam_Foto(kode_perusahaan,no_faktur,no_urut_foto,foto) "
                                ' Each photo gets a parameter named @foto plus its sequence
                                ' number. This keeps the names distinct when several parameters
                                ' are added to Cmd in one save.
                                SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlText(TxtNoFaktur.Text.Trim.ToUpper) & "'," & xSplit(1).Trim & ",@foto" & xSplit(1).Trim & ")"
                                Cmd.Parameters.Add("@foto" & xSplit(1).Trim, SqlDbType.Image).Value = rawData
                                ExecuteTrans(SQL, False, -1, "")
                            End If
                        End With
                    End Using
                Next
                DelF = "Del """ & Application.StartupPath & "\*.jpg"""
                ' This runs before Commit and deletes every .jpg in the program folder. Shell
                ' returns without waiting for cmd to finish.
                Shell("cmd.exe /c " & DelF, vbHide)
            Catch ex As Exception
                ' Any exception in the photo block rolls back every write made since
                ' BeginTransaction, including the invoice, settlement and journal rows. The
                ' transaction is closed before the message is shown.
                Cmd.Transaction.Rollback()
                CloseTrans()
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
        End If
        ' Committing here makes the whole save permanent. KoSoNg then runs, and focus returns to
        ' the transaction type box and then to Print_Form.
        Cmd.Transaction.Commit()
        CloseTrans()
        KoSoNg()
        CmbJT.Focus()
        Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal; for example, it's
    ''' becomes it''s. Nothing yields an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function
End Class
