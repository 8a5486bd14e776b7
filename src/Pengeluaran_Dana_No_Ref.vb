Imports System.Data
Imports System.Data.SqlClient
''' <summary>
''' Lists approved fund-spending records of the current company whose status is 2 or 3. It lets the
''' user set a reference number on the focused row and prints that row's spending voucher. Kosong
''' fills the list on load and on refresh, and BtnCari fills the same eight columns limited to a
''' range of authorization dates. Saving a reference writes it with status 3, prints the voucher
''' through Cetak, then changes the row's reference cell in place. Cetak runs while the caller holds
''' the connection from OpenConn, and both print paths take the transaction code from the focused
''' row.
''' </summary>
Public Class Pengeluaran_Dana_No_Ref
    ''' <summary>
    ''' Row being built by the two list-filling loops; it is reassigned for each record read.
    ''' </summary>
    Dim Lv As ListViewItem
    Private Sub Transaksi_Pengeluaran_Dana_Approval_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        Lv1.Focus()
    End Sub
    Private Sub Kosong()
        ' Column order matches the sub-items added below: code, date, project, description,
        ' reference, amount, debit account, cash/bank account. Other handlers read the description
        ' at index 3 and the reference at index 4.
        Lv1.Columns(0).Width = 110
        Lv1.Columns(1).Width = 80
        Lv1.Columns(2).Width = 80
        Lv1.Columns(3).Width = 350
        Lv1.Columns(4).Width = 160
        Lv1.Columns(5).Width = 110
        Lv1.Columns(6).Width = 200
        Lv1.Columns(7).Width = 200

        Call OpenConn()
        Lv1.Items.Clear()
        ' Joins accounts twice, once for the debit account and once for the cash/bank account,
        ' both within the same company. A record with either account missing from accounts is
        ' therefore left out.
        SQL = "Select a.*,b.keterangan as ket_debit,c.keterangan as ket_kas_bank "
        SQL = SQL & "from pengeluaran_dana as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.acc_debit = b.kode_account "
        SQL = SQL & "inner join accounts as c on a.kode_perusahaan = c.kode_perusahaan and "
        SQL = SQL & "a.acc_kas_bank = c.kode_account "
        ' Only approved records at status 2 or 3 appear, so a row stays listed after its reference
        ' is saved, because saving sets status 3.
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and status in ('2','3') and approval ='Y' "
        SQL = SQL & "order by a.tanggal,a.kode_transaksi"

        Using Bacas1 As SqlDataReader = Open(SQL, False)
            While Bacas1.Read
                Lv = Lv1.Items.Add(Bacas1("kode_transaksi"))
                Lv.SubItems.Add(Format(Bacas1("tanggal"), "dd-MMM-yy")) 'tanggal
                Lv.SubItems.Add(General_Class.CekNULL(Bacas1("kode_proyek")))
                Lv.SubItems.Add(Bacas1("keterangan")) 'keterangan
                Lv.SubItems.Add(General_Class.CekNULL(Bacas1("no_ref")))
                ' N2 gives two decimals with group separators, e.g. 1500000 shows as 1,500,000.00
                ' under an English culture.
                Lv.SubItems.Add(Format(Bacas1("jumlah"), "N2")) 'jumlah
                Lv.SubItems.Add(Bacas1("acc_debit") & " | " & Bacas1("ket_debit")) 'acc masuk
                Lv.SubItems.Add(Bacas1("acc_kas_bank") & " | " & Bacas1("ket_kas_bank")) 'acc masuk
            End While
        End Using
        Call CloseConn()

    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        Lv1.Focus()
    End Sub

    Private Sub InputNoReferensiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputNoReferensiToolStripMenuItem.Click
        Dim no_ref As String
        Dim ans As String
        ' A focused row is required because the prompt text and the update key both come from it.
        If Lv1.Items.Count = 0 OrElse Lv1.FocusedItem Is Nothing Then Exit Sub

        ' The default answer is the row's current reference in upper case, so an existing value
        ' can be edited.
        no_ref = InputBox("Input nomor referensi transaksi : " & vbCr & vbCr & _
                          "No Transaksi : " & Lv1.FocusedItem.Text & vbCr & "Tanggal : " & Lv1.FocusedItem.SubItems(1).Text & vbCr & _
                          "Ket : " & Lv1.FocusedItem.SubItems(3).Text, _
                          "Input Nomor Referensi Pengeluaran Dana", Lv1.FocusedItem.SubItems(4).Text.ToUpper)
        ' InputBox returns an empty string on Cancel, so Cancel and a blank entry both leave the
        ' record untouched.
        If no_ref.Trim.Length = 0 Then Exit Sub

        ' The limit counts trimmed characters: a 21-character entry is rejected, and its length is
        ' shown.
        If no_ref.Trim.Length > 20 Then
            MessageBox.Show("No ref maksimal 20 digit, yang anda input " & no_ref.Trim.Length & " digit.", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        ans = MessageBox.Show("Anda yakin akan update data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ans = vbNo Then Exit Sub

        Call OpenConn()
        ' The stored value is trimmed and upper-cased, with single quotes doubled so they stay
        ' inside the SQL string literal. Saving also moves the record to status 3.
        SQL = "Update Pengeluaran_Dana Set No_Ref = '" & no_ref.Trim.ToUpper.Replace("'", "''") & "',status = '3' "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_transaksi = '" & Lv1.FocusedItem.Text & "'"
        Call Execute(SQL, False)

        ' Printing comes before CloseConn, so Cetak runs while the connection is still open.
        Call Cetak()
        Call CloseConn()

        ' Only the visible cell is updated, not the whole list, so the list keeps its position.
        ' The cell matches the stored value because both apply Trim and ToUpper.
        Lv1.FocusedItem.SubItems(4).Text = no_ref.Trim.ToUpper
    End Sub
    Private Sub Cetak()
        Dim dsx As DataSet
        Dim rptdoc As Pengeluaran_Dana_Bukti_Blank

        ' This query only confirms that the transaction exists. The report takes its rows through
        ' the selection formula built next.
        SQL = "select top 1 kode_transaksi from Pengeluaran_dana where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "kode_transaksi = '" & Lv1.FocusedItem.Text & "'"

        CRSF = "{Pengeluaran_dana.Kode_Perusahaan} = '" & KodePerusahaan & "' and " & _
               "{Pengeluaran_dana.Kode_Transaksi} = '" & Lv1.FocusedItem.Text & "'"

        dsx = Binding(SQL, False)
        Try
            ' An empty result shows a not-found message instead of opening the viewer.
            If dsx.Tables("MyTable").Rows.Count <> 0 Then
                rptdoc = New Pengeluaran_Dana_Bukti_Blank
                With Print_Form
                    rptdoc.SetDataSource(dsx)
                    rptdoc.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    rptdoc.RecordSelectionFormula = CRSF
                    rptdoc.SummaryInfo.ReportTitle = ""
                    ' The title suffix is added only once, so repeated prints don't stack it.
                    If Not .Text.Contains(" | Bukti Pengeluaran Dana ") Then .Text = .Text & " | Bukti Pengeluaran Dana "
                    ' The old report is disposed only after the viewer points at the new one, so
                    ' the viewer never holds a disposed source.
                    Dim ReportLama As Object = .CrystalReportViewer1.ReportSource
                    .CrystalReportViewer1.ReportSource = rptdoc
                    If TypeOf ReportLama Is IDisposable Then DirectCast(ReportLama, IDisposable).Dispose()
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            Else
                MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Finally
            ' Runs on both branches and releases the DataSet even if setting up the report throws.
            If dsx IsNot Nothing Then dsx.Dispose()
        End Try
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' Enter moves from the start date to the end date, then on to the search button.
        If e.KeyChar = Chr(13) Then Tgl2.Focus()
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then BtnCari.Focus()
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        Call OpenConn()
        Lv1.Items.Clear()
        SQL = "Select a.*,b.keterangan as ket_debit,c.keterangan as ket_kas_bank "
        SQL = SQL & "from pengeluaran_dana as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.acc_debit = b.kode_account "
        SQL = SQL & "inner join accounts as c on a.kode_perusahaan = c.kode_perusahaan and "
        SQL = SQL & "a.acc_kas_bank = c.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and status in ('2','3') and approval ='Y' and "
        ' The range covers whole days: the start date is set to midnight and the end date to
        ' 23:59:59, so records authorized at any time on either day are included. The list is
        ' still ordered by transaction date.
        SQL = SQL & "tgl_otorisasi between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
        SQL = SQL & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
        SQL = SQL & "order by a.tanggal,a.kode_transaksi"

        Using Bacas1 As SqlDataReader = Open(SQL, False)
            While Bacas1.Read
                Lv = Lv1.Items.Add(Bacas1("kode_transaksi"))
                Lv.SubItems.Add(Format(Bacas1("tanggal"), "dd-MMM-yy")) 'tanggal
                Lv.SubItems.Add(General_Class.CekNULL(Bacas1("kode_proyek")))
                Lv.SubItems.Add(Bacas1("keterangan")) 'keterangan
                Lv.SubItems.Add(General_Class.CekNULL(Bacas1("no_ref")))
                Lv.SubItems.Add(Format(Bacas1("jumlah"), "N2")) 'jumlah
                Lv.SubItems.Add(Bacas1("acc_debit") & " | " & Bacas1("ket_debit")) 'acc masuk
                Lv.SubItems.Add(Bacas1("acc_kas_bank") & " | " & Bacas1("ket_kas_bank")) 'acc masuk
            End While
        End Using
        Call CloseConn()
    End Sub

    Private Sub CetakUlangBuktiPengeluaranToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakUlangBuktiPengeluaranToolStripMenuItem.Click
        If Lv1.Items.Count = 0 OrElse Lv1.FocusedItem Is Nothing Then Exit Sub
        ' Reprinting needs a reference on the row, and this is checked from the list cell rather
        ' than the database.
        If Lv1.FocusedItem.SubItems(4).Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor referensi belum diinput . .  ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Call OpenConn()
        Call Cetak()
        Call CloseConn()
    End Sub
End Class
