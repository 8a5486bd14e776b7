' Builds a per-user list of open sale invoices and sales returns for one company, writes it into
' the Daftar_Piutang table and hands that table to one of two Crystal Reports shown in Print_Form.
' Load fills the category and report-type combos. The customer code and name boxes drive a
' suggestion list (LCustomer), whose pick fills both boxes, with GABUNGAN meaning no
' single-customer filter. BtnCetak_Click first deletes the current user's earlier rows, then walks
' the selected customers, computing each invoice's remaining balance and age and inserting returns
' as negative amounts, and finally reads the rows back for the report. With ChkPeriode ticked,
' balances are taken as of the date in Tgl1; unticked, only invoices flagged 'T' in flag_lunas are
' read, and all their payments count.
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class L_Daftar_Piutang
    ''' <summary>
    ''' Extra WHERE fragment for the suggestion queries. Both TextChanged handlers rebuild it before
    ''' each query, and it stays empty while the category combo is on GABUNGAN (index 0).
    ''' </summary>
    Dim ExT As String = ""

    ''' <summary>
    ''' Turns a value into text for a single-quoted SQL literal. Nothing or DBNull gives an empty
    ''' string, and each single quote is doubled, so O'Neil becomes O''Neil and the literal ends at
    ''' the intended closing quote.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return CStr(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Runs on every activation of the form, including after Load, so focus lands on the category
    ''' combo rather than on the print button focused at the end of Load.
    ''' </summary>
    Private Sub Laporan_Daftar_Piutang_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        CmbKat.Focus()
    End Sub

    Private Sub Laporan_Daftar_Piutang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The suggestion list sits at a fixed point under the customer boxes and starts hidden;
        ' the TextChanged handlers show it while text is typed.
        LCustomer.Location = New Point(150, 116)
        LCustomer.Visible = False
        ' The connection is opened only around the category read and closed again once the combo
        ' is filled.
        Call OpenConn()

        CmbKat.Items.Clear()
        ' GABUNGAN must stay at index 0: the print and suggestion code test SelectedIndex > 0 to
        ' decide whether to filter by category, so real categories follow it in kode_kategori
        ' order.
        CmbKat.Items.Add("GABUNGAN")
        Dim DR As SqlDataReader = Open("select * from kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' order by kode_kategori", False)
        Using DR
            Do While DR.Read = True
                CmbKat.Items.Add(DR.Item("kode_kategori"))
            Loop
        End Using
        CmbKat.SelectedIndex = 0
        Call CloseConn()
        ' Both boxes start at GABUNGAN, which BtnCetak_Click reads as no customer filter.
        TxtKdCust.Text = "GABUNGAN"
        TxtNamaCust.Text = "GABUNGAN"

        ' Hidden again because the two assignments above fire the TextChanged handlers, which make
        ' the list visible and fill it with suggestions.
        LCustomer.Visible = False
        ' As-of mode starts off, so the date picker is disabled, though it already holds today's
        ' date for when the box is ticked.
        ChkPeriode.Checked = False
        Tgl1.Value = Now.Date
        Tgl1.Enabled = False

        CmbJenis.Items.Clear()
        ' Order matters: index 0 produces the Rekap report and any other index the Detail report
        ' in BtnCetak_Click.
        CmbJenis.Items.Add("Rekap")
        CmbJenis.Items.Add("Detail")
        CmbJenis.SelectedIndex = 0

        BtnCetak.Focus()
    End Sub

    Private Sub CmbKat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKat.KeyPress
        ' Enter moves focus through the fields in input order: category, customer code, date
        ' option, date, report type and finally the print button.
        If e.KeyChar = Chr(13) Then
            TxtKdCust.Focus()
        End If
    End Sub

    Private Sub ChkPeriode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkPeriode.KeyPress
        If e.KeyChar = Chr(13) Then
            ' The date picker is skipped when it is disabled, which is whenever as-of mode is off.
            If Tgl1.Enabled = True Then
                Tgl1.Focus()
            Else
                CmbJenis.Focus()
            End If
        End If
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenis.Focus()
        End If
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCetak.Focus()
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub ChkPeriode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPeriode.CheckedChanged
        ' The date is editable only in as-of mode. When unticked, its value is kept, but the
        ' balance queries and the report title ignore it.
        If ChkPeriode.Checked = True Then
            Tgl1.Enabled = True
        Else
            Tgl1.Enabled = False
        End If
    End Sub

    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' Three checks guard the run, each stopping before any database work and returning focus
        ' to the field at fault.
        If CmbKat.SelectedIndex = -1 Then
            MessageBox.Show("Kategori customer harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbKat.Focus()
            Exit Sub
        End If
        ' Only emptiness is checked here; GABUNGAN passes and means all customers of the chosen
        ' category.
        If TxtKdCust.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode customer harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdCust.Focus()
            Exit Sub
        End If
        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis laporan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If

        ' Maximum is set per run to the customer count further down, and Value is stepped once per
        ' customer, then reset to 0 at the end.
        Pbar1.Minimum = 0
        Call OpenConn()

        ' Clears only this user's rows for the company, so the staging table holds just the
        ' current run while other users' rows stay. The report later filters on the same two keys.
        Call Execute("Delete From Daftar_Piutang Where Kode_Perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'", False)
        ' The two branches differ in how invoices and payments are picked. As-of mode filters
        ' every table by the chosen day, while the other mode uses the stored flags and today's
        ' date.
        If ChkPeriode.Checked Then
            SQL = "Select * From Customers Where Kode_Perusahaan = '" & KodePerusahaan & "' "
            If CmbKat.SelectedIndex > 0 Then
                ' Uses the text after the last '|' in the combo, trimmed. For example, 'RETAIL'
                ' has no '|', so UBound is 0 and the whole text is used, while 'X | RETAIL' gives
                ' 'RETAIL'.
                xSplit = CmbKat.Text.Split("|")
                SQL = SQL & "and kode_kategori = '" & SqlText(xSplit(UBound(xSplit)).Trim) & "'"
            End If
            ' GABUNGAN in any letter case and with any surrounding spaces adds no customer filter;
            ' any other text must match kode_customer exactly.
            If TxtKdCust.Text.Trim.ToUpper = "GABUNGAN" Then
            Else
                SQL = SQL & "and kode_customer = '" & SqlText(TxtKdCust.Text) & "'"
            End If
            SQL = SQL & "order by kode_customer"
            ' Each Binding result is read from its table named MyTable; Using disposes the DataSet
            ' after the loop.
            Dim Table1 As DataSet = Binding(SQL, False)
            Using Table1
                With Table1.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        ' One progress step per customer, so the bar reaches Maximum exactly when
                        ' the last customer is done.
                        Pbar1.Maximum = .Rows.Count
                        For a As Integer = 0 To .Rows.Count - 1
                            Pbar1.Value += 1
                            ' As-of mode takes every sale invoice of the customer dated up to the
                            ' end of the chosen day, whatever its flag_lunas. The 23:59:59 suffix
                            ' keeps invoices that carry a time part on that day.
                            SQL = "Select no_faktur,tanggal,tgl_jatuh_tempo,gtotal as total,keterangan "
                            SQL = SQL & "From Penjualan "
                            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "kode_customer = '" & SqlText(.Rows(a).Item("kode_customer")) & "' and "
                            SQL = SQL & "tanggal <= '" & Format(Tgl1.Value, "yyyy-MM-dd 23:59:59") & "' "
                            SQL = SQL & "Order by no_faktur,tanggal"
                            Dim Table2 As DataSet = Binding(SQL, False)
                            Using Table2
                                If Table2.Tables("MyTable").Rows.Count <> 0 Then
                                    For b As Integer = 0 To Table2.Tables("MyTable").Rows.Count - 1
                                        Dim xTot As Double = Table2.Tables("MyTable").Rows(b).Item("total")
                                        Dim BYR As Double = 0
                                        Dim noPel As String = ""
                                        Dim TglPel As String = ""
                                        ' All payment detail lines naming this invoice are read.
                                        ' Each is counted below only if its payment header falls
                                        ' on or before the chosen day.
                                        SQL = "Select no_pelunasan,bayar from pelunasan_penjualan_details "
                                        SQL = SQL & "Where Kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "no_faktur_jual = '" & SqlText(Table2.Tables("MyTable").Rows(b).Item("no_faktur")) & "'"
                                        Dim Table3 As DataSet = Binding(SQL, False)
                                        Using Table3
                                            If Table3.Tables("MyTable").Rows.Count <> 0 Then
                                                For c As Integer = 0 To Table3.Tables("MyTable").Rows.Count - 1
                                                    Dim lunas As Boolean = False
                                                    ' A detail counts as paid when its header has a
                                                    ' pelunasan_penjualan_bayar row dated on or before
                                                    ' the chosen day, and the first such row's date
                                                    ' becomes TglPel.
                                                    SQL = "select tanggal from pelunasan_penjualan_bayar "
                                                    SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
                                                    SQL = SQL & "no_pelunasan = '" & SqlText(Table3.Tables("MyTable").Rows(c).Item("no_pelunasan")) & "' and "
                                                    SQL = SQL & "tanggal <= '" & Format(Tgl1.Value, "yyyy-MM-dd 23:59:59") & "'"
                                                    Dim Table4 As DataSet = Binding(SQL, False)
                                                    Using Table4
                                                        If Table4.Tables("MyTable").Rows.Count <> 0 Then
                                                            lunas = True
                                                            TglPel = Format(Table4.Tables("MyTable").Rows(0).Item("tanggal"), "yyyy-MM-dd")
                                                        End If
                                                    End Using
                                                    ' BYR sums the counted payments, while noPel and
                                                    ' TglPel keep the number and date of the last
                                                    ' counted one. For example, an invoice of 1,000,000
                                                    ' with details of 300,000 dated before and 200,000
                                                    ' after the chosen day gives BYR 300,000 and Sisa
                                                    ' 700,000.
                                                    If lunas = True Then
                                                        BYR += Table3.Tables("MyTable").Rows(c).Item("bayar")
                                                        noPel = Table3.Tables("MyTable").Rows(c).Item("no_pelunasan")
                                                    End If
                                                Next
                                            End If
                                        End Using
                                        Dim Sisa As Double = xTot - BYR
                                        ' Age is counted from the invoice date to the chosen
                                        ' date in as-of mode. An invoice of 1 Mar read as of 31
                                        ' Mar is 30 days old.
                                        Dim Umur As Long = DateDiff(DateInterval.Day, Table2.Tables("MyTable").Rows(b).Item("tanggal"), Tgl1.Value.Date)
                                        ' An invoice whose counted payments equal its total gets
                                        ' no row; any other balance, including a negative one from
                                        ' overpayment, is written.
                                        If Sisa = 0 Then
                                        Else
                                            ' One row per open invoice. Nilai_Real holds the
                                            ' invoice total, sisa the remaining balance and bayar
                                            ' the counted payments up to the chosen day.
                                            SQL = "Insert Into Daftar_Piutang (kode_perusahaan,kode_customer,nama,no_faktur,tanggal,"
                                            SQL = SQL & "Nilai_Real,sisa,Tgl_JT,umur,Userid,keterangan,bayar,no_pelunasan,tgl_bayar)"
                                            SQL = SQL & "Values('" & KodePerusahaan
                                            SQL = SQL & "','" & SqlText(.Rows(a).Item("kode_customer"))
                                            SQL = SQL & "','" & SqlText(.Rows(a).Item("nama"))
                                            SQL = SQL & "','" & SqlText(Table2.Tables("MyTable").Rows(b).Item("no_faktur"))
                                            SQL = SQL & "','" & Format(Table2.Tables("MyTable").Rows(b).Item("tanggal"), "yyyy-MM-dd")
                                            SQL = SQL & "','" & xTot
                                            SQL = SQL & "','" & Sisa
                                            SQL = SQL & "','" & Format(Table2.Tables("MyTable").Rows(b).Item("tgl_jatuh_tempo"), "yyyy-MM-dd")
                                            SQL = SQL & "','" & Umur
                                            SQL = SQL & "','" & UserID
                                            SQL = SQL & "','" & SqlText(Table2.Tables("MyTable").Rows(b).Item("keterangan"))
                                            SQL = SQL & "','" & BYR
                                            SQL = SQL & "','" & SqlText(noPel)
                                            SQL = SQL & "',"
                                            ' With no counted payment, TglPel stays empty and
                                            ' tgl_bayar is written as NULL rather than as a quoted
                                            ' empty string.
                                            If TglPel = "" Then
                                                SQL = SQL & "NULL)"
                                            Else
                                                SQL = SQL & "'" & TglPel & "')"
                                            End If
                                            Call Execute(SQL, False)
                                        End If
                                        xTot = 0
                                    Next
                                End If
                            End Using
                            ' Sales returns of the customer dated up to the end of the chosen day
                            ' come next; they do not depend on whether any invoice was written.
                            SQL = "Select no_retur_jual,tanggal,keterangan,gtotal as total "
                            SQL = SQL & "From retur_Penjualan "
                            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "kode_customer = '" & SqlText(.Rows(a).Item("kode_customer")) & "' and "
                            SQL = SQL & "tanggal <= '" & Format(Tgl1.Value, "yyyy-MM-dd 23:59:59") & "' "
                            Dim Table5 As DataSet = Binding(SQL, False)
                            Using Table5
                                If Table5.Tables("MyTable").Rows.Count <> 0 Then
                                    For d As Integer = 0 To Table5.Tables("MyTable").Rows.Count - 1
                                        ' Looks for a payment dated on or before the chosen day
                                        ' whose detail names this return number as its invoice;
                                        ' such a return is treated as settled and skipped.
                                        SQL = "select a.no_pelunasan "
                                        SQL = SQL & "from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on "
                                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_pelunasan = b.no_pelunasan "
                                        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "a.no_faktur_jual = '" & SqlText(Table5.Tables("MyTable").Rows(d).Item("no_retur_jual")) & "' and "
                                        SQL = SQL & "b.tanggal <= '" & Format(Tgl1.Value, "yyyy-MM-dd 23:59:59") & "'"
                                        Dim Table6 As DataSet = Binding(SQL, False)
                                        Using Table6
                                            ' An unsettled return is inserted with its total
                                            ' negated in both Nilai_Real and Sisa, and Tgl_JT and
                                            ' umur are left NULL. A return of 150,000 thus lowers
                                            ' the customer's summed balance by 150,000.
                                            If Table6.Tables("MyTable").Rows.Count = 0 Then
                                                SQL = "Insert Into Daftar_Piutang (kode_perusahaan,kode_customer,nama,no_faktur,tanggal,"
                                                SQL = SQL & "Nilai_Real,Sisa,Tgl_JT,umur,Userid)"
                                                SQL = SQL & "Values('" & KodePerusahaan
                                                SQL = SQL & "','" & SqlText(.Rows(a).Item("kode_customer"))
                                                SQL = SQL & "','" & SqlText(.Rows(a).Item("nama"))
                                                SQL = SQL & "','" & SqlText(Table5.Tables("MyTable").Rows(d).Item("no_retur_jual"))
                                                SQL = SQL & "','" & Format(Table5.Tables("MyTable").Rows(d).Item("tanggal"), "yyyy-MM-dd")
                                                SQL = SQL & "','" & -Table5.Tables("MyTable").Rows(d).Item("Total")
                                                SQL = SQL & "','" & -Table5.Tables("MyTable").Rows(d).Item("Total")
                                                SQL = SQL & "',"
                                                SQL = SQL & "NULL,NULL,'"
                                                SQL = SQL & UserID & "')"
                                                Call Execute(SQL, False)
                                            End If
                                        End Using
                                    Next
                                End If
                            End Using
                        Next
                    End If
                End With
            End Using
            ' Reads back exactly the rows written in this run, using the same company and user
            ' keys as the delete at the start.
            SQL = "Select * From Daftar_Piutang Where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
            Dim Table As DataSet = Binding(SQL, False)
            Using Table
                If Table.Tables("MyTable").Rows.Count <> 0 Then
                    ' Declared As Object, so SetDataSource, SetDatabaseLogon,
                    ' RecordSelectionFormula and SummaryInfo are resolved at run time on whichever
                    ' report class is created.
                    Dim rpt As Object
                    If CmbJenis.SelectedIndex = 0 Then
                        rpt = New L_Daftar_Piutang_Rekap
                    Else
                        rpt = New L_Daftar_Piutang_Detail
                    End If
                    With Print_Form
                        rpt.SetDataSource(Table)
                        rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                        ' The Crystal selection formula repeats the company and user filter, so
                        ' the report shows only this run's rows even when it reads through its own
                        ' logon.
                        SQL = "{Daftar_Piutang.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Daftar_Piutang.UserID} = '" & UserID & "'"
                        rpt.RecordSelectionFormula = SQL
                        Dim Info As String = ""
                        ' The heading uses the category combo text, not the customer. The date
                        ' line is added only in as-of mode.
                        Info = "Customer : " & CmbKat.Text & vbCr
                        If ChkPeriode.Checked = True Then
                            Info = Info & "Status Tanggal : " & Format(Tgl1.Value, "dd MMM yyyy")
                        End If
                        rpt.SummaryInfo.ReportTitle = Info
                        ' Appends the report name and type to the viewer caption only once.
                        ' Printing Rekap twice leaves one ' | Laporan Daftar Piutang | Rekap'
                        ' suffix, while switching to Detail adds a second suffix.
                        If Not .Text.EndsWith(" | Laporan Daftar Piutang | " & CmbJenis.Text) Then .Text = .Text & " | Laporan Daftar Piutang | " & CmbJenis.Text
                        .CrystalReportViewer1.ReportSource = rpt
                        ' The group tree pane is hidden, and the viewer form is refreshed and
                        ' shown non-modally, so this form stays usable.
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()
                    End With
                Else
                    ' Reached when nothing was written, for example when every invoice is fully
                    ' paid and no return is open.
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        Else


            ' Customer selection here is built exactly as in the as-of branch, with the same
            ' category and GABUNGAN rules.
            SQL = "Select * From Customers Where Kode_Perusahaan = '" & KodePerusahaan & "' "
            If CmbKat.SelectedIndex > 0 Then
                xSplit = CmbKat.Text.Split("|")
                SQL = SQL & "and kode_kategori = '" & SqlText(xSplit(UBound(xSplit)).Trim) & "'"
            End If
            If TxtKdCust.Text.Trim.ToUpper = "GABUNGAN" Then
            Else
                SQL = SQL & "and kode_customer = '" & SqlText(TxtKdCust.Text) & "'"
            End If
            SQL = SQL & "order by kode_customer"
            Dim Table1 As DataSet = Binding(SQL, False)
            Using Table1
                With Table1.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        Pbar1.Maximum = .Rows.Count
                        For a As Integer = 0 To .Rows.Count - 1
                            Pbar1.Value += 1
                            ' Takes invoices whose flag_lunas is 'T' with no date limit and
                            ' left-joins their payment details and headers, so an invoice with
                            ' several payments returns one row per payment. Ordering by no_faktur
                            ' keeps those rows adjacent for the skip below.
                            SQL = "Select a.no_faktur,a.tanggal,a.flag_ppn,a.tgl_jatuh_tempo,a.gtotal as total,a.keterangan,c.tanggal as tgl_bayar,b.bayar,b.no_pelunasan "
                            SQL = SQL & "From Penjualan as a left outer join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur_jual "
                            SQL = SQL & "left outer join pelunasan_penjualan_bayar as c on b.kode_perusahaan = c.kode_perusahaan and b.no_pelunasan = c.no_pelunasan "
                            SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "a.flag_lunas = 'T' and a.kode_customer = '" & SqlText(.Rows(a).Item("kode_customer")) & "' "
                            SQL = SQL & "Order by a.no_faktur,a.tanggal"
                            Dim Table2 As DataSet = Binding(SQL, False)
                            Using Table2
                                If Table2.Tables("MyTable").Rows.Count <> 0 Then
                                    For b As Integer = 0 To Table2.Tables("MyTable").Rows.Count - 1
                                        ' Rows are ordered by no_faktur, so only the first joined
                                        ' row of each invoice is inserted.
                                        If b > 0 AndAlso CStr(Table2.Tables("MyTable").Rows(b).Item("no_faktur")) = CStr(Table2.Tables("MyTable").Rows(b - 1).Item("no_faktur")) Then Continue For
                                        Dim xTot As Double = Table2.Tables("MyTable").Rows(b).Item("total")
                                        Dim BYR As Double = 0
                                        ' Sums every payment detail of the invoice with no date
                                        ' limit. isnull makes an invoice without payments give 0
                                        ' instead of NULL, and the aggregate always yields one
                                        ' row.
                                        SQL = "Select isnull(sum(bayar),0) as bayar from pelunasan_penjualan_details "
                                        SQL = SQL & "Where Kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "no_faktur_jual = '" & SqlText(Table2.Tables("MyTable").Rows(b).Item("no_faktur")) & "'"
                                        Dim Table3 As DataSet = Binding(SQL, False)
                                        Using Table3
                                            If Table3.Tables("MyTable").Rows.Count <> 0 Then
                                                BYR = Table3.Tables("MyTable").Rows(0).Item("bayar")
                                            End If
                                        End Using
                                        ' Example: an invoice of 1,000,000 with payments of
                                        ' 300,000 and 200,000 gives Sisa 500,000.
                                        Dim Sisa As Double = xTot - BYR
                                        ' Age counts whole days from the invoice date to today, so
                                        ' an invoice dated today has age 0.
                                        Dim Umur As Long = DateDiff(DateInterval.Day, Table2.Tables("MyTable").Rows(b).Item("tanggal"), Now.Date)
                                        ' As in the as-of branch, an exactly settled invoice is
                                        ' skipped and any other balance is written.
                                        If Sisa = 0 Then
                                        Else
                                            SQL = "Insert Into Daftar_Piutang (kode_perusahaan,kode_customer,nama,no_faktur,tanggal,"
                                            SQL = SQL & "Nilai_Real,sisa,Tgl_JT,umur,Userid,keterangan,bayar,no_pelunasan,tgl_bayar)"
                                            SQL = SQL & "Values('" & KodePerusahaan
                                            SQL = SQL & "','" & SqlText(.Rows(a).Item("kode_customer"))
                                            SQL = SQL & "','" & SqlText(.Rows(a).Item("nama"))
                                            SQL = SQL & "','" & SqlText(Table2.Tables("MyTable").Rows(b).Item("no_faktur"))
                                            SQL = SQL & "','" & Format(Table2.Tables("MyTable").Rows(b).Item("tanggal"), "yyyy-MM-dd")
                                            SQL = SQL & "','" & xTot
                                            SQL = SQL & "','" & Sisa
                                            SQL = SQL & "','" & Format(Table2.Tables("MyTable").Rows(b).Item("tgl_jatuh_tempo"), "yyyy-MM-dd")
                                            SQL = SQL & "','" & Umur
                                            SQL = SQL & "','" & UserID
                                            SQL = SQL & "','" & SqlText(Table2.Tables("MyTable").Rows(b).Item("keterangan"))
                                            ' bayar is the summed total, as Sisa is. For an
                                            ' invoice of 1,000,000 paid as 300,000 and 200,000,
                                            ' this gives one row with Sisa 500,000 and bayar
                                            ' 500,000.
                                            SQL = SQL & "','" & BYR
                                            ' no_pelunasan and tgl_bayar come from the first
                                            ' joined row of the invoice, so with several payments
                                            ' they name one of them; without a payment, tgl_bayar
                                            ' is written as NULL.
                                            SQL = SQL & "','" & SqlText(General_Class.CekNULL(Table2.Tables("MyTable").Rows(b).Item("no_pelunasan")))
                                            SQL = SQL & "',"
                                            If IsDBNull(Table2.Tables("MyTable").Rows(b).Item("tgl_bayar")) Then
                                                SQL = SQL & "NULL)"
                                            Else
                                                SQL = SQL & "'" & Format(Table2.Tables("MyTable").Rows(b).Item("tgl_bayar"), "yyyy-MM-dd") & "')"
                                            End If
                                            Call Execute(SQL, False)
                                        End If
                                        xTot = 0
                                    Next
                                End If
                            End Using
                            ' Takes returns whose flag_pakai is 'T', with no date limit. The
                            ' joined payment columns are never read, but each result row, one per
                            ' matching payment detail or one when there is none, produces an
                            ' insert below.
                            SQL = "Select a.no_retur_jual,a.tanggal,a.gtotal as total "
                            SQL = SQL & "From retur_Penjualan as a left outer join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                            SQL = SQL & "a.no_retur_jual = b.no_faktur_jual "
                            SQL = SQL & "left outer join pelunasan_penjualan as c on b.kode_perusahaan = c.kode_perusahaan and b.no_pelunasan = c.no_pelunasan "
                            SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "a.flag_pakai = 'T' and a.kode_customer = '" & SqlText(.Rows(a).Item("kode_customer")) & "' "
                            Dim Table5 As DataSet = Binding(SQL, False)
                            Using Table5
                                If Table5.Tables("MyTable").Rows.Count <> 0 Then
                                    For d As Integer = 0 To Table5.Tables("MyTable").Rows.Count - 1
                                        SQL = "Insert Into Daftar_Piutang (kode_perusahaan,kode_customer,nama,no_faktur,tanggal,"
                                        SQL = SQL & "Nilai_Real,Sisa,Tgl_JT,umur,Userid)"
                                        SQL = SQL & "Values('" & KodePerusahaan
                                        SQL = SQL & "','" & SqlText(.Rows(a).Item("kode_customer"))
                                        SQL = SQL & "','" & SqlText(.Rows(a).Item("nama"))
                                        SQL = SQL & "','" & SqlText(Table5.Tables("MyTable").Rows(d).Item("no_retur_jual"))
                                        SQL = SQL & "','" & Format(Table5.Tables("MyTable").Rows(d).Item("tanggal"), "yyyy-MM-dd")
                                        ' The return total is negated into both Nilai_Real and
                                        ' Sisa, as in the as-of branch, with Tgl_JT and umur NULL.
                                        SQL = SQL & "','" & -Table5.Tables("MyTable").Rows(d).Item("Total")
                                        SQL = SQL & "','" & -Table5.Tables("MyTable").Rows(d).Item("Total")
                                        SQL = SQL & "',"
                                        SQL = SQL & "NULL,NULL,'"
                                        SQL = SQL & UserID & "')"
                                        Call Execute(SQL, False)
                                    Next
                                End If
                            End Using
                        Next
                    End If
                End With
            End Using
            ' Read-back and report display match the as-of branch. Here the title has no date line
            ' because ChkPeriode is unticked.
            SQL = "Select * From Daftar_Piutang Where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
            Dim Table As DataSet = Binding(SQL, False)
            Using Table
                If Table.Tables("MyTable").Rows.Count <> 0 Then
                    Dim rpt As Object
                    If CmbJenis.SelectedIndex = 0 Then
                        rpt = New L_Daftar_Piutang_Rekap
                    Else
                        rpt = New L_Daftar_Piutang_Detail
                    End If
                    With Print_Form
                        rpt.SetDataSource(Table)
                        rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                        SQL = "{Daftar_Piutang.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Daftar_Piutang.UserID} = '" & UserID & "'"
                        rpt.RecordSelectionFormula = SQL
                        Dim Info As String = ""
                        Info = "Customer : " & CmbKat.Text & vbCr
                        If ChkPeriode.Checked = True Then
                            Info = Info & "Status Tanggal : " & Format(Tgl1.Value, "dd MMM yyyy")
                        End If
                        rpt.SummaryInfo.ReportTitle = Info
                        If Not .Text.EndsWith(" | Laporan Daftar Piutang | " & CmbJenis.Text) Then .Text = .Text & " | Laporan Daftar Piutang | " & CmbJenis.Text
                        .CrystalReportViewer1.ReportSource = rpt
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()
                    End With
                Else
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        End If
        ' Closes the connection opened at the start of the run and resets the bar, so the next
        ' run's steps start again from 0 and stay within Maximum.
        Call CloseConn()
        Pbar1.Value = 0
    End Sub

    Private Sub TxtKdCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdCust.KeyDown
        ' The Down arrow moves focus into the suggestion list, where Leave then skips its lookup.
        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If
    End Sub

    Private Sub TxtKdCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdCust.KeyPress
        ' Enter validates the code through TxtKdCust_Leave and hides the list. An empty box first
        ' sends focus to the name box, and Leave then returns at once.
        If e.KeyChar = Chr(13) Then
            If TxtKdCust.Text.Trim.Length = 0 Then
                TxtNamaCust.Focus()
            End If
            Call TxtKdCust_Leave(TxtKdCust, e)
            LCustomer.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Looks up the typed text as an exact kode_Customer of the company. A match copies the stored
    ''' code and name back and moves on, while no match clears both boxes and refocuses the code
    ''' box.
    ''' </summary>
    Private Sub TxtKdCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.Leave
        If TxtKdCust.Text.Trim.Length = 0 Then
            Exit Sub
        End If
        ' Skipped while focus has moved into the suggestion list, so arrowing down to pick a
        ' customer does not trigger a lookup of a half-typed code.
        If LCustomer.Focused = True Then
            Exit Sub
        End If
        Call OpenConn()
        SQL = "select * from Customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_Customer = '" & SqlText(TxtKdCust.Text) & "'"
        Dim Dr As SqlDataReader = Open(SQL, False)
        Using Dr
            If Dr.Read Then
                ' Setting the text fires TextChanged, which shows the list again, so it is hidden
                ' once more after the read.
                TxtKdCust.Text = Dr.Item("kode_Customer")
                TxtNamaCust.Text = Dr.Item("nama")
                ChkPeriode.Focus()
            Else
                MessageBox.Show("Kode customer tidak ditemukan . . ! !", Judul)
                TxtKdCust.Text = ""
                TxtNamaCust.Text = ""
                TxtKdCust.Focus()
            End If
            LCustomer.Visible = False
        End Using
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Each change of the code text rebuilds the list. GABUNGAN always comes first, followed by up
    ''' to 20 customers whose code starts with the typed text, in code order.
    ''' </summary>
    Private Sub TxtKdCust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.TextChanged
        If TxtKdCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True
        ExT = ""
        If CmbKat.SelectedIndex > 0 Then
            ' The category filter here uses the whole combo text, without the '|' split done in
            ' BtnCetak_Click.
            ExT = "and Kode_kategori = '" & SqlText(CmbKat.Text) & "' "
        End If
        Call OpenConn()
        Dim lvi As New ListViewItem

        LCustomer.Items.Clear()
        lvi = LCustomer.Items.Add("GABUNGAN")
        lvi.SubItems.Add("GABUNGAN")

        SQL = "select top 20 * from customers where kode_perusahaan = '" & KodePerusahaan & "' " & ExT & " and kode_customer like '" & SqlText(TxtKdCust.Text) & "%' order by kode_customer"
        Dim Dr As SqlDataReader = Open(SQL, False)
        Using Dr
            Do While Dr.Read
                lvi = LCustomer.Items.Add(Dr.Item("kode_customer"))
                lvi.SubItems.Add(Dr.Item("nama"))
            Loop
        End Using
        Call CloseConn()
    End Sub

    Private Sub TxtNamaCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaCust.KeyDown
        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If
    End Sub

    Private Sub TxtNamaCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaCust.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the name box validates whatever is in the code box, because TxtKdCust_Leave
            ' reads TxtKdCust regardless of the sender passed.
            Call TxtKdCust_Leave(TxtNamaCust, e)
            LCustomer.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same list rebuild as for the code box, but with up to 15 customers whose name contains the
    ''' typed text anywhere, ordered by name.
    ''' </summary>
    Private Sub TxtNamaCust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.TextChanged
        If TxtNamaCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True
        ExT = ""
        If CmbKat.SelectedIndex > 0 Then
            ExT = "and Kode_kategori = '" & SqlText(CmbKat.Text) & "' "
        End If
        Call OpenConn()
        Dim lvi As New ListViewItem

        LCustomer.Items.Clear()
        lvi = LCustomer.Items.Add("GABUNGAN")
        lvi.SubItems.Add("GABUNGAN")

        SQL = "select top 15 * from Customers where kode_perusahaan = '" & KodePerusahaan & "' " & ExT & " and nama like '%" & SqlText(TxtNamaCust.Text) & "%' order by nama"
        Dim Dr As SqlDataReader = Open(SQL, False)
        Using Dr
            Do While Dr.Read
                lvi = LCustomer.Items.Add(Dr.Item("kode_customer"))
                lvi.SubItems.Add(Dr.Item("nama"))
            Loop
        End Using
        Call CloseConn()
    End Sub

    Private Sub LCustomer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCustomer.DoubleClick
        ' Uses the focused item. Picking the GABUNGAN row puts GABUNGAN in both boxes, which
        ' BtnCetak_Click treats as no customer filter.
        Dim xKd As String = LCustomer.FocusedItem.Text
        Dim xNm As String = LCustomer.FocusedItem.SubItems(1).Text
        TxtKdCust.Text = xKd
        TxtNamaCust.Text = xNm
        ' Hidden after the two assignments, since they fire the TextChanged handlers that show the
        ' list again.
        LCustomer.Visible = False
        ChkPeriode.Focus()
    End Sub

    Private Sub LCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LCustomer.KeyDown
        ' Enter in the list picks the focused item just as a double-click does.
        If e.KeyCode = Keys.Enter Then
            LCustomer_DoubleClick(LCustomer, e)
        End If
    End Sub
End Class
