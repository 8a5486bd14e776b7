Imports System.Data.SqlClient
Partial Public Class Transfer_Stock1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the form's transfer in one database transaction. When the button reads "&amp;Simpan"
    ''' it inserts a new header and its lines. When it reads "&amp;Update" it first reverses the
    ''' stored lines and then writes them again from L1. For each line, the quantity leaves the
    ''' source Barang stock and its purchase lot, enters the transit location as a new lot, and gets
    ''' a zero-sisa lot at the destination. The Barang stock, the sum of lot sisa and CekStock must
    ''' then agree at source and transit. A mismatch rolls everything back. Only a full pass
    ''' commits, prints and clears the form.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Dim i As Integer, xGalo() As String, xRow As Boolean
        ' VB names are not case-sensitive, so the nIdx, nIdx1, nIdx3, nIdx4 and nIdx5 used below
        ' are these same Double locals. Nidx carries the quantity still to take from lots, and
        ' Nidx1 the new sisa written to a lot.
        Dim Nidx As Double, Nidx1 As Double
        ' Nidx5 records how much was taken from the current lot. xKondisi1 stays True while a
        ' returned quantity still has some left after filling a lot.
        Dim Nidx5 As Double, xKondisi1 As Boolean
        Dim j As Integer, s As Integer

        ' Nidx3 holds the part of a stored line's quantity that has not yet been given back to its
        ' purchase lot during an update.
        Dim Nidx3 As Double, Nidx4 As Double

        Dim y As Integer
        ' xGS takes Barang.stock and xSS the summed lot sisa for one item key. Both are reset to 0
        ' for each line, so a key with no joined rows compares 0 with 0.
        Dim xGS As Integer, xSS As Integer

        ' These checks run in this order and stop at the first failure, moving focus to the field
        ' that needs input. Nothing has touched the database yet.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur masih kosong . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        ' SelectedIndex is -1 when no list entry is selected, so a location has to be chosen from
        ' the entries Kosong loaded.
        If CmbAsal.SelectedIndex = -1 Then
            MessageBox.Show("Gudang asal harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbAsal.Focus()
            Exit Sub
        End If

        ' Kosong selects the first transit location whenever one exists. This check therefore
        ' mostly stops a save when the company has no transit location.
        If CmbTransit.SelectedIndex = -1 Then
            MessageBox.Show("Gudang transit harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbTransit.Focus()
            Exit Sub
        End If

        If CmbTujuan.SelectedIndex = -1 Then
            MessageBox.Show("Gudang tujuan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbTujuan.Focus()
            Exit Sub
        End If

        ' Keterangan is required. Apart from userid, it is the only header field the update path
        ' writes back.
        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKet.Focus()
            Exit Sub
        End If

        ' A transfer needs at least one line in L1.
        If L1.Items.Count = 0 Then
            MessageBox.Show("Barang yang akan ditransfer masih kosong . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdBarang.Focus()
            Exit Sub
        End If

        ' The update path needs the authorisation checked by Grant_Oto. A False result ends the
        ' save before any transaction begins. The upper-case comparison matches the "&Update"
        ' caption set when an invoice is loaded.
        If BtnSimpan.Text.ToUpper = "&UPDATE" Then
            If Not Grant_Oto("UPDATE DATA TRANSFER STOCK", True) Then
                CloseConn()
                Exit Sub
            End If
        End If

        ' For a new transfer the number is worked out again just before saving, from the picker
        ' date and the rows stored under that day's 8-character prefix. Rows saved under that
        ' prefix since the form was filled are therefore taken into account.
        If BtnSimpan.Text.ToUpper = "&SIMPAN" Then
            OpenConn()
            TxtNoFaktur.Text = Format(Tgl1.Value, "yyMMdd") & "TS" & Get_Last_Number("Transfer_Stock", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(Tgl1.Value, "yyMMdd") & "TS")
            CloseConn()
        End If

        ' Everything up to the commit runs inside this Try. On an exception the transaction is
        ' closed and the message is logged with the last SQL text, which is the statement being
        ' built or run when it failed. The form is left as it is.
        Try
            OpenConnTrans()
            ' The transaction is begun on Cn and held by the shared Cmd. Every later Rollback and
            ' Commit in this method goes through Cmd.Transaction.
            Cmd.Transaction = Cn.BeginTransaction

            ' New transfer. The header is written with On_Transit 'Y'. TxtNoFaktur_Leave treats
            ' "T" in that column as received and clears the form instead of keeping such an
            ' invoice open.
            If BtnSimpan.Text.ToUpper = "&SIMPAN" Then
                SQL = "Insert Into Transfer_Stock (Kode_Perusahaan,No_Faktur,Tanggal,Gudang_Asal,Gudang_Transit,Gudang_Tujuan,"
                SQL = SQL & "Keterangan,userid,On_Transit)"
                ' The number is trimmed and upper-cased here, and the location codes are
                ' upper-cased, before they are stored.
                SQL = SQL & "Values('" & KodePerusahaan & "','" & EscapeQuote(TxtNoFaktur.Text.ToUpper.Trim) & "','"
                ' Tanggal receives only the date. The Purchase header below receives the picker
                ' value with its time of day.
                SQL = SQL & Format(Tgl1.Value, "yyyy-MM-dd") & "','" & EscapeQuote(CmbAsal.Text.ToUpper) & "','"
                SQL = SQL & EscapeQuote(CmbTransit.Text.ToUpper) & "','" & EscapeQuote(CmbTujuan.Text.ToUpper) & "','"
                SQL = SQL & TxtKet.Text.Trim.ToUpper.Replace("'", "''") & "','" & UserID & "','Y')"

                ExecuteTrans(SQL)

                ' Writes a Purchase header with the same number as the transfer, supplier code
                ' 'XX', zero amounts and lunas 'Y'. The purchase_details rows written for each
                ' line hang off this number, which turns the moved goods into new lots at the
                ' transit and destination locations.
                SQL = "Insert Into Purchase (kode_perusahaan,no_faktur,tanggal,kode_supplier,userid,terbilang,flag_ppn,ppn,gtotal,"
                SQL = SQL & "no_faktur_po,lunas,tgl_jt,no_invoice_supplier,tgl_invoice_supplier,tgl_terima_barang,ongkir,flag_ongkir,"
                SQL = SQL & "biaya_promosi,biaya_operasional,biaya_bunga)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & EscapeQuote(TxtNoFaktur.Text.ToUpper) & "','"
                SQL = SQL & Format(Tgl1.Value, "yyyy-MM-dd HH:mm:ss") & "','XX','" & UserID & "','','','0','"
                SQL = SQL & "0','','Y',NULL,'',NULL,NULL,'0','','0','0','0')"
                ExecuteTrans(SQL)

                ' Each L1 line is written in the same order: transfer detail, transit lot,
                ' destination lot, transit Barang stock, source Barang stock, then the source
                ' lot's sisa.
                For i = 0 To L1.Items.Count - 1

                    ' Column 7 holds the urut of the purchase lot picked in the lookup. Part 5 of
                    ' the returned text is used as kode_modal and part 8 as the purchase price.
                    ' The stored price therefore comes from the lot even when the list showed 0 to
                    ' a level-3 user.
                    xGalo = GetGalo2Trans(L1.Items.Item(i).SubItems(7).Text).Split("|")

                    ' By position the key holds 0 location, 1 jenis, 2 merk, 3 kategori, 4 barang,
                    ' 5 modal and 6 supplier. Part 0 is not used here; the locations come from the
                    ' combo boxes instead.
                    xSplit = L1.Items.Item(i).Text.Split("|")

                    'PROSES MENAMBAH STOCK TRANSIT
                    'NOTE : KALAU SUDAH DISET "TIDAK BISA ADA SUPPLIER GANDA / BARANG YANG SAMA / HANYA MODAL BERBEDA"
                    'MAKA PENAMBAHAN PADA TABLE BARANG SUDAH AMAN KARENA TIDAK AKAN ADA LEBIH DARI 1 BARANG YANG SAMA
                    'DALAM 1 PERUSAHAAN DAN 1 STOCK OWNER..
                    'JIKA HAL-HAL YANG TERSEBUT DI ATAS BERUBAH, MAKA BUG YANG TERJADI DI STOK MUTATION (MODAL DUPLIKAT) DAPAT TERJADI,
                    'YANG HARUS DIBERESIN UNDONE BY SYSTEM (OTOMATIS) DENGAN PEMBUATAN ULANG "update_stock.exe"

                    SQL = "Insert Into Transfer_Stock_Details (Kode_Perusahaan,No_Faktur,Gudang_Asal,Gudang_Transit,Gudang_Tujuan,"
                    SQL = SQL & "Kode_Jenis,Kode_Merk,Kode_Kategori,Kode_Barang,Kode_Modal,Kode_Supplier,Jumlah,Harga_Beli,Harga_Jual,"
                    SQL = SQL & "Total,NF_Pembelian,urut_pembelian,tgl_beli)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & EscapeQuote(TxtNoFaktur.Text.Trim.ToUpper) & "','"
                    SQL = SQL & EscapeQuote(CmbAsal.Text.ToUpper) & "','" & EscapeQuote(CmbTransit.Text.ToUpper) & "','" & EscapeQuote(CmbTujuan.Text.ToUpper) & "','"

                    SQL = SQL & xSplit(1).Trim & "','" & xSplit(2).Trim & "','" & xSplit(3).Trim & "','"
                    SQL = SQL & xSplit(4).Trim & "','" & xGalo(5).Trim & "','" & xSplit(6).Trim & "','"
                    ' Jumlah is the line's quantity. It passes through ChangeDotToNothing because
                    ' quantities and prices in L1 can carry the separators added by the "N0"
                    ' format.
                    SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(xGalo(8).Trim) & "','" & ChangeDotToNothing(L1.Items.Item(i).SubItems(4).Text) & "','"
                    ' Total is lot price times quantity, computed here before it goes into the
                    ' SQL. For a lot price of 12000 and a quantity of 5, the stored Total is
                    ' 60000.
                    SQL = SQL & ChangeDotToNothing(xGalo(8).Trim) * ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & "','"

                    ' NF_Pembelian and urut_pembelian record the lot the goods came from. The
                    ' update path reads urut_pembelian to return the quantity to that same lot.
                    SQL = SQL & L1.Items.Item(i).SubItems(6).Text & "','" & L1.Items.Item(i).SubItems(7).Text & "','"
                    ' tgl_beli is the lot's purchase date as "yyyy-MM-dd HH:mm:ss" text from
                    ' column 8, so the transfer keeps the original purchase time.
                    SQL = SQL & L1.Items.Item(i).SubItems(8).Text & "')"

                    ExecuteTrans(SQL)

                    ' Writes the transit lot. Jumlah and sisa both equal the transferred quantity,
                    ' every discount is 0, harga is the lot price and tgl_beli is the original
                    ' purchase date. With 5 units at 12000, the row holds jumlah 5, sisa 5 and
                    ' Total 60000, so the whole transfer becomes available stock at the transit
                    ' location.
                    SQL = "Insert Into Purchase_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                    SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,harga,"
                    SQL = SQL & "persen_diskon1,nilai_diskon1,persen_diskon2,nilai_diskon2,"
                    SQL = SQL & "persen_diskon3,nilai_diskon3,persen_diskon4,nilai_diskon4,"
                    SQL = SQL & "diskon_nominal,Total,Harga_Jual,sisa,tgl_beli)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & EscapeQuote(TxtNoFaktur.Text.ToUpper) & "','"
                    SQL = SQL & EscapeQuote(CmbTransit.Text) & "','" & xSplit(1).Trim & "','" & xSplit(2).Trim & "','" & xSplit(3).Trim & "','"
                    SQL = SQL & xSplit(4).Trim & "','" & xGalo(5).Trim & "','" & xSplit(6).Trim & "','"

                    SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & "','" & ChangeDotToNothing(xGalo(8).Trim) & "','"
                    SQL = SQL & "0','0','0','0','0','0','0','0','0','"
                    SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) * ChangeDotToNothing(xGalo(8).Trim) & "','"
                    SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(4).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & "','" & L1.Items(i).SubItems(8).Text & "')"

                    ExecuteTrans(SQL)


                    'Menambah data di purchase dan purchase_details di gudang tujuan non history
                    SQL = "Insert Into Purchase_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                    SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,harga,"
                    SQL = SQL & "persen_diskon1,nilai_diskon1,persen_diskon2,nilai_diskon2,"
                    SQL = SQL & "persen_diskon3,nilai_diskon3,persen_diskon4,nilai_diskon4,"
                    SQL = SQL & "diskon_nominal,Total,Harga_Jual,sisa,jlh_ts,tgl_beli)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & EscapeQuote(TxtNoFaktur.Text.ToUpper) & "','"
                    SQL = SQL & EscapeQuote(CmbTujuan.Text) & "','" & xSplit(1).Trim & "','" & xSplit(2).Trim & "','" & xSplit(3).Trim & "','"
                    SQL = SQL & xSplit(4).Trim & "','" & xGalo(5).Trim & "','" & xSplit(6).Trim & "','"
                    SQL = SQL & "0','" & ChangeDotToNothing(xGalo(8).Trim) & "','"
                    SQL = SQL & "0','0','0','0','0','0','0','0','0','"
                    SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) * ChangeDotToNothing(xGalo(8).Trim) & "','"
                    SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(4).Text) & "','"
                    SQL = SQL & "0','" & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & "','" & L1.Items(i).SubItems(8).Text & "')"

                    ExecuteTrans(SQL)

                    ' The transit location either already has a Barang row for this exact
                    ' seven-code key, or one is copied from the source location's row.
                    SQL = "select * from barang "
                    SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & EscapeQuote(CmbTransit.Text) & "' and "
                    SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and "
                    SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and kode_barang = '" & xSplit(4).Trim & "' and "
                    SQL = SQL & "kode_modal = '" & xGalo(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"
                    Using ds1 As DataSet = BindingTrans(SQL)
                        With ds1.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                ' When the row exists, the transferred quantity is added to its
                                ' stock.
                                SQL = "Update Barang set stock = stock + " & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & " "
                                SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & EscapeQuote(CmbTransit.Text) & "' and "
                                SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and "
                                SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and kode_barang = '" & xSplit(4).Trim & "' and "
                                SQL = SQL & "kode_modal = '" & xGalo(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"
                                ExecuteTrans(SQL)
                            Else

                                'MENAMBAH BARANG YANG BELUM ADA AGAR TERJAMIN AMAN DI TRANSIT
                                SQL = "Insert into barang(kode_perusahaan,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,"
                                SQL = SQL & "harga_beli_awal,ppn,disc1,rp_disc1,disc2,rp_disc2,disc3,rp_disc3,disc4,rp_disc4,harga_beli_bersih,harga_beli_ppn,"
                                SQL = SQL & "harga_beli,kode_modal,kode_supplier,nama,satuan,harga_jual,stock,aktif,"
                                SQL = SQL & "tgl_input,tgl_update,garansi,otorisasi)"
                                SQL = SQL & "select kode_perusahaan,'" & EscapeQuote(CmbTransit.Text) & "',kode_jenis,kode_merk,kode_kategori,kode_barang,"
                                SQL = SQL & "harga_beli_awal,ppn,disc1,rp_disc1,disc2,rp_disc2,disc3,rp_disc3,disc4,rp_disc4,harga_beli_bersih,harga_beli_ppn,"
                                SQL = SQL & "harga_beli,kode_modal,kode_supplier,nama,satuan," & ChangeDotToNothing(L1.Items.Item(i).SubItems(4).Text) & ","
                                SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & ",'Y','"
                                SQL = SQL & Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss") & "','"
                                SQL = SQL & Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss") & "',"
                                SQL = SQL & "garansi,otorisasi "
                                SQL = SQL & "from barang "
                                SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & EscapeQuote(CmbAsal.Text) & "' and "
                                SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and "
                                SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and kode_barang = '" & xSplit(4).Trim & "' and "
                                SQL = SQL & "kode_modal = '" & xGalo(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"
                                ExecuteTrans(SQL)
                            End If
                        End With
                    End Using

                    'STOCK GUDANG ASAL BERKURANG SESUAI QTY YANG DITRANSFER KE TRANSIT
                    SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & " "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & EscapeQuote(CmbAsal.Text) & "' and "
                    SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and "
                    SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and kode_barang = '" & xSplit(4).Trim & "' and "
                    SQL = SQL & "kode_modal = '" & xGalo(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"
                    ExecuteTrans(SQL)

                    '---------------------------
                    '   UPDATE SISA STOCK
                    '---------------------------
                    nIdx = ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text)
                    xRow = False
                    nIdx5 = 0
                    ' Rows are found by urut and company only; the location and item codes are not
                    ' part of this filter.
                    SQL = "Select * from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "urut = '" & L1.Items.Item(i).SubItems(7).Text & "'"
                    Using ds2 As DataSet = BindingTrans(SQL)
                        With ds2.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                For j = 0 To .Rows.Count - 1
                                    If .Rows(j).Item("sisa") < nIdx Then
                                        nIdx1 = 0
                                        nIdx = nIdx - .Rows(j).Item("Sisa")
                                        nIdx5 = .Rows(j).Item("Sisa")
                                        xRow = True
                                    Else
                                        nIdx1 = .Rows(j).Item("Sisa") - nIdx
                                        nIdx5 = nIdx
                                        xRow = False
                                    End If
                                    ' The new sisa is written back by urut alone, the same value
                                    ' the rows were looked up by.
                                    SQL = "Update purchase_details set sisa = " & nIdx1 & " "
                                    SQL = SQL & "Where urut = '" & .Rows(j).Item("urut") & "'"

                                    ExecuteTrans(SQL)
                                    If xRow = False Then Exit For
                                Next
                            Else
                                ' A lot that no longer exists cancels the whole save. The
                                ' transaction is rolled back and closed before leaving.
                                MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Cmd.Transaction.Rollback()
                                CloseTrans()
                                Exit Sub
                            End If
                        End With
                    End Using
                Next
            Else
                ' Updates a stored transfer. Only keterangan and userid change in the header, so
                ' its date and locations stay as stored. The lines below are rebuilt with the
                ' locations now in the combo boxes.
                SQL = "Update Transfer_Stock Set keterangan = '" & TxtKet.Text.Trim.ToUpper.Replace("'", "''") & "',userid = '" & UserID & "' "
                SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "no_faktur = '" & EscapeQuote(TxtNoFaktur.Text) & "'"
                ExecuteTrans(SQL)

                ' The stored lines are read first so each can be reversed before anything is
                ' deleted and written again. When the invoice has no stored lines, nothing below
                ' runs and only the header changes.
                SQL = "Select * from Transfer_Stock_Details "
                SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "no_faktur = '" & EscapeQuote(TxtNoFaktur.Text) & "'"
                Using ds3 As DataSet = BindingTrans(SQL)
                    With ds3.Tables("MyTable")
                        If .Rows.Count <> 0 Then
                            For s = 0 To ds3.Tables("MyTable").Rows.Count - 1

                                'case 1
                                'kondisi yang digagalkan : Barang yang ditransfer ke transit sudah tidak ada di gudang tujuan

                                'GS ditambah dulu, untuk pengecekan
                                SQL = "Update Barang set stock = stock - " & ds3.Tables("MyTable").Rows(s).Item("jumlah") & " "
                                SQL = SQL & "Where kode_perusahaan = '" & ds3.Tables("MyTable").Rows(s).Item("kode_perusahaan") & "' and "
                                SQL = SQL & "kode_stock_owner = '" & ds3.Tables("MyTable").Rows(s).Item("gudang_transit") & "' and "
                                SQL = SQL & "kode_jenis = '" & ds3.Tables("MyTable").Rows(s).Item("kode_jenis") & "' and "
                                SQL = SQL & "kode_merk = '" & ds3.Tables("MyTable").Rows(s).Item("kode_merk") & "' and "
                                SQL = SQL & "kode_kategori = '" & ds3.Tables("MyTable").Rows(s).Item("kode_kategori") & "' and "
                                SQL = SQL & "kode_barang = '" & ds3.Tables("MyTable").Rows(s).Item("kode_barang") & "' and "
                                SQL = SQL & "kode_modal = '" & ds3.Tables("MyTable").Rows(s).Item("kode_modal") & "' and "
                                SQL = SQL & "kode_supplier = '" & ds3.Tables("MyTable").Rows(s).Item("kode_supplier") & "'"
                                ExecuteTrans(SQL)

                                ' The same quantity goes back into the Barang stock of the source
                                ' location named in the stored line.
                                SQL = "Update Barang set stock = stock + " & ds3.Tables("MyTable").Rows(s).Item("jumlah") & " "
                                SQL = SQL & "Where kode_perusahaan = '" & ds3.Tables("MyTable").Rows(s).Item("kode_perusahaan") & "' and "
                                SQL = SQL & "kode_stock_owner = '" & ds3.Tables("MyTable").Rows(s).Item("gudang_asal") & "' and "
                                SQL = SQL & "kode_jenis = '" & ds3.Tables("MyTable").Rows(s).Item("kode_jenis") & "' and "
                                SQL = SQL & "kode_merk = '" & ds3.Tables("MyTable").Rows(s).Item("kode_merk") & "' and "
                                SQL = SQL & "kode_kategori = '" & ds3.Tables("MyTable").Rows(s).Item("kode_kategori") & "' and "
                                SQL = SQL & "kode_barang = '" & ds3.Tables("MyTable").Rows(s).Item("kode_barang") & "' and "
                                SQL = SQL & "kode_modal = '" & ds3.Tables("MyTable").Rows(s).Item("kode_modal") & "' and "
                                SQL = SQL & "kode_supplier = '" & ds3.Tables("MyTable").Rows(s).Item("kode_supplier") & "'"
                                ExecuteTrans(SQL)

                                xKondisi1 = False
                                nIdx4 = 0

                                ' Nidx3 starts at the stored quantity and shrinks as it is
                                ' returned to lot rows.
                                nIdx3 = ds3.Tables("MyTable").Rows(s).Item("jumlah")
                                nIdx = 0
                                xKondisi1 = False
                                nIdx4 = 0

                                ' jlhbeli minus sisa is how much has already been taken from the
                                ' lot, and so the most it can take back. With jumlah 10, sisa 2
                                ' and 5 to return, the taken 8 is not below 5, so sisa becomes 2 +
                                ' 5 = 7 and the loop stops. With sisa 8, the taken 2 is below 5,
                                ' so sisa is set back to 10 and 3 units carry to the next row.
                                SQL = "Select no_faktur, jumlah As JlhBeli, Sisa, urut "
                                SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                                SQL = SQL & "urut = '" & ds3.Tables("MyTable").Rows(s).Item("urut_pembelian") & "'"
                                Using ds4 As DataSet = BindingTrans(SQL)
                                    With ds4.Tables("MyTable")
                                        If .Rows.Count <> 0 Then
                                            For y = 0 To .Rows.Count - 1

                                                If (.Rows(y).Item("jlhbeli") - .Rows(y).Item("sisa")) < nIdx3 Then
                                                    nIdx = .Rows(y).Item("jlhbeli")
                                                    nIdx3 = nIdx3 - (.Rows(y).Item("jlhbeli") - .Rows(y).Item("sisa"))
                                                    xKondisi1 = True
                                                Else
                                                    nIdx = .Rows(y).Item("sisa") + nIdx3
                                                    xKondisi1 = False
                                                End If

                                                'case 2
                                                'kondisi yang digagalkan : Barang yang ditransfer ke transit sudah tidak ada lagi stocknya di transit
                                                SQL = "Update purchase_details set sisa = " & nIdx & " where "
                                                SQL = SQL & "urut = '" & .Rows(y).Item("urut") & "'"
                                                ExecuteTrans(SQL)
                                                If xKondisi1 = False Then Exit For

                                                'catatan : jangan pembatalan transaksi di atas di pindahkan ketika ada update stock di gudang transit, karena
                                                's.d salah satu stock di gudang transit TIDAK TERSEDIA/KOSONG maka pembatalan mutasi yang lainnya 
                                                'tetap terproses dan baru ketahuan saat stock di transit sudah tidak cukup

                                                'karena pemegang kebijakan stock adalah transit dan gudang asal seharusnya stock di transit cukup dan gudang tujuan
                                                'ctt : tidak efektf menggunakan purchase_details untuk dimensi waktu, harusnya menggunakan purchase karena
                                                'dimensi waktunya adalah header bukan per item brgnya
                                            Next
                                        End If
                                    End With
                                End Using
                            Next

                            ' Deletes every purchase_details row under this invoice number. That
                            ' removes both the transit and the destination lots of the earlier
                            ' save, whatever their sisa; the transit Barang stock for them was
                            ' already lowered above. The Purchase header and the transfer details
                            ' follow, and all three are then written again from L1. The
                            ' Transfer_Stock header itself stays.
                            SQL = "Delete From purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "no_faktur = '" & EscapeQuote(TxtNoFaktur.Text) & "'"
                            ExecuteTrans(SQL)

                            SQL = "Delete From purchase where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "no_faktur = '" & EscapeQuote(TxtNoFaktur.Text) & "'"
                            ExecuteTrans(SQL)

                            SQL = "Delete From Transfer_stock_Details where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "no_faktur = '" & EscapeQuote(TxtNoFaktur.Text) & "'"
                            ExecuteTrans(SQL)

                            ' The Purchase header is recreated with the picker's current value, as
                            ' in the new-save path.
                            SQL = "Insert Into Purchase (kode_perusahaan,no_faktur,tanggal,kode_supplier,userid,terbilang,flag_ppn,ppn,gtotal,"
                            SQL = SQL & "no_faktur_po,lunas,tgl_jt,no_invoice_supplier,tgl_invoice_supplier,tgl_terima_barang,ongkir,flag_ongkir,"
                            SQL = SQL & "biaya_promosi,biaya_operasional,biaya_bunga)"
                            SQL = SQL & "Values ('" & KodePerusahaan & "','" & EscapeQuote(TxtNoFaktur.Text.ToUpper) & "','"
                            SQL = SQL & Format(Tgl1.Value, "yyyy-MM-dd HH:mm:ss") & "','XX','" & UserID & "','','','0','"
                            SQL = SQL & "0','','Y',NULL,'',NULL,NULL,'0','','0','0','0')"
                            ExecuteTrans(SQL)

                            ' This per-line block repeats the new-save block statement for
                            ' statement. A change to how a line is written must be made in both
                            ' places.
                            For i = 0 To L1.Items.Count - 1

                                ' As before, the lot text supplies kode_modal and the purchase
                                ' price, and the list key supplies the other codes.
                                xGalo = GetGalo2Trans(L1.Items.Item(i).SubItems(7).Text).Split("|")

                                xSplit = L1.Items.Item(i).Text.Split("|")

                                'PROSES MENAMBAH STOCK TRANSIT
                                'NOTE : KALAU SUDAH DISET "TIDAK BISA ADA SUPPLIER GANDA / BARANG YANG SAMA / HANYA MODAL BERBEDA"
                                'MAKA PENAMBAHAN PADA TABLE BARANG SUDAH AMAN KARENA TIDAK AKAN ADA LEBIH DARI 1 BARANG YANG SAMA
                                'DALAM 1 PERUSAHAAN DAN 1 STOCK OWNER..
                                'JIKA HAL-HAL YANG TERSEBUT DI ATAS BERUBAH, MAKA BUG YANG TERJADI DI STOK MUTATION (MODAL DUPLIKAT) DAPAT TERJADI,
                                'YANG HARUS DIBERESIN UNDONE BY SYSTEM (OTOMATIS) DENGAN PEMBUATAN ULANG "update_stock.exe"

                                SQL = "Insert Into Transfer_Stock_Details (Kode_Perusahaan,No_Faktur,Gudang_Asal,Gudang_Transit,Gudang_Tujuan,"
                                SQL = SQL & "Kode_Jenis,Kode_Merk,Kode_Kategori,Kode_Barang,Kode_Modal,Kode_Supplier,Jumlah,Harga_Beli,Harga_Jual,"
                                SQL = SQL & "Total,NF_Pembelian,urut_pembelian,tgl_beli)"
                                SQL = SQL & "Values('" & KodePerusahaan & "','" & EscapeQuote(TxtNoFaktur.Text.Trim.ToUpper) & "','"
                                SQL = SQL & EscapeQuote(CmbAsal.Text.ToUpper) & "','" & EscapeQuote(CmbTransit.Text.ToUpper) & "','" & EscapeQuote(CmbTujuan.Text.ToUpper) & "','"

                                SQL = SQL & xSplit(1).Trim & "','" & xSplit(2).Trim & "','" & xSplit(3).Trim & "','"
                                SQL = SQL & xSplit(4).Trim & "','" & xGalo(5).Trim & "','" & xSplit(6).Trim & "','"
                                ' Quantity, price and Total follow the same rules as in the
                                ' new-save path, with Total equal to lot price times quantity.
                                SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & "','"
                                SQL = SQL & ChangeDotToNothing(xGalo(8).Trim) & "','" & ChangeDotToNothing(L1.Items.Item(i).SubItems(4).Text) & "','"
                                SQL = SQL & ChangeDotToNothing(xGalo(8).Trim) * ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & "','"

                                SQL = SQL & L1.Items.Item(i).SubItems(6).Text & "','" & L1.Items.Item(i).SubItems(7).Text & "','"
                                SQL = SQL & L1.Items.Item(i).SubItems(8).Text & "')"

                                ExecuteTrans(SQL)

                                ' The transit lot is rebuilt with jumlah and sisa equal to the
                                ' current quantity, so an edited quantity becomes the new
                                ' available amount at transit.
                                SQL = "Insert Into Purchase_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                                SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,harga,"
                                SQL = SQL & "persen_diskon1,nilai_diskon1,persen_diskon2,nilai_diskon2,"
                                SQL = SQL & "persen_diskon3,nilai_diskon3,persen_diskon4,nilai_diskon4,"
                                SQL = SQL & "diskon_nominal,Total,Harga_Jual,sisa,tgl_beli)"
                                SQL = SQL & "Values ('" & KodePerusahaan & "','" & EscapeQuote(TxtNoFaktur.Text.ToUpper) & "','"
                                SQL = SQL & EscapeQuote(CmbTransit.Text) & "','" & xSplit(1).Trim & "','" & xSplit(2).Trim & "','" & xSplit(3).Trim & "','"
                                SQL = SQL & xSplit(4).Trim & "','" & xGalo(5).Trim & "','" & xSplit(6).Trim & "','"

                                SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & "','" & ChangeDotToNothing(xGalo(8).Trim) & "','"
                                SQL = SQL & "0','0','0','0','0','0','0','0','0','"
                                SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) * ChangeDotToNothing(xGalo(8).Trim) & "','"
                                SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(4).Text) & "','"
                                SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & "','" & L1.Items(i).SubItems(8).Text & "')"

                                ExecuteTrans(SQL)


                                'Menambah data di purchase dan purchase_details di gudang tujuan non history
                                SQL = "Insert Into Purchase_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                                SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,harga,"
                                SQL = SQL & "persen_diskon1,nilai_diskon1,persen_diskon2,nilai_diskon2,"
                                SQL = SQL & "persen_diskon3,nilai_diskon3,persen_diskon4,nilai_diskon4,"
                                SQL = SQL & "diskon_nominal,Total,Harga_Jual,sisa,jlh_ts,tgl_beli)"
                                SQL = SQL & "Values ('" & KodePerusahaan & "','" & EscapeQuote(TxtNoFaktur.Text.ToUpper) & "','"
                                SQL = SQL & EscapeQuote(CmbTujuan.Text) & "','" & xSplit(1).Trim & "','" & xSplit(2).Trim & "','" & xSplit(3).Trim & "','"
                                SQL = SQL & xSplit(4).Trim & "','" & xGalo(5).Trim & "','" & xSplit(6).Trim & "','"
                                SQL = SQL & "0','" & ChangeDotToNothing(xGalo(8).Trim) & "','"
                                SQL = SQL & "0','0','0','0','0','0','0','0','0','"
                                SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) * ChangeDotToNothing(xGalo(8).Trim) & "','"
                                SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(4).Text) & "','"
                                SQL = SQL & "0','" & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & "','" & L1.Items(i).SubItems(8).Text & "')"

                                ExecuteTrans(SQL)

                                ' The transit Barang stock is raised again, or the row is copied
                                ' from the source location when it does not exist.
                                SQL = "select * from barang "
                                SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & EscapeQuote(CmbTransit.Text) & "' and "
                                SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and "
                                SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and kode_barang = '" & xSplit(4).Trim & "' and "
                                SQL = SQL & "kode_modal = '" & xGalo(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"
                                Using ds1 As DataSet = BindingTrans(SQL)
                                    With ds1.Tables("MyTable")
                                        If .Rows.Count <> 0 Then
                                            SQL = "Update Barang set stock = stock + " & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & " "
                                            SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & EscapeQuote(CmbTransit.Text) & "' and "
                                            SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and "
                                            SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and kode_barang = '" & xSplit(4).Trim & "' and "
                                            SQL = SQL & "kode_modal = '" & xGalo(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"
                                            ExecuteTrans(SQL)
                                        Else

                                            'MENAMBAH BARANG YANG BELUM ADA AGAR TERJAMIN AMAN DI TRANSIT
                                            SQL = "Insert into barang(kode_perusahaan,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,"
                                            SQL = SQL & "harga_beli_awal,ppn,disc1,rp_disc1,disc2,rp_disc2,disc3,rp_disc3,disc4,rp_disc4,harga_beli_bersih,harga_beli_ppn,"
                                            SQL = SQL & "harga_beli,kode_modal,kode_supplier,nama,satuan,harga_jual,stock,aktif,"
                                            SQL = SQL & "tgl_input,tgl_update,garansi,otorisasi)"
                                            SQL = SQL & "select kode_perusahaan,'" & EscapeQuote(CmbTransit.Text) & "',kode_jenis,kode_merk,kode_kategori,kode_barang,"
                                            SQL = SQL & "harga_beli_awal,ppn,disc1,rp_disc1,disc2,rp_disc2,disc3,rp_disc3,disc4,rp_disc4,harga_beli_bersih,harga_beli_ppn,"
                                            SQL = SQL & "harga_beli,kode_modal,kode_supplier,nama,satuan," & ChangeDotToNothing(L1.Items.Item(i).SubItems(4).Text) & ","
                                            SQL = SQL & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & ",'Y','"
                                            SQL = SQL & Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss") & "','"
                                            SQL = SQL & Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss") & "',"
                                            SQL = SQL & "garansi,otorisasi "
                                            SQL = SQL & "from barang "
                                            SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & EscapeQuote(CmbAsal.Text) & "' and "
                                            SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and "
                                            SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and kode_barang = '" & xSplit(4).Trim & "' and "
                                            SQL = SQL & "kode_modal = '" & xGalo(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"
                                            ExecuteTrans(SQL)
                                        End If
                                    End With
                                End Using


                                'STOCK GUDANG ASAL BERKURANG SESUAI QTY YANG DITRANSFER KE TRANSIT
                                SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text) & " "
                                SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & EscapeQuote(CmbAsal.Text) & "' and "
                                SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and "
                                SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and kode_barang = '" & xSplit(4).Trim & "' and "
                                SQL = SQL & "kode_modal = '" & xGalo(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"
                                ExecuteTrans(SQL)


                                '---------------------------
                                '   UPDATE SISA STOCK
                                '---------------------------
                                nIdx = ChangeDotToNothing(L1.Items.Item(i).SubItems(2).Text)
                                xRow = False
                                nIdx5 = 0
                                SQL = "Select * from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                                SQL = SQL & "urut = '" & L1.Items.Item(i).SubItems(7).Text & "'"
                                Using ds2 As DataSet = BindingTrans(SQL)
                                    With ds2.Tables("MyTable")
                                        If .Rows.Count <> 0 Then
                                            For j = 0 To .Rows.Count - 1
                                                If .Rows(j).Item("sisa") < nIdx Then
                                                    nIdx1 = 0
                                                    nIdx = nIdx - .Rows(j).Item("Sisa")
                                                    nIdx5 = .Rows(j).Item("Sisa")
                                                    xRow = True
                                                Else
                                                    nIdx1 = .Rows(j).Item("Sisa") - nIdx
                                                    nIdx5 = nIdx
                                                    xRow = False
                                                End If
                                                SQL = "Update purchase_details set sisa = " & nIdx1 & " "
                                                SQL = SQL & "Where urut = '" & .Rows(j).Item("urut") & "'"

                                                ExecuteTrans(SQL)
                                                If xRow = False Then Exit For
                                            Next
                                        Else
                                            ' As in the new-save path, a missing lot rolls back
                                            ' the reversal as well as everything else.
                                            MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                            Cmd.Transaction.Rollback()
                                            CloseTrans()
                                            Exit Sub
                                        End If
                                    End With
                                End Using
                            Next
                        End If
                    End With
                End Using

            End If

            ' Verification runs after all writes and before the commit. For each line, the source
            ' location's Barang stock must equal the sum of sisa over its lots, and CekStock at
            ' server time must return that same figure.
            For i = 0 To L1.Items.Count - 1
                xGS = 0
                xSS = 0

                'GUDANG ASAL
                xGalo = GetGalo2Trans(L1.Items.Item(i).SubItems(7).Text).Split("|")
                xSplit = L1.Items.Item(i).Text.Split("|")

                'validasi stock persediaan
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL = SQL & "From Barang as a inner join purchase_details as b on "
                SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "a.kode_stock_owner = '" & EscapeQuote(CmbAsal.Text) & "' and a.kode_jenis = '" & xSplit(1).Trim & "' and "
                SQL = SQL & "a.kode_merk = '" & xSplit(2).Trim & "' and a.kode_kategori = '" & xSplit(3).Trim & "' and "
                SQL = SQL & "a.kode_barang = '" & xSplit(4).Trim & "' and a.kode_modal = '" & xGalo(5).Trim & "' and "
                SQL = SQL & "a.kode_supplier = '" & xSplit(6).Trim & "'"
                SQL = SQL & "Group by a.stock"
                Using dr8 As SqlDataReader = OpenTrans(SQL)
                    If dr8.Read Then
                        xGS = CekZERO(dr8.Item("stock"))
                        xSS = CekZERO(dr8.Item("sisa"))
                    End If
                End Using

                ' On a difference, the main transaction is rolled back, and so is the CmdHosting
                ' one when it is set. The seven codes are shown and a log line is written before
                ' the transaction is closed.
                If xGS <> xSS Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                    "KODE STOCK OWNER : " & CmbAsal.Text & Chr(13) & _
                                    "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                    "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                    "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                    "KODE MODAL : " & xGalo(5).Trim & Chr(13) & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & _
                                    Chr(13) & "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & _
                                    Chr(13) & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' sender.ToString puts the clicked button's type and caption into the log line
                    ' next to the invoice number.
                    WriteLog("[!!!] " & sender.ToString & _
                             " Nomor Faktur : " & TxtNoFaktur.Text & _
                             " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If

                'CHECK STOCK GUDANG ASAL
                If CekStock(KodePerusahaan, CmbAsal.Text, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xGalo(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss")) <> xGS Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                    "KODE STOCK OWNER : " & CmbAsal.Text & Chr(13) & _
                                    "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                    "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                    "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                    "KODE MODAL : " & xGalo(5).Trim & Chr(13) & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & _
                                    Chr(13) & "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & _
                                    Chr(13) & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & _
                             " Nomor Faktur : " & TxtNoFaktur.Text & _
                             " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                ElseIf CekStock(KodePerusahaan, CmbAsal.Text, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xGalo(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss")) <> xSS Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                    "KODE STOCK OWNER : " & CmbAsal.Text & Chr(13) & _
                                    "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                    "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                    "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                    "KODE MODAL : " & xGalo(5).Trim & Chr(13) & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & _
                                    Chr(13) & "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & _
                                    Chr(13) & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & _
                             " Nomor Faktur : " & TxtNoFaktur.Text & _
                             " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next

            'GUDANG TRANSIT
            For i = 0 To L1.Items.Count - 1
                xGS = 0
                xSS = 0

                xGalo = GetGalo2Trans(L1.Items.Item(i).SubItems(7).Text).Split("|")
                xSplit = L1.Items.Item(i).Text.Split("|")

                'validasi stock persediaan
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL = SQL & "From Barang as a inner join purchase_details as b on "
                SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                ' The query is the same, with CmbTransit in place of CmbAsal.
                SQL = SQL & "a.kode_stock_owner = '" & EscapeQuote(CmbTransit.Text) & "' and a.kode_jenis = '" & xSplit(1).Trim & "' and "
                SQL = SQL & "a.kode_merk = '" & xSplit(2).Trim & "' and a.kode_kategori = '" & xSplit(3).Trim & "' and "
                SQL = SQL & "a.kode_barang = '" & xSplit(4).Trim & "' and a.kode_modal = '" & xGalo(5).Trim & "' and "
                SQL = SQL & "a.kode_supplier = '" & xSplit(6).Trim & "'"
                SQL = SQL & "Group by a.stock"
                Using dr8 As SqlDataReader = OpenTrans(SQL)
                    If dr8.Read Then
                        xGS = CekZERO(dr8.Item("stock"))
                        xSS = CekZERO(dr8.Item("sisa"))
                    End If
                End Using

                ' Here a difference means the transit Barang stock and the transit lots no longer
                ' add up to the same figure.
                If xGS <> xSS Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                    "KODE STOCK OWNER : " & CmbTransit.Text & Chr(13) & _
                                    "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                    "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                    "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                    "KODE MODAL : " & xGalo(5).Trim & Chr(13) & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & _
                                    Chr(13) & "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & _
                                    Chr(13) & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & _
                             " Nomor Faktur : " & TxtNoFaktur.Text & _
                             " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If

                'CHECK STOCK GUDANG TRANSIT
                If CekStock(KodePerusahaan, CmbTransit.Text, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xGalo(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss")) <> xGS Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                  "KODE STOCK OWNER : " & CmbTransit.Text & Chr(13) & _
                                  "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                  "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                  "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                  "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                  "KODE MODAL : " & xGalo(5).Trim & Chr(13) & _
                                  "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & _
                                  Chr(13) & "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & _
                                  Chr(13) & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & _
                                  " Nomor Faktur : " & TxtNoFaktur.Text & _
                                  " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                ElseIf CekStock(KodePerusahaan, CmbTransit.Text, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xGalo(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss")) <> xSS Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                  "KODE STOCK OWNER : " & CmbTransit.Text & Chr(13) & _
                                  "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                  "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                  "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                  "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                  "KODE MODAL : " & xGalo(5).Trim & Chr(13) & _
                                  "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & _
                                  Chr(13) & "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & _
                                  Chr(13) & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & _
                                  " Nomor Faktur : " & TxtNoFaktur.Text & _
                                  " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next

            ' Reached only when every line passed both location checks. Printing runs after the
            ' commit, so the report's lookup finds the saved invoice, and before CloseTrans.
            Cmd.Transaction.Commit()
            Cetak_Faktur()
            CloseTrans()


        Catch ex As Exception
            ' On an exception the transaction is closed and the message shown. Exit Sub skips the
            ' clearing below, so the lines stay in L1 for another try.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & _
                                  " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        ' After a successful save, the form is cleared, a fresh number is generated and the button
        ' returns to "&Simpan".
        Call Kosong()

        Tgl1.Focus()
        ' The report window gets focus last, so it sits in front of the cleared form.
        Print_Form.Focus()

    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, and returns an
    ''' empty string for Nothing. For example, A'B becomes A''B.
    ''' </summary>
    Private Shared Function EscapeQuote(ByVal value As String) As String
        If value Is Nothing Then Return String.Empty
        Return value.Replace("'", "''")
    End Function

End Class
