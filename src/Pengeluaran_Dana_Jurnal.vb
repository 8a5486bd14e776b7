Imports System.Data.SqlClient
Public Class Pengeluaran_Dana_Jurnal
    ''' <summary>
    ''' Holds the row currently being built by whichever loader is running. Each loader reassigns it
    ''' from Items.Add before adding subitems, so no row carries over from one call to the next.
    ''' </summary>
    Dim Lv As ListViewItem

    ''' <summary>
    ''' Opening the form runs the same reset-and-load as the refresh button, then puts focus on the
    ''' list so Enter can move on to the journal date.
    ''' </summary>
    Private Sub Transaksi_Pengeluaran_Dana_Approval_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        Lv1.Focus()
    End Sub

    ''' <summary>
    ''' Resets the form: column widths, both period pickers set to today, the list reloaded with
    ''' approved rows still at status '3', and the invoice list emptied. Other methods rely on the
    ''' subitem order built here by index: 2 kode_proyek, 3 keterangan, 5 jumlah, 6 and 7 "code |
    ''' description" pairs, 8 kode_voucher and 9 kode_pp.
    ''' </summary>
    Private Sub Kosong()
        Lv1.Columns(0).Width = 110
        Lv1.Columns(1).Width = 80
        Lv1.Columns(2).Width = 80
        Lv1.Columns(3).Width = 350
        Lv1.Columns(4).Width = 160
        Lv1.Columns(5).Width = 110
        Lv1.Columns(6).Width = 200
        Lv1.Columns(7).Width = 200
        Lv1.Columns(8).Width = 140
        Lv1.Columns(9).Width = 80
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date

        ' The connection is opened only for this read and closed right after the reader's Using
        ' block ends.
        OpenConn()

        Lv1.Items.Clear()
        ' Each row is joined to accounts twice, once per account column, so the debit code and the
        ' kas/bank code both arrive with their keterangan. A row whose account code has no match
        ' in accounts for the same company drops out of the list.
        SQL = "Select a.*,b.keterangan as ket_debit,c.keterangan as ket_kas_bank "
        SQL += "from pengeluaran_dana as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.acc_debit = b.kode_account "
        SQL += "inner join accounts as c on a.kode_perusahaan = c.kode_perusahaan and "
        SQL += "a.acc_kas_bank = c.kode_account "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and status = '3' and approval = 'Y' "
        SQL += "order by a.tanggal,a.kode_transaksi"
        Using Dr As SqlDataReader = Open(SQL, False)
            With Dr
                While .Read
                    ' Only the columns passed through CekNULL are wrapped for NULL;
                    ' kode_transaksi, keterangan and the account codes and descriptions are added
                    ' as read.
                    Lv = Lv1.Items.Add(!kode_transaksi)
                    Lv.SubItems.Add(Format(!tanggal, "dd-MMM-yy"))
                    Lv.SubItems.Add(General_Class.CekNULL(!kode_proyek))
                    Lv.SubItems.Add(!keterangan)
                    Lv.SubItems.Add(General_Class.CekNULL(!no_ref))
                    Lv.SubItems.Add(Format(!jumlah, "N2"))
                    ' Columns 6 and 7 store "code | description". BtnBuat later splits them on "|"
                    ' and trims the parts: "1101 | KAS" gives "1101" in part 0 and "KAS" in part
                    ' 1.
                    Lv.SubItems.Add(!acc_debit & " | " & !ket_debit)
                    Lv.SubItems.Add(!acc_kas_bank & " | " & !ket_kas_bank)
                    Lv.SubItems.Add(General_Class.CekNULL(!kode_voucher))
                    ' An empty column 8 marks a transaction that has no voucher yet. BtnBuat
                    ' processes only such rows, and the cancel menu refuses them.
                    Lv.SubItems.Add(General_Class.CekNULL(!kode_pp))
                End While
            End With
        End Using
        CloseConn()

        LvPP.Columns(0).Width = 90
        LvPP.Columns(1).Width = 75
        LvPP.Columns(2).Width = 75
        LvPP.Columns(3).Width = 130
        ' LvPP is emptied because it belongs to the previously focused row;
        ' Lv1_SelectedIndexChanged fills it again.
        LvPP.Items.Clear()
    End Sub

    ''' <summary>
    ''' Enter steps from the first period date to the second, and from there to the search button.
    ''' </summary>
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari.Focus()
        End If
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong()
        Lv1.Focus()
    End Sub

    ''' <summary>
    ''' Lists approved rows at status '3' and '4' together and paints the status '4' rows green so
    ''' already-journalled transactions stand out. The period check runs first; on a reversed range
    ''' both pickers are reset to today and nothing is reloaded.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If Tgl1.Value > Tgl2.Value Then _
            MessageBox.Show("Periode I tidak boleh lebih dari periode II !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : _
            Tgl1.Value = Now.Date : Tgl2.Value = Now.Date : Tgl1.Focus() : Exit Sub

        OpenConn()

        Lv1.Items.Clear()
        SQL = "Select a.*,b.keterangan as ket_debit,c.keterangan as ket_kas_bank "
        SQL += "from pengeluaran_dana as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.acc_debit = b.kode_account "
        SQL += "inner join accounts as c on a.kode_perusahaan = c.kode_perusahaan and "
        SQL += "a.acc_kas_bank = c.kode_account "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and status in ('3','4') and approval = 'Y' "
        SQL += "order by a.tanggal,a.kode_transaksi"
        Using Dr As SqlDataReader = Open(SQL, False)
            With Dr
                While .Read
                    Lv = Lv1.Items.Add(!kode_transaksi)
                    Lv.SubItems.Add(Format(!tanggal, "dd-MMM-yy"))
                    Lv.SubItems.Add(General_Class.CekNULL(!kode_proyek))
                    Lv.SubItems.Add(!keterangan)
                    Lv.SubItems.Add(General_Class.CekNULL(!no_ref))
                    Lv.SubItems.Add(Format(!jumlah, "N2"))
                    Lv.SubItems.Add(!acc_debit & " | " & !ket_debit)
                    Lv.SubItems.Add(!acc_kas_bank & " | " & !ket_kas_bank)
                    Lv.SubItems.Add(General_Class.CekNULL(!kode_voucher))
                    Lv.SubItems.Add(General_Class.CekNULL(!kode_pp))
                    If !status = "4" Then _
                        Lv.BackColor = Color.Green
                End While
            End With
        End Using
        CloseConn()

        ' The invoice list is emptied because the row it described may no longer be in Lv1.
        LvPP.Items.Clear()
    End Sub

    ''' <summary>
    ''' Creates one voucher per checked row inside a single transaction. It first refuses when
    ''' nothing is checked, when any checked row already has status '4' in the database, or when the
    ''' focused row's plan has a purchase already marked lunas, and it then asks for confirmation.
    ''' Nothing is committed until the loop ends, and the rollback exits undo every row processed so
    ''' far.
    ''' </summary>
    Private Sub BtnBuat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuat.Click
        If Lv1.Items.Count = 0 Then Exit Sub

        Dim Spasi As String = "" : Dim Pesan, NoBkm, Tbhn, InisialKas As String
        ' Builds one character per row, "1" if checked and "0" otherwise. With three rows and only
        ' the second checked, Spasi is "010" and InStr returns 2, so the check passes; with
        ' nothing checked InStr gives 0 and the method stops.
        For i As Integer = 0 To Lv1.Items.Count - 1
            If Lv1.Items(i).Checked = True Then _
                Spasi += "1" Else Spasi += "0"
        Next

        If InStr(Spasi, "1", CompareMethod.Text) = 0 Then _
            MessageBox.Show("Tidak ada data yang tercentang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : _
            Lv1.Focus() : Exit Sub

        OpenConn()

        Pesan = ""
        ' Status is read again from the database rather than taken from the list, which may have
        ' been loaded by BtnCari with status '4' rows or may be stale.
        For i As Integer = 0 To Lv1.Items.Count - 1
            If Lv1.Items(i).Checked = True Then
                SQL = "Select status from pengeluaran_dana where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL += "kode_transaksi = '" & Lv1.Items(i).Text & "' and status = '4'"
                Using Dr1 As SqlDataReader = Open(SQL, False)
                    With Dr1
                        If .Read Then Pesan += Lv1.Items(i).Text & ","
                    End With
                End Using
            End If
        Next
        ' Pesan collects codes as "A,B,". Strings.Left with Length - 1 drops the trailing comma
        ' for the message, giving "A,B".
        If Pesan <> "" Then _
            MessageBox.Show("Kode transaksi : " & vbCr & vbCr & Strings.Left(Pesan, Pesan.Length - 1) & vbCr & vbCr & "Sudah dibuat jurnal, proses tidak dapat dilanjutkan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : _
            Lv1.Focus() : Dr.Close() : CloseConn() : Exit Sub

        ' Only the focused row's kode_pp is checked here, not every checked row. Any plan invoice
        ' whose purchase already has lunas = 'Y' blocks the whole run, and the invoice numbers are
        ' appended with no separator.
        Pesan = ""
        SQL = "Select a.no_faktur,b.lunas "
        SQL += "from pelunasan_pembelian_rencana as a inner join purchase as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.no_faktur = b.no_faktur "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.kode_pp = '" & Lv1.FocusedItem.SubItems(9).Text & "' and "
        SQL += "b.lunas = 'Y'"
        Using Dr1 As SqlDataReader = Open(SQL, False)
            With Dr1
                While .Read
                    Pesan &= !no_faktur
                End While
            End With
        End Using
        If Pesan <> "" Then _
            MessageBox.Show("Pengeluaran dana untuk faktur berikut sudah lunas:" & vbCr & vbCr & Pesan, "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : _
            CloseConn() : Exit Sub

        CloseConn()
        ' Pesan is reused to hold the dialog result, which is then compared with vbNo.
        Pesan = MessageBox.Show("Anda yakin akan buat jurnal . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Pesan = vbNo Then Exit Sub
        Dim xDebit As Double
        Dim xKredit As Double
        ' This local Tgl1 hides the form's Tgl1 picker for the rest of the method, so every Tgl1
        ' below is the journal date taken from TglJurnal, not the search period.
        Dim Tgl1 As Date = TglJurnal.Value

        Try
            OpenConnTrans()
            ' The transaction begun here is ended either by the single commit after the loop or by
            ' the rollbacks on the early exits below.
            Cmd.Transaction = Cn.BeginTransaction

            ' InisialKas is set to "JE01" once, before the loop, and is overwritten only when a
            ' lookup finds a row. A later row whose account is in neither table therefore keeps
            ' the prefix found for an earlier row.
            InisialKas = "JE01" : NoBkm = ""
            For i As Integer = 0 To Lv1.Items.Count - 1
                If Lv1.Items(i).Checked = True Then
                    ' Rows that already show a voucher in column 8 are skipped without a message.
                    If Lv1.Items(i).SubItems.Item(8).Text.Trim.Length = 0 Then
                        ' The trimmed part 0 of column 7 is the kas/bank account code used for
                        ' both inisial lookups.
                        xSplit = Lv1.Items(i).SubItems(7).Text.Split("|")
                        SQL = "select inisial from kas_keluar where kode_perusahaan = '" & KodePerusahaan & "' and kode_account = '" & xSplit(0).Trim & "'"
                        Using Dr2 As SqlDataReader = OpenTrans(SQL, False)
                            With Dr2
                                If .Read Then InisialKas = !inisial
                            End With
                        End Using
                        ' bank_keluar is read after kas_keluar, so when an account appears in both
                        ' tables the bank inisial wins.
                        SQL = "select inisial from bank_keluar where kode_perusahaan = '" & KodePerusahaan & "' and kode_account = '" & xSplit(0).Trim & "'"
                        Using Dr3 As SqlDataReader = OpenTrans(SQL, False)
                            With Dr3
                                If .Read Then InisialKas = !inisial
                            End With
                        End Using

                        ' The voucher number is derived from the journal date's year and month
                        ' plus the prefix, giving each processed row its own voucher.
                        NoBkm = GetLastNumber2(Format(Tgl1, "yyyyMM"), InisialKas, KodePerusahaan)

                        ' The plan rows for this row's kode_pp decide the shape of the journal. If
                        ' there are rows, a full purchase settlement with its journal is written;
                        ' if there are none, only a plain two-line debit/credit entry is written.
                        SQL = "Select a.*,b.nama as namasupp,b.kode_account_hutang "
                        SQL += "from pelunasan_pembelian_rencana as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL += "a.kode_supplier = b.kode_supplier "
                        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL += "a.kode_pp = '" & Lv1.Items(i).SubItems(9).Text & "'"
                        Using Bind1 As DataSet = BindingTrans(SQL, False)
                            With Bind1.Tables("MyTable")
                                If .Rows.Count > 0 Then
                                    Tbhn = ""
                                    ' The six-digit yyMMdd of the journal date plus "VB" makes an
                                    ' eight-character prefix. That length is why Get_Last_Number2
                                    ' matches on Left(no_pelunasan,8), and the number it returns
                                    ' is appended after that prefix.
                                    Tbhn = Format(Tgl1, "yyMMdd") & "VB" & General_Class.Get_Last_Number2("pelunasan_pembelian", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(Tgl1, "yyMMdd") & "VB")

                                    ' The settlement header takes its keterangan from column 3,
                                    ' trimmed and upper-cased, and links back to the plan through
                                    ' kode_pp.
                                    SQL = "Insert Into Pelunasan_Pembelian (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input,kode_pp)"
                                    SQL += "values('" & KodePerusahaan & "','" & Tbhn & "','"
                                    SQL += Format(Tgl1, "yyyy-MM-dd") & "','" & Lv1.Items(i).SubItems(3).Text.Trim.ToUpper & "','" & UserID & "','"
                                    SQL += Format(Tgl1, "yyyy-MM-dd HH:mm:ss") & "','" & Lv1.Items(i).SubItems(9).Text & "')"
                                    ExecuteTrans(SQL, False, -1, "")

                                    For C As Integer = 0 To .Rows.Count - 1
                                        ' One detail row per plan invoice pays it in full: bayar
                                        ' is the whole nilai_faktur, sisa is 0, and urutan and
                                        ' flag_ppn are fixed at '1' and 'T'.
                                        SQL = "Insert Into Pelunasan_Pembelian_Details(Kode_Perusahaan,no_pelunasan,no_faktur_beli,tgl_faktur_beli,"
                                        SQL += "kode_supplier,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                                        SQL += "Values('" & KodePerusahaan & "','" & Tbhn & "','"
                                        SQL += .Rows(C).Item("no_faktur") & "','" & Format(.Rows(C).Item("tgl_faktur"), "yyyy-MM-dd") & "','"
                                        SQL += .Rows(C).Item("kode_supplier") & "','" & .Rows(C).Item("namasupp") & "','"
                                        SQL += ChangeDotToNothing(.Rows(C).Item("nilai_faktur")) & " ','" & ChangeCommaToDot(.Rows(C).Item("persen_diskon")) & "','"
                                        SQL += ChangeDotToNothing(.Rows(C).Item("nilai_persen_diskon")) & "','" & ChangeDotToNothing(.Rows(C).Item("nominal_diskon")) & "','"
                                        SQL += ChangeDotToNothing("0") & "','" & ChangeDotToNothing(.Rows(C).Item("nilai_faktur")) & "','1','T')"
                                        ExecuteTrans(SQL, False, -1, "")

                                        ' Characters 7 and 8 of no_faktur select the document
                                        ' kind. "PI" rows are checked for full payment, and any
                                        ' other code is treated as a return number and marked
                                        ' Flag_Pakai = 'Y' in Retur_Pembelian.
                                        If Mid(.Rows(C).Item("no_faktur"), 7, 2) = "PI" Then
                                            ' The bayar sum includes the detail inserted just
                                            ' above in the same transaction, and ISNULL keeps a
                                            ' purchase with no payments at 0. For example, gtotal
                                            ' 1,000 with 400 paid earlier and 600 now sums to
                                            ' 1,000, which sets Lunas = 'Y'.
                                            SQL = "Select a.no_faktur,a.gtotal,ISNULL(sum(b.bayar),0) as bayar "
                                            SQL += "from purchase as a left outer join pelunasan_pembelian_details as b ON "
                                            SQL += "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur_beli "
                                            SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & .Rows(C).Item("no_faktur") & "' "
                                            SQL += "group by a.no_faktur,a.gtotal"
                                            Using Bind3 As DataSet = BindingTrans(SQL, False)
                                                If Bind3.Tables("MyTable").Rows.Count <> 0 Then
                                                    If Bind3.Tables("MyTable").Rows(0).Item("bayar") >= Bind3.Tables("MyTable").Rows(0).Item("gtotal") Then
                                                        SQL = "Update Purchase Set Lunas = 'Y' where kode_perusahaan = '" & KodePerusahaan & "' and "
                                                        SQL += "no_faktur = '" & .Rows(C).Item("no_faktur") & "'"
                                                        ExecuteTrans(SQL, False, -1, "")
                                                    End If
                                                End If
                                            End Using
                                        Else
                                            SQL = "Update Retur_Pembelian Set Flag_Pakai = 'Y' where kode_perusahaan = '" & KodePerusahaan & "' and "
                                            SQL += "no_retur_beli = '" & .Rows(C).Item("no_faktur") & "'"
                                            ExecuteTrans(SQL, False, -1, "")
                                        End If
                                    Next

                                    ' Column 7 is split again: part 0 is the kas/bank account and
                                    ' part 1 its description, stored as cara_bayar. The single
                                    ' payment line, numbered '1', carries the column 5 amount.
                                    xSplit = Lv1.Items(i).SubItems(7).Text.Split("|")
                                    SQL = "Insert Into pelunasan_Pembelian_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                                    SQL += "cara_bayar,total,keterangan,kode_account)"
                                    SQL += "Values('" & KodePerusahaan & "','" & Tbhn & "','1','"
                                    SQL += Format(Tgl1, "yyyy-MM-dd") & "','"
                                    SQL += xSplit(1).Trim & "','" & ChangeDotToNothing(Lv1.Items(i).SubItems(5).Text) & "','"
                                    SQL += Lv1.Items(i).SubItems(3).Text & "','" & xSplit(0).Trim & "')"
                                    ExecuteTrans(SQL, False, -1, "")

                                    ' The journal header is filed under the voucher, with Ref_No
                                    ' pointing at settlement Tbhn and kode_proyek taken from
                                    ' column 2.
                                    SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                                    SQL += "Values('" & KodePerusahaan & "','" & NoBkm & "','"
                                    SQL += Format(TglJurnal.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Lv1.Items(i).SubItems(3).Text & "','"
                                    SQL += UserID & "','" & Tbhn & "','" & Lv1.Items(i).SubItems(2).Text & "')"
                                    ExecuteTrans(SQL, False, -1, "")

                                    ' xKredit totals nilai_faktur over the "RB" rows only.
                                    xKredit = 0
                                    For X As Integer = 0 To .Rows.Count - 1
                                        If Mid(.Rows(X).Item("no_faktur"), 7, 2) = "RB" Then _
                                            xKredit += .Rows(X).Item("nilai_faktur")
                                    Next

                                    Dim BeriTandaPIPakaiRB As String = ""
                                    ' When returns exist, the first PI whose nilai_faktur is at
                                    ' least -xKredit absorbs them. With RB rows totalling -500,
                                    ' xKredit is -500, so the first PI of 500 or more is chosen;
                                    ' if no PI is large enough, the whole run is rolled back and
                                    ' the method exits.
                                    If xKredit <> 0 Then
                                        For X As Integer = 0 To .Rows.Count - 1
                                            If Mid(.Rows(X).Item("no_faktur"), 7, 2) = "PI" Then
                                                If .Rows(X).Item("nilai_faktur") >= -xKredit Then _
                                                    BeriTandaPIPakaiRB = .Rows(X).Item("no_faktur") : Exit For
                                            End If
                                        Next
                                        If BeriTandaPIPakaiRB = "" Then _
                                            MessageBox.Show("Tidak ada faktur yang dapat dipakai untuk potong retur!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : _
                                            Cmd.Transaction.Rollback() : CloseTrans() : Exit Sub
                                    End If

                                    xDebit = 0
                                    ' Each row with nilai_faktur of zero or more gets a debit to
                                    ' the supplier's kode_account_hutang, built from nilai_faktur,
                                    ' nilai_persen_diskon and nominal_diskon. For the chosen PI,
                                    ' xKredit is first added to nominal_diskon. Rows with a
                                    ' negative value get no hutang line.
                                    For Y As Integer = 0 To .Rows.Count - 1
                                        If ChangeDotToNothing(.Rows(Y).Item("nilai_faktur")) >= 0 Then
                                            'DETAIL JURNAL INPUT
                                            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                            SQL += "Values ('" & KodePerusahaan & "','" & NoBkm & "','" & .Rows(Y).Item("kode_account_hutang") & "','"
                                            SQL += "HUTANG : " & .Rows(Y).Item("no_faktur") & " | " & Lv1.Items(i).Text & "','"
                                            If xKredit <> 0 Then
                                                If BeriTandaPIPakaiRB = .Rows(Y).Item("no_faktur") Then
                                                    SQL += ChangeDotToNothing(.Rows(Y).Item("nilai_faktur")) + ChangeDotToNothing(.Rows(Y).Item("nilai_persen_diskon")) + ChangeDotToNothing(.Rows(Y).Item("nominal_diskon") + xKredit) & "',0,1)"
                                                Else
                                                    SQL += ChangeDotToNothing(.Rows(Y).Item("nilai_faktur")) + ChangeDotToNothing(.Rows(Y).Item("nilai_persen_diskon")) + ChangeDotToNothing(.Rows(Y).Item("nominal_diskon")) & "',0,1)"
                                                End If
                                            Else
                                                SQL += ChangeDotToNothing(.Rows(Y).Item("nilai_faktur")) + ChangeDotToNothing(.Rows(Y).Item("nilai_persen_diskon")) + ChangeDotToNothing(.Rows(Y).Item("nominal_diskon")) & "',0,1)"
                                            End If
                                            ExecuteTrans(SQL, False, -1, "")
                                        End If

                                        ' A nonzero discount is credited to KDiskonPembelian,
                                        ' offsetting the discount part already included in the
                                        ' hutang debit above.
                                        If ChangeDotToNothing(.Rows(Y).Item("nilai_persen_diskon")) + ChangeDotToNothing(.Rows(Y).Item("nominal_diskon")) <> 0 Then
                                            'DISKON PEMBELIAN || KREDIT
                                            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                            SQL += "Values ('" & KodePerusahaan & "','" & NoBkm & "','" & KDiskonPembelian & "','"
                                            SQL += "DISKON PEMBELIAN : " & .Rows(Y).Item("no_faktur") & " | " & Lv1.Items(i).Text & "',0,'"
                                            SQL += ChangeDotToNothing(.Rows(Y).Item("nilai_persen_diskon")) + ChangeDotToNothing(.Rows(Y).Item("nominal_diskon")) & "',1)"
                                            ExecuteTrans(SQL, False, -1, "")
                                        End If
                                        ' xDebit sums nilai_faktur over every row, RB rows
                                        ' included, and becomes the single kas/bank credit. For
                                        ' example, PI 1,000 and RB -500 with no discounts give a
                                        ' debit of 1,000 + (-500) = 500 and a credit of 1,000 +
                                        ' (-500) = 500.
                                        xDebit += .Rows(Y).Item("nilai_faktur")
                                    Next
                                    'KAS || KREDIT
                                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                    ' The kas/bank credit's keterangan joins the settlement
                                    ' number, the description and the transaction code.
                                    SQL += "Values ('" & KodePerusahaan & "','" & NoBkm & "','" & xSplit(0).Trim & "','"
                                    SQL += Tbhn & " | " & Lv1.Items(i).SubItems(3).Text & " | " & Lv1.Items(i).Text & "',0,'" & xDebit & "',1)"
                                    ExecuteTrans(SQL, False, -1, "")
                                Else
                                    ' Without plan rows only a journal is written, and its ref_no
                                    ' is the transaction code itself.
                                    SQL = "Insert into jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,ref_no,kode_proyek)"
                                    SQL += "values('" & KodePerusahaan & "','" & NoBkm & "','" & Format(TglJurnal.Value, "yyyy-MM-dd HH:mm:ss") & "','"
                                    SQL += "JURNAL PENGELUARAN DANA : " & Lv1.Items(i).Text & "','" & UserID & "','" & Lv1.Items(i).Text & "','" & Lv1.Items(i).SubItems(2).Text & "')"
                                    ExecuteTrans(SQL, False, -1, "")

                                    ' This branch debits the column 6 account and credits the
                                    ' column 7 account for the same amount. Column 5 holds the
                                    ' N2-formatted jumlah, so it passes through
                                    ' ChangeDotToNothing1 and then ChangeCommaToDot before being
                                    ' placed in the SQL.
                                    xSplit = Lv1.Items(i).SubItems(6).Text.Split("|")
                                    SQL = "Insert into detail_jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                    SQL += "values('" & KodePerusahaan & "','" & NoBkm & "','" & xSplit(0).Trim & "','"
                                    SQL += Lv1.Items(i).SubItems(3).Text & " | " & Lv1.Items(i).Text & "','"
                                    SQL += ChangeCommaToDot(ChangeDotToNothing1(Lv1.Items(i).SubItems(5).Text)) & "','0','1')"
                                    ExecuteTrans(SQL, False, -1, "")

                                    xSplit = Lv1.Items(i).SubItems(7).Text.Split("|")
                                    SQL = "Insert into detail_jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                    SQL += "values('" & KodePerusahaan & "','" & NoBkm & "','" & xSplit(0).Trim & "','"
                                    SQL += Lv1.Items(i).SubItems(3).Text & " | " & Lv1.Items(i).Text & "','0','" & ChangeCommaToDot(ChangeDotToNothing1(Lv1.Items(i).SubItems(5).Text)) & "','1')"
                                    ExecuteTrans(SQL, False, -1, "")
                                End If
                            End With
                        End Using

                        ' Balance is checked per voucher, before the row is marked. An unbalanced
                        ' voucher rolls back everything written in this run, including the
                        ' vouchers of earlier rows, and is logged with its voucher number.
                        If TidakBalance1(NoBkm) = True Then _
                            Cmd.Transaction.Rollback() : _
                            MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & vbCr & "Kode voucher " & NoBkm & " TIDAK BALANCE." & vbCr & vbCr & _
                                            "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & vbCr & "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : WriteLog("[!!!] " & sender.ToString & " Kode Voucher : " & NoBkm & " TIDAK BALANCE") : CloseTrans() : Exit Sub

                        ' Status '4' and the voucher code are what the status check above and the
                        ' cancel menu read. A row is marked only after its voucher passes the
                        ' balance check.
                        SQL = "Update Pengeluaran_Dana set status = '4',kode_voucher = '" & NoBkm & "' "
                        SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_transaksi = '" & Lv1.Items(i).Text & "'"
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                End If
            Next
            ' One commit covers all processed rows. Kosong then reloads only status '3' rows, so
            ' journalled rows leave the list.
            Cmd.Transaction.Commit()
            CloseTrans()

            Kosong()
            Lv1.Focus()
        Catch ex As Exception
            CloseTrans()
            ' The log carries the most recently built SQL text, pointing at the statement that was
            ' being run.
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reverses the journal for the focused row only: it deletes the voucher's Detail_Jurnal lines,
    ''' then its Jurnal header, and returns the transaction to status '3' with no voucher. It does
    ''' not touch the settlement rows or the Lunas and Flag_Pakai flags written by BtnBuat.
    ''' </summary>
    Private Sub BatalkanPembuatanJurnalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalkanPembuatanJurnalToolStripMenuItem.Click
        If Lv1.Items.Count = 0 Then Exit Sub
        ' A row with an empty column 8 has no voucher to remove.
        If Lv1.FocusedItem.SubItems(8).Text.Trim.Length = 0 Then _
            MessageBox.Show("Transaksi " & Lv1.FocusedItem.Text & " belum diinput jurnal!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
        ' Grant_Oto is asked with this action's name, and a False result ends the method before
        ' any change is made.
        If Grant_Oto("PEMBATALAN PEMBUATAN JURNAL PENGELUARAN DANA", True) = False Then Exit Sub

        Dim Pesan As String = MessageBox.Show("Anda yakin akan batalkan jurnal " & Lv1.FocusedItem.Text & "?", _
                        Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Pesan = vbNo Then Exit Sub

        Try
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            ' Details are deleted before the header, and the status reset is committed only
            ' together with both deletes.
            SQL = "Delete From Detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & Lv1.FocusedItem.SubItems(8).Text & "'"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Delete From Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & Lv1.FocusedItem.SubItems(8).Text & "'"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Update Pengeluaran_Dana set status = '3',kode_voucher = NULL "
            SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_transaksi = '" & Lv1.FocusedItem.Text & "'"
            ExecuteTrans(SQL, False, -1, "")

            Cmd.Transaction.Commit()
            CloseTrans()

            Kosong()
            Lv1.Focus()
        Catch ex As Exception
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enter in the list moves to the journal date, and Enter there moves to the create button,
    ''' giving a keyboard path from selection to BtnBuat.
    ''' </summary>
    Private Sub Lv1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Lv1.KeyPress
        If e.KeyChar = Chr(13) Then TglJurnal.Focus()
    End Sub

    ''' <summary>
    ''' Fills LvPP with the plan invoices for the focused row's kode_pp, the same rows BtnBuat
    ''' settles for that transaction.
    ''' </summary>
    Private Sub Lv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lv1.SelectedIndexChanged
        If Lv1.Items.Count = 0 Then Exit Sub

        OpenConn()

        LvPP.Items.Clear()
        SQL = "Select no_faktur,tgl_faktur,tgl_jt,nilai_faktur from pelunasan_pembelian_rencana "
        SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and kode_pp = '" & Lv1.FocusedItem.SubItems(9).Text & "'"
        Using Dr As SqlDataReader = Open(SQL, False)
            With Dr
                While .Read
                    Lv = LvPP.Items.Add(!no_faktur)
                    Lv.SubItems.Add(Format(!tgl_faktur, "yyyy-MM-dd"))
                    ' tgl_jt may be NULL and is then shown as an empty cell, whereas tgl_faktur is
                    ' formatted directly.
                    If IsDBNull(!tgl_jt) Then
                        Lv.SubItems.Add("")
                    Else
                        Lv.SubItems.Add(Format(!tgl_jt, "yyyy-MM-dd"))
                    End If
                    Lv.SubItems.Add(Format(!nilai_faktur, "N2"))
                End While
            End With
        End Using
        CloseConn()
    End Sub

    Private Sub TglJurnal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglJurnal.KeyPress
        If e.KeyChar = Chr(13) Then BtnBuat.Focus()
    End Sub
End Class
