' Builds an accounts-payable report. For the chosen supplier, or for all suppliers, it writes rows
' into the Daftar_Hutang scratch table, tagged with the current company and user: one row per
' purchase invoice with a balance left, and one per return not tied to an invoice. It then reads
' those rows back into a Crystal Reports summary or detail layout shown on Print_Form. Form load
' fills the supplier and report-type lists, and the print button works in a fixed order: delete
' this user's old rows, insert fresh ones, re-select them, bind the report. With the period box
' checked, balances are rebuilt as of the cutoff date; unchecked, they come from purchases still
' flagged unpaid, aged against today.
Imports System.Data.SqlClient

Public Class L_Daftar_Hutang

    ''' <summary>
    ''' Turns a field value into text for a quoted SQL literal. Nothing and DBNull become an empty
    ''' string, and each single quote is doubled so the value cannot end the literal early; for
    ''' example O'Brien becomes O''Brien.
    ''' </summary>
    Private Function SqlStr(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return CStr(Value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Each time the form becomes active, focus goes back to the supplier list, where the Enter-key
    ''' chain below starts.
    ''' </summary>
    Private Sub Laporan_Daftar_Hutang_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        CmbSupplier.Focus()
    End Sub

    ''' <summary>
    ''' Prepares the filter controls. The database connection is only open while the supplier list
    ''' is read, and CloseConn runs right after.
    ''' </summary>
    Private Sub Laporan_Daftar_Hutang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenConn()
        CmbSupplier.Items.Clear()
        ' Entry 0 stands for all suppliers; the print button adds a supplier filter only when
        ' SelectedIndex is above 0.
        CmbSupplier.Items.Add("GABUNGAN")
        ' Loads only this company's suppliers, sorted by name, through a reader that the Using
        ' block disposes even if filling the list fails.
        Using RdSupplier As SqlDataReader = Open("Select * From Suppliers where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' order by nama", False)
            Do While RdSupplier.Read = True
                ' Each entry is "name | code". BtnCetak later splits on the pipe and trims the
                ' second part to get the code back, so the code must stay after the first pipe.
                CmbSupplier.Items.Add(RdSupplier!nama & " | " & RdSupplier!kode_supplier)
            Loop
        End Using
        ' Selecting GABUNGAN by default means a print without any change covers every supplier.
        CmbSupplier.SelectedIndex = 0
        CloseConn()

        ' The cutoff date starts at today but stays disabled until the period box is checked,
        ' through ChkPeriode_CheckedChanged.
        ChkPeriode.Checked = False
        Tgl1.Value = Now.Date
        Tgl1.Enabled = False

        ' Index 0 (Rekap) and index 1 (Detail) choose the report class and whether the userid
        ' parameter is set, so the order of these two items matters.
        CmbJenis.Items.Clear()
        CmbJenis.Items.Add("Rekap")
        CmbJenis.Items.Add("Detail")
        CmbJenis.SelectedIndex = 0

        BtnCetak.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves focus supplier → period box → date (only if enabled) → report type → print
    ''' button.
    ''' </summary>
    Private Sub CmbSupplier_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkPeriode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The date picker is skipped when it is disabled, because the period box is unchecked.
    ''' </summary>
    Private Sub ChkPeriode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkPeriode.KeyPress
        If e.KeyChar = Chr(13) Then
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

    ''' <summary>
    ''' Keeps the date picker usable only while a cutoff date is in force; this checkbox also
    ''' decides which branch BtnCetak runs.
    ''' </summary>
    Private Sub ChkPeriode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPeriode.CheckedChanged
        If ChkPeriode.Checked = True Then
            Tgl1.Enabled = True
        Else
            Tgl1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds this user's Daftar_Hutang rows and shows the chosen report. The two branches share
    ''' the same shape: suppliers → invoices → payments and returns → insert, then re-select and
    ''' bind. They differ in how paid amounts and age are computed.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' Both lists are filled on load, so -1 only appears if a selection was cleared. Printing
        ' is refused rather than guessing a supplier or layout.
        If CmbSupplier.SelectedIndex = -1 Then
            MessageBox.Show("Supplier harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSupplier.Focus()
            Exit Sub
        End If
        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis laporan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If
        ' Pbar1.Maximum is set later, to the supplier count, and Value is moved up once per
        ' supplier.
        Pbar1.Minimum = 0

        ' Every query and insert below runs between this OpenConn and the CloseConn at the end of
        ' the method.
        OpenConn()

        Dim i, ii, iii As Integer
        Dim Jum, Jum2, Sisa As Double
        Dim Nomor_Pelunasan, No_Faktur_Retur As String
        Dim Umur As Long
        Dim Tgl_Bayar As String
        Dim Total As Double

        ' Clears only this company-and-user slice of the scratch table, so earlier runs do not
        ' pile up and other users' rows stay as they are. It must run before any insert.
        Execute("Delete From Daftar_Hutang Where Kode_Perusahaan = '" & SqlStr(KodePerusahaan) & "' and userid = '" & SqlStr(UserID) & "'", False)
        If ChkPeriode.Checked = True Then
            SQL = "Select * From Suppliers Where Kode_Perusahaan = '" & SqlStr(KodePerusahaan) & "' "
            ' Index 0 (GABUNGAN) leaves the query on all of the company's suppliers.
            If CmbSupplier.SelectedIndex > 0 Then
                ' "Nama | S001" splits into "Nama " and " S001", and the trim gives "S001".
                xSplit = CmbSupplier.Text.Split("|")
                SQL = SQL & "and kode_supplier = '" & SqlStr(xSplit(1).Trim) & "'"
            End If
            SQL = SQL & "order by kode_supplier"
            Using Rs1 As DataSet = Binding(SQL, False)
                With Rs1.Tables("MyTable")
                    If .Rows.Count <> 0 Then

                        ' One progress step per supplier, whatever the number of invoices or
                        ' returns under it.
                        Pbar1.Maximum = .Rows.Count

                        For i = 0 To .Rows.Count - 1
                            Pbar1.Value += 1
                            ' Purchase invoices dated on or before the cutoff, whether or not they
                            ' are marked paid. The balance as of that date is worked out from the
                            ' payments below.
                            SQL = "Select no_faktur,tanggal,tgl_jt,gtotal as total,no_invoice_supplier "
                            SQL = SQL & "From Purchase "
                            SQL = SQL & "Where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and "
                            ' SQL SUBSTRING is 1-based, so this compares characters 7 and 8 of the
                            ' invoice number with 'PI'.
                            SQL = SQL & "substring(no_faktur,7,2) = 'PI' and kode_supplier = '" & SqlStr(.Rows(i).Item("kode_supplier")) & "' and "
                            ' Appending 23:59:59 makes the bound cover the whole cutoff day, since
                            ' tanggal may carry a time.
                            SQL = SQL & "tanggal <= '" & Format(Tgl1.Value, "yyyy-MM-dd 23:59:59") & "' "
                            SQL = SQL & "Order by no_faktur,tanggal "
                            Using Rs2 As DataSet = Binding(SQL, False)
                                If Rs2.Tables("MyTable").Rows.Count <> 0 Then
                                    For ii = 0 To Rs2.Tables("MyTable").Rows.Count - 1
                                        Jum = Rs2.Tables("MyTable").Rows(ii).Item("total")
                                        ' These per-invoice values must be reset here. Otherwise
                                        ' payment totals, numbers or dates from the previous
                                        ' invoice would leak into this one.
                                        Jum2 = 0
                                        Nomor_Pelunasan = ""
                                        Tgl_Bayar = ""

                                        ' Each settlement line for this invoice. A line only
                                        ' counts if its payment is dated by the cutoff, which the
                                        ' query inside the loop checks.
                                        SQL = "Select no_pelunasan,bayar from pelunasan_pembelian_details "
                                        SQL = SQL & "Where Kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and "
                                        SQL = SQL & "no_faktur_Beli = '" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("no_faktur")) & "'"
                                        Using RsTemp As DataSet = Binding(SQL, False)
                                            If RsTemp.Tables("MyTable").Rows.Count <> 0 Then
                                                For iii = 0 To RsTemp.Tables("MyTable").Rows.Count - 1
                                                    Dim SS As Boolean = False
                                                    ' Looks for the payment record of this settlement
                                                    ' dated on or before the cutoff. If there is none,
                                                    ' the line was paid after the cutoff and still
                                                    ' counts as owed.
                                                    SQL = "select tanggal from pelunasan_pembelian_bayar "
                                                    SQL = SQL & "where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and "
                                                    SQL = SQL & "no_pelunasan = '" & SqlStr(RsTemp.Tables("MyTable").Rows(iii).Item("no_pelunasan")) & "' and "
                                                    SQL = SQL & "tanggal <= '" & Format(Tgl1.Value, "yyyy-MM-dd 23:59:59") & "'"
                                                    Using Rs3 As DataSet = Binding(SQL, False)
                                                        If Rs3.Tables("MyTable").Rows.Count <> 0 Then
                                                            SS = True
                                                            ' Tgl_Bayar is overwritten by each counted
                                                            ' settlement, so it ends up with the date from the
                                                            ' last one processed.
                                                            Tgl_Bayar = Format(Rs3.Tables("MyTable").Rows(0).Item("tanggal"), "yyyy-MM-dd")
                                                        End If
                                                    End Using
                                                    ' Only settlements paid by the cutoff add to Jum2.
                                                    ' Nomor_Pelunasan likewise keeps the last counted
                                                    ' settlement number.
                                                    If SS = True Then
                                                        Jum2 = Jum2 + RsTemp.Tables("MyTable").Rows(iii).Item("bayar")
                                                        Nomor_Pelunasan = RsTemp.Tables("MyTable").Rows(iii).Item("no_pelunasan")
                                                    End If
                                                Next
                                            End If
                                        End Using

                                        ' Balance as of the cutoff. With a total of 1,000,000 and
                                        ' 600,000 paid by then, Sisa is 400,000. If all of it is
                                        ' paid, Sisa is 0 and no row is written.
                                        Sisa = Jum - Jum2
                                        ' Age in days from the invoice date to the cutoff date,
                                        ' not to today.
                                        Umur = DateDiff(DateInterval.Day, Rs2.Tables("MyTable").Rows(ii).Item("tanggal"), Tgl1.Value)
                                        No_Faktur_Retur = ""
                                        Total = 0
                                        ' Only the first return linked to the invoice is recorded,
                                        ' in no_retur_beli and nilai_retur. It is not taken off
                                        ' Sisa.
                                        SQL = "select no_retur_beli,gtotal from retur_pembelian "
                                        SQL = SQL & "where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and "
                                        SQL = SQL & "no_faktur_beli = '" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("no_faktur")) & "'"
                                        Using RsTemp As DataSet = Binding(SQL, False)
                                            If RsTemp.Tables("MyTable").Rows.Count <> 0 Then
                                                No_Faktur_Retur = RsTemp.Tables("MyTable").Rows(0).Item("no_retur_beli")
                                                Total = RsTemp.Tables("MyTable").Rows(0).Item("gtotal")
                                            End If
                                        End Using
                                        ' Fully settled invoices are left out. Overpaid invoices,
                                        ' where Sisa is negative, are still written.
                                        If Sisa <> 0 Then
                                            SQL = "Insert Into Daftar_hutang (kode_perusahaan,kode_supplier,nama,no_faktur,tanggal,"
                                            SQL = SQL & "Nilai_Real,sisa,Tgl_JT,umur,Userid,keterangan,bayar,no_pelunasan,tgl_bayar,no_retur_beli,nilai_retur)"
                                            SQL = SQL & "Values('" & SqlStr(KodePerusahaan) & "','" & SqlStr(.Rows(i).Item("kode_supplier")) & "','"
                                            SQL = SQL & SqlStr(.Rows(i).Item("nama")) & "','" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("no_faktur")) & "','"

                                            ' Amounts are joined in as plain text, while dates are
                                            ' formatted year-first so the database reads them the
                                            ' same whatever the form's culture.
                                            SQL = SQL & Format(Rs2.Tables("MyTable").Rows(ii).Item("tanggal"), "yyyy-MM-dd HH:mm:ss") & "','"

                                            SQL = SQL & + Jum & "','" & Sisa & "','" & Format(Rs2.Tables("MyTable").Rows(ii).Item("tgl_jt"), "yyyy-MM-dd") & "','"
                                            SQL = SQL & Umur & "','" & SqlStr(UserID) & "','" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("no_invoice_supplier")) & "','"
                                            SQL = SQL & Jum2 & "','" & SqlStr(Nomor_Pelunasan) & "',"
                                            ' With no counted payment, tgl_bayar is sent as an
                                            ' unquoted NULL, not an empty string. The opening
                                            ' quote for the next value is added in both arms.
                                            If Tgl_Bayar = "" Then
                                                SQL = SQL & "NULL,'"
                                            Else
                                                SQL = SQL & "'" & Tgl_Bayar & "','"
                                            End If
                                            SQL = SQL & SqlStr(No_Faktur_Retur) & "','" & Total & "')"
                                            Execute(SQL, False)

                                        End If
                                        Jum = 0
                                    Next
                                End If
                            End Using
                            ' Returns from this supplier dated by the cutoff that are not tied to
                            ' a purchase invoice. They are listed as negative debt unless used in
                            ' a payment by then.
                            SQL = "Select no_retur_beli,tanggal,keterangan,gtotal as total "
                            SQL = SQL & "From retur_Pembelian "
                            SQL = SQL & "Where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and "
                            SQL = SQL & "kode_supplier = '" & SqlStr(.Rows(i).Item("kode_supplier")) & "' and "
                            SQL = SQL & "tanggal <= '" & Format(Tgl1.Value, "yyyy-MM-dd 23:59:59") & "' and no_faktur_beli is null"
                            Using Rs2 As DataSet = Binding(SQL, False)
                                If Rs2.Tables("MyTable").Rows.Count <> 0 Then
                                    For ii = 0 To Rs2.Tables("MyTable").Rows.Count - 1
                                        ' A standalone return used in settlement is recorded with
                                        ' its return number in no_faktur_beli. The join keeps only
                                        ' settlements whose payment is dated on or before the
                                        ' cutoff.
                                        SQL = "select a.no_pelunasan "
                                        SQL = SQL & "from pelunasan_pembelian_details as a inner join pelunasan_pembelian_bayar as b on "
                                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_pelunasan = b.no_pelunasan "
                                        SQL = SQL & "where a.kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and "
                                        SQL = SQL & "a.no_faktur_beli = '" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("no_retur_beli")) & "' and "
                                        SQL = SQL & "b.tanggal <= '" & Format(Tgl1.Value, "yyyy-MM-dd 23:59:59") & "'"
                                        Using RsTemp As DataSet = Binding(SQL, False)
                                            ' No settlement used the return by the cutoff, so it
                                            ' is still open and gets its own row.
                                            If RsTemp.Tables("MyTable").Rows.Count = 0 Then
                                                SQL = "Insert Into Daftar_Hutang (kode_perusahaan,kode_supplier,nama,no_faktur,tanggal,"
                                                SQL = SQL & "Nilai_Real,Sisa,Tgl_JT,umur,Userid,keterangan)"
                                                SQL = SQL & "Values('" & SqlStr(KodePerusahaan) & "','" & SqlStr(.Rows(i).Item("kode_supplier")) & "','"
                                                SQL = SQL & SqlStr(.Rows(i).Item("nama")) & "','" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("no_retur_beli")) & "','"
                                                SQL = SQL & Format(Rs2.Tables("MyTable").Rows(ii).Item("tanggal"), "yyyy-MM-dd") & "','"
                                                ' Nilai_Real and Sisa both hold the negated return
                                                ' total, so 250,000 is stored as -250,000 against
                                                ' the supplier.
                                                SQL = SQL & -Rs2.Tables("MyTable").Rows(ii).Item("Total") & "','"
                                                SQL = SQL & -Rs2.Tables("MyTable").Rows(ii).Item("Total") & "',"
                                                ' Returns have no due date or age, so Tgl_JT and
                                                ' umur are NULL. Payment and return columns are not
                                                ' listed and keep their defaults.
                                                SQL = SQL & "NULL,NULL,'"
                                                SQL = SQL & SqlStr(UserID) & "','" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("keterangan")) & "')"
                                                Execute(SQL, False)
                                            End If
                                        End Using
                                    Next
                                End If
                            End Using
                        Next
                    End If
                End With
            End Using
            ' Reads back exactly the rows written above for this company and user. These rows are
            ' the report's data source.
            SQL = "Select * From Daftar_Hutang Where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and userid = '" & SqlStr(UserID) & "'"
            Using RsHutang As DataSet = Binding(SQL, False)
                If RsHutang.Tables("MyTable").Rows.Count <> 0 Then

                    Dim LPrint As Object
                    ' LPrint is declared As Object, so the report members below are resolved at
                    ' run time. Index 0 gives the summary layout and index 1 the detail layout.
                    If CmbJenis.SelectedIndex = 0 Then
                        LPrint = New L_Daftar_Hutang_Rekap
                    Else
                        LPrint = New L_Daftar_Hutang_Detail
                    End If

                    With Print_Form
                        LPrint.SetDataSource(RsHutang)
                        LPrint.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                        ' Crystal's selection formula repeats the company/user filter, so only
                        ' this user's rows print if the report reads its table directly.
                        SQL = "{Daftar_Hutang.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Daftar_Hutang.UserID} = '" & UserID & "'"
                        LPrint.RecordSelectionFormula = SQL

                        ' The report title shows the chosen supplier entry and, in this branch,
                        ' the cutoff date on a second line, separated by a carriage return.
                        Dim StatusPeriode As String = "Supplier : " & CmbSupplier.Text
                        If ChkPeriode.Checked = True Then
                            StatusPeriode = StatusPeriode & vbCr & "Status Tanggal : " & Format(Tgl1.Value, "dd MMM yyyy")
                        End If
                        LPrint.SummaryInfo.ReportTitle = StatusPeriode

                        ' Only the detail layout gets a value for its userid parameter. Adding the
                        ' value and then applying CurrentValues is the order Crystal needs to take
                        ' it.
                        If CmbJenis.SelectedIndex = 1 Then
                            Dim crParameterFieldDefinitions As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
                            Dim crParameterFieldDefinition As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
                            Dim crParameterValues As CrystalDecisions.Shared.ParameterValues
                            Dim crParameterDiscreteValue As CrystalDecisions.Shared.ParameterDiscreteValue
                            crParameterFieldDefinitions = LPrint.DataDefinition.ParameterFields
                            crParameterFieldDefinition = crParameterFieldDefinitions.Item("userid")
                            crParameterValues = crParameterFieldDefinition.CurrentValues
                            crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                            crParameterDiscreteValue.Value = UserID
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldDefinition.ApplyCurrentValues(crParameterValues)
                        End If

                        ' Print_Form is reused, so the suffix is added only if the caption does
                        ' not already end with it; repeated prints would otherwise stack it.
                        If Not .Text.EndsWith(" | Laporan Daftar Hutang | " & CmbJenis.Text) Then .Text = .Text & " | Laporan Daftar Hutang | " & CmbJenis.Text
                        .CrystalReportViewer1.ReportSource = LPrint
                        .CrystalReportViewer1.DisplayGroupTree = False
                        ' Showing an already open Print_Form again displays the new report source
                        ' in it.
                        .Refresh()
                        .Show()
                    End With

                Else
                    ' Nothing qualified, either because there are no suppliers or because every
                    ' invoice was settled, so no report is opened.
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        Else
            SQL = "Select * From Suppliers Where Kode_Perusahaan = '" & SqlStr(KodePerusahaan) & "' "
            If CmbSupplier.SelectedIndex > 0 Then
                xSplit = CmbSupplier.Text.Split("|")
                SQL = SQL & "and kode_supplier = '" & SqlStr(xSplit(1).Trim) & "'"
            End If
            SQL = SQL & "order by kode_supplier"
            Using Rs1 As DataSet = Binding(SQL, False)
                With Rs1.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        Pbar1.Maximum = .Rows.Count

                        For i = 0 To .Rows.Count - 1
                            Pbar1.Value += 1
                            ' The left joins give one row per invoice, settlement line and payment
                            ' record. An invoice with two settlements comes back twice, which the
                            ' insert condition below handles.
                            SQL = "Select a.no_faktur,a.tanggal,a.flag_ppn,a.tgl_jt,a.gtotal as total,a.no_invoice_supplier,c.tanggal as tgl_bayar,b.bayar,b.no_pelunasan "
                            SQL = SQL & "From Purchase as a left outer join pelunasan_pembelian_details as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur_beli "
                            SQL = SQL & "left outer join pelunasan_pembelian_bayar as c on b.kode_perusahaan = c.kode_perusahaan and b.no_pelunasan = c.no_pelunasan "
                            SQL = SQL & "Where a.kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and "
                            ' No date filter here. Only purchases with lunas = 'T' are taken, and
                            ' their balance counts every payment whatever its date.
                            SQL = SQL & "substring(a.no_faktur,7,2) = 'PI' and a.lunas = 'T' and "
                            SQL = SQL & "a.kode_supplier = '" & SqlStr(.Rows(i).Item("kode_supplier")) & "' "
                            SQL = SQL & "Order by a.no_faktur,a.tanggal"
                            Using Rs2 As DataSet = Binding(SQL, False)
                                If Rs2.Tables("MyTable").Rows.Count <> 0 Then
                                    ' Rows are ordered by invoice number, so repeated rows for one
                                    ' invoice are next to each other.
                                    For ii = 0 To Rs2.Tables("MyTable").Rows.Count - 1

                                        Jum = Rs2.Tables("MyTable").Rows(ii).Item("total")
                                        Jum2 = 0

                                        ' ISNULL makes the sum 0 when there are no settlement
                                        ' lines, so Jum2 is never DBNull. This sum is not limited
                                        ' by date.
                                        SQL = "Select isnull(sum(bayar),0) as bayar from pelunasan_pembelian_details "
                                        SQL = SQL & "Where Kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and "
                                        SQL = SQL & "no_faktur_Beli = '" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("no_faktur")) & "'"
                                        Using RsTemp As DataSet = Binding(SQL, False)
                                            If RsTemp.Tables("MyTable").Rows.Count <> 0 Then
                                                Jum2 = RsTemp.Tables("MyTable").Rows(0).Item("bayar")
                                            End If
                                        End Using

                                        Sisa = Jum - Jum2
                                        ' Age here is counted up to today's date, because no
                                        ' cutoff applies in this branch.
                                        Umur = DateDiff(DateInterval.Day, Rs2.Tables("MyTable").Rows(ii).Item("tanggal"), Now.Date)
                                        No_Faktur_Retur = ""
                                        Total = 0
                                        SQL = "select no_retur_beli,gtotal from retur_pembelian "
                                        SQL = SQL & "where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and "
                                        SQL = SQL & "no_faktur_beli = '" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("no_faktur")) & "'"
                                        Using RsTemp As DataSet = Binding(SQL, False)
                                            If RsTemp.Tables("MyTable").Rows.Count <> 0 Then
                                                No_Faktur_Retur = RsTemp.Tables("MyTable").Rows(0).Item("no_retur_beli")
                                                Total = RsTemp.Tables("MyTable").Rows(0).Item("gtotal")
                                            End If
                                        End Using

                                        ' Writes one row per invoice: only the first of its
                                        ' adjacent joined rows passes, because either ii is 0 or
                                        ' the invoice number differs from the row before. Checking
                                        ' ii = 0 first means row ii - 1 is never read at the
                                        ' start.
                                        If Sisa <> 0 AndAlso (ii = 0 OrElse CStr(Rs2.Tables("MyTable").Rows(ii).Item("no_faktur")) <> CStr(Rs2.Tables("MyTable").Rows(ii - 1).Item("no_faktur"))) Then
                                            SQL = "Insert Into Daftar_hutang (kode_perusahaan,kode_supplier,nama,no_faktur,tanggal,"
                                            SQL = SQL & "Nilai_Real,sisa,Tgl_JT,umur,Userid,keterangan,bayar,no_pelunasan,tgl_bayar,no_retur_beli,nilai_retur)"
                                            SQL = SQL & "Values('" & SqlStr(KodePerusahaan) & "','" & SqlStr(.Rows(i).Item("kode_supplier")) & "','"
                                            SQL = SQL & SqlStr(.Rows(i).Item("nama")) & "','" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("no_faktur")) & "','"
                                            SQL = SQL & Format(Rs2.Tables("MyTable").Rows(ii).Item("tanggal"), "yyyy-MM-dd HH:mm:ss") & "','"
                                            SQL = SQL & + Jum & "','" & Sisa & "','" & Format(Rs2.Tables("MyTable").Rows(ii).Item("tgl_jt"), "yyyy-MM-dd") & "','"
                                            SQL = SQL & Umur & "','" & SqlStr(UserID) & "','" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("no_invoice_supplier")) & "','"
                                            ' One row per invoice, so bayar is the summed Jum2
                                            ' used for Sisa, as in the dated branch.
                                            SQL = SQL & Jum2 & "','"
                                            ' no_pelunasan and tgl_bayar come from the first
                                            ' joined row of the invoice, so with several
                                            ' settlements only that row's number and date appear.
                                            SQL = SQL & SqlStr(General_Class.CekNULL(Rs2.Tables("MyTable").Rows(ii).Item("no_pelunasan"))) & "',"
                                            ' A left join with no match gives DBNull for the
                                            ' payment date, which becomes an unquoted NULL.
                                            If IsDBNull(Rs2.Tables("MyTable").Rows(ii).Item("tgl_bayar")) = True Then
                                                SQL = SQL & "NULL,'"
                                            Else
                                                SQL = SQL & "'" & Format(Rs2.Tables("MyTable").Rows(ii).Item("tgl_bayar"), "yyyy-MM-dd") & "','"
                                            End If
                                            SQL = SQL & SqlStr(No_Faktur_Retur) & "','" & Total & "')"
                                            Execute(SQL, False)
                                        End If
                                        Jum = 0
                                    Next
                                End If
                            End Using

                            ' Standalone returns with flag_pakai = 'T' are listed with no date
                            ' limit. Each one becomes a negative row, the same way as in the dated
                            ' branch.
                            SQL = "Select no_retur_beli,tanggal,keterangan,gtotal as total "
                            SQL = SQL & "From retur_Pembelian "
                            SQL = SQL & "Where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and "
                            ' In this branch the flag alone decides whether a return is still
                            ' open; no settlement lookup is done.
                            SQL = SQL & "flag_pakai = 'T' and kode_supplier = '" & SqlStr(.Rows(i).Item("kode_supplier")) & "' and no_faktur_beli is null "
                            Using Rs2 As DataSet = Binding(SQL, False)
                                If Rs2.Tables("MyTable").Rows.Count <> 0 Then
                                    For ii = 0 To Rs2.Tables("MyTable").Rows.Count - 1
                                        SQL = "Insert Into Daftar_Hutang (kode_perusahaan,kode_supplier,nama,no_faktur,tanggal,"
                                        SQL = SQL & "Nilai_Real,Sisa,Tgl_JT,umur,Userid,keterangan)"
                                        SQL = SQL & "Values('" & SqlStr(KodePerusahaan) & "','" & SqlStr(.Rows(i).Item("kode_supplier")) & "','"
                                        SQL = SQL & SqlStr(.Rows(i).Item("nama")) & "','" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("no_retur_beli")) & "','"
                                        SQL = SQL & Format(Rs2.Tables("MyTable").Rows(ii).Item("tanggal"), "yyyy-MM-dd") & "','"
                                        ' The same negation as the dated branch: Nilai_Real and
                                        ' Sisa both hold minus the return total.
                                        SQL = SQL & -Rs2.Tables("MyTable").Rows(ii).Item("Total") & "','"
                                        SQL = SQL & -Rs2.Tables("MyTable").Rows(ii).Item("Total") & "',"
                                        SQL = SQL & "NULL,NULL,'"
                                        SQL = SQL & SqlStr(UserID) & "','" & SqlStr(Rs2.Tables("MyTable").Rows(ii).Item("keterangan")) & "')"
                                        Execute(SQL, False)
                                    Next
                                End If
                            End Using

                        Next
                    End If
                End With
            End Using
            ' Reads back this user's rows and binds them exactly as in the dated branch. The
            ' cutoff line in the title is skipped, because the period box is unchecked here.
            SQL = "Select * From Daftar_Hutang Where kode_perusahaan = '" & SqlStr(KodePerusahaan) & "' and userid = '" & SqlStr(UserID) & "'"
            Using RsHutang As DataSet = Binding(SQL, False)
                If RsHutang.Tables("MyTable").Rows.Count <> 0 Then

                    Dim LPrint As Object
                    If CmbJenis.SelectedIndex = 0 Then
                        LPrint = New L_Daftar_Hutang_Rekap
                    Else
                        LPrint = New L_Daftar_Hutang_Detail
                    End If

                    With Print_Form
                        LPrint.SetDataSource(RsHutang)
                        LPrint.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                        SQL = "{Daftar_Hutang.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Daftar_Hutang.UserID} = '" & UserID & "'"
                        LPrint.RecordSelectionFormula = SQL

                        Dim StatusPeriode As String = "Supplier : " & CmbSupplier.Text
                        If ChkPeriode.Checked = True Then
                            StatusPeriode = StatusPeriode & vbCr & "Status Tanggal : " & Format(Tgl1.Value, "dd MMM yyyy")
                        End If
                        LPrint.SummaryInfo.ReportTitle = StatusPeriode

                        If CmbJenis.SelectedIndex = 1 Then
                            Dim crParameterFieldDefinitions As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
                            Dim crParameterFieldDefinition As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
                            Dim crParameterValues As CrystalDecisions.Shared.ParameterValues
                            Dim crParameterDiscreteValue As CrystalDecisions.Shared.ParameterDiscreteValue
                            crParameterFieldDefinitions = LPrint.DataDefinition.ParameterFields
                            crParameterFieldDefinition = crParameterFieldDefinitions.Item("userid")
                            crParameterValues = crParameterFieldDefinition.CurrentValues
                            crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                            crParameterDiscreteValue.Value = UserID
                            crParameterValues.Add(crParameterDiscreteValue)
                            crParameterFieldDefinition.ApplyCurrentValues(crParameterValues)
                        End If

                        If Not .Text.EndsWith(" | Laporan Daftar Hutang | " & CmbJenis.Text) Then .Text = .Text & " | Laporan Daftar Hutang | " & CmbJenis.Text
                        .CrystalReportViewer1.ReportSource = LPrint
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()
                    End With

                Else
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        End If

        ' Ends the connection used since OpenConn, after the report has been bound or the message
        ' shown.
        CloseConn()
        ' Resetting the progress bar makes the next print start counting from zero again.
        Pbar1.Value = 0
    End Sub
End Class
