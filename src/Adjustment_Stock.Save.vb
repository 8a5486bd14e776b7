Imports System.Data.SqlClient
Partial Public Class Adjustment_Stock
    Inherits Form

    ''' <summary>
    ''' Saves a stock adjustment in one transaction. Goods in raise Barang.stock and become purchase
    ''' lots under the adjustment code. Goods out lower Barang.stock and draw down the lots of their
    ''' chosen invoice. A balanced inventory/HPP journal is then written. Commit happens only if the
    ''' journal balances and, for every item, stock, lot totals and CekStock agree; after that the
    ''' document is printed.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' The box must not be blank even for a new adjustment, whose code is replaced below.
        If TxtKdAdjust.Text.Trim.Length = 0 Then
            ' A blank or all-space code stops the save here with a warning and sends the cursor
            ' back to the box. No confirmation dialog appears, no connection is opened and no
            ' transaction exists yet, so there is nothing to undo.
            MessageBox.Show("Kode adjustment harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdAdjust.Focus()
            Exit Sub
        End If
        ' The button caption doubles as the mode: "&Simpan" creates a new adjustment, and any
        ' other caption takes the update path. Updating also needs the "UPDATE DATA ADJUSTMENT
        ' STOCK" authorisation.
        If BtnSimpan.Text.ToUpper = "&UPDATE" Then
            ' This test upper-cases the caption, so "&Update" in any casing counts. The later
            ' branch compares the exact text "&Simpan", so any caption other than exactly
            ' "&Simpan" takes the update path there. When Grant_Oto returns False, the save stops
            ' before the confirmation dialog is shown.
            If Not Grant_Oto("UPDATE DATA ADJUSTMENT STOCK", True) Then Exit Sub
        End If

        ' Answering No leaves before any connection is opened.
        Dim msg As String = MessageBox.Show("Anda yakin akan simpan . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' The dialog offers only Yes and No, so only Yes reaches the code generation and the
        ' transaction.
        If msg = vbNo Then Exit Sub

        ' A new code is six date digits plus "ADJ", which form the nine-character prefix that
        ' Get_Last_Number filters on through Left(kode_adjustment,9), followed by a three-digit
        ' running number within that prefix and company. An update keeps the code already in the
        ' box.
        If BtnSimpan.Text = "&Simpan" Then TxtKdAdjust.Text = Format(TglAdjust.Value, "yyMMdd") & _
                "ADJ" & _
                General_Class.Get_Last_Number("adjustment", _
                                "kode_adjustment", _
                                3, _
                                "Kode_perusahaan", _
                                KodePerusahaan, _
                                "And", _
                                "Left(kode_adjustment,9)", _
                                Format(TglAdjust.Value, "yyMMdd") & "ADJ")
        ' From here every write runs inside one transaction, and nothing is committed until the
        ' checks at the end have passed.
        Try
            ' Everything from here to the Commit runs under the transaction started on the next
            ' line. Each SQL call below uses the helpers whose names end in Trans (ExecuteTrans,
            ' BindingTrans, OpenTrans, CekStockTrans, GetServerDateTrans), and the rollbacks and
            ' the final Commit all go through Cmd.Transaction.
            OpenConnTrans()
            ' Every Rollback and the Commit below reach the transaction through Cmd.Transaction,
            ' so that property has to keep this object until the end of the save.
            Cmd.Transaction = Cn.BeginTransaction

            ' This is the same exact caption test used for generating the code. On this path the
            ' code in the box has just been generated; on the update path the code loaded by the
            ' Leave handler is kept and is used to find the rows to replace.
            If BtnSimpan.Text = "&Simpan" Then
                ' Outgoing quantities are checked against available stock before any write. Every
                ' short item is collected, so the message lists them all at once.
                If LKeluar.Items.Count <> 0 Then
                    ' tmp collects the kode_barang of each short line, one per line, and is shown
                    ' only when it is not empty.
                    Dim tmp As String = ""
                    For a As Integer = 0 To LKeluar.Items.Count - 1
                        ' The whole seven-part key of the line is passed to CekStockTrans inside
                        ' the transaction, so the figure it returns is read within this save.
                        Dim cekstock As String = CekStockTrans(LKeluar.Items(a).Text)
                        ' Only the first "|" field of the CekStockTrans result is used, as the
                        ' available quantity.
                        xSplit = cekstock.Split("|"c)
                        ' Val reads the leading number of the first field and gives 0 for empty or
                        ' non-numeric text. The quantity is the list's SubItems(5), passed through
                        ' ChangeDotToNothing because the list shows it formatted with N0. Example:
                        ' a first field of "3" against a line quantity of 5 gives 3 < 5, so the
                        ' item code from SubItems(1) is added to tmp.
                        If (Val(xSplit(0).Trim) < ChangeDotToNothing(LKeluar.Items(a).SubItems(5).Text)) Then
                            tmp = tmp & LKeluar.Items(a).SubItems(1).Text & vbCr
                        End If
                    Next
                    ' Reached only after every outgoing line has been checked, so the message can
                    ' name several items at once.
                    If tmp <> "" Then
                        MessageBox.Show("Stock tidak mencukupi untuk item : " & vbCr & tmp, _
                                        "Perhatian")
                        ' At this point the transaction has begun but no insert or update has run,
                        ' so the save stops without having written anything.
                        CloseConn()
                        Exit Sub
                    End If
                End If

                ' The header row holds company, code, date, remark and user. The code is
                ' upper-cased here and in every detail insert, so the rows of one adjustment share
                ' the same key.
                SQL = "Insert Into Adjustment (kode_perusahaan,kode_adjustment,tanggal,keterangan,userid)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & _
                                          SqlText(TxtKdAdjust.Text.ToUpper) & "','"
                ' The header date is formatted as yyyy-MM-dd with no time. The purchase header
                ' below stores the same TglAdjust value with its time. The remark is upper-cased
                ' and its quotes are doubled.
                SQL = SQL & Format(TglAdjust.Value, "yyyy-MM-dd") & "','" & _
                                          TxtKet.Text.ToUpper.Replace("'", "''") & "','"
                ' UserID goes in as it is, without SqlText.
                SQL = SQL & UserID & "')"
                ' The header is written first, before any detail, lot or stock row, so everything
                ' written later in this save belongs to a header that exists in the same
                ' transaction.
                ExecuteTrans(SQL, False, -1, "")

                'Insert data barang masuk ke tabel detail adjustment
                For a As Integer = 0 To LMasuk.Items.Count - 1
                    ' The key splits into seven parts in the order stock owner, jenis, merk,
                    ' kategori, barang, modal, supplier. Each part is trimmed before use. A key
                    ' with fewer than seven parts raises an index error on xSplit(6), which ends
                    ' in the Catch.
                    xSplit = LMasuk.Items(a).Text.Split("|"c)
                    ' Column mapping from the incoming list: jumlah = SubItems(5), harga_beli =
                    ' SubItems(3), harga_jual = SubItems(4), total = SubItems(6), pembeda 'I', and
                    ' tgl_beli = SubItems(7). This matches the order in which the load handler
                    ' fills the incoming list.
                    SQL = "Insert Into Adjustment_Details (kode_perusahaan,kode_adjustment,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                    SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,harga_beli,harga_jual,total,pembeda,nf_pembelian,tgl_beli)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & _
                                              SqlText(TxtKdAdjust.Text.ToUpper) & "','"
                    SQL = SQL & SqlText(xSplit(0).Trim) & "','" & _
                                SqlText(xSplit(1).Trim) & "','" & _
                                SqlText(xSplit(2).Trim) & "','"
                    SQL = SQL & SqlText(xSplit(3).Trim) & "','" & _
                                SqlText(xSplit(4).Trim) & "','" & _
                                SqlText(xSplit(5).Trim) & "','" & _
                                SqlText(xSplit(6).Trim) & "','"
                    ' The numbers are written as quoted literals, for example '4', so SQL Server
                    ' converts them to the column types. Text that does not convert makes the
                    ' statement fail, and the failure reaches the Catch.
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(a).SubItems(5).Text) & "','" & _
                                ChangeDotToNothing(LMasuk.Items(a).SubItems(3).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(a).SubItems(4).Text) & "','" & _
                                ChangeDotToNothing(LMasuk.Items(a).SubItems(6).Text) & "','I','"
                    ' For incoming lines, nf_pembelian is the adjustment code itself, matching the
                    ' no_faktur of the purchase written below.
                    SQL = SQL & SqlText(TxtKdAdjust.Text) & "','" & _
                                SqlText(LMasuk.Items(a).SubItems(7).Text) & "')"

                    ' One detail row is inserted per list line, so two lines with the same key
                    ' become two separate detail rows.
                    ExecuteTrans(SQL, False, -1, "")
                Next

                ' Incoming goods are also recorded as a purchase whose invoice number is the
                ' adjustment code, with supplier 'XX', marked paid ('Y'). This gives them lots in
                ' purchase_details, which later outgoing lines can draw from and the closing stock
                ' check sums.
                SQL = "Insert Into Purchase (kode_perusahaan,no_faktur,tanggal,kode_supplier,userid,terbilang,flag_ppn,ppn,gtotal,"
                ' The purchase header reuses the adjustment code as no_faktur. That is why the
                ' update path can find and delete these lots, and check them, with no_faktur equal
                ' to the code.
                SQL = SQL & "no_faktur_po,lunas,tgl_jt,no_invoice_supplier,tgl_invoice_supplier,tgl_terima_barang,ongkir,flag_ongkir,"
                SQL = SQL & "biaya_promosi,biaya_operasional,biaya_bunga)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & _
                                          SqlText(TxtKdAdjust.Text.ToUpper) & "','"
                ' This row is written once per save, not once per line. The fixed values are
                ' supplier 'XX', an empty terbilang and flag_ppn, and ppn '0'.
                SQL = SQL & Format(TglAdjust.Value, "yyyy-MM-dd HH:mm:ss") & "','XX','" & UserID & "','','','0','"
                ' gtotal is taken from the text of TxtSub1 rather than summed here, so it holds
                ' whatever that box shows when the save runs. The rest of the row fills lunas with
                ' 'Y' and leaves the due date, the supplier invoice date and the receipt date
                ' NULL.
                SQL = SQL & ChangeDotToNothing(TxtSub1.Text) & "','','Y',NULL,'',NULL,NULL,'0','','0','0','0')"
                ExecuteTrans(SQL, False, -1, "")

                ' Each incoming line gives one lot row and one stock increase, in that order,
                ' inside the same loop.
                For y As Integer = 0 To LMasuk.Items.Count - 1
                    xSplit = LMasuk.Items(y).Text.Split("|"c)
                    SQL = "Insert Into Purchase_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                    SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,harga,"
                    SQL = SQL & "persen_diskon1,nilai_diskon1,persen_diskon2,nilai_diskon2,"
                    SQL = SQL & "persen_diskon3,nilai_diskon3,persen_diskon4,nilai_diskon4,"
                    ' Total and Harga_Jual come from SubItems(6) and SubItems(4), the same values
                    ' that went into the adjustment detail row.
                    SQL = SQL & "diskon_nominal,Total,Harga_Jual,sisa,tgl_beli)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & _
                                      SqlText(TxtKdAdjust.Text.ToUpper) & "','"
                    SQL = SQL & SqlText(xSplit(0).Trim) & "','" & _
                                SqlText(xSplit(1).Trim) & "','" & _
                                SqlText(xSplit(2).Trim) & "','" & _
                                SqlText(xSplit(3).Trim) & "','"
                    SQL = SQL & SqlText(xSplit(4).Trim) & "','" & _
                                SqlText(xSplit(5).Trim) & "','" & _
                                SqlText(xSplit(6).Trim) & "','"
                    ' jumlah is the incoming quantity and harga is the buy price from SubItems(3),
                    ' so the lot carries the same cost that the journal uses below.
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(y).SubItems(5).Text) & "','" & _
                                ChangeDotToNothing(LMasuk.Items(y).SubItems(3).Text) & "','"
                    ' Nine zeros fill the four discount percent and amount pairs and
                    ' diskon_nominal.
                    SQL = SQL & "0','0','0','0','0','0','0','0','0','"
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(y).SubItems(6).Text) & "','"
                    ' Harga_Jual of the lot is the sell price shown on the line.
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(y).SubItems(4).Text) & "','"
                    ' A new lot starts unused, with sisa set to the same quantity as jumlah. The
                    ' update check of sum(sisa) against sum(jumlah) depends on this.
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(y).SubItems(5).Text) & "','" & _
                                SqlText(LMasuk.Items(y).SubItems(7).Text) & "')"
                    ' Once this insert runs, later outgoing lines in the same save can draw from
                    ' this lot. The closing stock check also counts its sisa.
                    ExecuteTrans(SQL, False, -1, "")

                    ' Barang is matched on company plus the same seven key parts as the detail
                    ' rows, in the order stock owner, jenis, merk, kategori, barang, modal,
                    ' supplier.
                    SQL = "Update Barang set stock = stock + " & ChangeDotToNothing(LMasuk.Items(y).SubItems(5).Text) & " "
                    ' An UPDATE that matches no Barang row changes nothing and does not raise an
                    ' error, so a key without a Barang row still gets its detail and lot rows.
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and "
                    SQL = SQL & "kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and kode_merk = '" & SqlText(xSplit(2).Trim) & "' and "
                    SQL = SQL & "kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and kode_barang = '" & SqlText(xSplit(4).Trim) & "' and "
                    SQL = SQL & "kode_modal = '" & SqlText(xSplit(5).Trim) & "' and kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                    ExecuteTrans(SQL, False, -1, "")
                Next

                'Insert data barang keluar ke tabel detail adjustment
                For y As Integer = 0 To LKeluar.Items.Count - 1
                    ' Outgoing keys use the same seven-part order, so the same index mapping
                    ' applies.
                    xSplit = LKeluar.Items(y).Text.Split("|"c)
                    SQL = "Insert Into Adjustment_Details (kode_perusahaan,kode_adjustment,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                    SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,harga_beli,harga_jual,total,pembeda,nf_pembelian,tgl_beli)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & _
                                              SqlText(TxtKdAdjust.Text.ToUpper) & "','"
                    SQL = SQL & SqlText(xSplit(0).Trim) & "','" & _
                                SqlText(xSplit(1).Trim) & "','" & _
                                SqlText(xSplit(2).Trim) & "','"
                    SQL = SQL & SqlText(xSplit(3).Trim) & "','" & _
                                SqlText(xSplit(4).Trim) & "','" & _
                                SqlText(xSplit(5).Trim) & "','" & _
                                SqlText(xSplit(6).Trim) & "','"
                    ' Column mapping for outgoing lines matches the incoming one, with pembeda
                    ' 'O'. Here SubItems(7) is the purchase invoice and SubItems(8) the purchase
                    ' date, because the outgoing list carries one extra column.
                    SQL = SQL & ChangeDotToNothing(LKeluar.Items(y).SubItems(5).Text) & "','" & _
                                ChangeDotToNothing(LKeluar.Items(y).SubItems(3).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LKeluar.Items(y).SubItems(4).Text) & "','" & _
                                ChangeDotToNothing(LKeluar.Items(y).SubItems(6).Text) & "','O','"
                    ' Outgoing lines keep the purchase invoice they draw from in nf_pembelian. The
                    ' update path uses it to put the quantity back into the same lots.
                    SQL = SQL & SqlText(LKeluar.Items(y).SubItems(7).Text) & "','" & _
                                SqlText(LKeluar.Items(y).SubItems(8).Text) & "')"

                    ' The detail row is written before Barang and the lots are changed.
                    ExecuteTrans(SQL, False, -1, "")

                    ' Barang is reduced by the full line quantity before any lot is touched. The
                    ' lot drawing below is separate and may cover less, which the closing check
                    ' compares.
                    SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(LKeluar.Items(y).SubItems(5).Text) & " "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and "
                    SQL = SQL & "kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and kode_merk = '" & SqlText(xSplit(2).Trim) & "' and "
                    SQL = SQL & "kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and kode_barang = '" & SqlText(xSplit(4).Trim) & "' and "
                    SQL = SQL & "kode_modal = '" & SqlText(xSplit(5).Trim) & "' and kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                    ExecuteTrans(SQL, False, -1, "")

                    'Pengurangan data barang keluar ke detail pembelian
                    Dim Jlh As Double = ChangeDotToNothing(LKeluar.Items(y).SubItems(5).Text)
                    ' Sisa receives the new balance of the lot being processed, and it is the
                    ' value written back to the row.
                    Dim Sisa As Double
                    ' Sisa_Negatif records whether the current lot was emptied with quantity still
                    ' left to take. While it is True the loop moves on to the next lot.
                    Dim Sisa_Negatif As Boolean = False
                    Dim sisa2 As Double = 0

                    ' Only lots of the invoice picked on the line (SubItems(7)) that still hold
                    ' stock are drawn from, so the ordering matters only when that invoice has
                    ' several rows for the same item. If those lots hold less than the line
                    ' quantity, the rest is not taken from any lot, while Barang.stock was reduced
                    ' in full. The stock-versus-sisa check after the journal then rolls the whole
                    ' save back.
                    SQL = "Select * from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    ' The lot must match the item on all seven key parts, not only on kode_barang.
                    SQL = SQL & "kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and "
                    SQL = SQL & "kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and kode_merk = '" & SqlText(xSplit(2).Trim) & "' and "
                    SQL = SQL & "kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and kode_barang = '" & SqlText(xSplit(4).Trim) & "' and "
                    ' sisa <> 0 keeps out emptied lots. Rows with a negative sisa would still be
                    ' selected.
                    SQL = SQL & "kode_modal = '" & SqlText(xSplit(5).Trim) & "' and kode_supplier = '" & SqlText(xSplit(6).Trim) & "' and sisa <> 0 and "
                    SQL = SQL & "no_faktur = '" & SqlText(LKeluar.Items(y).SubItems(7).Text) & "' "
                    SQL = SQL & "Order by No_Faktur ASC"

                    ' The full result is loaded into the DataSet before any update runs. The loop
                    ' therefore works on the balances as they were read, and the updates it issues
                    ' do not change the rows it iterates.
                    Using RS As DataSet = BindingTrans(SQL, False)
                        With RS.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                ' Jlh starts at the line quantity and shrinks as lots are emptied.
                                For a As Integer = 0 To .Rows.Count - 1
                                    ' Lots are drained one at a time. A lot holding less than the
                                    ' remaining quantity drops to zero and the rest carries to the
                                    ' next lot; otherwise the lot is reduced and the loop stops.
                                    ' Example: 10 going out against lots of 4 and 8 leaves them at
                                    ' 0 and 2.
                                    If .Rows(a)("sisa") < Jlh Then
                                        ' The lot holds less than what remains, so it is emptied
                                        ' completely.
                                        Sisa = 0
                                        ' Only this lot's balance is taken off what remains.
                                        ' Example: Jlh 7 and a lot sisa 3 leave Jlh 4 for the next
                                        ' lot.
                                        Jlh = Jlh - .Rows(a)("Sisa")
                                        sisa2 = .Rows(a)("Sisa")
                                        Sisa_Negatif = True
                                    Else
                                        ' An exact match goes here too. Example: a lot sisa 5 and
                                        ' Jlh 5 gives a new sisa of 0 and stops the loop. Because
                                        ' the test is strictly less-than, an equal lot is never
                                        ' treated as short.
                                        Sisa = .Rows(a)("Sisa") - Jlh
                                        sisa2 = Jlh
                                        Sisa_Negatif = False
                                    End If
                                    ' The new balance is written as a plain number, and the row is
                                    ' addressed by its urut value alone.
                                    SQL = "Update purchase_details set sisa = " & Sisa & " "
                                    SQL = SQL & "Where urut = '" & .Rows(a)("urut") & "'"
                                    ExecuteTrans(SQL, False, -1, "")

                                    ' The loop ends when the line is covered. If every lot was
                                    ' emptied and quantity still remains, it ends after the last
                                    ' row anyway.
                                    If Not Sisa_Negatif Then Exit For
                                Next
                            Else
                                ' When no lot is left on the chosen invoice, the transaction is
                                ' rolled back, undoing every write of this save so far.
                                MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                ' The rollback also undoes the header, every incoming lot, the
                                ' Barang changes and any lot deductions already made for earlier
                                ' outgoing lines of this save.
                                Cmd.Transaction.Rollback()
                                ' The connection is closed after the rollback, and the form keeps
                                ' its lists so the user can correct the line.
                                CloseTrans()
                                Exit Sub
                            End If

                        End With
                    End Using

                Next
                'Proses Input Jurnal
                KodeVoucher = GetLastNumber(Format(TglAdjust.Value, "yyyyMM"), "JE01", KodePerusahaan)
                ' The voucher date is the server's current time, not TglAdjust. Ref_No stores the
                ' upper-cased adjustment code, which the update path later uses to find this
                ' voucher again.
                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & KodeVoucher & "','" & Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss") & "','"
                ' The remark has the form "ADJUSTMENT STOCK : " followed by the code, and
                ' kode_proyek comes from xProyek as it is.
                SQL = SQL & "ADJUSTMENT STOCK : " & SqlText(TxtKdAdjust.Text.Trim.ToUpper) & "','" & UserID & "','" & SqlText(TxtKdAdjust.Text.Trim.ToUpper) & "','" & xProyek & "')"
                ExecuteTrans(SQL, False, -1, "")

                ' Each side of the journal is recomputed as the sum of buying price times quantity
                ' rather than read from the total column, so the debit and credit of a pair are
                ' the same number. Example: 5 at 1,000 and 3 at 2,000 give 11,000 debited to
                ' inventory and 11,000 credited to HPP.
                Dim Total As Double = 0
                ' With no incoming lines this pair is skipped. When both lists are empty the
                ' journal header is written with no lines at all.
                If LMasuk.Items.Count > 0 Then
                    For x As Integer = 0 To LMasuk.Items.Count - 1
                        ' The price and quantity texts are each passed through ChangeDotToNothing
                        ' and then multiplied, line by line, into one sum.
                        Total = Total + (ChangeDotToNothing(LMasuk.Items(x).SubItems(3).Text) * ChangeDotToNothing(LMasuk.Items(x).SubItems(5).Text))
                    Next
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPersediaan & "','"
                    ' The debit goes to KPersediaan with the sum written as a quoted literal and
                    ' credit 0. Every journal line of this save uses pagenumber 1.
                    SQL = SQL & "PERSEDIAAN : " & SqlText(TxtKdAdjust.Text) & "','" & Total & "',0,1)"
                    ExecuteTrans(SQL, False, -1, "")
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KHPP & "','"
                    ' The credit line on KHPP carries the same Total, so the incoming pair is
                    ' balanced by construction.
                    SQL = SQL & "HPP : " & SqlText(TxtKdAdjust.Text) & "',0,'" & Total & "',1)"
                    ExecuteTrans(SQL, False, -1, "")
                End If
                ' Reset so the outgoing pair does not include the incoming total.
                Total = 0
                ' With no outgoing lines this pair is skipped. An adjustment with lines in both
                ' lists therefore gets four journal lines.
                If LKeluar.Items.Count > 0 Then
                    For x As Integer = 0 To LKeluar.Items.Count - 1
                        ' As on the incoming side, the sum uses buy price times quantity, not sell
                        ' price or the stored total column.
                        Total = Total + (ChangeDotToNothing(LKeluar.Items(x).SubItems(3).Text) * ChangeDotToNothing(LKeluar.Items(x).SubItems(5).Text))
                    Next
                    ' Goods out reverse the incoming entry: HPP is debited and inventory credited
                    ' with the same total.
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    ' The debit goes to KHPP for the outgoing total. Example: 2 at 5,000 out gives
                    ' HPP debit 10,000 and inventory credit 10,000.
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KHPP & "','"
                    SQL = SQL & "HPP : " & SqlText(TxtKdAdjust.Text) & "','" & Total & "',0,1)"
                    ExecuteTrans(SQL, False, -1, "")
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPersediaan & "','"
                    SQL = SQL & "PERSEDIAAN : " & SqlText(TxtKdAdjust.Text) & "',0,'" & Total & "',1)"
                    ExecuteTrans(SQL, False, -1, "")
                End If
            Else
                ' On update, the incoming lots of this adjustment are stored under a no_faktur
                ' equal to the adjustment code. If their sisa still equals jumlah, none has been
                ' drawn from; otherwise the update is refused before anything is written.
                SQL = "Select sum(sisa) as ss,sum(jumlah) as jlh "
                SQL = SQL & "from purchase_details "
                ' The lots are matched on no_faktur only. Item keys are not filtered, so every lot
                ' of this adjustment counts.
                SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlText(TxtKdAdjust.Text) & "'"
                ' An aggregate query without GROUP BY returns one row even when no lot exists. In
                ' that case both sums are NULL and go through CekZERO before they are compared.
                Using RS As SqlDataReader = OpenTrans(SQL, False)
                    If RS.Read Then
                        If General_Class.CekZERO(RS("ss")) <> General_Class.CekZERO(RS("jlh")) Then
                            MessageBox.Show("Stock hasil adjust masuk sudah dipakai," & vbCr & "update adjustment tidak dapat dilakukan..!!", _
                                            "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ' Nothing has been written at this point in the update path, so the
                            ' save stops with the data unchanged.
                            CloseConn()
                            Exit Sub
                        End If
                    End If
                End Using
                'Proses pengecekan barang keluar dan masuk
                Dim TMP As String = ""
                ' The check runs for each new outgoing line before any write, so the message can
                ' name every short item together.
                For a As Integer = 0 To LKeluar.Items.Count - 1
                    xSplit = LKeluar.Items(a).Text.Split("|"c)
                    ' Only stock and the seven key columns are read. The key columns are needed to
                    ' match against LDummy below.
                    SQL = "Select kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier,stock "
                    SQL = SQL & "from barang "
                    SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and "
                    SQL = SQL & "kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and "
                    SQL = SQL & "kode_merk = '" & SqlText(xSplit(2).Trim) & "' and "
                    SQL = SQL & "kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and "
                    SQL = SQL & "kode_barang = '" & SqlText(xSplit(4).Trim) & "' and "
                    SQL = SQL & "kode_modal = '" & SqlText(xSplit(5).Trim) & "' and "
                    SQL = SQL & "kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                    Using RS As SqlDataReader = OpenTrans(SQL, False)
                        ' If no Barang row matches the key, this line is not checked and is not
                        ' listed.
                        If RS.Read Then
                            ' Held as Integer, so the saved quantity is used as a whole number in
                            ' the check.
                            Dim stockmasuk As Integer = 0
                            ' The quantity on the first LDummy row with the same seven-part key is
                            ' added to current stock before the new outgoing quantity is
                            ' subtracted, and a negative result lists the item. Example: stock 4,
                            ' LDummy 3 and 6 going out gives 1, which passes.
                            For y As Integer = 0 To LDummy.Items.Count - 1
                                ' xSplit is overwritten here with the LDummy key. The outer line's
                                ' key is not read again in this iteration, and the next outer pass
                                ' splits it afresh.
                                xSplit = LDummy.Items(y).Text.Split("|"c)
                                ' VB's And evaluates all seven comparisons, and every part must
                                ' match for the row to count.
                                If RS("kode_stock_owner") = xSplit(0).Trim And _
                                    RS("kode_jenis") = xSplit(1).Trim And _
                                    RS("kode_merk") = xSplit(2).Trim And _
                                    RS("kode_kategori") = xSplit(3).Trim And _
                                    RS("kode_barang") = xSplit(4).Trim And _
                                    RS("kode_modal") = xSplit(5).Trim And _
                                    RS("kode_supplier") = xSplit(6).Trim Then
                                    ' SubItems(2) of LDummy is the saved jumlah that the load
                                    ' handler put there. This comparison does not look at pembeda.
                                    stockmasuk = ChangeDotToNothing(LDummy.Items(y).SubItems(2).Text)
                                    Exit For
                                End If
                            Next
                            ' The line quantity here is SubItems(5) text used directly in the
                            ' arithmetic, unlike elsewhere where it passes through
                            ' ChangeDotToNothing first.
                            If RS("stock") + stockmasuk - LKeluar.Items(a).SubItems(5).Text < 0 Then
                                TMP = TMP & RS("kode_barang") & vbCr
                            End If
                        End If
                    End Using
                Next
                ' Any short item stops the update before Barang, the lots or the journal are
                ' touched.
                If TMP <> "" Then
                    MessageBox.Show("Stock tidak mencukupi untuk item : " & vbCr & TMP, "Perhatian")
                    CloseConn()
                    Exit Sub
                End If
                ' The saved lines in LDummy are undone on Barang first: incoming ('I') rows are
                ' subtracted and the rest added back. The new lines are then applied in full
                ' further down, so skipping this would count the adjustment twice.
                For y As Integer = 0 To LDummy.Items.Count - 1
                    ' The saved key in LDummy uses the same seven-part order as the lists, so the
                    ' same indices apply.
                    xSplit = LDummy.Items(y).Text.Split("|"c)
                    ' Pembeda is compared in upper case. Any saved value other than "I" is treated
                    ' as outgoing and added back.
                    If LDummy.Items(y).SubItems(3).Text.ToUpper = "I" Then
                        ' SubItems(2) of LDummy holds the jumlah taken straight from the reader,
                        ' not N0-formatted, so it is put into the SQL without ChangeDotToNothing.
                        SQL = "Update Barang set stock = stock - " & LDummy.Items(y).SubItems(2).Text & " "
                        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' "
                        SQL = SQL & "and kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' "
                        SQL = SQL & "and kode_jenis = '" & SqlText(xSplit(1).Trim) & "'"
                        SQL = SQL & "and kode_merk = '" & SqlText(xSplit(2).Trim) & "'"
                        SQL = SQL & "and kode_kategori = '" & SqlText(xSplit(3).Trim) & "'"
                        SQL = SQL & "and kode_barang = '" & SqlText(xSplit(4).Trim) & "'"
                        SQL = SQL & "and kode_modal = '" & SqlText(xSplit(5).Trim) & "'"
                        SQL = SQL & "and kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                        ExecuteTrans(SQL, False, -1, "")
                    Else
                        ' Adding the saved outgoing quantity back restores Barang as if the old
                        ' outgoing lines had never been saved. Example: stock 4 with 3 saved out
                        ' becomes 7 before the new lines apply.
                        SQL = "Update Barang set stock = stock + " & LDummy.Items(y).SubItems(2).Text & " "
                        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' "
                        SQL = SQL & "and kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' "
                        SQL = SQL & "and kode_jenis = '" & SqlText(xSplit(1).Trim) & "'"
                        SQL = SQL & "and kode_merk = '" & SqlText(xSplit(2).Trim) & "'"
                        SQL = SQL & "and kode_kategori = '" & SqlText(xSplit(3).Trim) & "'"
                        SQL = SQL & "and kode_barang = '" & SqlText(xSplit(4).Trim) & "'"
                        SQL = SQL & "and kode_modal = '" & SqlText(xSplit(5).Trim) & "'"
                        SQL = SQL & "and kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                Next
                ' The saved outgoing lines are read here, before the delete further down removes
                ' them. Moving that delete above this block would leave nothing to put back.
                SQL = "select * from adjustment_details where kode_perusahaan = '" & KodePerusahaan & "' and " & _
                      "kode_adjustment = '" & SqlText(TxtKdAdjust.Text.ToUpper) & "' and pembeda = 'O'"
                ' The saved outgoing rows are read from the database, not from LDummy, so each one
                ' carries its nf_pembelian.
                Using Rs As DataSet = BindingTrans(SQL, False)
                    For a As Integer = 0 To Rs.Tables("MyTable").Rows.Count - 1

                        ' Jlh is the saved quantity of this outgoing row, and that amount has to
                        ' be returned to its lots.
                        Dim Jlh As Double = ChangeDotToNothing(Rs.Tables("MyTable").Rows(a)("jumlah"))
                        Dim Sisa As Double
                        Dim Sisa_Negatif As Boolean = False
                        Dim sisa2 As Double = 0
                        ' Unlike the deduction query, emptied lots are not filtered out here,
                        ' because they are the ones that need refilling.
                        SQL = "Select no_faktur, jumlah As JlhBeli, Sisa, urut "
                        SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "kode_stock_owner = '" & SqlText(Rs.Tables("MyTable").Rows(a)("kode_stock_owner")) & "' and "
                        SQL = SQL & "kode_jenis = '" & SqlText(Rs.Tables("MyTable").Rows(a)("kode_jenis")) & "' and "
                        SQL = SQL & "kode_merk = '" & SqlText(Rs.Tables("MyTable").Rows(a)("kode_merk")) & "' and "
                        SQL = SQL & "kode_kategori = '" & SqlText(Rs.Tables("MyTable").Rows(a)("kode_kategori")) & "' and "
                        SQL = SQL & "kode_barang = '" & SqlText(Rs.Tables("MyTable").Rows(a)("kode_barang")) & "' and "
                        SQL = SQL & "kode_modal = '" & SqlText(Rs.Tables("MyTable").Rows(a)("kode_modal")) & "' and "
                        SQL = SQL & "kode_supplier = '" & SqlText(Rs.Tables("MyTable").Rows(a)("kode_supplier")) & "' and "
                        ' nf_pembelian holds the invoice this line drew from when it was saved, so
                        ' the quantity goes back to lots of that invoice only.
                        SQL = SQL & "no_faktur = '" & SqlText(Rs.Tables("MyTable").Rows(a)("nf_pembelian")) & "' "
                        SQL = SQL & "Order by No_Faktur ASC"

                        ' As in the deduction loop, the rows are loaded first, so the refill
                        ' updates do not change the rows being iterated.
                        Using RS2 As DataSet = BindingTrans(SQL, False)
                            With RS2.Tables("MyTable")
                                If .Rows.Count <> 0 Then
                                    For y As Integer = 0 To .Rows.Count - 1
                                        ' Reversing an earlier outgoing line refills lots up to
                                        ' their bought quantity. The used amount is jlhbeli minus
                                        ' sisa. If that is less than what is left to return, the
                                        ' lot goes back to jlhbeli and the difference carries on.
                                        ' Example: returning 5 to a lot of 10 with sisa 8 (2 used)
                                        ' fills it to 10 and leaves 3. A next lot of 6 with sisa 1
                                        ' (5 used) then becomes 4 and the loop stops.
                                        If .Rows(y)("jlhbeli") - .Rows(y)("sisa") < Jlh Then
                                            ' Here sisa2 carries the new balance written below.
                                            ' Setting it to JlhBeli fills the lot completely.
                                            sisa2 = .Rows(y)("jlhbeli")
                                            ' Only the used part of the lot is taken off what
                                            ' remains to return. Example: JlhBeli 10, sisa 8 and
                                            ' Jlh 5 leave Jlh 3.
                                            Jlh = Jlh - (.Rows(y)("jlhbeli") - .Rows(y)("sisa"))
                                            Sisa_Negatif = True
                                        Else
                                            ' The whole remainder fits into this lot. Example:
                                            ' sisa 1 with Jlh 3 becomes 4.
                                            sisa2 = .Rows(y)("sisa") + Jlh
                                            Sisa_Negatif = False
                                        End If

                                        ' Unlike the deduction loop, which writes Sisa, this loop
                                        ' writes sisa2.
                                        SQL = "Update purchase_details set sisa = " & sisa2 & " where "
                                        SQL = SQL & "urut = '" & .Rows(y)("urut") & "'"
                                        ExecuteTrans(SQL, False, -1, "")

                                        ' Once the whole quantity has been returned, the remaining
                                        ' lots are left alone.
                                        If Not Sisa_Negatif Then Exit For
                                    Next
                                Else
                                    ' No lot row exists for that key and invoice, so the quantity
                                    ' cannot be put back. Everything written in this update,
                                    ' including the Barang reversals, is rolled back.
                                    MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Cmd.Transaction.Rollback()
                                    CloseTrans()
                                    Exit Sub
                                End If
                            End With
                        End Using

                    Next
                End Using
                'Proses Update Data
                SQL = "Update Adjustment "
                ' Only the remark and the user are updated. The header date is not rewritten here,
                ' even though the purchase row below uses the current TglAdjust.
                SQL = SQL & "set keterangan = '" & TxtKet.Text.ToUpper.Replace("'", "''") & "', userid = '" & UserID & "' "
                SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "Kode_Adjustment = '" & SqlText(TxtKdAdjust.Text) & "'"
                ' The header row is kept and updated in place, so its key stays the same while its
                ' details are replaced.
                ExecuteTrans(SQL, False, -1, "")

                ' The old detail rows are deleted only now, after the blocks above have read them.
                ' The lines are then inserted fresh from the lists.
                SQL = "Delete From Adjustment_details Where kode_perusahaan = '" & KodePerusahaan & "' and "
                ' Every detail row of this adjustment, incoming and outgoing, is removed and then
                ' rebuilt from the two lists below.
                SQL = SQL & "kode_adjustment = '" & SqlText(TxtKdAdjust.Text) & "'"
                ExecuteTrans(SQL, False, -1, "")
                SQL = SQL & "Delete from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "no_faktur = '" & SqlText(TxtKdAdjust.Text) & "'"
                ' The lots of this adjustment are removed so that the incoming lines can be
                ' recreated with sisa equal to jumlah. The check at the start of the update
                ' refuses to reach this point when any of them had been drawn from.
                ExecuteTrans(SQL, False, -1, "")
                SQL = SQL & "Delete from purchase where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "no_faktur = '" & SqlText(TxtKdAdjust.Text) & "'"
                ' The purchase header is removed so it can be inserted again under the same
                ' no_faktur.
                ExecuteTrans(SQL, False, -1, "")

                ' From here the update repeats the writes of a new save for incoming lines, using
                ' the same column mapping and the same nf_pembelian set to the code.
                For y As Integer = 0 To LMasuk.Items.Count - 1
                    xSplit = LMasuk.Items(y).Text.Split("|"c)

                    SQL = "Insert Into Adjustment_Details (kode_perusahaan,kode_adjustment,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                    SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,harga_beli,harga_jual,total,pembeda,nf_pembelian,tgl_beli)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & _
                                              SqlText(TxtKdAdjust.Text.ToUpper) & "','"
                    SQL = SQL & SqlText(xSplit(0).Trim) & "','" & _
                                SqlText(xSplit(1).Trim) & "','" & _
                                SqlText(xSplit(2).Trim) & "','"
                    SQL = SQL & SqlText(xSplit(3).Trim) & "','" & _
                                SqlText(xSplit(4).Trim) & "','" & _
                                SqlText(xSplit(5).Trim) & "','" & _
                                SqlText(xSplit(6).Trim) & "','"
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(y).SubItems(5).Text) & "','" & _
                                ChangeDotToNothing(LMasuk.Items(y).SubItems(3).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(y).SubItems(4).Text) & "','" & _
                                ChangeDotToNothing(LMasuk.Items(y).SubItems(6).Text) & "','I','"
                    SQL = SQL & SqlText(TxtKdAdjust.Text) & "','" & _
                                SqlText(LMasuk.Items(y).SubItems(7).Text) & "')"

                    ExecuteTrans(SQL, False, -1, "")
                Next

                ' The purchase header is recreated with the code as no_faktur and TglAdjust as its
                ' date, so an edited date on the form moves this row but not the adjustment
                ' header.
                SQL = "Insert Into Purchase (kode_perusahaan,no_faktur,tanggal,kode_supplier,userid,terbilang,flag_ppn,ppn,gtotal,"
                SQL = SQL & "no_faktur_po,lunas,tgl_jt,no_invoice_supplier,tgl_invoice_supplier,tgl_terima_barang,ongkir,flag_ongkir,"
                SQL = SQL & "biaya_promosi,biaya_operasional,biaya_bunga)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & _
                                          SqlText(TxtKdAdjust.Text.ToUpper) & "','"
                SQL = SQL & Format(TglAdjust.Value, "yyyy-MM-dd HH:mm:ss") & "','XX','" & UserID & "','','','0','"
                ' gtotal again comes from TxtSub1 as it stands when the save runs.
                SQL = SQL & ChangeDotToNothing(TxtSub1.Text) & "','','Y',NULL,'',NULL,NULL,'0','','0','0','0')"
                ExecuteTrans(SQL, False, -1, "")

                ' Each incoming line again gives a fresh lot and a stock increase. The earlier
                ' reversal already took the old incoming quantities off Barang.
                For y As Integer = 0 To LMasuk.Items.Count - 1
                    xSplit = LMasuk.Items(y).Text.Split("|"c)
                    SQL = "Insert Into Purchase_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                    SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,harga,"
                    SQL = SQL & "persen_diskon1,nilai_diskon1,persen_diskon2,nilai_diskon2,"
                    SQL = SQL & "persen_diskon3,nilai_diskon3,persen_diskon4,nilai_diskon4,"
                    SQL = SQL & "diskon_nominal,Total,Harga_Jual,sisa,tgl_beli)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & _
                                      SqlText(TxtKdAdjust.Text.ToUpper) & "','"
                    SQL = SQL & SqlText(xSplit(0).Trim) & "','" & _
                                SqlText(xSplit(1).Trim) & "','" & _
                                SqlText(xSplit(2).Trim) & "','" & _
                                SqlText(xSplit(3).Trim) & "','"
                    SQL = SQL & SqlText(xSplit(4).Trim) & "','" & _
                                SqlText(xSplit(5).Trim) & "','" & _
                                SqlText(xSplit(6).Trim) & "','"
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(y).SubItems(5).Text) & "','" & _
                                ChangeDotToNothing(LMasuk.Items(y).SubItems(3).Text) & "','"
                    SQL = SQL & "0','0','0','0','0','0','0','0','0','"
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(y).SubItems(6).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(y).SubItems(4).Text) & "','"
                    ' sisa equals jumlah again, so a later update of this adjustment passes the
                    ' sum(sisa) against sum(jumlah) test until another document draws from these
                    ' lots.
                    SQL = SQL & ChangeDotToNothing(LMasuk.Items(y).SubItems(5).Text) & "','" & _
                                SqlText(LMasuk.Items(y).SubItems(7).Text) & "')"
                    ExecuteTrans(SQL, False, -1, "")

                    ' Combined with the reversal above, the net effect on Barang is the new
                    ' quantity minus the old one. Example: old 5 in and new 8 in gives +3 overall.
                    SQL = "Update Barang set stock = stock + " & ChangeDotToNothing(LMasuk.Items(y).SubItems(5).Text) & " "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and "
                    SQL = SQL & "kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and kode_merk = '" & SqlText(xSplit(2).Trim) & "' and "
                    SQL = SQL & "kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and kode_barang = '" & SqlText(xSplit(4).Trim) & "' and "
                    SQL = SQL & "kode_modal = '" & SqlText(xSplit(5).Trim) & "' and kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                    ExecuteTrans(SQL, False, -1, "")
                Next

                ' The new outgoing lines are applied against the lot balances restored by the
                ' refill loop above, so a line can draw again from the same invoice it used
                ' before.
                For y As Integer = 0 To LKeluar.Items.Count - 1
                    xSplit = LKeluar.Items(y).Text.Split("|"c)
                    SQL = "Insert Into Adjustment_Details (kode_perusahaan,kode_adjustment,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                    SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,harga_beli,harga_jual,total,pembeda,nf_pembelian,tgl_beli)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & _
                                              SqlText(TxtKdAdjust.Text.ToUpper) & "','"
                    SQL = SQL & SqlText(xSplit(0).Trim) & "','" & _
                                SqlText(xSplit(1).Trim) & "','" & _
                                SqlText(xSplit(2).Trim) & "','"
                    SQL = SQL & SqlText(xSplit(3).Trim) & "','" & _
                                SqlText(xSplit(4).Trim) & "','" & _
                                SqlText(xSplit(5).Trim) & "','" & _
                                SqlText(xSplit(6).Trim) & "','"
                    SQL = SQL & ChangeDotToNothing(LKeluar.Items(y).SubItems(5).Text) & "','" & _
                                ChangeDotToNothing(LKeluar.Items(y).SubItems(3).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LKeluar.Items(y).SubItems(4).Text) & "','" & _
                                ChangeDotToNothing(LKeluar.Items(y).SubItems(6).Text) & "','O','"
                    ' SubItems(7) must name an invoice that still has a lot with a nonzero balance
                    ' for this key, or the deduction below rolls the update back.
                    SQL = SQL & SqlText(LKeluar.Items(y).SubItems(7).Text) & "','" & _
                                SqlText(LKeluar.Items(y).SubItems(8).Text) & "')"

                    ExecuteTrans(SQL, False, -1, "")

                    ' This runs after the reversal has added the old outgoing quantities back, so
                    ' the net change is new minus old.
                    SQL = "Update Barang set stock = stock - " & ChangeDotToNothing(LKeluar.Items(y).SubItems(5).Text) & " "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and "
                    SQL = SQL & "kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and kode_merk = '" & SqlText(xSplit(2).Trim) & "' and "
                    SQL = SQL & "kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and kode_barang = '" & SqlText(xSplit(4).Trim) & "' and "
                    SQL = SQL & "kode_modal = '" & SqlText(xSplit(5).Trim) & "' and kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                    ExecuteTrans(SQL, False, -1, "")

                    'Pengurangan data barang keluar ke detail pembelian
                    Dim Jlh As Double = ChangeDotToNothing(LKeluar.Items(y).SubItems(5).Text)
                    ' Same drawing rule as the new path: Sisa holds the new balance of each lot
                    ' touched.
                    Dim Sisa As Double
                    Dim Sisa_Negatif As Boolean = False
                    Dim sisa2 As Double = 0

                    SQL = "Select * from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and "
                    SQL = SQL & "kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and kode_merk = '" & SqlText(xSplit(2).Trim) & "' and "
                    SQL = SQL & "kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and kode_barang = '" & SqlText(xSplit(4).Trim) & "' and "
                    ' Emptied lots are excluded again here. A lot refilled above is visible again
                    ' because its sisa is no longer 0.
                    SQL = SQL & "kode_modal = '" & SqlText(xSplit(5).Trim) & "' and kode_supplier = '" & SqlText(xSplit(6).Trim) & "' and sisa <> 0 and "
                    ' The deduction uses the invoice now on the line, which may differ from the
                    ' one the saved row used.
                    SQL = SQL & "no_faktur = '" & SqlText(LKeluar.Items(y).SubItems(7).Text) & "' "
                    SQL = SQL & "Order by No_Faktur ASC"

                    Using RS As DataSet = BindingTrans(SQL, False)
                        With RS.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                For a As Integer = 0 To .Rows.Count - 1
                                    ' Same branches as the new path: a shorter lot is emptied and
                                    ' the rest carries on, while an equal or larger lot is reduced
                                    ' and the loop stops.
                                    If .Rows(a)("sisa") < Jlh Then
                                        Sisa = 0
                                        Jlh = Jlh - .Rows(a)("Sisa")
                                        sisa2 = .Rows(a)("Sisa")
                                        Sisa_Negatif = True
                                    Else
                                        Sisa = .Rows(a)("Sisa") - Jlh
                                        sisa2 = Jlh
                                        Sisa_Negatif = False
                                    End If
                                    ' The row is addressed by urut only, as in the new path.
                                    SQL = "Update purchase_details set sisa = " & Sisa & " "
                                    SQL = SQL & "Where urut = '" & .Rows(a)("urut") & "'"
                                    ExecuteTrans(SQL, False, -1, "")

                                    If Not Sisa_Negatif Then Exit For
                                Next
                            Else
                                ' The rollback here also undoes the header update, the deleted and
                                ' reinserted details, the recreated purchase rows and every Barang
                                ' change made in this update.
                                MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Cmd.Transaction.Rollback()
                                CloseTrans()
                                Exit Sub
                            End If

                        End With
                    End Using

                Next
                ' On update the existing voucher number is reused: its lines and header are
                ' deleted and rewritten under the same number.
                SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and " & _
                        "ref_no = '" & SqlText(TxtKdAdjust.Text) & "'"
                ' The voucher is found through Ref_No, the code written into the journal header
                ' when the adjustment was first saved.
                Using rs As SqlDataReader = OpenTrans(SQL, False)
                    If rs.Read Then
                        ' If no journal row has this Ref_No, KodeVoucher is not assigned here and
                        ' keeps whatever value it already held.
                        KodeVoucher = rs("kode_voucher")
                    End If
                End Using

                ' Detail lines are deleted before their header, and both are then rewritten under
                ' the same voucher number, so the number stays stable across updates.
                SQL = "Delete from Detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'"
                ExecuteTrans(SQL, False, -1, "")
                SQL = "Delete from Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'"
                ExecuteTrans(SQL, False, -1, "")

                ' The rewritten header takes the current server time, so an update moves the
                ' voucher date to the time of the update.
                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & KodeVoucher & "','" & Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss") & "','"
                SQL = SQL & "ADJUSTMENT STOCK : " & SqlText(TxtKdAdjust.Text.Trim.ToUpper) & "','" & UserID & "','" & SqlText(TxtKdAdjust.Text.Trim.ToUpper) & "','" & xProyek & "')"
                ExecuteTrans(SQL, False, -1, "")

                ' The journal totals are rebuilt from the new list contents exactly as in the new
                ' path, so the voucher reflects only the current lines.
                Dim Total As Double = 0
                If LMasuk.Items.Count > 0 Then
                    For x As Integer = 0 To LMasuk.Items.Count - 1
                        Total = Total + (ChangeDotToNothing(LMasuk.Items(x).SubItems(3).Text) * ChangeDotToNothing(LMasuk.Items(x).SubItems(5).Text))
                    Next
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPersediaan & "','"
                    SQL = SQL & "PERSEDIAAN : " & SqlText(TxtKdAdjust.Text) & "','" & Total & "',0,1)"
                    ExecuteTrans(SQL, False, -1, "")
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KHPP & "','"
                    SQL = SQL & "HPP : " & SqlText(TxtKdAdjust.Text) & "',0,'" & Total & "',1)"
                    ExecuteTrans(SQL, False, -1, "")
                End If

                ' Reset before the outgoing pair, as in the new path.
                Total = 0
                If LKeluar.Items.Count > 0 Then
                    For x As Integer = 0 To LKeluar.Items.Count - 1
                        Total = Total + (ChangeDotToNothing(LKeluar.Items(x).SubItems(3).Text) * ChangeDotToNothing(LKeluar.Items(x).SubItems(5).Text))
                    Next
                    ' HPP is debited and inventory credited with the outgoing total, mirroring the
                    ' new path.
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KHPP & "','"
                    SQL = SQL & "HPP : " & SqlText(TxtKdAdjust.Text) & "','" & Total & "',0,1)"
                    ExecuteTrans(SQL, False, -1, "")
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPersediaan & "','"
                    SQL = SQL & "PERSEDIAAN : " & SqlText(TxtKdAdjust.Text) & "',0,'" & Total & "',1)"
                    ExecuteTrans(SQL, False, -1, "")
                End If
            End If

            ' This is checked after every write and before Commit, so an unbalanced journal undoes
            ' the stock and lot changes as well. CmdHosting is rolled back only when it exists.
            If TidakBalance(TxtKdAdjust.Text) Then
                ' The rollback undoes every write of this save, new or update. The form keeps its
                ' lists, so the user still sees what failed.
                Cmd.Transaction.Rollback()
                ' CmdHosting is rolled back only when it is set.
                If Not CmdHosting Is Nothing Then
                    CmdHosting.Transaction.Rollback()
                End If
                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & vbCr & _
                                "faktur " & TxtKdAdjust.Text & " TIDAK BALANCE." & vbCr & vbCr & _
                                "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & vbCr & _
                                "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' The log line holds sender.ToString, which for the button includes its caption,
                ' so the entry shows whether the save was in new or update mode.
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " TIDAK BALANCE")
                ' CloseTrans runs after the rollback and the message, and then the method leaves
                ' without printing.
                CloseTrans()
                Exit Sub

            End If

            ' For every incoming and outgoing item, three figures must agree before commit:
            ' Barang.stock, the sum of sisa over all its purchase lots, and CekStock at the
            ' current server time. Any difference rolls back the whole save.
            For i As Integer = 0 To LMasuk.Items.Count - 1
                ' Held as Integer, so the stock figures are compared as whole numbers.
                Dim GsasliTrans As Integer = 0
                ' GsasliTrans holds Barang.stock and SsasliTrans the sum of lot balances. Both
                ' stay 0 when the query returns no row.
                Dim SsasliTrans As Integer = 0
                ' The incoming key is split again because xSplit was overwritten during the writes
                ' above.
                xSplit = LMasuk.Items(i).Text.Split("|"c)
                ' The inner join with GROUP BY a.stock gives one row per item. An item without any
                ' purchase lot gives no row, leaving both figures at zero.
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                ' The join requires a lot row for the item. An item with a Barang row but no lot
                ' gives no row, and both figures stay 0.
                SQL = SQL & "From Barang as a inner join purchase_details as b on "
                SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                ' Lots from every invoice of this item are summed, not only those of this
                ' adjustment, so the check covers the item's whole balance.
                SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "a.kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and a.kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and "
                SQL = SQL & "a.kode_merk = '" & SqlText(xSplit(2).Trim) & "' and a.kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and "
                SQL = SQL & "a.kode_barang = '" & SqlText(xSplit(4).Trim) & "' and a.kode_modal = '" & SqlText(xSplit(5).Trim) & "' and "
                SQL = SQL & "a.kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                SQL = SQL & "Group by a.stock"

                ' The read runs inside the transaction and therefore sees the uncommitted writes
                ' of this save.
                Using RS As SqlDataReader = OpenTrans(SQL, False)
                    If RS.Read Then
                        ' CekZERO results are stored in Integer variables, so the comparison below
                        ' is between whole numbers.
                        GsasliTrans = General_Class.CekZERO(RS("stock"))
                        SsasliTrans = General_Class.CekZERO(RS("sisa"))
                    End If
                End Using

                ' Example: stock 12 with lot balances of 5 and 6 gives 12 against 11, and the save
                ' is rolled back.
                If GsasliTrans <> SsasliTrans Then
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
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If

                ' CekStock receives the key and the current server time. Its result must equal
                ' Barang.stock; otherwise the save is rolled back.
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xSplit(5).Trim, _
                            xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> GsasliTrans Then
                    ' The same rollback, message and log pattern as the previous check, with "GS"
                    ' in the text so the log shows which comparison failed.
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
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                End If

                ' CekStock is called a second time with a fresh server time and compared with the
                ' lot total. This is a separate call, not a reuse of the previous result.
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xSplit(5).Trim, _
                            xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> SsasliTrans Then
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
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next

            ' Outgoing items get the same three checks. An item that appears in both lists, or on
            ' several lines, is checked once per line.
            For i As Integer = 0 To LKeluar.Items.Count - 1
                ' Reset for each line, so a missing row leaves 0 instead of the figures of the
                ' previous item.
                Dim GsasliTrans As Integer = 0
                Dim SsasliTrans As Integer = 0
                xSplit = LKeluar.Items(i).Text.Split("|"c)
                ' Same query as for incoming items, using the outgoing line's key.
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL = SQL & "From Barang as a inner join purchase_details as b on "
                SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "a.kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and a.kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and "
                SQL = SQL & "a.kode_merk = '" & SqlText(xSplit(2).Trim) & "' and a.kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and "
                SQL = SQL & "a.kode_barang = '" & SqlText(xSplit(4).Trim) & "' and a.kode_modal = '" & SqlText(xSplit(5).Trim) & "' and "
                SQL = SQL & "a.kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"

                SQL = SQL & "Group by a.stock"

                ' Read inside the transaction, after all lot deductions for this save.
                Using RS As SqlDataReader = OpenTrans(SQL, False)
                    If RS.Read Then
                        GsasliTrans = General_Class.CekZERO(RS("stock"))
                        SsasliTrans = General_Class.CekZERO(RS("sisa"))
                    End If
                End Using

                ' A difference here usually means the outgoing line took more from Barang than its
                ' lots covered. Example: 10 out with lots holding only 6 leaves stock 4 lower than
                ' the lot sum.
                If GsasliTrans <> SsasliTrans Then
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
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If

                ' The comparison of CekStock with Barang.stock is repeated for this outgoing item.
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xSplit(5).Trim, _
                            xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> GsasliTrans Then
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
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                End If

                ' The comparison of CekStock with the lot sum is repeated for this outgoing item.
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xSplit(5).Trim, _
                            xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> SsasliTrans Then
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
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next

            ' Commit comes only after every check. The document is printed after commit, so an
            ' error while printing reaches the Catch with the data already saved.
            Cmd.Transaction.Commit()
            ' Printing runs after Commit and before CloseTrans. Cetak_Faktur reads the header back
            ' with BindingTrans and opens the slip only if the row is found.
            Cetak_Faktur(TxtKdAdjust.Text)
            ' The save's connection is closed only after the slip has been prepared.
            CloseTrans()
            ' Kosong is also what the load handler calls when no adjustment is found, so after a
            ' save the form is in the same state as for an unknown code.
            Kosong()
            ' Focus goes to the remark box first, and the next line then moves it to the report
            ' window.
            TxtKet.Focus()
            ' My.Forms.Print_Form is the default instance, the same one Cetak_Faktur shows, so the
            ' slip window comes to the front.
            My.Forms.Print_Form.Focus()

        Catch ex As Exception
            ' Any exception lands here, including a failed SQL statement, a short key split or an
            ' error while printing. No explicit Rollback is issued in this block; only CloseTrans
            ' is called.
            CloseTrans()
            ' The log line has the same "[!!!]" prefix and sender text as the check failures,
            ' followed by the exception message.
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | ")
            ' Only the exception message is shown, without the adjustment code.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a '...' SQL literal. Convert.ToString
    ''' turns Nothing and DBNull into an empty string, so a null database field becomes ''.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        ' Example: "A'B" becomes "A''B". Nothing and DBNull both give an empty string, so a null
        ' field is written as ''.
        Return Convert.ToString(value).Replace("'", "''")
    End Function
End Class
