' Builds a stock adjustment report from a date range, a stock owner, a value flag and a report
' type. Pressing Enter moves focus in a fixed chain: Tgl1, Tgl2, CmbSO, CmbValue, CmbJenis, then
' BtnCetak. On print, the code builds the same filters twice: once as a SQL existence query and
' once as a Crystal selection formula (CRSF). The report is shown only when the SQL query returns
' a row. Each database use is wrapped in OpenConn and CloseConn.
Imports System.Data.SqlClient
Public Class L_Adjustment
    ''' <summary>
    ''' Activated fires every time the form regains focus, so the cursor goes back to the start date
    ''' each time.
    ''' </summary>
    Private Sub L_Adjustment_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Tgl1.Focus()
    End Sub

    Private Sub L_Adjustment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both dates default to today, so an untouched range covers a single day.
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date

        CmbValue.Items.Clear()
        CmbValue.Items.Add("GABUNGAN")
        CmbValue.Items.Add("Value")
        CmbValue.Items.Add("Non Value")
        ' Index 0 applies no flag filter, index 1 filters on "Y" and index 2 filters on "T".
        CmbValue.SelectedIndex = 0

        CmbJenis.Items.Clear()
        CmbJenis.Items.Add("Rekap")
        ' CmbJenis is left with no selection on purpose, so BtnCetak can catch SelectedIndex -1
        ' and make the user choose.
        CmbJenis.Items.Add("Detail")

        OpenConn()
        CmbSO.Items.Clear()
        ' Index 0 stands for all owners and real codes start at index 1, which is why BtnCetak
        ' tests SelectedIndex > 0.
        CmbSO.Items.Add("GABUNGAN")
        ' Single quotes in the company code are doubled so the SQL literal cannot end early.
        Using rs As SqlDataReader = Open("Select kode_stock_owner from stock_owner where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by kode_stock_owner", False)
            Do While rs.Read
                CmbSO.Items.Add(rs.Item("kode_stock_owner"))
            Loop
        End Using
        CmbSO.SelectedIndex = 0
        CloseConn()
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then Tgl2.Focus()
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then CmbSO.Focus()
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then BtnCetak.Focus()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnCetak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis laporan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If

        Dim v, JnsLap As String
        v = ""

        ' Only index 1 gives "Y". The "T" value matters only when CmbValue.SelectedIndex <> 0, so
        ' in practice it applies to index 2.
        If CmbValue.SelectedIndex = 1 Then
            v = "Y"
        Else
            v = "T"
        End If

        OpenConn()

        ' TOP 1 with the same joins as the report only checks whether any matching adjustment
        ' exists, so an empty period shows a warning instead of a blank report.
        SQL = "SELECT top 1 dbo.Adjustment.Kode_Adjustment "
        SQL = SQL & "FROM dbo.Adjustment INNER JOIN dbo.Adjustment_Details ON dbo.Adjustment.Kode_Perusahaan = dbo.Adjustment_Details.Kode_Perusahaan AND "
        SQL = SQL & "dbo.Adjustment.Kode_Adjustment = dbo.Adjustment_Details.Kode_Adjustment "
        SQL = SQL & "INNER JOIN dbo.Jenis_Barang ON dbo.Adjustment_Details.Kode_Perusahaan = dbo.Jenis_Barang.Kode_Perusahaan AND "
        SQL = SQL & "dbo.Adjustment_Details.Kode_Jenis = dbo.Jenis_Barang.Kode_Jenis "

        ' The time parts widen whole days. For example, picking 5 March for both dates queries
        ' 00:00:00 to 23:59:59 of that day.
        SQL = SQL & "WHERE dbo.Adjustment.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
        ' CRSF repeats the same bounds in Crystal syntax with # date delimiters, so the report
        ' shows the rows that passed the existence check.
        CRSF = "{Adjustment.Tanggal} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and {Adjustment.Tanggal} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "

        If CmbSO.SelectedIndex > 0 Then
            SQL = SQL & "AND dbo.Adjustment_Details.Kode_Stock_Owner = '" & Replace(CmbSO.Text, "'", "''") & "' "
            CRSF = CRSF & "AND {Adjustment_Details.Kode_Stock_Owner} = '" & CmbSO.Text & "' "
        End If

        If CmbValue.SelectedIndex <> 0 Then
            SQL = SQL & "AND dbo.Jenis_Barang.Flag_Value = '" & v & "'"
            CRSF = CRSF & "AND {Jenis_Barang.Flag_Value} = '" & v & "' "
        End If

        Using ds As DataSet = Binding(SQL, False)
            ' A zero row count goes to the warning branch and no report object is built.
            If ds.Tables("MyTable").Rows.Count <> 0 Then
                JnsLap = ""
                Dim rpt As Object
                ' Index 0 selects the L_Adjustment_Rekap report and index 1 selects
                ' L_Adjustment_Detail.
                If CmbJenis.SelectedIndex = 0 Then
                    JnsLap = "Rekap Adjustment"
                    rpt = New L_Adjustment_Rekap
                ElseIf CmbJenis.SelectedIndex = 1 Then
                    JnsLap = "Detail Adjustment"
                    rpt = New L_Adjustment_Detail
                Else
                    rpt = Nothing
                End If
                With My.Forms.Print_Form
                    rpt.SetDataSource(ds)
                    ' Logon details are given along with the dataset, and the selection formula is
                    ' then applied to the report.
                    rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    ' CmbSO.Text shows "GABUNGAN" in the title when no single owner is picked.
                    rpt.SummaryInfo.ReportTitle = "Stock Owner : " & CmbSO.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy")
                    rpt.RecordSelectionFormula = CRSF
                    .Text = JnsLap
                    .CrystalReportViewer1.ReportSource = rpt
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            Else
                MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using
        ' This runs on both branches after the dataset is disposed.
        CloseConn()
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then CmbValue.Focus()
    End Sub

    Private Sub CmbValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbValue.KeyPress
        If e.KeyChar = Chr(13) Then CmbJenis.Focus()
    End Sub
End Class
