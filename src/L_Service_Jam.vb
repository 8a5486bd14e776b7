' Lets the user pick one of twelve service reports, a date range, a stock owner and a technician,
' then shows the chosen report in a Crystal Reports viewer. Load fills the report list and two
' parallel lists. For each entry these hold the date column to filter on and the caption for the
' printed heading, so all three must stay in the same order. The print handler builds two matching
' filters from the same choices: a SQL query and a Crystal record selection formula that the
' report applies to itself. The SQL result decides whether anything is printed and becomes the
' report's data source. Load and print each open the connection with OpenConn and close it with
' CloseConn before finishing.
Imports System.Data.SqlClient
Public Class L_Service_Jam
    ''' <summary>
    ''' Database column name of the date each report filters on, kept at the same index as that
    ''' report's entry in CmbJenis; BtnCetak_Click splices it into both the SQL text and the
    ''' selection formula.
    ''' </summary>
    Dim LTanggal As New ArrayList
    ''' <summary>
    ''' Period caption per report, indexed like LTanggal and CmbJenis, used in the heading text
    ''' printed on the report.
    ''' </summary>
    Dim LCaption As New ArrayList

    Private Sub L_Service_Jam_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Focus goes to the report list whenever the form becomes active, which starts the
        ' Enter-key chain handled by the KeyPress handlers below.
        CmbJenis.Focus()
    End Sub

    Private Sub L_Service_Jam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both dates default to today, so the first print covers a single day; the filters add the
        ' 00:00:00 and 23:59:59 time parts themselves.
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date

        ' Clearing all three lists first keeps a repeated Load from appending duplicates that
        ' would shift every index.
        CmbJenis.Items.Clear()
        LTanggal.Clear()            'Format Tanggal kolom Tanggal pada Table
        LCaption.Clear()            'Caption Tanggal kolom Tanggal pada Table

        ' Each block adds one item to each of the three lists; its position is the report index
        ' used by every Select Case in this form, so inserting or reordering entries means
        ' renumbering those cases as well.
        CmbJenis.Items.Add("Rekap Pendapatan Service by Tanggal Faktur")
        LTanggal.Add("Tanggal")
        LCaption.Add("Tanggal Service")

        CmbJenis.Items.Add("Detail Pendapatan Service by Tanggal Faktur")
        LTanggal.Add("Tanggal")
        LCaption.Add("Tanggal Service")

        CmbJenis.Items.Add("Penerimaan Down Payment Service by Tanggal Faktur")
        LTanggal.Add("Tanggal")
        LCaption.Add("Tanggal Faktur")

        CmbJenis.Items.Add("Penerimaan Pelunasan Service by Tanggal Ambil")
        LTanggal.Add("Tgl_Ambil")
        LCaption.Add("Tanggal Ambil")

        ' Indexes 4 and 5 get No_Tanggal because these two reports build no date filter and their
        ' date pickers are disabled.
        CmbJenis.Items.Add("Service Belum Selesai")
        LTanggal.Add("No_Tanggal")
        LCaption.Add("No Tanggal")

        CmbJenis.Items.Add("Service Selesai Belum Diambil")
        LTanggal.Add("No_Tanggal")
        LCaption.Add("No Tanggal")

        CmbJenis.Items.Add("Service Selesai Sudah Diambil by Tanggal Ambil")
        LTanggal.Add("Tgl_Ambil")
        LCaption.Add("Tanggal Ambil")

        CmbJenis.Items.Add("Laporan Pemakaian Alat by Tanggal Faktur")
        LTanggal.Add("Tanggal")
        LCaption.Add("Tanggal Service")

        CmbJenis.Items.Add("Laporan Insentif Teknisi by Tanggal Selesai")
        LTanggal.Add("Tgl_Selesai")
        LCaption.Add("Tanggal Selesai")

        CmbJenis.Items.Add("Laporan Pemakaian Alat by Tanggal Potong Stock")
        LTanggal.Add("Tgl_Potong_Stock")
        LCaption.Add("Tgl Potong Stock")

        CmbJenis.Items.Add("Laporan Pemakaian Alat (diskon) by Tanggal Potong Stock")
        LTanggal.Add("Tgl_Potong_Stock")
        LCaption.Add("Tgl Potong Stock")

        CmbJenis.Items.Add("Laporan Service Jam Insentif Teknisi by Tanggal Ambil")
        LTanggal.Add("Tgl_Ambil")
        LCaption.Add("Tanggal Ambil")

        ' Setting the index raises CmbJenis_SelectedIndexChanged, which enables the date pickers
        ' for index 0.
        CmbJenis.SelectedIndex = 0

        OpenConn()

        CmbSO.Items.Clear()
        ' When UserLevel is "3" there is no GABUNGAN entry and the query is narrowed to xKodeSO,
        ' so index 0 below selects that single stock owner; for everyone else index 0 is GABUNGAN,
        ' which the print step treats as no owner filter.
        If UserLevel <> "3" Then
            CmbSO.Items.Add("GABUNGAN")
        End If
        SQL = "Select kode_stock_owner from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' "
        If UserLevel = "3" Then
            SQL = SQL + "and kode_stock_owner = '" & xKodeSO & "' "
        End If
        SQL = SQL + "order by kode_stock_owner"
        Using xDR As SqlDataReader = Open(SQL, False)
            While xDR.Read
                CmbSO.Items.Add(xDR.Item("kode_stock_owner"))
            End While
        End Using
        CmbSO.SelectedIndex = 0

        CmbTeknisi.Items.Clear()
        CmbTeknisi.Items.Add("GABUNGAN")
        ' The technician list always starts with GABUNGAN; for UserLevel "3" it only lists
        ' technicians whose kode_stock_owner equals xKodeSO, ordered by stock owner and then
        ' technician code.
        SQL = "Select kode_teknisi from teknisi where kode_perusahaan = '" & KodePerusahaan & "' "
        If UserLevel = "3" Then
            SQL = SQL + "and kode_stock_owner = '" & xKodeSO & "' "
        End If
        SQL = SQL + "order by kode_stock_owner,kode_teknisi"
        Using xDR As SqlDataReader = Open(SQL, False)
            While xDR.Read
                CmbTeknisi.Items.Add(xDR.Item("kode_teknisi"))
            End While
        End Using
        CmbTeknisi.SelectedIndex = 0

        ' Both readers are disposed by their Using blocks before the connection is closed.
        CloseConn()
    End Sub

    Private Sub CmbJenis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJenis.SelectedIndexChanged
        ' Indexes 4 and 5 are the two reports without a date filter, so their pickers are
        ' disabled; every other index, including anything reaching Case Else, keeps them enabled.
        Select Case CmbJenis.SelectedIndex
            Case 0, 1, 2, 3, 6, 7, 8, 9, 10, 11
                Tgl1.Enabled = True
                Tgl2.Enabled = True
            Case 4, 5
                Tgl1.Enabled = False
                Tgl2.Enabled = False
            Case Else
                Tgl1.Enabled = True
                Tgl2.Enabled = True
        End Select
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        ' Enter moves on to the next input; when the dates are disabled it jumps straight to the
        ' stock owner list.
        If e.KeyChar = Chr(13) Then
            If Tgl1.Enabled = True Then
                Tgl1.Focus()
            Else
                CmbSO.Focus()
            End If
        End If
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbSO.Focus()
        End If
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbTeknisi.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Last step of the Enter chain: focus lands on the print button, so a further Enter presses
    ''' it.
    ''' </summary>
    Private Sub CmbTeknisi_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTeknisi.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCetak.Focus()
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' Salinan becomes the heading printed on the report and StrRptTitel the viewer window
        ' title; xReport is typed Object so every report class can go through the same late-bound
        ' calls below.
        Dim Salinan As String
        Dim xReport As Object
        Dim StrRptTitel As String

        ' The range check runs even when the pickers are disabled; on failure both dates are reset
        ' to today and nothing is printed.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode I tidak boleh lebih dari periode II . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If
        ' UserLevel "3" may not print indexes 7, 8 and 11; the check comes before OpenConn, so a
        ' refused request never opens a connection.
        If UserLevel = "3" Then
            If CmbJenis.SelectedIndex = 7 Then
                MessageBox.Show("Anda tidak punya otorisasi untuk mencetak laporan ini!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If CmbJenis.SelectedIndex = 8 Then
                MessageBox.Show("Anda tidak punya otorisasi untuk mencetak laporan ini!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If CmbJenis.SelectedIndex = 11 Then
                MessageBox.Show("Anda tidak punya otorisasi untuk mencetak laporan ini!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        ' The connection stays open until the Hapus_Data_Bantu label, which both the normal path
        ' and the empty-result jump reach.
        OpenConn()
        ' Indexes 4 and 5 never assign Salinan, so their reports get this empty heading.
        Salinan = ""

        ' The base query returns at most one invoice number from Service_Jam joined to
        ' Service_Jam_Details on company and invoice, enough to show whether anything matches;
        ' CRSF starts with the same company condition in Crystal syntax. Indexes 8 to 11 replace
        ' SQL, and 8 and 11 also replace CRSF.
        SQL = "SELECT top 1 a.No_Faktur "
        SQL = SQL + "FROM Service_Jam as a inner join Service_Jam_Details as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
        SQL = SQL + "WHERE a.Kode_Perusahaan = '" & KodePerusahaan & "' "
        CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' "

        Select Case CmbJenis.SelectedIndex
            ' Indexes 0, 1 and 7 keep invoices that have a DP value and a null Batal, dated on the
            ' header column taken from LTanggal.
            Case 0, 1, 7
                SQL = SQL + "AND NOT a.DP IS NULL AND a.BATAL IS NULL "
                ' The upper bound 23:59:59 makes the last day fully inclusive; with both pickers
                ' on the same day the range runs from 00:00:00 to 23:59:59 of that day.
                SQL = SQL + "AND a." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                " Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & _
                "' and '"
                SQL = SQL + Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

                CRSF = CRSF + "AND NOT ISNULL({Service_Jam.DP}) AND ISNULL({Service_Jam.Batal}) "
                ' Crystal formulas write date literals between # signs and use >= and <= rather
                ' than Between, so the same range is written out twice.
                CRSF = CRSF + "AND {Service_Jam." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                "} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and "
                CRSF = CRSF + "{Service_Jam." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                "} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "


                ' Chr(13) splits the heading into two lines: owner and technician first, then the
                ' period labelled with the LCaption entry.
                Salinan = "Stock Owner : " & CmbSO.Text & _
                    " - Teknisi : " & CmbTeknisi.Text & Chr(13) & _
                    "Periode " & LCaption.Item(CmbJenis.SelectedIndex) & " : " & _
                    Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & _
                    Format(Tgl2.Value, "dd MMMM yyyy")
            Case 2
                ' Index 2 keeps invoices whose DP is non-zero, dated on the header Tanggal, and
                ' adds no Batal condition.
                SQL = SQL + "AND a.DP <> 0 "
                SQL = SQL + "AND a." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                " Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & _
                "' and '"
                SQL = SQL + Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

                CRSF = CRSF + "AND {Service_Jam.DP} <> 0 "
                CRSF = CRSF + "AND {Service_Jam." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                "} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and "
                CRSF = CRSF + "{Service_Jam." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                "} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "

                Salinan = "Stock Owner : " & CmbSO.Text & _
                    " - Teknisi : " & CmbTeknisi.Text & Chr(13) & _
                    "Periode " & LCaption.Item(CmbJenis.SelectedIndex) & " : " & _
                    Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & _
                    Format(Tgl2.Value, "dd MMMM yyyy")
            Case 3
                ' Index 3 accepts an invoice in two ways: a detail row whose Tgl_Ambil falls in
                ' the range while Grand_Total minus DP is not zero, or an invoice whose Tanggal
                ' falls in the range and whose DP equals Grand_Total. For example, Grand_Total 100
                ' with DP 100 matches by invoice date, while DP 40 matches only by the detail's
                ' Tgl_Ambil.
                SQL = SQL + "AND ("
                SQL = SQL + "(b." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                " Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & _
                    "' and '"
                SQL = SQL + Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                SQL = SQL + "AND a.Grand_Total - a.DP <> 0) "
                SQL = SQL + "OR "
                SQL = SQL + "(a.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' AND "
                SQL = SQL + "a.DP = a.Grand_Total)) "

                CRSF = CRSF + "AND "
                CRSF = CRSF + "("
                ' The NOT ISNULL test in the formula matches the SQL side, where Between on a null
                ' Tgl_Ambil is never true.
                CRSF = CRSF + "(NOT ISNULL({Service_Jam_Details.Tgl_Ambil}) AND {Service_Jam_Details." & LTanggal.Item(CmbJenis.SelectedIndex) & "} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# AND "
                CRSF = CRSF + "{Service_Jam_Details." & LTanggal.Item(CmbJenis.SelectedIndex) & "} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "
                CRSF = CRSF + "AND {Service_Jam.Grand_Total} - {Service_Jam.DP} <> 0) "
                CRSF = CRSF + "OR "
                CRSF = CRSF + "({Service_Jam.Tanggal} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# AND "
                CRSF = CRSF + "{Service_Jam.Tanggal} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# AND "
                CRSF = CRSF + "{Service_Jam.DP} = {Service_Jam.Grand_Total})"
                CRSF = CRSF + ")"

                Salinan = "Stock Owner : " & CmbSO.Text & _
                    " - Teknisi : " & CmbTeknisi.Text & Chr(13) & _
                    "Periode " & LCaption.Item(CmbJenis.SelectedIndex) & " : " & _
                    Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & _
                    Format(Tgl2.Value, "dd MMMM yyyy")
            Case 4
                ' Laporan Service Jam Belum Selesai
                SQL = SQL + "AND b.Tgl_Selesai IS NULL "
                CRSF = CRSF + "AND ISNULL({Service_Jam_Details.Tgl_Selesai}) "
            Case 5
                ' Laporan Service Jam Selesai Belum Diambil
                SQL = SQL + "AND a.Jenis_Service = '3' AND NOT b.Tgl_Selesai IS NULL AND b.Tgl_Ambil IS NULL "
                CRSF = CRSF + "AND {Service_Jam.Jenis_Service} = '3' AND Not ISNULL({Service_Jam_Details.Tgl_Selesai}) AND ISNULL({Service_Jam_Details.Tgl_Ambil}) "
            Case 6
                ' Index 6 keeps Jenis_Service '3' invoices whose detail Tgl_Ambil falls in the
                ' range, so it filters on table b rather than the header.
                SQL = SQL + "AND a.Jenis_Service = '3' AND NOT b.Tgl_Ambil IS NULL "
                SQL = SQL + "AND b." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                " Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & _
                "' and '"
                SQL = SQL + Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

                CRSF = CRSF + "AND {Service_Jam.Jenis_Service} = '3' AND NOT ISNULL({Service_Jam_Details.Tgl_Ambil}) "
                CRSF = CRSF + "AND {Service_Jam_Details." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                "} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and "
                CRSF = CRSF + "{Service_Jam_Details." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                "} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "

                Salinan = "Stock Owner : " & CmbSO.Text & _
                    " - Teknisi : " & CmbTeknisi.Text & Chr(13) & _
                    "Periode " & LCaption.Item(CmbJenis.SelectedIndex) & " : " & _
                    Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & _
                    Format(Tgl2.Value, "dd MMMM yyyy")
            Case 8
                ' Laporan Rekap Insentif Teknisi
                Dim strJenis, strSO, strTeknisi As String

                ' Index 8 calls SP_RPT_Rekap_Jual_Per_Jenis with the user, company, plain
                ' yyyy-MM-dd dates, stock owner, the fixed value BT and the technician; GABUNGAN
                ' in either list is passed as an empty string.
                strJenis = "BT"
                strSO = ""
                strTeknisi = ""

                If CmbSO.Text.Trim.ToUpper <> "GABUNGAN" Then
                    strSO = CmbSO.Text.Trim
                End If
                If CmbTeknisi.Text.Trim.ToUpper <> "GABUNGAN" Then
                    strTeknisi = CmbTeknisi.Text.Trim
                End If

                SQL = "EXEC SP_RPT_Rekap_Jual_Per_Jenis "
                SQL = SQL + "'" & UserID & "',"
                SQL = SQL + "'" & KodePerusahaan & "',"
                SQL = SQL + "'" & Format(Tgl1.Value, "yyyy-MM-dd") & "',"
                SQL = SQL + "'" & Format(Tgl2.Value, "yyyy-MM-dd") & "',"
                SQL = SQL + "'" & strSO & "',"
                SQL = SQL + "'" & strJenis & "',"
                SQL = SQL + "'" & strTeknisi & "'"
                ' The reader is opened only to execute the procedure and is disposed at once; the
                ' call has to run before the SELECT below reads the RPT_Rekap_Jual_Per_Jenis rows
                ' for this UserID.
                Using xDR As SqlDataReader = Open(SQL, False)
                End Using

                ' SQL and CRSF are replaced, not extended, so the company clause built earlier
                ' does not apply here. This query has no alias a and ends in ORDER BY, which is
                ' why the shared owner/technician filter further down skips index 8.
                SQL = "Select * From RPT_Rekap_Jual_Per_Jenis "
                SQL = SQL + "Where UserID = '" & UserID & "' "
                SQL = SQL + "Order by Urut, Kode_Sales "
                CRSF = "{RPT_Rekap_Jual_Per_Jenis.UserID} = '" & UserID & "' "
                Salinan = "Stock Owner : " & CmbSO.Text & " - Jenis Barang : " & strJenis & " - Teknisi : " & CmbTeknisi.Text & Chr(13) & _
                    "Periode " & LCaption.Item(CmbJenis.SelectedIndex) & " : " & _
                    Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & _
                    Format(Tgl2.Value, "dd MMMM yyyy")
            Case 9
                ' Laporan Pemakaian Alat by Tanggal Potong Stock
                SQL = "SELECT top 1 a.No_Faktur "
                SQL = SQL + "FROM Service_Jam as a inner join Service_Jam_Barang as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
                SQL = SQL + "WHERE a.Kode_Perusahaan = '" & KodePerusahaan & "' and a.batal is null "
                SQL = SQL + "AND b." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                            " Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & _
                            "' and '"
                SQL = SQL + Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

                CRSF = CRSF + "AND ISNULL({Service_Jam.Batal}) "
                CRSF = CRSF + "AND {Service_Jam_Barang." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                        "} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and "
                CRSF = CRSF + "{Service_Jam_Barang." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                        "} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "

                ' Indexes 9 and 10 print the period as dd-MM-yyyy instead of the spelled-out
                ' month.
                Salinan = "Stock Owner : " & CmbSO.Text & _
                    " - Teknisi : " & CmbTeknisi.Text & Chr(13) & _
                    "Periode " & LCaption(CmbJenis.SelectedIndex) & " : " & _
                    Format(Tgl1.Value, "dd-MM-yyyy") & " s/d " & _
                    Format(Tgl2.Value, "dd-MM-yyyy")

            Case 10
                ' Laporan Pemakaian Alat (diskon) by Tanggal Potong Stock
                SQL = "SELECT top 1 a.No_Faktur "
                SQL = SQL + "FROM Service_Jam as a inner join Service_Jam_Barang as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
                SQL = SQL + "WHERE a.Kode_Perusahaan = '" & KodePerusahaan & "' and a.batal is null "
                SQL = SQL + "AND b." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                            " Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & _
                            "' and '"
                SQL = SQL + Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                SQL = SQL + "AND b.diskon_nominal > 0 "

                CRSF = CRSF + "AND ISNULL({Service_Jam.Batal}) "
                CRSF = CRSF + "AND {Service_Jam_Barang." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                        "} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and "
                CRSF = CRSF + "{Service_Jam_Barang." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                        "} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "
                CRSF = CRSF + "AND {Service_Jam_Barang.diskon_nominal} > 0 "

                Salinan = "Stock Owner : " & CmbSO.Text & _
                    " - Teknisi : " & CmbTeknisi.Text & Chr(13) & _
                    "Periode " & LCaption(CmbJenis.SelectedIndex) & " : " & _
                    Format(Tgl1.Value, "dd-MM-yyyy") & " s/d " & _
                    Format(Tgl2.Value, "dd-MM-yyyy")
            Case 11
                ' Laporan Service Diambil
                SQL = "SELECT top 1 a.No_Faktur "
                SQL = SQL + "FROM Service_Jam as a inner join Service_Jam_Details as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
                SQL = SQL + "WHERE a.Kode_Perusahaan = '" & KodePerusahaan & "' and a.batal is null "
                SQL = SQL + "AND a.Jenis_Service = '2' "
                SQL = SQL + "AND b." & LTanggal.Item(CmbJenis.SelectedIndex) & _
                            " Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & _
                            "' and '"
                SQL = SQL + Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

                ' CRSF restarts as True so each optional clause can begin with AND; its fields are
                ' named from sp_Laporan_Service_Jam, not Service_Jam, so the company clause is
                ' dropped.
                CRSF = "True "
                If CmbSO.Text.Trim.ToUpper <> "GABUNGAN" Then
                    SQL = SQL + "AND a.Kode_Stock_Owner = '" & CmbSO.Text & "' "
                    CRSF = CRSF + "AND {sp_Laporan_Service_Jam;1.Kode_Stock_Owner} = '" & CmbSO.Text & "' "
                End If
                If CmbTeknisi.Text.Trim.ToUpper <> "GABUNGAN" Then
                    SQL = SQL + "AND a.Kode_Teknisi = '" & CmbTeknisi.Text & "' "
                    CRSF = CRSF + "AND {sp_Laporan_Service_Jam;1.Kode_Teknisi} = '" & CmbTeknisi.Text & "' "
                End If

                Salinan = "Stock Owner : " & CmbSO.Text & _
                    " - Teknisi : " & CmbTeknisi.Text & Chr(13) & _
                    "Periode " & LCaption(CmbJenis.SelectedIndex) & " : " & _
                    Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & _
                    Format(Tgl2.Value, "dd MMMM yyyy")
            Case Else
                ' Fallback heading with no period line, for any index not handled above.
                Salinan = "Stock Owner : " & CmbSO.Text & _
                    " - Teknisi : " & CmbTeknisi.Text
        End Select

        ' Indexes 8 and 11 are excluded because they already built their own filters. For the
        ' rest, GABUNGAN in either list (trimmed and upper-cased) means no filter on that column,
        ' and any other value is matched on the header fields in both SQL and CRSF.
        If CmbJenis.SelectedIndex <> 8 And CmbJenis.SelectedIndex <> 11 Then
            If CmbSO.Text.Trim.ToUpper <> "GABUNGAN" Then
                SQL = SQL + "AND a.Kode_Stock_Owner = '" & CmbSO.Text & "' "
                CRSF = CRSF + "AND {Service_Jam.Kode_Stock_Owner} = '" & CmbSO.Text & "' "
            End If
            If CmbTeknisi.Text.Trim.ToUpper <> "GABUNGAN" Then
                SQL = SQL + "AND a.Kode_Teknisi = '" & CmbTeknisi.Text & "' "
                CRSF = CRSF + "AND {Service_Jam.Kode_Teknisi} = '" & CmbTeknisi.Text & "' "
            End If
        End If

        'Cetak Laporan
        Using objDSet As DataSet = Binding(SQL, False)
            ' The result is read from the table named MyTable; with top 1 the count is 0 or 1 and
            ' only shows whether anything matched.
            If objDSet.Tables("MyTable").Rows.Count = 0 Then
                MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Jumping to the label leaves the Using block, which disposes the DataSet, and
                ' still reaches CloseConn.
                GoTo Hapus_Data_Bantu
            End If
            StrRptTitel = ""
            ' Each index maps to its own report class and window title; indexes 0 and 2 share
            ' L_Service_Jam_Rekap, and 9 and 10 share a title.
            Select Case CmbJenis.SelectedIndex
                Case 0
                    StrRptTitel = "Rekap Pendapatan Service by Tanggal Faktur"
                    xReport = New L_Service_Jam_Rekap
                Case 1
                    StrRptTitel = "Detail Pendapatan Service by Tanggal Faktur"
                    xReport = New L_Service_Jam_Detail
                Case 2
                    StrRptTitel = "Penerimaan Down Payment Service by Tanggal Faktur"
                    xReport = New L_Service_Jam_Rekap
                Case 3
                    StrRptTitel = "Penerimaan Pelunasan Service by Tanggal Ambil"
                    xReport = New L_Service_Jam_Penerimaan
                Case 4
                    StrRptTitel = "Service Belum Selesai"
                    xReport = New L_Service_Jam_Report_BlmSls
                Case 5
                    StrRptTitel = "Service Selesai Belum Diambil"
                    xReport = New L_Service_Jam_Report_SdhSls
                Case 6
                    StrRptTitel = "Service Selesai Sudah Diambil by Tanggal Ambil"
                    xReport = New L_Service_Jam_Report
                Case 7
                    StrRptTitel = "Laporan Pemakaian Alat by Tanggal Faktur"
                    xReport = New L_Service_Jam_Pemakaian_Alat
                Case 8
                    StrRptTitel = "Laporan Insentif Teknisi by Tanggal Selesai"
                    xReport = New L_Service_Jam_Insentif_Teknisi
                Case 9
                    StrRptTitel = "Laporan Pemakaian Alat by Tanggal Potong Stock"
                    xReport = New L_Service_Jam_Pemakaian_Alat_Stock
                Case 10
                    StrRptTitel = "Laporan Pemakaian Alat by Tanggal Potong Stock"
                    xReport = New L_Service_Jam_Pemakaian_Alat_Stock_Diskon
                Case 11
                    StrRptTitel = "Laporan Service Jam Insentif Teknisi by Tanggal Ambil"
                    xReport = New L_Service_Jam_Insentif_Teknisi_Ambil
                Case Else
                    xReport = Nothing
            End Select

            ' My.Forms.Print_Form is the default instance, so each print reuses the same viewer
            ' window and replaces its report.
            Dim f As Print_Form = My.Forms.Print_Form
            ' The report gets the DataSet as its source, the database logon, Salinan as its title
            ' and CRSF as its record selection formula.
            xReport.SetDataSource(objDSet)
            xReport.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
            xReport.SummaryInfo.ReportTitle = Salinan
            xReport.RecordSelectionFormula = CRSF
            Dim mFields As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
            Dim ParamValue As CrystalDecisions.Shared.ParameterValues
            Dim discreteParam As CrystalDecisions.Shared.ParameterDiscreteValue
            Dim tmpParamField As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
            mFields = xReport.DataDefinition.ParameterFields
            ' The parameter names must exist in the chosen report: Judul for 3 to 6;
            ' Kode_Stock_Owner, Kode_Teknisi, Tanggal1 and Tanggal2 for 9 and 10; @awal and @akhir
            ' for 11. Each value is added to the field's current values and then applied back.
            Select Case CmbJenis.SelectedIndex
                Case 3, 4, 5, 6
                    tmpParamField = mFields("Judul")
                    ParamValue = tmpParamField.CurrentValues
                    discreteParam = New CrystalDecisions.Shared.ParameterDiscreteValue
                    discreteParam.Value = StrRptTitel
                    ParamValue.Add(discreteParam)
                    tmpParamField.ApplyCurrentValues(ParamValue)
                Case 9, 10
                    ' The owner and technician text is passed exactly as shown in the lists,
                    ' including GABUNGAN.
                    tmpParamField = mFields("Kode_Stock_Owner")
                    ParamValue = tmpParamField.CurrentValues
                    discreteParam = New CrystalDecisions.Shared.ParameterDiscreteValue
                    discreteParam.Value = CmbSO.Text
                    ParamValue.Add(discreteParam)
                    tmpParamField.ApplyCurrentValues(ParamValue)

                    tmpParamField = mFields("Kode_Teknisi")
                    ParamValue = tmpParamField.CurrentValues
                    discreteParam = New CrystalDecisions.Shared.ParameterDiscreteValue
                    discreteParam.Value = CmbTeknisi.Text
                    ParamValue.Add(discreteParam)
                    tmpParamField.ApplyCurrentValues(ParamValue)

                    tmpParamField = mFields("Tanggal1")
                    ParamValue = tmpParamField.CurrentValues
                    discreteParam = New CrystalDecisions.Shared.ParameterDiscreteValue
                    discreteParam.Value = Format(Tgl1.Value, "yyyy-MM-dd 00:00:00")
                    ParamValue.Add(discreteParam)
                    tmpParamField.ApplyCurrentValues(ParamValue)

                    tmpParamField = mFields("Tanggal2")
                    ParamValue = tmpParamField.CurrentValues
                    discreteParam = New CrystalDecisions.Shared.ParameterDiscreteValue
                    discreteParam.Value = Format(Tgl2.Value, "yyyy-MM-dd 00:00:00")
                    ParamValue.Add(discreteParam)
                    tmpParamField.ApplyCurrentValues(ParamValue)
                Case 11
                    ' Index 11 passes plain yyyy-MM-dd dates to its two parameters.
                    tmpParamField = mFields("@awal")
                    ParamValue = tmpParamField.CurrentValues
                    discreteParam = New CrystalDecisions.Shared.ParameterDiscreteValue
                    discreteParam.Value = Format(Tgl1.Value, "yyyy-MM-dd")
                    ParamValue.Add(discreteParam)
                    tmpParamField.ApplyCurrentValues(ParamValue)

                    tmpParamField = mFields("@akhir")
                    ParamValue = tmpParamField.CurrentValues
                    discreteParam = New CrystalDecisions.Shared.ParameterDiscreteValue
                    discreteParam.Value = Format(Tgl2.Value, "yyyy-MM-dd")
                    ParamValue.Add(discreteParam)
                    tmpParamField.ApplyCurrentValues(ParamValue)
            End Select

            f.Text = StrRptTitel
            ' Hiding the group tree leaves only the report; Refresh and Show bring up the viewer,
            ' and clearing f only drops the local reference to the shared form.
            f.CrystalReportViewer1.ReportSource = xReport
            f.CrystalReportViewer1.DisplayGroupTree = False
            f.Refresh()
            f.Show()
            f = Nothing
        End Using
' Reached on both the normal and the empty-result path, so the connection opened before the query
' is closed either way.
Hapus_Data_Bantu:
        CloseConn()
    End Sub
End Class
