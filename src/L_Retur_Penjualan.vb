' Builds the sales-return report form. On load it fills the stock-owner, customer-category,
' customer and report-type lists. On print it turns the chosen dates and filters into two things:
' a SQL existence check and a matching Crystal record selection formula. Pressing Enter in each
' field moves focus along to the print button, and changing the category rebuilds the customer
' list. The shared Print_Form viewer opens only when the SQL check finds at least one return row.
Imports System.Data.SqlClient

Public Class L_Retur_Penjualan

    Private Sub Laporan_Penjualan_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Tgl1.Focus()
    End Sub

    Private Sub Laporan_Penjualan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both dates default to today, so an untouched form reports a single day.
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date

        OpenConn()

        CmbSO.Items.Clear()
        ' "GABUNGAN" at index 0 is the no-filter entry; every filter in BtnCetak_Click is applied
        ' only when SelectedIndex > 0.
        CmbSO.Items.Add("GABUNGAN")
        Using Rs As SqlDataReader = Open("select kode_stock_owner from stock_owner where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by kode_stock_owner", False)
            While Rs.Read
                CmbSO.Items.Add(Rs.Item("kode_stock_owner"))
            End While
        End Using
        CmbSO.SelectedIndex = 0

        CmbKat.Items.Clear()
        CmbKat.Items.Add("GABUNGAN")
        Using Rs As SqlDataReader = Open("select kode_kategori from kategori_customer where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by kode_kategori", False)
            While Rs.Read
                CmbKat.Items.Add(Rs.Item("kode_kategori"))
            End While
        End Using
        ' Setting the index raises CmbKat_SelectedIndexChanged while this connection is still
        ' open, which fills the customer list; the block below then clears and rebuilds it.
        CmbKat.SelectedIndex = 0

        CmbCustomer.Items.Clear()
        CmbCustomer.Items.Add("GABUNGAN")
        Using Rs As SqlDataReader = Open("select * from Customers where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by nama", False)
            While Rs.Read
                ' Items are "nama | kode_customer"; BtnCetak_Click splits on "|" and reads the
                ' last part as the customer code, so both sides must keep this format.
                CmbCustomer.Items.Add(Rs.Item("nama") & " | " & Rs.Item("kode_customer"))
            End While
        End Using
        CmbCustomer.SelectedIndex = 0
        ' The connection is closed before the report types are added, since that list needs no
        ' query.
        CloseConn()

        CmbJenis.Items.Clear()
        ' The order of these four items matters: BtnCetak_Click maps indexes 0 to 3 to report
        ' classes, and indexes 2 and 3 require authorisation.
        CmbJenis.Items.Add("Rekap")
        CmbJenis.Items.Add("Detail")
        CmbJenis.Items.Add("Rekap Khusus Admin")
        CmbJenis.Items.Add("Detail Khusus Admin")
        CmbJenis.SelectedIndex = 0

    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' Enter moves focus Tgl1, Tgl2, stock owner, category, customer, report type, then the
        ' print button.
        If e.KeyChar = Chr(13) Then Tgl2.Focus()
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then CmbSO.Focus()
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then CmbKat.Focus()
    End Sub

    Private Sub CmbKat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKat.KeyPress
        If e.KeyChar = Chr(13) Then CmbCustomer.Focus()
    End Sub

    Private Sub CmbCustomer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCustomer.KeyPress
        If e.KeyChar = Chr(13) Then CmbJenis.Focus()
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then BtnCetak.Focus()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click

        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis laporan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbJenis.Focus()
            Exit Sub
        End If

        ' Grant_Oto must return True for the admin variants; otherwise the click ends and nothing
        ' is queried.
        If CmbJenis.SelectedIndex = 2 Then
            If Not Grant_Oto("CETAK LAPORAN RETUR PENJUALAN REKAP KHUSUS ADMIN", True) Then Exit Sub
        End If

        If CmbJenis.SelectedIndex = 3 Then
            If Not Grant_Oto("CETAK LAPORAN RETUR PENJUALAN DETAIL KHUSUS ADMIN", True) Then Exit Sub
        End If

        ' Splitting always runs, but the last part is read only when a real customer is chosen;
        ' "GABUNGAN" contains no "|".
        Dim Y As String : Y = CmbCustomer.Text : xSplit = Y.Split("|"c)
        OpenConn()
        ' The query only tests whether any row exists: TOP 1 over an inner join, so a return
        ' header without detail rows does not count.
        SQL = "SELECT top 1 dbo.Retur_Penjualan.No_Retur_Jual "
        SQL += "FROM dbo.Retur_Penjualan INNER JOIN dbo.Retur_Penjualan_Details ON dbo.Retur_Penjualan.Kode_Perusahaan = dbo.Retur_Penjualan_Details.Kode_Perusahaan AND "
        SQL += "dbo.Retur_Penjualan.No_Retur_Jual = dbo.Retur_Penjualan_Details.No_Retur_Jual "
        ' Both bounds cover whole days; for example, 3 to 5 March gives 3 March 00:00:00 through 5
        ' March 23:59:59.
        SQL += "WHERE dbo.Retur_Penjualan.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
        ' CRSF repeats the SQL filters in Crystal syntax with #...# date literals, so each filter
        ' added to SQL needs its counterpart here.
        CRSF = "{Retur_Penjualan.Tanggal} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and {Retur_Penjualan.Tanggal} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "

        If CmbSO.SelectedIndex > 0 Then
            SQL += "AND dbo.Retur_Penjualan_Details.Kode_Stock_Owner = '" & Replace(CmbSO.Text, "'", "''") & "' "
            CRSF += "AND {Retur_Penjualan_Details.Kode_Stock_Owner} = '" & CmbSO.Text & "' "
        End If

        If CmbKat.SelectedIndex > 0 Then
            SQL += "AND dbo.Retur_Penjualan.Kode_Kategori = '" & Replace(CmbKat.Text, "'", "''") & "' "
            CRSF += "AND {Retur_Penjualan.Kode_Kategori} = '" & CmbKat.Text & "' "
        End If

        If CmbCustomer.SelectedIndex > 0 Then
            ' For an item "ABC | C001", splitting gives "ABC " and " C001"; the last part trimmed
            ' yields "C001". Single quotes are doubled for the SQL literal.
            SQL += "AND dbo.Retur_Penjualan.Kode_Customer = '" & Replace(xSplit(UBound(xSplit)).Trim, "'", "''") & "' "
            CRSF += "AND {Retur_Penjualan.Kode_Customer} = '" & xSplit(UBound(xSplit)).Trim & "' "
        End If

        ' Binding returns the result in a table named "MyTable", which the row check reads.
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    Dim RPathF As String : RPathF = ""
                    Dim Laporan As Object
                    ' The admin variants reuse the window titles of their non-admin counterparts
                    ' and differ only in the report class.
                    If CmbJenis.SelectedIndex = 0 Then
                        RPathF = "Rekap Retur Penjualan"
                        Laporan = New L_Retur_Penjualan_Rekap
                    ElseIf CmbJenis.SelectedIndex = 1 Then
                        RPathF = "Detail Retur Penjualan"
                        Laporan = New L_Retur_Penjualan_Detail
                    ElseIf CmbJenis.SelectedIndex = 2 Then
                        RPathF = "Rekap Retur Penjualan"
                        Laporan = New L_Retur_Penjualan_Rekap_Admin
                    ElseIf CmbJenis.SelectedIndex = 3 Then
                        RPathF = "Detail Retur Penjualan"
                        Laporan = New L_Retur_Penjualan_Detail_Admin
                    Else
                        Laporan = Nothing
                    End If

                    With Print_Form
                        ' The data source is the one-row check result. The logon lets the report
                        ' reach the database itself, and CRSF restricts which records it selects.
                        Laporan.SetDataSource(DS)
                        Laporan.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                        ' The title lists the filter texts as shown, "GABUNGAN" included, then a
                        ' carriage return and the period in long date form.
                        Laporan.SummaryInfo.ReportTitle = "Stock Owner : " & CmbSO.Text & " | Customer : " & CmbCustomer.Text & " | " & CmbKat.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy")
                        Laporan.RecordSelectionFormula = CRSF
                        .Text = RPathF
                        .CrystalReportViewer1.ReportSource = Laporan
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()
                    End With

                Else
                    ' No matching return in the range and filters, so no viewer is opened.
                    MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End With
        End Using
        ' The connection is closed after the Using block on both branches.
        CloseConn()
    End Sub

    Private Sub CmbKat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbKat.SelectedIndexChanged

        ' After clearing, no customer is selected (index -1). Unless the user picks one,
        ' BtnCetak_Click applies no customer filter.
        CmbCustomer.Items.Clear()
        CmbCustomer.Items.Add("GABUNGAN")

        Dim KatFilter As String = ""
        ' Index 0 leaves the filter empty, listing every customer of the company.
        If CmbKat.SelectedIndex > 0 Then KatFilter = " and kode_kategori = '" & Replace(CmbKat.Text, "'", "''") & "'"

        ' During Load the connection is already open; a later change of category opens its own.
        Dim Buka As Boolean = Cn Is Nothing OrElse Cn.State <> ConnectionState.Open
        If Buka Then OpenConn()
        Using Rs As SqlDataReader = Open("select * from Customers " & _
                  "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "'" & KatFilter & " order by nama", False)

            While Rs.Read
                CmbCustomer.Items.Add(Rs.Item("nama") & " | " & Rs.Item("kode_customer"))
            End While
        End Using
        ' The connection is closed only if it was opened here, so Load keeps its own connection
        ' open for its later queries.
        If Buka Then CloseConn()

    End Sub

End Class
