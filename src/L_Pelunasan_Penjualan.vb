' Builds and shows one of three settlement reports (rekap per payment method, rekap per service
' type and payment method, or detail) for the chosen company, date range, stock owner, payment
' method and validating user. The form's Load handler fills the filter combos from the database.
' The print button first refuses to run while any service header for xKodeSO is still unfinished.
' It then rebuilds the rows for the current UserID in the scratch table
' Laporan_Pelunasan_Penjualan_Rekap through nested header, detail and payment queries. The chosen
' Crystal report reads those rows and is shown in the shared Print_Form instance. Every query is
' concatenated into the shared SQL variable and run through Open, Binding or Execute between
' OpenConn and CloseConn.
Imports System.Data.SqlClient

Public Class L_Pelunasan_Penjualan
    Dim Ext As String = ""

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil; Convert.ToString turns Nothing or DBNull into an empty string, so a null
    ''' cell yields ''.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Replace(Convert.ToString(Value), "'", "''")
    End Function

    ''' <summary>
    ''' Runs on every activation, not just the first show, so returning to the form always puts the
    ''' cursor back on the start date.
    ''' </summary>
    Private Sub L_Pelunasan_Penjualan_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Tgl1.Focus()
    End Sub

    ''' <summary>
    ''' Both dates default to today, so a report printed at once covers one full day (00:00:00 to
    ''' 23:59:59 in BtnCetak).
    ''' </summary>
    Private Sub Laporan_Penjualan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date

        ' One connection is opened for all three combo lookups below and closed once they are
        ' done.
        Call OpenConn()
        'Stock Owner
        CmbSO.Items.Clear()

        ' A level 3 user gets only their own stock owner and no GABUNGAN entry, so they cannot
        ' pick the combined view; other levels get GABUNGAN first, then every owner of the
        ' company.
        If UserLevel = "3" Then
            SQL = "select kode_stock_owner from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & xKodeSO & "' order by kode_stock_owner"
        Else
            CmbSO.Items.Add("GABUNGAN")
            SQL = "select kode_stock_owner from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' order by kode_stock_owner"
        End If

        ' Each reader is disposed by its Using block before the next Open call on the shared
        ' connection.
        Using RS As SqlDataReader = Open(SQL, False)
            Do While RS.Read
                CmbSO.Items.Add(RS.Item("kode_stock_owner"))
            Loop
        End Using

        ' Preselects the user's own stock owner by text; for level 3 this is the only item in the
        ' list.
        CmbSO.Text = xKodeSO

        'Cara Bayar
        CmbCB.Items.Clear()
        ' Index 0 is GABUNGAN; BtnCetak treats SelectedIndex 0 as no payment-method filter, so the
        ' placeholder must stay first.
        CmbCB.Items.Add("GABUNGAN")

        Using RS1 As SqlDataReader = Open("select cara_bayar from cara_bayar where kode_perusahaan = '" & KodePerusahaan & "' order by cara_bayar", False)
            Do While RS1.Read
                CmbCB.Items.Add(RS1.Item("cara_bayar"))
            Loop
        End Using

        ' Defaults to GABUNGAN (no filter).
        CmbCB.SelectedIndex = 0

        'User ID
        CmbUser.Items.Clear()
        ' As with payment method, GABUNGAN at index 0 means no filter on the validating user.
        CmbUser.Items.Add("GABUNGAN")

        Using RS2 As SqlDataReader = Open("select userid from users where kode_perusahaan = '" & KodePerusahaan & "' order by userid", False)
            Do While RS2.Read
                CmbUser.Items.Add(RS2.Item("userid"))
            Loop
        End Using

        CmbUser.SelectedIndex = 0
        Call CloseConn()

        ' The order of these three items is the contract with BtnCetak, which branches on
        ' SelectedIndex 0, 1 and anything else (the detail report).
        CmbJenis.Items.Clear()
        CmbJenis.Items.Add("Rekap Pelunasan Per Cara Bayar")
        CmbJenis.Items.Add("Rekap Pelunasan Per Jenis Service Per Cara Bayar")
        CmbJenis.Items.Add("Detail Pelunasan Penjualan")
        CmbJenis.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Enter moves focus along Tgl1, Tgl2, CmbSO, CmbCB, CmbUser, CmbJenis and then BtnCetak, one
    ''' handler per step.
    ''' </summary>
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbSO.Focus()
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
    ''' Validates the filters, blocks printing while service transactions are open, rebuilds this
    ''' user's rows in the scratch table, then binds the selected Crystal report to them and shows
    ''' it.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        Dim Pesan As String
        Dim MyTable As DataTable

        ' A reversed range is rejected and both dates are reset to today instead of being swapped.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode I tidak boleh lebih dari periode II . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If

        ' The three combos are checked by text, so an item must be selected or typed; the report
        ' type is checked by index because it only has fixed items.
        If CmbSO.Text.Trim.Length = 0 Then
            MessageBox.Show("Stock owner harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSO.Focus()
            Exit Sub
        End If

        If CmbCB.Text.Trim.Length = 0 Then
            MessageBox.Show("Cara bayar harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbCB.Focus()
            Exit Sub
        End If

        If CmbUser.Text.Trim.Length = 0 Then
            MessageBox.Show("User ID harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbUser.Focus()
            Exit Sub
        End If

        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis laporan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If

        ' This connection stays open for every query and insert below and is closed once at the
        ' end of the method.
        Call OpenConn()

        'Cek Service
        SQL = "SELECT No_Faktur, 'Cepat' AS Jenis_Service FROM service_cepat_header WHERE Flag_Pakai = 'T' AND Batal IS NULL AND kode_so = '" & xKodeSO & "' "
        SQL = SQL + "UNION ALL "
        SQL = SQL + "SELECT No_Faktur, 'BTTJ' AS Jenis_Service FROM service_bttj_header WHERE Flag_Pakai = 'T' AND Batal IS NULL AND kode_so = '" & xKodeSO & "' "
        SQL = SQL + "UNION ALL "
        SQL = SQL + "SELECT No_Faktur, 'Umum' AS Jenis_Service FROM service_umum_header WHERE Flag_Pakai = 'T' AND Batal IS NULL AND kode_stock_owner = '" & xKodeSO & "' "

        ' The check is driven by xKodeSO, not by the stock owner picked in CmbSO. Any header in
        ' the three service tables with Flag_Pakai 'T' and no Batal value is listed (invoice
        ' number plus Cepat, BTTJ or Umum) and the method returns before any report is built.
        Using RS As SqlDataReader = Open(SQL, False)
            If RS.HasRows = True Then
                Pesan = "Masih ada transaksi service yang belum selesai:" & vbNewLine
                Do While RS.Read
                    Pesan = Pesan & "- " & RS.Item("No_Faktur").ToString & " (" & RS.Item("Jenis_Service").ToString & ")" & vbNewLine
                Loop
                MessageBox.Show(Pesan, "Peringatan", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End Using

        ' Rekap per payment method. Branches 0 and 1 fill the scratch table the same way and
        ' differ only in the report class they bind.
        If CmbJenis.SelectedIndex = 0 Then
            ' Clears this user's earlier rows so the report shows only this run. The delete keys
            ' on UserID alone, while the later read and the report formula also match
            ' kode_perusahaan.
            SQL = "Delete From Laporan_Pelunasan_Penjualan_Rekap Where UserID = '" & UserID & "'"
            Call Execute(SQL, False)
            ' One row per settlement and payment line whose payment date falls in the range, so a
            ' settlement paid by two methods appears twice, once for each cara_bayar.
            SQL = "Select a.no_pelunasan,a.tanggal,a.keterangan,a.user_validasi,b.cara_bayar "
            SQL = SQL + "From Pelunasan_Penjualan as a inner join pelunasan_penjualan_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL + "a.no_pelunasan = b.no_pelunasan "
            SQL = SQL + "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
            ' Tgl1 at 00:00:00 and Tgl2 at 23:59:59 make both end days inclusive, e.g. Tgl1 = Tgl2
            ' = the 5th of a month covers that whole day.
            SQL = SQL + "b.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
            SQL = SQL + Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
            ' The stock owner filter compares the trimmed, upper-cased text with GABUNGAN, while
            ' payment method and user filter only when an item past index 0 is selected.
            If Not CmbSO.Text.Trim.ToUpper = "GABUNGAN" Then
                SQL = SQL + "and b.kode_stock_owner = '" & SqlText(CmbSO.Text) & "'"
            End If
            If CmbCB.SelectedIndex > 0 Then
                SQL = SQL + "and b.cara_bayar = '" & SqlText(CmbCB.Text) & "'"
            End If
            If CmbUser.SelectedIndex > 0 Then
                SQL = SQL + "and a.User_Validasi = '" & SqlText(CmbUser.Text) & "'"
            End If

            ' Binding returns a DataSet whose rows are read from the table named MyTable. Each
            ' nested query below reuses the SQL variable only after the outer result is already
            ' loaded.
            Using MyDataSet As DataSet = Binding(SQL, False)
                MyTable = MyDataSet.Tables("MyTable")
                If MyTable.Rows.Count <> 0 Then
                    Dim MyTable1, MyTable2 As DataTable
                    ' For each settlement row: load its invoice details, and for each detail, load
                    ' the payment lines with the same cara_bayar as the outer row. Then insert one
                    ' scratch row per payment line.
                    For i = 0 To MyTable.Rows.Count - 1
                        SQL = "Select a.* "
                        ' The left outer join keeps every detail row even with no matching
                        ' penjualan record; only a.* is selected, so the join adds no columns.
                        SQL = SQL + "From pelunasan_penjualan_details as a left outer join penjualan as b on "
                        SQL = SQL + "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur_jual = b.no_faktur "
                        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "a.no_pelunasan = '" & SqlText(MyTable.Rows(i).Item("no_pelunasan")) & "' "

                        Using MyDataSet1 As DataSet = Binding(SQL, False)
                            MyTable1 = MyDataSet1.Tables("MyTable")
                            If MyTable1.Rows.Count <> 0 Then
                                For y = 0 To MyTable1.Rows.Count - 1
                                    ' This query depends only on the outer row, not on the detail
                                    ' row y, so it returns the same payment lines for every detail
                                    ' of one settlement.
                                    SQL = "Select * From pelunasan_Penjualan_bayar Where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL + "no_pelunasan = '" & SqlText(MyTable.Rows(i).Item("no_pelunasan")) & "'"
                                    SQL = SQL + "and Cara_Bayar = '" & SqlText(MyTable.Rows(i).Item("cara_bayar")) & "'"

                                    Using MyDataSet2 As DataSet = Binding(SQL, False)
                                        MyTable2 = MyDataSet2.Tables("MyTable")
                                        If MyTable2.Rows.Count > 0 Then
                                            For z = 0 To MyTable2.Rows.Count - 1
                                                ' Each inserted row copies the settlement's
                                                ' no_pelunasan, keterangan and user_validasi, the
                                                ' detail's invoice number, invoice date and nama,
                                                ' and the payment line's cara_bayar, charge values
                                                ' and date. The current UserID marks the row as this
                                                ' user's.
                                                SQL = "Insert into Laporan_pelunasan_Penjualan_Rekap(kode_perusahaan,no_pelunasan,no_faktur_jual,"
                                                SQL = SQL + "tanggal,keterangan,cara_bayar,total,persen_charge,charge,uservalidasi,userid,customer,tgl_bayar)"
                                                SQL = SQL + "values('" & KodePerusahaan & "','" & SqlText(MyTable.Rows(i).Item("no_pelunasan")) & "','"
                                                SQL = SQL & SqlText(MyTable1.Rows(y).Item("no_faktur_jual")) & "','"
                                                SQL = SQL + Format(MyTable1.Rows(y).Item("tgl_faktur_jual"), "yyyy-MM-dd") & "','"
                                                SQL = SQL & Replace(MyTable.Rows(i).Item("keterangan").ToString, "'", "''") & "','"
                                                SQL = SQL & SqlText(MyTable2.Rows(z).Item("cara_bayar")) & "','"
                                                ' Amount choice: with several invoices, each row
                                                ' takes the detail's own bayar; with one invoice, it
                                                ' takes the payment line's total. E.g. one
                                                ' settlement, one method, invoices of 100 and 250
                                                ' gives two rows of 100 and 250. A single invoice
                                                ' paid by cash 200 and card 150 gives two outer
                                                ' rows, each with its own total.
                                                If MyTable1.Rows.Count > 1 Then
                                                    SQL = SQL & ChangeCommaToDot(MyTable1.Rows(y).Item("bayar")) & "','"
                                                Else
                                                    SQL = SQL & ChangeCommaToDot(MyTable2.Rows(z).Item("total")) & "','"
                                                End If
                                                SQL = SQL + ChangeCommaToDot(MyTable2.Rows(z).Item("persen_charge")) & "','"
                                                SQL = SQL + ChangeCommaToDot(MyTable2.Rows(z).Item("charge")) & "','"
                                                ' UserID and KodePerusahaan are concatenated as is,
                                                ' while values read from the database go through
                                                ' SqlText or Replace to double quotes.
                                                SQL = SQL & SqlText(MyTable.Rows(i).Item("user_validasi")) & "','" & UserID & "','"
                                                SQL = SQL & Replace(MyTable1.Rows(y).Item("nama").ToString, "'", "''") & "','"
                                                SQL = SQL + Format(MyTable2.Rows(z).Item("tanggal"), "yyyy-MM-dd") & "')"
                                                Call Execute(SQL, False)
                                            Next
                                        End If
                                    End Using
                                Next
                            End If
                        End Using
                    Next
                End If
                ' Only clears the local reference; the DataSet itself is disposed by End Using.
                MyTable = Nothing
            End Using

            ' A count check on the rows just written; an empty result ends in the not-found
            ' message instead of an empty report.
            SQL = "Select kode_perusahaan From Laporan_Pelunasan_Penjualan_Rekap Where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
            Using MyDataSet As DataSet = Binding(SQL, False)
                If MyDataSet.Tables("MyTable").Rows.Count <> 0 Then
                    Dim LP As L_Pelunasan_Penjualan_Rekap
                    Dim ReportViewer As Print_Form

                    ' My.Forms.Print_Form is the project's default instance, so each print reuses
                    ' and retargets the same viewer window.
                    LP = New L_Pelunasan_Penjualan_Rekap
                    ReportViewer = My.Forms.Print_Form
                    LP.SetDataSource(MyDataSet)
                    ' The DataSet from the count query is set as the data source, but it holds
                    ' only kode_perusahaan. The logon details are also supplied, with the record
                    ' selection formula below limiting rows to this company and user.
                    LP.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    Dim ParamFieldDefs As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
                    Dim ParamFieldDef As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
                    Dim ParamFields As CrystalDecisions.Shared.ParameterValues
                    Dim ParamField As CrystalDecisions.Shared.ParameterDiscreteValue

                    ' Each parameter is filled the same way: fetch its current values, add one
                    ' discrete value, and apply them back. The names Tanggal1, Tanggal2 and
                    ' Kode_Stock_Owner must exist in the report or the lookup fails.
                    ParamFieldDefs = LP.DataDefinition.ParameterFields

                    ParamFieldDef = ParamFieldDefs("Tanggal1")
                    ParamFields = ParamFieldDef.CurrentValues
                    ParamField = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamField.Value = Format(Tgl1.Value, "yyyy-MM-dd 00:00:00")
                    ParamFields.Add(ParamField)
                    ParamFieldDef.ApplyCurrentValues(ParamFields)

                    ParamFieldDef = ParamFieldDefs("Tanggal2")
                    ParamFields = ParamFieldDef.CurrentValues
                    ParamField = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamField.Value = Format(Tgl2.Value, "yyyy-MM-dd 23:59:59")
                    ParamFields.Add(ParamField)
                    ParamFieldDef.ApplyCurrentValues(ParamFields)

                    ParamFieldDef = ParamFieldDefs("Kode_Stock_Owner")
                    ParamFields = ParamFieldDef.CurrentValues
                    ParamField = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ' Passes the combo text as is, so GABUNGAN reaches the report when no single
                    ' owner was chosen.
                    ParamField.Value = CmbSO.Text
                    ParamFields.Add(ParamField)
                    ParamFieldDef.ApplyCurrentValues(ParamFields)

                    ' Scopes the report to this company and this user's rows, so users printing at
                    ' the same time do not see each other's scratch data.
                    LP.RecordSelectionFormula = "{Laporan_Pelunasan_Penjualan_Rekap.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Laporan_Pelunasan_Penjualan_Rekap.UserID} = '" & UserID & "'"
                    ' vbCr splits the title into a period line and a filter line built from the
                    ' combo texts.
                    LP.SummaryInfo.ReportTitle = "Periode : " & Format(Tgl1.Value, "dd MMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMM yyyy") & vbCr & "Cabang : " & CmbSO.Text & " | Cara Bayar : " & CmbCB.Text & " | User ID : " & CmbUser.Text
                    ' The suffix is appended only when the caption does not already end with it,
                    ' so repeated prints do not keep growing the title of the reused viewer.
                    If Not ReportViewer.Text.EndsWith(" | " & "Laporan Pelunasan Penjualan Rekap ") Then ReportViewer.Text = ReportViewer.Text & " | " & "Laporan Pelunasan Penjualan Rekap "
                    ReportViewer.CrystalReportViewer1.ReportSource = LP
                    ReportViewer.CrystalReportViewer1.DisplayGroupTree = False
                    ReportViewer.Refresh()
                    ReportViewer.Show()
                    ' The viewer stays open; only the local variable is cleared.
                    ReportViewer = Nothing
                Else
                    ' Shown both when no settlements match and when matches produce no detail or
                    ' payment rows to insert.
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        ElseIf CmbJenis.SelectedIndex = 1 Then
            SQL = "Delete From Laporan_Pelunasan_Penjualan_Rekap Where UserID = '" & UserID & "'"
            Call Execute(SQL, False)
            SQL = "Select a.no_pelunasan,a.tanggal,a.keterangan,a.user_validasi,b.cara_bayar "
            SQL = SQL + "From Pelunasan_Penjualan as a inner join pelunasan_penjualan_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL + "a.no_pelunasan = b.no_pelunasan "
            SQL = SQL + "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL + "b.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
            SQL = SQL + Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
            If Not CmbSO.Text.Trim.ToUpper = "GABUNGAN" Then
                SQL = SQL + "and b.kode_stock_owner = '" & SqlText(CmbSO.Text) & "'"
            End If
            If CmbCB.SelectedIndex > 0 Then
                SQL = SQL + "and b.cara_bayar = '" & SqlText(CmbCB.Text) & "'"
            End If
            If CmbUser.SelectedIndex > 0 Then
                SQL = SQL + "and a.User_Validasi = '" & SqlText(CmbUser.Text) & "'"
            End If

            ' Same nested fill as branch 0: a settlement and payment line, then its details, then
            ' the payment lines with the same cara_bayar, giving one insert each.
            Using MyDataSet As DataSet = Binding(SQL, False)
                MyTable = MyDataSet.Tables("MyTable")
                If MyTable.Rows.Count <> 0 Then
                    Dim MyTable1, MyTable2 As DataTable
                    For i = 0 To MyTable.Rows.Count - 1
                        SQL = "Select a.* "
                        SQL = SQL + "From pelunasan_penjualan_details as a left outer join penjualan as b on "
                        SQL = SQL + "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur_jual = b.no_faktur "
                        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "a.no_pelunasan = '" & SqlText(MyTable.Rows(i).Item("no_pelunasan")) & "' "

                        Using MyDataSet1 As DataSet = Binding(SQL, False)
                            MyTable1 = MyDataSet1.Tables("MyTable")
                            If MyTable1.Rows.Count <> 0 Then
                                For y = 0 To MyTable1.Rows.Count - 1
                                    SQL = "Select * From pelunasan_Penjualan_bayar Where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL + "no_pelunasan = '" & SqlText(MyTable.Rows(i).Item("no_pelunasan")) & "'"
                                    SQL = SQL + "and Cara_Bayar = '" & SqlText(MyTable.Rows(i).Item("cara_bayar")) & "'"

                                    Using MyDataSet2 As DataSet = Binding(SQL, False)
                                        MyTable2 = MyDataSet2.Tables("MyTable")
                                        If MyTable2.Rows.Count > 0 Then
                                            For z = 0 To MyTable2.Rows.Count - 1
                                                SQL = "Insert into Laporan_pelunasan_Penjualan_Rekap(kode_perusahaan,no_pelunasan,no_faktur_jual,"
                                                SQL = SQL + "tanggal,keterangan,cara_bayar,total,persen_charge,charge,uservalidasi,userid,customer,tgl_bayar)"
                                                SQL = SQL + "values('" & KodePerusahaan & "','" & SqlText(MyTable.Rows(i).Item("no_pelunasan")) & "','"
                                                SQL = SQL & SqlText(MyTable1.Rows(y).Item("no_faktur_jual")) & "','"
                                                SQL = SQL + Format(MyTable1.Rows(y).Item("tgl_faktur_jual"), "yyyy-MM-dd") & "','"
                                                SQL = SQL & Replace(MyTable.Rows(i).Item("keterangan").ToString, "'", "''") & "','"
                                                SQL = SQL & SqlText(MyTable2.Rows(z).Item("cara_bayar")) & "','"
                                                ' Same amount rule as branch 0: detail bayar when
                                                ' the settlement covers several invoices, otherwise
                                                ' the payment line's total.
                                                If MyTable1.Rows.Count > 1 Then
                                                    SQL = SQL & ChangeCommaToDot(MyTable1.Rows(y).Item("bayar")) & "','"
                                                Else
                                                    SQL = SQL & ChangeCommaToDot(MyTable2.Rows(z).Item("total")) & "','"
                                                End If
                                                SQL = SQL + ChangeCommaToDot(MyTable2.Rows(z).Item("persen_charge")) & "','"
                                                SQL = SQL + ChangeCommaToDot(MyTable2.Rows(z).Item("charge")) & "','"
                                                SQL = SQL & SqlText(MyTable.Rows(i).Item("user_validasi")) & "','" & UserID & "','"
                                                SQL = SQL & Replace(MyTable1.Rows(y).Item("nama").ToString, "'", "''") & "','"
                                                SQL = SQL + Format(MyTable2.Rows(z).Item("tanggal"), "yyyy-MM-dd") & "')"
                                                Call Execute(SQL, False)
                                            Next
                                        End If
                                    End Using
                                Next
                            End If
                        End Using
                    Next
                End If
                MyTable = Nothing
            End Using

            SQL = "Select kode_perusahaan From Laporan_Pelunasan_Penjualan_Rekap Where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
            Using MyDataSet As DataSet = Binding(SQL, False)
                If MyDataSet.Tables("MyTable").Rows.Count <> 0 Then
                    ' Only the report class differs from branch 0; the parameters, selection
                    ' formula, title and even the viewer caption suffix are the same.
                    Dim LP As L_Pelunasan_Penjualan_Rekap_Jenis
                    Dim ReportViewer As Print_Form

                    LP = New L_Pelunasan_Penjualan_Rekap_Jenis
                    ReportViewer = My.Forms.Print_Form
                    LP.SetDataSource(MyDataSet)
                    LP.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    Dim ParamFieldDefs As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
                    Dim ParamFieldDef As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
                    Dim ParamFields As CrystalDecisions.Shared.ParameterValues
                    Dim ParamField As CrystalDecisions.Shared.ParameterDiscreteValue

                    ParamFieldDefs = LP.DataDefinition.ParameterFields

                    ParamFieldDef = ParamFieldDefs("Tanggal1")
                    ParamFields = ParamFieldDef.CurrentValues
                    ParamField = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamField.Value = Format(Tgl1.Value, "yyyy-MM-dd 00:00:00")
                    ParamFields.Add(ParamField)
                    ParamFieldDef.ApplyCurrentValues(ParamFields)

                    ParamFieldDef = ParamFieldDefs("Tanggal2")
                    ParamFields = ParamFieldDef.CurrentValues
                    ParamField = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamField.Value = Format(Tgl2.Value, "yyyy-MM-dd 23:59:59")
                    ParamFields.Add(ParamField)
                    ParamFieldDef.ApplyCurrentValues(ParamFields)

                    ParamFieldDef = ParamFieldDefs("Kode_Stock_Owner")
                    ParamFields = ParamFieldDef.CurrentValues
                    ParamField = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ParamField.Value = CmbSO.Text
                    ParamFields.Add(ParamField)
                    ParamFieldDef.ApplyCurrentValues(ParamFields)

                    LP.RecordSelectionFormula = "{Laporan_Pelunasan_Penjualan_Rekap.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Laporan_Pelunasan_Penjualan_Rekap.UserID} = '" & UserID & "'"
                    LP.SummaryInfo.ReportTitle = "Periode : " & Format(Tgl1.Value, "dd MMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMM yyyy") & vbCr & "Cabang : " & CmbSO.Text & " | Cara Bayar : " & CmbCB.Text & " | User ID : " & CmbUser.Text
                    ' Uses the Rekap caption suffix, the same text as branch 0, so switching
                    ' between the two summary reports does not add a second suffix.
                    If Not ReportViewer.Text.EndsWith(" | " & "Laporan Pelunasan Penjualan Rekap ") Then ReportViewer.Text = ReportViewer.Text & " | " & "Laporan Pelunasan Penjualan Rekap "
                    ReportViewer.CrystalReportViewer1.ReportSource = LP
                    ReportViewer.CrystalReportViewer1.DisplayGroupTree = False
                    ReportViewer.Refresh()
                    ReportViewer.Show()
                    ReportViewer = Nothing
                Else
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        Else
            'Laporan Detail
            SQL = "Delete From Laporan_Pelunasan_Penjualan_Rekap Where UserID = '" & UserID & "'"
            ' Detail branch: the same scratch table and per-user delete, but the owner and
            ' payment-method filters move into the payment-line query further down.
            Call Execute(SQL, False)
            ' Filters Pelunasan_Penjualan by its own Tanggal, not the payment date, and by
            ' validating user only; every column is read because keterangan and user_validasi come
            ' from here.
            SQL = "Select * From Pelunasan_Penjualan Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL + "Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
            SQL = SQL + Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
            If CmbUser.SelectedIndex > 0 Then
                SQL = SQL + "and User_Validasi = '" & SqlText(CmbUser.Text) & "'"
            End If

            Using MyDataSet As DataSet = Binding(SQL, False)
                MyTable = MyDataSet.Tables("MyTable")
                If MyTable.Rows.Count <> 0 Then
                    Dim MyTable1, MyTable2 As DataTable
                    For i = 0 To MyTable.Rows.Count - 1
                        SQL = "Select a.* "
                        ' An inner join here, unlike the summaries, so a detail whose invoice has
                        ' no penjualan record is dropped from the detail report.
                        SQL = SQL + "From pelunasan_penjualan_details as a inner join penjualan as b on "
                        SQL = SQL + "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur_jual = b.no_faktur "
                        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "a.no_pelunasan = '" & SqlText(MyTable.Rows(i).Item("no_pelunasan")) & "' "

                        Using MyDataSet1 As DataSet = Binding(SQL, False)
                            MyTable1 = MyDataSet1.Tables("MyTable")
                            If MyTable1.Rows.Count <> 0 Then
                                For y = 0 To MyTable1.Rows.Count - 1
                                    ' Fetches all payment lines of the settlement without matching
                                    ' the outer row's cara_bayar, since the outer query has no
                                    ' payment join; the optional owner and method filters below
                                    ' narrow it.
                                    SQL = "Select * From pelunasan_Penjualan_bayar Where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL + "no_pelunasan = '" & SqlText(MyTable.Rows(i).Item("no_pelunasan")) & "'"
                                    ' As in the summary branches, this tests the text, so the
                                    ' owner filter also applies to level 3 users' index 0.
                                    If Not CmbSO.Text.Trim.ToUpper = "GABUNGAN" Then
                                        SQL = SQL + "and kode_stock_owner = '" & SqlText(CmbSO.Text) & "'"
                                    End If
                                    ' If the filters remove every payment line, the detail gets no
                                    ' scratch row, so an invoice can vanish from the report under
                                    ' a narrow filter.
                                    If CmbCB.SelectedIndex > 0 Then
                                        SQL = SQL + "and Cara_Bayar = '" & SqlText(CmbCB.Text) & "'"
                                    End If

                                    Using MyDataSet2 As DataSet = Binding(SQL, False)
                                        MyTable2 = MyDataSet2.Tables("MyTable")
                                        If MyTable2.Rows.Count > 0 Then
                                            For z = 0 To MyTable2.Rows.Count - 1
                                                SQL = "Insert into Laporan_pelunasan_Penjualan_Rekap(kode_perusahaan,no_pelunasan,no_faktur_jual,"
                                                ' Same columns as the summary inserts minus
                                                ' tgl_bayar, so that column is left to the table's
                                                ' default in detail rows.
                                                SQL = SQL + "tanggal,keterangan,cara_bayar,total,persen_charge,charge,uservalidasi,userid,customer)"
                                                SQL = SQL + "values('" & KodePerusahaan & "','" & SqlText(MyTable.Rows(i).Item("no_pelunasan")) & "','"
                                                SQL = SQL & SqlText(MyTable1.Rows(y).Item("no_faktur_jual")) & "','"
                                                SQL = SQL + Format(MyTable1.Rows(y).Item("tgl_faktur_jual"), "yyyy-MM-dd") & "','"
                                                SQL = SQL & Replace(MyTable.Rows(i).Item("keterangan").ToString, "'", "''") & "','"
                                                SQL = SQL & SqlText(MyTable2.Rows(z).Item("cara_bayar")) & "','"
                                                ' Same amount rule: detail bayar when several
                                                ' invoices share the settlement, otherwise the
                                                ' payment line's total.
                                                If MyTable1.Rows.Count > 1 Then
                                                    SQL = SQL & ChangeCommaToDot(MyTable1.Rows(y).Item("bayar")) & "','"
                                                Else
                                                    SQL = SQL & ChangeCommaToDot(MyTable2.Rows(z).Item("total")) & "','"
                                                End If
                                                SQL = SQL + ChangeCommaToDot(MyTable2.Rows(z).Item("persen_charge")) & "','"
                                                SQL = SQL + ChangeCommaToDot(MyTable2.Rows(z).Item("charge")) & "','"
                                                SQL = SQL & SqlText(MyTable.Rows(i).Item("user_validasi")) & "','" & UserID & "','"
                                                SQL = SQL & Replace(MyTable1.Rows(y).Item("nama").ToString, "'", "''") & "')"
                                                Call Execute(SQL, False)
                                            Next
                                        End If
                                    End Using
                                Next
                            End If
                        End Using
                    Next
                End If
                MyTable = Nothing
            End Using

            ' Reads every column here, unlike the summaries' key-only check, since this DataSet
            ' becomes the data source of the detail report.
            SQL = "Select * From Laporan_pelunasan_Penjualan_Rekap Where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
            Using MyDataSet As DataSet = Binding(SQL, False)
                If MyDataSet.Tables("MyTable").Rows.Count <> 0 Then
                    ' The detail report gets no parameters; the period and filters appear only in
                    ' the title text.
                    Dim LP As L_Pelunasan_Penjualan_Detail
                    Dim ReportViewer As Print_Form

                    LP = New L_Pelunasan_Penjualan_Detail
                    ReportViewer = My.Forms.Print_Form
                    LP.SetDataSource(MyDataSet)
                    LP.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    LP.RecordSelectionFormula = "{Laporan_Pelunasan_Penjualan_Rekap.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Laporan_Pelunasan_Penjualan_Rekap.UserID} = '" & UserID & "'"
                    LP.SummaryInfo.ReportTitle = "Periode : " & Format(Tgl1.Value, "dd MMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMM yyyy") & vbCr & "Cabang : " & CmbSO.Text & " | Cara Bayar : " & CmbCB.Text & " | User ID : " & CmbUser.Text
                    If Not ReportViewer.Text.EndsWith(" | " & "Laporan Pelunasan Penjualan Detail ") Then ReportViewer.Text = ReportViewer.Text & " | " & "Laporan Pelunasan Penjualan Detail "
                    ReportViewer.CrystalReportViewer1.ReportSource = LP
                    ReportViewer.CrystalReportViewer1.DisplayGroupTree = False
                    ReportViewer.Refresh()
                    ReportViewer.Show()
                    ReportViewer = Nothing
                Else
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        End If
        ' Reached by all three branches, including the not-found paths, to release the connection
        ' opened before the service check.
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Despite its name, this handles the payment-method combo and moves Enter on to the user
    ''' combo.
    ''' </summary>
    Private Sub CmbSales_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbUser.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the user combo moves on to the report type.
    ''' </summary>
    Private Sub CmbUser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbUser.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenis.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the stock owner combo moves on to the payment method.
    ''' </summary>
    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbCB.Focus()
        End If
    End Sub
End Class
