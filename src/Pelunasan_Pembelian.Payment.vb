' Settles purchase debts. The user enters a purchase invoice or purchase return number, and the
' form loads its outstanding amount from the database. Percent and nominal discounts and a payment
' are then applied, and the result is added as a row to LFaktur. Payment methods go separately
' into LPembayaran. HitungAll is the shared recalculation that most handlers call: it derives the
' discount, the remaining balance and both list totals. SisaNian, set when a number is looked up,
' carries the outstanding amount to the Enter handler of TxtBayar, so the lookup on Leave has to
' happen before a row is added.
Partial Public Class Pelunasan_Pembelian
    Inherits System.Windows.Forms.Form

    Private Sub TxtNoFaktur_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        Dim TotHut As Double = 0
        Dim i As Integer
        ' A blank number returns before the connection is opened, so there is nothing to close.
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        ' Characters 7 and 8 of the uppercased number choose the source. "PI" means a purchase
        ' invoice, and anything else is looked up as a purchase return.
        If Mid(TxtNoFaktur.Text.ToUpper, 7, 2) = "PI" Then
            ' SUM without GROUP BY yields one row even when no payment exists, and IsNULL turns
            ' that into 0. The loop therefore adds exactly the amount already paid on this
            ' invoice.
            SQL = "select IsNULL(sum(bayar),0) as byr from Pelunasan_Pembelian_Details where kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "no_faktur_beli = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            Using DS As DataSet = Binding(SQL, False)
                If DS.Tables("MyTable").Rows.Count <> 0 Then
                    For i = 0 To DS.Tables("MyTable").Rows.Count - 1
                        TotHut += DS.Tables("MyTable").Rows(i).Item("byr")
                    Next
                End If
            End Using


            SQL = "Select a.no_faktur,a.tanggal,a.flag_ppn,c.kode_supplier,c.nama,c.kode_account_hutang,a.gtotal as total "
            SQL = SQL + "From Purchase as a "
            SQL = SQL + "inner join suppliers as c on a.kode_perusahaan = c.kode_perusahaan and "
            SQL = SQL + "a.kode_supplier = c.kode_supplier "
            ' Only invoices with lunas = 'T' are found, so a settled invoice falls into the
            ' not-found branch.
            SQL = SQL + "Where a.kode_perusahaan = '" & KodePerusahaan & "' and a.lunas = 'T' and a.no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' "
            SQL = SQL + "Order by a.no_faktur"
            Using DR As Data.SqlClient.SqlDataReader = Open(SQL, False)
                If DR.Read Then
                    ' The typed text is replaced with the stored number, so the duplicate check
                    ' and the list row use the database spelling.
                    TxtNoFaktur.Text = DR.Item("no_faktur")
                    If DR.Item("flag_ppn") = "Y" Then
                        ChkPPN.Checked = True
                    Else
                        ChkPPN.Checked = False
                    End If
                    TglFaktur.Value = DR.Item("tanggal")
                    TxtSupplier.Text = DR.Item("Nama") & " | " & DR.Item("kode_supplier") & " | " & General_Class.CekNULL(DR.Item("kode_account_hutang"))
                    ' An invoice total of 1,000,000 with 400,000 already paid gives 600,000 in
                    ' Nilai, Sisa and Bayar, so the default is to pay the whole remainder.
                    TxtNilai.Text = Format(DR.Item("total") - TotHut, "N0")
                    TxtSisa.Text = Format(DR.Item("total") - TotHut, "N0")
                    TxtBayar.Text = (DR.Item("total") - TotHut)
                    ' SisaNian is the upper bound that the Enter handler of TxtBayar checks the
                    ' payment against.
                    SisaNian = Format(DR.Item("total") - TotHut, "N0")
                    TxtPDiskon.Focus()
                Else
                    MessageBox.Show("No faktur tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' The fields are cleared so a supplier or amount from an earlier lookup cannot
                    ' be committed with a bad number.
                    TxtNoFaktur.Text = ""
                    TglFaktur.Value = Now.Date
                    TxtSupplier.Text = ""
                    TxtNilai.Text = "0"
                    TxtSisa.Text = "0"
                    SisaNian = 0
                End If
            End Using
        Else
            SQL = "Select a.no_retur_beli,a.tanggal,a.flag_ppn,c.kode_supplier,c.nama,c.kode_account_hutang,a.ppn,a.gtotal as total "
            SQL = SQL + "From Retur_Pembelian as a inner join suppliers as c on a.kode_perusahaan = c.kode_perusahaan and "
            SQL = SQL + "a.kode_supplier = c.kode_supplier "
            ' Only returns with flag_pakai = 'T' are offered.
            SQL = SQL + "Where a.kode_perusahaan = '" & KodePerusahaan & "' and a.flag_pakai = 'T' and a.no_retur_beli = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' "
            SQL = SQL + "Order by a.no_retur_beli"
            Using DR As Data.SqlClient.SqlDataReader = Open(SQL, False)
                If DR.Read Then
                    TxtNoFaktur.Text = DR.Item("no_retur_beli")
                    If DR.Item("flag_ppn") = "Y" Then
                        ChkPPN.Checked = True
                    Else
                        ChkPPN.Checked = False
                    End If
                    TglFaktur.Value = DR.Item("tanggal")
                    TxtSupplier.Text = DR.Item("Nama") & " | " & DR.Item("kode_supplier") & " | " & General_Class.CekNULL(DR.Item("kode_account_hutang"))
                    ' Return totals are negated, so 250,000 becomes -250,000 and reduces the
                    ' combined payment; the Enter handler then demands exactly this negative
                    ' value.
                    TxtNilai.Text = Format(-DR.Item("total"), "N0")
                    TxtSisa.Text = Format(-DR.Item("total"), "N0")
                    TxtBayar.Text = (-DR.Item("total"))
                    SisaNian = ChangeDotToNothing(TxtSisa.Text)
                    TxtPDiskon.Focus()
                Else
                    MessageBox.Show("No retur tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtNoFaktur.Text = ""
                    TglFaktur.Value = Now.Date
                    TxtSupplier.Text = ""
                    TxtNilai.Text = "0"
                    TxtSisa.Text = "0"
                    SisaNian = 0
                End If
            End Using
        End If
        ' Reached by both branches, so the connection opened above is always closed.
        CloseConn()
    End Sub

    Private Sub TxtBayar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBayar.KeyPress
        ' Enter commits the edited invoice or return as one row of LFaktur after validation.
        If e.KeyChar = Chr(13) Then
            Dim i As Integer
            Dim Hsl As String
            If TxtNoFaktur.Text.Trim.Length = 0 Then
                MessageBox.Show("No Faktur harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtNoFaktur.Focus()
                Exit Sub
            End If
            If TxtPDiskon.Text.Trim.Length = 0 Then
                MessageBox.Show("Persen diskon harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtPDiskon.Focus()
                Exit Sub
            End If
            If TxtNominal.Text.Trim.Length = 0 Then
                MessageBox.Show("Nominal diskon harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtNominal.Focus()
                Exit Sub
            End If
            If TxtBayar.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah pembayaran harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtBayar.Focus()
                Exit Sub
            End If
            ' The match ignores case and is against the first column only. To change a row,
            ' double-click it; that removes the row first so it can be re-added.
            For i = 0 To LFaktur.Items.Count - 1
                If TxtNoFaktur.Text.Trim.ToUpper = LFaktur.Items(i).Text.ToUpper Then
                    MessageBox.Show("No Faktur sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtNoFaktur.Focus()
                    Exit Sub
                End If
            Next
            If Mid(TxtNoFaktur.Text, 7, 2) = "PI" Then
                ' Overpayment is measured against SisaNian from the lookup, not against the
                ' possibly edited TxtNilai.
                If ChangeDotToNothing(TxtBayar.Text) > SisaNian Then
                    MessageBox.Show("Jumlah bayar anda tidak boleh lebih dari nilai hutang . . ! !", "Perhatian")
                    TxtBayar.Focus()
                    Exit Sub
                End If
                If ChangeDotToNothing(TxtBayar.Text) <= 0 Then
                    MessageBox.Show("Jumlah bayar anda tidak boleh <= 0 . . ! !", "Perhatian")
                    TxtBayar.Focus()
                    Exit Sub
                End If
                ' A partial payment is allowed only after the user confirms it; answering No keeps
                ' the row from being added.
                If ChangeDotToNothing(TxtBayar.Text) < SisaNian Then
                    Hsl = MessageBox.Show("Jumlah bayar anda kurang dari nilai hutang, lanjut . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If Hsl = vbNo Then
                        TxtBayar.Focus()
                        Exit Sub
                    End If
                End If
            Else
                ' A return must be paid with a negative amount equal to Nilai, so a return is
                ' always settled in full.
                If Val(TxtBayar.Text) >= 0 Then
                    MessageBox.Show("Pembayaran retur harus negatif . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtBayar.Focus()
                    Exit Sub
                End If
                If Val(TxtBayar.Text) <> ChangeDotToNothing(TxtNilai.Text) Then
                    MessageBox.Show("Pembayaran harus sama dengan nilai retur . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtBayar.Focus()
                    Exit Sub
                End If
            End If
            ' The column order matters: index 8 (payment) is summed by HitungAll, and index 9 (PPN
            ' flag) is read back by LFaktur_DoubleClick.
            Lv = LFaktur.Items.Add(TxtNoFaktur.Text.ToUpper)
            Lv.SubItems.Add(Format(TglFaktur.Value, "yyyy-MM-dd"))
            Lv.SubItems.Add(TxtSupplier.Text.ToUpper)
            Lv.SubItems.Add(Format(ChangeDotToNothing(TxtNilai.Text), "N0"))
            Lv.SubItems.Add(Format(ChangeDotToNothing(TxtPDiskon.Text), "N0"))
            Lv.SubItems.Add(Format(ChangeDotToNothing(TxtNDiskon.Text), "N0"))
            Lv.SubItems.Add(Format(ChangeDotToNothing(TxtNominal.Text), "N0"))
            Lv.SubItems.Add(Format(ChangeDotToNothing(TxtSisa.Text), "N0"))
            Lv.SubItems.Add(Format(ChangeDotToNothing(TxtBayar.Text), "N0"))
            If ChkPPN.Checked = True Then
                Lv.SubItems.Add("Y")
            Else
                Lv.SubItems.Add("T")
            End If
            ' Recalculates while the new row is in the list so TxtTHutang includes it; the resets
            ' below fire TextChanged handlers that recalculate again.
            HitungAll()
            TxtNoFaktur.Text = ""
            TglFaktur.Value = Now.Date
            TxtSupplier.Text = ""
            TxtNilai.Text = "0"
            TxtPDiskon.Text = "0"
            TxtNDiskon.Text = "0"
            TxtNominal.Text = "0"
            TxtSisa.Text = "0"
            TxtBayar.Text = "0"
            ChkPPN.Checked = False
            ' Yes returns to invoice entry, and No moves on to entering a payment method.
            Tanya = MessageBox.Show("Input faktur lain . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Tanya = vbYes Then
                TxtNoFaktur.Focus()
            Else
                CmbCB.Focus()
            End If
        End If

        ' This runs after the Enter branch too. Only digits, the minus sign and backspace reach the
        ' box, and Enter itself is swallowed.
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(45)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Derives the edited row's discount and balance from the text boxes and totals both lists.
    ''' Nilai 600,000 at 10% gives a discount of 60,000; with a 10,000 nominal discount and a
    ''' 500,000 payment, Sisa is 30,000.
    ''' </summary>
    Private Sub HitungAll()
        Dim TotHut, TBy As Double
        Dim i As Integer
        ' The percent applies to Nilai, not to the balance left after the nominal discount.
        TxtNDiskon.Text = Format(ChangeDotToNothing(TxtPDiskon.Text) / 100 * ChangeDotToNothing(TxtNilai.Text), "N0")
        TxtSisa.Text = Format(ChangeDotToNothing(TxtNilai.Text) - ChangeDotToNothing(TxtBayar.Text) - ChangeDotToNothing(TxtNDiskon.Text) - ChangeDotToNothing(TxtNominal.Text), "N0")

        TotHut = 0
        ' Adds the payment column of every committed invoice row; the row being edited is not
        ' counted until it is added.
        For i = 0 To LFaktur.Items.Count - 1
            TotHut = TotHut + ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text)
        Next
        TxtTHutang.Text = Format(TotHut, "N0")
        TBy = 0
        ' Column 2 of a payment row holds its amount.
        For i = 0 To LPembayaran.Items.Count - 1
            TBy = TBy + ChangeDotToNothing(LPembayaran.Items(i).SubItems(2).Text)
        Next
        TxtTBayar.Text = Format(TBy, "N0")
    End Sub

    Private Sub TxtPDiskon_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPDiskon.Leave
        ' Blank becomes 0 so the discount arithmetic has a number to work on.
        If TxtPDiskon.Text.Trim.Length = 0 Then TxtPDiskon.Text = "0"
        HitungAll()
    End Sub

    Private Sub TxtNominal_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNominal.Leave
        If TxtNominal.Text.Trim.Length = 0 Then TxtNominal.Text = "0"
        HitungAll()
    End Sub

    Private Sub TxtBayar_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtBayar.Leave
        ' No recalculation here, because TxtBayar_TextChanged already runs HitungAll on every
        ' change.
        If TxtBayar.Text.Trim.Length = 0 Then TxtBayar.Text = "0"
    End Sub

    Private Sub TxtPDiskon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPDiskon.TextChanged
        HitungAll()
        ' A discount change voids any entered payment. TxtBayar's own TextChanged then
        ' recalculates, and LblBayar shows the net amount due: 600,000 less 60,000 and 10,000
        ' gives 530,000.
        TxtBayar.Text = "0"
        LblBayar.Text = Format(ChangeDotToNothing(TxtNilai.Text) - ChangeDotToNothing(TxtBayar.Text) - ChangeDotToNothing(TxtNDiskon.Text) - ChangeDotToNothing(TxtNominal.Text), "N0")
    End Sub

    Private Sub TxtNominal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNominal.TextChanged
        ' The payment is reset before LblBayar is computed, so the label shows the net due. It
        ' uses TxtNDiskon as it stands before HitungAll runs below.
        TxtBayar.Text = "0"
        LblBayar.Text = Format(ChangeDotToNothing(TxtNilai.Text) - ChangeDotToNothing(TxtBayar.Text) - ChangeDotToNothing(TxtNDiskon.Text) - ChangeDotToNothing(TxtNominal.Text), "N0")
        HitungAll()
    End Sub

    Private Sub TxtBayar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBayar.TextChanged
        HitungAll()
    End Sub

    Private Sub LHutang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LHutang.KeyDown
        ' Enter acts like a double-click on LHutang, with the key arguments passed on as the event
        ' arguments.
        If e.KeyCode = Keys.Enter Then LHutang_DoubleClick(LHutang, e)
    End Sub

    Private Sub LFaktur_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LFaktur.DoubleClick
        If LFaktur.Items.Count = 0 Then Exit Sub
        ' Moves the focused row back into the edit fields so it can be corrected and committed
        ' again with Enter.
        TxtNoFaktur.Text = LFaktur.FocusedItem.Text
        TglFaktur.Value = LFaktur.FocusedItem.SubItems(1).Text
        TxtSupplier.Text = LFaktur.FocusedItem.SubItems(2).Text.ToUpper
        TxtNilai.Text = LFaktur.FocusedItem.SubItems(3).Text
        TxtPDiskon.Text = ChangeDotToNothing(LFaktur.FocusedItem.SubItems(4).Text)
        TxtNDiskon.Text = LFaktur.FocusedItem.SubItems(5).Text
        TxtNominal.Text = ChangeDotToNothing(LFaktur.FocusedItem.SubItems(6).Text)
        TxtSisa.Text = LFaktur.FocusedItem.SubItems(7).Text
        ' TxtBayar must be set after TxtPDiskon and TxtNominal, because their TextChanged handlers
        ' reset it to 0 and would otherwise wipe the restored payment.
        TxtBayar.Text = ChangeDotToNothing(LFaktur.FocusedItem.SubItems(8).Text)
        If LFaktur.FocusedItem.SubItems(9).Text.ToUpper = "Y" Then
            ChkPPN.Checked = True
        Else
            ChkPPN.Checked = False
        End If
        ' Removing the row takes its payment out of TxtTHutang. It also lets the duplicate check
        ' accept the number when the row is re-added.
        LFaktur.FocusedItem.Remove()
        HitungAll()
        TxtNoFaktur.Focus()
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        ' Enter in the note box commits the chosen payment method, date, amount and note as one
        ' row of LPembayaran.
        If e.KeyChar = Chr(13) Then
            If CmbCB.SelectedIndex = -1 Then
                MessageBox.Show("Cara bayar harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbCB.Focus()
                Exit Sub
            End If
            Dim i As Integer
            ' Each payment method may appear only once; the match ignores case.
            For i = 0 To LPembayaran.Items.Count - 1
                If CmbCB.Text.ToUpper = LPembayaran.Items(i).Text.ToUpper Then
                    MessageBox.Show("Cara bayar sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    CmbCB.Focus()
                    Exit Sub
                End If
            Next
            Lv = LPembayaran.Items.Add(CmbCB.Text.ToUpper)
            Lv.SubItems.Add(Format(TglBayar.Value, "yyyy-MM-dd"))
            Lv.SubItems.Add(Format(ChangeDotToNothing(TxtJumlah.Text), "N0"))
            Lv.SubItems.Add(TxtKet.Text.ToUpper)

            ' Recalculates before the fields are cleared, so TxtTBayar includes the new amount.
            HitungAll()
            CmbCB.SelectedIndex = -1
            TglBayar.Value = Now.Date
            TxtJumlah.Text = "0"
            TxtKet.Text = ""
            Tanya = MessageBox.Show("Input cara bayar lain . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Yes returns to method entry, and No moves focus to the save button.
            If Tanya = vbYes Then
                CmbCB.Focus()
            Else
                BtnSimpan.Focus()
            End If
        End If
    End Sub

    Private Sub TxtJumlah_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJumlah.Leave
        ' Blank becomes 0 so an empty amount is stored as 0 when the method is added.
        If TxtJumlah.Text.Trim.Length = 0 Then TxtJumlah.Text = "0"
    End Sub
End Class
