Imports System.Data.SqlClient

Partial Public Class Penjualan_Inden
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the invoice on the form as one unit. Checks run first: invoice number, customer, item
    ''' lines, due date, the customer's credit, then overpayment. After the user confirms, the
    ''' header, detail lines, settlement and journal are written in a single transaction. The
    ''' caption of BtnSimpan decides whether rows are inserted or replaced. The journal balance is
    ''' checked before commit, and the receipt is printed only after a successful commit.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("No faktur harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoFaktur.Focus() : Exit Sub
        ElseIf TxtKdCust.Text.Trim.Length = 0 Then
            MessageBox.Show("Customer harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdCust.Focus() : Exit Sub
        ElseIf LJual.Items.Count = 0 Then
            MessageBox.Show("Item yang dibeli belum diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdBarang.Focus() : Exit Sub
        End If
        ' The dates are compared without their time part, so a due date on the same day as the
        ' invoice passes. When the check fails, the due date is reset to the invoice date and the
        ' save stops, so the user has to press the button again.
        If TglJT.Value.Date < Me.TglFaktur.Value.Date Then
            MessageBox.Show("Tanggal jatuh tempo tidak boleh kurang dari tanggal faktur.", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TglJT.Value = TglFaktur.Value : Exit Sub
        End If

        OpenConn()
        ' TotalBayarLama ends up holding the customer's outstanding balance across all their
        ' unpaid inden invoices. When an existing unpaid invoice is being updated, its own old
        ' amounts are counted too.
        Dim I As Integer, TotalBayarLama As Double = 0, Tagihan As Double, Bayar As Double
        SQL = "Select no_faktur,gtotal as total From Penjualan_Inden "
        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "flag_lunas = 'T' and kode_Customer = '" & Replace(TxtKdCust.Text, "'", "''") & "' "
        Using DS As DataSet = Binding(SQL, False)
            ' Rows.Count is used as a Boolean here, so any row count other than zero enters the
            ' loop.
            If DS.Tables("MyTable").Rows.Count Then
                For I = 0 To DS.Tables("MyTable").Rows.Count - 1
                    Bayar = 0
                    ' isnull makes the aggregate return 0 for an invoice with no settlement rows.
                    ' The query always yields exactly one row.
                    SQL = "Select isnull(sum(bayar),0) as bayar from Pelunasan_Penjualan_Details "
                    SQL = SQL & "Where Kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "no_faktur_jual = '" & DS.Tables("MyTable").Rows(I)("no_faktur") & "'"
                    Using RS As DataSet = Binding(SQL, False)
                        If RS.Tables("MyTable").Rows.Count Then Bayar = RS.Tables("MyTable").Rows(0)("bayar")
                    End Using

                    ' The outstanding amount is gtotal minus what has been paid. For example,
                    ' invoices of 1,000,000 with 400,000 paid and 500,000 with nothing paid give
                    ' 600,000 + 500,000 = 1,100,000.
                    Tagihan = DS.Tables("MyTable").Rows(I)("total")
                    TotalBayarLama = TotalBayarLama + (Tagihan - Bayar)

                Next
            End If
        End Using

        ' When the customer does not exist yet, the reader returns no row and the credit check is
        ' skipped. That is the case for a customer who will be created further down.
        SQL = "Select limit_kredit from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer = '" & Replace(TxtKdCust.Text, "'", "''") & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read Then
                ' The save is refused only when the outstanding balance is strictly greater than
                ' limit_kredit. A balance exactly at the limit passes. CloseConn pairs with the
                ' OpenConn above before exiting.
                If TotalBayarLama > DR("limit_kredit") Then
                    MessageBox.Show("Piutang over limit, penjualan inden tidak dapat dilakukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : CloseConn() : Exit Sub
                End If
            End If
        End Using

        ' The payment amounts are shown with N0 thousands separators. ChangeDotToNothing turns
        ' each one back into a number before it is added.
        Dim JmlBayar As Double = 0
        For I = 0 To LCB.Items.Count - 1
            JmlBayar = JmlBayar + ChangeDotToNothing(LCB.Items(I).SubItems(1).Text)
        Next

        ' The first transaction type skips this check. For any other type, the listed payments may
        ' not exceed the grand total.
        If CmbJTrans.SelectedIndex <> 0 Then
            If JmlBayar > ChangeDotToNothing(Me.TxtGrandTotal.Text) Then
                MessageBox.Show("Jumlah bayar lebih besar dari grand total . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information) : CloseConn() : Exit Sub
            End If
        End If

        ' The connection is closed before the confirmation dialog, so nothing is held open while
        ' the user decides. Nothing has been written at this point.
        CloseConn()
        Dim GetProses As String : Dim GetFlagPPn As String, GetFlagLunas As String, Terbilang As String
        Dim NoPelunasan As String
        GetProses = MessageBox.Show("Anda yakin akan simpan . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If GetProses = vbNo Then Exit Sub
        ' The server date, not the picker, becomes the stored invoice timestamp. On a new save it
        ' also supplies the month of the new invoice number.
        Dim GetDate As Date = GetServerDate()

        ' TotalBayar is reset here because both payment loops below add to it.
        GetFlagPPn = "" : GetFlagLunas = "" : Terbilang = "" : NoPelunasan = "" : TotalBayar = 0
        If ChkPPn.Checked = True Then GetFlagPPn = "Y" Else GetFlagPPn = "T"
        If CmbJTrans.SelectedIndex = 0 Then GetFlagLunas = "T" Else GetFlagLunas = "T"
        ' The invoice is marked paid only when the summed payments equal the grand total exactly.
        ' Payments of 500,000 against a grand total of 500,000 give Y, while 499,999 leaves T.
        If JmlBayar = ChangeDotToNothing(Me.TxtGrandTotal.Text) Then GetFlagLunas = "Y"
        ' The grand total is rounded to whole units before SayRupiah turns it into the text stored
        ' in the terbilang column.
        Terbilang = General_Class.SayRupiah(Math.Round(ChangeDotToNothing(TxtGrandTotal.Text)), True)
        OpenConn()
        ' The caption "&Simpan" selects the insert path. Any other caption, such as the "&Update"
        ' set when an invoice is loaded, takes the update path.
        If BtnSimpan.Text = "&Simpan" Then
            ' The invoice number is generated again at save time from the server month. The number
            ' proposed when the field was left can therefore change if another save took that
            ' sequence in the meantime.
            TxtNoFaktur.Text = Format(GetDate, "yyyyMM") & "JI" & General_Class.Get_Last_Number("penjualan_inden", "no_faktur", 4, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(GetDate, "yyyyMM") & "JI")
            KodeVoucher = GetLastNumber(Format(TglFaktur.Value, "yyyyMM"), "JE01", KodePerusahaan)
        Else
            ' For an update, the existing voucher is found through the journal header whose ref_no
            ' is this invoice number.
            Using DR2 As SqlDataReader = Open("select kode_voucher From Jurnal Where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'", False)
                If DR2.Read Then
                    KodeVoucher = DR2("kode_voucher")
                End If
            End Using
        End If
        CloseConn()

        Try
            ' All ExecuteTrans, BindingTrans and OpenTrans calls below run on this transaction. It
            ' is committed only after the balance check near the end.
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            If BtnSimpan.Text = "&Simpan" Then

                'Jika customer baru lalu insert di customer

                SQL = "select kode_customer from customers where kode_perusahaan = '" & KodePerusahaan & "' and "
                ' The customer is looked up by company, category and code. Only when no row exists
                ' is a customer row inserted.
                SQL = SQL & "kode_kategori = '" & Replace(CmbJCust.Text, "'", "''") & "' and kode_customer = '" & Replace(TxtKdCust.Text, "'", "''") & "'"
                Using DS3 As DataSet = BindingTrans(SQL, False)
                    If DS3.Tables("MyTable").Rows.Count = 0 Then
                        SQL = "insert into customers (kode_perusahaan,kode_kategori,kode_customer,nama,alamat,kota,tgl_lahir,hp,email,"
                        SQL = SQL & "limit_kredit,lama_jt,kode_account_piutang,blacklist)"
                        SQL = SQL & "Values('" & KodePerusahaan & "','" & Replace(CmbJCust.Text, "'", "''") & "','" & Replace(TxtKdCust.Text.Trim.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(TxtNamaCust.Text.Trim.ToUpper, "'", "''") & "','" & Replace(TxtAlamat.Text.Trim.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(TxtKota.Text.Trim.ToUpper, "'", "''") & "','" & Format(TglLahir.Value, "yyyy-MM-dd") & "','"
                        ' A new customer gets fixed defaults: an empty email, a credit limit of
                        ' 9999999999, 365 days of term, the KCustomerUmum receivable account and
                        ' blacklist T.
                        SQL = SQL & Replace(TxtHP.Text.Trim, "'", "''") & "','','9999999999','365','" & KCustomerUmum & "','T')"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                End Using

                ' The transaction type is stored as the first character of the combo text.
                ' cetak_ulang starts at 0, and the update path increments it.
                SQL = "Insert Into Penjualan_inden (Kode_perusahaan,no_faktur,Tanggal,kode_kategori,kode_customer,Jenis_transaksi,"
                SQL = SQL & "Tgl_Jatuh_tempo,Flag_Lunas,keterangan,userid,persen_diskon,nominal_diskon,"
                SQL = SQL & "diskon_nominal,flag_ppn,terbilang,ppn,gtotal,tgl_input,cetak_ulang) values('"
                SQL = SQL & KodePerusahaan & "','" & Replace(TxtNoFaktur.Text.ToUpper, "'", "''") & "','"
                SQL = SQL & Format(GetDate, "yyyy-MM-dd HH:mm:ss") & "','" & Replace(CmbJCust.Text.ToUpper, "'", "''") & "','" & Replace(TxtKdCust.Text.ToUpper.Trim, "'", "''") & "','"
                SQL = SQL & Replace(Microsoft.VisualBasic.Left(CmbJTrans.Text, 1), "'", "''") & "','" & Format(TglJT.Value, "yyyy-MM-dd") & "','"
                SQL = SQL & GetFlagLunas & "','" & Replace(TxtKet.Text.ToUpper, "'", "''") & "','" & UserID & "','"
                SQL = SQL & Replace(TxtPDiskon.Text, "'", "''") & "','"
                SQL = SQL & ChangeDotToNothing(TxtHDiskon.Text) & "','"
                SQL = SQL & ChangeDotToNothing(TxtNominal.Text) & "','"
                SQL = SQL & GetFlagPPn & "','"
                SQL = SQL & Terbilang & "','" & ChangeDotToNothing(TxtPPn.Text) & "','"
                SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & "','" & Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss") & "','0')"
                ExecuteTrans(SQL, False, -1, "")

                Dim zxSplit() As String
                Dim val_txt As String
                Dim Val_Stock_Baris As Double

                Dim z As Integer
                Hal = 1 : Counter = 0
                For I = 0 To LJual.Items.Count - 1
                    Counter = Counter + 1
                    If Counter Mod 14 = 0 Then Counter = 1 : Hal = Hal + 1
                    ' SubItems(15) holds urut_pembelian. Field 5 of the "|"-separated result of
                    ' GetGalo2Trans is used as kode_modal, so that result needs at least six
                    ' fields.
                    zxSplit = GetGalo2Trans(LJual.Items(I).SubItems(15).Text).Split("|")
                    Val_Stock_Baris = 0

                    ' Replacing the XXX placeholder with kode_modal builds the full seven-field
                    ' key for CekStockTrans. Val of the second field of its result becomes
                    ' harga_beli, and non-numeric text gives 0.
                    val_txt = CekStockTrans(Replace(LJual.Items(I).Text, "|XXX|", "|" & zxSplit(5).Trim & "|"))
                    xSplit = val_txt.Split("|") : Val_Stock_Baris = Val(xSplit(1).Trim)
                    ' xSplit is split again from the original key. Fields 0 to 4 and 6 are
                    ' written, and field 5, the XXX placeholder, is ignored in favour of
                    ' zxSplit(5).
                    xSplit = LJual.Items(I).Text.Split("|")
                    SQL = "Insert into Penjualan_Inden_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,"
                    SQL = SQL & "kode_kategori,kode_barang,kode_modal,kode_supplier,"
                    SQL = SQL & "jumlah,harga,harga_beli,persen_diskon1,persen_diskon2,persen_diskon3,persen_diskon4,"
                    SQL = SQL & "Nilai_Diskon1,Nilai_Diskon2,Nilai_Diskon3,Nilai_Diskon4,total,kode_sales,Halaman,"
                    SQL = SQL & "nf_pembelian,urut_pembelian,disc_nominal)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & Replace(TxtNoFaktur.Text.ToUpper, "'", "''") & "','"
                    SQL = SQL & xSplit(0).Trim & "','" & xSplit(1).Trim & "','" & xSplit(2).Trim & "','"
                    SQL = SQL & xSplit(3).Trim & "','" & xSplit(4).Trim & "','" & zxSplit(5).Trim & "','" & xSplit(6).Trim & "',"
                    ' The subitem positions follow the order in which rows are built when an
                    ' invoice is loaded: 2 price, 3 quantity, 4 total, 5/7/9/11 discount percents,
                    ' 6/8/10/12 discount values, then sales code, purchase invoice, purchase
                    ' sequence and disc_nominal.
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(3).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(2).Text) & ","
                    SQL = SQL & Val_Stock_Baris & ","
                    ' The percentages may carry a decimal comma. ChangeCommaToDot turns it into
                    ' the dot SQL expects, because these numeric values are written unquoted.
                    SQL = SQL & ChangeCommaToDot(LJual.Items(I).SubItems(5).Text) & ","
                    SQL = SQL & ChangeCommaToDot(LJual.Items(I).SubItems(7).Text) & ","
                    SQL = SQL & ChangeCommaToDot(LJual.Items(I).SubItems(9).Text) & ","
                    SQL = SQL & ChangeCommaToDot(LJual.Items(I).SubItems(11).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(6).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(8).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(10).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(12).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(4).Text) & ",'"
                    SQL = SQL & LJual.Items(I).SubItems(13).Text & "','"
                    SQL = SQL & Hal & "','"
                    SQL = SQL & LJual.Items(I).SubItems(14).Text & "','"
                    SQL = SQL & LJual.Items(I).SubItems(15).Text & "','"
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(16).Text) & "')"
                    ExecuteTrans(SQL, False, -1, "")
                Next

                '-------------------------------------------------------------------------
                'TAMBAH PROSES PEMBAYARAN
                '-------------------------------------------------------------------------
                If LCB.Items.Count Then
                    ' The settlement number is the invoice date as yyMMdd plus "VJ". That prefix
                    ' is 8 characters, so Left(no_pelunasan,8) confines the 3-digit sequence to
                    ' settlements of that day.
                    NoPelunasan = Format(Me.TglFaktur.Value, "yyMMdd") & "VJ" & General_Class.Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(Me.TglFaktur.Value, "yyMMdd") & "VJ")

                    SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
                    SQL = SQL & "values('" & KodePerusahaan & "','" & NoPelunasan & "','" & Format(GetDate, "yyyy-MM-dd HH:mm:ss")
                    SQL = SQL & "','Penjualan Tunai " & Replace(TxtNoFaktur.Text.ToUpper, "'", "''") & "','" & UserID & "','"
                    SQL = SQL & Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss") & "')"
                    ExecuteTrans(SQL, False, -1, "")

                    ' urutan is written as '1'. Loading an invoice and updating it both find the
                    ' settlement through the detail row with urutan 1.
                    SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                    SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & NoPelunasan & "','"
                    SQL = SQL & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','" & Format(Me.TglFaktur.Value, "yyyy-MM-dd") & "','"
                    SQL = SQL & Replace(Me.CmbJCust.Text, "'", "''") & "','" & Replace(TxtKdCust.Text.Trim.ToUpper, "'", "''") & "','" & Replace(Me.TxtNamaCust.Text.Trim.ToUpper, "'", "''") & "','"
                    SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & " ','"
                    SQL = SQL & ChangeDotToNothing(TxtPDiskon.Text) & "','"
                    SQL = SQL & ChangeDotToNothing(TxtHDiskon.Text) & "','"
                    SQL = SQL & ChangeDotToNothing(TxtNominal.Text) & "','"
                    ' sisa is the grand total minus the payments. For example, 2,000,000 - 500,000
                    ' = 1,500,000.
                    SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) - JmlBayar & "','"
                    SQL = SQL & JmlBayar & "','1','"
                    SQL = SQL & GetFlagPPn & "')"
                    ExecuteTrans(SQL, False, -1, "")

                    ' One payment row is written per line of LCB, numbered from 1. SubItems(1) is
                    ' the amount, (2) the charge, (3) the account and (4) the charge percent.
                    For z = 0 To LCB.Items.Count - 1
                        SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                        SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner)"
                        SQL = SQL & "Values('" & KodePerusahaan & "','" & NoPelunasan & "','" & z + 1 & "','"
                        SQL = SQL & Format(GetDate, "yyyy-MM-dd HH:mm:ss") & "','"
                        SQL = SQL & LCB.Items(z).Text & "','"
                        SQL = SQL & ChangeDotToNothing(LCB.Items(z).SubItems(1).Text) & "','"
                        SQL = SQL & ChangeCommaToDot(LCB.Items(z).SubItems(4).Text) & "','"
                        SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(LCB.Items(z).SubItems(2).Text)) & "','"
                        SQL = SQL & "Pembayaran : " & z + 1 & "','"
                        SQL = SQL & LCB.Items(z).SubItems(3).Text & "','" & xKodeSO & "')"
                        ExecuteTrans(SQL, False, -1, "")
                        TotalBayar = TotalBayar + ChangeDotToNothing(ChangeDotToNothing(LCB.Items(z).SubItems(1).Text))
                    Next
                End If

                ' The voucher number is taken again here, inside the transaction, from the invoice
                ' month and the "JE01" series. The value taken before the transaction is replaced.
                KodeVoucher = GetLastNumber(Format(TglFaktur.Value, "yyyyMM"), "JE01", KodePerusahaan)
                ' ref_no stores the invoice number. The update path and the voucher lookup before
                ' the transaction both find this journal through it.
                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & KodeVoucher & "','" & Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss") & "','"
                SQL = SQL & "PENJUALAN INDEN : " & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','" & UserID & "','" & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','" & xProyek & "')"
                ExecuteTrans(SQL, False, -1, "")

                ' Each payment line debits its own account. Their sum is then credited to the
                ' customer's receivable account. Payments of 300,000 and 200,000 give two debits
                ' and one credit of 500,000, so the entries balance as they are built.
                Dim Total As Double = 0
                For I = 0 To LCB.Items.Count - 1
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & LCB.Items(I).SubItems(3).Text & "','"
                    SQL = SQL & LCB.Items(I).Text & " : " & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','"
                    SQL = SQL & ChangeDotToNothing(LCB.Items(I).SubItems(1).Text) & "',0,1)"
                    ExecuteTrans(SQL, False, -1, "")
                    Total = Total + ChangeDotToNothing(LCB.Items(I).SubItems(1).Text)
                Next

                ' With no payments, Total stays 0 and no credit row is written, so the journal
                ' header has no detail rows.
                If Total <> 0 Then
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & Replace(TxtAcc.Text, "'", "''") & "','"
                    SQL = SQL & "PIUTANG : " & Replace(TxtNamaCust.Text.Trim.ToUpper, "'", "''") & " | " & Replace(TxtNoFaktur.Text, "'", "''") & "',0,'"
                    SQL = SQL & Total & "',1)"
                    ExecuteTrans(SQL, False, -1, "")
                End If

            Else
                ' The update overwrites the stored date with the current server time. It also
                ' raises cetak_ulang by one on every update.
                SQL = "Update Penjualan_Inden set tanggal = '" & Format(GetDate, "yyyy-MM-dd HH:mm:ss") & "',"
                SQL = SQL & "kode_kategori = '" & Replace(CmbJCust.Text, "'", "''") & "',kode_customer = '" & Replace(TxtKdCust.Text.ToUpper.Trim, "'", "''") & "',"
                SQL = SQL & "jenis_transaksi = '" & Replace(Microsoft.VisualBasic.Left(CmbJTrans.Text, 1), "'", "''") & "',"
                SQL = SQL & "tgl_jatuh_tempo = '" & Format(TglJT.Value, "yyyy-MM-dd") & "',flag_lunas = '" & GetFlagLunas & "',"
                SQL = SQL & "keterangan = '" & Replace(TxtKet.Text.ToUpper, "'", "''") & "',userid = '" & UserID & "',"
                SQL = SQL & "persen_diskon = '" & Replace(TxtPDiskon.Text, "'", "''") & "',"
                SQL = SQL & "nominal_diskon = '" & ChangeDotToNothing(TxtHDiskon.Text) & "', "
                SQL = SQL & "diskon_nominal = '" & ChangeDotToNothing(TxtNominal.Text) & "',"
                SQL = SQL & "Flag_PPN = '" & GetFlagPPn & "',Terbilang = '" & Terbilang & "',"
                SQL = SQL & "ppn = '" & ChangeDotToNothing(TxtPPn.Text) & "',"
                SQL = SQL & "gtotal = '" & ChangeDotToNothing(TxtGrandTotal.Text) & "',"
                SQL = SQL & "tgl_update = '" & Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss") & "',cetak_ulang = cetak_ulang + 1 "
                SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
                ExecuteTrans(SQL, False, -1, "")

                Dim zNoPelunasan As String = ""
                '-------------------------------------------------------------------------
                'CEK NO PELUNASAN DALAM DETAIL
                '-------------------------------------------------------------------------
                GetNoVal = ""
                ' The existing settlement is found through its detail row with urutan 1, as when
                ' the invoice is loaded.
                SQL = "Select no_pelunasan From Pelunasan_Penjualan_Details "
                SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "no_faktur_jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' and urutan = '1'"
                Using dr_drd As SqlDataReader = OpenTrans(SQL, False)
                    If dr_drd.Read Then
                        GetNoVal = dr_drd("no_pelunasan")
                        zNoPelunasan = GetNoVal
                    Else
                        NoPelunasan = Format(Me.TglFaktur.Value, "yyMMdd") & "VJI" & General_Class.Get_Last_Number("pelunasan_penjualan_inden", "no_pelunasan", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,9)", Format(Me.TglFaktur.Value, "yyMMdd") & "VJI")
                        zNoPelunasan = NoPelunasan
                    End If
                End Using


                ' The old settlement header, details and payment rows are deleted. The payments
                ' currently in LCB are then written again under a newly generated settlement
                ' number.
                SQL = "Delete from pelunasan_penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & GetNoVal & "'"
                ExecuteTrans(SQL, False, -1, "")
                SQL = "Delete from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & GetNoVal & "'"
                ExecuteTrans(SQL, False, -1, "")
                SQL = "Delete from pelunasan_penjualan_bayar where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & GetNoVal & "'"
                ExecuteTrans(SQL, False, -1, "")

                ' All detail lines of the invoice are deleted before they are inserted again, so
                ' the save replaces the stored lines with exactly those in LJual.
                ExecuteTrans("delete from penjualan_inden_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text.ToUpper, "'", "''") & "'", False, -1, "")

                Dim zxSplit() As String
                Dim val_txt As String
                Dim Val_Stock_Baris As Double

                ' This loop has to write the same columns in the same order as the insert path.
                ' The loaded list and both loops share one subitem layout.
                Hal = 1 : Counter = 0
                For I = 0 To LJual.Items.Count - 1
                    Counter = Counter + 1
                    If Counter Mod 14 = 0 Then Counter = 1 : Hal = Hal + 1
                    zxSplit = GetGalo2Trans(LJual.Items(I).SubItems(15).Text).Split("|")
                    Val_Stock_Baris = 0

                    val_txt = CekStockTrans(Replace(LJual.Items(I).Text, "|XXX|", "|" & zxSplit(5).Trim & "|"))
                    xSplit = val_txt.Split("|") : Val_Stock_Baris = Val(xSplit(1).Trim)
                    xSplit = LJual.Items(I).Text.Split("|")
                    SQL = "Insert into Penjualan_Inden_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,"
                    SQL = SQL & "kode_kategori,kode_barang,kode_modal,kode_supplier,"
                    SQL = SQL & "jumlah,harga,harga_beli,persen_diskon1,persen_diskon2,persen_diskon3,persen_diskon4,"
                    SQL = SQL & "Nilai_Diskon1,Nilai_Diskon2,Nilai_Diskon3,Nilai_Diskon4,total,kode_sales,Halaman,"
                    SQL = SQL & "nf_pembelian,urut_pembelian,disc_nominal)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & Replace(TxtNoFaktur.Text.ToUpper, "'", "''") & "','"
                    SQL = SQL & xSplit(0).Trim & "','" & xSplit(1).Trim & "','" & xSplit(2).Trim & "','"
                    SQL = SQL & xSplit(3).Trim & "','" & xSplit(4).Trim & "','" & zxSplit(5).Trim & "','" & xSplit(6).Trim & "',"
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(3).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(2).Text) & ","
                    SQL = SQL & Val_Stock_Baris & ","
                    SQL = SQL & ChangeCommaToDot(LJual.Items(I).SubItems(5).Text) & ","
                    SQL = SQL & ChangeCommaToDot(LJual.Items(I).SubItems(7).Text) & ","
                    SQL = SQL & ChangeCommaToDot(LJual.Items(I).SubItems(9).Text) & ","
                    SQL = SQL & ChangeCommaToDot(LJual.Items(I).SubItems(11).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(6).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(8).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(10).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(12).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(4).Text) & ",'"
                    SQL = SQL & LJual.Items(I).SubItems(13).Text & "','"
                    SQL = SQL & Hal & "','"
                    SQL = SQL & LJual.Items(I).SubItems(14).Text & "','"
                    SQL = SQL & LJual.Items(I).SubItems(15).Text & "','"
                    SQL = SQL & ChangeDotToNothing(LJual.Items(I).SubItems(16).Text) & "')"
                    ExecuteTrans(SQL, False, -1, "")
                Next

                '-------------------------------------------------------------------------
                'TAMBAH PROSES PEMBAYARAN
                '-------------------------------------------------------------------------
                If LCB.Items.Count Then
                    NoPelunasan = Format(Me.TglFaktur.Value, "yyMMdd") & "VJ" & General_Class.Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(Me.TglFaktur.Value, "yyMMdd") & "VJ")

                    SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
                    SQL = SQL & "values('" & KodePerusahaan & "','" & NoPelunasan & "','" & Format(GetDate, "yyyy-MM-dd HH:mm:ss")
                    SQL = SQL & "','Penjualan Tunai " & Replace(TxtNoFaktur.Text.ToUpper, "'", "''") & "','" & UserID & "','"
                    SQL = SQL & Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss") & "')"
                    ExecuteTrans(SQL, False, -1, "")

                    SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                    SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & NoPelunasan & "','"
                    SQL = SQL & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','" & Format(Me.TglFaktur.Value, "yyyy-MM-dd") & "','"
                    SQL = SQL & Replace(Me.CmbJCust.Text, "'", "''") & "','" & Replace(TxtKdCust.Text.Trim.ToUpper, "'", "''") & "','" & Replace(Me.TxtNamaCust.Text.Trim.ToUpper, "'", "''") & "','"
                    SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & " ','"
                    SQL = SQL & ChangeDotToNothing(TxtPDiskon.Text) & "','"
                    SQL = SQL & ChangeDotToNothing(TxtHDiskon.Text) & "','"
                    SQL = SQL & ChangeDotToNothing(TxtNominal.Text) & "','"
                    SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) - JmlBayar & "','"
                    SQL = SQL & JmlBayar & "','1','"
                    SQL = SQL & GetFlagPPn & "')"
                    ExecuteTrans(SQL, False, -1, "")

                    Dim z As Integer
                    For z = 0 To LCB.Items.Count - 1
                        SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                        SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner)"
                        SQL = SQL & "Values('" & KodePerusahaan & "','" & NoPelunasan & "','" & z + 1 & "','"
                        SQL = SQL & Format(GetDate, "yyyy-MM-dd HH:mm:ss") & "','"
                        SQL = SQL & LCB.Items(z).Text & "','"
                        SQL = SQL & ChangeDotToNothing(LCB.Items(z).SubItems(1).Text) & "','"
                        SQL = SQL & ChangeCommaToDot(LCB.Items(z).SubItems(4).Text) & "','"
                        SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(LCB.Items(z).SubItems(2).Text)) & "','"
                        SQL = SQL & "Pembayaran : " & z + 1 & "','"
                        SQL = SQL & LCB.Items(z).SubItems(3).Text & "','" & xKodeSO & "')"
                        ExecuteTrans(SQL, False, -1, "")
                        TotalBayar = TotalBayar + ChangeDotToNothing(ChangeDotToNothing(LCB.Items(z).SubItems(1).Text))
                    Next
                End If

                ' The journal is replaced under its existing voucher code. Detail rows are deleted
                ' before the header, and both are then inserted again from the current payments.
                SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
                Using DR3 As SqlDataReader = OpenTrans(SQL, False)
                    If DR3.Read Then KodeVoucher = DR3("kode_voucher")
                End Using
                SQL = "Delete from Detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'"
                ExecuteTrans(SQL, False, -1, "")
                SQL = "Delete from Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'"
                ExecuteTrans(SQL, False, -1, "")

                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & KodeVoucher & "','" & Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss") & "','"
                SQL = SQL & "PENJUALAN INDEN : " & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','" & UserID & "','" & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','" & xProyek & "')"
                ExecuteTrans(SQL, False, -1, "")

                Dim Total As Double = 0
                For I = 0 To LCB.Items.Count - 1
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & LCB.Items(I).SubItems(3).Text & "','"
                    SQL = SQL & LCB.Items(I).Text & " : " & Replace(TxtNoFaktur.Text.Trim.ToUpper, "'", "''") & "','"
                    SQL = SQL & ChangeDotToNothing(LCB.Items(I).SubItems(1).Text) & "',0,1)"
                    ExecuteTrans(SQL, False, -1, "")
                    Total = Total + ChangeDotToNothing(LCB.Items(I).SubItems(1).Text)
                Next

                If Total <> 0 Then
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & Replace(TxtAcc.Text, "'", "''") & "','"
                    SQL = SQL & "PIUTANG : " & Replace(TxtNamaCust.Text.Trim.ToUpper, "'", "''") & " | " & Replace(TxtNoFaktur.Text, "'", "''") & "',0,'"
                    SQL = SQL & Total & "',1)"
                    ExecuteTrans(SQL, False, -1, "")
                End If
            End If

            ' The balance check runs inside the open transaction. When TidakBalance returns True,
            ' the transaction on Cmd is rolled back, and so is the one on CmdHosting when it
            ' exists. Nothing is committed, the form keeps its data, and nothing is printed.
            If TidakBalance(Me.TxtNoFaktur.Text) = True Then
                Cmd.Transaction.Rollback()
                If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & Chr(13) & "faktur " & TxtNoFaktur.Text & " TIDAK BALANCE." & Chr(13) & Chr(13) & "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & Chr(13) & "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                ' sender.ToString identifies the button in the log line, next to the invoice
                ' number.
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " TIDAK BALANCE")
                CloseTrans() : Exit Sub
            End If

            ' Cetak_Faktur reads the saved rows back by TxtNoFaktur, so it has to run after the
            ' commit and before Kosong and the focus change. True puts the last 4 characters of
            ' the invoice number on the receipt.
            Cmd.Transaction.Commit()
            CloseTrans()
            Cetak_Faktur(True) : Kosong() : TxtNamaCust.Focus()

        Catch ex As Exception
            ' On an error, the transaction is closed and the failing statement held in SQL is
            ' logged with the message. Nothing is printed, and the form keeps its contents.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL) : MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
