' Handles the invoice side of a sales-receivable settlement form. Typing a number looks up either
' an unpaid sales invoice or an unused sales return, fills the entry boxes and sets SisaNian.
' Pressing Enter in the payment box validates the entry, appends it to the LFaktur list and resets
' the boxes. Payment methods are staged the same way in LPembayaran. HitungAll recomputes the
' entry's balance and both list totals after each add and each discount or payment edit. It reads
' list columns by position, so the order in which rows are built must stay in step with it.
Imports System.Data.SqlClient

Partial Public Class Pelunasan_Penjualan
    Inherits System.Windows.Forms.Form

#Region "PEMBAYARAN FAKTUR"
    ''' <summary>
    ''' Runs when focus leaves the number box. A number with "RJ" at characters 7–8 is treated as a
    ''' sales return and anything else as a sales invoice. Both paths use the connection opened
    ''' here, which is closed at the end.
    ''' </summary>
    Private Sub TxtNoFaktur_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        ' A blank box means there is nothing to look up, so the sub exits before any connection is
        ' opened.
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub
        Dim i As Integer
        Dim BayarRetur As Double = 0

        Call OpenConn()

        ' Mid is 1-based, so this compares the 7th and 8th characters after upper-casing.
        If Mid(TxtNoFaktur.Text.ToUpper, 7, 2) <> "RJ" Then
            ' Sums the payments already recorded for this invoice by earlier settlements. IsNULL
            ' turns "no payments" into 0, so the subtraction below still works.
            SQL = "select IsNULL(sum(bayar),0) as byr from pelunasan_penjualan_Details " & _
                  "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
            SQL = SQL & "no_faktur_jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            Using TBayar As DataSet = Binding(SQL, False)
                ' The aggregate query returns a single row, so the loop adds just that one sum
                ' into BayarRetur.
                If TBayar.Tables("MyTable").Rows.Count <> 0 Then
                    For i = 0 To TBayar.Tables("MyTable").Rows.Count - 1
                        BayarRetur += TBayar.Tables("MyTable").Rows(i).Item("byr")
                    Next
                End If
            End Using

            SQL = "Select " & _
            "a.no_faktur," & _
            "a.tanggal," & _
            "a.flag_ppn," & _
            "c.kode_kategori," & _
            "c.kode_customer," & _
            "c.nama," & _
            "c.kode_account_piutang," & _
            "a.gtotal as total "
            SQL = SQL + "From Penjualan as a "
            SQL = SQL + "inner join customers as c on a.kode_perusahaan = c.kode_perusahaan and "
            SQL = SQL + "a.kode_kategori = c.kode_kategori and a.kode_customer = c.kode_customer "
            ' flag_lunas = 'T' keeps only invoices not marked as settled, so a settled or unknown
            ' number falls to the not-found branch.
            SQL = SQL + "Where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.flag_lunas = 'T' and a.no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' "
            SQL = SQL + "Order by a.no_faktur"
            'Open Faktur
            Using RdPenjualan As SqlDataReader = Open(SQL, False)
                If RdPenjualan.Read Then
                    ' Replaces the typed text with the number as stored.
                    TxtNoFaktur.Text = RdPenjualan.Item("no_faktur")
                    If RdPenjualan.Item("flag_ppn") = "Y" Then
                        ChkPPN.Checked = True
                    Else
                        ChkPPN.Checked = False
                    End If
                    TglFaktur.Value = RdPenjualan.Item("tanggal")
                    ' The customer box packs name, category, customer code and receivables
                    ' account, separated by " | ". CekNULL handles the account column.
                    TxtCustomer.Text = RdPenjualan.Item("Nama") & " | " & RdPenjualan.Item("kode_kategori") & " | " & RdPenjualan.Item("kode_customer") & " | " & General_Class.CekNULL(RdPenjualan.Item("kode_account_piutang"))
                    ' Outstanding equals the invoice grand total minus earlier payments. For
                    ' example, a total of 1,500,000 with 500,000 already paid gives 1,000,000 in
                    ' nilai, sisa and bayar.
                    TxtNilai.Text = Format(RdPenjualan.Item("total") - BayarRetur, "N0")
                    TxtSisa.Text = Format(RdPenjualan.Item("total") - BayarRetur, "N0")
                    ' The payment defaults to the full outstanding amount. Its TextChanged handler
                    ' reruns HitungAll, which leaves Sisa at zero when there is no discount.
                    TxtBayar.Text = RdPenjualan.Item("total") - BayarRetur
                    ' SisaNian holds the outstanding amount, which becomes the cap checked when
                    ' the row is added.
                    SisaNian = Format(RdPenjualan.Item("total") - BayarRetur, "N0")
                    TxtPDiskon.Focus()
                Else
                    ' When nothing is found, the boxes are cleared so that a stale customer or
                    ' amount cannot be staged.
                    MessageBox.Show("No faktur tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtNoFaktur.Text = ""
                    TglFaktur.Value = Now.Date
                    TxtCustomer.Text = ""
                    TxtNilai.Text = "0"
                    TxtSisa.Text = "0"
                    SisaNian = 0
                End If
            End Using

        Else
            SQL = "Select " & _
            "a.no_retur_jual," & _
            "a.tanggal," & _
            "a.flag_ppn," & _
            "c.kode_kategori," & _
            "c.kode_customer," & _
            "c.nama," & _
            "c.kode_account_piutang," & _
            "a.ppn," & _
            "a.gtotal as total "
            SQL = SQL + "From Retur_Penjualan as a inner join customers as c on a.kode_perusahaan = c.kode_perusahaan and "
            SQL = SQL + "a.kode_kategori = c.kode_kategori and a.kode_customer = c.kode_customer "
            ' flag_pakai = 'T' keeps only returns that have not yet been used.
            SQL = SQL + "Where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.flag_pakai = 'T' and a.no_retur_jual = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' "
            SQL = SQL + "Order by a.no_retur_jual"
            'Open Faktur
            Using RdRPenjualan As SqlDataReader = Open(SQL, False)
                If RdRPenjualan.Read Then
                    TxtNoFaktur.Text = RdRPenjualan.Item("no_retur_jual")
                    If RdRPenjualan.Item("flag_ppn") = "Y" Then
                        ChkPPN.Checked = True
                    Else
                        ChkPPN.Checked = False
                    End If
                    TglFaktur.Value = RdRPenjualan.Item("tanggal")
                    TxtCustomer.Text = RdRPenjualan.Item("Nama") & " | " & RdRPenjualan.Item("kode_kategori") & " | " & RdRPenjualan.Item("kode_customer") & " | " & General_Class.CekNULL(RdRPenjualan.Item("kode_account_piutang"))
                    ' Return amounts are negated so they reduce the settlement. For example, a
                    ' return of 200,000 shows -200,000 in nilai, sisa and bayar.
                    TxtNilai.Text = Format(-(RdRPenjualan.Item("total")), "N0")
                    TxtSisa.Text = Format(-(RdRPenjualan.Item("total")), "N0")
                    TxtBayar.Text = -(RdRPenjualan.Item("total"))
                    ' Here SisaNian is read back from the formatted Sisa text through
                    ' ChangeDotToNothing.
                    SisaNian = ChangeDotToNothing(TxtSisa.Text)
                    TxtPDiskon.Focus()
                Else
                    MessageBox.Show("No retur tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtNoFaktur.Text = ""
                    TglFaktur.Value = Now.Date
                    TxtCustomer.Text = ""
                    TxtNilai.Text = "0"
                    TxtSisa.Text = "0"
                    SisaNian = 0
                End If
            End Using
        End If
        'end ifunc

        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Enter commits the current entry. Required boxes are checked first, then duplicates, then the
    ''' amount rules for the document type.
    ''' </summary>
    Private Sub TxtBayar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBayar.KeyPress
        If e.KeyChar = Chr(13) Then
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

            ' A number may be staged only once. The first column is compared without regard to
            ' case.
            For i As Integer = 0 To LFaktur.Items.Count - 1
                If TxtNoFaktur.Text.Trim.ToUpper = LFaktur.Items(i).Text.ToUpper Then
                    MessageBox.Show("No Faktur sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtNoFaktur.Focus()
                    Exit Sub
                End If
            Next i

            If Mid(TxtNoFaktur.Text, 7, 2) <> "RJ" Then
                ' For an invoice, the payment may not exceed SisaNian and must be positive. A Sisa
                ' still above zero (already reduced by discounts and payment in HitungAll) asks
                ' the user to confirm a partial payment.
                If ChangeDotToNothing(TxtBayar.Text) > SisaNian Then
                    MessageBox.Show("Jumlah bayar anda tidak boleh lebih dari nilai piutang . . ! !", "Perhatian")
                    TxtBayar.Focus()
                    Exit Sub
                End If
                If ChangeDotToNothing(TxtBayar.Text) <= 0 Then
                    MessageBox.Show("Jumlah bayar anda tidak boleh <= 0 . . ! !", "Perhatian")
                    TxtBayar.Focus()
                    Exit Sub
                End If
                If ChangeDotToNothing(TxtSisa.Text) > 0 Then
                    Dim Jawab As String = MessageBox.Show("Jumlah bayar anda kurang dari nilai piutang, lanjut . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If Jawab = vbNo Then
                        TxtBayar.Focus()
                        Exit Sub
                    End If
                End If
            Else
                ' For a return, the payment must be negative and exactly equal to the negated
                ' return value, so a return is always taken whole.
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
            'end ifunc

            Lv = LFaktur.Items.Add(TxtNoFaktur.Text.ToUpper)
            ' Column order is 0 number, 1 date, 2 customer, 3 nilai, 4 percent, 5 discount amount,
            ' 6 nominal discount, 7 sisa, 8 bayar, 9 PPN flag. HitungAll and LFaktur_DoubleClick
            ' read columns by these indexes.
            Lv.SubItems.Add(Format(TglFaktur.Value, "yyyy-MM-dd"))
            Lv.SubItems.Add(TxtCustomer.Text.ToUpper)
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

            ' Recomputes before the boxes reset, so TxtTPiutang already includes the new row.
            Call HitungAll()

            TxtNoFaktur.Text = ""
            TglFaktur.Value = Now.Date
            TxtCustomer.Text = ""
            TxtNilai.Text = "0"
            TxtPDiskon.Text = "0"
            TxtNDiskon.Text = "0"
            TxtNominal.Text = "0"
            TxtSisa.Text = "0"
            TxtBayar.Text = "0"
            ChkPPN.Checked = False

            ' Yes returns to the number box for another invoice. No moves on to the payment-method
            ' entry.
            Tanya = MessageBox.Show("Input faktur lain . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Tanya = vbYes Then
                TxtNoFaktur.Focus()
            Else
                CmbCB.Focus()
            End If
            'end ifunc
        End If

        ' Runs for every key, after the Enter handling. Any key other than a digit or backspace is
        ' swallowed, including Enter and the minus sign, so a negative return payment only ever
        ' comes from the lookup.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If
    End Sub
#End Region

#Region "HITUNG"
    ''' <summary>
    ''' Discount amount = percent / 100 × nilai. Sisa = nilai − bayar − discount amount − nominal
    ''' discount. For example, nilai 1,000,000 at 10% with nominal 50,000 and bayar 600,000 gives a
    ''' discount of 100,000 and a sisa of 250,000.
    ''' </summary>
    Private Sub HitungAll()
        TxtNDiskon.Text = Format(ChangeDotToNothing(TxtPDiskon.Text) / 100 * ChangeDotToNothing(TxtNilai.Text), "N0")
        TxtSisa.Text = Format((ChangeDotToNothing(TxtNilai.Text) - ChangeDotToNothing(TxtBayar.Text)) - ChangeDotToNothing(TxtNDiskon.Text) - ChangeDotToNothing(TxtNominal.Text), "N0")

        'total piutang
        Dim TPiutang As Double = 0
        ' The receivable total sums the bayar column (8) of staged rows only, not the entry still
        ' in the boxes.
        For i As Integer = 0 To LFaktur.Items.Count - 1
            TPiutang += ChangeDotToNothing(LFaktur.Items(i).SubItems(8).Text)
        Next
        TxtTPiutang.Text = Format(TPiutang, "N0")
        'total bayar
        Dim TBayar As Double = 0
        ' The payment total sums the amount column (2) of the staged payment methods.
        For i As Integer = 0 To LPembayaran.Items.Count - 1
            TBayar += ChangeDotToNothing(LPembayaran.Items(i).SubItems(2).Text)
        Next
        TxtTBayar.Text = Format(TBayar, "N0")
    End Sub

    ''' <summary>
    ''' A blank percent becomes "0" before recomputing. The nominal and payment boxes below follow
    ''' the same rule.
    ''' </summary>
    Private Sub TxtPDiskon_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPDiskon.Leave
        If TxtPDiskon.Text.Trim.Length = 0 Then
            TxtPDiskon.Text = "0"
        End If
        Call HitungAll()

    End Sub

    Private Sub TxtNominal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNominal.Leave
        If TxtNominal.Text.Trim.Length = 0 Then
            TxtNominal.Text = "0"
        End If
        Call HitungAll()
    End Sub

    Private Sub TxtBayar_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBayar.Leave
        If TxtBayar.Text.Trim.Length = 0 Then
            TxtBayar.Text = "0"
        End If
    End Sub


    ''' <summary>
    ''' Changing the percent clears the payment, which reruns HitungAll through
    ''' TxtBayar_TextChanged. LblBayar then shows nilai minus both discounts as the suggested
    ''' payment. For example, 1,000,000 at 10% with a nominal of 50,000 shows 850,000.
    ''' </summary>
    Private Sub TxtPDiskon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPDiskon.TextChanged
        Call HitungAll()
        TxtBayar.Text = "0"
        LblBayar.Text = Format((ChangeDotToNothing(TxtNilai.Text) - ChangeDotToNothing(TxtBayar.Text)) - ChangeDotToNothing(TxtNDiskon.Text) - ChangeDotToNothing(TxtNominal.Text), "N0")
    End Sub

    ''' <summary>
    ''' The discount amount depends only on the percent and nilai, so the label is already correct
    ''' before HitungAll runs at the end.
    ''' </summary>
    Private Sub TxtNominal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNominal.TextChanged
        TxtBayar.Text = "0"
        LblBayar.Text = Format((ChangeDotToNothing(TxtNilai.Text) - ChangeDotToNothing(TxtBayar.Text)) - ChangeDotToNothing(TxtNDiskon.Text) - ChangeDotToNothing(TxtNominal.Text), "N0")
        Call HitungAll()
    End Sub

    ''' <summary>
    ''' Keeps Sisa in step with every change to the payment, including changes made by code.
    ''' </summary>
    Private Sub TxtBayar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtBayar.TextChanged
        Call HitungAll()
    End Sub

