Imports System.Data.SqlClient

Partial Public Class Stock_In
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the invoice in one transaction. The button caption picks the mode. On a new save, the
    ''' number is regenerated and the Stock_In, Stock_In_Details, Purchase and Purchase_Details rows
    ''' are inserted, with each quantity added to Barang stock. On an update, the old quantities are
    ''' backed out and the rows rewritten from the list. Every list row is then checked against
    ''' Barang and purchase_details, and any mismatch rolls back. The invoice prints and the form
    ''' clears only after commit.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click

        ' Three checks run before any database work: the invoice number, the supplier and at least
        ' one list row. Each failed check focuses the field to fill.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("No faktur harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        ' The supplier code becomes the kode_supplier of the Stock_In header. It is required
        ' before the header can be written.
        If TxtKdSupplier.Text.Trim.Length = 0 Then
            MessageBox.Show("Supplier harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdSupplier.Focus()
            Exit Sub
        End If

        ' With no list rows, only a header would be written and nothing would reach Barang stock.
        If LvItems.Items.Count = 0 Then
            MessageBox.Show("Item yang dibeli belum diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdBarang.Focus()
            Exit Sub
        End If

        ' Answering No leaves before any connection is opened, so nothing has been numbered or
        ' locked yet.
        Dim x As String = MessageBox.Show("Anda yakin akan simpan . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If x = vbNo Then Exit Sub

        Dim n As String
        Dim terbilang As String
        Dim i As Integer
        Dim j As Integer
        ' k walks the list in the final check. l and m receive that item's Barang stock and its
        ' summed sisa.
        Dim k As Integer
        Dim l As Integer
        Dim m As Integer

        n = ""
        terbilang = ""

        terbilang = General_Class.SayRupiah(Math.Round(ChangeDotToNothing(TxtSubTotal.Text), 0), True)

        ' The numbering and permission lookups run on a plain connection, which is closed before
        ' the transaction opens.
        OpenConn()

        ' The caption is the mode switch. TxtNoFaktur_Leave sets it to "&Update" only after
        ' loading a saved invoice, so "&Simpan" means the invoice is not yet in Stock_In.
        If BtnSimpan.Text = "&Simpan" Then
            ' A new invoice's number is rebuilt at save time from yyMMdd plus "SI" plus
            ' Get_Last_Number's result for that 8-character prefix. Any number shown earlier is
            ' replaced, and the new one is the number saved and printed.
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "SI" & General_Class.Get_Last_Number("Stock_In", "no_faktur", 3, _
                "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "SI")

            KodeVoucher = GetLastNumber(Format(TglFaktur.Value, "yyyyMM"), "JE01", KodePerusahaan)
        Else
            ' An update needs the "UPDATE DATA STOCK IN" grant. On refusal, the connection is
            ' closed here because Exit Sub skips the CloseConn below.
            If Grant_Oto("UPDATE DATA STOCK IN", True) = False Then
                CloseConn()
                Exit Sub
            End If
        End If
        
        ' Closing here means the lookups above are not part of the transaction opened next.
        CloseConn()

        ' Everything from here to the commit runs in one transaction on Cmd. An exception jumps to
        ' the Catch, which closes the transaction and leaves the entered data on screen.
        Try
            OpenConnTrans()
            ' The commit and every rollback below go through this Cmd.Transaction, with
            ' CmdHosting's transaction rolled back too when it is set.
            Cmd.Transaction = Cn.BeginTransaction()

            If BtnSimpan.Text = "&Simpan" Then
                ' The header stores the invoice number upper-cased and the date as yyyy-MM-dd
                ' text. Supplier and remark pass through SqlText after upper-casing.
                SQL = "Insert Into Stock_In (Kode_perusahaan,no_faktur,tanggal,kode_supplier,keterangan,userid)"
                SQL &= "values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','" & _
                            Format(TglFaktur.Value, "yyyy-MM-dd") & "','" & SqlText(TxtKdSupplier.Text.ToUpper) & "','" & _
                            SqlText(TxtKet.Text.Trim.ToUpper) & "','" & _
                            UserID & "')"
                ' The header goes in before its detail rows, which share its company and invoice
                ' number.
                ExecuteTrans(SQL)

                ' One Stock_In_Details row is written per list row. Index 0 is kode_barang, 1 to 6
                ' are kode_stock_owner through kode_supplier, 7 is the buy price, 8 the sell
                ' price, 9 jumlah and 10 total. TxtNoFaktur_Leave builds the list in this same
                ' order.
                For i = 0 To LvItems.Items.Count - 1
                    SQL = "Insert into Stock_In_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                    SQL &= "kode_supplier,kode_barang,jumlah,harga_beli,harga_jual,total)"
                    SQL &= "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(1).Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(2).Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(3).Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(4).Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(5).Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(6).Text.ToUpper & "','" & _
                                     LvItems.Items(i).Text.ToUpper & "'," & _
                                     ChangeDotToNothing(LvItems.Items(i).SubItems(9).Text) & "," & _
                                     ChangeDotToNothing(LvItems.Items(i).SubItems(7).Text) & "," & _
                                     ChangeDotToNothing(LvItems.Items(i).SubItems(8).Text) & "," & _
                                     ChangeDotToNothing(LvItems.Items(i).SubItems(10).Text) & ")"
                    ' Numeric values are written unquoted after ChangeDotToNothing, the same step
                    ' LvItems_DoubleClick applies to the N0-formatted quantity text.
                    ExecuteTrans(SQL)
                Next i

                ' The Purchase header uses 'XX' as supplier, ChangeDotToNothing(0) as ppn and
                ' TxtSubTotal as gtotal. terbilang and flag_ppn are left empty.
                SQL = "Insert Into Purchase (kode_perusahaan,no_faktur,tanggal,kode_supplier,userid,terbilang,flag_ppn,ppn,gtotal,"
                SQL &= "no_faktur_po,lunas,tgl_jt,no_invoice_supplier,tgl_invoice_supplier,tgl_terima_barang,ongkir,flag_ongkir,"
                SQL &= "biaya_promosi,biaya_operasional,biaya_bunga)"
                SQL &= "Values ('" & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','" & _
                        Format(TglFaktur.Value, "yyyy-MM-dd HH:mm:ss") & "','XX','" & _
                        UserID & "','" & "" & "','" & "" & "','" & ChangeDotToNothing(0) & "','"
                ' Values must line up with the column list. After gtotal come no_faktur_po '',
                ' lunas 'Y', tgl_jt NULL, no_invoice_supplier '', both later dates NULL, ongkir
                ' '0', flag_ongkir '' and the three biaya columns '0'.
                SQL &= ChangeDotToNothing(TxtSubTotal.Text) & "','','Y',NULL,'',NULL,NULL,'0','','0','0','0')"
                ' This header is written before its Purchase_Details rows, like Stock_In before
                ' Stock_In_Details.
                ExecuteTrans(SQL)

                ' Each list row is mirrored into Purchase_Details with harga as the buy price and
                ' all eight discount columns plus diskon_nominal as '0'. sisa starts equal to
                ' jumlah, which is the equality the update branch later tests.
                For j = 0 To LvItems.Items.Count - 1
                    SQL = "Insert Into Purchase_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                    SQL &= "kode_barang,kode_modal,kode_supplier,jumlah,harga,"
                    SQL &= "persen_diskon1,nilai_diskon1,persen_diskon2,nilai_diskon2,"
                    SQL &= "persen_diskon3,nilai_diskon3,persen_diskon4,nilai_diskon4,"
                    SQL &= "diskon_nominal,Total,Harga_Jual,sisa)"
                    SQL &= "Values ('" & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','" & _
                            LvItems.Items(j).SubItems(1).Text & "','" & _
                            LvItems.Items(j).SubItems(2).Text & "','" & _
                            LvItems.Items(j).SubItems(3).Text & "','" & _
                            LvItems.Items(j).SubItems(4).Text & "','" & _
                            LvItems.Items(j).Text & "','" & _
                            LvItems.Items(j).SubItems(5).Text & "','" & _
                            LvItems.Items(j).SubItems(6).Text & "','" & _
                            ChangeDotToNothing(LvItems.Items(j).SubItems(9).Text) & "','" & _
                            ChangeDotToNothing(LvItems.Items(j).SubItems(7).Text) & "','"
                    ' There are nine zeros here: persen_diskon1 to 4, nilai_diskon1 to 4 and
                    ' diskon_nominal, in column order.
                    SQL &= "0','0','0','0','0','0','0','0','0','"
                    SQL &= ChangeDotToNothing(LvItems.Items(j).SubItems(10).Text) & "','"
                    SQL &= ChangeDotToNothing(LvItems.Items(j).SubItems(8).Text) & "','"
                    SQL &= ChangeDotToNothing(LvItems.Items(j).SubItems(9).Text) & "')"
                    ExecuteTrans(SQL)

                    'Nambah Stock
                    SQL = "Update Barang set stock = stock + " & ChangeDotToNothing(LvItems.Items(j).SubItems(9).Text) & ", "
                    ' The same Barang row also takes the list's sell price as its harga_jual.
                    SQL &= "harga_jual = '" & ChangeDotToNothing(LvItems.Items(j).SubItems(8).Text) & "' "
                    ' Barang is matched on the company plus all seven list codes. For example,
                    ' stock 5 with quantity 3 becomes 8.
                    SQL &= "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & LvItems.Items(j).SubItems(1).Text & "' and "
                    SQL &= "kode_jenis = '" & LvItems.Items(j).SubItems(2).Text & "' and kode_merk = '" & LvItems.Items(j).SubItems(3).Text & "' and "
                    SQL &= "kode_kategori = '" & LvItems.Items(j).SubItems(4).Text & "' and kode_barang = '" & LvItems.Items(j).Text & "' and "
                    SQL &= "kode_modal = '" & LvItems.Items(j).SubItems(5).Text & "' and kode_supplier = '" & LvItems.Items(j).SubItems(6).Text & "'"
                    ' Stock is raised inside the transaction, so the check after both branches
                    ' sees the new value.
                    ExecuteTrans(SQL)
                Next j
            Else

                ' Summed sisa is compared with summed jumlah for this invoice. They differ once
                ' part of this stock-in has been consumed, and the update is then refused before
                ' anything is changed.
                SQL = "Select sum(sisa) as ss,sum(jumlah) as jlh "
                SQL &= "from purchase_details "
                SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text & "'"
                ' OpenTrans reads inside the open transaction, so these sums come from the rows as
                ' they currently stand.
                Using RdBrg As SqlDataReader = OpenTrans(SQL)
                    If RdBrg.Read Then
                        If RdBrg("ss") <> RdBrg("jlh") Then
                            MessageBox.Show("Stock hasil stock in sudah dipakai," & ControlChars.Cr & _
                                            "update tidak dapat dilakukan..!!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ' The reader is closed before the rollback on Cmd and on CmdHosting
                            ' when set. CloseTrans then releases the connection.
                            RdBrg.Close()
                            Cmd.Transaction.Rollback()
                            If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                            CloseTrans()
                            Exit Sub
                        End If
                    End If
                End Using

                'kembalikan stock ke semula
                SQL = "select * from stock_in_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & _
                        TxtNoFaktur.Text & "'"
                ' Each saved detail's jumlah is subtracted from its Barang row. For example, saved
                ' quantity 3 on stock 8 returns it to 5 before the current list adds its own
                ' quantities.
                Using RdBrg As SqlDataReader = OpenTrans(SQL)
                    Do While RdBrg.Read
                        SQL = "Update Barang set stock = stock - " & RdBrg("jumlah") & " "
                        SQL &= "Where kode_perusahaan = '" & KodePerusahaan & "' "
                        SQL &= "and kode_stock_owner = '" & RdBrg("kode_stock_owner") & "' "
                        SQL &= "and kode_jenis = '" & RdBrg("kode_jenis") & "'"
                        SQL &= "and kode_merk = '" & RdBrg("kode_merk") & "'"
                        SQL &= "and kode_kategori = '" & RdBrg("kode_kategori") & "'"
                        SQL &= "and kode_barang = '" & RdBrg("kode_barang") & "'"
                        SQL &= "and kode_modal = '" & RdBrg("kode_modal") & "'"
                        SQL &= "and kode_supplier = '" & RdBrg("kode_supplier") & "'"
                        ' This runs for each saved row while the reader is still open on the same
                        ' transaction.
                        ExecuteTrans(SQL)
                    Loop
                End Using

                ' The old detail, purchase_details and purchase rows are deleted and then
                ' rewritten from the list. Rows removed from the list vanish, and edited rows take
                ' their new values.
                ExecuteTrans("delete from Stock_In_Details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text & "'")

                ExecuteTrans("delete from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text & "'")

                ' The purchase header goes after its detail rows, the reverse of the insert order.
                ExecuteTrans("delete from purchase where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text & "'")


                ' The Stock_In header stays in place, keeping its no_faktur and tanggal. Only
                ' supplier, remark and userid change.
                SQL = "Update stock_in set kode_supplier = '" & SqlText(TxtKdSupplier.Text.ToUpper) & "',keterangan = '" & SqlText(TxtKet.Text.Trim.ToUpper) & "',"
                SQL &= "userid = '" & UserID & "' "
                SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text & "'"
                ExecuteTrans(SQL)

                ' From here, the update branch repeats the new-save inserts step for step. A
                ' change to any column layout must be made in both branches.
                For i = 0 To LvItems.Items.Count - 1
                    SQL = "Insert into Stock_In_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                    SQL &= "kode_supplier,kode_barang,jumlah,harga_beli,harga_jual,total)"
                    SQL &= "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(1).Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(2).Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(3).Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(4).Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(5).Text.ToUpper & "','" & _
                                     LvItems.Items(i).SubItems(6).Text.ToUpper & "','" & _
                                     LvItems.Items(i).Text.ToUpper & "'," & _
                                     ChangeDotToNothing(LvItems.Items(i).SubItems(9).Text) & "," & _
                                     ChangeDotToNothing(LvItems.Items(i).SubItems(7).Text) & "," & _
                                     ChangeDotToNothing(LvItems.Items(i).SubItems(8).Text) & "," & _
                                     ChangeDotToNothing(LvItems.Items(i).SubItems(10).Text) & ")"
                    ExecuteTrans(SQL)
                Next i

                SQL = "Insert Into Purchase (kode_perusahaan,no_faktur,tanggal,kode_supplier,userid,terbilang,flag_ppn,ppn,gtotal,"
                SQL &= "no_faktur_po,lunas,tgl_jt,no_invoice_supplier,tgl_invoice_supplier,tgl_terima_barang,ongkir,flag_ongkir,"
                SQL &= "biaya_promosi,biaya_operasional,biaya_bunga)"
                SQL &= "Values ('" & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','" & _
                        Format(TglFaktur.Value, "yyyy-MM-dd HH:mm:ss") & "','XX','" & _
                        UserID & "','" & "" & "','" & "" & "','" & ChangeDotToNothing(0) & "','"
                SQL &= ChangeDotToNothing(TxtSubTotal.Text) & "','','Y',NULL,'',NULL,NULL,'0','','0','0','0')"
                ' Purchase is written again with TglFaktur's current value as tanggal.
                ExecuteTrans(SQL)

                For j = 0 To LvItems.Items.Count - 1
                    SQL = "Insert Into Purchase_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                    SQL &= "kode_barang,kode_modal,kode_supplier,jumlah,harga,"
                    SQL &= "persen_diskon1,nilai_diskon1,persen_diskon2,nilai_diskon2,"
                    SQL &= "persen_diskon3,nilai_diskon3,persen_diskon4,nilai_diskon4,"
                    SQL &= "diskon_nominal,Total,Harga_Jual,sisa)"
                    SQL &= "Values ('" & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','" & _
                            LvItems.Items(j).SubItems(1).Text & "','" & _
                            LvItems.Items(j).SubItems(2).Text & "','" & _
                            LvItems.Items(j).SubItems(3).Text & "','" & _
                            LvItems.Items(j).SubItems(4).Text & "','" & _
                            LvItems.Items(j).Text & "','" & _
                            LvItems.Items(j).SubItems(5).Text & "','" & _
                            LvItems.Items(j).SubItems(6).Text & "','" & _
                            ChangeDotToNothing(LvItems.Items(j).SubItems(9).Text) & "','" & _
                            ChangeDotToNothing(LvItems.Items(j).SubItems(7).Text) & "','"
                    SQL &= "0','0','0','0','0','0','0','0','0','"
                    SQL &= ChangeDotToNothing(LvItems.Items(j).SubItems(10).Text) & "','"
                    SQL &= ChangeDotToNothing(LvItems.Items(j).SubItems(8).Text) & "','"
                    SQL &= ChangeDotToNothing(LvItems.Items(j).SubItems(9).Text) & "')"
                    ' sisa is written equal to jumlah again, so the rewritten invoice starts fully
                    ' unconsumed.
                    ExecuteTrans(SQL)

                    'Nambah Stock
                    SQL = "Update Barang set stock = stock + " & ChangeDotToNothing(LvItems.Items(j).SubItems(9).Text) & ", "
                    SQL &= "harga_jual = '" & ChangeDotToNothing(LvItems.Items(j).SubItems(8).Text) & "' "
                    SQL &= "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & LvItems.Items(j).SubItems(1).Text & "' and "
                    SQL &= "kode_jenis = '" & LvItems.Items(j).SubItems(2).Text & "' and kode_merk = '" & LvItems.Items(j).SubItems(3).Text & "' and "
                    SQL &= "kode_kategori = '" & LvItems.Items(j).SubItems(4).Text & "' and kode_barang = '" & LvItems.Items(j).Text & "' and "
                    SQL &= "kode_modal = '" & LvItems.Items(j).SubItems(5).Text & "' and kode_supplier = '" & LvItems.Items(j).SubItems(6).Text & "'"
                    ' Stock goes back up by the current list's quantities, completing the swap of
                    ' old quantities for new.
                    ExecuteTrans(SQL)
                Next j
            End If

            ' After either branch, each list row's Barang.stock is compared with summed sisa
            ' across all purchase_details for the same company and seven codes. This runs inside
            ' the transaction, so the rows just written count. l and m reset to 0, so an item with
            ' no joined row compares 0 with 0.
            For k = 0 To LvItems.Items.Count - 1
                l = 0
                m = 0

                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL &= "From Barang as a inner join purchase_details as b on "
                SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL &= "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL &= "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL &= "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL &= "a.kode_stock_owner = '" & LvItems.Items(k).SubItems(1).Text & "' and a.kode_jenis = '" & LvItems.Items(k).SubItems(2).Text & "' and "
                SQL &= "a.kode_merk = '" & LvItems.Items(k).SubItems(3).Text & "' and a.kode_kategori = '" & LvItems.Items(k).SubItems(4).Text & "' and "
                SQL &= "a.kode_barang = '" & LvItems.Items(k).Text & "' and a.kode_modal = '" & LvItems.Items(k).SubItems(5).Text & "' and "
                SQL &= "a.kode_supplier = '" & LvItems.Items(k).SubItems(6).Text & "'"
                ' With Group by a.stock, only the first row returned is read.
                SQL &= "Group by a.stock"
                Using RdBrg As SqlDataReader = OpenTrans(SQL)
                    If RdBrg.Read Then
                        l = CInt(General_Class.CekZERO(RdBrg("stock")))
                        m = CInt(General_Class.CekZERO(RdBrg("sisa")))
                    End If
                End Using

                ' A stock and sisa mismatch rolls back everything written above, shows the item's
                ' codes, logs the invoice number and leaves. For example, stock 8 against sisa 7
                ' cancels the save even though every statement succeeded.
                If l <> m Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & LvItems.Items(k).SubItems(1).Text & vbCr & _
                                    "KODE JENIS : " & LvItems.Items(k).SubItems(2).Text & vbCr & "KODE MERK : " & LvItems.Items(k).SubItems(3).Text & vbCr & _
                                    "KODE KATEGORI : " & LvItems.Items(k).SubItems(4).Text & vbCr & "KODE BARANG : " & LvItems.Items(k).Text & vbCr & _
                                    "KODE MODAL : " & LvItems.Items(k).SubItems(5).Text & vbCr & "KODE SUPPLIER : " & LvItems.Items(k).SubItems(6).Text & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The log line holds the sender and invoice number, with a tag that differs
                    ' for each of the three checks.
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                Else
                    ' When l equals m, CekStock's figure for the item at the server's current time
                    ' must also equal l, then m. Each call fetches the server time again.
                    If CekStock(KodePerusahaan, LvItems.Items(k).SubItems(1).Text, LvItems.Items(k).SubItems(2).Text,
                                LvItems.Items(k).SubItems(3).Text, LvItems.Items(k).SubItems(4).Text, LvItems.Items(k).Text,
                                LvItems.Items(k).SubItems(5).Text,
                                LvItems.Items(k).SubItems(6).Text, CDate(Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss"))) <> l Then
                        ' The rollback comes before the modal message, so the transaction is
                        ' finished while the dialog waits.
                        Cmd.Transaction.Rollback()
                        If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                        MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & LvItems.Items(k).SubItems(1).Text & vbCr & _
                                        "KODE JENIS : " & LvItems.Items(k).SubItems(2).Text & vbCr & "KODE MERK : " & LvItems.Items(k).SubItems(3).Text & vbCr & _
                                        "KODE KATEGORI : " & LvItems.Items(k).SubItems(4).Text & vbCr & "KODE BARANG : " & LvItems.Items(k).Text & vbCr & _
                                        "KODE MODAL : " & LvItems.Items(k).SubItems(5).Text & vbCr & "KODE SUPPLIER : " & LvItems.Items(k).SubItems(6).Text & vbCr & vbCr & _
                                        "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' The same log pattern as the first check, with its own tag.
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                        CloseTrans()
                        Exit Sub
                    End If

                    If CekStock(KodePerusahaan, LvItems.Items(k).SubItems(1).Text, LvItems.Items(k).SubItems(2).Text,
                                LvItems.Items(k).SubItems(3).Text, LvItems.Items(k).SubItems(4).Text, LvItems.Items(k).Text,
                                LvItems.Items(k).SubItems(5).Text,
                                LvItems.Items(k).SubItems(6).Text, CDate(Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss"))) <> m Then
                        ' This is the third check. Any failure in the loop undoes the whole
                        ' invoice, not just the failing item.
                        Cmd.Transaction.Rollback()
                        If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                        MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & LvItems.Items(k).SubItems(1).Text & vbCr & _
                                        "KODE JENIS : " & LvItems.Items(k).SubItems(2).Text & vbCr & "KODE MERK : " & LvItems.Items(k).SubItems(3).Text & vbCr & _
                                        "KODE KATEGORI : " & LvItems.Items(k).SubItems(4).Text & vbCr & "KODE BARANG : " & LvItems.Items(k).Text & vbCr & _
                                        "KODE MODAL : " & LvItems.Items(k).SubItems(5).Text & vbCr & "KODE SUPPLIER : " & LvItems.Items(k).SubItems(6).Text & vbCr & vbCr & _
                                        "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' The tag here marks the third check.
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                        CloseTrans()
                        Exit Sub
                    End If
                End If
            Next k

            ' The commit is reached only when every list row passed all three checks.
            Cmd.Transaction.Commit()

            ' Printing comes after the commit, so Cetak_Faktur's lookup finds the saved invoice
            ' and does not exit without printing.
            Cetak_Faktur()

            ' CloseTrans runs after printing, on the success path only. The Catch has its own
            ' call.
            CloseTrans()
        Catch ex As Exception
            ' On an exception the handler leaves before Kosong, so the fields and list stay filled
            ' for another try.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        ' Only a completed save reaches here. The fields are cleared, entry restarts at the
        ' supplier, and the print window is brought forward.
        Kosong()
        TxtKdSupplier.Focus()
        My.Forms.Print_Form.Focus()
    End Sub

End Class
