''' <summary>
''' Closes the payable or receivable balance for one chosen month and year, writing a running total
''' and an open-invoice count for each supplier or customer into saldo_hutang or saldo_piutang.
''' BtnProses_Click does all the work. It validates the three inputs and loads every supplier or
''' customer of the current KodePerusahaan. For each one it reads the previous period's saldo row,
''' adds the month's purchase or sales invoices, nets out the month's settlements, and then updates
''' or inserts the saldo row for the chosen period. The class fields carry the four running values
''' through that loop, and the load and key-press handlers only fill the pickers and move focus.
''' </summary>
Public Class Proses_Tutup_Saldo_Hutang_Piutang
    ''' <summary>
    ''' These hold the running values for one supplier or customer: the previous-period total and
    ''' this month's net movement. Ket holds the label used in the empty-list warning.
    ''' </summary>
    Dim StockBulanLalu, StockNow As Double, Ket As String
    ''' <summary>
    ''' These are the matching invoice counts; the stored inv is InvBulanLalu plus InvNow.
    ''' </summary>
    Dim InvBulanLalu, InvNow As Double

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal without ending it
    ''' early. Convert.ToString turns Nothing into an empty string, so a missing key still yields
    ''' valid text.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Convert.ToString(Value).Replace("'", "''")
    End Function

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub Proses_Tutup_Saldo_Hutang_Piutang_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Each time the form is activated the type picker takes focus, so keyboard entry always
        ' starts there.
        CmbHP.Focus()
    End Sub

    Private Sub Proses_Tutup_Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Items are cleared before being added so the pickers never hold duplicates. The selected
        ' index drives the rest of the form, not the text: index 0 means Hutang, and the month
        ' index plus one gives the month number.
        CmbHP.Items.Clear()
        CmbHP.Items.Add("Hutang")
        CmbHP.Items.Add("Piutang")

        CmbBulan.Items.Clear()
        CmbBulan.Items.Add("Januari")
        CmbBulan.Items.Add("Februari")
        CmbBulan.Items.Add("Maret")
        CmbBulan.Items.Add("April")
        CmbBulan.Items.Add("Mei")
        CmbBulan.Items.Add("Juni")
        CmbBulan.Items.Add("Juli")
        CmbBulan.Items.Add("Agustus")
        CmbBulan.Items.Add("September")
        CmbBulan.Items.Add("Oktober")
        CmbBulan.Items.Add("November")
        CmbBulan.Items.Add("Desember")

        TxtTahun.Text = ""
        LblStatus.Text = ""
        CmbHP.Focus()
    End Sub

    Private Sub CmbHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbHP.KeyPress
        ' Enter steps focus forward, so the form can be filled from the keyboard in the order
        ' type, month, year, button.
        If e.KeyChar = Chr(13) Then
            CmbBulan.Focus()
        End If
    End Sub

    Private Sub CmbBulan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbBulan.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtTahun.Focus()
        End If
    End Sub

    Private Sub TxtTahun_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTahun.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnProses.Focus()
        End If
        ' Only the digits 0 to 9 and backspace are accepted. Any other key, including the Enter
        ' that just moved focus, is replaced so it does not reach the text box.
        If (e.KeyChar < Chr(48) Or e.KeyChar > Chr(57)) And e.KeyChar <> vbBack Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub BtnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnProses.Click
        ' The three checks run in order and stop at the first failure, moving focus to the field
        ' at fault. The year must be exactly four characters after trimming and must be numeric.
        If CmbHP.SelectedIndex = -1 Then
            MessageBox.Show("Pilihan proses harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbHP.Focus()
            Exit Sub
        End If
        If CmbBulan.SelectedIndex = -1 Then
            MessageBox.Show("Bulan proses harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbBulan.Focus()
            Exit Sub
        End If
        If TxtTahun.Text.Trim.Length <> 4 OrElse Not IsNumeric(TxtTahun.Text) Then
            MessageBox.Show("Tahun harus diisi 4 digit . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtTahun.Focus()
            Exit Sub
        End If
        Dim Answer As String
        ' Nothing is read or written until the user answers Yes.
        Answer = MessageBox.Show("Proses tutup stock . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = vbNo Then Exit Sub
        Try
            OpenConn()
            ' Index 0 lists suppliers keyed by kode_supplier. Otherwise customers are keyed by the
            ' pair kode_kategori and kode_customer, and every later query and write for a customer
            ' uses both together.
            If CmbHP.SelectedIndex = 0 Then
                SQL = "select kode_supplier,nama from suppliers " & _
                      "where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by kode_supplier"
                Ket = "Hutang Supplier"
            Else
                SQL = "select kode_kategori,kode_customer,nama from customers " & _
                      "where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by nama"
                Ket = "Piutang Customer"
            End If
            ' Binding results are read through the table named MyTable. This Using block and the
            ' ones below dispose each DataSet once its values have been copied into the fields.
            Using DsData As DataSet = Binding(SQL, False)
                With DsData.Tables("MyTable")
                    ' With no parties the loop is skipped, but the completion message at the end
                    ' of the Try still shows.
                    If .Rows.Count = 0 Then
                        MessageBox.Show("Tidak ada data " & Ket & " yang dapat diproses . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        CmbHP.Focus()
                    Else
                        ' Maximum equals the row count and each pass adds one before any work, so
                        ' the bar is full on the last party. DoEvents lets the bar and label
                        ' repaint during the loop, and it also lets other window input be handled
                        ' meanwhile.
                        ProgressBar1.Minimum = 0
                        ProgressBar1.Maximum = .Rows.Count
                        ProgressBar1.Value = 0
                        For i As Integer = 0 To .Rows.Count - 1
                            Application.DoEvents()
                            ProgressBar1.Value += 1
                            If CmbHP.SelectedIndex = 0 Then
                                LblStatus.Text = "Proses Hutang : " & .Rows(i).Item("Nama") & " (" & .Rows(i).Item("Kode_Supplier") & ") - " & (i + 1) & " of " & .Rows.Count
                            Else
                                LblStatus.Text = "Proses Piutang : " & .Rows(i).Item("Nama") & " (" & .Rows(i).Item("Kode_Customer") & ") - " & (i + 1) & " of " & .Rows.Count
                            End If

                            '1. Cari stock/saldo bulan lalu * sejak bulan 0
                            StockBulanLalu = 0
                            ' All four values are reset for each party so nothing from the
                            ' previous supplier or customer carries into this one.
                            StockNow = 0
                            InvBulanLalu = 0
                            InvNow = 0
                            ' The previous saldo row is looked up by the period that
                            ' GetBulanMinSatu builds from the chosen month number and the year
                            ' text.
                            If CmbHP.SelectedIndex = 0 Then
                                SQL = "select total,inv from saldo_hutang "
                                SQL &= "where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                                SQL &= "kode_supplier = '" & SqlText(.Rows(i).Item("kode_supplier")) & "' and "
                                SQL &= "periode = '" & GetBulanMinSatu(CmbBulan.SelectedIndex + 1, TxtTahun.Text) & "'"
                            Else
                                SQL = "select total,inv from saldo_piutang "
                                SQL &= "where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                                SQL &= "kode_kategori = '" & SqlText(.Rows(i).Item("kode_kategori")) & "' and "
                                SQL &= "kode_customer = '" & SqlText(.Rows(i).Item("kode_customer")) & "' and "
                                SQL &= "periode = '" & GetBulanMinSatu(CmbBulan.SelectedIndex + 1, TxtTahun.Text) & "'"
                            End If
                            Using DsSaldoLalu As DataSet = Binding(SQL, False)
                                ' Only the first matching row is used. When no row exists, the
                                ' party starts from a zero total and a zero invoice count.
                                If DsSaldoLalu.Tables("MyTable").Rows.Count <> 0 Then
                                    StockBulanLalu = DsSaldoLalu.Tables("MyTable").Rows(0).Item("total")
                                    InvBulanLalu = DsSaldoLalu.Tables("MyTable").Rows(0).Item("inv")
                                Else
                                    StockBulanLalu = 0
                                    InvBulanLalu = 0
                                    Execute(SQL, False)
                                End If
                            End Using
                            ' The purchase or sales query is an aggregate without GROUP BY, so it
                            ' returns one row even in a month with no invoices, and ISNULL turns
                            ' the empty sum into 0.
                            If CmbHP.SelectedIndex = 0 Then
                                '2. Hutang
                                SQL = "Select ISNULL(Count(No_Faktur),0) as JlhInv,ISNULL(SUM(gtotal),0) as Total "
                                SQL &= "From Purchase "
                                SQL &= "Where Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                                SQL &= "month(tanggal) = '" & CmbBulan.SelectedIndex + 1 & "' " & _
                                             "and year(tanggal) = '" & TxtTahun.Text & "' and "
                                SQL &= "kode_supplier = '" & SqlText(.Rows(i)("kode_supplier")) & "'"
                                Using DsBeli As DataSet = Binding(SQL, False)
                                    If DsBeli.Tables("MyTable").Rows.Count <> 0 Then
                                        StockNow += DsBeli.Tables("MyTable").Rows(0).Item("total")
                                        InvNow += DsBeli.Tables("MyTable").Rows(0).Item("jlhinv")
                                    End If
                                End Using
                                'Cari yang sudah dilunasi per invoice (Kurangi dg invoicenya)
                                'Hutang yang lain, bisa nota beli yang memakai uang muka, karena dipotong uang muka
                                SQL = "Select a.No_Pelunasan,b.no_faktur_beli,"
                                ' Rows are grouped by settlement and invoice, so each row is one
                                ' invoice inside one settlement, and an invoice settled twice in
                                ' the month appears twice. Each row's total sums ndiskon,
                                ' disc_nominal and bayar.
                                SQL &= "ISNULL(sum(b.ndiskon + b.disc_nominal + b.bayar),0) as total "
                                SQL &= "From Pelunasan_pembelian as a inner join pelunasan_pembelian_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                                SQL &= "a.no_pelunasan = b.no_pelunasan "
                                SQL &= "Where a.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                                SQL &= "month(a.tanggal) = '" & CmbBulan.SelectedIndex + 1 & "' " & _
                                             "and year(a.tanggal) = '" & TxtTahun.Text & "' and "
                                SQL &= "b.kode_supplier = '" & SqlText(.Rows(i)("kode_supplier")) & "' "
                                SQL &= "group by a.no_pelunasan,b.no_faktur_beli"
                                Using DsLunasBeli As DataSet = Binding(SQL, False)
                                    If DsLunasBeli.Tables("MyTable").Rows.Count <> 0 Then
                                        For j As Integer = 0 To DsLunasBeli.Tables("MyTable").Rows.Count - 1
                                            ' Mid is 1-based, so this reads the 7th and 8th
                                            ' characters of the invoice number. When they are PI,
                                            ' the amount is subtracted from the month's movement
                                            ' and one invoice is counted as closed; any other code
                                            ' adds the amount. Example: purchases of 500 in 1
                                            ' invoice plus one PI row of 300 give StockNow 200 and
                                            ' InvNow 0.
                                            If Mid(DsLunasBeli.Tables("MyTable").Rows(j).Item("no_faktur_beli"), 7, 2) = "PI" Then
                                                StockNow -= DsLunasBeli.Tables("MyTable").Rows(j).Item("total")
                                                InvNow -= 1
                                            Else
                                                StockNow += DsLunasBeli.Tables("MyTable").Rows(j).Item("total")
                                            End If
                                        Next
                                    End If
                                End Using
                            Else
                                'Piutang
                                SQL = "Select ISNULL(Count(No_Faktur),0) as JlhInv,ISNULL(SUM(gtotal),0) as Total "
                                SQL &= "From Penjualan "
                                SQL &= "Where Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                                SQL &= "month(tanggal) = '" & CmbBulan.SelectedIndex + 1 & "' " & _
                                             "and year(tanggal) = '" & TxtTahun.Text & "' and "
                                ' A customer's sales are matched on both kode_kategori and
                                ' kode_customer, the same pair that keys its saldo_piutang row.
                                SQL &= "kode_kategori = '" & SqlText(.Rows(i).Item("kode_kategori")) & "' and " & _
                                       "kode_customer = '" & SqlText(.Rows(i).Item("kode_customer")) & "'"
                                Using DsJual As DataSet = Binding(SQL, False)
                                    If DsJual.Tables("MyTable").Rows.Count <> 0 Then
                                        StockNow += DsJual.Tables("MyTable").Rows(0).Item("total")
                                        InvNow += DsJual.Tables("MyTable").Rows(0).Item("jlhinv")
                                    End If
                                End Using
                                'Cari yang sudah dilunasi per invoice (Kurangi dg invoicenya)
                                SQL = "Select a.No_Pelunasan,b.no_faktur_jual,"
                                SQL &= "ISNULL(sum(b.ndiskon + b.disc_nominal + b.bayar),0) as total "
                                SQL &= "From Pelunasan_penjualan as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                                SQL &= "a.no_pelunasan = b.no_pelunasan "
                                SQL &= "Where a.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                                SQL &= "month(a.tanggal) = '" & CmbBulan.SelectedIndex + 1 & "' " & _
                                             "and year(a.tanggal) = '" & TxtTahun.Text & "' and "
                                SQL &= "b.kode_kategori = '" & SqlText(.Rows(i).Item("kode_kategori")) & "'" & _
                                       " and b.kode_customer = '" & SqlText(.Rows(i).Item("kode_customer")) & "' "
                                SQL &= "group by a.no_pelunasan,b.no_faktur_jual"
                                Using DsLunasJual As DataSet = Binding(SQL, False)
                                    If DsLunasJual.Tables("MyTable").Rows.Count <> 0 Then
                                        For j As Integer = 0 To DsLunasJual.Tables("MyTable").Rows.Count - 1
                                            ' The test is the reverse of the purchase side. Every
                                            ' invoice whose 7th and 8th characters are not RJ
                                            ' reduces the receivable and its count, and only RJ
                                            ' rows add their amount. Example: sales of 800 in 2
                                            ' invoices, with settlements of 300 on an ordinary
                                            ' invoice and 50 on an RJ one, give StockNow 550 and
                                            ' InvNow 1.
                                            If Mid(DsLunasJual.Tables("MyTable").Rows(j).Item("no_faktur_jual"), 7, 2) <> "RJ" Then
                                                StockNow -= DsLunasJual.Tables("MyTable").Rows(j).Item("total")
                                                InvNow -= 1
                                            Else
                                                StockNow += DsLunasJual.Tables("MyTable").Rows(j).Item("total")
                                            End If
                                        Next
                                    End If
                                End Using
                            End If
                            '4. Hitung total stock sekarang lalu update stock bulan ini
                            If StockNow <> 0 OrElse StockBulanLalu <> 0 Then
                                ' This block runs only when the month moved the balance or a
                                ' previous balance exists. A party with both at zero gets no row
                                ' for the period, even if its invoice count changed.
                                If CmbHP.SelectedIndex = 0 Then
                                    ' The period key is the four-digit year followed by a
                                    ' two-digit month. For March 2023, month index 2 becomes 3,
                                    ' Right("0" & 3, 2) gives 03, and the key is 202303; for
                                    ' November, Right("011", 2) gives 11.
                                    SQL = "select * from saldo_hutang where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and " & _
                                                                            "kode_supplier = '" & SqlText(.Rows(i)("kode_supplier")) & "' and " & _
                                                                            "Periode = '" & TxtTahun.Text & Microsoft.VisualBasic.Right("0" & (CmbBulan.SelectedIndex + 1), 2) & "'"
                                Else
                                    SQL = "select * from saldo_piutang where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and " & _
                                                                            "kode_kategori = '" & SqlText(.Rows(i).Item("kode_kategori")) & "' and " & _
                                                                            "kode_customer = '" & SqlText(.Rows(i).Item("kode_customer")) & "' and " & _
                                                                            "Periode = '" & TxtTahun.Text & Microsoft.VisualBasic.Right("0" & (CmbBulan.SelectedIndex + 1), 2) & "'"
                                End If
                                Using DsSaldo As DataSet = Binding(SQL, False)
                                    ' An existing row for the period is overwritten rather than
                                    ' added to. Closing the same month again therefore stores the
                                    ' same values, as long as the previous period and the month's
                                    ' documents are unchanged.
                                    If DsSaldo.Tables("MyTable").Rows.Count <> 0 Then
                                        'UPDATE 
                                        If CmbHP.SelectedIndex = 0 Then
                                            ' The stored total is the previous balance plus this
                                            ' month's net movement, passed through
                                            ' ChangeCommaToDot before it enters the SQL text; the
                                            ' invoice count is concatenated directly. Example: a
                                            ' previous 1000 with 2 invoices, plus a movement of
                                            ' 200 and 0 invoices, stores 1200 and 2.
                                            SQL = "update saldo_hutang set total = " & ChangeCommaToDot(StockBulanLalu + StockNow) & ", " & _
                                                  "inv = " & InvBulanLalu + InvNow & _
                                                  " where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and " & _
                                                  "kode_supplier = '" & SqlText(.Rows(i).Item("kode_supplier")) & "' and " & _
                                                  "Periode = '" & TxtTahun.Text & Microsoft.VisualBasic.Right("0" & (CmbBulan.SelectedIndex + 1), 2) & "'"
                                        Else
                                            SQL = "update saldo_piutang set total = " & ChangeCommaToDot(StockBulanLalu + StockNow) & ", " & _
                                                  "inv = " & InvBulanLalu + InvNow & _
                                                  " where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and " & _
                                                  "kode_kategori = '" & SqlText(.Rows(i).Item("kode_kategori")) & "' and " & _
                                                  "kode_customer = '" & SqlText(.Rows(i).Item("kode_customer")) & "' and " & _
                                                  "Periode = '" & TxtTahun.Text & Microsoft.VisualBasic.Right("0" & (CmbBulan.SelectedIndex + 1), 2) & "'"
                                        End If
                                        Execute(SQL, False)
                                    Else
                                        'INSERT BARU
                                        If CmbHP.SelectedIndex = 0 Then
                                            ' The insert writes the same key columns the update
                                            ' filters on, so the next run for this period finds
                                            ' the row and takes the update path.
                                            SQL = "Insert into saldo_hutang (kode_perusahaan,kode_supplier,Periode,total,inv) values(" & _
                                                                            "'" & SqlText(KodePerusahaan) & "'," & _
                                                                            "'" & SqlText(.Rows(i).Item("kode_supplier")) & "'," & _
                                                                            "'" & TxtTahun.Text & Microsoft.VisualBasic.Right("0" & (CmbBulan.SelectedIndex + 1), 2) & "'," & _
                                                                            ChangeCommaToDot(StockBulanLalu + StockNow) & ", " & InvBulanLalu + InvNow & ")"
                                        Else
                                            SQL = "Insert into saldo_piutang (kode_perusahaan,kode_kategori,kode_customer,Periode,total,inv) values(" & _
                                                                            "'" & SqlText(KodePerusahaan) & "'," & _
                                                                            "'" & SqlText(.Rows(i).Item("kode_kategori")) & "'," & _
                                                                            "'" & SqlText(.Rows(i).Item("kode_customer")) & "'," & _
                                                                            "'" & TxtTahun.Text & Microsoft.VisualBasic.Right("0" & (CmbBulan.SelectedIndex + 1), 2) & "'," & _
                                                                            ChangeCommaToDot(StockBulanLalu + StockNow) & "," & InvBulanLalu + InvNow & ")"
                                        End If
                                        Execute(SQL, False)
                                    End If
                                End Using
                            End If
                        Next
                    End If
                End With
            End Using
            ' Reached after every party is processed, or after the empty-list warning. The
            ' connection is closed before the completion message, and the status label and bar are
            ' then cleared.
            CloseConn()
            MessageBox.Show("Proses tutup saldo . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LblStatus.Text = ""
            ProgressBar1.Value = 0
        Catch ex As Exception
            ' On any failure the connection is closed. The log line carries the sender, the
            ' message and the SQL text last assigned, which is the statement being built or run
            ' when the error happened.
            CloseConn()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " " & SQL)
            MessageBox.Show(ex.Message)
        End Try
        ' Focus returns to the type picker after success, after the empty-list warning and after
        ' an error.
        CmbHP.Focus()
    End Sub
End Class
