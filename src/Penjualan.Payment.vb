' Runs the payment and data-entry side of the sales form: reprinting invoices, numbering a new
' invoice from its date, scanning an item by its serial, looking up customers by phone, building
' the list of payment methods with their charges, and working out change and discounts. Most
' handlers open the connection with OpenConn, read through General_Module.Open into a Using block,
' and close with CloseConn. They share the form's SQL string and General_Module.xSplit, and each
' handler fills xSplit again before it reads it. The handlers chained on Enter set the entry order
' (group, method, amount, charge, paid, sale type, save), and handlers that change an amount call
' HitungAll so the totals stay current.
Imports System.Data.SqlClient

Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stops with no prompt unless Grant_Oto allows the reprint right. It adds up the amounts in
    ''' the payment rows, prints invoice copies 0 and 1 and the battery warranty invoice, and then,
    ''' if any sold line has a warranty, offers to print warranty cards before Kosong clears the
    ''' form.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        If Not General_Module.Grant_Oto("CETAK ULANG FAKTUR PENJUALAN", True) Then Exit Sub
        Dim ans, an As String
        Dim i As Integer
        Dim Cetak As Boolean
        Dim Arr() As String

        ans = MessageBox.Show("Cetak ulang faktur . . ? ?", "Perhatian", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ans = vbNo Then
            Exit Sub
        End If
        ' Column 1 of each LCB row holds an amount formatted with N0, so it goes through
        ' ChangeDotToNothing to become a number again before it is added to TotalBayar.
        For i = 0 To LCB.Items.Count - 1
            TotalBayar = TotalBayar + General_Module.ChangeDotToNothing(General_Module.ChangeDotToNothing(LCB.Items(i).SubItems(1).Text))
        Next i
        Cetak_Faktur(0)
        Cetak_Faktur(1)

        Cetak_Faktur_Garansi_Baterai()

        ' Cetak turns True on the first sold line whose barang row has garansi other than "0". The
        ' loop then exits, so lines after it are not queried.
        Cetak = False
        OpenConn()
        For i = 0 To LJual.Items.Count - 1
            ' The row text is a pipe-separated key in which fields 0 to 4 and 6 give owner, jenis,
            ' merk, kategori, barang and supplier. kode_modal comes from field 5 of GetGalo2
            ' applied to column 15. Single quotes are doubled so each value stays inside its SQL
            ' literal.
            Arr = GetGalo2(LJual.Items(i).SubItems(15).Text).Split("|")
            General_Module.xSplit = LJual.Items(i).Text.Split("|")
            SQL = "Select garansi from barang "
            SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & Replace(xSplit(0).Trim, "'", "''") & "' and "
            SQL = SQL & "kode_jenis = '" & Replace(xSplit(1).Trim, "'", "''") & "' and kode_merk = '" & Replace(xSplit(2).Trim, "'", "''") & "' and "
            SQL = SQL & "kode_kategori = '" & Replace(xSplit(3).Trim, "'", "''") & "' and kode_barang = '" & Replace(xSplit(4).Trim, "'", "''") & "' and "
            SQL = SQL & "kode_modal = '" & Replace(Arr(5).Trim, "'", "''") & "' and kode_supplier = '" & Replace(xSplit(6).Trim, "'", "''") & "'"
            ' Using disposes the reader on every pass, including when Exit For leaves from inside
            ' it. The connection is closed once, after the loop.
            Using Rd = General_Module.Open(SQL, 0)
                If Rd.Read Then
                    If Rd.Item("garansi") <> "0" Then
                        Cetak = True
                        Exit For
                    End If
                End If
            End Using
        Next i
        CloseConn()

        '--garansi baterai
        If Cetak = True Then
            an = MessageBox.Show("Cetak ulang kartu garansi . . ? ?", "Perhatian", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If an = vbYes Then
                Cetak_QR_Baterai(TxtNoFaktur.Text)
            End If
        End If
        ' Kosong runs whether or not cards were printed, and focus then goes to the customer name
        ' and then to Print_Form.
        Kosong()
        TxtNamaCust.Focus()
        Print_Form.Focus()
    End Sub

    Private Sub TglFaktur_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglFaktur.ValueChanged
        ' The number is only regenerated while the save button reads "&SIMPAN". The prefix is the
        ' yyyyMM of the date followed by xInitial, and Get_Last_Number looks for existing numbers
        ' whose first 8 characters equal it. That match works only when xInitial is two characters
        ' long.
        If BtnSimpan.Text.ToUpper = "&SIMPAN" Then
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyyyMM") & xInitial & _
                General_Class.Get_Last_Number("penjualan", "no_faktur", 4, "Kode_perusahaan", _
                                KodePerusahaan, "And", "Left(no_faktur,8)", _
                                Format(TglFaktur.Value, "yyyyMM") & xInitial)
        End If
    End Sub

    Private Sub TxtCharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCharge.KeyPress
        Dim ans As String
        Dim i As Integer

        ' Enter adds one payment row. The checks run in order (group, method, amount, charge), and
        ' the first one that fails shows a message, moves focus to the field at fault and stops.
        If e.KeyChar = Chr(13) Then
            If CmbGCB.SelectedIndex = -1 Then
                MessageBox.Show("Group cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbGCB.Focus()
                Exit Sub
            End If
            If CmbCB.SelectedIndex = -1 Then
                MessageBox.Show("Cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbCB.Focus()
                Exit Sub
            End If
            If TxtCBJlh.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah bayar harus diisi terlebih dahulu . . ! !", "Perhatian", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtCBJlh.Focus()
                Exit Sub
            End If
            If TxtCharge.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah charge harus diisi terlebih dahulu . . ! !", "Perhatian", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtCharge.Focus()
                Exit Sub
            End If

            ' One row per method is allowed: the method name before the first pipe is compared
            ' with each row's text without regard to case.
            For i = 0 To LCB.Items.Count - 1
                General_Module.xSplit = CmbCB.Text.Split("|")
                If xSplit(0).Trim.ToUpper = LCB.Items(i).Text.ToUpper Then
                    MessageBox.Show("Cara bayar " & CmbCB.Text & " sudah anda masukkan . . ! !", "Perhatian", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    CmbCB.Focus()
                    Exit Sub
                End If
            Next i

            ' Row layout: text is the method name, column 1 is the amount (N0), column 2 the
            ' charge (N2), column 3 the account code, column 4 the charge percent, and column 5
            ' the group. BtnCetak reads column 1.
            General_Module.xSplit = CmbCB.Text.Split("|")
            Lv = LCB.Items.Add(xSplit(0).Trim)
            Lv.SubItems.Add(Format(Val(TxtCBJlh.Text), "N0"))
            ' Val reads only a period as a decimal separator, which is why the charge text goes
            ' through ChangeCommaToDot first.
            Lv.SubItems.Add(Format(Val(ChangeCommaToDot(TxtCharge.Text)), "N2"))
            Lv.SubItems.Add(xSplit(1).Trim)
            Lv.SubItems.Add(xSplit(2).Trim)
            Lv.SubItems.Add(CmbGCB.Text)
            CmbGCB.SelectedIndex = -1
            CmbCB.SelectedIndex = -1
            TxtCBJlh.Text = "0"
            TxtCharge.Text = "0"
            ' The inputs are reset before HitungAll so the totals include the row just added.
            ' Answering No moves on to the paid amount.
            HitungAll()
            ans = MessageBox.Show("Input cara bayar lain ? ?", "Perhatian", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ans = vbYes Then
                CmbGCB.Focus()
            Else
                TxtBayar.Focus()
            End If
        End If
        ' This filter runs after the Enter branch. Setting KeyChar to Chr(0) cancels every key
        ' except the digits 0 to 9 and Backspace, so Enter is swallowed as well once its work is
        ' done.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) _
                Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtNominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNominal.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) _
                Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtNominal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNominal.Leave
        ' A blank field is set back to "0" when focus leaves, so later calculations see a number.
        If TxtNominal.Text.Trim.Length = 0 Then
            TxtNominal.Text = "0"
        End If
    End Sub

    Private Sub TxtNominal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNominal.TextChanged
        ' Each edit totals the form again.
        HitungAll()
    End Sub

    Private Sub CmbSales_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSales.KeyPress
        ' Enter moves along the entry chain, from sales to technician.
        If e.KeyChar = Chr(13) Then
            CmbTeknisi.Focus()
        End If
    End Sub

    Private Sub CmbCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCB.SelectedIndexChanged
        ' Charge is the method's percent (third pipe field) times the amount divided by 100,
        ' rounded to 2 places. For example, 2.5 percent of 1,000,000 gives 25000.
        ' TxtCBJlh_TextChanged does the same sum, so the charge follows a change to either input.
        ' An empty method is skipped.
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub
        General_Module.xSplit = CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub

    Private Sub TxtScan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtScan.KeyPress
        Dim Find As String
        Dim Data() As String

        ' Enter looks up the purchase_details row whose urut equals the scanned text, joined to
        ' its barang row.
        If e.KeyChar = Chr(13) Then
            Find = ""
            OpenConn()
            SQL = "Select a.*,a.harga_jual as HJ "
            SQL = SQL & "from purchase_details as a inner join barang as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and "
            SQL = SQL & "a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
            SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and "
            SQL = SQL & "a.kode_supplier = b.kode_supplier "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "a.urut = '" & Replace(TxtScan.Text, "'", "''") & "'"
            Using Rd = General_Module.Open(SQL, 0)
                If Rd.Read Then
                    ' Find fields are 0 owner, 1 jenis, 2 merk, 3 kategori, 4 barang, 5 the
                    ' literal XXX, 6 supplier, 7 sisa, 8 hj and 9 no_faktur. The whole string goes
                    ' into TxtNamaBarang.
                    Find = Rd.Item("kode_stock_owner") & "|" & Rd.Item("kode_jenis") & "|" & Rd.Item("kode_merk") & "|" & Rd.Item("kode_kategori") & "|" & Rd.Item("kode_barang") & "|XXX|" & Rd.Item("kode_supplier") & "|" & Rd.Item("sisa") & "|" & Rd.Item("hj") & "|" & Rd.Item("no_faktur")
                    General_Module.xSplit = Find.Trim.Split("|")
                    TxtNamaBarang.Text = Find
                    TxtKdBarang.Text = xSplit(4).Trim
                    TxtStock.Text = xSplit(7).Trim
                    HBeli = Rd.Item("harga")
                    HJual = Rd.Item("hj")
                    TxtHJual.Text = Format(ChangeDotToNothing(xSplit(8).Trim), "N0")
                    TxtNFBeli.Text = xSplit(9).Trim
                    TxtUrut.Text = TxtScan.Text
                    LBarang.Visible = False

                    ' An item owned by a branch other than xKodeSO is rejected. The reader and
                    ' connection are closed, the item fields are cleared and the handler returns
                    ' before the price step below.
                    If xKodeSO <> Rd.Item("kode_stock_owner") Then
                        MessageBox.Show("Barang ini bukan di cabang " & xKodeSO & "!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Rd.Close()
                        CloseConn()

                        TxtNamaBarang.Text = ""
                        TxtKdBarang.Text = ""
                        TxtStock.Text = "0"
                        TxtHJual.Text = "0"
                        TxtNFBeli.Text = ""
                        TxtUrut.Text = ""
                        TxtScan.Text = ""
                        Return
                    End If


                    TxtHJual.Focus()
                Else
                    ' When the code is not found, Find stays empty, which makes the battery step
                    ' below skip.
                    MessageBox.Show("Kode tidak ditemukan . . ! !", "Perhatian", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtScan.Text = ""
                    TxtScan.Focus()
                End If
            End Using
            ' When ChkValid is checked and the jenis is "BT", the price is taken from CekStock.
            ' Its key is Find with XXX replaced by field 5 of GetGalo2 on the scanned text. Field
            ' 1 sets HBeli and field 2 sets HJual, and TxtHJual shows HBeli.
            If Find.Length > 0 AndAlso (ChkValid.Checked And xSplit(1).Trim = "BT") Then
                OpenConn()
                Data = GetGalo2(TxtScan.Text).Split("|")
                Dim x As String = General_Module.CekStock(Replace(Find, "|XXX|", "|" + Data(5).Trim + "|"))
                xSplit = x.Split("|")
                HBeli = Val(xSplit(1).Trim)
                HJual = Val(xSplit(2).Trim)
                TxtHJual.Text = Format(HBeli, "N0")
            End If

            ' Closes the connection on both the found and the not-found path.
            CloseConn()
        End If
        ' Same digit-and-Backspace filter as in the other numeric fields.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) _
               Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtAlamat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAlamat.KeyPress
        ' Enter moves to the next field in turn: address, city, birth date, phone.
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

    Private Sub TxtHP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtHP.KeyDown
        ' The Down arrow moves from the phone field into the suggestion list.
        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If
    End Sub

    Private Sub TxtHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        ' Enter without picking a suggestion treats the buyer as a walk-in. The type is set to
        ' UMUM, the code comes from GetKodeCustomer with the type's first letter "U", and the
        ' account is KCustomerUmum.
        If e.KeyChar = Chr(13) Then
            CmbJCust.Text = "UMUM"
            TxtKdCust.Text = GetKodeCustomer(Microsoft.VisualBasic.Left(CmbJCust.Text, 1))
            TxtAcc.Text = KCustomerUmum
            If CmbJT.Enabled = True Then
                CmbJT.Focus()
            Else
                TxtKdBarang.Focus()
            End If

            LCustomer.Visible = False
        End If
        ' Apostrophes are refused in the phone field.
        If e.KeyChar = "'" Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtHP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtHP.TextChanged
        ' The suggestion list is placed at a fixed point each time the text changes.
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
        ' Fetches at most 40 customers whose hp starts with the typed text and whose blacklist is
        ' 'T', ordered by name. Clearing the text hides the list without a query.
        SQL = "select top 40 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and hp like '" & Replace(TxtHP.Text, "'", "''") & "%' and blacklist = 'T' order by nama"
        IsiCustomer(SQL)
        CloseConn()
    End Sub

    Private Sub TxtBayar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBayar.KeyPress
        ' Enter moves to the sale type, and only digits and Backspace are accepted.
        If e.KeyChar = Chr(13) Then
            CmbJPenj.Focus()
        End If
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) _
                Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtBayar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtBayar.TextChanged
        ' Change is the paid amount minus the grand total, floored at 0. For example, paid 100000
        ' against a total of 85,000 shows 15,000 (N0), while paid 80000 shows 0.
        If Val(TxtBayar.Text) - General_Module.ChangeDotToNothing(TxtGrandTotal.Text) < 0 Then
            TxtKembali.Text = "0"
        Else
            TxtKembali.Text = Format(Val(TxtBayar.Text) - General_Module.ChangeDotToNothing(TxtGrandTotal.Text), "N0")
        End If
    End Sub

    Private Sub TxtCBJlh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCBJlh.TextChanged
        ' Same charge sum as CmbCB_SelectedIndexChanged, so editing the amount updates the charge.
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub
        General_Module.xSplit = CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub

    Private Sub CmbGCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGCB.KeyPress
        ' Enter moves from the group to the method.
        If e.KeyChar = Chr(13) Then
            CmbCB.Focus()
        End If
    End Sub

    Private Sub CmbGCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGCB.SelectedIndexChanged
        ' The method list is rebuilt for the chosen group and holds only methods linked to the
        ' current UserID in users_cara_bayar. Each item reads "method | account | charge", which
        ' other handlers split on pipes and trim. The charge is reset to 0 for the new group.
        OpenConn()
        CmbCB.Items.Clear()
        SQL = "Select a.* "
        SQL = SQL & "from cara_bayar as a inner join users_cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & UserID & "' and "
        SQL = SQL & "a.kode_group = '" & Replace(CmbGCB.Text, "'", "''") & "' "
        SQL = SQL & "order by a.cara_bayar"
        Using Rd = General_Module.Open(SQL, 0)
            Do While Rd.Read
                CmbCB.Items.Add(Rd.Item("cara_bayar") & " | " & Rd.Item("kode_account") & " | " & Format(Rd.Item("charge"), "N2"))
            Loop
        End Using
        CmbCB.SelectedItem = -1
        TxtCharge.Text = "0"
        CloseConn()
    End Sub

    Private Sub ChkDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkDisc.KeyPress
        ' Enter on the discount box goes straight to ASK when it is unchecked, and to the discount
        ' amount when it is checked.
        If e.KeyChar = Chr(13) Then
            If Not ChkDisc.Checked Then
                ASK()
            Else
                TxtDiscN.Focus()
            End If
        End If
    End Sub

    Private Sub ChkDisc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDisc.CheckedChanged
        ' Checking or unchecking discount totals the form again.
        HitungAll()
    End Sub

    Private Sub CmbJPenj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJPenj.KeyPress
        ' Enter moves from the sale type to the save button.
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub TxtDiscN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDiscN.KeyPress
        ' An empty or zero discount is refused and focus stays on the field. Any other value goes
        ' on to ASK.
        If e.KeyChar = Chr(13) Then
            If TxtDiscN.Text.Trim.Length = 0 Or Val(TxtDiscN.Text) = 0 Then
                MessageBox.Show("Diskon tidak boleh nol . . ! !", "Perhatian", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtDiscN.Focus()
            Else
                ASK()
            End If
        End If
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) _
                Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtDiscN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDiscN.TextChanged
        ' Each discount edit totals the form again.
        HitungAll()
    End Sub

    Private Sub CmbTeknisi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTeknisi.KeyPress
        ' Enter moves from the technician to TxtDisc1.
        If e.KeyChar = Chr(13) Then
            TxtDisc1.Focus()
        End If
    End Sub

    Private Sub TxtNoFakBat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFakBat.KeyPress
        ' Enter on the battery invoice number moves to BtnCek.
        If e.KeyChar = Chr(13) Then
            BtnCek.Focus()
        End If
    End Sub

End Class
