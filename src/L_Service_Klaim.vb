' Collects report filters (report type, date range, stock owner, customer, technician) and prints
' a warranty-claim list through Crystal Reports in Print_Form. Load fills the stock-owner and
' technician combos from the database, limited to the user's own stock owner when UserLevel is
' "3". The three customer boxes share one pop-up list, LCustomer: typing in any of them refills
' it, and picking a row or pressing Enter fills all three boxes. BtnCetak_Click builds a SQL check
' query and a report selection formula (CRSF) from the same filters, and shows the chosen report
' only when the query returns a row.
Imports System.Data.SqlClient
Public Class L_Service_Klaim

    Private Sub L_Service_Klaim_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fixed position for the shared customer pop-up list, which stays hidden until a customer
        ' box gets text.
        Dim DisplayLoc As Point = New Point(145, 167)
        LCustomer.Location = DisplayLoc
        LCustomer.Columns(0).Width = 100
        LCustomer.Columns(1).Width = 240
        LCustomer.Columns(2).Width = 100
        LCustomer.Visible = False

        CmbJenis.Items.Clear()
        CmbJenis.Items.Add("Daftar Klaim Garansi Service")
        CmbJenis.Items.Add("Daftar Klaim Garansi Service (Modal)")
        CmbJenis.SelectedIndex = 0

        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date

        OpenConn()
        CmbSO.Items.Clear()
        ' Only level "1" gets GABUNGAN here, so index 0 means all stock owners for that level and
        ' the first owner code for everyone else.
        If UserLevel = "1" Then
            CmbSO.Items.Add("GABUNGAN")
        End If
        SQL = "Select kode_stock_owner from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' "
        ' Level "3" is limited to its own xKodeSO, so the combo holds just that code.
        If UserLevel = "3" Then
            SQL = SQL & "and kode_stock_owner = '" & xKodeSO & "' "
        End If
        SQL = SQL & "order by kode_stock_owner"
        Using rs As SqlDataReader = Open(SQL, False)
            Do While rs.Read
                CmbSO.Items.Add(rs!kode_stock_owner)
            Loop
        End Using
        CmbSO.SelectedIndex = 0

        CmbTeknisi.Items.Clear()
        ' GABUNGAN is always the first technician entry, so the default selection applies no
        ' technician filter.
        CmbTeknisi.Items.Add("GABUNGAN")
        SQL = "Select kode_teknisi from teknisi where kode_perusahaan = '" & KodePerusahaan & "' "
        ' Level "3" sees only technicians of its own stock owner; sorting by owner first keeps
        ' each owner's technicians together.
        If UserLevel = "3" Then
            SQL = SQL & "and kode_stock_owner = '" & xKodeSO & "' "
        End If
        SQL = SQL & "order by kode_stock_owner,kode_teknisi"
        Using rs As SqlDataReader = Open(SQL, False)
            Do While rs.Read
                CmbTeknisi.Items.Add(rs!kode_teknisi)
            Loop
        End Using
        CmbTeknisi.SelectedIndex = 0
        CloseConn()

        ' GABUNGAN in every customer box means no customer filter; each assignment fires a
        ' TextChanged search that shows the list, so it is hidden again below.
        TxtKdCust.Text = "GABUNGAN"
        TxtNamaCust.Text = "GABUNGAN"
        TxtHP.Text = "GABUNGAN"
        LCustomer.Visible = False
    End Sub

    ''' <summary>
    ''' Enter moves focus along the filter chain CmbJenis, Tgl1, Tgl2, CmbSO, then TxtKdCust.
    ''' </summary>
    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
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
            CmbSO.Focus()
        End If
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdCust.Focus()
        End If
    End Sub

    Private Sub TxtKdCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdCust.KeyDown
        ' Down arrow moves into the pop-up list so a row can be chosen with the arrow keys and
        ' Enter.
        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If
    End Sub

    Private Sub TxtKdCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdCust.KeyPress
        If e.KeyChar = Chr(13) Then
            ' With an empty code, focus moves to the name box; the Leave call below then returns
            ' at once because the text is empty.
            If TxtKdCust.Text.Trim.Length = 0 Then
                TxtNamaCust.Focus()
            End If
            TxtKdCust_Leave(TxtKdCust, e)
            LCustomer.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Checks the code in TxtKdCust against Customers by exact match. On a hit it fills the name
    ''' and phone and moves to the technician combo; on a miss it clears all three boxes and returns
    ''' focus. Empty text and GABUNGAN skip the lookup.
    ''' </summary>
    Private Sub TxtKdCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.Leave
        If TxtKdCust.Text.Trim.Length = 0 Then Exit Sub
        ' GABUNGAN means all customers, so there is no single customer to look up.
        If TxtKdCust.Text.Trim.ToUpper = "GABUNGAN" Then Exit Sub
        ' When the user arrows into the list, the box still holds a partial prefix that would not
        ' match; skipping lets the list selection finish instead.
        If LCustomer.Focused = True Then Exit Sub

        OpenConn()
        SQL = "select * from Customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_Customer = '" & Replace(TxtKdCust.Text, "'", "''") & "'"
        Using rs As SqlDataReader = Open(SQL, False)
            If rs.Read Then
                ' These assignments fire the TextChanged searches, which show the list again, so
                ' it is hidden after the lookup.
                TxtKdCust.Text = rs.Item("kode_Customer")
                TxtNamaCust.Text = rs.Item("nama")
                TxtHP.Text = rs.Item("hp")
                CmbTeknisi.Focus()
            Else
                MessageBox.Show("Kode customer tidak ditemukan . . ! !", Judul)
                ' Clearing the boxes makes each TextChanged handler hide the list and return
                ' without a query.
                TxtKdCust.Text = ""
                TxtNamaCust.Text = ""
                TxtHP.Text = ""
                TxtKdCust.Focus()
            End If
            LCustomer.Visible = False
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Prefix search on the customer code: typing C01 lists at most 20 codes starting with C01,
    ''' sorted by code. A GABUNGAN row always comes first so the user can go back to all customers.
    ''' </summary>
    Private Sub TxtKdCust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdCust.TextChanged
        If TxtKdCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True

        OpenConn()
        Dim Cslide As New ListViewItem
        LCustomer.Items.Clear()
        Cslide = LCustomer.Items.Add("GABUNGAN")
        Cslide.SubItems.Add("GABUNGAN")
        Cslide.SubItems.Add("GABUNGAN")
        ' Single quotes are doubled so the typed text stays inside the SQL string literal.
        SQL = "select top 20 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer like '" & Replace(TxtKdCust.Text, "'", "''") & "%' order by kode_customer"
        Using rs As SqlDataReader = Open(SQL, False)
            Do While rs.Read
                Cslide = LCustomer.Items.Add(rs.Item("kode_customer"))
                Cslide.SubItems.Add(rs.Item("nama"))
                Cslide.SubItems.Add(rs.Item("hp"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtNamaCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaCust.KeyDown
        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If
    End Sub

    Private Sub TxtNamaCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaCust.KeyPress
        If e.KeyChar = Chr(13) Then
            ' The lookup reads TxtKdCust, not this box, so Enter here checks whatever code is
            ' already in TxtKdCust, such as one set from the list.
            TxtKdCust_Leave(TxtNamaCust, e)
            LCustomer.Visible = False
        End If
    End Sub

    Private Sub TxtNamaCust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.TextChanged
        If TxtNamaCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True

        OpenConn()
        Dim Cslide As New ListViewItem
        LCustomer.Items.Clear()
        Cslide = LCustomer.Items.Add("GABUNGAN")
        Cslide.SubItems.Add("GABUNGAN")
        Cslide.SubItems.Add("GABUNGAN")
        ' The name search matches anywhere in the name ('%text%'), while the code and phone
        ' searches match only a prefix.
        SQL = "select top 20 * from Customers where kode_perusahaan = '" & KodePerusahaan & "' and nama like '%" & Replace(TxtNamaCust.Text, "'", "''") & "%' order by nama"
        Using rs As SqlDataReader = Open(SQL, False)
            Do While rs.Read
                Cslide = LCustomer.Items.Add(rs.Item("kode_customer"))
                Cslide.SubItems.Add(rs.Item("nama"))
                Cslide.SubItems.Add(rs.Item("HP"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub LCustomer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCustomer.DoubleClick
        ' Copies the focused row's code, name and phone into the three boxes; choosing the
        ' GABUNGAN row sets all three to GABUNGAN, which removes the customer filter.
        Dim Num1, Num2, Num3 As String

        Num1 = LCustomer.FocusedItem.Text
        Num2 = LCustomer.FocusedItem.SubItems(1).Text
        Num3 = LCustomer.FocusedItem.SubItems(2).Text
        TxtKdCust.Text = Num1
        TxtNamaCust.Text = Num2
        TxtHP.Text = Num3
        ' The assignments above fire TextChanged searches that show the list, so it is hidden
        ' afterward and focus moves on.
        LCustomer.Visible = False
        CmbTeknisi.Focus()
    End Sub

    Private Sub LCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LCustomer.KeyDown
        ' Enter in the list acts like a double-click on the focused row.
        If e.KeyCode = Keys.Enter Then
            LCustomer_DoubleClick(LCustomer, e)
        End If
    End Sub

    Private Sub TxtHP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtHP.KeyDown
        If e.KeyCode = Keys.Down Then
            LCustomer.Focus()
        End If
    End Sub

    Private Sub TxtHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) Then
            ' As with the name box, this checks the code currently in TxtKdCust.
            TxtKdCust_Leave(TxtNamaCust, e)
            LCustomer.Visible = False
        End If
    End Sub

    Private Sub TxtHP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHP.TextChanged
        If TxtHP.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True

        OpenConn()
        Dim Cslide As New ListViewItem
        LCustomer.Items.Clear()
        Cslide = LCustomer.Items.Add("GABUNGAN")
        Cslide.SubItems.Add("GABUNGAN")
        Cslide.SubItems.Add("GABUNGAN")
        ' Prefix match on the phone number, sorted by phone, up to 20 rows.
        SQL = "select top 20 * from Customers where kode_perusahaan = '" & KodePerusahaan & "' and HP like '" & Replace(TxtHP.Text, "'", "''") & "%' order by hp"
        Using rs As SqlDataReader = Open(SQL, False)
            Do While rs.Read
                Cslide = LCustomer.Items.Add(rs.Item("kode_customer"))
                Cslide.SubItems.Add(rs.Item("nama"))
                Cslide.SubItems.Add(rs.Item("HP"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the inputs, applies the report-type permission, then builds the same filters twice:
    ''' as SQL for the existence check and as CRSF for the report. Both must hold matching
    ''' conditions so the check and the printed rows agree.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        Dim JudulRpr As String
        Dim ds As DataSet
        Dim rpt As Object
        Dim Nama_Laporan As String

        ' If the first date is later than the second, both are reset to today and printing stops.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode I tidak boleh lebih dari periode II . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If
        ' An empty customer is rejected; GABUNGAN is the value that means no customer filter.
        If TxtKdCust.Text.Trim.Length = 0 Then
            MessageBox.Show("Customer harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdCust.Focus()
            Exit Sub
        End If

        OpenConn()
        JudulRpr = ""

        If CmbJenis.SelectedIndex = 1 Then
            ' Level "3" may not print the second report type; the connection opened above is
            ' closed before leaving.
            If UserLevel = "3" Then
                MessageBox.Show("Anda tidak dapat mencetak laporan ini!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CloseConn()
                Exit Sub
            End If
        End If

        '--FILTER---------------------------------------------------------------------------------------------------------
        SQL = "SELECT top 1 a.No_Klaim_Garansi "
        ' The details join lets the stock-owner condition on b apply; TOP 1 is enough because the
        ' result only decides whether anything is printable.
        SQL = SQL & "FROM Service_Jam_Klaim_Garansi as a inner join service_jam_klaim_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_klaim_garansi = b.no_klaim_garansi "
        ' Rows with a non-null batal are left out, matching ISNULL in the formula.
        SQL = SQL & "WHERE a.Kode_Perusahaan = '" & KodePerusahaan & "' and a.batal is null "
        CRSF = "{Service_Jam_Klaim_Garansi.Kode_Perusahaan} = '" & KodePerusahaan & "' and ISNULL({Service_Jam_Klaim_Garansi.Batal}) "
        ' The range covers whole days, from 00:00:00 on Tgl1 to 23:59:59 on Tgl2, so picking the
        ' same day for both covers that full day.
        SQL = SQL & "AND a.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
        SQL = SQL & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
        ' The formula uses #...# date literals with >= and <=, the same bounds as the SQL BETWEEN.
        CRSF = CRSF & "AND {Service_Jam_Klaim_Garansi.Tanggal} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and "
        CRSF = CRSF & "{Service_Jam_Klaim_Garansi.Tanggal} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "
        ' A GABUNGAN selection adds no condition; any other value is added to both the SQL and the
        ' formula.
        If CmbSO.Text.Trim.ToUpper <> "GABUNGAN" Then
            SQL = SQL & "AND b.Kode_Stock_Owner = '" & Replace(CmbSO.Text, "'", "''") & "' "
            CRSF = CRSF & "AND {Service_Jam_Klaim_Garansi.Kode_Stock_Owner} = '" & Replace(CmbSO.Text, "'", "''") & "' "
        End If
        If TxtKdCust.Text.Trim.ToUpper <> "GABUNGAN" Then
            SQL = SQL & "AND a.Kode_Customer = '" & Replace(TxtKdCust.Text, "'", "''") & "' "
            CRSF = CRSF & "AND {Service_Jam_Klaim_Garansi.Kode_Customer} = '" & Replace(TxtKdCust.Text, "'", "''") & "' "
        End If
        If CmbTeknisi.Text.Trim.ToUpper <> "GABUNGAN" Then
            SQL = SQL & "AND a.Kode_Teknisi = '" & Replace(CmbTeknisi.Text, "'", "''") & "' "
            CRSF = CRSF & "AND {Service_Jam_Klaim_Garansi.Kode_Teknisi} = '" & Replace(CmbTeknisi.Text, "'", "''") & "' "
        End If
        ' The title shows the stock owner and the period, each date formatted as dd MMM yyyy.
        JudulRpr = "Stock Owner : " & CmbSO.Text & " | Periode : " & Format(Tgl1.Value, "dd MMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMM yyyy")

        '========TABLE APA YANG AKAN DI GUNAKAN=====================================================================
        '1. SERVICE_JAM_KLAIM_GARANSI
        '2. SERVICE_JAM_KLAIM_DETAILS
        '===========================================================================================================

        '===============================NAMA FILE LAPORAN===========================================================
        ' L_Service_Klaim_Rpt_Daftar.rpt
        ' L_Service_Klaim_Rpt_Daftar_Modal.rpt
        '===========================================================================================================
        ds = Binding(SQL, False)
        Using ds
            ' With no rows, GoTo Kocit leaves the Using block, which disposes ds, and goes
            ' straight to closing the connection.
            If ds.Tables("MyTable").Rows.Count = 0 Then
                MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GoTo Kocit
            End If

            Nama_Laporan = ""

            ' The selected index picks the report class; index 1 is the Modal variant, already
            ' refused above for level "3".
            Select Case CmbJenis.SelectedIndex
                Case 0
                    Nama_Laporan = "Laporan Klaim Garansi"
                    rpt = New L_Service_Klaim_Rpt_Daftar
                Case 1
                    Nama_Laporan = "Laporan Klaim Garansi (Modal)"
                    rpt = New L_Service_Klaim_Rpt_Daftar_Modal
                Case Else
                    rpt = Nothing
            End Select

            Dim vw As Print_Form = My.Forms.Print_Form
            ' rpt is declared As Object, so these calls are late-bound and resolved at run time on
            ' the report class.
            rpt.SetDataSource(ds)
            rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
            rpt.SummaryInfo.ReportTitle = JudulRpr
            rpt.RecordSelectionFormula = CRSF
            vw.Text = Nama_Laporan
            vw.CrystalReportViewer1.ReportSource = rpt
            vw.CrystalReportViewer1.DisplayGroupTree = False
            vw.Refresh()
            vw.Show()
            ' This only clears the local variable; the form stays open because it is the My.Forms
            ' default instance.
            vw = Nothing
        End Using
' Reached both after showing the report and after an empty result, so the connection opened at the
' start is always closed here.
Kocit:
        CloseConn()
    End Sub
End Class
