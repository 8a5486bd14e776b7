' Builds reports over the Pelunasan_Pembelian records of the current company from a date range and
' optional supplier, payment-method and validating-user filters, then shows them in the Crystal
' Reports viewer on Print_Form. On load the form fills its filter combos from the database, each
' headed by a GABUNGAN entry that means no filter, and pressing Enter moves focus field by field
' up to the print button. BtnCetak_Click validates the filters and branches on the report type.
' The first two types rebuild this user's rows in Laporan_Pelunasan_Pembelian_Rekap and report
' from that table. The per-supplier type only checks that matching rows exist, then gives the
' report its own selection formula and parameters. All queries share the SQL string and run
' between OpenConn and CloseConn.
Imports System.Data.SqlClient

Partial Public Class L_Pelunasan_Pembelian
    Dim Ext As String = ""

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil. Concatenating with "" first turns Nothing into an empty string, so Replace
    ''' always gets a string.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Replace(Value & "", "'", "''")
    End Function

    ''' <summary>
    ''' Each time the form is activated, focus returns to the start date, which is the first field
    ''' of the Enter-key chain.
    ''' </summary>
    Private Sub L_Pelunasan_Pembelian_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Tgl1.Focus()
    End Sub

    Private Sub Laporan_Pembelian_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Both ends of the period default to today, so printing straight away covers a single day.
        Tgl1.Value = Now.Date : Tgl2.Value = Now.Date

        ' The three lookups below run on the connection opened here. It is closed again before the
        ' report-type list is filled, because that list is fixed and needs no database.
        OpenConn()

        CmbCB.Items.Clear()
        ' Index 0 is always GABUNGAN. BtnCetak_Click adds a condition only when SelectedIndex > 0,
        ' so index 0 means no filter, and a typed value that leaves SelectedIndex at -1 adds no
        ' filter either.
        CmbCB.Items.Add("GABUNGAN")
        ' Only the current company's payment methods are listed, sorted by name. Each reader is
        ' disposed by its Using block before the next query opens another.
        Using Rd As SqlDataReader = Open("select cara_bayar from cara_bayar where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by cara_bayar", False)
            Do While Rd.Read
                CmbCB.Items.Add(Rd.Item("cara_bayar"))
            Loop
        End Using
        CmbCB.SelectedIndex = 0

        CmbUser.Items.Clear()
        CmbUser.Items.Add("GABUNGAN")
        Using Rd As SqlDataReader = Open("select userid from users where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by userid", False)
            Do While Rd.Read
                CmbUser.Items.Add(Rd.Item("userid"))
            Loop
        End Using
        CmbUser.SelectedIndex = 0

        CmbSupplier.Items.Clear()
        CmbSupplier.Items.Add("GABUNGAN")
        Using Rd As SqlDataReader = Open("select kode_supplier,nama from suppliers where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by kode_supplier", False)
            Do While Rd.Read
                ' Items are stored as "code | name". The print handler splits on "|" and keeps the
                ' trimmed first part, so choosing "S01 | Name" filters on supplier code S01.
                CmbSupplier.Items.Add(Rd.Item("kode_supplier") & " | " & Rd.Item("nama"))
            Loop
        End Using
        CmbSupplier.SelectedIndex = 0

        CloseConn()

        ' The item order matters: BtnCetak_Click picks the report by SelectedIndex, with 0 for the
        ' recap, 1 for the detail and any other index for the per-supplier recap.
        CmbJenis.Items.Clear()
        CmbJenis.Items.Add("Rekap Pelunasan Pembelian")
        CmbJenis.Items.Add("Detail Pelunasan Pembelian")
        CmbJenis.Items.Add("Rekap Pelunasan Per Supplier")
        CmbJenis.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Enter moves focus along the chain Tgl1, Tgl2, CmbSupplier, CmbCB, CmbUser, CmbJenis and
    ''' finally BtnCetak. Each KeyPress handler in the form performs one step of it.
    ''' </summary>
    Private Sub Tgl1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbSupplier.Focus()
        End If
    End Sub

    Private Sub CmbSupplier_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbCB.Focus()
        End If
    End Sub

    Private Sub CmbJenis_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCetak.Focus()
        End If
    End Sub

    Private Sub BtnExit_Click(sender As System.Object, e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnCetak_Click(sender As System.Object, e As System.EventArgs) Handles BtnCetak.Click
        ' The checks run in order and stop at the first failure, showing a warning and focusing
        ' that field. The empty-text checks only trip if a combo's text has been cleared, because
        ' each combo starts on an item.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode I tidak boleh lebih dari periode II . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' A reversed period resets both dates to today instead of swapping them, and nothing
            ' is printed.
            Tgl1.Value = Now.Date : Tgl2.Value = Now.Date : Tgl1.Focus() : Exit Sub
        ElseIf CmbSupplier.Text.Trim.Length = 0 Then
            MessageBox.Show("Supplier harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSupplier.Focus() : Exit Sub
        ElseIf CmbCB.Text.Trim.Length = 0 Then
            MessageBox.Show("Cara bayar harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbCB.Focus() : Exit Sub
        ElseIf CmbUser.Text.Trim.Length = 0 Then
            MessageBox.Show("User ID harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbUser.Focus() : Exit Sub
        ElseIf CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis laporan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus() : Exit Sub
        End If

        ' The connection stays open through whichever branch runs and is closed once at the end of
        ' the handler.
        OpenConn()

        If CmbJenis.SelectedIndex = 0 Then
            ' Clears only this user's rows first, so the table then holds just this run's rows for
            ' this user, while rows written by other users stay in place.
            SQL = "Delete From Laporan_Pelunasan_Pembelian_Rekap Where UserID = '" & SqlText(UserID) & "'" : Execute(SQL, False)
            ' Yields one row per header and payment line. The header is joined to its
            ' pelunasan_pembelian_bayar rows on company and number, so a settlement paid by two
            ' methods appears twice.
            SQL = "Select a.no_pelunasan,a.tanggal,a.keterangan,a.user_validasi,b.cara_bayar "
            SQL += "From Pelunasan_Pembelian as a inner join pelunasan_pembelian_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL += "a.no_pelunasan = b.no_pelunasan "
            SQL += "Where a.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
            ' The bayar date is compared from 00:00:00 on the first day to 23:59:59 on the last,
            ' so both end days are included whole.
            SQL += "b.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
            SQL += Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
            ' Optional filters are appended as extra AND clauses only when an item other than
            ' GABUNGAN is chosen.
            If CmbCB.SelectedIndex > 0 Then SQL += "and b.cara_bayar = '" & SqlText(CmbCB.Text) & "'"
            If CmbUser.SelectedIndex > 0 Then SQL += "and a.User_Validasi = '" & SqlText(CmbUser.Text) & "'"
            Using DS As DataSet = Binding(SQL, False)
                ' Binding returns its rows in the table named MyTable, and every lookup in this
                ' handler reads that name.
                Dim DT As DataTable = DS.Tables("MyTable")
                If DT.Rows.Count <> 0 Then
                    For i As Integer = 0 To DT.Rows.Count - 1
                        ' NoDataValid marks a header that has no detail line joined to an existing
                        ' purchase invoice, or, when a supplier is chosen, none for that supplier.
                        ' Such headers produce no report rows.
                        Dim NoDataValid As Boolean = False
                        SQL = "Select a.* "
                        SQL += "From pelunasan_pembelian_details as a inner join purchase as b on "
                        SQL += "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur_beli = b.no_faktur "
                        SQL += "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                        SQL += "a.no_pelunasan = '" & SqlText(DT.Rows(i).Item("no_pelunasan")) & "' "
                        If CmbSupplier.SelectedIndex > 0 Then
                            ' The supplier code is the part of the combo text before "|", trimmed
                            ' of spaces.
                            xSplit = CmbSupplier.Text.Split("|")
                            SQL += "and a.kode_supplier = '" & SqlText(xSplit(0).Trim) & "'"
                        End If
                        Using DSDetail As DataSet = Binding(SQL, False)
                            If DSDetail.Tables("MyTable").Rows.Count = 0 Then NoDataValid = True
                        End Using

                        ' Re-reads the bayar lines for this settlement, limited to the outer row's
                        ' payment method, and inserts one row per line carrying that line's total.
                        SQL = "Select * From pelunasan_pembelian_bayar Where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                        SQL += "no_pelunasan = '" & SqlText(DT.Rows(i).Item("no_pelunasan")) & "'"
                        SQL += "and Cara_Bayar = '" & SqlText(DT.Rows(i).Item("cara_bayar")) & "'"
                        Using DSBayar As DataSet = Binding(SQL, False)
                            If DSBayar.Tables("MyTable").Rows.Count > 0 Then
                                For j As Integer = 0 To DSBayar.Tables("MyTable").Rows.Count - 1
                                    ' The flag is tested inside the loop, so a header flagged
                                    ' above still runs the bayar query but writes nothing.
                                    If NoDataValid = False Then
                                        SQL = "Insert into Laporan_pelunasan_pembelian_Rekap (kode_perusahaan,no_pelunasan,tanggal,"
                                        SQL += "keterangan,cara_bayar,total,uservalidasi,userid)"
                                        SQL += "values('" & SqlText(KodePerusahaan) & "','" & SqlText(DT.Rows(i).Item("no_pelunasan")) & "','"
                                        ' Only the date part of the header date is stored,
                                        ' formatted as yyyy-MM-dd.
                                        SQL += Format(DT.Rows(i).Item("tanggal"), "yyyy-MM-dd") & "','"
                                        SQL += SqlText(DT.Rows(i).Item("keterangan")) & "','"
                                        SQL += SqlText(DSBayar.Tables("MyTable").Rows(j).Item("cara_bayar")) & "','"
                                        SQL += ChangeCommaToDot(DSBayar.Tables("MyTable").Rows(j).Item("total")) & "','"
                                        SQL += SqlText(DT.Rows(i).Item("user_validasi")) & "','" & SqlText(UserID) & "')"
                                        Execute(SQL, False)
                                    End If
                                Next j
                            End If
                        End Using
                    Next i
                End If
            End Using

            ' Reads back only this company's rows for this user. An empty result means no
            ' settlement passed the filters, and only a message is shown.
            SQL = "Select kode_perusahaan From Laporan_Pelunasan_Pembelian_Rekap Where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and userid = '" & SqlText(UserID) & "'"
            Using DSLap As DataSet = Binding(SQL, False)
                If DSLap.Tables("MyTable").Rows.Count = 0 Then
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The recap report takes the rows just written as its data source, and its
                    ' record selection formula uses the same company and user condition.
                    Dim cr As New L_Pelunasan_Pembelian_Rekap : Dim Pr = Print_Form
                    cr.SetDataSource(DSLap)
                    cr.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    cr.RecordSelectionFormula = "{Laporan_Pelunasan_Pembelian_Rekap.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Laporan_Pelunasan_Pembelian_Rekap.UserID} = '" & UserID & "'"
                    ' The title shows both ends of the period as dd MMM yyyy, then on a new line
                    ' the chosen payment method and user, which read GABUNGAN when unfiltered.
                    cr.SummaryInfo.ReportTitle = "Periode : " & Format(Tgl1.Value, "dd MMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMM yyyy") & vbCr & "Cara Bayar : " & CmbCB.Text & " | User ID : " & CmbUser.Text
                    ' Print_Form's caption gets this suffix only if it does not already end with
                    ' it, so printing the same report again does not repeat it.
                    If Not Pr.Text.EndsWith(" | Laporan Pelunasan Pembelian Rekap ") Then Pr.Text += " | Laporan Pelunasan Pembelian Rekap "
                    Pr.CrystalReportViewer1.ReportSource = cr : Pr.CrystalReportViewer1.DisplayGroupTree = False
                    Pr.Refresh() : Pr.Show()
                End If
            End Using
        ElseIf CmbJenis.SelectedIndex = 1 Then
            ' The detail report is filled by the same steps as the recap and into the same table;
            ' only the report class and caption differ.
            SQL = "Delete From Laporan_Pelunasan_pembelian_Rekap Where UserID = '" & SqlText(UserID) & "'" : Execute(SQL, False)
            SQL = "Select a.no_pelunasan,a.tanggal,a.keterangan,a.user_validasi,b.cara_bayar "
            SQL += "From Pelunasan_Pembelian as a inner join pelunasan_pembelian_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL += "a.no_pelunasan = b.no_pelunasan "
            SQL += "Where a.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
            SQL += "b.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
            SQL += Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
            If CmbCB.SelectedIndex > 0 Then SQL += "and b.cara_bayar = '" & SqlText(CmbCB.Text) & "'"
            If CmbUser.SelectedIndex > 0 Then SQL += "and a.User_Validasi = '" & SqlText(CmbUser.Text) & "'"
            Using DS As DataSet = Binding(SQL, False)
                Dim DT As DataTable = DS.Tables("MyTable")
                If DT.Rows.Count <> 0 Then
                    For i As Integer = 0 To DT.Rows.Count - 1
                        Dim NoDataValid As Boolean = False
                        SQL = "Select a.* "
                        SQL += "From pelunasan_pembelian_details as a inner join purchase as b on "
                        SQL += "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur_beli = b.no_faktur "
                        SQL += "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                        SQL += "a.no_pelunasan = '" & SqlText(DT.Rows(i).Item("no_pelunasan")) & "' "
                        If CmbSupplier.SelectedIndex > 0 Then
                            xSplit = CmbSupplier.Text.Split("|")
                            SQL += "and a.kode_supplier = '" & SqlText(xSplit(0).Trim) & "'"
                        End If
                        Using DSDetail As DataSet = Binding(SQL, False)
                            If DSDetail.Tables("MyTable").Rows.Count = 0 Then NoDataValid = True
                        End Using

                        SQL = "Select * From pelunasan_pembelian_bayar Where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                        SQL += "no_pelunasan = '" & SqlText(DT.Rows(i).Item("no_pelunasan")) & "'"
                        SQL += "and Cara_Bayar = '" & SqlText(DT.Rows(i).Item("cara_bayar")) & "'"
                        Using DSBayar As DataSet = Binding(SQL, False)
                            If DSBayar.Tables("MyTable").Rows.Count > 0 Then
                                For j As Integer = 0 To DSBayar.Tables("MyTable").Rows.Count - 1
                                    If NoDataValid = False Then
                                        SQL = "Insert into Laporan_Pelunasan_pembelian_Rekap (kode_perusahaan,no_pelunasan,tanggal,"
                                        SQL += "keterangan,cara_bayar,total,uservalidasi,userid)"
                                        SQL += "values('" & SqlText(KodePerusahaan) & "','" & SqlText(DT.Rows(i).Item("no_pelunasan")) & "','"
                                        SQL += Format(DT.Rows(i).Item("tanggal"), "yyyy-MM-dd") & "','"
                                        SQL += SqlText(DT.Rows(i).Item("keterangan")) & "','"
                                        SQL += SqlText(DSBayar.Tables("MyTable").Rows(j).Item("cara_bayar")) & "','"
                                        SQL += ChangeCommaToDot(DSBayar.Tables("MyTable").Rows(j).Item("total")) & "','"
                                        SQL += SqlText(DT.Rows(i).Item("user_validasi")) & "','" & SqlText(UserID) & "')"
                                        Execute(SQL, False)
                                    End If
                                Next j
                            End If
                        End Using
                    Next i
                End If
            End Using

            ' Unlike the recap branch, all columns of the rows are read back here and passed to
            ' the detail report.
            SQL = "Select * From Laporan_pelunasan_pembelian_Rekap Where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and userid = '" & SqlText(UserID) & "'"
            Using DSLap As DataSet = Binding(SQL, False)
                If DSLap.Tables("MyTable").Rows.Count = 0 Then
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Dim cr As New L_Pelunasan_Pembelian_Detail : Dim Pr = Print_Form
                    cr.SetDataSource(DSLap)
                    cr.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    cr.RecordSelectionFormula = "{Laporan_Pelunasan_Pembelian_Rekap.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Laporan_Pelunasan_Pembelian_Rekap.UserID} = '" & UserID & "'"
                    cr.SummaryInfo.ReportTitle = "Periode : " & Format(Tgl1.Value, "dd MMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMM yyyy") & vbCr & "Cara Bayar : " & CmbCB.Text & " | User ID : " & CmbUser.Text
                    If Not Pr.Text.EndsWith(" | Laporan Pelunasan Pembelian Detail ") Then Pr.Text += " | Laporan Pelunasan Pembelian Detail "
                    Pr.CrystalReportViewer1.ReportSource = cr : Pr.CrystalReportViewer1.DisplayGroupTree = False
                    Pr.Refresh() : Pr.Show()
                End If
            End Using
        Else
            ' No rows are written here. The query joins header, detail and bayar rows only to
            ' learn whether anything matches, and the report applies the same filters itself
            ' through CRSF.
            SQL = "SELECT dbo.Pelunasan_Pembelian.No_Pelunasan "
            SQL += "FROM dbo.Pelunasan_Pembelian INNER JOIN "
            SQL += "dbo.Pelunasan_Pembelian_Details ON dbo.Pelunasan_Pembelian.Kode_Perusahaan = dbo.Pelunasan_Pembelian_Details.Kode_Perusahaan AND "
            SQL += "dbo.Pelunasan_Pembelian.No_Pelunasan = dbo.Pelunasan_Pembelian_Details.No_Pelunasan INNER JOIN "
            SQL += "dbo.Pelunasan_Pembelian_Bayar ON dbo.Pelunasan_Pembelian.Kode_Perusahaan = dbo.Pelunasan_Pembelian_Bayar.Kode_Perusahaan AND "
            SQL += "dbo.Pelunasan_Pembelian.No_Pelunasan = dbo.Pelunasan_Pembelian_Bayar.No_Pelunasan "
            SQL += "WHERE dbo.Pelunasan_Pembelian.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
            ' The period is tested on the header date here, whereas the other two reports test the
            ' bayar date.
            SQL += "dbo.Pelunasan_Pembelian.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
            SQL += Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
            ' CRSF repeats each SQL condition in Crystal formula syntax, with dates inside #
            ' delimiters, so the report selects the same rows the check above found.
            CRSF = "{Pelunasan_Pembelian.Kode_Perusahaan} = '" & KodePerusahaan & "' and "
            CRSF += "{Pelunasan_Pembelian.Tanggal} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and "
            CRSF += "{Pelunasan_Pembelian.Tanggal} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "
            ' Each optional filter is added to SQL and CRSF together so the two conditions stay in
            ' step.
            If CmbSupplier.SelectedIndex > 0 Then
                xSplit = CmbSupplier.Text.Split("|")
                SQL += "and dbo.Pelunasan_Pembelian_Details.Kode_Supplier = '" & SqlText(xSplit(0).Trim) & "'"
                CRSF += "and {Pelunasan_Pembelian_Details.Kode_Supplier} = '" & xSplit(0).Trim & "'"
            End If
            If CmbCB.SelectedIndex > 0 Then
                SQL += "and dbo.Pelunasan_Pembelian_Bayar.Cara_Bayar = '" & SqlText(CmbCB.Text) & "'"
                CRSF += "and {Pelunasan_Pembelian_Bayar.Cara_Bayar} = '" & CmbCB.Text & "'"
            End If
            If CmbUser.SelectedIndex > 0 Then
                SQL += "and dbo.Pelunasan_Pembelian.User_Validasi = '" & SqlText(CmbUser.Text) & "'"
                CRSF += "and {Pelunasan_Pembelian.User_Validasi} = '" & CmbUser.Text & "'"
            End If
            ' The result serves both as the empty check and as the report's data source.
            Using DSLap As DataSet = Binding(SQL, False)
                If DSLap.Tables("MyTable").Rows.Count = 0 Then
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Dim cr As New L_Pelunasan_Pembelian_Supplier : Dim Pr = Print_Form
                    cr.SetDataSource(DSLap)
                    cr.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    ' Four parameters are set, Tgl1, Tgl2, Cara_Bayar and User, each in the same
                    ' way: fetch its definition by name, add one discrete value to its current
                    ' values, then apply them.
                    Dim dpf As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions = cr.DataDefinition.ParameterFields
                    Dim dpfd As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
                    Dim dpvs As CrystalDecisions.Shared.ParameterValues
                    Dim dpv As CrystalDecisions.Shared.ParameterDiscreteValue

                    ' The report receives the start date as text in yyyy-MM-dd 00:00:00 form, not
                    ' as a date value.
                    dpfd = dpf.Item("Tgl1") : dpvs = dpfd.CurrentValues : dpv = New CrystalDecisions.Shared.ParameterDiscreteValue
                    dpv.Value = Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") : dpvs.Add(dpv) : dpfd.ApplyCurrentValues(dpvs)

                    dpfd = dpf.Item("Tgl2") : dpvs = dpfd.CurrentValues : dpv = New CrystalDecisions.Shared.ParameterDiscreteValue
                    dpv.Value = Format(Tgl2.Value, "yyyy-MM-dd 00:00:00") : dpvs.Add(dpv) : dpfd.ApplyCurrentValues(dpvs)

                    dpfd = dpf.Item("Cara_Bayar") : dpvs = dpfd.CurrentValues : dpv = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ' Cara_Bayar and User receive the combo text as shown, so an unfiltered run
                    ' passes GABUNGAN rather than a blank.
                    dpv.Value = CmbCB.Text : dpvs.Add(dpv) : dpfd.ApplyCurrentValues(dpvs)

                    dpfd = dpf.Item("User") : dpvs = dpfd.CurrentValues : dpv = New CrystalDecisions.Shared.ParameterDiscreteValue
                    dpv.Value = CmbUser.Text : dpvs.Add(dpv) : dpfd.ApplyCurrentValues(dpvs)

                    ' Set after the parameters, this selection formula carries the company, period
                    ' and any chosen filters.
                    cr.RecordSelectionFormula = CRSF
                    cr.SummaryInfo.ReportTitle = "Periode : " & Format(Tgl1.Value, "dd MMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMM yyyy") & vbCr & "Cara Bayar : " & CmbCB.Text & " | User ID : " & CmbUser.Text
                    If Not Pr.Text.EndsWith(" | Laporan Rekap Pelunasan Pembelian Per Supplier ") Then Pr.Text += " | Laporan Rekap Pelunasan Pembelian Per Supplier "
                    Pr.CrystalReportViewer1.ReportSource = cr : Pr.CrystalReportViewer1.DisplayGroupTree = False
                    Pr.Refresh() : Pr.Show()
                End If
            End Using
        End If

        ' Reached after every report type, whether or not a report was shown.
        CloseConn()
    End Sub

    ''' <summary>
    ''' Despite its name, this handles Enter in CmbCB and moves focus to CmbUser.
    ''' </summary>
    Private Sub CmbSales_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbUser.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the user combo moves on to the report type, whose own handler then moves to
    ''' BtnCetak.
    ''' </summary>
    Private Sub CmbUser_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbUser.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenis.Focus()
        End If
    End Sub
End Class