#End Region

#Region "GRID PIUTANG"
    ''' <summary>
    ''' Enter in LPiutang is handled exactly like a double-click.
    ''' </summary>
    Private Sub LPiutang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LPiutang.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call LPiutang_DoubleClick(LPiutang, e)
        End If
    End Sub

    ''' <summary>
    ''' Moves the focused staged row back into the entry boxes for editing. Formatted columns are
    ''' stripped with ChangeDotToNothing where the box is edited as a number.
    ''' </summary>
    Private Sub LFaktur_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LFaktur.DoubleClick
        If LFaktur.Items.Count = 0 Then Exit Sub
        TxtNoFaktur.Text = LFaktur.FocusedItem.Text
        TglFaktur.Value = LFaktur.FocusedItem.SubItems(1).Text
        TxtCustomer.Text = LFaktur.FocusedItem.SubItems(2).Text.ToUpper
        TxtNilai.Text = LFaktur.FocusedItem.SubItems(3).Text
        TxtPDiskon.Text = ChangeDotToNothing(LFaktur.FocusedItem.SubItems(4).Text)
        TxtNDiskon.Text = LFaktur.FocusedItem.SubItems(5).Text
        TxtNominal.Text = ChangeDotToNothing(LFaktur.FocusedItem.SubItems(6).Text)
        TxtSisa.Text = LFaktur.FocusedItem.SubItems(7).Text
        ' Bayar is restored last because setting the percent and nominal above clears it through
        ' their TextChanged handlers.
        TxtBayar.Text = ChangeDotToNothing(LFaktur.FocusedItem.SubItems(8).Text)
        If LFaktur.FocusedItem.SubItems(9).Text.ToUpper = "Y" Then
            ChkPPN.Checked = True
        Else
            ChkPPN.Checked = False
        End If
        ' The row is removed so that re-adding it does not trip the duplicate check. HitungAll
        ' then drops it from the total.
        LFaktur.FocusedItem.Remove()
        Call HitungAll()
        TxtNoFaktur.Focus()
    End Sub
#End Region

#Region "PEMBAYARAN"
    ''' <summary>
    ''' Enter in the note box commits a payment-method row. Each method may be listed only once,
    ''' compared without regard to case.
    ''' </summary>
    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbCB.SelectedIndex = -1 Then
                MessageBox.Show("Cara bayar harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbCB.Focus()
                Exit Sub
            End If

            For i As Integer = 0 To LPembayaran.Items.Count - 1
                If CmbCB.Text.ToUpper = LPembayaran.Items(i).Text.ToUpper Then
                    MessageBox.Show("Cara bayar sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    CmbCB.Focus()
                    Exit Sub
                End If
            Next i

            ' Columns are 0 method, 1 date, 2 amount, 3 note, 4 charge with two decimals.
            ' HitungAll reads column 2.
            Lv = LPembayaran.Items.Add(CmbCB.Text.ToUpper)
            Lv.SubItems.Add(Format(TglBayar.Value, "yyyy-MM-dd"))
            Lv.SubItems.Add(Format(ChangeDotToNothing(TxtJumlah.Text), "N0"))
            Lv.SubItems.Add(TxtKet.Text.ToUpper)
            Lv.SubItems.Add(Format(ChangeDotToNothing(TxtCharge.Text), "N2"))

            Call HitungAll()

            CmbCB.SelectedIndex = -1
            TglBayar.Value = Now.Date
            TxtJumlah.Text = "0"
            TxtCharge.Text = "0"
            TxtKet.Text = ""

            ' Yes returns to the method box for another payment. No moves focus to the save
            ' button.
            Tanya = MessageBox.Show("Input cara bayar lain . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Tanya = vbYes Then
                CmbCB.Focus()
            Else
                BtnSimpan.Focus()
            End If
            'end ifunc
        End If
    End Sub

    ''' <summary>
    ''' A blank amount becomes "0".
    ''' </summary>
    Private Sub TxtJumlah_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJumlah.Leave
        If TxtJumlah.Text.Trim.Length = 0 Then
            TxtJumlah.Text = "0"
        End If
    End Sub
#End Region

End Class
