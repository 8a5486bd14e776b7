''' <summary>
''' Builds and shows a stock transfer report from a filter form. On load, the warehouse combos are
''' filled from stock_owner rows of the current company: Non Transit owners go into origin and
''' destination, Transit owners into transit. Each combo gets a leading GABUNGAN entry, which means
''' no filter. The date-type combo decides which date column is filtered and which warehouse combos
''' are enabled, and the SelectedIndexChanged handlers leave at most one specific warehouse chosen.
''' Printing runs a TOP 1 SQL query with the chosen filters and, if any row matches, passes that
''' DataSet plus an equivalent Crystal selection formula to a rekap or detail report shown in
''' Print_Form.
''' </summary>
Public Class L_Transfer_Stock
    ''' <summary>
    ''' Activated fires each time the form regains focus, so focus returns to the date-type combo
    ''' every time, not only on first open.
    ''' </summary>
    Private Sub Laporan_Penjualan_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        CmbTgl.Focus()
    End Sub

    Private Sub Laporan_Penjualan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Index 0 means filter by invoice date (column Tanggal, outgoing side); index 1 means
        ' filter by receive date (column Tgl_Terima, incoming side), as BtnCetak maps it.
        CmbTgl.Items.Clear()
        CmbTgl.Items.Add("Tanggal Faktur | Transfer Stock Keluar -> Gudang Asal/Transit")
        CmbTgl.Items.Add("Tanggal Terima | Transfer Stock Masuk -> Gudang Tujuan/Transit")

        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date

        ' One connection serves both reader queries below and is closed only after the transit
        ' list is filled.
        Call OpenConn()

        CmbAsal.Items.Clear()
        CmbAsal.Items.Add("GABUNGAN")

        CmbTujuan.Items.Clear()
        CmbTujuan.Items.Add("GABUNGAN")

        ' The same reader fills origin and destination, so both lists hold identical entries in
        ' the same order; the company code has its quotes doubled before being spliced into the
        ' SQL.
        Using RS As System.Data.SqlClient.SqlDataReader = Open("select kode_stock_owner from stock_owner where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and jenis = 'Non Transit' order by kode_stock_owner", False)
            Do While RS.Read
                CmbAsal.Items.Add(RS!kode_stock_owner)
                CmbTujuan.Items.Add(RS!kode_stock_owner)
            Loop
        End Using

        ' Setting index 0 fires the SelectedIndexChanged handlers, but those act only on indexes
        ' above 0, so nothing is reset here.
        CmbAsal.SelectedIndex = 0
        CmbTujuan.SelectedIndex = 0

        CmbTransit.Items.Clear()
        CmbTransit.Items.Add("GABUNGAN")

        Using RS As System.Data.SqlClient.SqlDataReader = Open("select kode_stock_owner from stock_owner where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and jenis = 'Transit' order by kode_stock_owner", False)
            Do While RS.Read
                CmbTransit.Items.Add(RS!kode_stock_owner)
            Loop
        End Using

        CmbTransit.SelectedIndex = 0
        Call CloseConn()

        CmbValue.Items.Clear()
        CmbValue.Items.Add("Gabungan")
        CmbValue.Items.Add("Value")
        CmbValue.Items.Add("Non Value")
        CmbValue.SelectedIndex = 0

        CmbJenis.Items.Clear()
        CmbJenis.Items.Add("Rekap")
        CmbJenis.Items.Add("Detail")
        CmbJenis.SelectedIndex = 0

        ' Set last on purpose: this fires CmbTgl_SelectedIndexChanged, which sets index 0 on the
        ' three warehouse combos and needs them already filled.
        CmbTgl.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Enter moves focus through the fields in order: CmbTgl, Tgl1, Tgl2, CmbAsal, CmbTransit,
    ''' CmbTujuan, CmbJenis, BtnCetak.
    ''' </summary>
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbAsal.Focus()
        End If
    End Sub

    Private Sub CmbCustomer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTransit.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbTujuan.Focus()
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

    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis laporan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If

        ' In invoice-date mode, origin or transit must be specific, because destination is
        ' disabled; receive-date mode requires destination or transit instead.
        If CmbTgl.SelectedIndex = 0 Then
            If CmbAsal.SelectedIndex = 0 And CmbTransit.SelectedIndex = 0 Then
                MessageBox.Show("Gudang asal atau transit harus diisi salah satu!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbAsal.Focus()
                Exit Sub
            End If
        Else
            If CmbTujuan.SelectedIndex = 0 And CmbTransit.SelectedIndex = 0 Then
                MessageBox.Show("Gudang tujuan atau transit harus diisi salah satu!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbTujuan.Focus()
                Exit Sub
            End If
        End If

        ' lTgl is spliced as a column name into both the SQL and the Crystal formula, and it
        ' appears in the title with its underscore replaced, e.g. "Tgl Terima".
        Dim lTgl As String = IIf(CmbTgl.SelectedIndex = 0, "Tanggal", "Tgl_Terima")
        Dim lJdl As String = ""

        ' A transit pick flips the direction word. With invoice date and transit T1 the title
        ' reads MASUK (goods entering transit); with receive date and transit T1 it reads
        ' "TRANSFER STOCK KELUAR T1 ".
        If CmbTgl.SelectedIndex = 0 Then
            If CmbTransit.SelectedIndex > 0 Then
                lJdl = "TRANSFER STOCK MASUK "
            Else
                lJdl = "TRANSFER STOCK KELUAR "
            End If
        Else
            If CmbTransit.SelectedIndex > 0 Then
                lJdl = "TRANSFER STOCK KELUAR "
            Else
                lJdl = "TRANSFER STOCK MASUK "
            End If
        End If

        ' The selection handlers clear the other two combos, so normally only one of these three
        ' appends a warehouse name.
        If CmbAsal.SelectedIndex > 0 Then
            lJdl = lJdl & CmbAsal.Text & " "
        End If

        If CmbTransit.SelectedIndex > 0 Then
            lJdl = lJdl & CmbTransit.Text & " "
        End If

        If CmbTujuan.SelectedIndex > 0 Then
            lJdl = lJdl & CmbTujuan.Text & " "
        End If

        Call OpenConn()
        ' TOP 1 returns at most one row; it decides whether there is anything to print and becomes
        ' the report's data source.
        SQL = "SELECT top 1 dbo.Transfer_Stock.No_Faktur "
        SQL = SQL & "FROM dbo.Transfer_Stock INNER JOIN dbo.Transfer_Stock_Details ON dbo.Transfer_Stock.Kode_Perusahaan = dbo.Transfer_Stock_Details.Kode_Perusahaan AND "
        SQL = SQL & "dbo.Transfer_Stock.No_Faktur = dbo.Transfer_Stock_Details.No_Faktur "
        SQL = SQL & "INNER JOIN dbo.Jenis_Barang ON dbo.Jenis_Barang.Kode_Perusahaan = dbo.Transfer_Stock_Details.Kode_Perusahaan AND "
        SQL = SQL & "dbo.Jenis_Barang.Kode_Jenis = dbo.Transfer_Stock_Details.Kode_Jenis "
        ' The range covers whole days inclusive of both ends: Tgl1 from 00:00:00 through Tgl2 up
        ' to 23:59:59.
        SQL = SQL & "WHERE dbo.Transfer_Stock." & lTgl & " Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

        ' CRSF repeats each SQL condition in Crystal formula syntax ({Table.Field}, #date#
        ' literals); every filter below is appended to both strings so they stay in step.
        CRSF = "{Transfer_Stock." & lTgl & "} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and {Transfer_Stock." & lTgl & "} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "

        If CmbAsal.SelectedIndex > 0 Then
            SQL = SQL & "AND dbo.Transfer_Stock.Gudang_Asal = '" & Replace(CmbAsal.Text, "'", "''") & "' "
            CRSF = CRSF & "AND {Transfer_Stock.Gudang_Asal} = '" & CmbAsal.Text & "' "
        End If

        If CmbTransit.SelectedIndex > 0 Then
            SQL = SQL & "AND dbo.Transfer_Stock.Gudang_Transit = '" & Replace(CmbTransit.Text, "'", "''") & "' "
            CRSF = CRSF & "AND {Transfer_Stock.Gudang_Transit} = '" & CmbTransit.Text & "' "
        End If

        If CmbTujuan.SelectedIndex > 0 Then
            SQL = SQL & "AND dbo.Transfer_Stock.Gudang_Tujuan = '" & Replace(CmbTujuan.Text, "'", "''") & "' "
            CRSF = CRSF & "AND {Transfer_Stock.Gudang_Tujuan} = '" & CmbTujuan.Text & "' "
        End If

        Dim lvalue As String = ""

        ' Index 1 "Value" gives 'Y' and index 2 "Non Value" gives 'T'; index 0 Gabungan adds no
        ' condition, so lvalue is then unused.
        If CmbValue.SelectedIndex = 1 Then
            lvalue = "Y"
        Else
            lvalue = "T"
        End If

        If CmbValue.SelectedIndex <> 0 Then
            SQL = SQL & "AND dbo.Jenis_Barang.Flag_Value = '" & lvalue & "'"
            CRSF = CRSF & "AND {Jenis_Barang.Flag_Value} = '" & lvalue & "' "
        End If


        Using DS As DataSet = Binding(SQL, False)
            ' The rows are read from the table named "MyTable" in the DataSet Binding returns;
            ' zero rows shows a warning instead of a report.
            If DS.Tables("MyTable").Rows.Count <> 0 Then
                Dim lJudul As String = ""
                Dim Rpt As Object


                ' Rekap and Detail map to two report classes; Rpt is declared as Object, so the
                ' report members below are resolved late.
                If CmbJenis.SelectedIndex = 0 Then
                    lJudul = "Rekap Transfer Stock"
                    Rpt = New L_Transfer_Stock_Rekap
                ElseIf CmbJenis.SelectedIndex = 1 Then
                    lJudul = "Detail Transfer Stock"
                    Rpt = New L_Transfer_Stock_Detail
                Else
                    Rpt = Nothing
                End If

                ' Print_Form is the My.Forms default instance, so repeated prints reuse the same
                ' viewer window.
                With My.Forms.Print_Form
                    Rpt.SetDataSource(DS)

                    Rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    ' Example title: "TRANSFER STOCK KELUAR G1 (company)", a line break, then
                    ' "Periode Tanggal : dd/MM/yy s/d dd/MM/yy | Parameter : Value".
                    Rpt.SummaryInfo.ReportTitle = lJdl & "(" & NamaPerusahaan & ")" & vbCr & _
                        "Periode " & Replace(lTgl, "_", " ") & " : " & Format(Tgl1.Value, "dd/MM/yy") & " s/d " & _
                        Format(Tgl2.Value, "dd/MM/yy") & " | Parameter : " & CmbValue.Text

                    Rpt.RecordSelectionFormula = CRSF
                    .Text = lJudul
                    .CrystalReportViewer1.ReportSource = Rpt
                    .CrystalReportViewer1.DisplayGroupTree = False

                    .Refresh()
                    .Show()
                End With
            Else
                MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using

        ' Reached on both the print and the no-data paths, so the connection opened above is
        ' closed either way.
        Call CloseConn()
    End Sub

    Private Sub CmbKat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbAsal.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbTransit.Focus()
        End If
    End Sub

    Private Sub CmbTgl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl1.Focus()
        End If
    End Sub

    Private Sub CmbTujuan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTujuan.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenis.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Choosing a specific origin resets transit and destination to GABUNGAN; those resets re-fire
    ''' their handlers, which do nothing at index 0, so they don't loop.
    ''' </summary>
    Private Sub CmbAsal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbAsal.SelectedIndexChanged
        If CmbAsal.SelectedIndex > 0 Then
            CmbTransit.SelectedIndex = 0
            CmbTujuan.SelectedIndex = 0
        End If
    End Sub

    Private Sub CmbTransit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbTransit.SelectedIndexChanged
        If CmbTransit.SelectedIndex > 0 Then
            CmbAsal.SelectedIndex = 0
            CmbTujuan.SelectedIndex = 0
        End If
    End Sub

    Private Sub CmbTujuan_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbTujuan.SelectedIndexChanged
        If CmbTujuan.SelectedIndex > 0 Then
            CmbAsal.SelectedIndex = 0
            CmbTransit.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The reset comes first so that no disabled combo keeps a specific value. Invoice mode enables
    ''' origin and transit, receive mode enables destination and transit, matching the checks in
    ''' BtnCetak.
    ''' </summary>
    Private Sub CmbTgl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbTgl.SelectedIndexChanged
        CmbAsal.SelectedIndex = 0
        CmbTransit.SelectedIndex = 0
        CmbTujuan.SelectedIndex = 0

        If CmbTgl.SelectedIndex = 0 Then
            CmbAsal.Enabled = True
            CmbTransit.Enabled = True
            CmbTujuan.Enabled = False
        Else
            CmbAsal.Enabled = False
            CmbTransit.Enabled = True
            CmbTujuan.Enabled = True
        End If
    End Sub
End Class
