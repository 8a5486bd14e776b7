' Prints Bukti Pengeluaran Dana reports and fills the payment form from the database. The two
' print handlers build two matching filters: a SQL query that only checks whether any row matches,
' and a Crystal record selection formula that picks the report's rows. Both hand the result to the
' shared Print_Form viewer. Leave and TextChanged handlers look up a payment plan, a cancelled
' service and bank accounts by the typed text. KeyPress handlers move focus forward on Enter. Each
' database step is wrapped in OpenConn and CloseConn.
Imports System.Data.SqlClient

Partial Public Class Pengeluaran_Dana
    Inherits System.Windows.Forms.Form

    Private Sub BtnCetak1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak1.Click
        ' With the date filter on, the column search is optional, but a chosen column still needs
        ' a value. Without the date filter, both a column and a value are required.
        If ChkTgl.Checked = True Then
            If Tgl1.Value > Tgl2.Value Then
                MessageBox.Show("Periode pertama tidak boleh lebih dari periode kedua!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' A reversed range is not swapped: both pickers are reset to today and printing
                ' stops.
                Tgl1.Value = Now.Date
                Tgl2.Value = Now.Date
                Tgl1.Focus()
                Exit Sub
            Else
                If CmbKolom.SelectedIndex >= 0 Then
                    If TxtValue.Text.Trim.Length = 0 Then
                        MessageBox.Show("Value pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        TxtValue.Focus()
                        Exit Sub
                    End If
                End If
            End If
        Else
            If CmbKolom.SelectedIndex = -1 Then
                MessageBox.Show("Kolom pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbKolom.Focus()
                Exit Sub
            ElseIf TxtValue.Text.Trim.Length = 0 Then
                MessageBox.Show("Value pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtValue.Focus()
                Exit Sub
            End If
        End If

        Dim KolomTgl As String = ""
        If ChkTgl.Checked = True Then
            ' FindStringExact makes the date column come from an actual list item, so free text
            ' typed into CmbTgl that matches no item is rejected.
            Dim IdxTgl As Integer = CmbTgl.FindStringExact(CmbTgl.Text)
            If IdxTgl < 0 Then
                MessageBox.Show("Kolom tanggal harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbTgl.Focus()
                Exit Sub
            End If
            KolomTgl = CmbTgl.GetItemText(CmbTgl.Items(IdxTgl))
        End If

        Call OpenConn()
        ' The query takes only the top row, because it only decides between opening the report and
        ' showing "Data tidak ditemukan". The report's rows come from CRSF, which must carry the
        ' same conditions.
        SQL = "select top 1 kode_transaksi from Pengeluaran_dana where kode_perusahaan = '" & KodePerusahaan & "' "
        CRSF = "{Pengeluaran_dana.Kode_Perusahaan} = '" & KodePerusahaan & "' "
        If ChkTgl.Checked = True Then
            ' The range runs from 00:00:00 on the first day to 23:59:59 on the second, so choosing
            ' the same day twice covers that whole day. Crystal needs the same bounds as #...#
            ' date literals.
            SQL = SQL & "And " & KolomTgl & " between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
            CRSF = CRSF & "And {Pengeluaran_dana." & KolomTgl & "} >= #" & Format(Tgl1.Value, "yyyy/MM/dd 00:00:00") & "# and "
            CRSF = CRSF & "{Pengeluaran_dana." & KolomTgl & "} <= #" & Format(Tgl2.Value, "yyyy/MM/dd 23:59:59") & "# "
        End If
        If CmbKolom.SelectedIndex >= 0 And TxtValue.Text.Trim.Length <> 0 Then
            Dim KolomCari As String = CmbKolom.GetItemText(CmbKolom.Items(CmbKolom.SelectedIndex))
            ' SQL LIKE uses % as its wildcard and the Crystal formula uses *, so the value is
            ' wrapped differently in each. Single quotes are doubled in both.
            SQL = SQL & "And " & KolomCari & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
            CRSF = CRSF & "And {Pengeluaran_dana." & KolomCari & "} like '*" & Replace(TxtValue.Text, "'", "''") & "*'"
        End If
        ' The code expects Binding to return a DataSet with a table named MyTable.
        Dim Ds As DataSet = Binding(SQL, False)
        Try
            If Ds.Tables("MyTable").Rows.Count <> 0 Then
                Dim Rpt As New Pengeluaran_Dana_Daftar
                With Print_Form
                    Rpt.SetDataSource(Ds)
                    Rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    Rpt.RecordSelectionFormula = CRSF
                    Rpt.SummaryInfo.ReportTitle = ""
                    ' Print_Form is reused between prints, so the title suffix is added only if it
                    ' is not there yet.
                    If Not .Text.Contains(" | Bukti Pengeluaran Dana ") Then .Text = .Text & " | Bukti Pengeluaran Dana "
                    ' The old report is kept until the new one is set as the source, and only then
                    ' disposed, so the viewer never holds a disposed report.
                    Dim ReportLama As Object = .CrystalReportViewer1.ReportSource
                    .CrystalReportViewer1.ReportSource = Rpt
                    If TypeOf ReportLama Is IDisposable Then DirectCast(ReportLama, IDisposable).Dispose()
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            Else
                MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Finally
            ' The DataSet is disposed whether or not a report was shown.
            If Not Ds Is Nothing Then Ds.Dispose()
        End Try
        Call CloseConn()
        Print_Form.Focus()
    End Sub

    Private Sub BtnCetak2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak2.Click
        If Lv1.Items.Count = 0 Then
            MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            BtnCari.Focus()
            Exit Sub
        Else
            Dim I As Integer
            ' x1 stays True until the first checked item is written, so only later items get a
            ' leading comma.
            Dim x1 As Boolean = True
            Dim PRF As String
            Dim PRF1 As String = "["
            Dim PRF2 As String = "("

            PRF = ""
            ' PRF gets one character per row, 1 if checked and 0 if not. With rows A, B, C and
            ' only A and C checked, PRF is "101", PRF1 is "['A','C']" and PRF2 is "('A','C')".
            For I = 0 To Lv1.Items.Count - 1
                If Lv1.Items(I).Checked = True Then
                    PRF = PRF & "1"
                    If x1 = True Then
                        PRF1 = PRF1 & "'" & Lv1.Items(I).Text & "'"
                        PRF2 = PRF2 & "'" & Lv1.Items(I).Text & "'"
                        x1 = False
                    Else
                        PRF1 = PRF1 & ",'" & Lv1.Items(I).Text & "'"
                        PRF2 = PRF2 & ",'" & Lv1.Items(I).Text & "'"
                    End If
                Else
                    PRF = PRF & "0"
                End If
            Next
            PRF1 = PRF1 & "]"
            ' PRF1 is an array in Crystal syntax and PRF2 is a SQL IN list, so the same keys serve
            ' both filters.
            PRF2 = PRF2 & ")"

            Call OpenConn()
            SQL = "select top 1 kode_transaksi from Pengeluaran_dana where kode_perusahaan = '" & KodePerusahaan & "' "
            ' If nothing is checked, PRF has no 1 and no key filter is added, so every transaction
            ' of the company is printed.
            If InStr(PRF, "1", CompareMethod.Text) <> 0 Then
                SQL = SQL & "and kode_transaksi in " & PRF2
            End If
            CRSF = "{Pengeluaran_dana.Kode_Perusahaan} = '" & KodePerusahaan & "' "
            If Lv1.Items.Count <> 0 Then
                If InStr(PRF, "1", CompareMethod.Text) <> 0 Then
                    CRSF = CRSF & "And {Pengeluaran_dana.Kode_transaksi} in " & PRF1
                End If
            End If
            ' The steps from here on match BtnCetak1 and must stay in step with it.
            Dim Ds As DataSet = Binding(SQL, False)
            Try
                If Ds.Tables("MyTable").Rows.Count <> 0 Then
                    Dim Rpt As New Pengeluaran_Dana_Daftar
                    With Print_Form
                        Rpt.SetDataSource(Ds)
                        Rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                        Rpt.RecordSelectionFormula = CRSF
                        Rpt.SummaryInfo.ReportTitle = ""
                        If Not .Text.Contains(" | Bukti Pengeluaran Dana ") Then .Text = .Text & " | Bukti Pengeluaran Dana "
                        Dim ReportLama As Object = .CrystalReportViewer1.ReportSource
                        .CrystalReportViewer1.ReportSource = Rpt
                        If TypeOf ReportLama Is IDisposable Then DirectCast(ReportLama, IDisposable).Dispose()
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()
                    End With
                Else
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Finally
                If Not Ds Is Nothing Then Ds.Dispose()
            End Try
            Call CloseConn()
            Print_Form.Focus()
        End If
    End Sub

    Private Sub TxtKdPP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdPP.KeyPress
        If e.KeyChar = Chr(13) Then TxtRek.Focus()
    End Sub
    Private Sub TxtKdPP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdPP.Leave
        ' Nothing is loaded for an empty code or while the form is in update mode, so an edited
        ' record's lines are not reloaded.
        If TxtKdPP.Text.Trim.Length = 0 Then Exit Sub
        If BtnSimpan.Text = "&Update" Then Exit Sub
        Call OpenConn()
        Dim Total As Double = 0
        ' The list is cleared before the query so rows from an earlier plan do not add to the new
        ' total.
        LvPP.Items.Clear()

        SQL = "Select a.no_faktur,a.tgl_faktur,a.tgl_jt,a.nilai_faktur,a.kode_supplier,b.nama,b.nama_bank,b.no_rek,b.nama_rek,b.kode_account_hutang "
        SQL = SQL & "from pelunasan_pembelian_rencana as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_supplier = b.kode_supplier "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.kode_pp = '" & Replace(TxtKdPP.Text, "'", "''") & "'"
        Dim RS As SqlDataReader = Open(SQL, False)
        Try
            ' The first row is read on its own because it fills the header fields: bank account,
            ' debit account and supplier. The loop below only adds the remaining invoice rows.
            If RS.Read Then
                ' When this text changes, TxtRek_TextChanged runs and shows the account list.
                TxtRek.Text = RS("nama_bank") & " | " & RS("no_rek") & " | " & RS("nama_rek")

                For i As Integer = 0 To CmbDebit.Items.Count - 1
                    ' Each CmbDebit item is expected as "account code | description". The part
                    ' before the first | is compared with the supplier's payable account, and the
                    ' first match is selected.
                    xSplit = CmbDebit.Items(i).Split("|")
                    If RS("kode_account_hutang") = xSplit(0).Trim Then
                        CmbDebit.SelectedIndex = i
                        Exit For
                    End If
                Next

                ' The form is widened to show the invoice group GB. The not-found branch returns
                ' it to 686.
                Width = 1097 : TxtSupp.Text = RS("nama") & " | " & RS("kode_supplier")
                Lv = LvPP.Items.Add(RS("no_faktur"))
                Lv.SubItems.Add(Format(RS("tgl_faktur"), "yyyy-MM-dd"))
                If IsDBNull(RS("tgl_jt")) Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(RS("tgl_jt"), "yyyy-MM-dd"))
                End If
                Lv.SubItems.Add(Format(RS("nilai_faktur"), "N2"))
                ' Total adds the raw amounts, not the N2 text shown in the list, so thousand
                ' separators do not affect the sum.
                Total = Total + RS("nilai_faktur")

                While RS.Read
                    Lv = LvPP.Items.Add(RS("no_faktur"))
                    Lv.SubItems.Add(Format(RS("tgl_faktur"), "yyyy-MM-dd"))
                    If IsDBNull(RS("tgl_jt")) Then
                        Lv.SubItems.Add("")
                    Else
                        Lv.SubItems.Add(Format(RS("tgl_jt"), "yyyy-MM-dd"))
                    End If
                    Lv.SubItems.Add(Format(RS("nilai_faktur"), "N2"))
                    Total = Total + RS("nilai_faktur")
                End While
                ' TxtTotal shows the formatted total, while TxtJlh gets the plain number.
                GB.Visible = True : TxtTotal.Text = Format(Total, "N2") : TxtJlh.Text = Total
            Else
                Width = 686
                MessageBox.Show("Kode payment plan tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtSupp.Text = "" : LvPP.Items.Clear() : TxtKdPP.Text = ""
                ' Total is still 0 here, so the total box shows 0.00.
                TxtKdPP.Focus() : GB.Visible = False : TxtTotal.Text = Format(Total, "N2")
            End If
        Finally
            If Not RS Is Nothing Then RS.Dispose()
        End Try
        Call CloseConn()
    End Sub
    Private Sub CmbStatus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbStatus.KeyPress
        If e.KeyChar = Chr(13) Then TxtNoService.Focus()
    End Sub
    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbProyek.KeyPress
        If e.KeyChar = Chr(13) Then TxtKet.Focus()
    End Sub
    Private Sub TxtNoService_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoService.KeyPress
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()
    End Sub
    Private Sub TxtNoService_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoService.Leave
        If TxtNoService.Text.Trim.Length = 0 Then
            TxtNama.Text = ""
        Else
            Call OpenConn()
            ' isnull turns a NULL batal into an empty string, so the comparison with "Y" below
            ' needs no DBNull check.
            SQL = "Select a.no_faktur,b.nama,isnull(a.batal,'') as batal "
            SQL = SQL & "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.kode_kategori = b.kode_kategori and a.kode_customer = b.kode_customer "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & Replace(TxtNoService.Text, "'", "''") & "'"
            Dim RS As SqlDataReader = Open(SQL, False)
            Try
                If RS.Read Then
                    TxtNama.Text = RS("nama")

                    ' Only a service marked batal = Y is accepted. Any other value clears both
                    ' fields, just as an unknown number does.
                    If RS("batal") <> "Y" Then
                        MessageBox.Show("Service dengan nomor : " & TxtNoService.Text & " belum dibatalkan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        TxtNama.Text = "" : TxtNoService.Text = ""
                    End If
                Else
                    MessageBox.Show("Nomor faktur service tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtNama.Text = "" : TxtNoService.Text = ""
                End If
            Finally
                If Not RS Is Nothing Then RS.Dispose()
            End Try
            Call CloseConn()
        End If
    End Sub

    Private Sub TxtRek_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRek.TextChanged
        If TxtRek.Text.Trim.Length = 0 Then
            LvRek.Visible = False
        Else
            LvRek.Visible = True
            Call OpenConn()
            Dim RS As SqlDataReader
            Dim Lv As New ListViewItem
            LvRek.Items.Clear()

            ' Each change of the text runs a new prefix search on the account name. The search
            ' returns at most 30 rows, ordered by bank, name and number.
            SQL = "select top 30 * from rekening where kode_perusahaan = '" & KodePerusahaan & "' and nama_rekening like '" & Replace(TxtRek.Text, "'", "''") & "%' order by bank,nama_rekening,no_rekening"
            RS = Open(SQL, False)
            Try
                While RS.Read
                    Lv = LvRek.Items.Add(RS("nama_rekening"))
                    Lv.SubItems.Add(RS("no_rekening"))
                    Lv.SubItems.Add(RS("bank"))
                End While
            Finally
                If Not RS Is Nothing Then RS.Dispose()
            End Try
            Call CloseConn()
        End If
    End Sub
    Private Sub LvRek_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvRek.DoubleClick
        If LvRek.FocusedItem Is Nothing Then Exit Sub
        ' The account is written as "name | number | bank" from the focused row's text and its
        ' first two subitems.
        Dim SRek As String = LvRek.FocusedItem.Text & " | " & LvRek.FocusedItem.SubItems(1).Text & " | " & LvRek.FocusedItem.SubItems(2).Text

        ' Setting the text raises TxtRek_TextChanged, which makes LvRek visible again. That is why
        ' the list is hidden only after this line.
        TxtRek.Text = SRek
        ' ByPass is True only while the list is hidden and focus moves to CmbDebit, and it is
        ' cleared right after.
        ByPass = True
        LvRek.Visible = False
        CmbDebit.Focus()
        ByPass = False
    End Sub
    Private Sub LvRek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LvRek.KeyDown
        If e.KeyCode = Keys.Return Then
            ' Enter on the list reuses the double-click handler, so both ways of picking an
            ' account behave the same.
            Call LvRek_DoubleClick(LvRek, e)
        End If
    End Sub
End Class
