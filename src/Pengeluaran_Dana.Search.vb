' Lists and prints records from the pengeluaran_dana table for the current KodePerusahaan, each
' joined twice to accounts so the debit and cash/bank account codes show with their descriptions.
' BtnTampil_Click loads the rows that are still open, and BtnCari_Click builds a filtered query
' from an optional date range and an optional column LIKE match. Both fill Lv1 with the same cell
' layout and row colouring. BtnCetak_Click repeats the search checks, limits the set to ticked
' rows when any are ticked, and sends a matching SQL query and record selection formula to a
' report shown in Print_Form. KolomTerdaftar admits only column names listed in a combo box, and
' the Enter-key handlers move focus along the filter controls until TxtValue starts the search.
Imports System.Data.SqlClient

Partial Public Class Pengeluaran_Dana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads every row for the company whose status is below 4 and whose approval is not 'T',
    ''' sorted by date and then by transaction code, replacing whatever Lv1 showed before.
    ''' </summary>
    Private Sub BtnTampil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTampil.Click
        Call OpenConn()
        Lv1.Items.Clear()

        SQL = "Select a.*,b.keterangan as ket_debit,c.keterangan as ket_kas_bank "
        SQL = SQL + "from pengeluaran_dana as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL + "a.acc_debit = b.kode_account "
        SQL = SQL + "inner join accounts as c on a.kode_perusahaan = c.kode_perusahaan and "
        SQL = SQL + "a.acc_kas_bank = c.kode_account "
        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.status < 4 and "
        SQL = SQL + "(approval is null or approval <> 'T') "
        SQL = SQL + "order by a.tanggal,a.kode_transaksi"

        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                ' The cells below must keep the order of Lv1's columns, and BtnCari_Click builds
                ' rows the same way, so a change to one list must be made in both places.
                Lv = Lv1.Items.Add(DR.Item("kode_transaksi"))
                Lv.SubItems.Add(Format(DR.Item("tanggal"), "dd-MMM-yy"))
                Lv.SubItems.Add(DR.Item("keterangan"))
                Lv.SubItems.Add(DR.Item("rekening_tujuan"))
                Lv.SubItems.Add(DR.Item("acc_debit") & " | " & DR.Item("ket_debit"))
                Lv.SubItems.Add(DR.Item("acc_kas_bank") & " | " & DR.Item("ket_kas_bank"))
                Lv.SubItems.Add(Format(DR.Item("jumlah"), "N2"))
                Lv.SubItems.Add(CekStatusPengeluaranDana(DR.Item("status")))
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("approval")))
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("kode_otorisasi")))
                ' A null authorisation date becomes an empty cell rather than being skipped, so
                ' the cells after it stay under their own columns.
                If IsDBNull(DR.Item("tgl_otorisasi")) Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(DR.Item("tgl_otorisasi"), "dd-MMM-yy"))
                End If
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("ID_Otorisasi")))
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("no_ref")))
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("kode_voucher")))

                Lv.SubItems.Add(DR.Item("jenis"))
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("kode_proyek")))
                ' The colour is chosen from the status value, and a status outside 1 to 4 leaves
                ' the default background.
                Select Case DR.Item("status")
                    Case "1"
                        Lv.BackColor = Color.Aqua
                    Case "2"
                        Lv.BackColor = Color.Chocolate
                    Case "3"
                        Lv.BackColor = Color.Orange
                    Case "4"
                        Lv.BackColor = Color.Green
                End Select

                ' This check runs after the status colour, so an approval of 'T' turns the row red
                ' whatever its status was.
                If General_Class.CekNULL(DR.Item("approval")) = "T" Then
                    Lv.BackColor = Color.Red
                End If

            Loop
        End Using
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' The date combo and both pickers are usable only while the date filter is ticked, and
    ''' ChkTgl_KeyPress uses this enabled state to decide where focus goes next.
    ''' </summary>
    Private Sub ChkTgl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkTgl.CheckedChanged
        If ChkTgl.Checked = True Then
            CmbTgl.Enabled = True
            Tgl1.Enabled = True
            Tgl2.Enabled = True
        Else
            CmbTgl.Enabled = False
            Tgl1.Enabled = False
            Tgl2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enter moves through the filters in order: ChkTgl, then CmbTgl, Tgl1 and Tgl2 when dates are
    ''' on, then CmbKolom, TxtValue and the search itself.
    ''' </summary>
    Private Sub ChkTgl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbTgl.Enabled Then
                CmbTgl.Focus()
            Else
                CmbKolom.Focus()
            End If
        End If
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' With the date filter ticked, the column filter is optional, but a chosen column still needs
    ''' a value. With it unticked, both a column and a value are required, so a search always has at
    ''' least one condition.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If ChkTgl.Checked Then
            ' An inverted range resets both pickers to today and stops, so the query never gets a
            ' BETWEEN with its bounds reversed.
            If Tgl1.Value > Tgl2.Value Then
                MessageBox.Show("Periode pertama tidak boleh lebih dari periode kedua!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Tgl1.Value = Now.Date
                Tgl2.Value = Now.Date
                Tgl1.Focus()
                Exit Sub
            End If
            If CmbKolom.SelectedIndex >= 0 Then
                If TxtValue.Text.Trim.Length = 0 Then
                    MessageBox.Show("Value pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtValue.Focus()
                    Exit Sub
                End If
            End If
        Else
            If CmbKolom.SelectedIndex = -1 Then
                MessageBox.Show("Kolom pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKolom.Focus()
                Exit Sub
            End If
            If TxtValue.Text.Trim.Length = 0 Then
                MessageBox.Show("Value pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtValue.Focus()
                Exit Sub
            End If
        End If

        Dim KolomTgl As String = Nothing
        Dim KolomCari As String = Nothing
        If ChkTgl.Checked Then
            ' Column names are joined straight into the SQL, so only text that matches an entry in
            ' the combo list is accepted here.
            KolomTgl = KolomTerdaftar(CmbTgl)
            If KolomTgl Is Nothing Then
                MessageBox.Show("Kolom tanggal tidak dikenal . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbTgl.Focus()
                Exit Sub
            End If
        End If
        If CmbKolom.SelectedIndex >= 0 And TxtValue.Text.Trim.Length <> 0 Then
            KolomCari = KolomTerdaftar(CmbKolom)
            If KolomCari Is Nothing Then
                MessageBox.Show("Kolom pencarian tidak dikenal . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKolom.Focus()
                Exit Sub
            End If
        End If

        Call OpenConn()
        Lv1.Items.Clear()

        SQL = "Select a.*,b.keterangan as ket_debit,c.keterangan as ket_kas_bank "
        SQL = SQL + "from pengeluaran_dana as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL + "a.acc_debit = b.kode_account "
        SQL = SQL + "inner join accounts as c on a.kode_perusahaan = c.kode_perusahaan and "
        SQL = SQL + "a.acc_kas_bank = c.kode_account "
        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' "
        If ChkTgl.Checked Then
            ' The start is set to 00:00:00 and the end to 23:59:59, so picking the same day in
            ' both pickers matches every time on that day.
            SQL = SQL + "And a." & KolomTgl & " between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
        End If
        If CmbKolom.SelectedIndex >= 0 And TxtValue.Text.Trim.Length <> 0 Then
            ' The value is wrapped in % on both sides and its single quotes are doubled, so typing
            ' a'b gives like '%a''b%' and matches it anywhere in the column.
            SQL = SQL + "And a." & KolomCari & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
        End If
        SQL = SQL + "order by a.tanggal,a.kode_transaksi"

        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = Lv1.Items.Add(DR.Item("kode_transaksi"))
                Lv.SubItems.Add(Format(DR.Item("tanggal"), "dd-MMM-yy"))
                Lv.SubItems.Add(DR.Item("keterangan"))
                Lv.SubItems.Add(DR.Item("rekening_tujuan"))
                Lv.SubItems.Add(DR.Item("acc_debit") & " | " & DR.Item("ket_debit"))
                Lv.SubItems.Add(DR.Item("acc_kas_bank") & " | " & DR.Item("ket_kas_bank"))
                Lv.SubItems.Add(Format(DR.Item("jumlah"), "N2"))
                Lv.SubItems.Add(CekStatusPengeluaranDana(DR.Item("status")))
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("approval")))
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("kode_otorisasi")))
                If IsDBNull(DR.Item("tgl_otorisasi")) Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(DR.Item("tgl_otorisasi"), "dd-MMM-yy"))
                End If
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("ID_Otorisasi")))
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("no_ref")))
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("kode_voucher")))

                Lv.SubItems.Add(DR.Item("jenis"))
                Lv.SubItems.Add(General_Class.CekNULL(DR.Item("kode_proyek")))
                Select Case DR.Item("status")
                    Case "1"
                        Lv.BackColor = Color.Aqua
                    Case "2"
                        Lv.BackColor = Color.Chocolate
                    Case "3"
                        Lv.BackColor = Color.Orange
                    Case "4"
                        Lv.BackColor = Color.Green
                End Select

                If General_Class.CekNULL(DR.Item("approval")) = "T" Then
                    Lv.BackColor = Color.Red
                End If

            Loop
        End Using
        Call CloseConn()


    End Sub

    ''' <summary>
    ''' Puts the focused row's code into TxtKdTrans and runs that box's Leave handler, the same path
    ''' that runs when the user types a code and leaves the field.
    ''' </summary>
    Private Sub Lv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lv1.DoubleClick
        If Lv1.Items.Count = 0 Then Exit Sub
        TxtKdTrans.Text = Lv1.FocusedItem.Text
        TxtKdTrans_Leave(Nothing, Nothing)
    End Sub

    Private Sub CmbTgl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl1.Focus()
        End If
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKolom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same checks and column lookups as BtnCari_Click, then builds two matching filters:
    ''' SQL to find out whether any row qualifies, and a record selection formula for the report.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        If ChkTgl.Checked Then
            If Tgl1.Value > Tgl2.Value Then
                MessageBox.Show("Periode pertama tidak boleh lebih dari periode kedua!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Tgl1.Value = Now.Date
                Tgl2.Value = Now.Date
                Tgl1.Focus()
                Exit Sub
            End If
            If CmbKolom.SelectedIndex >= 0 Then
                If TxtValue.Text.Trim.Length = 0 Then
                    MessageBox.Show("Value pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TxtValue.Focus()
                    Exit Sub
                End If
            End If
        Else
            If CmbKolom.SelectedIndex = -1 Then
                MessageBox.Show("Kolom pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKolom.Focus()
                Exit Sub
            End If
            If TxtValue.Text.Trim.Length = 0 Then
                MessageBox.Show("Value pencarian harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtValue.Focus()
                Exit Sub
            End If
        End If

        Dim KolomTgl As String = Nothing
        Dim KolomCari As String = Nothing
        If ChkTgl.Checked Then
            KolomTgl = KolomTerdaftar(CmbTgl)
            If KolomTgl Is Nothing Then
                MessageBox.Show("Kolom tanggal tidak dikenal . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbTgl.Focus()
                Exit Sub
            End If
        End If
        If CmbKolom.SelectedIndex >= 0 And TxtValue.Text.Trim.Length <> 0 Then
            KolomCari = KolomTerdaftar(CmbKolom)
            If KolomCari Is Nothing Then
                MessageBox.Show("Kolom pencarian tidak dikenal . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbKolom.Focus()
                Exit Sub
            End If
        End If

        'Membuat List Transaksi
        Dim Transaksi As String
        Dim i As Integer
        Dim FirstSet As Boolean = True
        Dim CSR As String = "["
        Dim Qsr As String = "("
        Transaksi = ""
        ' Builds one flag character per row plus two lists of the ticked codes with quotes
        ' doubled. For three rows with only the second ticked, as code X, Transaksi is "010", CSR
        ' is "['X']" and Qsr is "('X')".
        For i = 0 To Lv1.Items.Count - 1
            If Lv1.Items.Item(i).Checked Then
                Transaksi = Transaksi + "1"
                If FirstSet Then
                    CSR = CSR + "'" + Lv1.Items.Item(i).Text.Replace("'", "''") + "'"
                    Qsr = Qsr + "'" + Lv1.Items.Item(i).Text.Replace("'", "''") + "'"
                    FirstSet = False
                Else
                    CSR = CSR + ",'" + Lv1.Items.Item(i).Text.Replace("'", "''") + "'"
                    Qsr = Qsr + ",'" + Lv1.Items.Item(i).Text.Replace("'", "''") + "'"
                End If
            Else
                Transaksi = Transaksi + "0"
            End If
        Next
        CSR = CSR + "]"
        Qsr = Qsr + ")"

        Call OpenConn()

        ' Top 1 is enough because this query only tests whether any row exists; the report picks
        ' its own records through CRSF.
        SQL = "select top 1 kode_transaksi from Pengeluaran_dana where kode_perusahaan = '" & KodePerusahaan & "' "
        ' InStr returns the position of the first "1", or 0 when nothing is ticked, so with no
        ' ticks the IN list is left out and every filtered row is printed.
        If InStr(Transaksi, "1", CompareMethod.Text) Then
            SQL = SQL & "and kode_transaksi in " & Qsr
        End If

        ' The formula has to mirror the SQL conditions, otherwise the existence check and the
        ' printed records could disagree.
        CRSF = "{Pengeluaran_dana.Kode_Perusahaan} = '" & KodePerusahaan & "' "
        If Lv1.Items.Count AndAlso InStr(Transaksi, "1", CompareMethod.Text) Then
            CRSF = CRSF + "And {Pengeluaran_dana.Kode_transaksi} in " & CSR
        End If


        If ChkTgl.Checked Then
            ' The report formula uses #yyyy/MM/dd hh:mm:ss# date literals and >= / <= in place of
            ' BETWEEN, keeping the same whole-day bounds as the SQL.
            SQL = SQL + "And " & KolomTgl & " between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
            CRSF = CRSF + "And {Pengeluaran_dana." & KolomTgl & "} >= #" & Format(Tgl1.Value, "yyyy/MM/dd 00:00:00") & "# and " & "{Pengeluaran_dana." & KolomTgl & "} <= #" & Format(Tgl2.Value, "yyyy/MM/dd 23:59:59") & "# "
        End If
        If CmbKolom.SelectedIndex >= 0 And TxtValue.Text.Trim.Length <> 0 Then
            SQL = SQL + "And " & KolomCari & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
            ' The formula's like uses * as its wildcard where the SQL uses %, so both match the
            ' value anywhere in the field.
            CRSF = CRSF + "And {Pengeluaran_dana." & KolomCari & "} like '*" & TxtValue.Text.Replace("'", "''") & "*'"
        End If

        Using DS As DataSet = Binding(SQL, False)
            ' A row count of zero converts to False, so the report opens only when the SQL found
            ' at least one row; otherwise a warning is shown.
            If DS.Tables("MyTable").Rows.Count Then
                Dim Report As New Pengeluaran_Dana_Bukti_Rpt
                With Print_Form
                    Report.SetDataSource(DS)
                    Report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    Report.RecordSelectionFormula = CRSF
                    Report.SummaryInfo.ReportTitle = ""
                    ' The suffix is added only if the caption does not already end with it, so
                    ' printing again does not repeat it.
                    If Not .Text.EndsWith(" | " + "Bukti Pengeluaran Dana ") Then
                        .Text = .Text + " | " + "Bukti Pengeluaran Dana "
                    End If
                    ' The previous report is disposed only after the viewer has switched to the
                    ' new one, so the viewer never holds a disposed report.
                    Dim ReportLama As Object = .CrystalReportViewer1.ReportSource
                    .CrystalReportViewer1.ReportSource = Report
                    If TypeOf ReportLama Is IDisposable Then DirectCast(ReportLama, IDisposable).Dispose()
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            Else
                MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Using

        Call CloseConn()
        Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Compares the trimmed combo text with each item's display text, ignoring case, and returns
    ''' the item's own spelling. Typing " abc" when the list holds "ABC" returns "ABC", while text
    ''' not in the list returns Nothing.
    ''' </summary>
    Private Function KolomTerdaftar(ByVal Cmb As System.Windows.Forms.ComboBox) As String
        Dim Teks As String = Cmb.Text.Trim
        For Each Item As Object In Cmb.Items
            Dim Nama As String = Cmb.GetItemText(Item)
            If String.Equals(Nama, Teks, StringComparison.OrdinalIgnoreCase) Then Return Nama
        Next
        Return Nothing
    End Function

End Class
