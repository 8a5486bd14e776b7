Imports System.Data.SqlClient

Partial Public Class Retur_Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the sales-return form, either as a new return (button caption "&amp;Simpan") or as an
    ''' edit of an existing one ("&amp;Update"). The order is: field checks, confirmation, then a
    ''' quantity check against purchases outside any transaction. After that, one transaction writes
    ''' the header, details, stock, purchase remainders and journal, verifies balance and stock
    ''' consistency, and commits before printing. Every Exit Sub after a failed check skips the
    ''' Kosong reset at the end, so the form keeps its entries for correction.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' Required fields are checked in turn. The first one that is empty after trimming gets a
        ' warning and focus, and nothing is written.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("No faktur harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoFaktur.Focus()
            Exit Sub
        End If
        If TxtKdCust.Text.Trim.Length = 0 Then
            MessageBox.Show("Customer harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdCust.Focus()
            Exit Sub
        End If
        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKet.Focus()
            Exit Sub
        End If
        If TxtNoFak.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur jual harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoFak.Focus()
            Exit Sub
        End If
        ' An empty item list is rejected, and focus goes to the item code box so an item can be
        ' entered.
        If LvItems.Items.Count = 0 Then
            MessageBox.Show("Item yang diretur belum diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdBarang.Focus()
            Exit Sub
        End If
        ' Editing an existing return needs Grant_Oto to grant the named permission, and a False
        ' result ends the save here. New saves need no grant.
        If Me.BtnSimpan.Text = "&Update" Then
            If Grant_Oto("UPDATE DATA RETUR PENJUALAN", True) = False Then Exit Sub
        End If
        ' Most of these are reused as loop indexes across separate sections. Str first holds the
        ' dialog answer and later collects the codes of items that fail a check.
        Dim vFlgPPn As String
        Dim vTerbilang As String
        Dim Nci As Integer
        Dim Nk As Integer
        Dim i As Integer
        Dim HrgBeli As Double
        Dim HrgBeliNet As Double
        Dim qty As Double
        Dim n As Integer
        Dim qty2 As Integer
        Dim FlagBanding As Boolean
        Dim SisaBeli As Double
        Dim Sisa As Double
        Dim NBeli As Integer
        Dim NumRetur As Integer
        Dim p As Integer
        Dim u As Integer
        Dim Str As String
        Dim GS As Integer
        Dim SS As Integer

        ' The dialog result is stored as a String and compared with vbNo. Any other answer
        ' continues the save.
        Str = MessageBox.Show("Anda yakin akan simpan . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Str = vbNo Then Exit Sub

        vFlgPPn = ""
        vTerbilang = ""
        ' The PPN flag is stored as "Y" when the tax box is ticked and "T" otherwise, in both the
        ' insert and the update path.
        If ChkPPn.Checked = True Then
            vFlgPPn = "Y"
        Else
            vFlgPPn = "T"
        End If
        ' The grand total is rounded to whole units before SayRupiah turns it into the words
        ' stored as terbilang.
        vTerbilang = General_Class.SayRupiah(Math.Round(ChangeDotToNothing(TxtGrandTotal.Text), 0), True)

        ' This plain connection serves only the voucher lookup and the purchase-quantity check
        ' below. It is closed before the transaction opens.
        OpenConn()

        If Me.BtnSimpan.Text = "&Simpan" Then
            ' A new return number is six date digits from TglFaktur, plus "RJ", plus the part
            ' Get_Last_Number returns. That call is given width 3 and counts rows of this company
            ' whose first eight characters match the same prefix. The voucher number is drawn from
            ' the month of TglFaktur and the "JE01" series.
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "RJ" & General_Class.Get_Last_Number("retur_penjualan", "no_retur_jual", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_retur_jual,8)", Format(TglFaktur.Value, "yyMMdd") & "RJ")
            KodeVoucher = GetLastNumber(Format(TglFaktur.Value, "yyyyMM"), "JE01", KodePerusahaan)
        Else
            ' In update mode the return number already exists. The voucher of the journal whose
            ' Ref_No is this number is read here, so the rebuilt journal keeps the same voucher.
            Using DrFind As SqlDataReader = Open("select kode_voucher From Jurnal Where kode_perusahaan = '" & KodePerusahaan & "' and Ref_No = '" & TxtNoFaktur.Text & "'", False)
                If DrFind.Read Then
                    KodeVoucher = DrFind("kode_voucher")
                End If
            End Using
        End If

        Str = ""
        ' Pre-check for each list item: the returned quantity, added to what is already returned
        ' on that item's purchases, must not exceed the purchased quantity. The right outer join
        ' to barang keeps a row even when the item has no purchase lines, and isnull turns both
        ' sums into 0 in that case.
        For i = 0 To LvItems.Items.Count - 1
            SQL = "Select isnull(sum(purchase_details.sisa),0) as sisa, isnull(sum(purchase_details.jumlah),0) as jlh, "
            SQL += "barang.kode_stock_owner, barang.kode_jenis, barang.kode_merk, barang.kode_kategori, "
            SQL += "barang.kode_barang, barang.kode_modal, barang.kode_supplier "
            SQL += "from purchase_details right outer join barang on "
            SQL += "purchase_details.kode_perusahaan = barang.kode_perusahaan and "
            SQL += "purchase_details.kode_stock_owner = barang.kode_stock_owner and "
            SQL += "purchase_details.kode_jenis = barang.kode_jenis and "
            SQL += "purchase_details.kode_merk = barang.kode_merk and "
            SQL += "purchase_details.kode_kategori = barang.kode_kategori and "
            SQL += "purchase_details.kode_barang = barang.kode_barang and "
            SQL += "purchase_details.kode_modal = barang.kode_modal and "
            SQL += "purchase_details.kode_supplier = barang.kode_supplier "
            SQL += "where barang.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL += "barang.kode_stock_owner = '" & LvItems.Items(i).SubItems(1).Text & "' and "
            SQL += "barang.kode_jenis = '" & LvItems.Items(i).SubItems(2).Text & "' and "
            SQL += "barang.kode_merk = '" & LvItems.Items(i).SubItems(3).Text & "' and "
            SQL += "barang.kode_kategori = '" & LvItems.Items(i).SubItems(4).Text & "' and "
            SQL += "barang.kode_barang = '" & LvItems.Items(i).Text & "' and "
            SQL += "barang.kode_modal = '" & LvItems.Items(i).SubItems(5).Text & "' and "
            SQL += "barang.kode_supplier = '" & LvItems.Items(i).SubItems(6).Text & "' "
            SQL += "group by barang.kode_stock_owner, barang.kode_jenis, barang.kode_merk, barang.kode_kategori, "
            SQL += "barang.kode_barang, barang.kode_modal, barang.kode_supplier "
            ' Grouping on the full item key yields at most one row, so a single Read is enough.
            Using DrFind As SqlDataReader = Open(SQL, False)
                If DrFind.Read Then
                    ' qty2 is the quantity this return already held for the item before editing.
                    ' It is found in LDummy by all seven key parts and stays 0 when nothing
                    ' matches, as for a new return.
                    qty2 = 0
                    For n = 0 To LDummy.Items.Count - 1
                        If DrFind("kode_stock_owner") = LDummy.Items(n).Text And _
                        DrFind("kode_jenis") = LDummy.Items(n).SubItems(1).Text And _
                        DrFind("kode_merk") = LDummy.Items(n).SubItems(2).Text And _
                        DrFind("kode_kategori") = LDummy.Items(n).SubItems(3).Text And _
                        DrFind("kode_Barang") = LDummy.Items(n).SubItems(6).Text And _
                        DrFind("kode_modal") = LDummy.Items(n).SubItems(4).Text And _
                        DrFind("kode_supplier") = LDummy.Items(n).SubItems(5).Text Then
                            ' LDummy columns are: Text stock owner, 1 jenis, 2 merk, 3 kategori, 4
                            ' modal, 5 supplier, 6 barang, 7 quantity, 8 the purchase invoice the
                            ' quantity was recorded against.
                            qty2 = ChangeDotToNothing(LDummy.Items(n).SubItems(7).Text)
                            Exit For
                        End If
                    Next
                    ' The old quantity is removed from sisa, the new quantity is added, and the
                    ' result is compared with the purchased total. Example: jlh 20, sisa 15, old 3
                    ' and new 10 give 12 + 10 = 22 > 20, so the item code is listed.
                    If (DrFind("sisa") - qty2) + ChangeDotToNothing(LvItems.Items(i).SubItems(8).Text) > DrFind("jlh") Then
                        Str += (DrFind("kode_barang") & Chr(13))
                    End If
                End If
            End Using
        Next

        ' All offending item codes are shown together in one message, and the save stops before
        ' anything is written.
        If Str <> "" Then
            MessageBox.Show("Barang yang anda simpan jumlahnya melebihi pembelian . . " & Chr(13) & Str, _
            Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The connection opened before the loop is closed on this exit as well as on the
            ' normal path just below.
            CloseConn()
            Exit Sub
        End If

        CloseConn()

        ' HrgBeli collects the purchase value of the returned goods for the inventory and
        ' cost-of-sales journal lines. It must start at zero because both branches add to it with
        ' +=.
        HrgBeliNet = 0
        HrgBeli = 0

        Try
            ' From here every write goes through Cmd under one transaction. A rollback, or an
            ' exception before Commit, therefore leaves none of the writes applied.
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            If Me.BtnSimpan.Text = "&Simpan" Then

                ' In the header insert, flag_pakai starts as 'T' and tgl_input uses the local
                ' clock. The typed text fields pass through SqlText so that embedded quotes are
                ' doubled.
                SQL = "Insert Into Retur_Penjualan (Kode_perusahaan,no_retur_jual,Tanggal,kode_kategori,kode_customer,"
                SQL += "keterangan,userid,terbilang,flag_pakai,flag_ppn,ppn,gtotal,tgl_input,no_faktur_jual) values('"
                SQL += KodePerusahaan & "','" & SqlText(TxtNoFaktur.Text.ToUpper) & "','"
                SQL += Format(TglFaktur.Value, "yyyy-MM-dd") & "','" & SqlText(TxtKategori.Text) & "','"
                SQL += SqlText(TxtKdCust.Text.ToUpper) & "','" & SqlText(TxtKet.Text.ToUpper) & "','"
                SQL += UserID & "','" & vTerbilang & "','T','" & vFlgPPn & "','"
                SQL += ChangeDotToNothing(TxtPPn.Text) & "','" & ChangeDotToNothing(TxtGrandTotal.Text) & "','"
                SQL += Format(Now, "yyyy-MM-dd HH:mm:ss") & "','" & SqlText(TxtNoFak.Text.Trim.ToUpper) & "')"
                ExecuteTrans(SQL, False, -1, "")

                ' For each item, the detail row is inserted and then the returned quantity is
                ' added back to that item's stock in barang.
                For Nci = 0 To LvItems.Items.Count - 1
                    ' The unit purchase price comes from the item's modal code (SubItems(5)).
                    ' Enkripsi with EncryptKey produces text that Val reads as a number, and
                    ' HrgBeli gains that price times the quantity. Example: 2 units at 1500 add
                    ' 3000.
                    HrgBeliNet = Val(Enkripsi(EncryptKey, LvItems.Items(Nci).SubItems(5).Text.ToUpper))
                    HrgBeli += HrgBeliNet * ChangeDotToNothing(LvItems.Items(Nci).SubItems(8).Text)

                    ' List columns map as follows. Item text is kode_barang. SubItems 1 to 6 are
                    ' stock owner, jenis, merk, kategori, modal and supplier; 7 is the price, 8
                    ' the quantity and 9 the line total. 10, 12, 14 and 16 are the four discount
                    ' percentages (passed through ChangeCommaToDot), and 11, 13, 15 and 17 the
                    ' matching amounts. 18 is the nominal discount and 19 the purchase invoice
                    ' number.
                    SQL = "Insert into retur_penjualan_details (kode_perusahaan,no_retur_jual,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                    SQL += "kode_supplier,kode_barang,jumlah,harga,persen_diskon1,persen_diskon2,persen_diskon3,persen_diskon4,"
                    SQL += "Nilai_Diskon1,Nilai_Diskon2,Nilai_Diskon3,Nilai_Diskon4,Diskon_Nominal,total,harga_beli,NF_Pembelian)"
                    SQL += "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','"
                    SQL += LvItems.Items(Nci).SubItems(1).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nci).SubItems(2).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nci).SubItems(3).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nci).SubItems(4).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nci).SubItems(5).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nci).SubItems(6).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nci).Text.ToUpper & "',"
                    SQL += ChangeDotToNothing(LvItems.Items(Nci).SubItems(8).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nci).SubItems(7).Text) & ","
                    SQL += ChangeCommaToDot(LvItems.Items(Nci).SubItems(10).Text) & ","
                    SQL += ChangeCommaToDot(LvItems.Items(Nci).SubItems(12).Text) & ","
                    SQL += ChangeCommaToDot(LvItems.Items(Nci).SubItems(14).Text) & ","
                    SQL += ChangeCommaToDot(LvItems.Items(Nci).SubItems(16).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nci).SubItems(11).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nci).SubItems(13).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nci).SubItems(15).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nci).SubItems(17).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nci).SubItems(18).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nci).SubItems(9).Text) & ","
                    ' harga_beli stores the unit price computed above, and NF_Pembelian stores the
                    ' purchase invoice from column 19 without case change.
                    SQL += HrgBeliNet & ",'" & LvItems.Items(Nci).SubItems(19).Text & "')"
                    ExecuteTrans(SQL, False, -1, "")

                    ' Stock is incremented in place rather than overwritten. The barang row is
                    ' matched on company plus all seven key parts.
                    SQL = "Update Barang set stock = stock + " & ChangeDotToNothing(LvItems.Items(Nci).SubItems(8).Text) & " "
                    SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL += "kode_stock_owner = '" & LvItems.Items(Nci).SubItems(1).Text & "' and "
                    SQL += "kode_jenis = '" & LvItems.Items(Nci).SubItems(2).Text & "' and "
                    SQL += "kode_merk = '" & LvItems.Items(Nci).SubItems(3).Text & "' and "
                    SQL += "kode_kategori = '" & LvItems.Items(Nci).SubItems(4).Text & "' and "
                    SQL += "kode_modal = '" & LvItems.Items(Nci).SubItems(5).Text & "' and "
                    SQL += "kode_supplier = '" & LvItems.Items(Nci).SubItems(6).Text & "' and "
                    SQL += "kode_barang = '" & LvItems.Items(Nci).Text & "'"
                    ExecuteTrans(SQL, False, -1, "")
                Next

                '==============
                'UPDATE SISA PADA PEMBELIAN (YANG DIRETUR)
                '==============
                SQL = "select * from retur_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_jual = '" & TxtNoFaktur.Text & "'"
                ' The detail rows just inserted are read back inside the same transaction. Each
                ' row's quantity is then spread over purchase lines of the same item to raise
                ' their sisa again.
                Using DsMstr As DataSet = BindingTrans(SQL, False)
                    For i = 0 To DsMstr.Tables("MyTable").Rows.Count - 1
                        qty = DsMstr.Tables("MyTable").Rows(i).Item("jumlah")
                        FlagBanding = False
                        Sisa = 0
                        ' Only purchase lines whose sisa differs from jumlah are candidates. They
                        ' are taken in ascending invoice-number order, so lower-numbered invoices
                        ' are restored first.
                        SQL = "Select no_faktur, jumlah As JlhBeli, Sisa, urut "
                        SQL += "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL += "kode_stock_owner = '" & DsMstr.Tables("MyTable").Rows(i).Item("kode_stock_owner") & "' and "
                        SQL += "kode_jenis = '" & DsMstr.Tables("MyTable").Rows(i).Item("kode_jenis") & "' and "
                        SQL += "kode_merk = '" & DsMstr.Tables("MyTable").Rows(i).Item("kode_merk") & "' and "
                        SQL += "kode_kategori = '" & DsMstr.Tables("MyTable").Rows(i).Item("kode_kategori") & "' and "
                        SQL += "kode_modal = '" & DsMstr.Tables("MyTable").Rows(i).Item("kode_modal") & "' and "
                        SQL += "kode_supplier = '" & DsMstr.Tables("MyTable").Rows(i).Item("kode_supplier") & "' and "
                        SQL += "kode_barang = '" & DsMstr.Tables("MyTable").Rows(i).Item("kode_barang") & "' and Sisa <> Jumlah "
                        SQL += "Order by No_Faktur ASC"
                        Using DsBeli As DataSet = BindingTrans(SQL, False)
                            With DsBeli.Tables("MyTable")
                                If .Rows.Count <> 0 Then
                                    For NBeli = 0 To .Rows.Count - 1
                                        ' Room = jlhbeli - sisa is how much can still be given
                                        ' back to a line. If the room is smaller than what is left
                                        ' of qty, the line is filled to jlhbeli and the rest
                                        ' carries on; otherwise sisa rises by qty and the loop
                                        ' stops. Example: qty 8 against line A (jumlah 10, sisa 4,
                                        ' room 6) makes A 10 and leaves 2; line B (jumlah 5, sisa
                                        ' 3, room 2) then becomes 5 and the loop ends.
                                        If .Rows(NBeli).Item("jlhbeli") - .Rows(NBeli).Item("sisa") < qty Then
                                            SisaBeli = .Rows(NBeli).Item("jlhbeli")
                                            qty = qty - (.Rows(NBeli).Item("jlhbeli") - .Rows(NBeli).Item("sisa"))
                                            FlagBanding = True
                                        Else
                                            SisaBeli = .Rows(NBeli).Item("sisa") + qty
                                            FlagBanding = False
                                        End If
                                        ' Each purchase line is updated by its urut value alone.
                                        SQL = "Update purchase_details set sisa = " & SisaBeli & " where "
                                        SQL += "urut = '" & .Rows(NBeli).Item("urut") & "'"
                                        ExecuteTrans(SQL, False, -1, "")
                                        If FlagBanding = False Then
                                            Exit For
                                        End If
                                    Next
                                End If
                            End With
                        End Using
                    Next
                End Using

                '=============
                'INSERT DATA JURNAL DAN DETAIL_JURNAL
                '=============
                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                ' The journal header uses the voucher obtained earlier, the server time read
                ' inside the transaction, the return number as Ref_No, and xProyek as the project
                ' code.
                SQL += "Values('" & KodePerusahaan & "','" & KodeVoucher & "','"
                SQL += Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss") & "','"
                SQL += "RETUR PENJUALAN : " & TxtNoFaktur.Text.ToUpper & "','" & UserID
                SQL += "','" & TxtNoFaktur.Text.ToUpper & "','" & xProyek & "')"
                ExecuteTrans(SQL, False, -1, "")

                '=============
                'INSERT DATA KE AKUN PERSEDIAAN (DEBET)
                '=============
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                ' The four detail lines balance by construction. The inventory debit equals the
                ' cost-of-sales credit (both HrgBeli), and the sales-return debit equals the
                ' receivable credit (both the grand total). All four use page number 1.
                SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPersediaan & "','"
                SQL += "PERSEDIAAN|" & TxtNoFaktur.Text.ToUpper & "','" & HrgBeli & "',0,1)"
                ExecuteTrans(SQL, False, -1, "")

                '=============
                'INSERT DATA KE AKUN HPP (KREDIT)
                '=============
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KHPP & "','"
                SQL += "HPP|" & TxtNoFaktur.Text & "',0,'" & HrgBeli & "',1)"
                ExecuteTrans(SQL, False, -1, "")

                '=============
                'INSERT DATA KE AKUN RETUR PENJUALAN (DEBET)
                '=============
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                ' The sales-return debit is the grand total, converted with ChangeDotToNothing
                ' like the other amounts taken from the form.
                SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KReturPenjualan & "','"
                SQL += "RETUR PENJUALAN|" & TxtNoFaktur.Text.ToUpper & "','" & ChangeDotToNothing(TxtGrandTotal.Text) & "',0,1)"
                ExecuteTrans(SQL, False, -1, "")

                '============
                'INSERT DATA KE AKUN PIUTANG
                '============
                xSplit = TxtKA.Text.Split("|")
                ' Only the trimmed text before the first "|" in TxtKA is used as the receivable
                ' account code. Without a "|", the whole text is used.
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & xSplit(0).Trim & "','"
                SQL += "PIUTANG|" & TxtNoFaktur.Text & "',0,'" & ChangeDotToNothing(TxtGrandTotal.Text) & "',1)"
                ExecuteTrans(SQL, False, -1, "")
            Else
                '=======================
                'CEK STOCK YANG DINEGATIVEKAN, UNTUK UPDATE
                '=======================
                Str = ""
                ' Update mode first checks, inside the transaction, that replacing the old
                ' quantity with the new one cannot push stock below zero. The test is stock minus
                ' the old quantity from LDummy plus the new quantity. Example: stock 2, old 5 and
                ' new 1 give -2, so the item is listed.
                For u = 0 To LvItems.Items.Count - 1
                    SQL = "Select * from barang where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL += "kode_stock_owner = '" & LvItems.Items(u).SubItems(1).Text & "' and "
                    SQL += "kode_jenis = '" & LvItems.Items(u).SubItems(2).Text & "' and "
                    SQL += "kode_merk = '" & LvItems.Items(u).SubItems(3).Text & "' and "
                    SQL += "kode_kategori = '" & LvItems.Items(u).SubItems(4).Text & "' and "
                    SQL += "kode_modal = '" & LvItems.Items(u).SubItems(5).Text & "' and "
                    SQL += "kode_supplier = '" & LvItems.Items(u).SubItems(6).Text & "' and "
                    SQL += "kode_barang = '" & LvItems.Items(u).Text & "'"
                    Using DrFind As SqlDataReader = OpenTrans(SQL, False)
                        If DrFind.Read Then
                            qty2 = 0
                            For p = 0 To LDummy.Items.Count - 1
                                If DrFind("kode_stock_owner") = LDummy.Items(p).Text And _
                                DrFind("kode_jenis") = LDummy.Items(p).SubItems(1).Text And _
                                DrFind("kode_merk") = LDummy.Items(p).SubItems(2).Text And _
                                DrFind("kode_kategori") = LDummy.Items(p).SubItems(3).Text And _
                                DrFind("kode_modal") = LDummy.Items(p).SubItems(4).Text And _
                                DrFind("kode_supplier") = LDummy.Items(p).SubItems(5).Text And _
                                DrFind("kode_barang") = LDummy.Items(p).SubItems(6).Text Then
                                    qty2 = ChangeDotToNothing(LDummy.Items(p).SubItems(7).Text)
                                    Exit For
                                End If
                            Next
                            If (DrFind("stock") - qty2) + LvItems.Items(u).SubItems(8).Text < 0 Then
                                Str += (DrFind("kode_barang") & Chr(13))
                            End If
                        End If
                    End Using
                Next
                ' No write has happened yet in this branch, so closing the transaction here leaves
                ' the data as it was.
                If Str <> "" Then
                    MessageBox.Show("Barang yang anda update akan menyebabkan stock negatif . . " & Chr(13) & Str, _
                    Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    CloseTrans()
                    Exit Sub
                End If

                '================
                'UPDATE DATA RETUR PENJUALAN
                '================
                SQL = "Update Retur_Penjualan set kode_kategori = '" & SqlText(TxtKategori.Text) & "', "
                ' The header is updated in place. no_retur_jual and Tanggal stay as stored, and
                ' tgl_update records the local time.
                SQL += "kode_customer = '" & SqlText(TxtKdCust.Text.ToUpper) & "',"
                SQL += "keterangan = '" & SqlText(TxtKet.Text.ToUpper) & "', "
                SQL += "userid = '" & UserID & "',"
                SQL += "Terbilang = '" & vTerbilang & "',"
                SQL += "Flag_PPN = '" & vFlgPPn & "',"
                SQL += "ppn = '" & ChangeDotToNothing(TxtPPn.Text) & "',"
                SQL += "gtotal = '" & ChangeDotToNothing(TxtGrandTotal.Text) & "', "
                SQL += "tgl_update = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "',"
                SQL += "no_faktur_jual = '" & SqlText(TxtNoFak.Text.Trim.ToUpper) & "' "
                SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL += "no_retur_jual = '" & SqlText(TxtNoFaktur.Text) & "'"
                ExecuteTrans(SQL, False, -1, "")

                '===============
                'KURANGI STOCK & UPDATE SISA purchase_Details (UPDATE)
                '===============
                For Nk = 0 To LDummy.Items.Count - 1
                    ' This step reverses the previously saved version held in LDummy. Each row's
                    ' quantity is taken back out of stock, then out of the sisa of the purchase
                    ' invoice it was recorded against (SubItems(8)).
                    SQL = "Update Barang set stock = stock - " & LDummy.Items(Nk).SubItems(7).Text & " "
                    SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL += "kode_stock_owner = '" & LDummy.Items(Nk).Text & "' and "
                    SQL += "kode_jenis = '" & LDummy.Items(Nk).SubItems(1).Text & "' and "
                    SQL += "kode_merk = '" & LDummy.Items(Nk).SubItems(2).Text & "' and "
                    SQL += "kode_kategori = '" & LDummy.Items(Nk).SubItems(3).Text & "' and "
                    SQL += "kode_modal = '" & LDummy.Items(Nk).SubItems(4).Text & "' and "
                    SQL += "kode_supplier = '" & LDummy.Items(Nk).SubItems(5).Text & "' and "
                    SQL += "kode_barang = '" & LDummy.Items(Nk).SubItems(6).Text & "'"
                    ExecuteTrans(SQL, False, -1, "")

                    '=================
                    'UPDATE INPUT SISA PURCHASE_DETAILS UNTUK BARANG YANG DIRETUR
                    '=================
                    qty = ChangeDotToNothing(LDummy.Items(Nk).SubItems(7).Text)
                    FlagBanding = False
                    Sisa = 0
                    SQL = "Select * from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL += "kode_stock_owner = '" & LDummy.Items(Nk).Text & "' and "
                    SQL += "kode_jenis = '" & LDummy.Items(Nk).SubItems(1).Text & "' and "
                    SQL += "kode_merk = '" & LDummy.Items(Nk).SubItems(2).Text & "' and "
                    SQL += "kode_kategori = '" & LDummy.Items(Nk).SubItems(3).Text & "' and "
                    SQL += "kode_modal = '" & LDummy.Items(Nk).SubItems(4).Text & "' and "
                    SQL += "kode_supplier = '" & LDummy.Items(Nk).SubItems(5).Text & "' and "
                    SQL += "kode_barang = '" & LDummy.Items(Nk).SubItems(6).Text & "' and "
                    SQL += "no_faktur = '" & LDummy.Items(Nk).SubItems(8).Text & "'"
                    Using DsMstr As DataSet = BindingTrans(SQL, False)
                        With DsMstr.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                For n = 0 To .Rows.Count - 1
                                    ' This loop lowers sisa, mirroring the loop that raises it.
                                    ' When a line's sisa is below what is left of qty, it drops to
                                    ' 0 and the remainder moves on; otherwise sisa falls by qty
                                    ' and the loop stops. Example: qty 7 over lines with sisa 5
                                    ' and 4 gives 0, then 4 - 2 = 2.
                                    If .Rows(n).Item("sisa") < qty Then
                                        SisaBeli = 0
                                        qty = qty - .Rows(n).Item("Sisa")
                                        Sisa = .Rows(n).Item("Sisa")
                                        FlagBanding = True
                                    Else
                                        SisaBeli = .Rows(n).Item("Sisa") - qty
                                        Sisa = qty
                                        FlagBanding = False
                                    End If
                                    SQL = "Update purchase_details set sisa = " & SisaBeli & " "
                                    SQL += "Where urut = '" & .Rows(n).Item("urut") & "'"
                                    ExecuteTrans(SQL, False, -1, "")
                                    If FlagBanding = False Then Exit For
                                Next
                            End If
                        End With
                    End Using
                Next

                '==============
                'HAPUS DETAIL RETUR
                '==============
                ExecuteTrans("delete from retur_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_jual = '" & TxtNoFaktur.Text.ToUpper & "'", False, -1, "")

                '===========
                'SIMPAN PADA DETAIL
                '===========
                For Nk = 0 To LvItems.Items.Count - 1
                    HrgBeliNet = Val(Enkripsi(EncryptKey, LvItems.Items(Nk).SubItems(5).Text.ToUpper))
                    HrgBeli += HrgBeliNet * ChangeDotToNothing(LvItems.Items(Nk).SubItems(8).Text)

                    SQL = "Insert into retur_penjualan_details (kode_perusahaan,no_retur_jual,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                    SQL += "kode_supplier,kode_barang,jumlah,harga,persen_diskon1,persen_diskon2,persen_diskon3,persen_diskon4,"
                    SQL += "Nilai_Diskon1,Nilai_Diskon2,Nilai_Diskon3,Nilai_Diskon4,Diskon_Nominal,total,harga_beli,nf_pembelian)"
                    SQL += "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','"
                    SQL += LvItems.Items(Nk).SubItems(1).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nk).SubItems(2).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nk).SubItems(3).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nk).SubItems(4).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nk).SubItems(5).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nk).SubItems(6).Text.ToUpper & "','"
                    SQL += LvItems.Items(Nk).Text.ToUpper & "',"
                    SQL += ChangeDotToNothing(LvItems.Items(Nk).SubItems(8).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nk).SubItems(7).Text) & ","
                    SQL += ChangeCommaToDot(LvItems.Items(Nk).SubItems(10).Text) & ","
                    SQL += ChangeCommaToDot(LvItems.Items(Nk).SubItems(12).Text) & ","
                    SQL += ChangeCommaToDot(LvItems.Items(Nk).SubItems(14).Text) & ","
                    SQL += ChangeCommaToDot(LvItems.Items(Nk).SubItems(16).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nk).SubItems(11).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nk).SubItems(13).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nk).SubItems(15).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nk).SubItems(17).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nk).SubItems(18).Text) & ","
                    SQL += ChangeDotToNothing(LvItems.Items(Nk).SubItems(9).Text) & ","
                    SQL += HrgBeliNet & ",'" & LvItems.Items(Nk).SubItems(19).Text & "')"
                    ExecuteTrans(SQL, False, -1, "")

                    SQL = "Update Barang set stock = stock + " & ChangeDotToNothing(LvItems.Items(Nk).SubItems(8).Text) & " "
                    SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL += "kode_stock_owner = '" & LvItems.Items(Nk).SubItems(1).Text & "' and "
                    SQL += "kode_jenis = '" & LvItems.Items(Nk).SubItems(2).Text & "' and "
                    SQL += "kode_merk = '" & LvItems.Items(Nk).SubItems(3).Text & "' and "
                    SQL += "kode_kategori = '" & LvItems.Items(Nk).SubItems(4).Text & "' and "
                    SQL += "kode_modal = '" & LvItems.Items(Nk).SubItems(5).Text & "' and "
                    SQL += "kode_supplier = '" & LvItems.Items(Nk).SubItems(6).Text & "' and "
                    SQL += "kode_barang = '" & LvItems.Items(Nk).Text & "'"
                    ExecuteTrans(SQL, False, -1, "")

                Next

                '==============
                'UPDATE SISA PADA PEMBELIAN (YANG DIRETUR)
                '==============
                SQL = "select * from retur_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_jual = '" & TxtNoFaktur.Text & "'"
                ' This is the same raising allocation as for a new return, but restricted to the
                ' purchase invoice recorded on each item (SubItems(19)). The item keys are read
                ' from LvItems at the same index as the detail row, so detail row n is paired with
                ' list item n.
                Using DsMstr As DataSet = BindingTrans(SQL, False)
                    For n = 0 To DsMstr.Tables("MyTable").Rows.Count - 1
                        qty = DsMstr.Tables("MyTable").Rows(n).Item("jumlah")
                        FlagBanding = False
                        Sisa = 0
                        SQL = "Select no_faktur, jumlah As JlhBeli, Sisa, urut "
                        SQL += "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL += "kode_stock_owner = '" & LvItems.Items(n).SubItems(1).Text & "' and "
                        SQL += "kode_jenis = '" & LvItems.Items(n).SubItems(2).Text & "' and "
                        SQL += "kode_merk = '" & LvItems.Items(n).SubItems(3).Text & "' and "
                        SQL += "kode_kategori = '" & LvItems.Items(n).SubItems(4).Text & "' and "
                        SQL += "kode_modal = '" & LvItems.Items(n).SubItems(5).Text & "' and "
                        SQL += "kode_supplier = '" & LvItems.Items(n).SubItems(6).Text & "' and "
                        SQL += "kode_barang = '" & LvItems.Items(n).Text & "' and sisa <> jumlah and "
                        SQL += "no_faktur = '" & LvItems.Items(n).SubItems(19).Text & "'"
                        Using DsBeli As DataSet = BindingTrans(SQL, False)
                            With DsBeli.Tables("MyTable")
                                If .Rows.Count <> 0 Then
                                    For NBeli = 0 To .Rows.Count - 1
                                        If .Rows(NBeli).Item("jlhbeli") - .Rows(NBeli).Item("sisa") < qty Then
                                            SisaBeli = .Rows(NBeli).Item("jlhbeli")
                                            qty = qty - (.Rows(NBeli).Item("jlhbeli") - .Rows(NBeli).Item("sisa"))
                                            FlagBanding = True
                                        Else
                                            SisaBeli = .Rows(NBeli).Item("sisa") + qty
                                            FlagBanding = False
                                        End If
                                        SQL = "Update purchase_details set sisa = " & SisaBeli & " "
                                        SQL += "where urut = '" & .Rows(NBeli).Item("urut") & "'"
                                        ExecuteTrans(SQL, False, -1, "")
                                        If FlagBanding = False Then
                                            Exit For
                                        End If
                                    Next
                                End If
                            End With
                        End Using
                    Next
                End Using

                '================
                'UPDATE DATA JURNAL
                '================
                SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & TxtNoFaktur.Text & "'"
                ' The voucher is looked up again inside the transaction. The old journal and its
                ' lines are then deleted and rebuilt under that same voucher, so the entry keeps
                ' its number.
                Using DrFind As SqlDataReader = OpenTrans(SQL, False)
                    If DrFind.Read Then
                        KodeVoucher = DrFind.Item("kode_voucher")
                    End If
                End Using

                ' Detail lines are deleted before the header that shares their voucher.
                ExecuteTrans("Delete from detail_jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'", False, -1, "")
                ExecuteTrans("Delete from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'", False, -1, "")

                '=============
                'INSERT DATA JURNAL DAN DETAIL_JURNAL
                '=============
                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                ' The rebuilt journal header has the same form as for a new return, with a fresh
                ' server time.
                SQL += "Values('" & KodePerusahaan & "','" & KodeVoucher & "','"
                SQL += Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss") & "','"
                SQL += "RETUR PENJUALAN : " & TxtNoFaktur.Text.ToUpper & "','" & UserID
                SQL += "','" & TxtNoFaktur.Text.ToUpper & "','" & xProyek & "')"
                ExecuteTrans(SQL, False, -1, "")

                '=============
                'INSERT DATA KE AKUN PERSEDIAAN (DEBET)
                '=============
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                ' These are the same four balanced lines as in the insert path, using the
                ' recomputed HrgBeli and the current grand total.
                SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPersediaan & "','"
                SQL += "PERSEDIAAN|" & TxtNoFaktur.Text.ToUpper & "','" & HrgBeli & "',0,1)"
                ExecuteTrans(SQL, False, -1, "")

                '=============
                'INSERT DATA KE AKUN HPP (KREDIT)
                '=============
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KHPP & "','"
                SQL += "HPP|" & TxtNoFaktur.Text & "',0,'" & HrgBeli & "',1)"
                ExecuteTrans(SQL, False, -1, "")

                '=============
                'INSERT DATA KE AKUN RETUR PENJUALAN (DEBET)
                '=============
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KReturPenjualan & "','"
                SQL += "RETUR PENJUALAN|" & TxtNoFaktur.Text.ToUpper & "','" & ChangeDotToNothing(TxtGrandTotal.Text) & "',0,1)"
                ExecuteTrans(SQL, False, -1, "")

                '============
                'INSERT DATA KE AKUN PIUTANG
                '============
                xSplit = TxtKA.Text.Split("|")
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL += "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & xSplit(0).Trim & "','"
                SQL += "PIUTANG|" & TxtNoFaktur.Text & "',0,'" & ChangeDotToNothing(TxtGrandTotal.Text) & "',1)"
                ExecuteTrans(SQL, False, -1, "")
            End If
            '================
            'CEK ADAKAH JURNAL TAK BALANCE
            '================
            If TidakBalance(TxtNoFaktur.Text) = True Then
                ' If TidakBalance reports the journal for this return number out of balance, the
                ' whole transaction is rolled back. The user is warned, and the event is logged
                ' with the sender before closing.
                Cmd.Transaction.Rollback()
                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & Chr(13) & _
                        "faktur " & TxtNoFaktur.Text & " TIDAK BALANCE." & Chr(13) & Chr(13) & _
                        "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & Chr(13) & _
                        "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " TIDAK BALANCE")
                CloseTrans()
                Exit Sub
            End If

            ' After all writes, each item is checked for consistency. barang.stock (GS) must equal
            ' the summed purchase sisa (SS), and CekStock at the current server time must match
            ' both. Any mismatch rolls back this transaction, and also the CmdHosting transaction
            ' when that command exists.
            For NumRetur = 0 To LvItems.Items.Count - 1
                '==============
                'CEK JIKA GS<>SS JGN DI IZINKAN
                '==============
                GS = 0 : SS = 0
                ' The inner join returns no row for an item without purchase lines, which leaves
                ' GS and SS at 0. Grouping by a.stock gives one row per item, and both values pass
                ' through General_Class.CekZERO before the comparison.
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL += "From Barang as a inner join purchase_details as b on "
                SQL += "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL += "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL += "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL += "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL += "a.kode_stock_owner = '" & LvItems.Items(NumRetur).SubItems(1).Text & "' and a.kode_jenis = '" & LvItems.Items(NumRetur).SubItems(2).Text & "' and "
                SQL += "a.kode_merk = '" & LvItems.Items(NumRetur).SubItems(3).Text & "' and a.kode_kategori = '" & LvItems.Items(NumRetur).SubItems(4).Text & "' and "
                SQL += "a.kode_barang = '" & LvItems.Items(NumRetur).Text & "' and a.kode_modal = '" & LvItems.Items(NumRetur).SubItems(5).Text & "' and "
                SQL += "a.kode_supplier = '" & LvItems.Items(NumRetur).SubItems(6).Text & "'"
                SQL += "Group by a.stock"
                Using DrFind As SqlDataReader = OpenTrans(SQL, False)
                    If DrFind.Read Then
                        GS = General_Class.CekZERO(DrFind.Item("stock"))
                        SS = General_Class.CekZERO(DrFind.Item("sisa"))
                    End If
                End Using
                If GS <> SS Then
                    Cmd.Transaction.Rollback()
                    If Not (CmdHosting Is Nothing) Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                    "KODE STOCK OWNER : " & LvItems.Items(NumRetur).SubItems(1).Text & Chr(13) & _
                    "KODE JENIS : " & LvItems.Items(NumRetur).SubItems(2).Text & Chr(13) & _
                    "KODE MERK : " & LvItems.Items(NumRetur).SubItems(3).Text & Chr(13) & _
                    "KODE KATEGORI : " & LvItems.Items(NumRetur).SubItems(4).Text & Chr(13) & _
                    "KODE BARANG : " & LvItems.Items(NumRetur).Text & Chr(13) & _
                    "KODE MODAL : " & LvItems.Items(NumRetur).SubItems(5).Text & Chr(13) & _
                    "KODE SUPPLIER : " & LvItems.Items(NumRetur).SubItems(6).Text & Chr(13) & Chr(13) & _
                    "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If

                '============
                'CLEAR CEK STOCK GUDANG DAN PEMBELIAN
                '============
                If CekStock(KodePerusahaan, LvItems.Items(NumRetur).SubItems(1).Text, LvItems.Items(NumRetur).SubItems(2).Text, LvItems.Items(NumRetur).SubItems(3).Text, LvItems.Items(NumRetur).SubItems(4).Text, LvItems.Items(NumRetur).Text, LvItems.Items(NumRetur).SubItems(5).Text, LvItems.Items(NumRetur).SubItems(6).Text, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> GS Then
                    ' On a mismatch the rollback, message, log entry and CloseTrans follow the
                    ' same pattern as in the GS versus SS check.
                    Cmd.Transaction.Rollback()
                    If Not (CmdHosting Is Nothing) Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                    "KODE STOCK OWNER : " & LvItems.Items(NumRetur).SubItems(1).Text & Chr(13) & _
                    "KODE JENIS : " & LvItems.Items(NumRetur).SubItems(2).Text & Chr(13) & _
                    "KODE MERK : " & LvItems.Items(NumRetur).SubItems(3).Text & Chr(13) & _
                    "KODE KATEGORI : " & LvItems.Items(NumRetur).SubItems(4).Text & Chr(13) & _
                    "KODE BARANG : " & LvItems.Items(NumRetur).Text & Chr(13) & _
                    "KODE MODAL : " & LvItems.Items(NumRetur).SubItems(5).Text & Chr(13) & _
                    "KODE SUPPLIER : " & LvItems.Items(NumRetur).SubItems(6).Text & Chr(13) & Chr(13) & _
                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                End If
                ' CekStock is called again with a fresh server time, and this time its result is
                ' compared with SS.
                If CekStock(KodePerusahaan, LvItems.Items(NumRetur).SubItems(1).Text, LvItems.Items(NumRetur).SubItems(2).Text, LvItems.Items(NumRetur).SubItems(3).Text, LvItems.Items(NumRetur).SubItems(4).Text, LvItems.Items(NumRetur).Text, LvItems.Items(NumRetur).SubItems(5).Text, LvItems.Items(NumRetur).SubItems(6).Text, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> SS Then
                    Cmd.Transaction.Rollback()
                    If Not (CmdHosting Is Nothing) Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                    "KODE STOCK OWNER : " & LvItems.Items(NumRetur).SubItems(1).Text & Chr(13) & _
                    "KODE JENIS : " & LvItems.Items(NumRetur).SubItems(2).Text & Chr(13) & _
                    "KODE MERK : " & LvItems.Items(NumRetur).SubItems(3).Text & Chr(13) & _
                    "KODE KATEGORI : " & LvItems.Items(NumRetur).SubItems(4).Text & Chr(13) & _
                    "KODE BARANG : " & LvItems.Items(NumRetur).Text & Chr(13) & _
                    "KODE MODAL : " & LvItems.Items(NumRetur).SubItems(5).Text & Chr(13) & _
                    "KODE SUPPLIER : " & LvItems.Items(NumRetur).SubItems(6).Text & Chr(13) & Chr(13) & _
                    "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next

            ' Commit is reached only when every item has passed all three checks.
            Cmd.Transaction.Commit()

            ' The transaction is closed before printing. An error raised while printing therefore
            ' reaches the Catch below with the data already committed.
            CloseTrans()
            '=======================
            'CETAK RETUR
            '=======================
            Cetak_Faktur_Kecil()
        Catch ex As Exception
            ' Any exception in the block closes the transaction, logs the message with the sender,
            ' and shows it. Execution then falls through to Kosong.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
        ' Kosong runs after a successful save or after an exception. Focus then goes to the
        ' customer name box and to Print_Form.
        Kosong()
        TxtNamaCust.Focus()
        Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a quoted SQL literal, and returns an
    ''' empty string for Nothing. Example: it's becomes it''s.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function
End Class
