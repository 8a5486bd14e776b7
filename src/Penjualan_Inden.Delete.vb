' Event handlers for a sales invoice form: they move item rows between the LJual list and the edit
' fields, build payment-method rows in LCB, look up stock and customers, and delete or reprint an
' invoice. After any edit to items, payments, nominal or discount, HitungAll recomputes the
' totals. The handlers share fields declared elsewhere (SQL, xSplit, Lv, KodeVoucher, GetNoVal,
' TotalBayar), so each one overwrites them before use. Plain lookups wrap their readers in
' OpenConn/CloseConn. The delete runs its reads and deletes through OpenTrans/ExecuteTrans, which
' need OpenConnTrans and Cmd.Transaction to be set first.
Partial Public Class Penjualan_Inden
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the focused item row back into the edit fields so it can be changed and re-added. The
    ''' guard checks only that the list has rows. SubItems map by position: 1 code, 2 price, 3
    ''' quantity, 4 total, 5 to 12 four pairs of discount values, 13 salesperson, 14 purchase
    ''' invoice number, 15 sequence number, and 16 the nominal discount.
    ''' </summary>
    Private Sub LJual_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LJual.DoubleClick
        If LJual.Items.Count = 0 Then Exit Sub
        TxtNamaBarang.Text = LJual.FocusedItem.Text
        TxtKdBarang.Text = LJual.FocusedItem.SubItems(1).Text
        TxtHJual.Text = LJual.FocusedItem.SubItems(2).Text
        TxtJlh.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(3).Text)
        TxtTotal.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(4).Text)
        TxtDisc1.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(5).Text)
        TxtDisc11.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(6).Text)
        TxtDisc2.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(7).Text)
        TxtDisc22.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(8).Text)
        TxtDisc3.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(9).Text)
        TxtDisc33.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(10).Text)
        TxtDisc4.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(11).Text)
        TxtDisc44.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(12).Text)
        TxtDiscN.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(16).Text)
        ' The checkbox follows the nominal discount: any non-zero value in column 16 ticks it.
        ' Changing it fires ChkDisc_CheckedChanged, which recalculates.
        If ChangeDotToNothing(LJual.FocusedItem.SubItems(16).Text) <> 0 Then
            ChkDisc.Checked = True
        Else
            ChkDisc.Checked = False
        End If
        CmbSales.Text = LJual.FocusedItem.SubItems(13).Text
        TxtNFBeli.Text = LJual.FocusedItem.SubItems(14).Text
        TxtUrut.Text = LJual.FocusedItem.SubItems(15).Text
        ' The row is removed once its values are copied out. The item then exists only in the edit
        ' fields until it is added again, and HitungAll below totals the list without it.
        LJual.FocusedItem.Remove()
        LBarang.Visible = False
        TxtKdBarang.Focus()
        HitungAll()
    End Sub

    ''' <summary>
    ''' Deletes the invoice and everything linked to it in one transaction. It first requires the
    ''' delete permission, then checks through FnNotEqual that the rows stored for this invoice
    ''' match the rows in LJual, then asks the user to confirm.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        If Grant_Oto("HAPUS DATA PENJUALAN", True) = False Then Exit Sub
        If FnNotEqual("Penjualan_Inden_Details", "No_faktur", TxtNoFaktur.Text, LJual, "") = True Then
            MessageBox.Show("Jumlah data tersimpan dan di tabel tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim Jawab As String = MessageBox.Show("Anda yakin akan hapus data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jawab = vbNo Then Exit Sub


        Dim Nominal As Double
        Dim y As Integer

        OpenConn()
        ' Starts from the local date and replaces it with the database server's getdate() when
        ' that row can be read, so the voucher number's year-month prefix follows the server
        ' clock.
        Dim TglServer As Date = Now.Date
        Using TRd As SqlClient.SqlDataReader = Open("select getdate() as tglserver", False)
            If TRd.Read Then
                TglServer = TRd.Item("tglserver")
            End If
        End Using
        ' Pre-assigns a voucher number in the JE01 series for the server's month. The journal
        ' lookup inside the transaction overwrites it when a journal row references this invoice.
        KodeVoucher = GetLastNumber(Format(TglServer, "yyyyMM"), "JE01", KodePerusahaan)
        CloseConn()

        Nominal = 0
        For y = 0 To LCB.Items.Count - 1
            Nominal = Nominal + ChangeDotToNothing(LCB.Items(y).SubItems(1).Text)
        Next

        Try
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            ' Finds the settlement number that references this invoice. Only the first row read is
            ' used, and its header, detail and payment rows are then deleted.
            SQL = "Select no_pelunasan From Pelunasan_Penjualan_Details "
            SQL = SQL + "Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL + "no_faktur_jual = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"

            Using RTr As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                If RTr.Read Then
                    GetNoVal = RTr.Item("no_pelunasan")
                End If
            End Using

            SQL = "Delete from pelunasan_penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & CStr(GetNoVal).Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & CStr(GetNoVal).Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan_bayar where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & CStr(GetNoVal).Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' The journal is found through ref_no equal to the invoice number. Its detail lines
            ' are deleted before the journal header.
            SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            Using RTr As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                If RTr.Read Then
                    KodeVoucher = RTr.Item("kode_voucher")
                End If
            End Using

            SQL = "Delete from Detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & CStr(KodeVoucher).Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Delete from Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & CStr(KodeVoucher).Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' The invoice's detail rows are removed before its header, last in the sequence, once
            ' every record that refers to the invoice is gone.
            SQL = "delete from Penjualan_Inden_Details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "delete from penjualan_Inden where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' TidakBalance runs while the deletes are still uncommitted. If it reports an
            ' imbalance, the main transaction is rolled back, and so is the CmdHosting transaction
            ' when that command exists. The user is told to report it, a log line is written, and
            ' the form keeps its data.
            If TidakBalance(TxtNoFaktur.Text) = True Then
                Cmd.Transaction.Rollback()
                If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & vbCr & "faktur " & TxtNoFaktur.Text & " TIDAK BALANCE." & vbCr & vbCr & "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & vbCr & "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " TIDAK BALANCE")
                CloseTrans()
                Exit Sub
            End If

            ' Commits only after the balance check passes. Kosong then clears the form for the
            ' next entry.
            Cmd.Transaction.Commit()
            CloseTrans()

            Kosong()
            TxtNamaCust.Focus()
        Catch ex As Exception
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reprints the invoice after a permission check and a confirmation. The payment amounts in LCB
    ''' column 1 are added onto the shared TotalBayar, which this handler does not reset.
    ''' Cetak_Faktur(True) then prints, and the form is cleared.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        If Grant_Oto("CETAK ULANG FAKTUR PENJUALAN", True) = False Then Exit Sub
        Dim Cari As String = MessageBox.Show("Cetak ulang faktur penjualan . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Cari = vbNo Then Exit Sub
        Dim y As Integer
        For y = 0 To LCB.Items.Count - 1
            TotalBayar = TotalBayar + ChangeDotToNothing(ChangeDotToNothing(LCB.Items(y).SubItems(1).Text))
        Next
        Cetak_Faktur(True)
        Kosong()
        TxtNamaCust.Focus()
        Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Runs only while the save button reads "&amp;SIMPAN", so an invoice being edited keeps its
    ''' number. The number is the date's yyyyMM plus "JI", giving an 8-character prefix, followed by
    ''' a 4-digit sequence. Get_Last_Number finds that sequence among numbers whose first 8
    ''' characters equal the prefix. For example, a March date gives the four-digit year, then 03,
    ''' then JI, then the next sequence.
    ''' </summary>
    Private Sub TglFaktur_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TglFaktur.ValueChanged
        If BtnSimpan.Text.ToUpper = "&SIMPAN" Then
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyyyMM") & "JI" & General_Class.Get_Last_Number("penjualan_inden", "no_faktur", 4, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyyyMM") & "JI")
        End If
    End Sub

    ''' <summary>
    ''' On Enter, this checks that the payment group, payment method, amount and charge are all
    ''' filled in. It then adds one payment row to LCB and recalculates the totals.
    ''' </summary>
    Private Sub TxtCharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCharge.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbGCB.SelectedIndex = -1 Then
                MessageBox.Show("Group cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbGCB.Focus()
                Exit Sub
            End If

            If CmbCB.SelectedIndex = -1 Then
                MessageBox.Show("Cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbCB.Focus()
                Exit Sub
            End If

            If TxtCBJlh.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCBJlh.Focus()
                Exit Sub
            End If

            If TxtCharge.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah charge harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCharge.Focus()
                Exit Sub
            End If

            Dim y As Integer
            ' A payment method may appear only once. The method name before the first "|" of the
            ' combo text is compared, ignoring case, with each LCB row's first column.
            For y = 0 To LCB.Items.Count - 1
                xSplit = CmbCB.Text.Split("|")
                If xSplit(0).Trim.ToUpper = LCB.Items(y).Text.ToUpper Then
                    MessageBox.Show("Cara bayar " & CmbCB.Text & " sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbCB.Focus()
                    Exit Sub
                End If
            Next

            ' The combo text has the form "method | account | rate", as built in
            ' CmbGCB_SelectedIndexChanged. The new row's columns are: method, amount and charge
            ' formatted N0, account, rate, and group.
            xSplit = CmbCB.Text.Split("|")
            Lv = LCB.Items.Add(xSplit(0).Trim)
            Lv.SubItems.Add(Format(Val(TxtCBJlh.Text), "N0"))
            Lv.SubItems.Add(Format(Val(TxtCharge.Text), "N0"))
            Lv.SubItems.Add(xSplit(1).Trim)
            Lv.SubItems.Add(xSplit(2).Trim)
            Lv.SubItems.Add(CmbGCB.Text)
            CmbGCB.SelectedIndex = -1
            CmbCB.SelectedIndex = -1
            TxtCBJlh.Text = "0"
            TxtCharge.Text = "0"
            HitungAll()


            Dim Tambah As String = MessageBox.Show("Input cara bayar lain ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Tambah = vbNo Then
                BtnSimpan.Focus()
            Else
                CmbGCB.Focus()
            End If
        End If


        ' Only digits and backspace get through. Enter is not among them, so it is also swallowed
        ' here after being handled above.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to the description field. Any key other than a digit or backspace is
    ''' discarded.
    ''' </summary>
    Private Sub TxtNominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNominal.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If

        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' An emptied box is reset to "0" so later number parsing always has a value.
    ''' </summary>
    Private Sub TxtNominal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNominal.Leave
        If TxtNominal.Text.Trim.Length = 0 Then
            TxtNominal.Text = "0"
        End If
    End Sub


    Private Sub TxtNominal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNominal.TextChanged
        HitungAll()
    End Sub

    Private Sub CmbSales_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSales.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtDisc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Charge = Math.Round(rate × amount / 100), where the rate comes from the third segment of the
    ''' selected method. For example, a rate of 2.5 on an amount of 200000 gives 5000. Math.Round on
    ''' a Double rounds halves to even, so 12.5 becomes 12.
    ''' </summary>
    Private Sub CmbCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCB.SelectedIndexChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub
        xSplit = CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100)
    End Sub

    ''' <summary>
    ''' On Enter, this looks up the purchase line whose urut equals the scanned text and joins it to
    ''' barang on every code column to get the current sell price.
    ''' </summary>
    Private Sub TxtScan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtScan.KeyPress
        If e.KeyChar = Chr(13) Then
            OpenConn()
            SQL = "Select a.*,b.harga_jual as HJ "
            SQL = SQL & "from purchase_details as a inner join barang as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and "
            SQL = SQL & "a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
            SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and "
            SQL = SQL & "a.kode_supplier = b.kode_supplier "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.urut = '" & TxtScan.Text.Replace("'", "''") & "'"

            Dim MRd As SqlClient.SqlDataReader

            MRd = Open(SQL, False)
            Using MRd
                If MRd.Read Then
                    ' The row is packed into a "|" string with "XXX" in the sixth position and
                    ' then split again. Index 4 is the item code, 7 the remaining stock, 8 the
                    ' sell price and 9 the purchase invoice number. The whole packed string is
                    ' placed in the name box.
                    Dim data As String = MRd.Item("kode_stock_owner") & "|" & MRd.Item("kode_jenis") & "|" & MRd.Item("kode_merk") & "|" & MRd.Item("kode_kategori") & "|" & MRd.Item("kode_barang") & "|" & "XXX" & "|" & MRd.Item("kode_supplier") & "|" & MRd.Item("sisa") & "|" & MRd.Item("hj") & "|" & MRd.Item("no_faktur")
                    xSplit = data.Trim.Split("|")
                    TxtNamaBarang.Text = data
                    TxtKdBarang.Text = xSplit(4).Trim
                    TxtStock.Text = xSplit(7).Trim
                    TxtHJual.Text = Format((ChangeDotToNothing(xSplit(8).Trim)), "N0")
                    TxtNFBeli.Text = xSplit(9).Trim
                    TxtUrut.Text = TxtScan.Text
                    TxtHJual.Focus()
                    LBarang.Visible = False
                Else
                    MessageBox.Show("Kode tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtScan.Text = ""
                    TxtScan.Focus()
                End If
            End Using
            CloseConn()

        End If

    End Sub

    ''' <summary>
    ''' Enter steps through the customer fields in order: address, city, birth date, phone.
    ''' </summary>
    Private Sub TxtAlamat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAlamat.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKota.Focus()
        End If
    End Sub

    Private Sub TxtKota_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKota.KeyPress
        If e.KeyChar = Chr(13) Then
            TglLahir.Focus()
        End If
    End Sub

    Private Sub TglLahir_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglLahir.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHP.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The down arrow moves focus into the customer suggestion list.
    ''' </summary>
    Private Sub TxtHP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtHP.KeyDown
        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter with a typed phone treats the buyer as a walk-in customer. The type is set to "UMUM",
    ''' a code is generated from its first letter, and the general customer account is used. Focus
    ''' then goes to the due-date combo if it is enabled, otherwise to the item code.
    ''' </summary>
    Private Sub TxtHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJCust.Text = "UMUM"
            TxtKdCust.Text = GetKodeCustomer(Strings.Left(CmbJCust.Text, 1))
            TxtAcc.Text = KCustomerUmum
            If CmbJT.Enabled Then
                CmbJT.Focus()
            Else
                TxtKdBarang.Focus()
            End If
            LCustomer.Visible = False
        End If
        ' Apostrophes are blocked as they are typed.
        If e.KeyChar = "'" Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Each change in the phone box re-queries the database. The list is shown at a fixed position,
    ''' or hidden when the box is empty. It is filled with up to 40 customers, ordered by name,
    ''' whose phone starts with the typed text and whose blacklist flag is 'T'.
    ''' </summary>
    Private Sub TxtHP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHP.TextChanged
        x.X = 117
        x.Y = 109
        LCustomer.Location = x
        If TxtHP.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        Else
            LCustomer.Visible = True
        End If
        OpenConn()
        LCustomer.Items.Clear()
        SQL = "select top 40 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and hp like '" & TxtHP.Text.Replace("'", "''") & "%' and blacklist = 'T' order by nama"
        Dim MRd As SqlClient.SqlDataReader = Open(SQL, False)
        Using MRd
            Do While MRd.Read
                ' List columns: category, customer code, name, address, phone, receivable account,
                ' city, and birth date as yyyy-MM-dd.
                Lv = LCustomer.Items.Add(MRd!kode_kategori)
                Lv.SubItems.Add(MRd!kode_customer)
                Lv.SubItems.Add(MRd!nama)
                Lv.SubItems.Add(MRd!Alamat)
                Lv.SubItems.Add(MRd!HP)
                Lv.SubItems.Add(MRd!kode_account_piutang)
                Lv.SubItems.Add(MRd!kota)
                Lv.SubItems.Add(Format(MRd!tgl_lahir, "yyyy-MM-dd"))
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Uses the same charge formula as CmbCB_SelectedIndexChanged, so the charge stays current
    ''' whichever of amount or method changes last.
    ''' </summary>
    Private Sub TxtCBJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCBJlh.TextChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub
        xSplit = CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100)
    End Sub

    Private Sub CmbGCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGCB.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbCB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the payment methods for the chosen group, limited to those linked to the current
    ''' UserID in users_cara_bayar. Each item is built as "method | account | rate", with the rate
    ''' formatted N2, which the other payment handlers split on "|". The charge is reset to 0.
    ''' </summary>
    Private Sub CmbGCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbGCB.SelectedIndexChanged
        OpenConn()
        CmbCB.Items.Clear()
        SQL = "Select a.* "
        SQL = SQL & "from cara_bayar as a inner join users_cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & UserID & "' and "
        SQL = SQL & "a.kode_group = '" & CmbGCB.Text.Replace("'", "''") & "' "
        SQL = SQL & "order by a.cara_bayar"
        Dim MRd As SqlClient.SqlDataReader = Open(SQL, False)
        Using MRd
            While MRd.Read
                CmbCB.Items.Add(MRd.Item("cara_bayar") & " | " & MRd.Item("kode_account") & " | " & Format(MRd.Item("charge"), "N2"))
            End While
        End Using
        CmbCB.SelectedItem = -1
        TxtCharge.Text = "0"
        CloseConn()
    End Sub

    ''' <summary>
    ''' Enter on an unticked box calls ASK. On a ticked box it moves to the nominal discount field.
    ''' </summary>
    Private Sub ChkDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkDisc.KeyPress
        If e.KeyChar = Chr(13) Then
            If Not ChkDisc.Checked Then
                ASK()
            Else
                TxtDiscN.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ticking or clearing the discount changes the totals, so everything is recalculated.
    ''' </summary>
    Private Sub ChkDisc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkDisc.CheckedChanged
        HitungAll()
    End Sub

End Class
