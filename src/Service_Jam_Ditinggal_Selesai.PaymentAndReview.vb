' Handles the payment step and the final summary of a service-completion form. Pressing Enter in
' TxtCBJlh validates the payment inputs, rejects a repeated payment method or a total above
' TxtTSisa, then adds a row to LCB and calls HitungAll. TxtCBJlh_TextChanged keeps TxtCharge in
' step with the amount typed, using the percent held in CmbCB's text. IsiListview rebuilds LvFinal
' from the customer fields, LvKet, LvJam, LJual, LCB and the status controls, reading each list by
' fixed column positions. The shared fields xSplit and Lv are overwritten by each method that uses
' them.
Partial Public Class Service_Jam_Ditinggal_Selesai
    Inherits System.Windows.Forms.Form

    Private Sub TxtCBJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCBJlh.KeyPress
        Dim TotalCB As Double = 0
        Dim x As Integer

        ' The checks below run in order and stop at the first failure, with focus moved to the
        ' control that needs input.
        If e.KeyChar = Chr(13) Then
            If CmbGCB.SelectedIndex = -1 Then
                MessageBox.Show("Group cara bayar harus diisi terlebih dahulu . . ! !", _
                "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbGCB.Focus()
                Exit Sub
            End If
            If CmbCB.SelectedIndex = -1 Then
                MessageBox.Show("Cara bayar harus diisi terlebih dahulu . . ! !", _
                "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbCB.Focus()
                Exit Sub
            End If
            If TxtNoTrace.Text.Trim.Length = 0 Then
                MessageBox.Show("Nomor trace harus diisi terlebih dahulu . . ! !", _
                "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtNoTrace.Focus()
                Exit Sub
            End If
            If TxtCBJlh.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah bayar harus diisi terlebih dahulu . . ! !", _
                "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCBJlh.Focus()
                Exit Sub
            End If
            If TxtCharge.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah charge harus diisi terlebih dahulu . . ! !", _
                "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCharge.Focus()
                Exit Sub
            End If
            If FormatHitung(TxtCBJlh.Text) < 0 Then
                MessageBox.Show("Jumlah bayar tidak boleh negatif!", _
               "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCBJlh.Focus()
                Exit Sub
            End If

            ' Each pass compares the typed method with an existing row and also adds that row's
            ' amount to TotalCB. Because a duplicate exits early, TotalCB is complete only when no
            ' duplicate is found.
            For x = 0 To LCB.Items.Count - 1
                xSplit = CmbCB.Text.Split("|")
                If xSplit(0).Trim.ToUpper = LCB.Items(x).Text.ToUpper Then
                    MessageBox.Show("Cara bayar " & CmbCB.Text & " sudah anda masukkan!", _
                   "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbCB.Focus()
                    Exit Sub
                End If
                TotalCB = TotalCB + ChangeDotToNothing(LCB.Items(x).SubItems(1).Text)
            Next
            ' The new amount counts toward the limit. For example, rows of 50000 and 30000 plus a
            ' new 25000 give 105000, which is rejected when TxtTSisa holds 100000.
            If TotalCB + ChangeDotToNothing(TxtCBJlh.Text) > ChangeDotToNothing(TxtTSisa.Text) Then
                MessageBox.Show("Total bayar tidak boleh lebih dari sisa!", _
               "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCBJlh.Focus()
                Exit Sub
            End If

            ' CmbCB text is expected as name|account|percent. With fewer than three parts,
            ' xSplit(2) throws.
            xSplit = CmbCB.Text.Split("|")
            Lv = LCB.Items.Add(xSplit(0).Trim)
            ' This column order is relied on by the sum above and by IsiListview (SubItems 1 to
            ' 6).
            Lv.SubItems.Add(Format(Val(ChangeDotToNothing(TxtCBJlh.Text)), "N0")) 'Jumlah
            Lv.SubItems.Add(Format(Val(ChangeCommaToDot(TxtCharge.Text)), "N2")) 'Charge
            Lv.SubItems.Add(xSplit(1).Trim) 'Account
            Lv.SubItems.Add(xSplit(2).Trim) 'Persen Charge
            Lv.SubItems.Add(CmbGCB.Text) 'Group Cara Bayar
            Lv.SubItems.Add(TxtNoTrace.Text.Trim.ToUpper) 'Nomor Trace
            Lv.SubItems.Add("B")

            ' TxtCharge is cleared after TxtCBJlh, so any charge the TextChanged handler writes on
            ' the reset is replaced with 0.
            CmbGCB.SelectedIndex = -1
            CmbCB.SelectedIndex = -1
            TxtCBJlh.Text = "0"
            TxtCharge.Text = "0"
            TxtNoTrace.Text = ""
            Call HitungAll()

            ' Yes returns to the group combo for another payment. No moves on to TabPage5.
            Dim Pesan As String = MessageBox.Show("Input cara bayar lain ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Pesan = vbYes Then
                CmbGCB.Focus()
            Else
                TabControl1.SelectedTab = TabPage5
                BtnStart.Focus()
            End If
        End If
        ' This filter also runs after Enter. Chr(13) is neither a digit nor backspace, so it is
        ' replaced with Chr(0) and does not reach the textbox.
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub


    ''' <summary>
    ''' Recomputes the charge on every change to the amount as percent times amount divided by 100,
    ''' rounded to two decimals. For example, 2.5 percent of 200000 gives 5000. With no method
    ''' chosen, the charge is left unchanged.
    ''' </summary>
    Private Sub TxtCBJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCBJlh.TextChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub
        xSplit = CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub


    ''' <summary>
    ''' Resets the form through KoSoNg, then returns focus to the service list.
    ''' </summary>
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call KoSoNg()
        LvService.Focus()
    End Sub

    ''' <summary>
    ''' Builds LvFinal as label and value pairs, with blank rows separating the sections. The source
    ''' lists are read by fixed subitem positions, so their column layout must match.
    ''' </summary>
    Private Sub IsiListview()
        Dim x As Integer

        LvFinal.Items.Clear()

        Lv = LvFinal.Items.Add("Nama Customer")
        Lv.SubItems.Add(TxtNamaCust.Text)
        Lv = LvFinal.Items.Add("Nomor HP")
        Lv.SubItems.Add(TxtHP.Text)
        Lv = LvFinal.Items.Add("Teknisi")
        Lv.SubItems.Add(TxtTeknisi.Text)

        Lv = LvFinal.Items.Add("")
        Lv.SubItems.Add("")

        Lv = LvFinal.Items.Add("Keterangan Service:")
        Lv.SubItems.Add("")
        ' Copies each LvKet row's first two columns as they are.
        For x = 0 To LvKet.Items.Count - 1
            Lv = LvFinal.Items.Add(LvKet.Items(x).Text)
            Lv.SubItems.Add(LvKet.Items(x).SubItems(1).Text)
        Next
        Lv = LvFinal.Items.Add("Total Service")
        Lv.SubItems.Add(TxtNilai.Text)

        Lv = LvFinal.Items.Add("")
        Lv.SubItems.Add("")

        Lv = LvFinal.Items.Add("Identitas Jam:")
        Lv.SubItems.Add("")
        ' Only the first LvJam row is shown, and this section is left empty when LvJam has no
        ' rows.
        If LvJam.Items.Count <> 0 Then
            Lv = LvFinal.Items.Add("Kode Jenis")
            Lv.SubItems.Add(LvJam.Items(0).Text)
            Lv = LvFinal.Items.Add("Kode Merk")
            Lv.SubItems.Add(LvJam.Items(0).SubItems(1).Text)
            Lv = LvFinal.Items.Add("Kode Barang")
            Lv.SubItems.Add(LvJam.Items(0).SubItems(2).Text)
            Lv = LvFinal.Items.Add("Warna Dial")
            Lv.SubItems.Add(LvJam.Items(0).SubItems(3).Text)
            Lv = LvFinal.Items.Add("Jenis Tali")
            Lv.SubItems.Add(LvJam.Items(0).SubItems(4).Text)
            Lv = LvFinal.Items.Add("Warna Tali")
            Lv.SubItems.Add(LvJam.Items(0).SubItems(5).Text)
            Lv = LvFinal.Items.Add("Kondisi")
            Lv.SubItems.Add(LvJam.Items(0).SubItems(6).Text)
            Lv = LvFinal.Items.Add("Permintaan")
            Lv.SubItems.Add(LvJam.Items(0).SubItems(7).Text)
        End If

        Lv = LvFinal.Items.Add("")
        Lv.SubItems.Add("")

        Lv = LvFinal.Items.Add("Barang:")
        Lv.SubItems.Add("")
        ' Each LJual row gives eight lines. Subitems 6 and 7 are not shown, and subitem 9 passes
        ' through CDate, so it must hold a date string that can be parsed.
        For x = 0 To LJual.Items.Count - 1
            Lv = LvFinal.Items.Add("Barang " & x + 1)
            Lv.SubItems.Add(LJual.Items(x).Text)
            Lv = LvFinal.Items.Add("Kode Barang")
            Lv.SubItems.Add(LJual.Items(x).SubItems(1).Text)
            Lv = LvFinal.Items.Add("Harga Jual")
            Lv.SubItems.Add(LJual.Items(x).SubItems(2).Text)
            Lv = LvFinal.Items.Add("Jumlah")
            Lv.SubItems.Add(LJual.Items(x).SubItems(3).Text)
            Lv = LvFinal.Items.Add("Diskon")
            Lv.SubItems.Add(LJual.Items(x).SubItems(4).Text)
            Lv = LvFinal.Items.Add("Total")
            Lv.SubItems.Add(LJual.Items(x).SubItems(5).Text)
            Lv = LvFinal.Items.Add("Garansi")
            Lv.SubItems.Add(LJual.Items(x).SubItems(8).Text)
            Lv = LvFinal.Items.Add("Tgl Garansi")
            Lv.SubItems.Add(Format(CDate(LJual.Items(x).SubItems(9).Text), "dd MMMM yyyy"))
        Next

        Lv = LvFinal.Items.Add("Total Barang")
        Lv.SubItems.Add(TxtSTBarang.Text)
        Lv = LvFinal.Items.Add("Total Jasa")
        Lv.SubItems.Add(TxtSTJasa.Text)

        Lv = LvFinal.Items.Add("")
        Lv.SubItems.Add("")

        Lv = LvFinal.Items.Add("Pembayaran:")
        Lv.SubItems.Add("")
        ' Payments are listed in the order they were added. The last column, holding "B", is not
        ' shown.
        For x = 0 To LCB.Items.Count - 1
            Lv = LvFinal.Items.Add("Cara Bayar " & x + 1)
            Lv.SubItems.Add(LCB.Items(x).Text)
            Lv = LvFinal.Items.Add("Jumlah")
            Lv.SubItems.Add(LCB.Items(x).SubItems(1).Text)
            Lv = LvFinal.Items.Add("Charge")
            Lv.SubItems.Add(LCB.Items(x).SubItems(2).Text)
            Lv = LvFinal.Items.Add("Account")
            Lv.SubItems.Add(LCB.Items(x).SubItems(3).Text)
            Lv = LvFinal.Items.Add("Persen Charge")
            Lv.SubItems.Add(LCB.Items(x).SubItems(4).Text)
            Lv = LvFinal.Items.Add("Group CB")
            Lv.SubItems.Add(LCB.Items(x).SubItems(5).Text)
            Lv = LvFinal.Items.Add("No.Trace")
            Lv.SubItems.Add(LCB.Items(x).SubItems(6).Text)
        Next

        Lv = LvFinal.Items.Add("")
        Lv.SubItems.Add("")

        Lv = LvFinal.Items.Add("Selesai")
        ' Check boxes are shown as Y when checked and T otherwise.
        Lv.SubItems.Add(IIf(ChkSelesai.Checked = True, "Y", "T"))

        Lv = LvFinal.Items.Add("Tgl Selesai")
        ' The dates are shown with the full month name whether or not the matching box is checked.
        Lv.SubItems.Add(Format(CDate(TglSelesai.Value), "dd MMMM yyyy"))

        Lv = LvFinal.Items.Add("Ambil")
        Lv.SubItems.Add(IIf(ChkAmbil.Checked = True, "Y", "T"))

        Lv = LvFinal.Items.Add("Tgl Ambil")
        Lv.SubItems.Add(Format(CDate(TglAmbil.Value), "dd MMMM yyyy"))
    End Sub
End Class
