' Loads, saves and deletes Pengeluaran_Dana rows for the current company from this form. Leaving
' the transaction code box loads an existing row into the controls and sets BtnSimpan's caption to
' "&Update", or resets the form and sets it to "&Simpan". The save handler reads that caption to
' choose between INSERT and UPDATE. Saving validates the inputs, builds the amount-in-words text,
' and checks any linked service invoice before writing inside a transaction. Deleting removes the
' row and the journal found by its code. The handlers share the SQL string, the xSplit arrays and
' the connection objects, and all text goes into the SQL through Kutip.
Imports System.Data.SqlClient
Partial Public Class Pengeluaran_Dana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a '...' literal in the concatenated
    ''' SQL, e.g. AB'C becomes AB''C; nothing else is changed.
    ''' </summary>
    Private Function Kutip(ByVal xTeks As String) As String
        Return Replace(xTeks, "'", "''")
    End Function

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Dim xNum As Integer = 0
        Dim xDesimal As String
        Dim xAwal As Integer = 1
        Dim jwb As String
        Dim rst As SqlDataReader
        Dim rst2 As SqlDataReader
        Dim xByServiceJam As Boolean

        ' Each required field is checked in turn, and the first empty one shows a warning, takes
        ' focus and ends the save before any database work starts.
        If TxtKdTrans.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode transaksi harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdTrans.Focus()
            Exit Sub
        End If

        If CmbSO.SelectedIndex = -1 Then
            MessageBox.Show("Kode stock owner harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSO.Focus()
            Exit Sub
        End If

        If CmbProyek.SelectedIndex = -1 Then
            MessageBox.Show("Kode proyek harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbProyek.Focus()
            Exit Sub
        End If

        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan transaksi harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKet.Focus()
            Exit Sub
        End If

        If TxtRek.Text.Trim.Length = 0 Then
            MessageBox.Show("Rekening tujuan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtRek.Focus()
            Exit Sub
        End If

        If CmbDebit.SelectedIndex = -1 Then
            MessageBox.Show("Kode account biaya harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbDebit.Focus()
            Exit Sub
        End If

        ' CmbKasBank reuses the same warning text as CmbDebit.
        If CmbKasBank.SelectedIndex = -1 Then
            MessageBox.Show("Kode account biaya harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbKasBank.Focus()
            Exit Sub
        End If

        If TxtJlh.Text.Trim.Length = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJlh.Focus()
            Exit Sub
        End If

        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If

        ' The full combo texts are compared, so the debit and cash/bank entries must differ in the
        ' whole display string, not only in the code part. On a clash both selections are cleared.
        If CmbDebit.Text = CmbKasBank.Text Then
            MessageBox.Show("KA Debit dan Kas Bank tidak boleh sama!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbDebit.SelectedIndex = -1
            CmbKasBank.SelectedIndex = -1
            CmbDebit.Focus()
            Exit Sub
        End If

        ' Counts the dots in the amount. More than one aborts the save, and exactly one switches
        ' to the split path that reads the text as a whole part and a decimal part.
        For i As Integer = xAwal To TxtJlh.Text.Trim.Length
            If Mid(TxtJlh.Text, i, 1) = "." Then
                xNum += 1
            End If
        Next

        If xNum > 1 Then
            MessageBox.Show("Tanda desimal di jumlah tidak boleh lebih dari 1", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJlh.Focus()
            Exit Sub
        End If

        xDesimal = ""
        ' Worked case: "1500.5" splits into "1500" and "5". The fraction is padded to "50" by
        ' appending "0" and taking two characters, so "1500.123" would use "12". The words are
        ' SayRupiah(whole) & "KOMA " & SayRupiah(fraction); inner double quotes are stripped and
        ' the result is wrapped in one pair.
        If xNum = 1 Then
            Dim xSplit As String() = TxtJlh.Text.Split(".")
            xDesimal = General_Class.SayRupiah(xSplit(0).Trim, False) & "KOMA " & General_Class.SayRupiah(Strings.Left(xSplit(1).Trim & "0", 2), True)
            xDesimal = Replace(xDesimal, """", "")
            xDesimal = """" & xDesimal & """"
        Else
            xDesimal = General_Class.SayRupiah(TxtJlh.Text, True)
        End If

        ' Inserting needs no extra permission. Only update mode, which TxtKdTrans_Leave sets up,
        ' asks Grant_Oto for the update right and stops if it is refused.
        If BtnSimpan.Text = "&Simpan" Then
        Else
            If Not General_Module.Grant_Oto("UPDATE DATA PENGELUARAN DANA", True) Then
                Exit Sub
            End If
        End If

        jwb = MessageBox.Show("Anda yakin akan simpan?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Any answer other than vbNo continues to the database steps.
        If jwb = vbNo Then
            Exit Sub
        End If

        Call General_Module.OpenConn()

        ' Stays False unless the linked service invoice exists, is marked cancelled and has a
        ' payment row. Only then is service_jam stamped with this transaction code inside the
        ' transaction below.
        xByServiceJam = False

        SQL = "select no_faktur,isnull(batal,'') as batal from service_jam where kode_perusahaan = '" & General_Module.KodePerusahaan & "' and "
        SQL &= "no_faktur = '" & Kutip(TxtNoService.Text) & "'"
        rst = General_Module.Open(SQL, False)
        Using rst
            ' A service row whose batal is not "Y" blocks the save. If no service row matches the
            ' entered number, the save goes on without a service link.
            If rst.Read Then
                If rst.Item("batal") <> "Y" Then
                    MessageBox.Show("Nomor faktur service : " & TxtNoService.Text & " belum dibatalkan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    rst.Close()
                    General_Module.CloseConn()
                    Exit Sub
                Else
                    rst.Close()
                    SQL = "select no_faktur_jual from pelunasan_penjualan_details "
                    SQL &= "where kode_perusahaan = '" & General_Module.KodePerusahaan & "' and no_faktur_jual = '" & Kutip(Me.TxtNoService.Text) & "'"
                    rst2 = General_Module.Open(SQL, False)
                    Using rst2
                        ' A cancelled service invoice must also have a row in
                        ' pelunasan_penjualan_details; without one the save stops and the
                        ' connection is closed.
                        If rst2.Read = False Then
                            MessageBox.Show("Faktur service belum ada pembayaran," & vbCr & vbCr & "pengembalian data tidak dapat dilakukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            rst.Close()
                            General_Module.CloseConn()
                            Exit Sub
                        End If
                    End Using
                    xByServiceJam = True
                End If
            End If
        End Using

        ' The plain reading connection is closed before the transactional one opens. The optional
        ' service_jam update and the main insert or update share one transaction and are committed
        ' together.
        Call General_Module.CloseConn()

        Call General_Module.OpenConnTrans()

        Cmd.Transaction = Cn.BeginTransaction

        If xByServiceJam Then
            SQL = "Update service_jam set kode_transaksi = '" & Kutip(TxtKdTrans.Text.Trim.ToUpper) & "' "
            SQL &= "where kode_perusahaan = '" & General_Module.KodePerusahaan & "' and no_faktur = '" & Kutip(TxtNoService.Text.Trim.ToUpper) & "'"
            Call General_Module.ExecuteTrans(SQL, False, -1, "")
        End If

        ' The debit, cash/bank and status combos are split on "|", and only the trimmed first
        ' piece is written to acc_debit, acc_kas_bank and status.
        xSplit = CmbDebit.Text.Split("|")
        xSplit2 = CmbKasBank.Text.Split("|")

        xSplit4 = CmbStatus.Text.Split("|")
        ' The caption decides the statement: "&Simpan" inserts a new row, and any other caption
        ' updates the row keyed by company and transaction code.
        If BtnSimpan.Text = "&Simpan" Then
            'Insert ke database pengeluaran_dana
            SQL = "Insert Into Pengeluaran_Dana (Kode_Perusahaan,kode_transaksi,tanggal,keterangan,rekening_tujuan,"
            SQL &= "acc_debit,acc_kas_bank,jumlah,status,terbilang,jenis,kode_pp,kode_proyek,no_faktur_service,kode_stock_owner)"
            SQL &= "values('" & General_Module.KodePerusahaan & "','" & Kutip(TxtKdTrans.Text.Trim.ToUpper) & "','"
            SQL &= Format(TglTrans.Value, "yyyy-MM-dd") & "','" & Kutip(TxtKet.Text.Trim.ToUpper) & "','" & Kutip(TxtRek.Text.Trim.ToUpper) & "','"
            ' The amount has commas turned into dots before it is stored.
            SQL &= Kutip(xSplit(0).Trim) & "','" & Kutip(xSplit2(0).Trim) & "','" & Kutip(General_Module.ChangeCommaToDot(TxtJlh.Text)) & "',"
            ' jenis stores only the first character of CmbJenis. TxtKdTrans_Leave maps B, P, S and
            ' H back to indexes 0 to 3.
            SQL &= "'" & Kutip(xSplit4(0).Trim) & "','" & Kutip(xDesimal) & "','" & Kutip(Strings.Left(Me.CmbJenis.Text, 1)) & "','"
            SQL &= Kutip(Me.TxtKdPP.Text.Trim.ToUpper) & "','" & Kutip(Me.CmbProyek.Text) & "','" & Kutip(Me.TxtNoService.Text.Trim) & "','" & Kutip(Me.CmbSO.Text) & "')"
        Else
            SQL = "Update pengeluaran_dana set keterangan = '" & Kutip(TxtKet.Text.Trim.ToUpper) & "',rekening_tujuan = '" & Kutip(TxtRek.Text.Trim.ToUpper) & "',"
            SQL &= "acc_debit = '" & Kutip(xSplit(0).Trim) & "',acc_kas_bank = '" & Kutip(xSplit2(0).Trim) & "',"
            SQL &= "jumlah = '" & Kutip(General_Module.ChangeCommaToDot(TxtJlh.Text)) & "',terbilang = '" & Kutip(xDesimal) & "',"
            SQL &= "jenis = '" & Kutip(Strings.Left(Me.CmbJenis.Text, 1)) & "',kode_pp = '" & Kutip(Me.TxtKdPP.Text.Trim.ToUpper) & "', "
            SQL &= "status = '" & Kutip(xSplit4(0).Trim) & "',kode_proyek = '" & Kutip(Me.CmbProyek.Text) & "',"
            SQL &= "no_faktur_service = '" & Kutip(Me.TxtNoService.Text.Trim) & "', "
            SQL &= "kode_stock_owner = '" & Kutip(Me.CmbSO.Text) & "' "
            ' The status index decides which later-stage columns are reset. Index 0 clears
            ' approval, authorisation, no_ref and voucher. Index 1 keeps approval but clears
            ' no_ref and voucher. Index 2 clears only the voucher. Index 3 keeps all of them, and
            ' any other index, such as -1, clears them all like index 0.
            If CmbStatus.SelectedIndex = 0 Then
                'Simpan ke belum di approval
                SQL &= ",approval = NULL, Kode_Otorisasi = NULL, Tgl_Otorisasi = NULL, Id_Otorisasi = NULL, No_Ref = NULL, Kode_Voucher = NULL "
            ElseIf CmbStatus.SelectedIndex = 1 Then
                'Simpan status approval
                SQL &= ",no_ref = NULL, Kode_Voucher = NULL "
            ElseIf CmbStatus.SelectedIndex = 2 Then
                'Simpan status no_ref
                SQL &= ",Kode_Voucher = NULL "
            ElseIf CmbStatus.SelectedIndex = 3 Then
                'Simpan status voucher
            Else
                SQL &= ",approval = NULL, Kode_Otorisasi = NULL, Tgl_Otorisasi = NULL, Id_Otorisasi = NULL, No_Ref = NULL, Kode_Voucher = NULL "
            End If
            SQL &= "where kode_perusahaan = '" & General_Module.KodePerusahaan & "' and kode_transaksi = '" & Kutip(Me.TxtKdTrans.Text) & "'"
        End If
        'Update ke Database
        Call General_Module.ExecuteTrans(SQL, False, -1, "")
        ' The commit runs only after the statement has executed; the transaction is then closed
        ' through CloseTrans.
        Cmd.Transaction.Commit()
        Call General_Module.CloseTrans()

        Call Kosong()
        TxtKdTrans.Focus()

        ' After the form is reset, focus is moved to the shared Print_Form instance.
        My.Forms.Print_Form.Focus()
    End Sub

    Private Sub TxtKdTrans_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdTrans.Leave
        Dim rst As SqlDataReader
        Dim i As Integer
        Dim j As Integer
        Dim rsPP As SqlDataReader
        Dim xTot As Double

        ' An empty code or a set ByPass flag skips the lookup entirely, so the controls keep their
        ' current values.
        If TxtKdTrans.Text.Trim.Length = 0 Then
            Exit Sub
        End If

        If ByPass Then
            Exit Sub
        End If

        Call General_Module.OpenConn()

        SQL = "Select * From Pengeluaran_Dana where kode_perusahaan = '" & General_Module.KodePerusahaan & "' and kode_transaksi = '" & Kutip(TxtKdTrans.Text) & "'"
        rst = General_Module.Open(SQL, False)

        Using rst
            If rst.Read Then
                TglTrans.Value = rst.Item("tanggal")
                TxtKdTrans.Text = rst.Item("kode_transaksi")

                ' An empty project falls back to no selection, while an empty stock owner falls
                ' back to xKodeSO.
                If General_Class.CekNULL(rst.Item("kode_proyek")) = "" Then
                    CmbProyek.SelectedIndex = -1
                Else
                    CmbProyek.Text = rst.Item("kode_proyek")
                End If

                If General_Class.CekNULL(rst.Item("kode_stock_owner")) = "" Then
                    CmbSO.Text = xKodeSO
                Else
                    CmbSO.Text = rst.Item("kode_stock_owner")
                End If

                TxtKet.Text = rst.Item("keterangan")
                TxtKdPP.Text = General_Class.CekNULL(rst.Item("kode_pp"))
                TxtRek.Text = rst.Item("rekening_tujuan")
                LvRek.Visible = False

                ' The combos are matched by comparing the stored account code with the trimmed
                ' text before "|" in each item. If no item matches, the combo keeps its previous
                ' selection.
                For i = 0 To CmbDebit.Items.Count - 1
                    xSplit = Me.CmbDebit.Items(i).ToString.Split("|")
                    If rst.Item("acc_debit") = xSplit(0).Trim Then
                        CmbDebit.SelectedIndex = i
                        Exit For
                    End If
                Next

                For j = 0 To CmbKasBank.Items.Count - 1
                    xSplit = Me.CmbKasBank.Items(j).ToString.Split("|")
                    If rst.Item("acc_kas_bank") = xSplit(0).Trim Then
                        CmbKasBank.SelectedIndex = j
                        Exit For
                    End If
                Next

                TxtJlh.Text = General_Module.ChangeCommaToDot(CStr(rst.Item("jumlah")))

                ' A jenis value outside B, P, S and H leaves CmbJenis unchanged.
                Select Case rst.Item("jenis")
                    Case "B"
                        CmbJenis.SelectedIndex = 0
                    Case "P"
                        CmbJenis.SelectedIndex = 1
                    Case "S"
                        CmbJenis.SelectedIndex = 2
                    Case "H"
                        CmbJenis.SelectedIndex = 3
                End Select

                ' The stored status maps to index status minus 1, e.g. status 2 selects index 1.
                ' The caption switch to "&Update" is what makes the next save run the UPDATE
                ' branch.
                CmbStatus.SelectedIndex = rst.Item("status") - 1
                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
                CmbStatus.Enabled = True
            Else
                CmbSO.Text = xKodeSO
                CmbProyek.Text = xProyek
                TxtKet.Text = ""
                TxtKdPP.Text = ""
                TxtRek.Text = ""
                CmbDebit.SelectedIndex = -1
                CmbKasBank.SelectedIndex = -1
                TxtJlh.Text = "0"
                CmbJenis.SelectedIndex = -1
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
                CmbStatus.Enabled = False
            End If
        End Using

        ' Without a payment plan code the connection is closed here and the supplier invoice list
        ' is left as it was.
        If TxtKdPP.Text.Trim.Length = 0 Then
            Call General_Module.CloseConn()
            Exit Sub
        End If

        Call General_Module.OpenConn()
        xTot = 0
        LvPP.Items.Clear()
        SQL = "Select a.no_faktur,a.tgl_faktur,a.tgl_jt,a.nilai_faktur,a.kode_supplier,b.nama,b.nama_bank,b.no_rek,b.nama_rek,b.kode_account_hutang "
        SQL &= "from pelunasan_pembelian_rencana as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL &= "a.kode_supplier = b.kode_supplier "
        SQL &= "where a.kode_perusahaan = '" & General_Module.KodePerusahaan & "' and a.kode_pp = '" & Kutip(TxtKdPP.Text) & "'"
        rsPP = General_Module.Open(SQL, False)
        Using rsPP
            ' The first row is handled before the While loop because Read has already consumed it.
            ' Each row adds an invoice line with its dates, N2-formatted value and a running
            ' total.
            If rsPP.Read Then
                Width = 1097
                TxtSupp.Text = rsPP.Item("nama") & " | " & rsPP.Item("kode_supplier")
                Lv = LvPP.Items.Add(rsPP.Item("no_faktur"))
                Lv.SubItems.Add(Format(rsPP.Item("tgl_faktur"), "yyyy-MM-dd"))
                ' A missing due date is shown as an empty cell instead of a formatted date.
                If IsDBNull(rsPP.Item("tgl_jt")) Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(rsPP.Item("tgl_jt"), "yyyy-MM-dd"))
                End If
                Lv.SubItems.Add(Format(rsPP.Item("nilai_faktur"), "N2"))
                xTot += rsPP.Item("nilai_faktur")

                While rsPP.Read
                    Lv = LvPP.Items.Add(rsPP.Item("no_faktur"))
                    Lv.SubItems.Add(Format(rsPP.Item("tgl_faktur"), "yyyy-MM-dd"))

                    If IsDBNull(rsPP.Item("tgl_jt")) Then
                        Lv.SubItems.Add("")
                    Else
                        Lv.SubItems.Add(Format(rsPP.Item("tgl_jt"), "yyyy-MM-dd"))
                    End If

                    Lv.SubItems.Add(Format(rsPP.Item("nilai_faktur"), "N2"))
                    xTot += rsPP.Item("nilai_faktur")
                End While

                ' The total also replaces the amount field. For example, invoices of 1000 and
                ' 2500.5 give xTot 3500.5, so TxtTotal shows the N2 form and TxtJlh receives
                ' 3500.5.
                GB.Visible = True
                TxtTotal.Text = Format(xTot, "N2")
                TxtJlh.Text = xTot
            Else
                ' When the plan is not found, the form narrows to 686 and the plan code and list
                ' are cleared, so a later save stores no kode_pp.
                Width = 686
                MessageBox.Show("Kode payment plan tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtSupp.Text = ""
                LvPP.Items.Clear()
                TxtKdPP.Text = ""
                TxtKdPP.Focus()
                GB.Visible = False
                TxtTotal.Text = Format(xTot, "N2")
            End If
        End Using

        Call General_Module.CloseConn()

    End Sub

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim jwb As String
        Dim bVoucher As Boolean
        Dim sVoucher As String
        Dim rst As SqlDataReader

        ' Deleting always requires the delete right from Grant_Oto, whatever mode the form is in.
        If Not General_Module.Grant_Oto("HAPUS DATA PENGELUARAN DANA", True) Then
            Exit Sub
        End If
        'Melakukan Penghapusan
        jwb = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Declining shows a notice and still resets the form through Kosong.
        If jwb = vbNo Then
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Call Kosong()
            TxtKdTrans.Focus()
            Exit Sub
        End If

        Call General_Module.OpenConn()
        ' The row is deleted at once on the plain connection; this handler uses no transaction, so
        ' each of the following deletes stands on its own.
        Call General_Module.Execute("Delete From pengeluaran_dana where Kode_Perusahaan = '" & General_Module.KodePerusahaan & "' and kode_transaksi = '" & Kutip(TxtKdTrans.Text) & "'", False)

        bVoucher = False
        sVoucher = ""
        ' Only the first journal row whose Ref_No equals the transaction code supplies the voucher
        ' code used below.
        rst = General_Module.Open("Select kode_voucher from jurnal where kode_perusahaan = '" & General_Module.KodePerusahaan & "' and Ref_No = '" & Kutip(TxtKdTrans.Text) & "'", False)
        Using rst
            If rst.Read Then
                bVoucher = True
                sVoucher = CStr(rst.Item("kode_voucher"))
            End If
        End Using

        ' Detail journal lines for the voucher are deleted before the journal header row with the
        ' same voucher code.
        Call General_Module.Execute("Delete from detail_Jurnal where kode_perusahaan = '" & General_Module.KodePerusahaan & "' and kode_voucher = '" & Kutip(sVoucher) & "'", False)
        Call General_Module.Execute("Delete from Jurnal where kode_perusahaan = '" & General_Module.KodePerusahaan & "' and kode_voucher = '" & Kutip(sVoucher) & "'", False)
        Call General_Module.CloseConn()

        Call Kosong()
        TxtKdTrans.Focus()
    End Sub

End Class
