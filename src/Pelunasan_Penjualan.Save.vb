Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports IxsaDex.General_Class
Partial Public Class Pelunasan_Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the settlement inside one transaction, in one of two modes chosen by the button
    ''' caption. "&amp;Simpan" inserts a new settlement. Any other caption, such as the
    ''' "&amp;Update" set by TxtNoVal_Leave, reopens the old flags, rewrites the rows and rebuilds
    ''' the journal under the same voucher. Validation and the choice of voucher run before the
    ''' transaction starts. The form is cleared after a commit or an exception, but not after the
    ''' early exits for no return invoice or an unbalanced journal.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click


        ' The checks run in order and each stops at the first failure, putting focus where the
        ' user must fix it.
        If TxtNoVal.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor pelunasan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoVal.Focus()
            Exit Sub
        End If
        If LFaktur.Items.Count = 0 Then
            MessageBox.Show("Faktur yang akan dilunasi harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoFaktur.Focus()
            Exit Sub
        End If

        ' The invoice total and the payment total are compared as text after ChangeDotToNothing,
        ' so both must match exactly after the thousand separators are handled.
        If ChangeDotToNothing(TxtTPiutang.Text) <> ChangeDotToNothing(TxtTBayar.Text) Then
            MessageBox.Show("Total nilai faktur yang dilunasi dengan pembayaran tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbCB.Focus()
            Exit Sub
        End If
        ' A settlement with no payment lines passes only when the receivable total is zero; the
        ' previous check has already forced the payment total to equal it.
        If LPembayaran.Items.Count = 0 AndAlso ChangeDotToNothing(TxtTPiutang.Text) <> 0 Then
            MessageBox.Show("Pembayaran faktur harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbCB.Focus()
            Exit Sub
        End If

        ' Tanya is compared with DialogResult.No, so only an explicit No stops the save.
        Tanya = MessageBox.Show("Anda yakin akan simpan data pelunasan ini . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Tanya = DialogResult.No Then
            Exit Sub
        End If

        Dim VTgl As Date

        VTgl = GetServerDate()

        OpenConn()
        ' For a new settlement the number is taken again here, so a number shown earlier that
        ' another save has since used is replaced by the next free one for TglVal's date.
        If BtnSimpan.Text = "&Simpan" Then
            TxtNoVal.Text = Format(TglVal.Value, "yyMMdd") & "VJ" & _
                Get_Last_Number("pelunasan_penjualan", "no_pelunasan", 3, _
                "Kode_perusahaan", KodePerusahaan, "And", _
                "Left(no_pelunasan,8)", Format(TglVal.Value, "yyMMdd") & "VJ")
            If LPembayaran.Items.Count = 0 Then
                KodeVoucher = ""
            Else
                ' The voucher period comes from the first payment's date, listed as yyyy-MM-dd.
                ' Left(…,4) gives the year and Mid(…,6,2) the month, so the key is yyyyMM. With no
                ' payments the voucher stays empty.
                KodeVoucher = GetLastNumber(Microsoft.VisualBasic.Left(LPembayaran.Items(0).SubItems(1).Text, 4) & Mid(LPembayaran.Items(0).SubItems(1).Text, 6, 2), "JE01", KodePerusahaan)
            End If
        Else
            ' In update mode the voucher of the journal whose ref_no is this settlement is reused.
            ' A new number is drawn only when that journal is missing or its voucher is blank,
            ' using the first payment's month or otherwise TglVal's month.
            Using Rs As SqlDataReader = Open("select * From Jurnal Where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & TxtNoVal.Text & "'", False)

                If Rs.Read Then
                    KodeVoucher = Rs("kode_voucher")

                    If KodeVoucher.Trim.Length = 0 Then
                        If LPembayaran.Items.Count = 0 Then
                            KodeVoucher = GetLastNumber(Format(TglVal.Value, "yyyyMM"), "JE01", KodePerusahaan)
                        Else
                            KodeVoucher = GetLastNumber(Microsoft.VisualBasic.Left(LPembayaran.Items(0).SubItems(1).Text, 4) & Mid(LPembayaran.Items(0).SubItems(1).Text, 6, 2), "JE01", KodePerusahaan)
                        End If
                    End If
                Else
                    If LPembayaran.Items.Count = 0 Then
                        KodeVoucher = GetLastNumber(Format(TglVal.Value, "yyyyMM"), "JE01", KodePerusahaan)
                    Else
                        KodeVoucher = GetLastNumber(Microsoft.VisualBasic.Left(LPembayaran.Items(0).SubItems(1).Text, 4) & Mid(LPembayaran.Items(0).SubItems(1).Text, 6, 2), "JE01", KodePerusahaan)
                    End If
                End If
            End Using
        End If
        ' The plain connection is closed before the transactional one opens. Every statement from
        ' here to the commit uses Cmd and its transaction.
        CloseConn()
        '=============== Simpan =================================
        Try
            openconntrans()
            Cmd.Transaction = Cn.BeginTransaction
            If BtnSimpan.Text = "&Simpan" Then

                SQL = "Insert Into pelunasan_penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan," & _
                      "user_validasi,tgl_input)"
                ' The header date is the first payment's date when payments exist, otherwise
                ' TglVal's date, the same rule as the journal date further down.
                SQL = SQL & "values('" & KodePerusahaan & "','" & TxtNoVal.Text.ToUpper & "','"

                If LPembayaran.Items.Count = 0 Then
                    SQL = SQL & Format(TglVal.Value, "yyyy-MM-dd") & "',"
                Else
                    SQL = SQL & LPembayaran.Items(0).SubItems(1).Text & "',"
                End If

                SQL = SQL & "@keterangan,'" & UserID & "','" & Format(Now.Date, "yyyy-MM-dd HH:mm:ss") & "')"
                ' Only keterangan is passed as a parameter on the shared Cmd; the other values are
                ' written into the SQL text.
                Cmd.Parameters.AddWithValue("@keterangan", TxtKeterangan.Text.ToUpper)

                ExecuteTrans(SQL, False)

                For i = 0 To LFaktur.Items.Count - 1
                    ' SubItems(2) was built as "nama | kategori | customer | account", so split
                    ' index 0 is the name, 1 the category, 2 the customer and 3 the receivable
                    ' account used later.
                    xSplit = LFaktur.Items(i).SubItems(2).Text.Split("|")

                    SQL = "Insert Into pelunasan_penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                    SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtNoVal.Text.ToUpper & "','"
                    SQL = SQL & LFaktur.Items(i).Text & "','" & LFaktur.Items(i).SubItems(1).Text & "','"
                    SQL = SQL & xSplit(1).Trim & "','" & xSplit(2).Trim & "','" & xSplit(0).Trim & "','"
                    ' The columns map in load order: SubItems 3 to 8 are total, pdiskon, ndiskon,
                    ' disc_nominal, sisa and bayar. urutan is the 1-based list position.
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(i).SubItems(3).Text) & " ','" & ChangeDotToNothing(LFaktur.Items(i).SubItems(4).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(i).SubItems(5).Text) & "','" & ChangeDotToNothing(LFaktur.Items(i).SubItems(6).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(i).SubItems(7).Text) & "','" & ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text) & "','"
                    SQL = SQL & i + 1 & "','" & LFaktur.Items(i).SubItems(9).Text.ToUpper & "')"
                    ExecuteTrans(SQL, False)
                Next

                For a = 0 To LFaktur.Items.Count - 1
                    ' Characters 7 and 8 of the number mark a sales return with "RJ", the same
                    ' test TxtNoVal_Leave's delete handler uses.
                    If Mid(LFaktur.Items(a).Text, 7, 2) <> "RJ" Then
                        ' bayar is summed over every settlement of this invoice, including the
                        ' rows just inserted in this transaction. The left join with ISNULL gives
                        ' 0 when none exist. For example, gtotal 1,000,000 with 600,000 paid
                        ' earlier and 400,000 now gives 1,000,000 ≥ 1,000,000, so the invoice is
                        ' flagged paid.
                        SQL = "Select a.no_faktur,a.gtotal,ISNULL(sum(b.bayar),0) as bayar "
                        SQL = SQL & "from penjualan as a left outer join pelunasan_penjualan_details as b ON "
                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur_jual "
                        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & LFaktur.Items(a).Text & "' "
                        SQL = SQL & "group by a.no_faktur,a.gtotal"
                        Using Rs = BindingTrans(SQL, False)
                            If Not Rs.Tables("MyTable").Rows.Count = 0 Then
                                If Rs.Tables("MyTable").Rows(0).Item("bayar") >= Rs.Tables("MyTable").Rows(0).Item("gtotal") Then
                                    SQL = "Update penjualan Set Flag_Lunas = 'Y' where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL & "no_faktur = '" & LFaktur.Items(a).Text & "'"
                                    ExecuteTrans(SQL, False)
                                End If
                            End If
                        End Using
                    Else
                        ' A return included in the settlement is marked used.
                        SQL = "Update Retur_Penjualan Set Flag_Pakai = 'Y' where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "no_retur_jual = '" & LFaktur.Items(a).Text & "'"
                        ExecuteTrans(SQL, False)
                    End If
                Next

                For i = 0 To LPembayaran.Items.Count - 1
                    ' The payment text is "method | account | percent", the format TxtNoVal_Leave
                    ' builds and LPembayaran_DoubleClick puts back into CmbCB.
                    xSplit = LPembayaran.Items(i).Text.Split("|")

                    SQL = "Insert Into pelunasan_penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                    SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtNoVal.Text.ToUpper & "','"
                    SQL = SQL & i + 1 & "','" & LPembayaran.Items(i).SubItems(1).Text & "','"
                    SQL = SQL & xSplit(0).Trim & "','" & ChangeDotToNothing(LPembayaran.Items(i).SubItems(2).Text) & "','"

                    ' The percent and the charge are converted from comma to dot decimals before
                    ' being stored; the charge goes through ChangeDotToNothing1 first.
                    SQL = SQL & ChangeCommaToDot(xSplit(2).Trim) & "','" & ChangeCommaToDot(ChangeDotToNothing1(LPembayaran.Items(i).SubItems(4).Text)) & "','"
                    SQL = SQL & LPembayaran.Items(i).SubItems(3).Text & "','" & xSplit(1).Trim & "','" & xKodeSO & "')"
                    ExecuteTrans(SQL, False)
                Next
                '============== DELETE JURNAL
                For i = 0 To LFaktur.Items.Count - 1
                    ' For every listed invoice, journal lines flagged flag_bayar = 'Y' are removed
                    ' from any journal whose ref_no is that invoice, so payment postings tied to
                    ' those invoices are cleared before this settlement's journal is written.
                    SQL = "delete b "
                    SQL = SQL & "from jurnal as a inner join detail_jurnal as b on a.kode_perusahaan = b.kode_perusahaan and "
                    SQL = SQL & "a.kode_voucher = b.kode_voucher "
                    SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.ref_no = '" & LFaktur.Items(i).Text & "' and "
                    SQL = SQL & "b.flag_bayar = 'Y'"
                    ExecuteTrans(SQL, False)
                Next
                ' ref_no holds the settlement number; that is how the delete handler and the
                ' update branch find this journal again.
                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & KodeVoucher & "','"
                If LPembayaran.Items.Count = 0 Then
                    SQL = SQL & Format(TglVal.Value, "yyyy-MM-dd") & "','"
                Else
                    SQL = SQL & LPembayaran.Items(0).SubItems(1).Text & "','"
                End If
                SQL = SQL & "PELUNASAN PENJUALAN : " & TxtNoVal.Text.ToUpper & "','" & UserID & "','"
                SQL = SQL & TxtNoVal.Text.ToUpper & "','" & xProyek & "')"
                ExecuteTrans(SQL, False)

                ' Each payment becomes a debit line on its account for its amount with kredit 0.
                ' Its keterangan joins the settlement number and the payment text with "|".
                For i = 0 To LPembayaran.Items.Count - 1
                    xSplit = LPembayaran.Items(i).Text.Split("|")

                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & xSplit(1).Trim & "','"
                    SQL = SQL & TxtNoVal.Text & "|" & LPembayaran.Items(i).Text & "','" & ChangeDotToNothing(LPembayaran.Items(i).SubItems(2).Text) & "',"
                    SQL = SQL & "0,1,'Y')"
                    ExecuteTrans(SQL, False)
                Next

                ' NilaiReturnya is the sum of the bayar column of the return lines only.
                Dim NilaiReturnya As Double = 0
                For i = 0 To LFaktur.Items.Count - 1
                    If Mid(LFaktur.Items(i).Text, 7, 2) = "RJ" Then
                        NilaiReturnya = NilaiReturnya + ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text)
                    End If
                Next

                Dim NF As String = ""
                If NilaiReturnya <> 0 Then
                    For i = 0 To LFaktur.Items.Count - 1
                        If Mid(LFaktur.Items(i).Text, 7, 2) <> "RJ" Then
                            ' The first non-return line whose bayar is at least the negated return
                            ' sum is accepted. For example, returns summing to -200,000 need an
                            ' invoice with bayar ≥ 200,000.
                            If ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text) >= -NilaiReturnya Then
                                NF = LFaktur.Items(i).Text
                                Exit For
                            End If
                        End If
                    Next

                    ' With returns present but no such invoice, the whole transaction is rolled
                    ' back and the sub exits, leaving the form filled in.
                    If NF = "" Then
                        MessageBox.Show("Tidak ada faktur yang dapat dipakai untuk potong retur!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Cmd.Transaction.Rollback()
                        closetrans()
                        Exit Sub
                    End If
                End If

                ' Receivable and discount lines are written only when payments exist, so a
                ' settlement without payments gets a journal header with no lines.
                If LPembayaran.Items.Count <> 0 Then
                    For i = 0 To LFaktur.Items.Count - 1
                        xSplit = LFaktur.Items(i).SubItems(2).Text.Split("|")
                        ' Lines whose total is zero or less get no receivable credit.
                        If ChangeDotToNothing(LFaktur.Items(i).SubItems(3).Text) > 0 Then
                            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                            ' The receivable credit for each line goes to the account in split
                            ' index 3. Its amount is bayar plus NilaiReturnya plus ndiskon plus
                            ' disc_nominal; for example 800,000 − 200,000 + 50,000 + 0 gives
                            ' 650,000. NilaiReturnya is added on every line that qualifies.
                            SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & xSplit(3).Trim & "','"
                            SQL = SQL & "PIUTANG : " & LFaktur.Items(i).Text & "',0,'" & ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text) + NilaiReturnya + ChangeDotToNothing(LFaktur.Items(i).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(i).SubItems(6).Text) & "',1,'Y')"
                            ExecuteTrans(SQL, False)
                        End If

                        ' The discount, ndiskon plus disc_nominal, is debited to KDiskonPenjualan
                        ' whenever it is not zero.
                        If ChangeDotToNothing(LFaktur.Items(i).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(i).SubItems(6).Text) <> 0 Then
                            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                            SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KDiskonPenjualan & "','"
                            SQL = SQL & "DISKON PENJUALAN : " & LFaktur.Items(i).Text & "','" & ChangeDotToNothing(LFaktur.Items(i).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(i).SubItems(6).Text) & "',0,1,'Y')"
                            ExecuteTrans(SQL, False)
                        End If
                    Next
                End If

            Else
                ' Before the detail rows are deleted, their invoices and returns are reopened, so
                ' the flags set below reflect only the current list.
                SQL = "Select * From pelunasan_penjualan_Details "
                SQL = SQL & "Where Kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text & "'"
                Using RDetail = BindingTrans(SQL, False)

                    With RDetail.Tables("MyTable")
                        If .Rows.Count <> 0 Then
                            For x = 0 To .Rows.Count - 1
                                If Mid(.Rows(x)("no_faktur_jual"), 7, 2) <> "RJ" Then
                                    SQL = "Update Penjualan set flag_lunas = 'T' where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL & "no_faktur = '" & .Rows(x)("no_faktur_jual") & "'"
                                    ExecuteTrans(SQL, False)
                                Else
                                    SQL = "Update Retur_Penjualan set flag_pakai = 'T' where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL & "no_retur_jual = '" & .Rows(x)("no_faktur_jual") & "'"
                                    ExecuteTrans(SQL, False)
                                End If
                            Next
                        End If
                    End With
                End Using

                ' The header keeps its number; only its date, keterangan, user and input time are
                ' rewritten, with the same date rule as a new save.
                SQL = "Update pelunasan_penjualan "
                If LPembayaran.Items.Count = 0 Then
                    SQL = SQL & "Set Tanggal = '" & Format(TglVal.Value, "yyyy-MM-dd") & "',"
                Else
                    SQL = SQL & "Set Tanggal = '" & LPembayaran.Items(0).SubItems(1).Text & "',"
                End If

                SQL = SQL & "keterangan = @keterangan,"
                Cmd.Parameters.AddWithValue("@keterangan", TxtKeterangan.Text.ToUpper)
                SQL = SQL & "user_validasi = '" & UserID & "',tgl_input = '" & Format(Now.Date, "yyyy-MM-dd HH:mm:ss") & "' "
                SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text & "'"
                ExecuteTrans(SQL, False)

                ' Details and payments are deleted and then reinserted from the lists, so removed
                ' lines disappear and urutan and no_bayar are renumbered from 1.
                SQL = "Delete From pelunasan_penjualan_Details "
                SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text & "'"
                ExecuteTrans(SQL, False)
                SQL = "Delete From pelunasan_penjualan_Bayar "
                SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text & "'"
                ExecuteTrans(SQL, False)

                For i = 0 To LFaktur.Items.Count - 1
                    xSplit = LFaktur.Items(i).SubItems(2).Text.Split("|")

                    SQL = "Insert Into pelunasan_penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                    SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtNoVal.Text.ToUpper & "','"
                    SQL = SQL & LFaktur.Items(i).Text & "','" & LFaktur.Items(i).SubItems(1).Text & "','"
                    SQL = SQL & xSplit(1).Trim & "','" & xSplit(2).Trim & "','" & xSplit(0).Trim & "','"
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(i).SubItems(3).Text) & " ','" & ChangeDotToNothing(LFaktur.Items(i).SubItems(4).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(i).SubItems(5).Text) & "','" & ChangeDotToNothing(LFaktur.Items(i).SubItems(6).Text) & "','"
                    SQL = SQL & ChangeDotToNothing(LFaktur.Items(i).SubItems(7).Text) & "','" & ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text) & "','"
                    SQL = SQL & i + 1 & "','" & LFaktur.Items(i).SubItems(9).Text.ToUpper & "')"
                    ExecuteTrans(SQL, False)
                Next

                For a = 0 To LFaktur.Items.Count - 1
                    ' In update mode an invoice is flagged paid when its sisa column is zero. The
                    ' new-save branch instead compares summed payments with gtotal.
                    If Mid(LFaktur.Items(a).Text, 7, 2) <> "RJ" Then
                        If ChangeDotToNothing(LFaktur.Items(a).SubItems(7).Text) = 0 Then
                            SQL = "Update Penjualan Set Flag_Lunas = 'Y' where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "no_faktur = '" & LFaktur.Items(a).Text & "'"
                            ExecuteTrans(SQL, False)
                        End If
                    Else
                        SQL = "Update Retur_Penjualan Set Flag_Pakai = 'Y' where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "no_retur_jual = '" & LFaktur.Items(a).Text & "'"
                        ExecuteTrans(SQL, False)
                    End If
                Next

                For i = 0 To LPembayaran.Items.Count - 1
                    xSplit = LPembayaran.Items(i).Text.Split("|")

                    SQL = "Insert Into pelunasan_penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                    SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner)"
                    SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtNoVal.Text.ToUpper & "','"
                    SQL = SQL & i + 1 & "','"


                    If LPembayaran.Items.Count = 0 Then
                        SQL = SQL & Format(TglVal.Value, "yyyy-MM-dd") & "','"
                    Else
                        SQL = SQL & LPembayaran.Items(i).SubItems(1).Text & "','"
                    End If

                    SQL = SQL & xSplit(0).Trim & "','" & ChangeDotToNothing(LPembayaran.Items(i).SubItems(2).Text) & "','"

                    SQL = SQL & ChangeCommaToDot(xSplit(2).Trim) & "','" & ChangeCommaToDot(ChangeDotToNothing1(LPembayaran.Items(i).SubItems(4).Text)) & "','"
                    SQL = SQL & LPembayaran.Items(i).SubItems(3).Text & "','" & xSplit(1).Trim & "','" & xKodeSO & "')"
                    ExecuteTrans(SQL, False)
                Next

                ' The voucher is looked up again by ref_no. If no journal is found, KodeVoucher
                ' keeps the value chosen before the transaction.
                SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & TxtNoVal.Text & "'"
                Using Rs = Opentrans(SQL, False)

                    If Rs.Read Then
                        KodeVoucher = Rs("kode_voucher")
                    End If
                End Using
                ' The detail lines are deleted before the header, and the header is then inserted
                ' again under the same voucher number.
                ExecuteTrans("Delete from detail_jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'", False)
                ExecuteTrans("Delete from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'", False)

                ' The same removal of flag_bayar payment lines on journals of the listed invoices
                ' as in the new-save branch.
                For i = 0 To LFaktur.Items.Count - 1
                    SQL = "delete b "
                    SQL = SQL & "from jurnal as a inner join detail_jurnal as b on a.kode_perusahaan = b.kode_perusahaan and "
                    SQL = SQL & "a.kode_voucher = b.kode_voucher "
                    SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.ref_no = '" & LFaktur.Items(i).Text & "' and "
                    SQL = SQL & "b.flag_bayar = 'Y'"
                    ExecuteTrans(SQL, False)
                Next

                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & KodeVoucher & "','"
                If LPembayaran.Items.Count = 0 Then
                    SQL = SQL & Format(TglVal.Value, "yyyy-MM-dd") & "','"
                Else
                    SQL = SQL & LPembayaran.Items(0).SubItems(1).Text & "','"
                End If
                SQL = SQL & "PELUNASAN PENJUALAN : " & TxtNoVal.Text.ToUpper & "','" & UserID & "','"
                SQL = SQL & TxtNoVal.Text.ToUpper & "','" & xProyek & "')"
                ExecuteTrans(SQL, False)

                For i = 0 To LPembayaran.Items.Count - 1
                    xSplit = LPembayaran.Items(i).Text.Split("|")

                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & xSplit(1).Trim & "','"
                    SQL = SQL & TxtNoVal.Text & "|" & LPembayaran.Items(i).Text & "','" & ChangeDotToNothing(LPembayaran.Items(i).SubItems(2).Text) & "',"
                    SQL = SQL & "0,1,'Y')"
                    ExecuteTrans(SQL, False)
                Next

                If LPembayaran.Items.Count <> 0 Then
                    For i = 0 To LFaktur.Items.Count - 1
                        xSplit = LFaktur.Items(i).SubItems(2).Text.Split("|")

                        If ChangeDotToNothing(LFaktur.Items(i).SubItems(3).Text) > 0 Then
                            Dim tReturFaktur As Double = 0
                            ' Only the first retur_penjualan row whose no_faktur_jual is this
                            ' invoice is read, and tReturFaktur stays 0 when there is none.
                            SQL = "select gtotal from retur_penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur_jual = '" & LFaktur.Items(i).Text & "'"
                            Using Rs1 = Opentrans(SQL, False)
                                If Rs1.Read Then
                                    tReturFaktur = Rs1("gtotal")
                                End If
                            End Using


                            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                            ' In update mode the credit subtracts that return's gtotal instead of
                            ' adding NilaiReturnya. For example, bayar 800,000, return 200,000 and
                            ' ndiskon 50,000 give 650,000.
                            SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & xSplit(3).Trim & "','"
                            SQL = SQL & "PIUTANG : " & LFaktur.Items(i).Text & "',0,'" & ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text) - tReturFaktur + ChangeDotToNothing(LFaktur.Items(i).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(i).SubItems(6).Text) & "',1,'Y')"
                            ExecuteTrans(SQL, False)
                        End If

                        If ChangeDotToNothing(LFaktur.Items(i).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(i).SubItems(6).Text) <> 0 Then
                            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                            SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KDiskonPenjualan & "','"
                            SQL = SQL & "DISKON PENJUALAN : " & LFaktur.Items(i).Text & "','" & ChangeDotToNothing(LFaktur.Items(i).SubItems(5).Text) + ChangeDotToNothing(LFaktur.Items(i).SubItems(6).Text) & "',0,1,'Y')"
                            ExecuteTrans(SQL, False)
                        End If
                    Next
                End If
            End If

            ' TidakBalance is given the settlement number and checked before the commit. When it
            ' returns True, all work is rolled back and logged, and the form is left as it is.
            If TidakBalance(TxtNoVal.Text) = True Then
                Cmd.Transaction.Rollback()
                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & vbCr & _
                    "faktur " & TxtNoVal.Text & " TIDAK BALANCE." & vbCr & vbCr & _
                    "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & vbCr & _
                    "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoVal.Text & " TIDAK BALANCE")
                closetrans()
                Exit Sub
            End If

            ' The commit is the only point where the header, details, payments, flags and journal
            ' become permanent together.
            cmd.Transaction.Commit()
            CloseTrans()
        Catch ex As Exception
            ' On an exception the transaction connection is closed without a commit, and the error
            ' is logged and shown.
            closetrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)

        End Try

        ' Reached after a commit or an exception, so the form is emptied in both cases.
        Kosong()
        TxtKeterangan.Focus()

    End Sub

End Class
