' Saves a warranty claim against an existing service invoice when the save button is clicked. It
' first validates the form and asks for confirmation. It then refuses the save if a matching claim
' part with kode_jenis "BT" already exists, and checks each part row against the quantity reported
' by GetGalo2. Inside one transaction it increments the invoice's claim counter, writes the claim
' header, detail and part rows, deducts Barang.stock and purchase_details.sisa, and records a
' payment when parts exist. Before committing, it cross-checks stock totals for every part. The
' module-level SQL, xSplit, xSplit2, Cmd, Cn and CmdHosting are shared with the helper calls, and
' every ExecuteTrans/BindingTrans/OpenTrans call needs OpenConnTrans and BeginTransaction to have
' run first.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_Klaim_Garansi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every Exit Sub before the transaction starts returns without writing anything. That covers
    ''' failed validation, a declined confirmation, a duplicate claim and short stock.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Dim vStr As String
        Dim vNoTransaksi As String
        Dim MyDate As DateTime
        Dim cS As SqlDataReader
        Dim vI As Integer
        Dim vTotalJual As Double
        Dim mK As Integer
        Dim A() As String
        Dim vNewBatas As Boolean
        Dim vSisaModal, vSisa, vInsentif As Double
        Dim vHpp2 As String
        Dim vDs As DataSet
        Dim vI2 As Integer
        Dim vI3 As Integer
        Dim vHppCek() As String
        Dim vStockAwal, vStockBarang As Integer
        Dim vRB As SqlDataReader


        'Validasi input
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur service harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LvService.Focus()
            Exit Sub
        End If
        If TxtNoKlaim.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor klaim garansi harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoKlaim.Focus()
            Exit Sub
        End If

        If CmbTeknisi.SelectedIndex = -1 Then
            MessageBox.Show("Teknisi harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TabControl1.SelectedTab = TabPage4
            CmbTeknisi.Focus()
            Exit Sub
        End If

        If TxtKondisiKlaim.Text.Trim.Length = 0 Then
            MessageBox.Show("Kondisi klaim harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TabControl1.SelectedTab = TabPage4
            TxtKondisiKlaim.Focus()
            Exit Sub
        End If
        If TxtPermintaanKlaim.Text.Trim.Length = 0 Then
            MessageBox.Show("Permintaan klaim harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TabControl1.SelectedTab = TabPage4
            TxtPermintaanKlaim.Focus()
            Exit Sub
        End If

        ' Payment group and payment method are required only when LvBarang holds part rows,
        ' because the payment records further down are written only in that case.
        If LvBarang.Items.Count <> 0 Then
            If CmbGCB.SelectedIndex = -1 Then
                MessageBox.Show("Group cara bayar harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TabControl1.SelectedTab = TabPage4
                CmbGCB.Focus()
                Exit Sub
            End If
            If CmbCB.SelectedIndex = -1 Then
                MessageBox.Show("Cara bayar harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TabControl1.SelectedTab = TabPage4
                CmbCB.Focus()
                Exit Sub
            End If
        End If

        If MessageBox.Show("Simpan data klaim service jam?", "Perhatian", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The duplicate query below reads FocusedItem from all three lists, so a missing selection
        ' would throw there. This check stops the save first.
        If LvService.FocusedItem Is Nothing OrElse LvDetails.FocusedItem Is Nothing OrElse LvDetailsBarang.FocusedItem Is Nothing Then
            MessageBox.Show("Pilih data service, detail dan barang terlebih dahulu!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        OpenConn()
        ' The query joins claim header, details and parts on company and claim number. It filters
        ' by the selected invoice, the stock owner and jenis/merk/barang of the selected detail
        ' row (SubItems 1 to 3), and the part code in SubItems(4) of the selected part row.
        SQL = "select a.no_klaim_garansi,c.kode_jenis "
        SQL = SQL & "from service_jam_klaim_garansi as a inner join service_jam_klaim_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_klaim_garansi = b.no_klaim_garansi "
        SQL = SQL & "inner join service_jam_klaim_barang as c on a.kode_perusahaan = c.kode_perusahaan and "
        SQL = SQL & "a.no_klaim_garansi = c.no_klaim_garansi "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & LvService.FocusedItem.Text.Replace("'", "''") & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & LvDetails.FocusedItem.Text.Replace("'", "''") & "' and b.kode_jenis = '" & LvDetails.FocusedItem.SubItems(1).Text.Replace("'", "''") & "' and "
        SQL = SQL & "b.kode_merk = '" & LvDetails.FocusedItem.SubItems(2).Text.Replace("'", "''") & "' and b.kode_barang = '" & LvDetails.FocusedItem.SubItems(3).Text.Replace("'", "''") & "' and "
        SQL = SQL & "c.kode_barang = '" & LvDetailsBarang.FocusedItem.SubItems(4).Text.Replace("'", "''") & "'"
        cS = Open(SQL, False)
        Using cS
            ' A matching row blocks the save only when the part's kode_jenis is "BT". Any other
            ' match falls through and the save continues.
            If cS.Read Then
                If cS!kode_jenis = "BT" Then
                    MessageBox.Show("Nomor faktur service sudah pernah dipakai!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TglGaransi.Value = Now.Date
                    TxtSeri.Text = ""
                    ' The connection is closed here because this path leaves before the CloseConn
                    ' further down.
                    CloseConn()
                    Exit Sub
                End If
            End If
        End Using

        'cek stock
        vStr = ""
        ' SubItems(3) of each part row is the purchase urut handed to GetGalo2. Field 7 of its
        ' pipe-delimited result is compared with the requested quantity in SubItems(2). For
        ' example, field 7 of "3" against a quantity of "5" adds that row's SubItems(1) name to
        ' vStr. All short rows are reported together in one message.
        For mK = 0 To LvBarang.Items.Count - 1
            vHpp2 = GetGalo2(CInt(LvBarang.Items(mK).SubItems(3).Text))
            xSplit = vHpp2.Split("|")
            If Val(xSplit(7).Trim) < ChangeDotToNothing(LvBarang.Items(mK).SubItems(2).Text) Then
                vStr = vStr & LvBarang.Items(mK).SubItems(1).Text & vbCr
            End If
        Next mK
        If vStr <> "" Then
            MessageBox.Show("Stock tidak mencukupi untuk item : " & vbCr & vStr, "Perhatian")
            CloseConn()
            Exit Sub
        End If
        CloseConn()

        ' The server date is read once before the transaction. It supplies the payment number
        ' prefix and the payment timestamps.
        MyDate = GetServerDate()
        'Simpan
        Try
            ' Once the transaction is attached to Cmd, every write below belongs to it. Each
            ' failure path must therefore roll it back, and CmdHosting as well when it exists,
            ' before closing.
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            '1.update service
            xSplit = TxtCustomer.Text.Split("|")
            ' isnull makes a null counter count as 0, so the first claim on an invoice sets it to
            ' 1.
            SQL = "Update Service_Jam set kali_klaim_garansi = isnull(kali_klaim_garansi,0) + 1 "
            SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            '2.insert klaim garansi
            SQL = "Insert Into Service_Jam_Klaim_Garansi (Kode_Perusahaan,No_Klaim_Garansi,Tanggal,Kode_Stock_Owner,No_Faktur,kondisi,permintaan,userid,"
            SQL = SQL & "kode_teknisi,kode_kategori,kode_customer)"
            ' The claim number is trimmed and uppercased the same way in the header, detail, part
            ' and payment-detail inserts, so those rows share one key.
            SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtNoKlaim.Text.Trim.ToUpper.Replace("'", "''") & "'"
            SQL = SQL & ",'" & Format(TglKlaim.Value, "yyyy-MM-dd") & "','" & xKodeSO & "','"
            SQL = SQL & TxtNoFaktur.Text.Replace("'", "''") & "','" & TxtKondisiKlaim.Text.Trim.ToUpper.Replace("'", "''") & "','" & TxtPermintaanKlaim.Text.Trim.ToUpper.Replace("'", "''") & "','" & UserID & "','"
            SQL = SQL & CmbTeknisi.Text.Replace("'", "''") & "','" & xSplit(2).Trim.Replace("'", "''") & "','" & xSplit(1).Trim.Replace("'", "''") & "')"
            ExecuteTrans(SQL, False, -1, "")

            '3.insert detail
            SQL = "Insert Into Service_Jam_Klaim_Details (kode_perusahaan,no_klaim_garansi,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_barang,"
            SQL = SQL & "warna_dial,jenis_tali,warna_tali,kondisi,permintaan,tgl_selesai,userid_tgl_selesai,tgl_ambil,userid_tgl_ambil,no_urut)"
            ' One row is copied from service_jam_details, chosen by urutan = TxtNoUrut, with the
            ' new claim number swapped in and the urut saved as no_urut. If no row matches,
            ' nothing is inserted and the save still continues.
            SQL = SQL & "select kode_perusahaan,'" & TxtNoKlaim.Text.Trim.ToUpper.Replace("'", "''") & "',no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_barang,"
            SQL = SQL & "warna_dial,jenis_tali,warna_tali,kondisi,permintaan,tgl_selesai,userid_tgl_selesai,tgl_ambil,userid_tgl_ambil,'" & TxtNoUrut.Text.Trim.Replace("'", "''") & "' "
            SQL = SQL & "from service_jam_details "
            SQL = SQL & "where urutan = '" & TxtNoUrut.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            vTotalJual = 0

            ' Each part row goes through four steps in turn: add it to the total, insert the claim
            ' part, reduce Barang.stock, and consume purchase_details.sisa.
            For vI = 0 To LvBarang.Items.Count - 1
                'hitung total
                vTotalJual = vTotalJual + (FormatHitung(LvBarang.Items(vI).SubItems(2).Text) * FormatHitung(LvBarang.Items(vI).SubItems(4).Text))

                '4.INSERT

                xSplit = LvBarang.Items.Item(vI).Text.Split("|")
                ' kode_modal (A(5)) and harga_beli (A(8)) come from GetGalo2Trans inside the
                ' transaction, called with the same purchase urut, not from the item key.
                A = GetGalo2Trans(CInt(LvBarang.Items(vI).SubItems(3).Text)).Split("|")


                ''insert ke klaim barang
                SQL = "Insert Into Service_Jam_Klaim_Barang (kode_perusahaan,no_klaim_garansi,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                SQL = SQL & "kode_barang,kode_modal,kode_supplier,urut_pembelian,jumlah,harga,harga_beli,diskon_nominal,nf_pembelian,tgl_garansi)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtNoKlaim.Text.Trim.ToUpper.Replace("'", "''") & "','" & xSplit(0).Trim.Replace("'", "''") & "','"
                SQL = SQL & xSplit(1).Trim.Replace("'", "''") & "','" & xSplit(2).Trim.Replace("'", "''") & "','" & xSplit(3).Trim.Replace("'", "''") & "','" & xSplit(4).Trim.Replace("'", "''") & "','"
                SQL = SQL & A(5).Trim.Replace("'", "''") & "','" & xSplit(6).Trim.Replace("'", "''") & "','" & LvBarang.Items(vI).SubItems(3).Text.Replace("'", "''") & "','"
                SQL = SQL & ChangeDotToNothing(LvBarang.Items(vI).SubItems(2).Text) & "','"
                SQL = SQL & FormatHitung(LvBarang.Items(vI).SubItems(4).Text) & "','" & ChangeCommaToDot(A(8).Trim.Replace("'", "''")) & "','"
                ' diskon_nominal is always written from ChangeDotToNothing(0).
                SQL = SQL & ChangeDotToNothing(0) & "','"
                SQL = SQL & xSplit(9).Trim.Replace("'", "''") & "','" & Format(TglGaransi.Value, "yyyy-MM-dd") & "')"
                ExecuteTrans(SQL, False, -1, "")

                'update barang 
                SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(LvBarang.Items(vI).SubItems(2).Text) & " "
                SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim.Replace("'", "''") & "' and "
                SQL = SQL & "kode_jenis = '" & xSplit(1).Trim.Replace("'", "''") & "' and "
                SQL = SQL & "kode_merk = '" & xSplit(2).Trim.Replace("'", "''") & "' and "
                SQL = SQL & "kode_kategori = '" & xSplit(3).Trim.Replace("'", "''") & "' and "
                SQL = SQL & "kode_barang = '" & xSplit(4).Trim.Replace("'", "''") & "' and "
                SQL = SQL & "kode_modal = '" & A(5).Trim.Replace("'", "''") & "' and "
                SQL = SQL & "kode_supplier = '" & xSplit(6).Trim.Replace("'", "''") & "'"
                ExecuteTrans(SQL, False, -1, "")

                ' vSisaModal starts as the requested quantity and shrinks as each purchase row's
                ' sisa is used up.
                vSisaModal = ChangeDotToNothing(LvBarang.Items(vI).SubItems(2).Text)
                vNewBatas = False
                vSisa = 0
                SQL = "Select sisa,urut from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "urut = '" & LvBarang.Items(vI).SubItems(3).Text.Replace("'", "''") & "'"
                vDs = BindingTrans(SQL, False)
                Using vDs
                    With vDs.Tables("MyTable")
                        If .Rows.Count <> 0 Then
                            For vI2 = 0 To .Rows.Count - 1
                                ' A row whose sisa is below the remainder is emptied and the loop
                                ' continues. Otherwise the row keeps sisa minus the remainder and
                                ' the loop stops. For example, rows with sisa 3 then 10 against a
                                ' quantity of 5 leave 0 and 8. A row whose sisa exactly equals the
                                ' remainder takes the else branch and ends at 0.
                                If .Rows(vI2).Item("sisa") < vSisaModal Then
                                    vInsentif = 0
                                    vSisaModal = vSisaModal - .Rows(vI2).Item("Sisa")
                                    vSisa = .Rows(vI2).Item("Sisa")
                                    vNewBatas = True
                                Else
                                    vInsentif = .Rows(vI2).Item("Sisa") - vSisaModal
                                    vSisa = vSisaModal
                                    vNewBatas = False
                                End If
                                ' vInsentif holds the new sisa, which is 0 for an emptied row. The
                                ' row to update is identified only by its urut value.
                                SQL = "Update purchase_details set sisa = " & vInsentif & " "
                                SQL = SQL & "Where urut = '" & .Rows(vI2).Item("urut") & "'"
                                ExecuteTrans(SQL, False, -1, "")

                                If vNewBatas = False Then
                                    Exit For
                                End If
                            Next
                        Else
                            ' When no purchase row is found, everything written so far is rolled
                            ' back and the connection is closed, so nothing from this save
                            ' persists.
                            MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Cmd.Transaction.Rollback()
                            If Not CmdHosting Is Nothing Then
                                CmdHosting.Transaction.Rollback()
                            End If
                            CloseTrans()
                            Exit Sub
                        End If
                    End With
                End Using
            Next


            ' The payment header, detail and bayar rows share one vNoTransaksi and are written
            ' only when parts exist.
            If LvBarang.Items.Count <> 0 Then

                'pelunasan1
                vNoTransaksi = ""
                ' The prefix is six date digits plus "VS", eight characters in all. That is why
                ' the Get_Last_Number2 lookup filters on Left(no_pelunasan,8) matching the same
                ' prefix. The 3 passed in is the length argument for the sequence part.
                vNoTransaksi = Format(MyDate, "yyMMdd") & "VS" & General_Class.Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", _
                3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(MyDate, "yyMMdd") & "VS")
                'insert pelunasan_penjualan
                SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
                SQL = SQL & "values('" & KodePerusahaan & "','" & vNoTransaksi & "','" & Format(MyDate, "yyyy-MM-dd HH:mm:ss") & "','" _
                    & "PEMBAYARAN KLAIM GARANSI " & TxtNoKlaim.Text.ToUpper.Replace("'", "''") & "','" & UserID & "','"
                SQL = SQL & Format(MyDate, "yyyy-MM-dd HH:mm:ss") & "')"
                ExecuteTrans(SQL, False, -1, "")
                'insert pelunasan_penjualan_details
                xSplit = TxtCustomer.Text.Split("|")
                ' CmbCB holds pipe-delimited values: index 0 is stored as cara_bayar and index 1
                ' as kode_account.
                xSplit2 = CmbCB.Text.Split("|")
                SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & vNoTransaksi & "','" & TxtNoKlaim.Text.Trim.ToUpper.Replace("'", "''") & "','"
                SQL = SQL & Format(TglKlaim.Value, "yyyy-MM-dd") & "','" & xSplit(2).Trim.Replace("'", "''") & "','"
                SQL = SQL & xSplit(1).Trim.Replace("'", "''") & "','" & xSplit(0).Trim.Replace("'", "''") & "','"
                ' In column order the values are total = vTotalJual, the three discounts and sisa
                ' = 0, bayar = vTotalJual, urutan 1 and flag_ppn 'T'. The claim is thus recorded
                ' as fully paid in one line.
                SQL = SQL & vTotalJual & " ','0','0','0','0','" & vTotalJual & "','1','T')"
                ExecuteTrans(SQL, False, -1, "")
                'insert pelunasan_penjualan_bayar
                SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner,no_trace)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & vNoTransaksi & "','1','"
                SQL = SQL & Format(MyDate, "yyyy-MM-dd HH:mm:ss") & "','"
                SQL = SQL & xSplit2(0).Trim.Replace("'", "''") & "','" & vTotalJual & "','0','0','"
                SQL = SQL & "PEMBAYARAN KLAIM GARANSI : " & TxtNoKlaim.Text.ToUpper.Replace("'", "''") & "','" & xSplit2(1).Trim.Replace("'", "''") & "','"
                SQL = SQL & xKodeSO & "','')"
                ExecuteTrans(SQL, False, -1, "")
            End If

            'cek stock
            For vI3 = 0 To LvBarang.Items.Count - 1
                vStockAwal = 0
                vStockBarang = 0

                vHppCek = GetGalo2Trans(CInt(LvBarang.Items(vI3).SubItems(3).Text)).Split("|")
                xSplit = LvBarang.Items.Item(vI3).Text.Split("|")

                ' Barang.stock is compared with the sum of sisa over the purchase rows that share
                ' the same seven-part key. Grouping by stock makes a matching key return one row.
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL = SQL & "From Barang as a inner join purchase_details as b on "
                SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "a.kode_stock_owner = '" & xSplit(0).Trim.Replace("'", "''") & "' and a.kode_jenis = '" & xSplit(1).Trim.Replace("'", "''") & "' and "
                SQL = SQL & "a.kode_merk = '" & xSplit(2).Trim.Replace("'", "''") & "' and a.kode_kategori = '" & xSplit(3).Trim.Replace("'", "''") & "' and "
                SQL = SQL & "a.kode_barang = '" & xSplit(4).Trim.Replace("'", "''") & "' and a.kode_modal = '" & vHppCek(5).Trim.Replace("'", "''") & "' and "
                SQL = SQL & "a.kode_supplier = '" & xSplit(6).Trim.Replace("'", "''") & "'"
                SQL = SQL & "Group by a.stock"
                vRB = OpenTrans(SQL, False)
                Using vRB
                    ' If the join finds no row, both values stay 0, so the first comparison passes
                    ' and CekStock must also return 0.
                    If vRB.Read Then
                        vStockAwal = General_Class.CekZERO(vRB!stock)
                        vStockBarang = General_Class.CekZERO(vRB!sisa)
                    End If
                End Using
                If vStockAwal <> vStockBarang Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & _
                        "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                        "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                        "KODE MERK : " & xSplit(2).Trim & vbCr & _
                        "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                        "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                        "KODE MODAL : " & vHppCek(5).Trim & vbCr & _
                        "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                        "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If
                ' CekStock runs at the transaction's server time, truncated to whole seconds
                ' through Format and CDate. It must equal Barang.stock here and the purchase sisa
                ' total below, and it is called separately for each comparison.
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, vHppCek(5).Trim, xSplit(6).Trim, CDate(Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss"))) <> vStockAwal Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                        "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                        "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                        "KODE MERK : " & xSplit(2).Trim & vbCr & _
                        "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                        "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                        "KODE MODAL : " & vHppCek(5).Trim & vbCr & _
                        "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                        "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                End If
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, vHppCek(5).Trim, xSplit(6).Trim, CDate(Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss"))) <> vStockBarang Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & _
                        "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                        "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                        "KODE MERK : " & xSplit(2).Trim & vbCr & _
                        "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                        "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                        "KODE MODAL : " & vHppCek(5).Trim & vbCr & _
                        "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                        "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next

            ' The commit happens only after every part row passes all three stock comparisons.
            Cmd.Transaction.Commit()

            ' Printing runs after the commit. The first two documents are printed twice each, and
            ' the receipt is keyed by the selected service row's text. An exception from any print
            ' call reaches the Catch while the saved data stays committed.
            Cetak_Pemakaian_Alat_Garansi(TxtNoKlaim.Text)
            Cetak_Pemakaian_Alat_Garansi(TxtNoKlaim.Text)
            Cetak_Kupon_Klaim_Garansi(TxtNoKlaim.Text)
            Cetak_Kupon_Klaim_Garansi(TxtNoKlaim.Text)
            Cetak_Tanda_Terima_Klaim_Garansi(LvService.FocusedItem.Text)
            CloseTrans()
            ' Kosong(True) resets the form for the next claim once the connection is closed.
            Kosong(True)
            ChkTgl.Focus()

        Catch ex As Exception
            ' The log entry includes the last SQL text built, so the statement that failed can be
            ' identified. This handler does not roll back itself; it only calls CloseTrans.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
