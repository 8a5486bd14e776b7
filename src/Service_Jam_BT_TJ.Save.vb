Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class Service_Jam_BT_TJ
    Inherits System.Windows.Forms.Form

#Region "SAVE"


    ''' <summary>
    ''' Validates the form, then does all writes in one transaction on Cmd and commits only after
    ''' every sold item passes the stock checks at the end. BtnSimpan.Text picks the branch:
    ''' "&amp;Simpan" inserts a new invoice, and "&amp;Update" reverses and rewrites an existing
    ''' one. TxtNoFaktur_Leave sets that caption from whether dp is stored for the loaded invoice.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' New-customer mode needs category, name and phone because a customers row may be inserted
        ' below. Old-customer mode only needs an existing customer code and its category.
        If RBNew.Checked = True Then
            If CmbKCust.SelectedIndex = -1 Then
                MessageBox.Show("Jenis customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.Focus()
                TabControl1.SelectedTab = TabPage1
                Exit Sub
            ElseIf TxtNamaCust.Text.Trim.Length = 0 Then
                MessageBox.Show("Nama customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtNamaCust.Focus()
                TabControl1.SelectedTab = TabPage1
                Exit Sub
            ElseIf TxtHP.Text.Trim.Length = 0 Then
                MessageBox.Show("Nomor HP customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtHP.Focus()
                TabControl1.SelectedTab = TabPage1
                Exit Sub
            End If
        Else
            If TxtKdCust.Text.Trim.Length = 0 Then
                MessageBox.Show("Kode customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKdCust.Focus()
                TabControl1.SelectedTab = TabPage1
                Exit Sub
            ElseIf CmbKCust.SelectedIndex = -1 Then
                MessageBox.Show("Jenis customer harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKCust.Focus()
                TabControl1.SelectedTab = TabPage1
                Exit Sub
            End If
        End If

        ' These checks apply in both modes. In Save mode the invoice number only has to be
        ' non-empty here, because a new number replaces it further down.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoFaktur.Focus()
            Exit Sub
        ElseIf CmbTeknisi.SelectedIndex = -1 Then
            MessageBox.Show("Teknisi harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbTeknisi.Focus()
            Exit Sub
        ElseIf TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKet.Focus()
            Exit Sub
        ElseIf LvJam.Items.Count = 0 Then
            MessageBox.Show("Jam tangan yang diservice harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbJenis.Focus()
            TabControl1.SelectedTab = TabPage1
            Exit Sub
        ElseIf LJual.Items.Count = 0 Then
            MessageBox.Show("Barang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKodeBarang.Focus()
            TabControl1.SelectedTab = TabPage2
            Exit Sub
        End If

        ' Each watch's code (LvJam column 2) must match the identitas (LJual column 7) of at least
        ' one sold item. The match ignores case and surrounding spaces. xSumJB ends as "0" on a
        ' match and "1" when the inner loop finishes without one. For example, watch A1 against
        ' identitas B2 then A1 goes "1" then "0", so it passes. LJual is known to be non-empty
        ' here, so the inner loop always runs at least once.
        Dim xSumJB As String = "0"
        For i As Integer = 0 To LvJam.Items.Count - 1
            For j As Integer = 0 To LJual.Items.Count - 1
                If LvJam.Items.Item(i).SubItems(2).Text.Trim.ToUpper = LJual.Items.Item(j).SubItems(7).Text.Trim.ToUpper Then
                    xSumJB = "0"
                    Exit For
                End If
                xSumJB = "1"
            Next
            If xSumJB = "1" Then
                MessageBox.Show("Identitas barang " & LvJam.Items.Item(i).SubItems(2).Text & " belum ada alatnya!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        ' LvFoto entries are named "invoice n" by BtnAdd_Click. The photo files behind them are
        ' stored further down.
        If LvFoto.Items.Count = 0 Then
            MessageBox.Show("Foto item perbaikan belum diambil!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TabControl1.SelectedTab = TabPage2
            BtnStart.Focus()
            Exit Sub
        End If

        ' Update mode goes on only when Grant_Oto returns True for the right named here.
        If BtnSimpan.Text.ToUpper = "&UPDATE" Then
            If Not Grant_Oto("UPDATE DATA SERVICE JAM", True) Then
                Exit Sub
            End If
        End If
        ' Save mode builds the number as "SV", then xInitial, then the invoice date as yyMMdd.
        ' Get_Last_Number adds whatever it returns for invoices whose first ten characters equal
        ' that prefix. The number is written into TxtNoFaktur before the confirmation, so it stays
        ' there if the user answers No.
        If BtnSimpan.Text = "&Simpan" Then
            OpenConn()
            TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & General_Class.Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
            CloseConn()
        End If
        If MessageBox.Show("Simpan data service jam?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Taken once from the server; used as tgl_input of a newly inserted customer.
        Dim ServerDate As Date = GetServerDate()

        Dim xBulan As String = ""
        Dim xTahun As String = ""
        Dim xKet As String = ""
        Dim xType As String = ""
        Dim xMerk As String = ""

        ' Index 0 of CmbMerk stands for a brand typed by hand in TxtMerkLain.
        If CmbMerk.SelectedIndex = 0 Then
            xMerk = TxtMerkLain.Text.Trim.ToUpper
        Else
            xMerk = CmbMerk.Text.ToUpper
        End If

        ' A customer code is generated only for a new invoice with a new customer. GetKodeCustomer
        ' receives the first character of the category text.
        If BtnSimpan.Text = "&Simpan" Then
            If RBNew.Checked = True Then
                TxtKdCust.Text = GetKodeCustomer(Microsoft.VisualBasic.Left(CmbKCust.Text, 1))
            End If
        End If

        ' The grand total is recomputed from the service fees in LvJam column 8 only; sold part
        ' prices are not added. It is shown with N0 and later written to grand_total.
        Dim xTotal As Double = 0
        For i As Integer = 0 To LvJam.Items.Count - 1
            xTotal += ChangeDotToNothing(LvJam.Items.Item(i).SubItems(8).Text)
        Next
        TxtTotal.Text = Format(xTotal, "N0")

        ' From here on, every early exit rolls back Cmd.Transaction and calls CloseTrans. That
        ' undoes everything written so far, including the mobile ticket flag.
        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        ' @no_faktur stays on Cmd for the whole transaction. Every statement below that names it
        ' reuses this value.
        SetParameter("@no_faktur", TxtNoFaktur.Text.Trim.ToUpper)

        If BtnSimpan.Text = "&Simpan" Then

            '---------------------------------------
            '---------------------------------------
            'UPDATE STATUS DI MOBILE INPUT
            '---------------------------------------
            '---------------------------------------
            SQL = "Update Service_bttj_Header Set flag_pakai = 'Y' where id = '" & LblID.Text & "'"
            ' Flags the mobile ticket held in LblID as used. Because it runs inside the
            ' transaction, any later rollback clears the flag again.
            ExecuteTrans(SQL)

            '----------------------------------------------
            '----------------------------------------------
            'CEK STOCK DI ITEM YANG DI GUDANG UTAMA
            '----------------------------------------------
            '----------------------------------------------
            Dim xItemStockMinus As String = ""


            For i As Integer = 0 To LJual.Items.Count - 1

                Dim xSplitSSCek As String = GetGalo2Trans(CInt(LJual.Items.Item(i).SubItems(6).Text))
                Dim xGSCek As String = LJual.Items.Item(i).SubItems(6).Text
                Dim xProsesGalo2 As Integer = FormatHitung(LJual.Items.Item(i).SubItems(3).Text)
                For k As Integer = 0 To LJual.Items.Count - 1
                    If k <> i Then
                        If xGSCek = LJual.Items.Item(k).SubItems(6).Text Then
                            xProsesGalo2 += FormatHitung(LJual.Items.Item(k).SubItems(3).Text)
                        End If
                    End If
                Next

                xSplit = xSplitSSCek.Split("|")

                ' Field 7 goes through Val, so text that is not numeric counts as 0 and any
                ' positive demand is listed. Each short row adds its item code (column 1) on its
                ' own line.
                If Val(xSplit(7).Trim) < xProsesGalo2 Then
                    xItemStockMinus &= LJual.Items.Item(i).SubItems(1).Text & vbCr
                End If

            Next
            ' One short item is enough to roll back and abort the whole save.
            If xItemStockMinus <> "" Then
                MessageBox.Show("Stock tidak mencukupi untuk item : " & vbCr & xItemStockMinus, "Perhatian")
                Cmd.Transaction.Rollback()
                CloseTrans()
                Exit Sub
            End If

            'SIMPAN DATA CUSTOMER


            If RBNew.Checked = True Then 'Insert customer baru jika pelanggan baru
                ' A new customer row is inserted only when no row with this category and code
                ' exists yet. An existing match is reused as is.
                SQL = "select kode_customer from customers where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL &= "kode_kategori = '" & CmbKCust.Text & "' and kode_customer = '" & TxtKdCust.Text & "'"

                With BindingTrans(SQL)
                    If .Tables("MyTable").Rows.Count = 0 Then
                        SQL = "insert into customers (kode_perusahaan,kode_kategori,kode_customer,nama,alamat,kota,tgl_lahir,hp,email,"
                        SQL &= "limit_kredit,lama_jt,kode_account_piutang,blacklist,tgl_input)"
                        SQL &= "Values('" & KodePerusahaan & "','" & CmbKCust.Text & "','" & TxtKdCust.Text.Trim.ToUpper & "',"
                        SQL &= "@nama,'','',NULL,"
                        ' Fixed defaults: credit limit 9999999999, term 365, KCustomerUmum as
                        ' receivable account, blacklist 'T'. TxtHP_TextChanged lists only
                        ' blacklist 'T' customers, so the new customer shows up in the phone
                        ' lookup.
                        SQL &= "@hp,'','9999999999','365','" _
                            & KCustomerUmum & "','T','" & Format(ServerDate, "yyyy-MM-dd") & "')"
                        ' Name and phone are sent as parameters; category and code are inlined in
                        ' the SQL text.
                        SetParameter("@nama", TxtNamaCust.Text.Trim.ToUpper)
                        SetParameter("@hp", TxtHP.Text.Trim)
                        ExecuteTrans(SQL)
                    End If
                End With
            End If

            ' Any watch brand not yet in merk_barang for its kode_jenis is added, with the brand
            ' also used as the description. The lookup uses the brand as shown, but the insert
            ' upper-cases and trims it.
            For i As Integer = 0 To LvJam.Items.Count - 1
                SQL = "Select kode_merk from merk_barang where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & LvJam.Items.Item(i).Text & "' and "
                SQL &= "kode_merk = @kode_merk"
                SetParameter("@kode_merk", LvJam.Items.Item(i).SubItems(1).Text)
                With BindingTrans(SQL)
                    If .Tables("MyTable").Rows.Count = 0 Then
                        SQL = "Insert Into Merk_Barang (kode_perusahaan,kode_jenis,kode_merk,keterangan) "
                        SQL &= "Values('" & KodePerusahaan & "','" & LvJam.Items.Item(i).Text & "',@kode_merk_baru,"
                        SQL &= "@kode_merk_baru)"
                        SetParameter("@kode_merk_baru", LvJam.Items.Item(i).SubItems(1).Text.Trim.ToUpper)
                        ExecuteTrans(SQL)
                    End If
                End With
            Next

            'SIMPAN DATA Service Jam

            SQL = "Insert Into Service_Jam (Kode_Perusahaan,No_Faktur,Tanggal,Kode_Stock_Owner,Kode_Kategori,Kode_Customer,Kode_Teknisi,Keterangan,"
            SQL &= "Grand_Total,DP,Cetak_SPK,UserID_SPK,UserID,Jenis_Service,Step_Ke,id_mobile,no_faktur_mobile)"
            ' dp is always written here. Once dp is stored, TxtNoFaktur_Leave reopens the invoice
            ' in Update mode with delete enabled. Jenis_Service '2' is the only type
            ' TxtNoFaktur_Leave accepts. Cetak_SPK starts at '1', and the mobile id and number
            ' come from the labels.
            SQL &= "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.Trim.ToUpper & "','" & Format(TglFaktur.Value, "yyyy-MM-dd") & "','"
            SQL &= xKodeSO & "','"
            SQL &= CmbKCust.Text & "',@kode_customer,'" _
                & CmbTeknisi.Text & "',@keterangan,'" _
                & ChangeDotToNothing(TxtTotal.Text) & "','" & ChangeDotToNothing(0) & "','1','" _
                & UserID & "','" & UserID & "','2','1','" & LblID.Text & "','" & LblNoFak.Text & "')"
            ' Customer code and description go in as parameters; the other values are inlined
            ' above.
            SetParameter("@kode_customer", TxtKdCust.Text.Trim.ToUpper)
            SetParameter("@keterangan", TxtKet.Text.Trim.ToUpper)
            ExecuteTrans(SQL)

            ' Each watch becomes a detail row. Its urutan is not written by this insert; it is
            ' read back below by invoice and watch code.
            For i As Integer = 0 To LvJam.Items.Count - 1
                SQL = "Insert Into Service_Jam_Details (kode_perusahaan,no_faktur,kode_stock_owner,"
                SQL &= "kode_jenis,kode_merk,kode_barang, "
                SQL &= "warna_dial,jenis_tali,warna_tali,"
                SQL &= "kondisi,permintaan,biaya_service)"
                SQL &= "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.Trim.ToUpper & "','"
                SQL &= xKodeSO & "','"
                SQL &= LvJam.Items.Item(i).Text & "',@kode_merk,@kode_barang,"
                SQL &= "@warna_dial,@jenis_tali,@warna_tali,"
                SQL &= "@kondisi,@permintaan,'" & ChangeDotToNothing(LvJam.Items.Item(i).SubItems(8).Text) & "')"
                SetParameter("@kode_merk", LvJam.Items.Item(i).SubItems(1).Text)
                SetParameter("@kode_barang", LvJam.Items.Item(i).SubItems(2).Text)
                SetParameter("@warna_dial", LvJam.Items.Item(i).SubItems(3).Text)
                SetParameter("@jenis_tali", LvJam.Items.Item(i).SubItems(4).Text)
                SetParameter("@warna_tali", LvJam.Items.Item(i).SubItems(5).Text)
                SetParameter("@kondisi", LvJam.Items.Item(i).SubItems(6).Text)
                SetParameter("@permintaan", LvJam.Items.Item(i).SubItems(7).Text)
                ExecuteTrans(SQL)

                ' xUrut stays 0 when no detail row matches. If two watches share a code, the first
                ' row the reader returns is used.
                Dim xUrut As Integer = 0
                SQL = "Select urutan from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text & "' and "
                SQL &= "kode_barang = @kode_barang "
                SetParameter("@kode_barang", LvJam.Items.Item(i).SubItems(2).Text)
                With OpenTrans(SQL)
                    If .Read Then
                        xUrut = .Item("urutan")
                    End If
                    .Close()
                End With

                ' Every watch gets a note row with the same TxtKet text and its own fee as harga.
                ' This is why loading takes only the top 1 note.
                SQL = "Insert Into Service_Jam_Details_Ket (kode_perusahaan,no_faktur,urutan,keterangan,harga)"
                SQL &= "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.Trim.ToUpper & "','" & xUrut & "',"
                SQL &= "@keterangan,'"
                SQL &= ChangeDotToNothing(LvJam.Items.Item(i).SubItems(8).Text) & "')"
                SetParameter("@keterangan", TxtKet.Text.Trim.ToUpper)
                ExecuteTrans(SQL)
            Next


            ' Sold items: the key split gives owner, jenis, merk, kategori, barang, placeholder,
            ' supplier. kode_modal (field 5) and harga_beli (field 8) come instead from
            ' GetGalo2Trans for the purchase line, so key position 5 is never used.
            For i As Integer = 0 To LJual.Items.Count - 1

                xSplit = LJual.Items.Item(i).Text.Split("|")
                Dim xSplitSS As String() = GetGalo2Trans(CInt(LJual.Items.Item(i).SubItems(6).Text)).Split("|")

                ' Finds the urutan of the watch whose code equals this item's identitas, linking
                ' the part to that watch. The load query follows this urutan back to kode_barang
                ' to rebuild the identitas column.
                Dim xUrut As Integer = 0
                SQL = "Select urutan from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text & "' and "
                SQL &= "kode_barang = @kode_barang_jual "
                SetParameter("@kode_barang_jual", LJual.Items.Item(i).SubItems(7).Text)
                With OpenTrans(SQL)
                    If .Read Then
                        xUrut = .Item("urutan")
                    End If
                    .Close()
                End With

                ' Column map from LJual: harga 2, jumlah 3, diskon 4, urut_pembelian 6,
                ' lama_garansi 8, tgl_garansi 9 (as text). tgl_potong_stock is the invoice date.
                SQL = "Insert Into Service_Jam_Barang (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                SQL &= "kode_barang,kode_modal,kode_supplier,urut_pembelian,jumlah,harga,harga_beli,diskon_nominal,urutan,"
                SQL &= "lama_garansi,tgl_garansi,tgl_potong_stock)"
                SQL &= "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text & "','" _
                    & xSplit(0).Trim & "','" _
                    & xSplit(1).Trim & "','" _
                    & xSplit(2).Trim & "','" _
                    & xSplit(3).Trim & "','" _
                    & xSplit(4).Trim & "','" _
                    & xSplitSS(5).Trim & "','" _
                    & xSplit(6).Trim & "','" _
                    & LJual.Items.Item(i).SubItems(6).Text & "','" _
                    & ChangeDotToNothing(LJual.Items.Item(i).SubItems(3).Text) & "','" _
                    & ChangeDotToNothing(LJual.Items.Item(i).SubItems(2).Text) & "','" & ChangeCommaToDot(xSplitSS(8).Trim) & "','" _
                    & ChangeDotToNothing(LJual.Items.Item(i).SubItems(4).Text) & "','" _
                    & xUrut & "','" _
                    & ChangeDotToNothing(LJual.Items.Item(i).SubItems(8).Text) & "','" _
                    & LJual.Items.Item(i).SubItems(9).Text & "','" _
                    & Format(TglFaktur.Value, "yyyy-MM-dd") & "')"
                ExecuteTrans(SQL)

                'update stock barang
                SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(LJual.Items.Item(i).SubItems(3).Text) & " "
                SQL &= "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL &= "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                SQL &= "kode_jenis = '" & xSplit(1).Trim & "' and "
                SQL &= "kode_merk = '" & xSplit(2).Trim & "' and "
                SQL &= "kode_kategori = '" & xSplit(3).Trim & "' and "
                SQL &= "kode_barang = '" & xSplit(4).Trim & "' and "
                SQL &= "kode_modal = '" & xSplitSS(5).Trim & "' and "
                SQL &= "kode_supplier = '" & xSplit(6).Trim & "'"
                ' Lowers Barang.stock by the sold quantity for the row matching the company and
                ' all seven key parts.
                ExecuteTrans(SQL)

                'fifo potong stock
                Dim xSisaBaru As Double
                ' First-in, first-out deduction from purchase_details.sisa for the item's purchase
                ' line. A row with less than the remaining quantity is set to 0 and the remainder
                ' moves to the next row. Otherwise the row keeps sisa minus the remainder and the
                ' loop stops. Example: sisa 10, quantity 3 leaves 7.
                Dim xJlhStockPokokTrans As Double = ChangeDotToNothing(LJual.Items.Item(i).SubItems(3).Text)
                Dim xChkPros As Boolean = False
                Dim xSisaTf As Double = 0

                SQL = "Select sisa,urut from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL &= "urut = '" & LJual.Items.Item(i).SubItems(6).Text & "'"
                With BindingTrans(SQL)
                    With .Tables("MyTable")
                        If Not .Rows.Count = 0 Then
                            For y As Integer = 0 To .Rows.Count - 1
                                If .Rows(y).Item("sisa") < xJlhStockPokokTrans Then
                                    xSisaBaru = 0
                                    xJlhStockPokokTrans = xJlhStockPokokTrans - .Rows(y).Item("Sisa")
                                    xSisaTf = .Rows(y).Item("Sisa")
                                    xChkPros = True
                                Else
                                    xSisaBaru = .Rows(y).Item("Sisa") - xJlhStockPokokTrans
                                    xSisaTf = xJlhStockPokokTrans
                                    xChkPros = False
                                End If
                                SQL = "Update purchase_details set sisa = " & xSisaBaru & " "
                                SQL &= "Where urut = '" & .Rows(y).Item("urut") & "'"
                                ExecuteTrans(SQL)

                                If xChkPros = False Then
                                    Exit For
                                End If
                            Next
                        Else
                            ' No purchase row for the line means the stock cannot be traced, so
                            ' the whole save is rolled back.
                            MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Cmd.Transaction.Rollback()
                            CloseTrans()
                            Exit Sub
                        End If
                    End With
                End With
            Next

            ' Stores one "JASA SERVICE" line with quantity 1, the TxtSTJasa amount and no
            ' discount.
            SQL = "Insert Into Service_Jam_Jasa (kode_perusahaan,no_faktur,kode_jasa,kode_jenis,jumlah,harga,diskon_nominal)"
            SQL &= "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text & "','JASA SERVICE','','1','"
            SQL &= ChangeDotToNothing(TxtSTJasa.Text) & "','0')"
            ExecuteTrans(SQL)

        Else

            'Hapus dulu barang lama dan update stock
            SQL = "select * from Service_Jam_Barang where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            ' Update mode first gives back every stored sold item before rewriting. This must
            ' happen before the delete below, because the reversal reads the stored rows.
            With BindingTrans(SQL)
                For i As Integer = 0 To .Tables("MyTable").Rows.Count - 1
                    Dim xJlh As Double = .Tables("MyTable").Rows(i).Item("jumlah")
                    Dim xChkPros As Boolean = False
                    Dim Sisa As Double = 0
                    SQL = "Select jumlah As JlhBeli,Sisa,urut "
                    SQL &= "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL &= "urut = '" & .Tables("MyTable").Rows(i).Item("urut_pembelian") & "'"
                    With BindingTrans(SQL)
                        With .Tables("MyTable")
                            If Not .Rows.Count = 0 Then
                                For y As Integer = 0 To .Rows.Count - 1
                                    Dim JlhKembali As Double

                                    ' jlhbeli minus sisa is what has already been taken from the
                                    ' purchase row. If that is less than the quantity, sisa goes
                                    ' back to jlhbeli and only that amount is taken off the
                                    ' quantity. Otherwise sisa rises by the quantity and the loop
                                    ' stops. Example: jlhbeli 10, sisa 6, quantity 3 gives 4 ≥ 3,
                                    ' so sisa becomes 9.
                                    If (.Rows(y).Item("jlhbeli") - .Rows(y).Item("sisa")) < xJlh Then
                                        JlhKembali = .Rows(y).Item("jlhbeli")
                                        xJlh = xJlh - (.Rows(y).Item("jlhbeli") - .Rows(y).Item("sisa"))
                                        xChkPros = True
                                    Else
                                        JlhKembali = .Rows(y).Item("sisa") + xJlh
                                        xChkPros = False
                                    End If
                                    SQL = "Update purchase_details set sisa = " & JlhKembali & " where "
                                    SQL &= "urut = '" & .Rows(y).Item("urut") & "'"
                                    ExecuteTrans(SQL)
                                    If xChkPros = False Then
                                        Exit For
                                    End If
                                Next
                            End If
                        End With
                    End With
                    ' Barang.stock rises by the stored quantity. The key is taken from the stored
                    ' row itself, including its kode_modal.
                    SQL = "Update Barang set stock = stock + " _
                        & .Tables("MyTable").Rows(i).Item("jumlah") & " "
                    SQL &= "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL &= "kode_stock_owner = '" _
                        & .Tables("MyTable").Rows(i).Item("kode_stock_owner") & "' and "
                    SQL &= "kode_jenis = '" _
                        & .Tables("MyTable").Rows(i).Item("kode_jenis") & "' and "
                    SQL &= "kode_merk = '" _
                        & .Tables("MyTable").Rows(i).Item("kode_merk") & "' and "
                    SQL &= "kode_kategori = '" _
                        & .Tables("MyTable").Rows(i).Item("kode_kategori") & "' and "
                    SQL &= "kode_barang = '" _
                        & .Tables("MyTable").Rows(i).Item("kode_barang") & "' and "
                    SQL &= "kode_modal = '" _
                        & .Tables("MyTable").Rows(i).Item("kode_modal") & "' and "
                    SQL &= "kode_supplier = '" _
                        & .Tables("MyTable").Rows(i).Item("kode_supplier") & "'"
                    ExecuteTrans(SQL)
                Next
            End With

            ' Old sold items and the old service charge are removed only after their stock has
            ' been given back; both are inserted fresh below.
            SQL = "Delete From Service_Jam_Barang Where kode_perusahaan = '" & KodePerusahaan & "' and " _
                & "no_faktur = @no_faktur"
            ExecuteTrans(SQL)
            SQL = "Delete From Service_Jam_Jasa Where kode_perusahaan = '" & KodePerusahaan & "' and " _
                & "no_faktur = @no_faktur"
            ExecuteTrans(SQL)

            '----------------------------------------------
            '----------------------------------------------
            'CEK STOCK DI ITEM YANG DI GUDANG UTAMA
            '----------------------------------------------
            '----------------------------------------------
            Dim xItemStockMinus As String = ""


            ' Same shortage check as in Save mode, run after the reversal above. A shortage undoes
            ' the reversal as well through the rollback.
            For i As Integer = 0 To LJual.Items.Count - 1

                Dim xSplitSSCek As String = GetGalo2Trans(CInt(LJual.Items.Item(i).SubItems(6).Text))
                Dim xGSCek As String = LJual.Items.Item(i).SubItems(6).Text
                Dim xProsesGalo2 As Integer = FormatHitung(LJual.Items.Item(i).SubItems(3).Text)
                For k As Integer = 0 To LJual.Items.Count - 1
                    If k <> i Then
                        If xGSCek = LJual.Items.Item(k).SubItems(6).Text Then
                            xProsesGalo2 += FormatHitung(LJual.Items.Item(k).SubItems(3).Text)
                        End If
                    End If
                Next

                xSplit = xSplitSSCek.Split("|")

                If Val(xSplit(7).Trim) < xProsesGalo2 Then
                    xItemStockMinus &= LJual.Items.Item(i).SubItems(1).Text & vbCr
                End If

            Next
            If xItemStockMinus <> "" Then
                MessageBox.Show("Stock tidak mencukupi untuk item : " & vbCr & xItemStockMinus, "Perhatian")
                Cmd.Transaction.Rollback()
                CloseTrans()
                Exit Sub
            End If

            ' Rewrites customer, technician, description and total. cetak_spk counts up from its
            ' stored value, with null treated as 0. dp is written again, so the invoice stays in
            ' Update mode.
            SQL = "Update Service_Jam "
            SQL &= "Set kode_stock_owner = '" & xKodeSO & "', kode_kategori = '" & CmbKCust.Text _
                & "',kode_customer = @kode_customer,"
            SQL &= "kode_teknisi = '" & CmbTeknisi.Text & "',keterangan = @keterangan,grand_total = '" & ChangeDotToNothing(TxtTotal.Text) & "',"
            SQL &= "dp = '" & ChangeDotToNothing(0) & "',cetak_spk = isnull(cetak_spk,0) + 1, userid_spk = '" & UserID & "',"
            SQL &= "userid_update = '" & UserID & "', id_mobile = '" & LblID.Text & "', no_faktur_mobile = '" & LblNoFak.Text & "' "
            SQL &= "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            SetParameter("@kode_customer", TxtKdCust.Text.Trim.ToUpper)
            SetParameter("@keterangan", TxtKet.Text.Trim.ToUpper)
            ExecuteTrans(SQL)

            ' Notes are deleted before details, and both are rebuilt from LvJam below.
            SQL = "Delete from Service_Jam_Details_Ket where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            ExecuteTrans(SQL)
            SQL = "Delete from Service_Jam_Details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            ExecuteTrans(SQL)
            ' Same watch and note inserts as in Save mode, but the invoice number comes from the
            ' @no_faktur parameter.
            For i As Integer = 0 To LvJam.Items.Count - 1
                SQL = "Insert Into Service_Jam_Details (kode_perusahaan,no_faktur,kode_stock_owner,"
                SQL &= "kode_jenis,kode_merk,kode_barang, "
                SQL &= "warna_dial,jenis_tali,warna_tali,"
                SQL &= "kondisi,permintaan,biaya_service)"
                SQL &= "Values('" & KodePerusahaan & "',@no_faktur,'"
                SQL &= xKodeSO & "','"
                SQL &= LvJam.Items.Item(i).Text & "',@kode_merk,@kode_barang,"
                SQL &= "@warna_dial,@jenis_tali,@warna_tali,"
                SQL &= "@kondisi,@permintaan,'" & ChangeDotToNothing(LvJam.Items.Item(i).SubItems(8).Text) & "')"
                SetParameter("@kode_merk", LvJam.Items.Item(i).SubItems(1).Text)
                SetParameter("@kode_barang", LvJam.Items.Item(i).SubItems(2).Text)
                SetParameter("@warna_dial", LvJam.Items.Item(i).SubItems(3).Text)
                SetParameter("@jenis_tali", LvJam.Items.Item(i).SubItems(4).Text)
                SetParameter("@warna_tali", LvJam.Items.Item(i).SubItems(5).Text)
                SetParameter("@kondisi", LvJam.Items.Item(i).SubItems(6).Text)
                SetParameter("@permintaan", LvJam.Items.Item(i).SubItems(7).Text)
                ExecuteTrans(SQL)

                Dim xUrut As Integer = 0
                SQL = "Select urutan from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur and "
                SQL &= "kode_barang = @kode_barang "
                SetParameter("@kode_barang", LvJam.Items.Item(i).SubItems(2).Text)
                With OpenTrans(SQL)
                    If .Read Then
                        xUrut = .Item("urutan")
                    End If
                    .Close()
                End With

                SQL = "Insert Into Service_Jam_Details_Ket (kode_perusahaan,no_faktur,urutan,keterangan,harga)"
                SQL &= "Values('" & KodePerusahaan & "',@no_faktur,'" & xUrut & "',"
                SQL &= "@keterangan,'"
                SQL &= ChangeDotToNothing(LvJam.Items.Item(i).SubItems(8).Text) & "')"
                SetParameter("@keterangan", TxtKet.Text.Trim.ToUpper)
                ExecuteTrans(SQL)
            Next

            ' Sold items are inserted again, and Barang stock and purchase sisa are deducted
            ' exactly as in Save mode.
            For i As Integer = 0 To LJual.Items.Count - 1

                xSplit = LJual.Items.Item(i).Text.Split("|")
                Dim xSplitSS As String() = GetGalo2Trans(CInt(LJual.Items.Item(i).SubItems(6).Text)).Split("|")

                Dim xUrut As Integer = 0
                SQL = "Select urutan from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur and "
                SQL &= "kode_barang = @kode_barang_jual "
                SetParameter("@kode_barang_jual", LJual.Items.Item(i).SubItems(7).Text)
                With OpenTrans(SQL)
                    If .Read Then
                        xUrut = .Item("urutan")
                    End If
                    .Close()
                End With

                SQL = "Insert Into Service_Jam_Barang (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                SQL &= "kode_barang,kode_modal,kode_supplier,urut_pembelian,jumlah,harga,harga_beli,diskon_nominal,urutan,"
                SQL &= "lama_garansi,tgl_garansi,tgl_potong_stock)"
                SQL &= "Values('" & KodePerusahaan & "',@no_faktur,'" _
                    & xSplit(0).Trim & "','" _
                    & xSplit(1).Trim & "','" _
                    & xSplit(2).Trim & "','" _
                    & xSplit(3).Trim & "','" _
                    & xSplit(4).Trim & "','" _
                    & xSplitSS(5).Trim & "','" _
                    & xSplit(6).Trim & "','" _
                    & LJual.Items.Item(i).SubItems(6).Text & "','" _
                    & ChangeDotToNothing(LJual.Items.Item(i).SubItems(3).Text) & "','" _
                    & ChangeDotToNothing(LJual.Items.Item(i).SubItems(2).Text) & "','" & ChangeCommaToDot(xSplitSS(8).Trim) & "','" _
                    & ChangeDotToNothing(LJual.Items.Item(i).SubItems(4).Text) & "','" _
                    & xUrut & "','" _
                    & ChangeDotToNothing(LJual.Items.Item(i).SubItems(8).Text) & "','" _
                    & LJual.Items.Item(i).SubItems(9).Text & "','" _
                    & Format(TglFaktur.Value, "yyyy-MM-dd") & "')"
                ExecuteTrans(SQL)

                'update stock barang
                SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(LJual.Items.Item(i).SubItems(3).Text) & " "
                SQL &= "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL &= "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                SQL &= "kode_jenis = '" & xSplit(1).Trim & "' and "
                SQL &= "kode_merk = '" & xSplit(2).Trim & "' and "
                SQL &= "kode_kategori = '" & xSplit(3).Trim & "' and "
                SQL &= "kode_barang = '" & xSplit(4).Trim & "' and "
                SQL &= "kode_modal = '" & xSplitSS(5).Trim & "' and "
                SQL &= "kode_supplier = '" & xSplit(6).Trim & "'"
                ExecuteTrans(SQL)

                'fifo potong stock
                Dim xSisaBaru As Double
                Dim xJlhStockPokokTrans As Double = ChangeDotToNothing(LJual.Items.Item(i).SubItems(3).Text)
                Dim xChkPros As Boolean = False
                Dim xSisaTf As Double = 0

                SQL = "Select sisa,urut from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL &= "urut = '" & LJual.Items.Item(i).SubItems(6).Text & "'"
                With BindingTrans(SQL)
                    With .Tables("MyTable")
                        If Not .Rows.Count = 0 Then
                            For y As Integer = 0 To .Rows.Count - 1
                                If .Rows(y).Item("sisa") < xJlhStockPokokTrans Then
                                    xSisaBaru = 0
                                    xJlhStockPokokTrans = xJlhStockPokokTrans - .Rows(y).Item("Sisa")
                                    xSisaTf = .Rows(y).Item("Sisa")
                                    xChkPros = True
                                Else
                                    xSisaBaru = .Rows(y).Item("Sisa") - xJlhStockPokokTrans
                                    xSisaTf = xJlhStockPokokTrans
                                    xChkPros = False
                                End If
                                SQL = "Update purchase_details set sisa = " & xSisaBaru & " "
                                SQL &= "Where urut = '" & .Rows(y).Item("urut") & "'"
                                ExecuteTrans(SQL)

                                If xChkPros = False Then
                                    Exit For
                                End If
                            Next
                        Else
                            MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Cmd.Transaction.Rollback()
                            CloseTrans()
                            Exit Sub
                        End If
                    End With
                End With
            Next

            ' Re-adds the single service charge line with the current TxtSTJasa amount.
            SQL = "Insert Into Service_Jam_Jasa (kode_perusahaan,no_faktur,kode_jasa,kode_jenis,jumlah,harga,diskon_nominal)"
            SQL &= "Values('" & KodePerusahaan & "',@no_faktur,'JASA SERVICE','','1','"
            SQL &= ChangeDotToNothing(TxtSTJasa.Text) & "','0')"
            ExecuteTrans(SQL)

        End If

        'Simpan Foto
        If LvFoto.Items.Count <> 0 Then
            ' Each LvFoto entry "invoice n" is split on the space, and n becomes no_urut_foto.
            ' Only photos not yet stored are inserted, read from "invoice n.jpg" in the program
            ' folder. Any failure, such as a missing file, rolls back the whole save.
            Try
                For i As Integer = 0 To LvFoto.Items.Count - 1
                    xSplit = LvFoto.Items.Item(i).Text.Split(" ")
                    SQL = "Select * From Service_Jam_Foto "
                    SQL &= "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur and "
                    SQL &= "no_urut_foto = '" & xSplit(1).Trim & "'"
                    With BindingTrans(SQL)
                        If .Tables("MyTable").Rows.Count = 0 Then
                            'Insert Into database
                            fs = New FileStream(Application.StartupPath & "\" & LvFoto.Items.Item(i).Text & ".jpg", FileMode.Open, FileAccess.Read)
                            ' ReDim to length minus one gives an array of exactly the file's size,
                            ' and the whole file is read into it.
                            FileSize = fs.Length()
                            ReDim rawData(CInt(FileSize) - 1)
                            fs.Read(rawData, 0, FileSize)
                            fs.Close()
                            SQL = "Insert Into Service_Jam_Foto(kode_perusahaan,no_faktur,no_urut_foto,foto) "
                            SQL &= "Values('" & KodePerusahaan & "',@no_faktur," & xSplit(1).Trim & ",@foto" & xSplit(1).Trim & ")"

                            ' The photo number is added to the parameter name so that each photo
                            ' in the loop has its own parameter on the shared Cmd.
                            Cmd.Parameters.Add("@foto" & xSplit(1).Trim, SqlDbType.Image).Value = rawData
                            ExecuteTrans(SQL)
                        End If
                    End With
                Next
            Catch ex As Exception
                Cmd.Transaction.Rollback()
                CloseTrans()
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
        End If

        ' After all writes, each sold item's Barang.stock (GS) is compared with the sum of
        ' purchase_details.sisa (SS) for the same seven-part key. Any difference rolls back, logs
        ' and aborts before the commit.
        For i As Integer = 0 To LJual.Items.Count - 1

            Dim xJlhStockGS As Integer = 0
            Dim xJlhStockSS As Integer = 0

            Dim xSplitSS As String() = GetGalo2Trans(CInt(LJual.Items.Item(i).SubItems(6).Text)).Split("|")
            xSplit = LJual.Items.Item(i).Text.Split("|")

            'Ngecek selisih stock dilihat dari SS (Stock Sisa) dan GS (Grand Stock)
            SQL = "Select a.stock,sum(b.sisa) as sisa "
            SQL &= "From Barang as a inner join purchase_details as b on "
            SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
            SQL &= "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
            SQL &= "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
            SQL &= "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL &= "a.kode_stock_owner = '" & xSplit(0).Trim & "' and a.kode_jenis = '" & xSplit(1).Trim & "' and "
            SQL &= "a.kode_merk = '" & xSplit(2).Trim & "' and a.kode_kategori = '" & xSplit(3).Trim & "' and "
            SQL &= "a.kode_barang = '" & xSplit(4).Trim & "' and a.kode_modal = '" & xSplitSS(5).Trim & "' and "
            SQL &= "a.kode_supplier = '" & xSplit(6).Trim & "'"
            SQL &= "Group by a.stock"
            With OpenTrans(SQL)
                If .Read Then
                    ' CekZERO is applied to both columns. With no joined row, both stay 0 and this
                    ' check passes.
                    xJlhStockGS = General_Class.CekZERO(.Item("stock"))
                    xJlhStockSS = General_Class.CekZERO(.Item("sisa"))
                End If
                .Close()
            End With

            ' If a CmdHosting command exists, its transaction is rolled back as well.
            If xJlhStockGS <> xJlhStockSS Then
                Cmd.Transaction.Rollback()
                If Not CmdHosting Is Nothing Then
                    CmdHosting.Transaction.Rollback()
                End If

                MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim & vbCr & "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim & vbCr & "KODE MODAL : " & xSplitSS(5).Trim _
                                & vbCr & "KODE SUPPLIER : " & xSplit(6).Trim _
                                & vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The log line records the sender, the invoice number and which of the three
                ' checks failed.
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                CloseTrans()
                Exit Sub
            End If

            'Ngecek selisih stock dilihat dari GS (grand stock) berdasarkan tanggal transaksi dengan yang sekarang
            If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xSplitSS(5).Trim, xSplit(6).Trim, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> xJlhStockGS Then
                ' Reached when CekStock for the item key at the current server time differs from
                ' GS.
                Cmd.Transaction.Rollback()
                If Not CmdHosting Is Nothing Then
                    CmdHosting.Transaction.Rollback()
                End If
                MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim & vbCr & "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim & vbCr & "KODE MODAL : " & xSplitSS(5).Trim _
                                & vbCr & "KODE SUPPLIER : " & xSplit(6).Trim _
                                & vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                CloseTrans()
                Exit Sub
            End If

            'Ngecek selisih stock dilihat dari SS (stock sisa) berdasarkan tanggal transaksi dengan yang sekarang
            If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xSplitSS(5).Trim, xSplit(6).Trim, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> xJlhStockSS Then
                ' The same CekStock result is then compared with SS.
                Cmd.Transaction.Rollback()
                If Not CmdHosting Is Nothing Then
                    CmdHosting.Transaction.Rollback()
                End If
                MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim & vbCr & "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim & vbCr & "KODE MODAL : " & xSplitSS(5).Trim _
                                & vbCr & "KODE SUPPLIER : " & xSplit(6).Trim _
                                & vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                CloseTrans()
                Exit Sub
            End If

        Next

        ' Commit happens only after every sold item has passed all three checks.
        Cmd.Transaction.Commit()
        CloseTrans()
        ' After the commit, a hidden cmd shell deletes every .jpg in the program folder, including
        ' files not listed for this invoice. The photos now live in service_jam_foto, which
        ' LvFoto_Click reads before falling back to files.
        Dim xDo As String = "Del """ & Application.StartupPath & "\*.jpg"""
        Shell("cmd.exe /c " & xDo, AppWinStyle.Hide)

        ' A non-empty LblID marks a ticket taken from the mobile input. For those, CetakFoto is
        ' offered with that id and the mobile header table name.
        If LblID.Text.Trim <> "" Then
            Dim _yakinCetak As String = MessageBox.Show("Cetak foto dari aplikasi mobile?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If _yakinCetak = vbYes Then
                CetakFoto(LblID.Text, "service_bttj_header")
            End If
        End If

        ' KoSoNg resets the form for the next entry.
        KoSoNg()
        RBOld.Focus()
    End Sub

    Private Sub SetParameter(ByVal name As String, ByVal value As String)
        If Cmd.Parameters.Contains(name) Then
            Cmd.Parameters.RemoveAt(name)
        End If
        Cmd.Parameters.AddWithValue(name, value)
    End Sub

#End Region

End Class
