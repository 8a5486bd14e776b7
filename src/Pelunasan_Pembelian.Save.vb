Imports System.Data.SqlClient

Partial Public Class Pelunasan_Pembelian
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves a purchase settlement from the form in one database transaction, either as a new
    ''' record or by rewriting an existing one. It writes the header, the invoice detail rows and
    ''' the payment rows, updates the paid flags on purchases and returns, and rebuilds the journal
    ''' for the voucher. The button caption "&amp;Simpan" marks a new record; any other caption is
    ''' treated as an edit of the number already in TxtNoVal.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' The checks below run in order, and each one stops at its first failure and moves focus
        ' to the field to correct, before any database work starts.
        If TxtNoVal.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor pelunasan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoVal.Focus()
            Exit Sub
        End If

        If TxtKodePP.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode payment plan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKodePP.Focus()
            Exit Sub
        End If

        If LFaktur.Items.Count = 0 Then
            MessageBox.Show("Faktur yang akan dilunasi harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        ' The debt total and the payment total must be numerically equal after ChangeDotToNothing.
        ' The journal written later relies on this, because the debits come from the invoice rows
        ' and the credits come from the payment rows.
        If ChangeDotToNothing(TxtTHutang.Text) <> ChangeDotToNothing(TxtTBayar.Text) Then
            MessageBox.Show("Total nilai faktur yang dilunasi dengan pembayaran tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbCB.Focus()
            Exit Sub
        End If

        ' A settlement with no payment rows is accepted only when the debt total is zero. Any
        ' other empty payment list is rejected here.
        If LPembayaran.Items.Count = 0 Then
            If ChangeDotToNothing(TxtTHutang.Text) <> 0 Then
                MessageBox.Show("Pembayaran faktur harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbCB.Focus()
                Exit Sub
            End If
        End If

        ' Show returns a DialogResult, while the comparison uses MsgBoxResult.No. This works
        ' because both enums give No the same underlying value.
        Tanya = MessageBox.Show("Anda yakin akan simpan data pelunasan ini . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Tanya = MsgBoxResult.No Then Exit Sub

        Dim TglServer As Date
        Dim VarP As String
        Dim Total As Double
        Dim i, j, k As Integer
        ' TglBayar is the posting date for the header and the journal. It starts as the form date
        ' and is replaced by the first payment row's date whenever payments exist.
        Dim TglBayar As String = Format(TglVal.Value, "yyyy-MM-dd")
        ' The first payment row's date text is expected in yyyy-MM-dd form. The period key built
        ' from it by Left and Mid depends on that layout.
        If LPembayaran.Items.Count > 0 Then TglBayar = LPembayaran.Items.Item(0).SubItems(1).Text

        TglServer = GetServerDate()
        ' A plain connection, opened outside the transaction, is used only to obtain numbers. The
        ' settlement number and the voucher code are therefore fixed before the transaction
        ' begins.
        OpenConn()

        If BtnSimpan.Text = "&Simpan" Then
            ' A new settlement number is the form date as yyMMdd plus "VB" (8 characters),
            ' followed by the next sequence from Get_Last_Number. That sequence is scoped to rows
            ' whose first 8 characters match the same prefix, so numbering restarts for each day.
            TxtNoVal.Text = Format(TglVal.Value, "yyMMdd") & "VB" & General_Class.Get_Last_Number("pelunasan_pembelian", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(TglVal.Value, "yyMMdd") & "VB")
            ' The voucher period key is made from the first four characters and characters 6 and 7
            ' of TglBayar. A date in yyyy-MM-dd form therefore gives yyyyMM, and this key is
            ' passed with "JE01" and the company to GetLastNumber.
            KodeVoucher = GetLastNumber(Microsoft.VisualBasic.Left(TglBayar, 4) & Mid(TglBayar, 6, 2), "JE01", KodePerusahaan)
        Else
            ' On an edit, the voucher already linked through Jurnal.ref_no is reused, so the
            ' rebuilt journal keeps its code. A new code is drawn only when no journal exists or
            ' its voucher code is blank.
            Using RDR As SqlDataReader = Open("select * From Jurnal Where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & SqlText(TxtNoVal.Text) & "'", False)
                If RDR.Read = True Then
                    KodeVoucher = RDR("kode_voucher")
                    If KodeVoucher.Trim.Length = 0 Then
                        KodeVoucher = GetLastNumber(Microsoft.VisualBasic.Left(TglBayar, 4) & Mid(TglBayar, 6, 2), "JE01", KodePerusahaan)
                    End If
                Else
                    KodeVoucher = GetLastNumber(Microsoft.VisualBasic.Left(TglBayar, 4) & Mid(TglBayar, 6, 2), "JE01", KodePerusahaan)
                End If
            End Using
        End If

        CloseConn()

        Try
            OpenConnTrans()
            ' Every write from here to the Commit shares this transaction. Each early exit below
            ' rolls it back, so a partial settlement is not kept.
            Cmd.Transaction = Cn.BeginTransaction

            If BtnSimpan.Text = "&Simpan" Then
                SQL = "Insert Into Pelunasan_Pembelian (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input,kode_pp)"
                SQL = SQL + "values('" & KodePerusahaan & "','" & SqlText(TxtNoVal.Text.ToUpper) & "','"
                SQL = SQL + SqlText(TglBayar) & "','" & SqlText(TxtKeterangan.Text.ToUpper) & "','" & UserID & "','" & Format(Now.Date, "yyyy-MM-dd HH:mm:ss") & "','" & SqlText(TxtKodePP.Text.Trim.ToUpper) & "')"
                ExecuteTrans(SQL, False, -1, "")

                ' Each invoice or return row becomes one detail row. The third column holds
                ' pipe-separated text: the part before the first "|" goes to nama, the second part
                ' to kode_supplier, and the third part is used later as the debit account.
                For j = 0 To LFaktur.Items.Count - 1
                    xSplit = LFaktur.Items(j).SubItems(2).Text.Split("|")
                    SQL = "Insert Into Pelunasan_Pembelian_Details(Kode_Perusahaan,no_pelunasan,no_faktur_beli,tgl_faktur_beli,"
                    SQL = SQL + "kode_supplier,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                    SQL = SQL + "Values('" & KodePerusahaan & "','" & SqlText(TxtNoVal.Text.ToUpper) & "','"
                    SQL = SQL + SqlText(LFaktur.Items(j).Text) & "','" & SqlText(LFaktur.Items(j).SubItems(1).Text) & "','"
                    SQL = SQL + SqlText(xSplit(1).Trim) & "','" & SqlText(xSplit(0).Trim) & "','"
                    ' Only the percentage column is passed through ChangeCommaToDot; the amount
                    ' columns go through ChangeDotToNothing. The columns map in order: total,
                    ' pdiskon, ndiskon, disc_nominal, sisa, bayar.
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(j).SubItems(3).Text) & " ','" & ChangeCommaToDot(LFaktur.Items(j).SubItems(4).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(j).SubItems(5).Text) & "','" & ChangeDotToNothing(LFaktur.Items(j).SubItems(6).Text) & "','" & ChangeDotToNothing(LFaktur.Items(j).SubItems(7).Text) & "','"
                    ' In VB, + binds tighter than &, so j + 1 is added as a number first. urutan
                    ' therefore runs 1, 2, 3 in list order.
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(j).SubItems(8).Text) & "','" & j + 1 & "','"
                    SQL = SQL & SqlText(LFaktur.Items(j).SubItems(9).Text.ToUpper) & "')"
                    ExecuteTrans(SQL, False, -1, "")
                Next

                ' Characters 7 and 8 of each document number choose the branch. Numbers with "PI"
                ' there update Purchase, and every other number is treated as a Retur_Pembelian
                ' entry.
                For k = 0 To LFaktur.Items.Count - 1
                    If Mid(LFaktur.Items(k).Text, 7, 2) = "PI" Then
                        ' This query runs inside the same transaction after the detail inserts
                        ' above. Its sum of bayar therefore includes the amounts just written
                        ' together with earlier settlements of the same invoice.
                        SQL = "Select a.no_faktur,a.gtotal,ISNULL(sum(b.bayar),0) as bayar "
                        SQL = SQL + "from purchase as a left outer join pelunasan_pembelian_details as b ON "
                        SQL = SQL + "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur_beli "
                        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & SqlText(LFaktur.Items(k).Text) & "' "
                        SQL = SQL + "group by a.no_faktur,a.gtotal"
                        Using hasil As DataSet = BindingTrans(SQL, False)
                            If hasil.Tables("MyTable").Rows.Count <> 0 Then
                                ' The purchase is flagged Lunas = 'Y' once the cumulative payments
                                ' reach or exceed gtotal. For example, gtotal 1000 with earlier
                                ' payments of 600 plus 400 now gives 1000, so the flag is set.
                                If hasil.Tables("MyTable").Rows(0).Item("bayar") >= hasil.Tables("MyTable").Rows(0).Item("gtotal") Then
                                    SQL = "Update Purchase Set Lunas = 'Y' where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL + "no_faktur = '" & SqlText(LFaktur.Items(k).Text) & "'"
                                    ExecuteTrans(SQL, False, -1, "")
                                End If
                            End If
                        End Using
                    Else
                        SQL = "Update Retur_Pembelian Set Flag_Pakai = 'Y' where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL + "no_retur_beli = '" & SqlText(LFaktur.Items(k).Text) & "'"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                Next

                ' Payment rows are numbered 1, 2, 3 in list order as no_bayar. The row text is
                ' split on "|", with the first part stored as cara_bayar and the second part as
                ' kode_account.
                For i = 0 To LPembayaran.Items.Count - 1
                    xSplit = LPembayaran.Items(i).Text.Split("|")
                    SQL = "Insert Into pelunasan_Pembelian_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                    SQL = SQL + "cara_bayar,total,keterangan,kode_account)"
                    SQL = SQL + "Values('" & KodePerusahaan & "','" & SqlText(TxtNoVal.Text.ToUpper) & "','"
                    SQL = SQL & i + 1 & "','" & SqlText(LPembayaran.Items(i).SubItems(1).Text) & "','"
                    SQL = SQL + SqlText(xSplit(0).Trim) & "','" & ChangeDotToNothing(LPembayaran.Items(i).SubItems(2).Text) & "','"
                    SQL = SQL + SqlText(LPembayaran.Items(i).SubItems(3).Text) & "','" & SqlText(xSplit(1).Trim) & "')"
                    ExecuteTrans(SQL, False, -1, "")
                Next

                ' The journal header reuses the settlement number as Ref_No. The edit branch and
                ' the voucher lookup near the top use that link to find this voucher again.
                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                SQL = SQL + "Values('" & KodePerusahaan & "','" & KodeVoucher & "','"
                SQL = SQL + SqlText(TglBayar) & "','"
                SQL = SQL + "PELUNASAN PEMBELIAN : " & SqlText(TxtNoVal.Text.ToUpper) & "','" & UserID & "','" & SqlText(TxtNoVal.Text.ToUpper) & "','" & xProyek & "')"
                ExecuteTrans(SQL, False, -1, "")

                ' Total is the sum of the bayar column over return rows, meaning those with "RB"
                ' at characters 7 and 8. The comparison against -Total below treats this sum as a
                ' negative amount.
                Total = 0
                For i = 0 To LFaktur.Items.Count - 1
                    If Mid(LFaktur.Items(i).Text, 7, 2) = "RB" Then
                        Total = Total + ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text)
                    End If
                Next

                'Ditambahkan untuk melakukan pengurangan nilai faktur pembelian untuk faktur yang ada potongan return.
                VarP = ""
                ' When returns are present, the first "PI" row whose bayar is at least -Total is
                ' chosen to absorb the return amount. For example, a return with bayar -200 gives
                ' Total -200, and an invoice with bayar 1000 qualifies because 1000 >= 200.
                If Total <> 0 Then
                    For i = 0 To LFaktur.Items.Count - 1
                        If Mid(LFaktur.Items(i).Text, 7, 2) = "PI" Then
                            If ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text) >= -Total Then
                                VarP = LFaktur.Items(i).Text : Exit For
                            End If
                        End If
                    Next

                    ' If no invoice row is large enough to absorb the returns, the whole
                    ' transaction is rolled back and the save stops. Nothing from this attempt
                    ' remains.
                    If VarP = "" Then
                        MessageBox.Show("Tidak ada faktur yang dapat dipakai untuk potong retur!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Cmd.Transaction.Rollback()
                        CloseTrans()
                        Exit Sub
                    End If
                End If

                ' Debits are written per invoice row, and only for rows whose total column is
                ' positive. Each debit is posted to the account in the third part of that row's
                ' pipe-separated column.
                For j = 0 To LFaktur.Items.Count - 1
                    xSplit = LFaktur.Items(j).SubItems(2).Text.Split("|")
                    If ChangeDotToNothing(LFaktur.Items(j).SubItems(3).Text) > 0 Then
                        SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                        SQL = SQL + "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & SqlText(xSplit(2).Trim) & "','"
                        ' VB's And evaluates both sides here. Only the chosen row gets Total added
                        ' to its debit, which lowers it by the return amount, while every other
                        ' row debits bayar + ndiskon + disc_nominal.
                        If Total <> 0 And VarP = LFaktur.Items(j).Text Then
                            ' The + operators sum the amounts as numbers before & joins the result
                            ' into the SQL text. With bayar 1000, no discounts and Total -200, the
                            ' debit written is 800.
                            SQL = SQL + "HUTANG : " & SqlText(LFaktur.Items(j).Text) & "','" & ChangeDotToNothing(LFaktur.Items(j).SubItems(8).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(6).Text) + Total & "',0,1)"
                        Else
                            SQL = SQL + "HUTANG : " & SqlText(LFaktur.Items(j).Text) & "','" & ChangeDotToNothing(LFaktur.Items(j).SubItems(8).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(6).Text) & "',0,1)"
                        End If
                        ExecuteTrans(SQL, False, -1, "")
                    End If

                    ' Any nonzero ndiskon plus disc_nominal is credited to KDiskonPembelian. For
                    ' example, bayar 1000 with ndiskon 50 debits 1050 above and credits 50 here,
                    ' and the 1000 payment credit below balances the voucher.
                    If ChangeDotToNothing(LFaktur.Items(j).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(6).Text) <> 0 Then
                        SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                        SQL = SQL + "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KDiskonPembelian & "','"
                        SQL = SQL + "DISKON PEMBELIAN : " & SqlText(LFaktur.Items(j).Text) & "',0,'" & ChangeDotToNothing(LFaktur.Items(j).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(6).Text) & "',1)"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                Next

                ' Each payment row is credited to the account in the second part of its
                ' pipe-separated text. Its description is the settlement number and the row note
                ' joined by "|".
                For i = 0 To LPembayaran.Items.Count - 1
                    xSplit = LPembayaran.Items(i).Text.Split("|")
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL + "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & SqlText(xSplit(1).Trim) & "','"
                    SQL = SQL + SqlText(TxtNoVal.Text) & "|" & SqlText(LPembayaran.Items(i).SubItems(3).Text) & "',0,'" & ChangeDotToNothing(LPembayaran.Items(i).SubItems(2).Text) & "',1)"
                    ExecuteTrans(SQL, False, -1, "")
                Next
            Else
                'Update Pelunasan
                SQL = "Select * From Pelunasan_Pembelian_Details "
                ' The details saved before the edit are read before they are deleted. Their
                ' purchase and return flags can then be reset, which also reverts documents that
                ' the user removed from the list.
                SQL = SQL + "Where Kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlText(TxtNoVal.Text) & "'"
                Using hasilP As DataSet = BindingTrans(SQL, False)
                    With hasilP.Tables("MyTable")
                        If .Rows.Count <> 0 Then
                            For k = 0 To .Rows.Count - 1
                                ' The old rows are routed by the same characters 7 and 8 test as
                                ' the new ones. "PI" sets Lunas back to 'T', and anything else
                                ' sets Flag_Pakai back to 'T'.
                                If Mid(.Rows(k).Item("no_faktur_beli"), 7, 2) = "PI" Then
                                    SQL = "Update Purchase set lunas = 'T' where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL + "no_faktur = '" & SqlText(.Rows(k).Item("no_faktur_beli")) & "'"
                                    ExecuteTrans(SQL, False, -1, "")
                                Else
                                    SQL = "Update Retur_Pembelian set flag_pakai = 'T' where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL + "no_retur_beli = '" & SqlText(.Rows(k).Item("no_faktur_beli")) & "'"
                                    ExecuteTrans(SQL, False, -1, "")
                                End If
                            Next
                        End If
                    End With
                End Using

                ' The header row keeps its number and is updated in place. Its details and
                ' payments are deleted and then inserted again from the current lists.
                SQL = "Update Pelunasan_Pembelian "
                SQL = SQL + "Set Tanggal = '" & SqlText(TglBayar) & "',"
                SQL = SQL + "keterangan = '" & SqlText(TxtKeterangan.Text.ToUpper) & "',"
                SQL = SQL + "user_validasi = '" & UserID & "',tgl_input = '" & Format(Now.Date, "yyyy-MM-dd HH:mm:ss") & "', "
                SQL = SQL + "kode_pp = '" & SqlText(TxtKodePP.Text.Trim.ToUpper) & "' "
                SQL = SQL + "Where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlText(TxtNoVal.Text) & "'"
                ExecuteTrans(SQL, False, -1, "")

                ' Both child tables are cleared before the re-insert loops. Without this, rows
                ' from the earlier save would remain next to the new ones.
                SQL = "Delete From Pelunasan_Pembelian_Details "
                SQL = SQL + "Where Kode_Perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlText(TxtNoVal.Text) & "'"
                ExecuteTrans(SQL, False, -1, "")

                SQL = "Delete From Pelunasan_Pembelian_Bayar "
                SQL = SQL + "Where Kode_Perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlText(TxtNoVal.Text) & "'"
                ExecuteTrans(SQL, False, -1, "")

                For j = 0 To LFaktur.Items.Count - 1
                    xSplit = LFaktur.Items(j).SubItems(2).Text.Split("|")
                    SQL = "Insert Into Pelunasan_Pembelian_Details(Kode_Perusahaan,no_pelunasan,no_faktur_beli,tgl_faktur_beli,"
                    SQL = SQL + "kode_supplier,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                    SQL = SQL + "Values('" & KodePerusahaan & "','" & SqlText(TxtNoVal.Text.ToUpper) & "','"
                    SQL = SQL + SqlText(LFaktur.Items(j).Text) & "','" & SqlText(LFaktur.Items(j).SubItems(1).Text) & "','"
                    SQL = SQL + SqlText(xSplit(1).Trim) & "','" & SqlText(xSplit(0).Trim) & "','"
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(j).SubItems(3).Text) & " ','" & ChangeCommaToDot(LFaktur.Items(j).SubItems(4).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(j).SubItems(5).Text) & "','" & ChangeDotToNothing(LFaktur.Items(j).SubItems(6).Text) & "','" & ChangeDotToNothing(LFaktur.Items(j).SubItems(7).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(j).SubItems(8).Text) & "','" & j + 1 & "','"
                    SQL = SQL & SqlText(LFaktur.Items(j).SubItems(9).Text.ToUpper) & "')"
                    ExecuteTrans(SQL, False, -1, "")
                Next

                ' On an edit, a purchase is marked paid when its sisa column is zero, rather than
                ' by summing the saved payments. Every other document is flagged as used in
                ' Retur_Pembelian.
                For k = 0 To LFaktur.Items.Count - 1
                    If Mid(LFaktur.Items(k).Text, 7, 2) = "PI" Then
                        If ChangeDotToNothing(LFaktur.Items(k).SubItems(7).Text) = 0 Then
                            SQL = "Update Purchase Set Lunas = 'Y' where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL + "no_faktur = '" & SqlText(LFaktur.Items(k).Text) & "'"
                            ExecuteTrans(SQL, False, -1, "")
                        End If
                    Else
                        SQL = "Update Retur_Pembelian Set Flag_Pakai = 'Y' where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL + "no_retur_beli = '" & SqlText(LFaktur.Items(k).Text) & "'"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                Next

                For i = 0 To LPembayaran.Items.Count - 1
                    xSplit = LPembayaran.Items(i).Text.Split("|")
                    SQL = "Insert Into Pelunasan_Pembelian_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                    SQL = SQL + "cara_bayar,total,keterangan,kode_account)"
                    SQL = SQL + "Values('" & KodePerusahaan & "','" & SqlText(TxtNoVal.Text.ToUpper) & "','"
                    SQL = SQL & i + 1 & "','" & SqlText(LPembayaran.Items(i).SubItems(1).Text) & "','"
                    SQL = SQL + SqlText(xSplit(0).Trim) & "','" & ChangeDotToNothing(LPembayaran.Items(i).SubItems(2).Text) & "','"
                    SQL = SQL + SqlText(LPembayaran.Items(i).SubItems(3).Text) & "','" & SqlText(xSplit(1).Trim) & "')"
                    ExecuteTrans(SQL, False, -1, "")
                Next

                ' The voucher code is read again inside the transaction. If no journal row
                ' matches, KodeVoucher keeps the value chosen before the transaction.
                SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & SqlText(TxtNoVal.Text) & "'"
                Using RDR As SqlDataReader = OpenTrans(SQL, False)
                    If RDR.Read = True Then
                        KodeVoucher = RDR("kode_voucher")
                    End If
                End Using

                ' Detail_Jurnal rows are deleted before the Jurnal header for the same voucher.
                ' The header is then inserted again below with the current date and description.
                ExecuteTrans("Delete from detail_jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & SqlText(KodeVoucher) & "'", False, -1, "")
                ExecuteTrans("Delete from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & SqlText(KodeVoucher) & "'", False, -1, "")

                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                SQL = SQL + "Values('" & KodePerusahaan & "','" & KodeVoucher & "','"
                SQL = SQL + SqlText(TglBayar) & "','"
                SQL = SQL + "PELUNASAN PEMBELIAN : " & SqlText(TxtNoVal.Text.ToUpper) & "','" & UserID & "','" & SqlText(TxtNoVal.Text.ToUpper) & "','" & xProyek & "')"
                ExecuteTrans(SQL, False, -1, "")

                ' The return total and the choice of the absorbing invoice are repeated for the
                ' edit. Here the invoice's bayar must be strictly greater than -Total, so an
                ' invoice whose bayar equals the return amount exactly is not chosen.
                Total = 0
                For i = 0 To LFaktur.Items.Count - 1
                    If Mid(LFaktur.Items(i).Text, 7, 2) = "RB" Then
                        Total = Total + ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text)
                    End If
                Next

                'Ditambahkan untuk melakukan pengurangan nilai faktur pembelian untuk faktur yang ada potongan return.
                VarP = ""
                If Total <> 0 Then
                    For i = 0 To LFaktur.Items.Count - 1
                        If Mid(LFaktur.Items(i).Text, 7, 2) = "PI" Then
                            If ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text) > -Total Then
                                VarP = LFaktur.Items(i).Text : Exit For
                            End If
                        End If
                    Next

                    If VarP = "" Then
                        MessageBox.Show("Tidak ada faktur yang dapat dipakai untuk potong retur!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Cmd.Transaction.Rollback()
                        CloseTrans()
                        Exit Sub
                    End If
                End If

                ' The debit, discount credit and payment credit rows are rebuilt with the same
                ' amounts and accounts as for a new settlement, under the voucher code kept from
                ' the earlier save.
                For j = 0 To LFaktur.Items.Count - 1
                    xSplit = LFaktur.Items(j).SubItems(2).Text.Split("|")
                    If ChangeDotToNothing(LFaktur.Items(j).SubItems(3).Text) > 0 Then
                        SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                        SQL = SQL + "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & SqlText(xSplit(2).Trim) & "','"
                        If Total <> 0 Then
                            If VarP = LFaktur.Items(j).Text Then
                                SQL = SQL + "HUTANG : " & SqlText(LFaktur.Items(j).Text) & "','" & ChangeDotToNothing(LFaktur.Items(j).SubItems(8).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(6).Text) + Total & "',0,1)"
                            Else
                                SQL = SQL + "HUTANG : " & SqlText(LFaktur.Items(j).Text) & "','" & ChangeDotToNothing(LFaktur.Items(j).SubItems(8).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(6).Text) & "',0,1)"
                            End If
                        Else
                            SQL = SQL + "HUTANG : " & SqlText(LFaktur.Items(j).Text) & "','" & ChangeDotToNothing(LFaktur.Items(j).SubItems(8).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(6).Text) & "',0,1)"
                        End If

                        ExecuteTrans(SQL, False, -1, "")
                    End If

                    If ChangeDotToNothing(LFaktur.Items(j).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(6).Text) <> 0 Then
                        SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                        SQL = SQL + "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KDiskonPembelian & "','"
                        SQL = SQL + "DISKON PEMBELIAN : " & SqlText(LFaktur.Items(j).Text) & "',0,'" & ChangeDotToNothing(LFaktur.Items(j).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(j).SubItems(6).Text) & "',1)"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                Next

                For i = 0 To LPembayaran.Items.Count - 1
                    xSplit = LPembayaran.Items(i).Text.Split("|")
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL + "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & SqlText(xSplit(1).Trim) & "','"
                    SQL = SQL + SqlText(TxtNoVal.Text) & "|" & SqlText(LPembayaran.Items(i).SubItems(3).Text) & "',0,'" & ChangeDotToNothing(LPembayaran.Items(i).SubItems(2).Text) & "',1)"
                    ExecuteTrans(SQL, False, -1, "")
                Next
            End If

            ' The voucher code is stored on every plan row with the entered kode_pp. This runs for
            ' both new and edited settlements, still inside the transaction.
            SQL = "Update pelunasan_pembelian_rencana set kode_voucher = '" & KodeVoucher & "' "
            SQL = SQL + "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_pp = '" & SqlText(TxtKodePP.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' TidakBalance is checked before the commit. When it returns True, the transaction is
            ' rolled back, the user is alerted, a log line is written with the settlement number,
            ' and the form keeps its data.
            If TidakBalance(TxtNoVal.Text) Then
                Cmd.Transaction.Rollback()
                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & vbCr & "faktur " & TxtNoVal.Text & " TIDAK BALANCE." & vbCr & vbCr & "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & vbCr & "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoVal.Text & " TIDAK BALANCE")
                CloseTrans()
                Exit Sub
            End If

            Cmd.Transaction.Commit()
            ' Cetak receives the plan code and is called only after a successful commit.
            Cetak(TxtKodePP.Text)
            CloseTrans()
        Catch ex As Exception
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        ' The form is cleared only after a committed save.
        Kosong()
        TxtKeterangan.Focus()
        Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Converts any value to text and doubles each single quote, so the text can be placed between
    ''' quotes in the SQL strings above; a value such as A'B becomes A''B. Nothing passed to
    ''' Convert.ToString comes back as an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
End Class
