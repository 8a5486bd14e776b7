Imports System.Data.SqlClient

Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the sale on the form. It validates the header, checks the customer's open balance
    ''' against limit_kredit and the payments against the grand total, and asks for confirmation. It
    ''' then writes everything in one transaction: a new invoice when BtnSimpan reads exactly
    ''' "&amp;Simpan", otherwise a rewrite of the existing invoice. The journal balance and each
    ''' item's stock figures are checked before Commit, and printing runs only after Commit. Every
    ''' failed check shows a message and leaves the method, so the user must press the button again.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' Only emptiness is checked here. In the new-invoice path the typed number is replaced by
        ' a generated one before anything is written, so its content does not matter there.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("No faktur harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
        ElseIf TxtKdCust.Text.Trim.Length = 0 Then
            MessageBox.Show("Customer harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdCust.Focus()
        ElseIf LJual.Items.Count = 0 Then
            MessageBox.Show("Item yang dibeli belum diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdBarang.Focus()
        Else
            ' Only the date parts are compared, so an earlier time on the same day passes. A due
            ' date before the invoice date is reset to the invoice date and the method ends, so
            ' the user sees the corrected value and saves again.
            If TglJT.Value.Date < TglFaktur.Value.Date Then
                MessageBox.Show("Tanggal jatuh tempo tidak boleh kurang dari tanggal faktur.", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TglJT.Value = TglFaktur.Value
            Else
                ' SelectedIndex -1 means no entry is chosen; text typed into the combo without
                ' picking an entry is not accepted.
                If CmbJPenj.SelectedIndex = -1 Then
                    MessageBox.Show("Jenis penjualan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbJPenj.Focus()
                Else
                    ' These locals carry values from the checks into the transaction below.
                    ' xSplit, xSplit3, xSplit4, TotalBayar, KodeVoucher, Hal and Counter are
                    ' declared outside this method and are written here.
                    Dim XFlag, XPPN, XFBayar, ff, xx, xGalo, xNoPel As String
                    Dim XTgl As Date
                    Dim xKodeFaktur, KRetur As String
                    Dim xGrand, xTotRetur, xRetur As Double
                    Dim i, j, k As Integer
                    Dim xxx() As String
                    Dim xPiutang, xPelunasan, xSisa As Double

                    ' This plain connection serves only the read-only checks. It is closed before
                    ' the confirmation question so no connection stays open while the dialog
                    ' waits.
                    Call OpenConn()

                    '----------------------------------------Mengecek Apakah Melebihi Limit Kredit Customer -----------------------------------
                    xPiutang = 0

                    ' Collects every unpaid invoice (flag_lunas 'T') of this customer code in the
                    ' company, whatever its category. When an unpaid invoice is being updated, it
                    ' is counted here with its stored gtotal, while the amount being saved now is
                    ' not added.
                    SQL = "Select no_faktur,gtotal as total From Penjualan "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "flag_lunas = 'T' and kode_Customer = '" & SqlStr(TxtKdCust.Text) & "' "

                    Using Dt As DataSet = Binding(SQL)
                        If Dt.Tables("MyTable").Rows.Count <> 0 Then
                            ' The open balance is gtotal minus all recorded payments, summed over
                            ' the invoices. For example, 1,000,000 with 400,000 paid plus 250,000
                            ' with nothing paid gives 600,000 + 250,000 = 850,000.
                            For i = 0 To Dt.Tables("MyTable").Rows.Count - 1
                                xPelunasan = 0
                                ' isnull(sum(bayar),0) makes the query return one row with 0 when
                                ' the invoice has no payments, so the row-count check below finds
                                ' a row.
                                SQL = "Select isnull(sum(bayar),0) as bayar from Pelunasan_Penjualan_Details "
                                SQL = SQL & "Where Kode_perusahaan = '" & KodePerusahaan & "' and "
                                SQL = SQL & "no_faktur_jual = '" & Dt.Tables("MyTable").Rows(i).Item("no_faktur") & "'"

                                Using DtDet As DataSet = Binding(SQL)
                                    If DtDet.Tables("MyTable").Rows.Count <> 0 Then
                                        xPelunasan = DtDet.Tables("MyTable").Rows(0).Item("bayar")
                                    End If
                                End Using

                                ' gtotal is read through its alias total from the outer query.
                                xGrand = Dt.Tables("MyTable").Rows(i).Item("total")
                                xSisa = (xGrand - xPelunasan)
                                xPiutang = xPiutang + xSisa
                            Next
                        End If
                    End Using

                    ' A customer code with no row yet, for example one created by this same save,
                    ' reads nothing, and no limit check applies.
                    SQL = "Select limit_kredit from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer = '" & SqlStr(TxtKdCust.Text) & "'"
                    Using rDr As SqlDataReader = Open(SQL)
                        If rDr.Read Then
                            ' The test is strict, so a balance exactly equal to limit_kredit still
                            ' passes. The connection is closed before leaving because the method
                            ' ends here.
                            If xPiutang > rDr.Item("limit_kredit") Then
                                MessageBox.Show("Piutang over limit, penjualan tidak dapat dilakukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Call CloseConn()
                                Exit Sub
                            End If
                        End If
                    End Using

                    '-------------------------------------------------------------------------------------------------------------

                    xTotRetur = 0
                    ' Despite its name, xTotRetur is the sum of the payment amounts in LCB column
                    ' 1, after ChangeDotToNothing. It later becomes bayar in the settlement,
                    ' decides flag_lunas and is checked against the grand total.
                    For i = 0 To LCB.Items.Count - 1
                        xTotRetur = xTotRetur + ChangeDotToNothing(LCB.Items(i).SubItems(1).Text)
                    Next

                    ' Index 0 of CmbJTrans requires the payments to equal the grand total exactly.
                    ' Any other index allows a partial payment but never more than the total. With
                    ' a grand total of 500,000 and payments of 300,000, index 0 stops here, while
                    ' the others continue and leave 200,000 open.
                    If CmbJTrans.SelectedIndex = 0 Then
                        If xTotRetur <> ChangeDotToNothing(TxtGrandTotal.Text) Then
                            MessageBox.Show("Jumlah bayar tidak sama dengan grand total . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Call CloseConn()
                            Exit Sub
                        End If
                    Else
                        If xTotRetur > ChangeDotToNothing(TxtGrandTotal.Text) Then
                            MessageBox.Show("Jumlah bayar lebih besar dari grand total . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Call CloseConn()
                            Exit Sub
                        End If
                    End If

                    ' Only an update needs Grant_Oto to succeed. This comparison ignores case,
                    ' while the choice between the new and update paths below compares with
                    ' "&Simpan" case-sensitively.
                    If BtnSimpan.Text.ToUpper = "&UPDATE" Then
                        If Grant_Oto("UPDATE DATA PENJUALAN", True) = False Then
                            Call CloseConn()
                            Exit Sub
                        End If
                    End If

                    ' The connection is closed before the modal question. A new one is opened
                    ' after the user agrees.
                    Call CloseConn()

                    ' xx holds the dialog result as text. Any answer other than No goes on; on No
                    ' the method ends with nothing written.
                    xx = MessageBox.Show("Anda yakin akan simpan . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If xx <> vbNo Then
                        ' The server date, not the workstation clock, supplies the year-month
                        ' prefix of a new invoice number.
                        XTgl = GetServerDate()
                        XPPN = ""
                        XFlag = ""
                        XFBayar = ""
                        xKodeFaktur = ""
                        ' TotalBayar starts from 0 for each save and grows by each payment row
                        ' written to pelunasan_penjualan_bayar.
                        TotalBayar = 0

                        If ChkPPn.Checked = True Then
                            XPPN = "Y"
                        Else
                            XPPN = "T"
                        End If

                        ' Both branches give "T", so the transaction type does not change the
                        ' flag; only the next check can turn it into "Y".
                        If CmbJTrans.SelectedIndex = 0 Then
                            XFlag = "T"
                        Else
                            XFlag = "T"
                        End If

                        ' flag_lunas becomes "Y" only when the payments entered now equal the
                        ' grand total, such as 500,000 paid against 500,000. A partial payment
                        ' keeps "T", which is the value the credit-limit query looks for.
                        If xTotRetur = ChangeDotToNothing(TxtGrandTotal.Text) Then
                            XFlag = "Y"
                        End If

                        ' The grand total is rounded to a whole number before SayRupiah turns it
                        ' into the terbilang text stored on the header.
                        XFBayar = General_Class.SayRupiah(Math.Round(ChangeDotToNothing(TxtGrandTotal.Text)), True)

                        Call OpenConn()

                        ' The exact, case-sensitive caption "&Simpan" selects the new-invoice path
                        ' here and again inside the transaction. Any other caption is treated as
                        ' an update of the invoice in TxtNoFaktur.
                        If BtnSimpan.Text = "&Simpan" Then
                            ' A new number is the server date as yyyyMM plus xInitial plus the
                            ' next number from Get_Last_Number with width 4, taken among numbers
                            ' whose first eight characters equal that prefix; the prefix is eight
                            ' characters only when xInitial has two. The number is taken before
                            ' the transaction opens and written back into TxtNoFaktur, which every
                            ' statement below and the print routines read.
                            TxtNoFaktur.Text = Format(XTgl, "yyyyMM") & xInitial & General_Class.Get_Last_Number("penjualan", "no_faktur", 4, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", (Format(XTgl, "yyyyMM") & xInitial))
                            ' The voucher number is taken again inside the transaction just before
                            ' the journal header is inserted, so this value is replaced in the new
                            ' path.
                            KodeVoucher = GetLastNumber(Format(TglFaktur.Value, "yyyyMM"), "JE01", KodePerusahaan)
                        Else
                            ' An existing invoice reuses the voucher whose Jurnal.ref_no equals
                            ' the invoice number; the new path stores the invoice number in Ref_No
                            ' so it can be found this way.
                            SQL = "select kode_voucher From Jurnal Where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & SqlStr(TxtNoFaktur.Text) & "'"

                            Using RDr As SqlDataReader = Open(SQL)
                                If RDr.Read Then
                                    KodeVoucher = RDr.Item("kode_voucher")
                                End If
                            End Using
                        End If

                        Call CloseConn()

                        ' All writes from here to Commit share one connection and one transaction.
                        ' The Catch closes that connection and reports the error.
                        Try
                            Call OpenConnTrans()
                            ' The transaction is attached to the shared Cmd. Every Rollback and
                            ' the final Commit below go through Cmd.Transaction.
                            Cmd.Transaction = Cn.BeginTransaction

                            If BtnSimpan.Text = "&Simpan" Then

                                '----------------------------------Cek Stock ---------------------

                                ff = ""
                                ' Before any write, each line's quantity (column 3) is compared
                                ' with field 7 of the GetGalo2Trans result for its purchase row;
                                ' urut in column 15 must parse for CInt. Failing lines are
                                ' collected by their column 1 text, so every shortfall is reported
                                ' in one message.
                                For i = 0 To LJual.Items.Count - 1
                                    xGalo = GetGalo2Trans(CInt(LJual.Items(i).SubItems(15).Text))
                                    xSplit = xGalo.Split("|")
                                    If Val(xSplit(7).Trim) < ChangeDotToNothing(LJual.Items(i).SubItems(3).Text) Then
                                        ff = ff & LJual.Items(i).SubItems(1).Text & Chr(13)
                                    End If
                                Next

                                ' Nothing has been written in the transaction yet, so leaving here
                                ' discards no data.
                                If ff <> "" Then
                                    MessageBox.Show("Stock tidak mencukupi untuk item : " & Chr(13) & ff, "Perhatian")
                                    Call CloseConn()
                                    Exit Sub
                                End If

                                ' The customer lookup uses company, the category in CmbJCust and
                                ' the code.
                                SQL = "select kode_customer from customers where kode_perusahaan = '" & KodePerusahaan & "' and "
                                SQL = SQL & "kode_kategori = '" & SqlStr(CmbJCust.Text) & "' and kode_customer = '" & SqlStr(TxtKdCust.Text) & "'"

                                ' A customer code not yet in customers is created inside the same
                                ' transaction, so a later failure removes it as well. It gets
                                ' limit_kredit 9999999999, lama_jt 365, the KCustomerUmum
                                ' receivable account and blacklist 'T'.
                                Using Dt As DataSet = BindingTrans(SQL)
                                    If Dt.Tables("MyTable").Rows.Count = 0 Then
                                        SQL = "insert into customers (kode_perusahaan,kode_kategori,kode_customer,nama,alamat,kota,tgl_lahir,hp,email,"
                                        SQL = SQL & "limit_kredit,lama_jt,kode_account_piutang,blacklist)"
                                        SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlStr(CmbJCust.Text) & "','" & SqlStr(TxtKdCust.Text.Trim.ToUpper) & "','"
                                        SQL = SQL & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & "','" & SqlStr(TxtAlamat.Text.Trim.ToUpper) & "','"
                                        SQL = SQL & SqlStr(TxtKota.Text.Trim.ToUpper) & "','" & Format(TglLahir.Value, "yyyy-MM-dd") & "','"
                                        SQL = SQL & SqlStr(TxtHP.Text.Trim) & "','','9999999999','365','" & KCustomerUmum & "','T')"

                                        ExecuteTrans(SQL)
                                    End If
                                End Using

                                ' The header goes in before its detail rows. jenis_transaksi keeps
                                ' only the first character of CmbJTrans, cetak_ulang starts at 0,
                                ' and tgl_input uses server time read through the transaction.
                                SQL = "Insert Into Penjualan (Kode_perusahaan,no_faktur,Tanggal,kode_kategori,kode_customer,Jenis_transaksi,"
                                SQL = SQL & "Tgl_Jatuh_tempo,Flag_Lunas,keterangan,userid,persen_diskon,nominal_diskon,"
                                SQL = SQL & "diskon_nominal,flag_ppn,terbilang,ppn,gtotal,tgl_input,cetak_ulang,jenis_penjualan,faktur_garansi) values('"
                                SQL = SQL & KodePerusahaan & "','" & SqlStr(TxtNoFaktur.Text.ToUpper) & "','"
                                SQL = SQL & Format(TglFaktur.Value, "yyyy-MM-dd HH:mm:ss") & "','"
                                SQL = SQL & SqlStr(CmbJCust.Text.ToUpper) & "','"
                                SQL = SQL & SqlStr(TxtKdCust.Text.ToUpper.Trim) & "','"
                                SQL = SQL & SqlStr(Microsoft.VisualBasic.Left(CmbJTrans.Text, 1)) & "','"
                                SQL = SQL & Format(TglJT.Value, "yyyy-MM-dd") & "','"
                                SQL = SQL & XFlag & "','"
                                SQL = SQL & SqlStr(TxtKet.Text.ToUpper) & "','"
                                SQL = SQL & UserID & "','"
                                SQL = SQL & SqlStr(TxtPDiskon.Text) & "','"
                                SQL = SQL & ChangeDotToNothing(TxtHDiskon.Text) & "','"
                                SQL = SQL & ChangeDotToNothing(TxtNominal.Text) & "','"
                                SQL = SQL & XPPN & "','"
                                SQL = SQL & XFBayar & "','"
                                SQL = SQL & ChangeDotToNothing(TxtPPn.Text) & "','"
                                SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & "','"
                                SQL = SQL & Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss") & "','0','"
                                SQL = SQL & SqlStr(CmbJPenj.Text) & "','"
                                SQL = SQL & SqlStr(TxtNoFakBat.Text.Trim.ToUpper) & "')"

                                ExecuteTrans(SQL)

                                ' Hal is the page stored with each detail row. Counter restarts at
                                ' 1 whenever it reaches a multiple of 14, so every page holds 13
                                ' rows. Rows 1 to 13 get page 1, row 14 resets Counter and starts
                                ' page 2, and row 27 starts page 3.
                                Hal = 1
                                Counter = 0
                                For i = 0 To LJual.Items.Count - 1
                                    Counter = Counter + 1

                                    If Counter Mod 14 = 0 Then
                                        Counter = 1
                                        Hal = Hal + 1
                                    End If

                                    ' xxx holds the line's purchase-row data. Its field 5 replaces
                                    ' the "|XXX|" segment of the line key before CekStockTrans,
                                    ' and its field 8 is the unit cost used for HPP further down.
                                    xGalo = GetGalo2Trans(CInt(LJual.Items(i).SubItems(15).Text))
                                    xxx = xGalo.Split("|")

                                    xRetur = 0
                                    ff = CekStockTrans(Replace(LJual.Items(i).Text, "|XXX|", "|" & xxx(5).Trim & "|"))
                                    xSplit = ff.Split("|")
                                    ' Field 1 of the CekStockTrans result is stored as harga_beli.
                                    ' Val gives 0 for text that does not start with a number.
                                    xRetur = Val(xSplit(1).Trim)

                                    '--------------------------

                                    xSplit = LJual.Items(i).Text.Split("|")

                                    ' Columns come from the list row: jumlah 3, harga 2, discount
                                    ' percents 5, 7, 9 and 11 (commas to dots), discount amounts
                                    ' 6, 8, 10 and 12, total 4, kode_sales 13, kode_teknisi 17,
                                    ' nf_pembelian 14, urut_pembelian 15 and disc_nominal 16.
                                    ' kode_modal always comes from xxx(5), not from the line key.
                                    SQL = "Insert into Penjualan_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,"
                                    SQL = SQL & "kode_kategori,kode_barang,kode_modal,kode_supplier,"
                                    SQL = SQL & "jumlah,harga,harga_beli,persen_diskon1,persen_diskon2,persen_diskon3,persen_diskon4,"
                                    SQL = SQL & "Nilai_Diskon1,Nilai_Diskon2,Nilai_Diskon3,Nilai_Diskon4,total,kode_sales,kode_teknisi,Halaman,"
                                    SQL = SQL & "nf_pembelian,urut_pembelian,disc_nominal)"
                                    SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlStr(TxtNoFaktur.Text.ToUpper) & "','"
                                    SQL = SQL & xSplit(0).Trim & "','" & xSplit(1).Trim & "','" & xSplit(2).Trim & "','"
                                    SQL = SQL & xSplit(3).Trim & "','" & xSplit(4).Trim & "','" & xxx(5).Trim & "','" & xSplit(6).Trim & "',"
                                    SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(3).Text) & "," & ChangeDotToNothing(LJual.Items(i).SubItems(2).Text) & ","
                                    SQL = SQL & xRetur & "," & ChangeCommaToDot(LJual.Items(i).SubItems(5).Text) & "," & ChangeCommaToDot(LJual.Items(i).SubItems(7).Text) & ","
                                    SQL = SQL & ChangeCommaToDot(LJual.Items(i).SubItems(9).Text) & "," & ChangeCommaToDot(LJual.Items(i).SubItems(11).Text) & ","
                                    SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(6).Text) & "," & ChangeDotToNothing(LJual.Items(i).SubItems(8).Text) & ","
                                    SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(10).Text) & "," & ChangeDotToNothing(LJual.Items(i).SubItems(12).Text) & ","
                                    SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(4).Text) & ",'" & LJual.Items(i).SubItems(13).Text & "','"
                                    SQL = SQL & LJual.Items(i).SubItems(17).Text & "','" & Hal & "','"
                                    SQL = SQL & LJual.Items(i).SubItems(14).Text & "','" & LJual.Items(i).SubItems(15).Text & "','"
                                    SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(16).Text) & "')"

                                    ExecuteTrans(SQL)

                                    '-----------------------------------------Update Stock----

                                    SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(LJual.Items(i).SubItems(3).Text) & " "
                                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                                    SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and "
                                    SQL = SQL & "kode_merk = '" & xSplit(2).Trim & "' and "
                                    SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and "
                                    SQL = SQL & "kode_barang = '" & xSplit(4).Trim & "' and "
                                    SQL = SQL & "kode_modal = '" & xxx(5).Trim & "' and "
                                    SQL = SQL & "kode_supplier = '" & xSplit(6).Trim & "'"

                                    ' Barang.stock drops by the line quantity, matched on all
                                    ' seven key parts. The stock checks before Commit use the same
                                    ' key, so a change to the key has to be made in both places.
                                    ExecuteTrans(SQL)

                                    '---------------------------------------------------------------------------
                                    '--------------------Update Sisa Stok di Pembelian--------------------------
                                    '---------------------------------------------------------------------------

                                    Dim Xs_Stock As Double = ChangeDotToNothing(LJual.Items(i).SubItems(3).Text)
                                    ' Xs_Stock is the quantity still to be taken, and xsisa_so is
                                    ' the new sisa written for the current purchase row.
                                    Dim xsisa_so, xsisa_amsh As Double
                                    Dim XSimpan As Boolean = False
                                    xsisa_amsh = 0

                                    ' The quantity is taken from the purchase row this line came
                                    ' from. When sisa is smaller than what is left, sisa becomes 0
                                    ' and the loop moves on; otherwise sisa drops by the remainder
                                    ' and the loop stops. Sisa 5 with quantity 3 leaves 2. Sisa 2
                                    ' with quantity 3 writes 0 and leaves 1 untaken, because the
                                    ' query returns only that urut.
                                    SQL = "Select sisa,urut from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL & "urut = '" & LJual.Items(i).SubItems(15).Text & "'"

                                    Using Dt As DataSet = BindingTrans(SQL)
                                        With Dt.Tables("MyTable")
                                            If .Rows.Count <> 0 Then
                                                For j = 0 To .Rows.Count - 1
                                                    If .Rows(j).Item("sisa") < Xs_Stock Then
                                                        xsisa_so = 0

                                                        Xs_Stock = Xs_Stock - .Rows(j).Item("Sisa")
                                                        xsisa_amsh = .Rows(j).Item("Sisa")
                                                        XSimpan = True
                                                    Else
                                                        xsisa_so = .Rows(j).Item("Sisa") - Xs_Stock
                                                        xsisa_amsh = Xs_Stock
                                                        XSimpan = False
                                                    End If

                                                    '-----------------------------------------------------------------------------

                                                    SQL = "Update purchase_details set sisa = " & xsisa_so & " "
                                                    SQL = SQL & "Where urut = '" & .Rows(j).Item("urut") & "'"

                                                    ExecuteTrans(SQL)

                                                    If XSimpan = False Then
                                                        Exit For
                                                    End If
                                                Next
                                            Else
                                                ' With no purchase row for this urut, everything
                                                ' written so far in this save is rolled back,
                                                ' including the header and earlier lines.
                                                MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                                Cmd.Transaction.Rollback()
                                                Call CloseTrans()
                                                Exit Sub
                                            End If
                                        End With
                                    End Using

                                Next

                                ' Each checked LvPotong row adds an extra detail line. Its text is
                                ' split on "|": field 0 is the kode_jenis to take, field 1 an
                                ' optional kode_jenis to look for among the sale lines, and field
                                ' 2 the quantity.
                                KRetur = ""
                                For i = 0 To LvPotong.Items.Count - 1
                                    If LvPotong.Items(i).Checked = True Then
                                        xSplit4 = LvPotong.Items(i).Text.Split("|")
                                        KRetur = xSplit4(0).Trim
                                        Dim XExit As Boolean = False

                                        ' When field 1 is set, the first sale line whose
                                        ' kode_jenis (key field 1) equals it, ignoring case,
                                        ' supplies its kode_merk (key field 2) as an extra filter.
                                        ' When no line matches, this LvPotong row is skipped.
                                        If xSplit4(1) <> "" Then
                                            For j = 0 To LJual.Items.Count - 1
                                                xSplit3 = LJual.Items(j).Text.Split("|")
                                                If xSplit4(1).Trim.ToUpper = xSplit3(1).Trim.ToUpper Then
                                                    KRetur = xSplit3(2).Trim
                                                    XExit = True
                                                    Exit For
                                                End If
                                            Next

                                            If XExit = False Then
                                                Continue For
                                            End If
                                        End If

                                        ' Purchase rows are searched under the stock owner
                                        ' xKodeSO, not the sale line's owner, and only rows with
                                        ' sisa above 0 qualify. Only the first returned row is
                                        ' used, and the query has no ORDER BY.
                                        SQL = "Select * from purchase_details "
                                        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & xKodeSO & "' and "
                                        SQL = SQL & "kode_jenis = '" & xSplit4(0).Trim & "' and sisa > 0 "

                                        If XExit = True Then
                                            SQL = SQL & "and kode_merk = '" & KRetur & "'"
                                        End If

                                        Using DtDet As DataSet = BindingTrans(SQL)
                                            With DtDet.Tables("MyTable")
                                                If DtDet.Tables("MyTable").Rows.Count <> 0 Then
                                                    ' One purchase row must cover the whole quantity,
                                                    ' because the quantity is never split across rows.
                                                    If DtDet.Tables("MyTable").Rows(0).Item("sisa") < xSplit4(2).Trim Then
                                                        MessageBox.Show("Stock " & xSplit4(0).Trim & " tidak cukup . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                                        Call CloseConn()
                                                        Exit Sub
                                                    Else
                                                        ' The extra line takes its prices from the purchase
                                                        ' row, with harga_jual as harga and harga as
                                                        ' harga_beli. All discounts and the total are 0,
                                                        ' kode_sales comes from the first sale line, and the
                                                        ' page is '1'.
                                                        SQL = "Insert into Penjualan_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,"
                                                        SQL = SQL & "kode_kategori,kode_barang,kode_modal,kode_supplier,"
                                                        SQL = SQL & "jumlah,harga,harga_beli,persen_diskon1,persen_diskon2,persen_diskon3,persen_diskon4,"
                                                        SQL = SQL & "Nilai_Diskon1,Nilai_Diskon2,Nilai_Diskon3,Nilai_Diskon4,total,kode_sales,Halaman,"
                                                        SQL = SQL & "nf_pembelian,urut_pembelian,disc_nominal)"
                                                        SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlStr(TxtNoFaktur.Text.ToUpper) & "','"
                                                        SQL = SQL & DtDet.Tables("MyTable").Rows(0).Item("kode_stock_owner") & "','" & DtDet.Tables("MyTable").Rows(0).Item("kode_jenis") & "','"
                                                        SQL = SQL & DtDet.Tables("MyTable").Rows(0).Item("kode_merk") & "','"
                                                        SQL = SQL & DtDet.Tables("MyTable").Rows(0).Item("kode_kategori") & "','" & DtDet.Tables("MyTable").Rows(0).Item("kode_barang") & "','"
                                                        SQL = SQL & DtDet.Tables("MyTable").Rows(0).Item("kode_modal") & "','" & DtDet.Tables("MyTable").Rows(0).Item("kode_supplier") & "',"
                                                        SQL = SQL & xSplit4(2).Trim & "," & DtDet.Tables("MyTable").Rows(0).Item("harga_jual") & ","
                                                        SQL = SQL & DtDet.Tables("MyTable").Rows(0).Item("harga") & ",0,0,0,0,0,0,0,0,0,'" & LJual.Items(0).SubItems(13).Text & "','1','"
                                                        SQL = SQL & DtDet.Tables("MyTable").Rows(0).Item("no_faktur") & "','" & DtDet.Tables("MyTable").Rows(0).Item("urut") & "',0)"

                                                        ExecuteTrans(SQL)

                                                        ' Stock and sisa drop by the same quantity, so the
                                                        ' stock-versus-sisa comparison before Commit still
                                                        ' agrees for this item.
                                                        SQL = "Update Barang set stock = stock - " & xSplit4(2).Trim & " "
                                                        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                                                        SQL = SQL & "kode_stock_owner = '" & DtDet.Tables("MyTable").Rows(0).Item("kode_stock_owner") & "' and "
                                                        SQL = SQL & "kode_jenis = '" & DtDet.Tables("MyTable").Rows(0).Item("kode_jenis") & "' and "
                                                        SQL = SQL & "kode_merk = '" & DtDet.Tables("MyTable").Rows(0).Item("kode_merk") & "' and "
                                                        SQL = SQL & "kode_kategori = '" & DtDet.Tables("MyTable").Rows(0).Item("kode_kategori") & "' and "
                                                        SQL = SQL & "kode_barang = '" & DtDet.Tables("MyTable").Rows(0).Item("kode_barang") & "' and "
                                                        SQL = SQL & "kode_modal = '" & DtDet.Tables("MyTable").Rows(0).Item("kode_modal") & "' and "
                                                        SQL = SQL & "kode_supplier = '" & DtDet.Tables("MyTable").Rows(0).Item("kode_supplier") & "'"

                                                        ExecuteTrans(SQL)

                                                        SQL = "Update purchase_details set sisa = sisa - " & xSplit4(2).Trim & " "
                                                        SQL = SQL & "Where urut = '" & DtDet.Tables("MyTable").Rows(0).Item("urut") & "'"

                                                        ExecuteTrans(SQL)
                                                    End If
                                                Else
                                                    ' This message appears when no purchase row with
                                                    ' sisa above 0 fits the filters, and it names the
                                                    ' owner, type and brand filter used.
                                                    MessageBox.Show("Stock tidak cukup untuk item : " & Chr(13) & Chr(13) & _
                                                    "SO : " & xKodeSO & Chr(13) & "Jenis : " & xSplit4(0).Trim & Chr(13) & _
                                                    "Merk : " & KRetur, "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                                    Call CloseConn()
                                                    Exit Sub
                                                End If
                                            End With
                                        End Using
                                    End If
                                Next

                                ' A settlement is written only when payments were entered. Its
                                ' number is the invoice date as yyMMdd plus "VJ", an
                                ' eight-character prefix matching the Left(no_pelunasan,8) filter,
                                ' followed by the next number from Get_Last_Number2 with width 3.
                                If LCB.Items.Count <> 0 Then
                                    xKodeFaktur = Format(TglFaktur.Value, "yyMMdd") & "VJ" & General_Class.Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", (Format(TglFaktur.Value, "yyMMdd") & "VJ"))

                                    SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
                                    SQL = SQL & "values('" & KodePerusahaan & "','" & xKodeFaktur & "','" & Format(TglFaktur.Value, "yyyy-MM-dd HH:mm:ss") & "','Penjualan Tunai "
                                    SQL = SQL & SqlStr(TxtNoFaktur.Text.ToUpper) & "','" & UserID & "','"
                                    SQL = SQL & Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss") & "')"

                                    ExecuteTrans(SQL)

                                    ' The settlement detail stores the grand total as total, the
                                    ' payments as bayar and their difference as sisa, for example
                                    ' 500,000, 300,000 and 200,000. urutan is '1', which the
                                    ' update path searches for to find this settlement again.
                                    SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                                    SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                                    SQL = SQL & "Values('" & KodePerusahaan & "','" & xKodeFaktur & "','"
                                    SQL = SQL & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','" & Format(TglFaktur.Value, "yyyy-MM-dd") & "','"
                                    SQL = SQL & SqlStr(CmbJCust.Text) & "','" & SqlStr(TxtKdCust.Text.Trim.ToUpper) & "','" & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & "','"
                                    SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & " ','"
                                    SQL = SQL & ChangeDotToNothing(TxtPDiskon.Text) & "','" & ChangeDotToNothing(TxtHDiskon.Text) & "','"
                                    SQL = SQL & ChangeDotToNothing(TxtNominal.Text) & "','" & ChangeDotToNothing(TxtGrandTotal.Text) - xTotRetur & "','"
                                    SQL = SQL & xTotRetur & "','1','" & XPPN & "')"

                                    ExecuteTrans(SQL)

                                    ' Each LCB row becomes one payment with a 1-based no_bayar.
                                    ' Column 1 is the amount, 2 the charge, 3 the account and 4
                                    ' the charge percent; the account in column 3 is also debited
                                    ' in the journal below.
                                    For i = 0 To LCB.Items.Count - 1
                                        SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                                        SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner)"
                                        SQL = SQL & "Values('" & KodePerusahaan & "','" & xKodeFaktur & "','"
                                        SQL = SQL & i + 1 & "','" & Format(TglFaktur.Value, "yyyy-MM-dd HH:mm:ss") & "','"
                                        SQL = SQL & LCB.Items(i).Text & "','" & ChangeDotToNothing(LCB.Items(i).SubItems(1).Text) & "','"
                                        SQL = SQL & ChangeCommaToDot(LCB.Items(i).SubItems(4).Text) & "','" & ChangeCommaToDot(ChangeDotToNothing1(LCB.Items(i).SubItems(2).Text)) & "','"
                                        SQL = SQL & "Pembayaran : " & i + 1 & "','" & LCB.Items(i).SubItems(3).Text & "','" & xKodeSO & "')"

                                        ExecuteTrans(SQL)

                                        TotalBayar = TotalBayar + ChangeDotToNothing(ChangeDotToNothing(LCB.Items(i).SubItems(1).Text))
                                    Next
                                End If

                                '-------------------------------------------------------------------------------------
                                '-------------------------------------------------Insert Jurnal-----------------------
                                '-------------------------------------------------------------------------------------

                                KodeVoucher = GetLastNumber(Format(TglFaktur.Value, "yyyyMM"), "JE01", KodePerusahaan)

                                ' Ref_No holds the invoice number; the update path finds this
                                ' voucher through that value.
                                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                                SQL = SQL & "Values('" & KodePerusahaan & "','" & KodeVoucher & "','"
                                SQL = SQL & Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss") & "','PENJUALAN : "
                                SQL = SQL & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','" & UserID & "',"
                                SQL = SQL & "'" & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','" & xProyek & "')"

                                ExecuteTrans(SQL)

                                '----------------------------Insert Jurnal Piutang------------------------
                                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                ' The receivable account in TxtAcc is debited with the full grand
                                ' total.
                                SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & SqlStr(TxtAcc.Text) & "','"
                                SQL = SQL & "PIUTANG USAHA : " & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & " | " & SqlStr(TxtNoFaktur.Text) & "','"
                                SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & "',0,1)"

                                ExecuteTrans(SQL)

                                '------------------------------Insert Penjualan -------------------------
                                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                ' Sales is credited with the grand total minus PPN and, when
                                ' ChkPPn is checked, KPPNMasukan with the PPN. A total of
                                ' 1,100,000 with PPN 100,000 gives credits of 1,000,000 and
                                ' 100,000 against the 1,100,000 debit. With ChkPPn unchecked the
                                ' two sides agree only when TxtPPn is 0.
                                SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPenjualan & "','"
                                SQL = SQL & "PENJUALAN : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & ChangeDotToNothing(TxtGrandTotal.Text) - ChangeDotToNothing(TxtPPn.Text) & "',1)"

                                ExecuteTrans(SQL)

                                '----------------------------------Insert PPn Keluaran--------------------
                                If ChkPPn.Checked = True Then
                                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPPNMasukan & "','"
                                    SQL = SQL & "PPN : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & ChangeDotToNothing(TxtPPn.Text) & "',1)"

                                    ExecuteTrans(SQL)
                                End If

                                '---------------------------Insert Jurnal HPP---------------------------
                                Dim xHpp As Double = 0
                                ' HPP is unit cost (field 8 of xxx) times quantity, summed over
                                ' the lines. For example, 50,000 × 2 plus 30,000 × 1 gives
                                ' 130,000. The same amount is debited to KHPP and credited to
                                ' KPersediaan, so these two entries always offset each other.
                                For i = 0 To LJual.Items.Count - 1
                                    xGalo = GetGalo2Trans(CInt(LJual.Items(i).SubItems(15).Text))
                                    xxx = xGalo.Split("|")
                                    xHpp = xHpp + (xxx(8) * ChangeDotToNothing(LJual.Items(i).SubItems(3).Text))
                                Next

                                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KHPP & "','"
                                SQL = SQL & "HPP : " & SqlStr(TxtNoFaktur.Text) & "','" & xHpp & "',0,1)"

                                ExecuteTrans(SQL)

                                '-----------------------------Insert Ke Persediaan----------------------

                                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPersediaan & "','"
                                SQL = SQL & "PERSEDIAAN : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & xHpp & "',1)"

                                ExecuteTrans(SQL)

                                '--------------------------------------------------------------------------------------------------------------------------
                                '-------------------------------------------------------Insert Kas-----------------------------------------------------------------
                                '--------------------------------------------------------------------------------------------------------------------------

                                xPiutang = 0
                                ' Each payment debits its own account from LCB column 3 with
                                ' flag_bayar 'Y', and xPiutang, reused here, adds up these
                                ' amounts.
                                For i = 0 To LCB.Items.Count - 1
                                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & LCB.Items(i).SubItems(3).Text & "','"
                                    SQL = SQL & LCB.Items(i).Text & " : " & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','"
                                    SQL = SQL & ChangeDotToNothing(LCB.Items(i).SubItems(1).Text) & "',0,1,'Y')"

                                    ExecuteTrans(SQL)

                                    xPiutang = xPiutang + ChangeDotToNothing(LCB.Items(i).SubItems(1).Text)
                                Next

                                ' One receivable credit equal to the total paid offsets the
                                ' payment debits. With a 500,000 sale and 300,000 paid, the
                                ' receivable shows debit 500,000 and credit 300,000, leaving
                                ' 200,000 open. With no payments, no credit row is written.
                                If xPiutang <> 0 Then
                                    '------------------------------------------------------------------------------------------------------------------
                                    '------------------------------------Insert Kembali Piutang Usaha Customer-----------------------------------------
                                    '------------------------------------------------------------------------------------------------------------------

                                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & SqlStr(TxtAcc.Text) & "','"
                                    SQL = SQL & "PIUTANG : " & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & " | " & SqlStr(TxtNoFaktur.Text) & "',0,'"
                                    SQL = SQL & xPiutang & "',1,'Y')"

                                    ExecuteTrans(SQL)

                                End If

                            Else
                                '--------------------------------------------------------------------------------------------------
                                '-------------------------------------Saat Update--------------------------------------------------
                                '--------------------------------------------------------------------------------------------------

                                '------------------------------------------Cek Barang B4 Update------------

                                ff = ""

                                ' In the update path nothing is written until every line passes
                                ' this check. The figure tested is current stock plus the quantity
                                ' this invoice already took (from LDummy) minus the new quantity.
                                ' Stock 2, old quantity 3 and new quantity 6 give -1, so the item
                                ' is listed.
                                For i = 0 To LJual.Items.Count - 1
                                    xSplit = LJual.Items(i).Text.Split("|")
                                    xGalo = GetGalo2Trans(CInt(LJual.Items(i).SubItems(15).Text))
                                    xxx = xGalo.Split("|")

                                    SQL = "Select kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier,stock "
                                    SQL = SQL & "from barang "
                                    SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                                    SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and "
                                    SQL = SQL & "kode_merk = '" & xSplit(2).Trim & "' and "
                                    SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and "
                                    SQL = SQL & "kode_barang = '" & xSplit(4).Trim & "' and "
                                    SQL = SQL & "kode_modal = '" & xxx(5).Trim & "' and "
                                    SQL = SQL & "kode_supplier = '" & xSplit(6).Trim & "'"

                                    Using RDr As SqlDataReader = OpenTrans(SQL)
                                        If RDr.Read Then
                                            k = 0
                                            ' LDummy must match on all seven key parts; an item
                                            ' not found there adds nothing back (k stays 0). k is
                                            ' an Integer, so a fractional old quantity is rounded.
                                            For j = 0 To LDummy.Items.Count - 1
                                                If RDr("kode_stock_owner") = LDummy.Items(j).Text And RDr("kode_jenis") = LDummy.Items(j).SubItems(1).Text And _
                                                RDr("kode_merk") = LDummy.Items(j).SubItems(2).Text And RDr("kode_kategori") = LDummy.Items(j).SubItems(3).Text And _
                                                RDr("kode_barang") = LDummy.Items(j).SubItems(4).Text And RDr("kode_modal") = LDummy.Items(j).SubItems(5).Text And _
                                                RDr("kode_supplier") = LDummy.Items(j).SubItems(6).Text Then
                                                    k = ChangeDotToNothing(LDummy.Items(j).SubItems(7).Text)
                                                    Exit For
                                                End If
                                            Next

                                            ' A key with no Barang row reads nothing and is not
                                            ' listed.
                                            If RDr("stock") + k - LJual.Items(i).SubItems(3).Text < 0 Then
                                                ff += RDr("kode_barang") & Chr(13)
                                            End If
                                        End If
                                    End Using
                                Next

                                ' Only reads have run in this path so far, so closing here leaves
                                ' the database unchanged.
                                If ff <> "" Then
                                    MessageBox.Show("Barang yang anda update akan menyebabkan stock negatif . . " & Chr(13) & ff, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call CloseTrans()
                                    Exit Sub
                                Else

                                    ' The header is updated in place. cetak_ulang counts each save
                                    ' of this invoice as an update, and tgl_update takes server
                                    ' time.
                                    SQL = "Update Penjualan set tanggal = '" & Format(TglFaktur.Value, "yyyy-MM-dd HH:mm:ss") & "',"
                                    SQL = SQL & "kode_kategori = '" & SqlStr(CmbJCust.Text) & "',kode_customer = '" & SqlStr(TxtKdCust.Text.ToUpper.Trim) & "',"
                                    SQL = SQL & "jenis_transaksi = '" & SqlStr(Microsoft.VisualBasic.Left(CmbJTrans.Text, 1)) & "',"
                                    SQL = SQL & "tgl_jatuh_tempo = '" & Format(TglJT.Value, "yyyy-MM-dd") & "',flag_lunas = '" & XFlag & "',"
                                    SQL = SQL & "keterangan = '" & SqlStr(TxtKet.Text.ToUpper) & "',userid = '" & UserID & "',persen_diskon = '" & SqlStr(TxtPDiskon.Text) & "',"
                                    SQL = SQL & "nominal_diskon = '" & ChangeDotToNothing(TxtHDiskon.Text) & "', diskon_nominal = '" & ChangeDotToNothing(TxtNominal.Text) & "',"
                                    SQL = SQL & "Flag_PPN = '" & XPPN & "',Terbilang = '" & XFBayar & "',"
                                    SQL = SQL & "ppn = '" & ChangeDotToNothing(TxtPPn.Text) & "',"
                                    SQL = SQL & "gtotal = '" & ChangeDotToNothing(TxtGrandTotal.Text) & "',"
                                    SQL = SQL & "tgl_update = '" & Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss") & "',cetak_ulang = cetak_ulang + 1,"
                                    SQL = SQL & "jenis_penjualan = '" & SqlStr(CmbJPenj.Text) & "',faktur_garansi = '" & SqlStr(TxtNoFakBat.Text.Trim.ToUpper) & "' "

                                    SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text) & "'"

                                    ExecuteTrans(SQL)

                                    '------------------------------------------Hapus Pelunasan Penjualan-----

                                    xNoPel = ""
                                    GetNoVal = ""

                                    ' Finds the settlement created with the invoice (urutan '1').
                                    ' When it is found, the deletes below remove its header,
                                    ' details and payment rows, and they are rebuilt from LCB
                                    ' further down. When it is not found, a new settlement number
                                    ' is worked out into xNoPel.
                                    SQL = "Select no_pelunasan From Pelunasan_Penjualan_Details "
                                    SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL & "no_faktur_jual = '" & SqlStr(TxtNoFaktur.Text) & "' and urutan = '1'"

                                    Using RDr As SqlDataReader = OpenTrans(SQL)
                                        If RDr.Read Then
                                            GetNoVal = RDr.Item("no_pelunasan")
                                            xNoPel = GetNoVal
                                        Else
                                            xKodeFaktur = Format(TglFaktur.Value, "yyMMdd") & "VJ" & General_Class.Get_Last_Number("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", (Format(TglFaktur.Value, "yyMMdd") & "VJ"))
                                            xNoPel = xKodeFaktur
                                        End If
                                    End Using

                                    SQL = "Delete from pelunasan_penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & GetNoVal & "'"

                                    ExecuteTrans(SQL)

                                    SQL = "Delete from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & GetNoVal & "'"

                                    ExecuteTrans(SQL)

                                    SQL = "Delete from pelunasan_penjualan_bayar where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & GetNoVal & "'"

                                    ExecuteTrans(SQL)

                                    '---------------------------------------------------------------------------------------------------------------------------
                                    '------------------------------------------Kembalikan Stock Barang Ke Pembelian B4 di Update---------------------------
                                    '---------------------------------------------------------------------------------------------------------------------------
                                    '-----------------Kembalikan Ke Bukanya-------

                                    For i = 0 To LDummy.Items.Count - 1

                                        ' The old quantities from LDummy column 7 go back into
                                        ' Barang before the new quantities are taken out, so the
                                        ' stock ends up reflecting the edited lines only.
                                        SQL = "Update Barang set stock = stock + " & ChangeDotToNothing(LDummy.Items(i).SubItems(7).Text) & " "
                                        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "kode_stock_owner = '" & LDummy.Items(i).Text & "' and "
                                        SQL = SQL & "kode_jenis = '" & LDummy.Items(i).SubItems(1).Text & "' and "
                                        SQL = SQL & "kode_merk = '" & LDummy.Items(i).SubItems(2).Text & "' and "
                                        SQL = SQL & "kode_kategori = '" & LDummy.Items(i).SubItems(3).Text & "' and "
                                        SQL = SQL & "kode_barang = '" & LDummy.Items(i).SubItems(4).Text & "' and "
                                        SQL = SQL & "kode_modal = '" & LDummy.Items(i).SubItems(5).Text & "' and "
                                        SQL = SQL & "kode_supplier = '" & LDummy.Items(i).SubItems(6).Text & "'"

                                        ExecuteTrans(SQL)
                                    Next

                                    '-------------------------------------------------------------------------------------------------
                                    '----------------------------Update Sisa Stock Pembelian menjadi 0-------------------------------
                                    '-------------------------------------------------------------------------------------------------

                                    SQL = "select * from Penjualan_Details where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    ' The stored detail rows are read before they are deleted,
                                    ' because their urut_pembelian and jumlah say how much goes
                                    ' back to each purchase row.
                                    SQL = SQL & "no_faktur = '" & SqlStr(TxtNoFaktur.Text.ToUpper) & "'"

                                    Using Dt As DataSet = BindingTrans(SQL)
                                        For i = 0 To Dt.Tables("MyTable").Rows.Count - 1
                                            ' Each stored line's quantity is the amount to give
                                            ' back to its purchase row.
                                            Dim Xs_Stock As Double = ChangeDotToNothing(Dt.Tables("MyTable").Rows(i).Item("jumlah"))
                                            Dim xKeluar As Boolean = False
                                            Dim xval, xsisa_amsh As Double
                                            xsisa_amsh = 0

                                            SQL = "Select jumlah as jlhbeli,sisa,urut from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                                            SQL = SQL & "urut = '" & Dt.Tables("MyTable").Rows(i).Item("urut_pembelian") & "'"

                                            Using DtDet As DataSet = BindingTrans(SQL)
                                                With DtDet.Tables("MyTable")
                                                    If .Rows.Count <> 0 Then
                                                        For j = 0 To .Rows.Count - 1
                                                            ' At most the amount already taken (jlhbeli minus
                                                            ' sisa) goes back. If that is less than the
                                                            ' quantity, sisa returns to jlhbeli and the loop
                                                            ' moves on; otherwise sisa grows by the quantity and
                                                            ' the loop stops. jlhbeli 10, sisa 4 and quantity 3
                                                            ' give sisa 7; jlhbeli 10, sisa 8 and quantity 3
                                                            ' give sisa 10 with 1 still to give back.
                                                            If .Rows(j).Item("jlhbeli") - .Rows(j).Item("sisa") < Xs_Stock Then
                                                                xval = .Rows(j).Item("jlhbeli")
                                                                Xs_Stock = Xs_Stock - (.Rows(j).Item("jlhbeli") - .Rows(j).Item("sisa"))
                                                                xKeluar = True
                                                            Else
                                                                xval = .Rows(j).Item("sisa") + Xs_Stock
                                                                xKeluar = False
                                                            End If

                                                            SQL = "Update purchase_details set sisa = " & xval & " "
                                                            SQL = SQL & "where urut = '" & .Rows(j).Item("urut") & "'"

                                                            ExecuteTrans(SQL)

                                                            If xKeluar = False Then
                                                                Exit For
                                                            End If
                                                        Next
                                                    Else
                                                        MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                                        ' A detail row whose purchase row no longer exists
                                                        ' rolls back the header update and every other
                                                        ' change made so far.
                                                        Cmd.Transaction.Rollback()
                                                        Call CloseTrans()
                                                        Exit Sub
                                                    End If
                                                End With
                                            End Using
                                        Next
                                    End Using

                                    ' All detail rows are deleted and then reinserted from LJual
                                    ' with the same columns and page numbering as a new invoice,
                                    ' after the old quantities were given back.
                                    SQL = "delete from penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlStr(TxtNoFaktur.Text.ToUpper) & "'"
                                    ExecuteTrans(SQL)

                                    ' The pages are numbered in the same way as in the new path,
                                    ' 13 rows per page.
                                    Hal = 1
                                    Counter = 0
                                    For i = 0 To LJual.Items.Count - 1
                                        Counter = Counter + 1

                                        If Counter Mod 14 = 0 Then
                                            Counter = 1
                                            Hal = Hal + 1
                                        End If

                                        xGalo = GetGalo2Trans(CInt(LJual.Items(i).SubItems(15).Text))
                                        xxx = xGalo.Split("|")

                                        xRetur = 0
                                        ' As in the new path, the line key gets xxx(5) in place of
                                        ' "|XXX|" before CekStockTrans, and field 1 of the result
                                        ' becomes harga_beli.
                                        ff = CekStockTrans(Replace(LJual.Items(i).Text, "|XXX|", "|" & xxx(5).Trim & "|"))
                                        xSplit = ff.Split("|")
                                        xRetur = Val(xSplit(1).Trim)

                                        '--------------------------

                                        xSplit = LJual.Items(i).Text.Split("|")

                                        SQL = "Insert into Penjualan_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,"
                                        SQL = SQL & "kode_kategori,kode_barang,kode_modal,kode_supplier,"
                                        SQL = SQL & "jumlah,harga,harga_beli,persen_diskon1,persen_diskon2,persen_diskon3,persen_diskon4,"
                                        SQL = SQL & "Nilai_Diskon1,Nilai_Diskon2,Nilai_Diskon3,Nilai_Diskon4,total,kode_sales,kode_teknisi,Halaman,"
                                        SQL = SQL & "nf_pembelian,urut_pembelian,disc_nominal)"
                                        SQL = SQL & "Values('" & KodePerusahaan & "','" & SqlStr(TxtNoFaktur.Text.ToUpper) & "','"
                                        SQL = SQL & xSplit(0).Trim & "','" & xSplit(1).Trim & "','" & xSplit(2).Trim & "','"
                                        SQL = SQL & xSplit(3).Trim & "','" & xSplit(4).Trim & "','" & xxx(5).Trim & "','" & xSplit(6).Trim & "',"
                                        SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(3).Text) & "," & ChangeDotToNothing(LJual.Items(i).SubItems(2).Text) & ","
                                        SQL = SQL & xRetur & "," & ChangeCommaToDot(LJual.Items(i).SubItems(5).Text) & "," & ChangeCommaToDot(LJual.Items(i).SubItems(7).Text) & ","
                                        SQL = SQL & ChangeCommaToDot(LJual.Items(i).SubItems(9).Text) & "," & ChangeCommaToDot(LJual.Items(i).SubItems(11).Text) & ","
                                        SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(6).Text) & "," & ChangeDotToNothing(LJual.Items(i).SubItems(8).Text) & ","
                                        SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(10).Text) & "," & ChangeDotToNothing(LJual.Items(i).SubItems(12).Text) & ","
                                        SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(4).Text) & ",'" & LJual.Items(i).SubItems(13).Text & "','"
                                        SQL = SQL & LJual.Items(i).SubItems(17).Text & "','" & Hal & "','"
                                        SQL = SQL & LJual.Items(i).SubItems(14).Text & "','" & LJual.Items(i).SubItems(15).Text & "','"
                                        SQL = SQL & ChangeDotToNothing(LJual.Items(i).SubItems(16).Text) & "')"

                                        ExecuteTrans(SQL)

                                        '-----------------------------------------Update Stock----

                                        SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(LJual.Items(i).SubItems(3).Text) & " "
                                        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                                        SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and "
                                        SQL = SQL & "kode_merk = '" & xSplit(2).Trim & "' and "
                                        SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and "
                                        SQL = SQL & "kode_barang = '" & xSplit(4).Trim & "' and "
                                        SQL = SQL & "kode_modal = '" & xxx(5).Trim & "' and "
                                        SQL = SQL & "kode_supplier = '" & xSplit(6).Trim & "'"

                                        ExecuteTrans(SQL)

                                        '---------------------------------------------------------------------------
                                        '--------------------Update Sisa Stok di Pembelian--------------------------
                                        '---------------------------------------------------------------------------

                                        Dim Xs_Stock As Double = ChangeDotToNothing(LJual.Items(i).SubItems(3).Text)
                                        Dim xsisa_so, xsisa_amsh As Double
                                        Dim XSimpan As Boolean = False
                                        xsisa_amsh = 0

                                        ' The new quantities are taken from purchase_details
                                        ' exactly as in the new path, after the old quantities
                                        ' were given back above.
                                        SQL = "Select sisa,urut from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "urut = '" & LJual.Items(i).SubItems(15).Text & "'"

                                        Using Dt As DataSet = BindingTrans(SQL)
                                            With Dt.Tables("MyTable")
                                                If .Rows.Count <> 0 Then
                                                    For j = 0 To .Rows.Count - 1
                                                        If .Rows(j).Item("sisa") < Xs_Stock Then
                                                            xsisa_so = 0

                                                            Xs_Stock = Xs_Stock - .Rows(j).Item("Sisa")
                                                            xsisa_amsh = .Rows(j).Item("Sisa")
                                                            XSimpan = True
                                                        Else
                                                            xsisa_so = .Rows(j).Item("Sisa") - Xs_Stock
                                                            xsisa_amsh = Xs_Stock
                                                            XSimpan = False
                                                        End If

                                                        '-----------------------------------------------------------------------------

                                                        SQL = "Update purchase_details set sisa = " & xsisa_so & " "
                                                        SQL = SQL & "Where urut = '" & .Rows(j).Item("urut") & "'"

                                                        ExecuteTrans(SQL)

                                                        If XSimpan = False Then
                                                            Exit For
                                                        End If
                                                    Next
                                                Else
                                                    MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                                    Cmd.Transaction.Rollback()
                                                    Call CloseTrans()
                                                    Exit Sub
                                                End If
                                            End With
                                        End Using
                                    Next

                                    ' The settlement is rebuilt under a new number only when
                                    ' payments are present, so an update with no payments leaves
                                    ' the invoice without a settlement.
                                    If LCB.Items.Count <> 0 Then
                                        xKodeFaktur = Format(TglFaktur.Value, "yyMMdd") & "VJ" & General_Class.Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", (Format(TglFaktur.Value, "yyMMdd") & "VJ"))

                                        SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
                                        SQL = SQL & "values('" & KodePerusahaan & "','" & xKodeFaktur & "','" & Format(TglFaktur.Value, "yyyy-MM-dd HH:mm:ss") & "','Penjualan Tunai "
                                        SQL = SQL & SqlStr(TxtNoFaktur.Text.ToUpper) & "','" & UserID & "','"
                                        SQL = SQL & Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss") & "')"

                                        ExecuteTrans(SQL)

                                        SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                                        SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                                        SQL = SQL & "Values('" & KodePerusahaan & "','" & xKodeFaktur & "','"
                                        SQL = SQL & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','" & Format(TglFaktur.Value, "yyyy-MM-dd HH:mm:ss") & "','"
                                        SQL = SQL & SqlStr(CmbJCust.Text) & "','" & SqlStr(TxtKdCust.Text.Trim.ToUpper) & "','" & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & "','"
                                        SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & " ','"
                                        SQL = SQL & ChangeDotToNothing(TxtPDiskon.Text) & "','" & ChangeDotToNothing(TxtHDiskon.Text) & "','"
                                        SQL = SQL & ChangeDotToNothing(TxtNominal.Text) & "','" & ChangeDotToNothing(TxtGrandTotal.Text) - xTotRetur & "','"
                                        SQL = SQL & xTotRetur & "','1','" & XPPN & "')"

                                        ExecuteTrans(SQL)

                                        For i = 0 To LCB.Items.Count - 1
                                            SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                                            SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner)"
                                            SQL = SQL & "Values('" & KodePerusahaan & "','" & xKodeFaktur & "','"
                                            SQL = SQL & i + 1 & "','" & Format(TglFaktur.Value, "yyyy-MM-dd HH:mm:ss") & "','"
                                            SQL = SQL & LCB.Items(i).Text & "','" & ChangeDotToNothing(LCB.Items(i).SubItems(1).Text) & "','"
                                            SQL = SQL & ChangeCommaToDot(LCB.Items(i).SubItems(4).Text) & "','" & ChangeCommaToDot(ChangeDotToNothing1(LCB.Items(i).SubItems(2).Text)) & "','"
                                            SQL = SQL & "Pembayaran : " & i + 1 & "','" & LCB.Items(i).SubItems(3).Text & "','" & xKodeSO & "')"

                                            ExecuteTrans(SQL)

                                            TotalBayar = TotalBayar + ChangeDotToNothing(ChangeDotToNothing(LCB.Items(i).SubItems(1).Text))
                                        Next
                                    End If

                                    '-------------------------------------------------------------------------------------
                                    '----------------------------------- Update Jurnal --------------------------------------
                                    '-------------------------------------------------------------------------------------
                                    SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & SqlStr(TxtNoFaktur.Text) & "'"

                                    ' The voucher found by ref_no is deleted, details first and
                                    ' then the header, and created again under the same code, so
                                    ' the voucher number stays the same across updates.
                                    Using RDr As SqlDataReader = OpenTrans(SQL)
                                        If RDr.Read Then
                                            KodeVoucher = RDr.Item("kode_voucher")
                                        End If
                                    End Using

                                    '------------------ Hapus Jurnal -------------------------
                                    SQL = "Delete from Detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'"

                                    ExecuteTrans(SQL)

                                    SQL = "Delete from Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'"

                                    ExecuteTrans(SQL)

                                    SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                                    SQL = SQL & "Values('" & KodePerusahaan & "','" & KodeVoucher & "','"
                                    SQL = SQL & Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss") & "','PENJUALAN : "
                                    SQL = SQL & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','" & UserID & "',"
                                    SQL = SQL & "'" & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','" & xProyek & "')"

                                    ExecuteTrans(SQL)

                                    '----------------------------Insert Jurnal Piutang------------------------
                                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                    ' The entries below repeat the new-invoice set: the receivable
                                    ' debit, the sales and PPN credits, HPP against inventory, the
                                    ' payment debits and the matching receivable credit.
                                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & SqlStr(TxtAcc.Text) & "','"
                                    SQL = SQL & "PIUTANG USAHA : " & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & " | " & SqlStr(TxtNoFaktur.Text) & "','"
                                    SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & "',0,1)"

                                    ExecuteTrans(SQL)

                                    '------------------------------Insert Penjualan -------------------------
                                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPenjualan & "','"
                                    SQL = SQL & "PENJUALAN : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & ChangeDotToNothing(TxtGrandTotal.Text) - ChangeDotToNothing(TxtPPn.Text) & "',1)"

                                    ExecuteTrans(SQL)

                                    '----------------------------------Insert PPn Keluaran--------------------
                                    If ChkPPn.Checked = True Then
                                        SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                        SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPPNMasukan & "','"
                                        SQL = SQL & "PPN : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & ChangeDotToNothing(TxtPPn.Text) & "',1)"

                                        ExecuteTrans(SQL)
                                    End If

                                    '---------------------------Insert Jurnal HPP---------------------------
                                    Dim xHpp As Double = 0
                                    For i = 0 To LJual.Items.Count - 1
                                        xGalo = GetGalo2Trans(CInt(LJual.Items(i).SubItems(15).Text))
                                        xxx = xGalo.Split("|")
                                        xHpp = xHpp + (xxx(8) * ChangeDotToNothing(LJual.Items(i).SubItems(3).Text))
                                    Next

                                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KHPP & "','"
                                    SQL = SQL & "HPP : " & SqlStr(TxtNoFaktur.Text) & "','" & xHpp & "',0,1)"

                                    ExecuteTrans(SQL)

                                    '-----------------------------Insert Ke Persediaan----------------------

                                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPersediaan & "','"
                                    SQL = SQL & "PERSEDIAAN : " & SqlStr(TxtNoFaktur.Text) & "',0,'" & xHpp & "',1)"

                                    ExecuteTrans(SQL)

                                    '-------------------------------------------------------Insert Kas-----------------------------------------------------------------
                                    '--------------------------------------------------------------------------------------------------------------------------
                                    xPiutang = 0
                                    For i = 0 To LCB.Items.Count - 1
                                        SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                                        SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & LCB.Items(i).SubItems(3).Text & "','"
                                        SQL = SQL & LCB.Items(i).Text & " : " & SqlStr(TxtNoFaktur.Text.Trim.ToUpper) & "','"
                                        SQL = SQL & ChangeDotToNothing(LCB.Items(i).SubItems(1).Text) & "',0,1,'Y')"

                                        ExecuteTrans(SQL)

                                        xPiutang = xPiutang + ChangeDotToNothing(LCB.Items(i).SubItems(1).Text)
                                    Next

                                    If xPiutang <> 0 Then
                                        '------------------------------------------------------------------------------------------------------------------
                                        '------------------------------------Insert Kembali Piutang Usaha Customer-----------------------------------------
                                        '------------------------------------------------------------------------------------------------------------------

                                        SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                                        SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & SqlStr(TxtAcc.Text) & "','"
                                        SQL = SQL & "PIUTANG : " & SqlStr(TxtNamaCust.Text.Trim.ToUpper) & " | " & SqlStr(TxtNoFaktur.Text) & "',0,'"
                                        SQL = SQL & xPiutang & "',1,'Y')"

                                        ExecuteTrans(SQL)

                                    End If

                                End If

                            End If

                            '-----------------------------------------Tes Balance------------------------------------

                            If TidakBalance(TxtNoFaktur.Text) = True Then
                                ' TidakBalance judges the invoice's journal. When it reports a
                                ' mismatch, the main transaction and, when it exists, CmdHosting's
                                ' transaction are rolled back, and the invoice number is logged.
                                Cmd.Transaction.Rollback()
                                If Not CmdHosting Is Nothing Then
                                    CmdHosting.Transaction.Rollback()
                                End If
                                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & Chr(13) & "faktur " & TxtNoFaktur.Text & " TIDAK BALANCE." & Chr(13) & Chr(13) & "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & Chr(13) & "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " TIDAK BALANCE")
                                Call CloseTrans()
                            Else
                                '------------------------------Cek selisih---------------------------------------
                                Dim xGS As Integer
                                Dim xSS As Integer

                                ' Before Commit each line's item is checked. Barang.stock (xGS)
                                ' must equal the sum of sisa over its purchase rows (xSS), and
                                ' CekStock at server time must equal both. Both values are
                                ' Integers, so fractional figures are rounded. An item with no
                                ' purchase rows returns no row, and both stay 0.
                                For i = 0 To LJual.Items.Count - 1
                                    xGS = 0
                                    xSS = 0
                                    xGalo = GetGalo2Trans(CInt(LJual.Items(i).SubItems(15).Text))
                                    xxx = xGalo.Split("|")
                                    xSplit = LJual.Items(i).Text.Split("|")
                                    SQL = "Select a.stock,sum(b.sisa) as sisa "
                                    SQL = SQL & "From Barang as a inner join purchase_details as b on "
                                    SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                                    SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                                    SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                                    SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL & "a.kode_stock_owner = '" & xSplit(0).Trim & "' and a.kode_jenis = '" & xSplit(1).Trim & "' and "
                                    SQL = SQL & "a.kode_merk = '" & xSplit(2).Trim & "' and a.kode_kategori = '" & xSplit(3).Trim & "' and "
                                    SQL = SQL & "a.kode_barang = '" & xSplit(4).Trim & "' and a.kode_modal = '" & xxx(5).Trim & "' and "
                                    SQL = SQL & "a.kode_supplier = '" & xSplit(6).Trim & "'"
                                    SQL = SQL & "Group by a.stock"

                                    Using rDr1 As SqlDataReader = OpenTrans(SQL)
                                        If rDr1.Read Then
                                            ' CekZERO turns the two read values into numbers
                                            ' before they are stored.
                                            xGS = General_Class.CekZERO(rDr1.Item("stock"))
                                            xSS = General_Class.CekZERO(rDr1.Item("sisa"))
                                        End If
                                    End Using

                                    ' A mismatch rolls back the whole save, including the invoice,
                                    ' settlement and journal, and the message lists the full
                                    ' seven-part key of the item.
                                    If xGS <> xSS Then
                                        Cmd.Transaction.Rollback()
                                        If Not CmdHosting Is Nothing Then
                                            CmdHosting.Transaction.Rollback()
                                        End If
                                        MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                                        "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & _
                                                        "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                                        "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                                        "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                                        "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                                        "KODE MODAL : " & xxx(5).Trim & Chr(13) & _
                                                        "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                                                        "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                                                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                                        "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                                        Call CloseTrans()
                                        Exit Sub
                                    End If

                                    ' When this point is reached xGS already equals xSS, so this
                                    ' check and the next one compare CekStock against the same
                                    ' figure. CekStock is called again for each check, and the
                                    ' messages and log entries label the two checks GS and SS.
                                    If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xxx(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> xGS Then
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
                                                        "KODE MODAL : " & xxx(5).Trim & Chr(13) & _
                                                        "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                                                        "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                                                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                                        "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                                        Call CloseTrans()
                                        Exit Sub
                                    End If

                                    If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xxx(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> xSS Then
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
                                                        "KODE MODAL : " & xxx(5).Trim & Chr(13) & _
                                                        "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                                                        "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                                                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                                       "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                                        Call CloseTrans()
                                        Exit Sub
                                    End If
                                Next

                                ' Commit happens only after the journal balance and every line's
                                ' stock checks have passed.
                                Cmd.Transaction.Commit()
                                Call CloseTrans()

                                ' Printing runs after Commit, so a printing error cannot undo the
                                ' save, and Cetak_Faktur catches its own errors. The receipt
                                ' prints twice; the second copy adds the last four characters of
                                ' the invoice number.
                                Call Cetak_Faktur(False)

                                Call Cetak_Faktur(True)

                                ' The warranty invoice opens only when the invoice has a 'BT'
                                ' line.
                                Call Cetak_Faktur_Garansi_Baterai()

                                Dim XGaransi As Boolean = False
                                ' The transaction is closed by now, so GetGalo2 and Open use a
                                ' plain connection. The loop stops at the first item whose
                                ' Barang.garansi is anything other than "0".
                                Call OpenConn()
                                For i = 0 To LJual.Items.Count - 1
                                    xGalo = GetGalo2(CInt(LJual.Items(i).SubItems(15).Text))
                                    xxx = xGalo.Split("|")
                                    xSplit = LJual.Items(i).Text.Split("|")
                                    SQL = "Select garansi from barang "
                                    SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & xSplit(0).Trim & "' and "
                                    SQL = SQL & "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and "
                                    SQL = SQL & "kode_kategori = '" & xSplit(3).Trim & "' and kode_barang = '" & xSplit(4).Trim & "' and "
                                    SQL = SQL & "kode_modal = '" & xxx(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"

                                    Using RDr As SqlDataReader = Open(SQL)
                                        If RDr.Read Then
                                            If RDr.Item("garansi") <> "0" Then
                                                XGaransi = True
                                                Exit For
                                            End If
                                        End If
                                    End Using
                                Next
                                Call CloseConn()

                                ' The QR warranty label prints once per save, and only when at
                                ' least one item carries a warranty.
                                If XGaransi Then
                                    Cetak_QR_Baterai(TxtNoFaktur.Text)
                                End If

                                ' Kosong and the focus move run only after a successful save.
                                ' Every earlier exit leaves the entered data on the form, although
                                ' in the new path TxtNoFaktur already holds the generated number.
                                Call Kosong()
                                TxtNamaCust.Focus()
                            End If

                        Catch ex As Exception
                            ' The error path closes the transaction connection and logs the
                            ' message together with the last text assigned to SQL, which points to
                            ' the statement that was being built or run.
                            Call CloseTrans()
                            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
                            MessageBox.Show(ex.Message)
                        End Try
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' literal; for example, A'B
    ''' becomes A''B. Value must not be Nothing, because Replace is called on it.
    ''' </summary>
    Private Function SqlStr(ByVal Value As String) As String
        Return Value.Replace("'", "''")
    End Function
End Class
