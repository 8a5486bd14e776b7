Imports System.Data.SqlClient

Partial Public Class Retur_Pembelian
    Inherits Form

    ''' <summary>
    ''' Saves a purchase return in one of two modes, chosen by the save button's caption:
    ''' "&amp;Simpan" inserts a new return, while "&amp;Update" rewrites an existing one by undoing
    ''' the old quantities and then applying the new ones. After the header checks and the user's
    ''' confirmation, every write runs inside one transaction on Cmd. That covers the return header
    ''' and details, Barang.stock, purchase_details.sisa and the journal. Before Commit, the journal
    ''' balance and the stock-versus-sisa consistency of each item are checked, and any failure
    ''' rolls back.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click


        ' The checks run in screen order. The first empty field gets focus and ends the handler,
        ' and nothing has touched the database yet. Trim means a field holding only spaces counts
        ' as empty.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("No faktur harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        If TxtKdSupplier.Text.Trim.Length = 0 Then
            MessageBox.Show("Supplier harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdSupplier.Focus()
            Exit Sub
        End If

        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKet.Focus()
            Exit Sub
        End If

        If TxtNoFak.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur beli harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFak.Focus()
            Exit Sub
        End If

        ' At least one item row is required. Focus goes to the item-code box because rows are
        ' added to LvItems from there.
        If LvItems.Items.Count = 0 Then
            MessageBox.Show("Item yang dibeli belum diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdBarang.Focus()
            Exit Sub
        End If

        ' SelectedIndex -1 means no return type is chosen. Later, index 0 and index 1 lead to
        ' different detail sisa values and a different kembali flag, and the header stores
        ' SelectedIndex + 1.
        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis retur belum diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If

        ' The caption doubles as the mode flag and must match exactly, ampersand included. Only
        ' the update mode asks Grant_Oto for permission, and a False answer stops the save.
        If BtnSimpan.Text = "&Update" Then
            If Grant_Oto("UPDATE DATA RETUR PEMBELIAN", True) = False Then Exit Sub
        End If

        Dim xTanya As String, SisaKembali As Double
        Dim BS, NFaktur As String, Kembali As Boolean
        ' Answering No leaves before any connection is opened, so no number or voucher is
        ' reserved.
        xTanya = MessageBox.Show("Anda yakin akan simpan . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If xTanya = vbNo Then Exit Sub

        BS = ""
        NFaktur = ""
        ' BS becomes the header's flag_ppn: "Y" when the tax box is ticked and "T" otherwise.
        If ChkPPn.Checked = True Then
            BS = "Y"
        Else
            BS = "T"
        End If
        ' The grand total is rounded to a whole number before SayRupiah turns it into the text
        ' kept in the terbilang column. For example, 1500.6 is passed on as 1501.
        NFaktur = SayRupiah(Math.Round(ChangeDotToNothing(TxtGrandTotal.Text), 0), True)

        ' This plain connection is used only to work out the return number and the voucher code.
        ' It is closed again before the transaction opens.
        OpenConn()
        Dim n As Integer

        'menentukan retur_beli berapa ?
        If BtnSimpan.Text = "&Simpan" Then
            ' A new return number is the faktur date as yyMMdd, then "RB", then the value from
            ' Get_Last_Number. The date part plus "RB" is eight characters, which is exactly what
            ' Left(no_retur_beli,8) is compared with, so the sequence is counted per day and per
            ' company.
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "RB" & Get_Last_Number("retur_pembelian", "no_retur_beli", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_retur_beli,8)", Format(TglFaktur.Value, "yyMMdd") & "RB")
            ' A new voucher code is fetched for the faktur's year and month. It is used unchanged
            ' for the journal header and both journal lines in the insert path.
            KodeVoucher = GetLastNumber(Format(TglFaktur.Value, "yyyyMM"), "JE01", KodePerusahaan)
        Else
            ' In update mode, the existing voucher is found through the journal row whose Ref_No
            ' is the return number. If no such row exists, KodeVoucher keeps whatever value it
            ' already held.
            Using rs As SqlClient.SqlDataReader = Open("select * From Jurnal Where kode_perusahaan = '" & KodePerusahaan & "' and Ref_No = '" & TxtNoFaktur.Text & "'", False)
                If rs.Read = True Then
                    KodeVoucher = rs("kode_voucher")
                End If
            End Using
        End If


        CloseConn()

        ' NomorRutin is the value written to each detail row's sisa column.
        Dim NomorRutin As Integer
        NomorRutin = 0
        ' Everything from here to Commit is inside the Try. An exception jumps to the Catch, which
        ' closes the transaction, writes the log and shows the message.
        Try
            OpenConnTrans()
            ' The transaction is attached to the shared Cmd. The statements below run through the
            ' *Trans helpers, and the method finishes either with Commit at the end or with
            ' Rollback at one of the consistency checks.
            Cmd.Transaction = Cn.BeginTransaction
            If BtnSimpan.Text = "&Simpan" Then
                Dim akhirx As String
                Dim i As Integer
                Dim totalbarang As Double
                Dim totalsekarang As Double

                akhirx = ""
                ' Stock check before any write. Each item is looked up by the seven-part key:
                ' company, SubItems 1 to 6, and the row text. Its stock is compared with the
                ' returned quantity in SubItems(8). Every row is checked first so the user sees
                ' all short items at once, and an item not found in Barang is not listed.
                For n = 0 To LvItems.Items.Count - 1
                    SQL = "Select kode_barang,stock From Barang where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & LvItems.Items(n).SubItems(1).Text & "' and "
                    SQL = SQL & "kode_jenis = '" & LvItems.Items(n).SubItems(2).Text & "' and "
                    SQL = SQL & "kode_merk = '" & LvItems.Items(n).SubItems(3).Text & "' and "
                    SQL = SQL & "kode_kategori = '" & LvItems.Items(n).SubItems(4).Text & "' and "
                    SQL = SQL & "kode_modal = '" & LvItems.Items(n).SubItems(5).Text & "' and "
                    SQL = SQL & "kode_supplier = '" & LvItems.Items(n).SubItems(6).Text & "' and "
                    SQL = SQL & "kode_barang = '" & LvItems.Items(n).Text & "'"
                    Using rs As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                        With rs
                            If .Read Then
                                If rs("stock") < ChangeDotToNothing(LvItems.Items(n).SubItems(8).Text) Then
                                    akhirx += rs("kode_barang") & vbCr
                                End If
                            End If
                        End With
                    End Using
                Next
                ' When any item is short, the handler stops here, before the header or any detail
                ' is written.
                If akhirx <> "" Then
                    MessageBox.Show("Stock tidak mencukupi untuk item : " & vbCr & akhirx, "Perhatian")
                    CloseConn()
                    Exit Sub
                End If

                ' BS2 is stored in the kembali column. It is "T" only for the second return type
                ' (index 1) and an empty string for every other choice.
                Dim BS2 As String
                BS2 = ""
                If CmbJenis.SelectedIndex = 1 Then
                    BS2 = "T"
                End If

                ' Header insert. The number and supplier are upper-cased, flag_pakai always starts
                ' as 'T', tgl_input is the client clock, and jenis_retur is the combo index plus
                ' one.
                SQL = "Insert Into Retur_Pembelian (Kode_perusahaan,no_retur_beli,Tanggal,kode_supplier,keterangan,"
                SQL = SQL & "userid,terbilang,flag_pakai,flag_ppn,ppn,gtotal,tgl_input,jenis_retur,kembali,no_faktur_beli) values('"
                SQL = SQL & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','"
                SQL = SQL & Format(TglFaktur.Value, "yyyy-MM-dd") & "','"
                SQL = SQL & TxtKdSupplier.Text.ToUpper & "','" & TxtKet.Text.ToUpper & "','"
                SQL = SQL & UserID & "','" & NFaktur & "','T','" & BS & "','"
                SQL = SQL & ChangeDotToNothing(TxtPPn.Text) & "','" & ChangeDotToNothing(TxtGrandTotal.Text) & "','"
                SQL = SQL & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "','" & CmbJenis.SelectedIndex + 1 & "','" & BS2 & "','"
                SQL = SQL & TxtNoFak.Text.Trim.ToUpper & "')"
                ExecuteTrans(SQL, False, -1, "")

                'insert detail

                For n = 0 To LvItems.Items.Count - 1
                    ' The detail's sisa starts at 0 for the first return type. Otherwise it starts
                    ' at the returned quantity, so returning 5 units as type index 1 stores sisa
                    ' 5.
                    If CmbJenis.SelectedIndex = 0 Then
                        NomorRutin = 0
                    Else
                        NomorRutin = ChangeDotToNothing(LvItems.Items(n).SubItems(8).Text)
                    End If

                    ' LvItems column layout: SubItems 1 to 6 are the key parts, 8 is quantity, 7
                    ' is price, 10/12/14/16 are discount percentages, 11/13/15/17 are the matching
                    ' discount amounts, 18 is the nominal discount, 9 is the total and 19 is the
                    ' purchase invoice number. Percentages go through ChangeCommaToDot, while the
                    ' other numbers go through ChangeDotToNothing.
                    SQL = "Insert into retur_pembelian_details (kode_perusahaan,no_retur_beli,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                    SQL = SQL & "kode_supplier,kode_barang,jumlah,harga,persen_diskon1,persen_diskon2,persen_diskon3,persen_diskon4,"
                    SQL = SQL & "Nilai_Diskon1,Nilai_Diskon2,Nilai_Diskon3,Nilai_Diskon4,Diskon_Nominal,total,sisa,nf_pembelian)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','"
                    SQL = SQL & LvItems.Items(n).SubItems(1).Text.ToUpper & "','" & LvItems.Items(n).SubItems(2).Text.ToUpper & "','"
                    SQL = SQL & LvItems.Items(n).SubItems(3).Text.ToUpper & "','" & LvItems.Items(n).SubItems(4).Text.ToUpper & "','"
                    SQL = SQL & LvItems.Items(n).SubItems(5).Text.ToUpper & "','" & LvItems.Items(n).SubItems(6).Text.ToUpper & "','"
                    SQL = SQL & LvItems.Items(n).Text.ToUpper & "',"
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(8).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(7).Text) & "," 'ganti PDM1 ,PDM2,....
                    SQL = SQL & ChangeCommaToDot(LvItems.Items(n).SubItems(10).Text) & "," 'ganti PDM1 ,PDM2,....
                    SQL = SQL & ChangeCommaToDot(LvItems.Items(n).SubItems(12).Text) & "," 'ganti PDM1 ,PDM2,....
                    SQL = SQL & ChangeCommaToDot(LvItems.Items(n).SubItems(14).Text) & "," 'ganti PDM1 ,PDM2,....
                    SQL = SQL & ChangeCommaToDot(LvItems.Items(n).SubItems(16).Text) & "," 'ganti PDM1 ,PDM2,....
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(11).Text) & "," 'ganti Nilai_Diskon1 ,...
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(13).Text) & "," 'ganti Nilai_Diskon1 ,...
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(15).Text) & "," 'ganti Nilai_Diskon1 ,...
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(17).Text) & "," 'ganti Nilai_Diskon1 ,...
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(18).Text) & "," 'ganti Nominal diskon
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(9).Text) & "," 'ganti Total
                    SQL = SQL & NomorRutin & ",'" 'ganti bahan baku
                    SQL = SQL & LvItems.Items(n).SubItems(19).Text & "')" 'ganti nomor faktur pesanan pembelian
                    ExecuteTrans(SQL, False, -1, "")

                    ' The quantity is subtracted straight from Barang.stock using the raw
                    ' SubItems(8) text, with the same seven-part key as the stock check above.
                    SQL = "Update Barang set stock = stock - " & LvItems.Items(n).SubItems(8).Text & " "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & LvItems.Items(n).SubItems(1).Text & "' and "
                    SQL = SQL & "kode_jenis = '" & LvItems.Items(n).SubItems(2).Text & "' and "
                    SQL = SQL & "kode_merk = '" & LvItems.Items(n).SubItems(3).Text & "' and "
                    SQL = SQL & "kode_kategori = '" & LvItems.Items(n).SubItems(4).Text & "' and "
                    SQL = SQL & "kode_modal = '" & LvItems.Items(n).SubItems(5).Text & "' and "
                    SQL = SQL & "kode_supplier = '" & LvItems.Items(n).SubItems(6).Text & "' and "
                    SQL = SQL & "kode_barang = '" & LvItems.Items(n).Text & "'"

                    ExecuteTrans(SQL, False, -1, "")

                    ' update Purchase_Details (columm sisa)
                    totalbarang = ChangeDotToNothing(LvItems.Items(n).SubItems(8).Text)
                    ' totalbarang is the quantity still to be taken from purchase rows. Kembali
                    ' records whether the current row was used up completely, so the next row must
                    ' also be taken from.
                    Kembali = False
                    totalsekarang = 0

                    ' Only purchase rows of the same item on the invoice named in SubItems(19)
                    ' that still have sisa left are used.
                    SQL = "Select no_faktur,sisa,urut from Purchase_Details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & LvItems.Items(n).SubItems(1).Text & "' and "
                    SQL = SQL & "kode_jenis = '" & LvItems.Items(n).SubItems(2).Text & "' and "
                    SQL = SQL & "kode_merk = '" & LvItems.Items(n).SubItems(3).Text & "' and "
                    SQL = SQL & "kode_kategori = '" & LvItems.Items(n).SubItems(4).Text & "' and "
                    SQL = SQL & "kode_modal = '" & LvItems.Items(n).SubItems(5).Text & "' and "
                    SQL = SQL & "kode_supplier = '" & LvItems.Items(n).SubItems(6).Text & "' and "
                    SQL = SQL & "kode_barang = '" & LvItems.Items(n).Text & "' and sisa <> 0 and no_faktur = '" & LvItems.Items(n).SubItems(19).Text & "'"
                    SQL = SQL & "Order by No_Faktur ASC"
                    Using ds As DataSet = BindingTrans(SQL, False)
                        With ds.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                For i = 0 To .Rows.Count - 1
                                    ' A row with less sisa than still needed is emptied, and the
                                    ' rest carries on to the next row. Example: returning 10
                                    ' against rows with sisa 4 and 8 sets the first to 0 (6 left)
                                    ' and the second to 2, then stops.
                                    If .Rows(i).Item("sisa") < totalbarang Then
                                        SisaKembali = 0
                                        totalbarang = totalbarang - .Rows(i).Item("Sisa")
                                        totalsekarang = .Rows(i).Item("Sisa")
                                        Kembali = True
                                    Else
                                        SisaKembali = .Rows(i).Item("Sisa") - totalbarang

                                        totalsekarang = totalbarang
                                        Kembali = False
                                    End If
                                    ' Each purchase row is updated by its urut value, so only that
                                    ' single row changes.
                                    SQL = "Update PURCHASE_DETAILS set sisa = " & SisaKembali & " "
                                    SQL = SQL & "Where urut = '" & .Rows(i).Item("urut") & "'"
                                    ExecuteTrans(SQL, False, -1, "")
                                    ' The loop stops at the row that absorbed the remainder. If
                                    ' the rows run out first, the unallocated remainder is not
                                    ' written anywhere, and the stock-versus-sisa check further
                                    ' down compares the totals afterwards.
                                    If Kembali = False Then Exit For
                                Next
                            End If
                        End With
                    End Using
                Next

                ' Jurnal 
                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                SQL = SQL & "Values('" & KodePerusahaan & "','"
                SQL = SQL & KodeVoucher & "','"
                SQL = SQL & Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss") & "','"
                SQL = SQL & "RETUR PENJUALAN : " & TxtNoFaktur.Text.ToUpper & "','"
                SQL = SQL & UserID & "','" & TxtNoFaktur.Text.ToUpper & "','"
                SQL = SQL & xProyek & "')"
                ExecuteTrans(SQL, False, -1, "")

                ' Only the text before the first "|" in TxtKA is used as the account. For example,
                ' "X | Y" gives account "X".
                xSplit = TxtKA.Text.Split("|")
                ' The first journal line puts the grand total as a debit on that account. The
                ' second line credits the same amount to KPersediaan, so the two lines balance as
                ' a pair.
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','"
                SQL = SQL & KodeVoucher & "','"
                SQL = SQL & xSplit(0).Trim & "','"
                SQL = SQL & "HUTANG USAHA" & "|" & TxtNoFaktur.Text.ToUpper & "','"
                SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & "',"
                SQL = SQL & "0,1)"
                ExecuteTrans(SQL, False, -1, "")

                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','"
                SQL = SQL & KodeVoucher & "','"
                SQL = SQL & KPersediaan & "','"
                SQL = SQL & "PERSEDIAAN" & "|" & TxtNoFaktur.Text.ToUpper & "',"
                SQL = SQL & "0,'"
                SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & "',1)"
                ExecuteTrans(SQL, False, -1, "")
            Else
                ' Update path: the previously saved quantities, held in LDummy, are reversed on
                ' stock and on purchase sisa before the new rows are applied.
                Dim Akhir As String
                Dim i, j As Integer
                Dim Qty As Integer

                Akhir = ""
                ' Each new row is matched to its old quantity in LDummy, and that old quantity is
                ' added back before checking. LDummy's layout is shifted against LvItems: the row
                ' text is the stock owner, SubItems 1 to 6 are jenis through barang, and 7 is the
                ' quantity.
                For i = 0 To LvItems.Items.Count - 1
                    SQL = "Select * from barang where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & LvItems.Items(i).SubItems(1).Text & "' and "
                    SQL = SQL & "kode_jenis = '" & LvItems.Items(i).SubItems(2).Text & "' and "
                    SQL = SQL & "kode_merk = '" & LvItems.Items(i).SubItems(3).Text & "' and "
                    SQL = SQL & "kode_kategori = '" & LvItems.Items(i).SubItems(4).Text & "' and "
                    SQL = SQL & "kode_modal = '" & LvItems.Items(i).SubItems(5).Text & "' and "
                    SQL = SQL & "kode_supplier = '" & LvItems.Items(i).SubItems(6).Text & "' and "
                    SQL = SQL & "kode_barang = '" & LvItems.Items(i).Text & "'"
                    Using rs As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                        With rs
                            If .Read Then
                                Qty = 0
                                For j = 0 To LDummy.Items.Count - 1
                                    If rs("kode_stock_owner") = LDummy.Items(j).Text And _
                                        rs("kode_jenis") = LDummy.Items(j).SubItems(1).Text And _
                                        rs("kode_merk") = LDummy.Items(j).SubItems(2).Text And _
                                        rs("kode_kategori") = LDummy.Items(j).SubItems(3).Text And _
                                        rs("kode_modal") = LDummy.Items(j).SubItems(4).Text And _
                                        rs("kode_supplier") = LDummy.Items(j).SubItems(5).Text And _
                                        rs("kode_barang") = LDummy.Items(j).SubItems(6).Text Then
                                        Qty = ChangeDotToNothing(LDummy.Items(j).SubItems(7).Text)
                                        Exit For
                                    End If
                                Next
                                ' A row is flagged when stock plus its old quantity minus its new
                                ' quantity falls below zero. Example: stock 3, old 5, new 10 gives
                                ' -2. An item missing from LDummy counts with an old quantity of
                                ' 0.
                                If .Item("stock") + Qty - LvItems.Items(i).SubItems(8).Text < 0 Then
                                    Akhir += rs("kode_barang") & vbCr
                                End If
                            End If
                        End With
                    End Using
                Next
                ' When any row is flagged, the handler ends here, before the header update.
                If Akhir <> "" Then
                    MessageBox.Show("Barang yang anda update akan menyebabkan stock negatif . . " & vbCr & Akhir, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    CloseTrans()
                    Exit Sub
                End If

                ' Only the editable fields and tgl_update are rewritten. The return number, the
                ' return date and the kembali flag keep their stored values.
                SQL = "Update Retur_Pembelian set kode_supplier = '" & TxtKdSupplier.Text.ToUpper & "',"
                SQL = SQL & "keterangan = '" & TxtKet.Text.ToUpper & "', "
                SQL = SQL & "userid = '" & UserID & "',Terbilang = '" & NFaktur & "',"
                SQL = SQL & "Flag_PPN = '" & BS & "',"
                SQL = SQL & "ppn = '" & ChangeDotToNothing(TxtPPn.Text) & "',gtotal = '" & ChangeDotToNothing(TxtGrandTotal.Text) & "', "
                SQL = SQL & "tgl_update = '" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "',"
                SQL = SQL & "jenis_retur = '" & CmbJenis.SelectedIndex + 1 & "', "
                SQL = SQL & "no_faktur_beli = '" & TxtNoFak.Text.Trim.ToUpper & "' "
                SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & TxtNoFaktur.Text & "'"
                ExecuteTrans(SQL, False, -1, "")

                'tampung barang yang telah di jual masuk ke stock lagi
                For i = 0 To LDummy.Items.Count - 1
                    SQL = "Update Barang set stock = stock + " & LDummy.Items(i).SubItems(7).Text & " "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & LDummy.Items(i).Text & "' and "
                    SQL = SQL & "kode_jenis = '" & LDummy.Items(i).SubItems(1).Text & "' and "
                    SQL = SQL & "kode_merk = '" & LDummy.Items(i).SubItems(2).Text & "' and "
                    SQL = SQL & "kode_kategori = '" & LDummy.Items(i).SubItems(3).Text & "' and "
                    SQL = SQL & "kode_modal = '" & LDummy.Items(i).SubItems(4).Text & "' and "
                    SQL = SQL & "kode_supplier = '" & LDummy.Items(i).SubItems(5).Text & "' and "
                    SQL = SQL & "kode_barang = '" & LDummy.Items(i).SubItems(6).Text & "'"
                    ExecuteTrans(SQL, False, -1, "")
                Next

                'Update Purchase_Details (Column Sisa)
                Dim static_sisa, toplist As Double
                Dim lastsisa, sisaatas As Double
                Dim ketemu As Boolean

                ' The stored details are read before they are deleted below. Their old quantities
                ' are needed to give sisa back to the purchase rows, and this order cannot be
                ' swapped.
                SQL = "select * from retur_pembelian_details where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & TxtNoFaktur.Text.ToUpper & "'"
                Using dst As DataSet = BindingTrans(SQL, False)
                    With dst.Tables("MyTable")
                        For i = 0 To .Rows.Count - 1
                            ' toplist is the old returned quantity still to be given back to
                            ' purchase rows for this detail.
                            toplist = ChangeDotToNothing(.Rows(i).Item("jumlah"))
                            ketemu = False
                            lastsisa = 0
                            SQL = "Select no_faktur, jumlah As JlhBeli, Sisa, urut "
                            SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "kode_stock_owner = '" & .Rows(i).Item("kode_stock_owner") & "' and "
                            SQL = SQL & "kode_jenis = '" & .Rows(i).Item("kode_jenis") & "' and "
                            SQL = SQL & "kode_merk = '" & .Rows(i).Item("kode_merk") & "' and "
                            SQL = SQL & "kode_kategori = '" & .Rows(i).Item("kode_kategori") & "' and "
                            SQL = SQL & "kode_modal = '" & .Rows(i).Item("kode_modal") & "' and "
                            SQL = SQL & "kode_supplier = '" & .Rows(i).Item("kode_supplier") & "' and "
                            SQL = SQL & "kode_barang = '" & .Rows(i).Item("kode_barang") & "' and "
                            SQL = SQL & "no_faktur = '" & .Rows(i).Item("nf_pembelian") & "'"
                            SQL = SQL & "Order by No_Faktur ASC"
                            Using ds As DataSet = BindingTrans(SQL, False)
                                With ds.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For j = 0 To .Rows.Count - 1
                                            ' jlhbeli − sisa is how much of the row was already
                                            ' taken. If that is less than what remains, the row is
                                            ' restored to full and the rest moves on. Example:
                                            ' giving back 6 to a row with jumlah 10 and sisa 7
                                            ' sets sisa 10 and leaves 3. A next row with jumlah 5
                                            ' and sisa 1 then becomes sisa 4, and the loop stops.
                                            If .Rows(j).Item("jlhbeli") - .Rows(j).Item("sisa") < toplist Then
                                                sisaatas = .Rows(j).Item("jlhbeli")
                                                toplist = toplist - (.Rows(j).Item("jlhbeli") - .Rows(j).Item("sisa"))
                                                ketemu = True
                                            Else
                                                sisaatas = .Rows(j).Item("sisa") + toplist
                                                ketemu = False
                                            End If
                                            SQL = "Update PURCHASE_DETAILS set sisa = " & sisaatas & " where "
                                            SQL = SQL & "urut = '" & .Rows(j).Item("urut") & "'"
                                            ExecuteTrans(SQL, False, -1, "")
                                            ' The loop stops at the row that took the last of
                                            ' toplist. Without this, later rows would also be
                                            ' changed.
                                            If ketemu = False Then Exit For
                                        Next
                                    End If
                                End With
                            End Using
                        Next
                    End With
                End Using

                ' The old details are removed only after their quantities have been reversed, and
                ' they are replaced by the current rows just below.
                ExecuteTrans("delete from retur_pembelian_details where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & TxtNoFaktur.Text.ToUpper & "'", False, -1, "")

                ' The current rows are re-inserted and applied exactly as in the insert path:
                ' detail insert, stock decrease, then taking from purchase sisa.
                For n = 0 To LvItems.Items.Count - 1
                    If CmbJenis.SelectedIndex = 0 Then
                        NomorRutin = 0
                    Else
                        NomorRutin = ChangeDotToNothing(LvItems.Items(n).SubItems(8).Text)
                    End If

                    SQL = "Insert into retur_pembelian_details (kode_perusahaan,no_retur_beli,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                    SQL = SQL & "kode_supplier,kode_barang,jumlah,harga,persen_diskon1,persen_diskon2,persen_diskon3,persen_diskon4,"
                    SQL = SQL & "Nilai_Diskon1,Nilai_Diskon2,Nilai_Diskon3,Nilai_Diskon4,Diskon_Nominal,total,sisa,nf_pembelian)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtNoFaktur.Text.ToUpper & "','"
                    SQL = SQL & LvItems.Items(n).SubItems(1).Text.ToUpper & "','" & LvItems.Items(n).SubItems(2).Text.ToUpper & "','"
                    SQL = SQL & LvItems.Items(n).SubItems(3).Text.ToUpper & "','" & LvItems.Items(n).SubItems(4).Text.ToUpper & "','"
                    SQL = SQL & LvItems.Items(n).SubItems(5).Text.ToUpper & "','" & LvItems.Items(n).SubItems(6).Text.ToUpper & "','"
                    SQL = SQL & LvItems.Items(n).Text.ToUpper & "',"
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(8).Text) & ","
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(7).Text) & "," 'ganti PDM1 ,PDM2,....
                    SQL = SQL & ChangeCommaToDot(LvItems.Items(n).SubItems(10).Text) & "," 'ganti PDM1 ,PDM2,....
                    SQL = SQL & ChangeCommaToDot(LvItems.Items(n).SubItems(12).Text) & "," 'ganti PDM1 ,PDM2,....
                    SQL = SQL & ChangeCommaToDot(LvItems.Items(n).SubItems(14).Text) & "," 'ganti PDM1 ,PDM2,....
                    SQL = SQL & ChangeCommaToDot(LvItems.Items(n).SubItems(16).Text) & "," 'ganti PDM1 ,PDM2,....
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(11).Text) & "," 'ganti Nilai_Diskon1 ,...
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(13).Text) & "," 'ganti Nilai_Diskon1 ,...
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(15).Text) & "," 'ganti Nilai_Diskon1 ,...
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(17).Text) & "," 'ganti Nilai_Diskon1 ,...
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(18).Text) & "," 'ganti Nominal Diskon 
                    SQL = SQL & ChangeDotToNothing(LvItems.Items(n).SubItems(9).Text) & "," 'ganti Total
                    SQL = SQL & NomorRutin & ",'" 'ganti bahan baku
                    SQL = SQL & LvItems.Items(n).SubItems(19).Text & "')" 'ganti nomor faktur pesanan pembelian
                    ExecuteTrans(SQL, False, -1, "")

                    SQL = "Update Barang set stock = stock - " & LvItems.Items(n).SubItems(8).Text & " "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & LvItems.Items(n).SubItems(1).Text & "' and "
                    SQL = SQL & "kode_jenis = '" & LvItems.Items(n).SubItems(2).Text & "' and "
                    SQL = SQL & "kode_merk = '" & LvItems.Items(n).SubItems(3).Text & "' and "
                    SQL = SQL & "kode_kategori = '" & LvItems.Items(n).SubItems(4).Text & "' and "
                    SQL = SQL & "kode_modal = '" & LvItems.Items(n).SubItems(5).Text & "' and "
                    SQL = SQL & "kode_supplier = '" & LvItems.Items(n).SubItems(6).Text & "' and "
                    SQL = SQL & "kode_barang = '" & LvItems.Items(n).Text & "'"
                    ExecuteTrans(SQL, False, -1, "")

                    'update purchase_details (column Sisa)
                    static_sisa = ChangeDotToNothing(LvItems.Items(n).SubItems(8).Text)
                    ketemu = False
                    sisaatas = 0
                    SQL = "Select * from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & LvItems.Items(n).SubItems(1).Text & "' and "
                    SQL = SQL & "kode_jenis = '" & LvItems.Items(n).SubItems(2).Text & "' and "
                    SQL = SQL & "kode_merk = '" & LvItems.Items(n).SubItems(3).Text & "' and "
                    SQL = SQL & "kode_kategori = '" & LvItems.Items(n).SubItems(4).Text & "' and "
                    SQL = SQL & "kode_modal = '" & LvItems.Items(n).SubItems(5).Text & "' and "
                    SQL = SQL & "kode_supplier = '" & LvItems.Items(n).SubItems(6).Text & "' and "
                    SQL = SQL & "kode_barang = '" & LvItems.Items(n).Text & "' and sisa <> 0 and "
                    SQL = SQL & "no_faktur = '" & LvItems.Items(n).SubItems(19).Text & "'"
                    Using ds As DataSet = BindingTrans(SQL, False)
                        With ds.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                For i = 0 To .Rows.Count - 1
                                    ' This is the same rule as the insert path. A row with too
                                    ' little sisa drops to 0 and the remainder moves on; otherwise
                                    ' the row keeps sisa minus the remainder, and the loop ends.
                                    If .Rows(i).Item("sisa") < static_sisa Then
                                        lastsisa = 0
                                        static_sisa = static_sisa - .Rows(i).Item("Sisa")
                                        sisaatas = .Rows(i).Item("Sisa")
                                        ketemu = True
                                    Else
                                        lastsisa = .Rows(i).Item("Sisa") - static_sisa
                                        sisaatas = static_sisa
                                        ketemu = False
                                    End If

                                    SQL = "Update PURCHASE_DETAILS set sisa = " & lastsisa & " "
                                    SQL = SQL & "Where urut = '" & .Rows(i).Item("urut") & "'"
                                    ExecuteTrans(SQL, False, -1, "")
                                    If ketemu = False Then Exit For
                                Next
                            End If
                        End With
                    End Using
                Next

                'jurnal
                SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & TxtNoFaktur.Text & "'"
                Using rs As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                    If rs.Read Then
                        KodeVoucher = rs("kode_voucher")
                    End If
                End Using

                ' The voucher's lines are deleted before its header. Both are then rebuilt under
                ' the same voucher code, so the journal keeps its number after an update.
                ExecuteTrans("Delete from detail_jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'", False, -1, "")
                ExecuteTrans("Delete from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'", False, -1, "")

                ' The rebuilt journal has the same header and the same two balancing lines as a
                ' new return, dated with the current server time.
                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                SQL = SQL & "Values('" & KodePerusahaan & "','"
                SQL = SQL & KodeVoucher & "','"
                SQL = SQL & Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss") & "','"
                SQL = SQL & "RETUR PENJUALAN : " & TxtNoFaktur.Text.ToUpper & "','"
                SQL = SQL & UserID & "','" & TxtNoFaktur.Text.ToUpper & "','"
                SQL = SQL & xProyek & "')"
                ExecuteTrans(SQL, False, -1, "")

                xSplit = TxtKA.Text.Split("|")
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','"
                SQL = SQL & KodeVoucher & "','"
                SQL = SQL & xSplit(0).Trim & "','"
                SQL = SQL & "HUTANG USAHA" & "|" & TxtNoFaktur.Text.ToUpper & "','"
                SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & "',"
                SQL = SQL & "0,1)"
                ExecuteTrans(SQL, False, -1, "")

                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','"
                SQL = SQL & KodeVoucher & "','"
                SQL = SQL & KPersediaan & "','"
                SQL = SQL & "PERSEDIAAN" & "|" & TxtNoFaktur.Text.ToUpper & "',"
                SQL = SQL & "0,'"
                SQL = SQL & ChangeDotToNothing(TxtGrandTotal.Text) & "',1)"
                ExecuteTrans(SQL, False, -1, "")
            End If

            ' Both paths meet here. If TidakBalance reports the journal for this return as
            ' unbalanced, the whole transaction is rolled back and logged, and the form is left as
            ' it is.
            If TidakBalance(TxtNoFaktur.Text) = True Then
                Cmd.Transaction.Rollback()
                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & vbCr & _
                                "faktur " & TxtNoFaktur.Text & " TIDAK BALANCE." & vbCr & vbCr & _
                                "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & vbCr & _
                                "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " TIDAK BALANCE")
                CloseTrans()
                Exit Sub
            End If

            ' Final consistency check for each item: Barang.stock (NS) must equal the sum of sisa
            ' over all of the item's purchase rows (PS). Any mismatch rolls the whole save back.
            Dim NS, PS As Integer
            For i As Integer = 0 To LvItems.Items.Count - 1
                NS = 0
                PS = 0
                ' The join is grouped by stock, so a single row holds the item's stock next to its
                ' summed sisa. If the item has no purchase rows, nothing is read and NS and PS
                ' both stay 0.
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL = SQL & "From Barang as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                SQL = SQL & "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and "
                SQL = SQL & "a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL = SQL & "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier and "
                SQL = SQL & "a.kode_barang = b.kode_barang "
                SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "a.kode_stock_owner = '" & LvItems.Items(i).SubItems(1).Text & "' and "
                SQL = SQL & "a.kode_jenis = '" & LvItems.Items(i).SubItems(2).Text & "' and "
                SQL = SQL & "a.kode_merk = '" & LvItems.Items(i).SubItems(3).Text & "' and "
                SQL = SQL & "a.kode_kategori = '" & LvItems.Items(i).SubItems(4).Text & "' and "
                SQL = SQL & "a.kode_modal = '" & LvItems.Items(i).SubItems(5).Text & "' and "
                SQL = SQL & "a.kode_supplier = '" & LvItems.Items(i).SubItems(6).Text & "' and "
                SQL = SQL & "a.kode_barang = '" & LvItems.Items(i).Text & "'"
                SQL = SQL & "Group by a.stock"

                Using rs As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                    With rs
                        If .Read Then
                            ' NS and PS are Integers, so fractional quantities are rounded when
                            ' assigned, before they are compared.
                            NS = CekZERO(rs.Item("stock"))
                            PS = CekZERO(rs.Item("sisa"))
                        End If
                    End With
                End Using

                If NS <> PS Then
                    Cmd.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & LvItems.Items(i).SubItems(1).Text & vbCr & _
                                    "KODE JENIS : " & LvItems.Items(i).SubItems(2).Text & vbCr & _
                                    "KODE MERK : " & LvItems.Items(i).SubItems(3).Text & vbCr & _
                                    "KODE KATEGORI : " & LvItems.Items(i).SubItems(4).Text & vbCr & _
                                    "KODE BARANG : " & LvItems.Items(i).Text & vbCr & _
                                    "KODE MODAL : " & LvItems.Items(i).SubItems(5).Text & vbCr & _
                                    "KODE SUPPLIER : " & LvItems.Items(i).SubItems(6).Text & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                Else
                    ' CekStock, called with the server time, must return the same value as NS. A
                    ' difference rolls back Cmd, and also CmdHosting when that object exists.
                    If CekStock(KodePerusahaan, LvItems.Items(i).SubItems(1).Text, _
                                LvItems.Items(i).SubItems(2).Text, _
                                LvItems.Items(i).SubItems(3).Text, _
                                LvItems.Items(i).SubItems(4).Text, _
                                LvItems.Items(i).Text, _
                                LvItems.Items(i).SubItems(5).Text, _
                                LvItems.Items(i).SubItems(6).Text, _
                                Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss")) <> NS Then
                        Cmd.Transaction.Rollback()
                        If Not CmdHosting Is Nothing Then
                            CmdHosting.Transaction.Rollback()
                        End If

                        MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                                        "KODE STOCK OWNER : " & LvItems.Items(i).SubItems(1).Text & vbCr & _
                                        "KODE JENIS : " & LvItems.Items(i).SubItems(2).Text & vbCr & _
                                        "KODE MERK : " & LvItems.Items(i).SubItems(3).Text & vbCr & _
                                        "KODE KATEGORI : " & LvItems.Items(i).SubItems(4).Text & vbCr & _
                                        "KODE BARANG : " & LvItems.Items(i).Text & vbCr & _
                                        "KODE MODAL : " & LvItems.Items(i).SubItems(5).Text & vbCr & _
                                        "KODE SUPPLIER : " & LvItems.Items(i).SubItems(6).Text & vbCr & vbCr & _
                                        "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                        CloseTrans()
                        Exit Sub
                    End If
                    ' The same CekStock call must also equal PS. Because NS already equals PS at
                    ' this point, this check differs from the previous one only if CekStock's
                    ' result changes between the two calls.
                    If CekStock(KodePerusahaan, LvItems.Items(i).SubItems(1).Text, _
                                LvItems.Items(i).SubItems(2).Text, _
                                LvItems.Items(i).SubItems(3).Text, _
                                LvItems.Items(i).SubItems(4).Text, _
                                LvItems.Items(i).Text, _
                                LvItems.Items(i).SubItems(5).Text, _
                                LvItems.Items(i).SubItems(6).Text, _
                                Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss")) <> PS Then
                        Cmd.Transaction.Rollback()
                        If Not CmdHosting Is Nothing Then
                            CmdHosting.Transaction.Rollback()
                        End If

                        MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                                        "KODE STOCK OWNER : " & LvItems.Items(i).SubItems(1).Text & vbCr & _
                                        "KODE JENIS : " & LvItems.Items(i).SubItems(2).Text & vbCr & _
                                        "KODE MERK : " & LvItems.Items(i).SubItems(3).Text & vbCr & _
                                        "KODE KATEGORI : " & LvItems.Items(i).SubItems(4).Text & vbCr & _
                                        "KODE BARANG : " & LvItems.Items(i).Text & vbCr & _
                                        "KODE MODAL : " & LvItems.Items(i).SubItems(5).Text & vbCr & _
                                        "KODE SUPPLIER : " & LvItems.Items(i).SubItems(6).Text & vbCr & vbCr & _
                                        "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                        CloseTrans()
                        Exit Sub
                    End If
                End If
            Next

            ' Commit happens only after every item passed both checks. Cetak_Faktur runs after the
            ' data is committed, and the transaction is closed afterwards.
            Cmd.Transaction.Commit()
            Cetak_Faktur()
            CloseTrans()
        Catch ex As Exception
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
        ' The form is cleared after a commit and also after an exception caught above. The checks
        ' that end with Exit Sub skip this, so the user's entries stay on screen.
        Kosong()
        TxtKdSupplier.Focus()
        Print_Form.Focus()

    End Sub

End Class
