' Lists the current company's stock-in invoices for a date range and shows the line items of the
' invoice that is clicked. Loading the form sets the column widths and resets the filter controls.
' The search button, or Enter on the last input, fills the header list, and clicking a header row
' fills the detail list. The context menu prints the focused invoice through a report shown on the
' print form. Each query is built in the SQL variable and runs between OpenConn and CloseConn, and
' each list is cleared before it is refilled.
Imports System.Data.SqlClient

Public Class Stock_In_Display

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Close()
    End Sub
    Dim Arr1 As New ArrayList, Arr2 As New ArrayList, Arr3 As New ArrayList
    Private Sub Display_Data_Pembelian_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Lebar Lv
        LvPI.Columns(0).Width = 110
        LvPI.Columns(1).Width = 150
        LvPI.Columns(2).Width = 258
        LvPI.Columns(3).Width = 300
        LvPI.Columns(4).Width = 95

        LvDetails.Columns(0).Width = 70
        LvDetails.Columns(1).Width = 90
        LvDetails.Columns(2).Width = 150
        LvDetails.Columns(3).Width = 90
        LvDetails.Columns(4).Width = 180
        LvDetails.Columns(5).Width = 80
        LvDetails.Columns(6).Width = 90
        LvDetails.Columns(7).Width = 40
        LvDetails.Columns(8).Width = 80
        LvDetails.Columns(9).Width = 80
        LvDetails.Columns(10).Width = 90

        'Filtering
        Tgl1.Value = Now.Date : Tgl2.Value = Now.Date
        ' The integers 0 and 1 convert to False and True for Checked and Enabled, so filtering
        ' starts switched off.
        ChkFilter.Checked = 0
        CmbKolom.Items.Clear()
        CmbKolom.Enabled = 0


        ' These are column names of Stock_In_Details, and BtnCari_Click only puts a name into the
        ' query if it appears in this list.
        CmbKolom.Items.Add("Kode_Stock_Owner")
        CmbKolom.Items.Add("Kode_Jenis")
        CmbKolom.Items.Add("Kode_Merk")
        CmbKolom.Items.Add("Kode_Kategori")
        CmbKolom.Items.Add("Kode_Barang")
        CmbKolom.Items.Add("Kode_Modal")
        CmbKolom.Items.Add("Kode_Supplier")
        'txtValue
        TxtValue.Text = ""
        TxtValue.Enabled = 0
    End Sub
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click

        'Reset Lv's
        LvPI.Items.Clear()
        LvDetails.Items.Clear()
        'Nampilin Lv
        SQL = "SELECT a.*,b.nama "
        ' Joining the detail table gives one row per line item, so an invoice with three lines
        ' comes back three times. Ordering by no_faktur puts those copies next to each other for
        ' the loop below.
        SQL &= "FROM Stock_In as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_supplier = b.kode_supplier "
        SQL &= "inner join Stock_In_Details as c on a.kode_perusahaan = c.kode_perusahaan and a.no_faktur = c.no_faktur "
        SQL &= "WHERE a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
        ' The range covers whole days. With both pickers on the same date, the bounds are that
        ' date at 00:00:00 and at 23:59:59.
        SQL &= "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
        ' The value is wrapped in % to match anywhere in the column, and its apostrophes are
        ' doubled so they stay inside the string literal.
        If ChkFilter.Checked AndAlso CmbKolom.Items.Contains(CmbKolom.Text) Then
            SQL &= "and c." & CmbKolom.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%'"
        End If
        SQL &= "Order by a.no_faktur,a.tanggal"

        OpenConn()
        ' Holds the invoice number of the last row added to LvPI, so each repeated row from the
        ' join can be skipped.
        Dim temp As String = ""
        Using RdDetail = Open(SQL, False)
            Do While RdDetail.Read
                'agar tidak row yg sama
                If temp = RdDetail("no_faktur") Then
                    Continue Do
                Else
                    Dim ItemDtl = LvPI.Items.Add(General_Class.CekNULL(RdDetail("No_faktur")))
                    ItemDtl.SubItems.Add(Format(RdDetail("tanggal"), "yyyy-MM-dd HH:mm:ss"))
                    ' The supplier column shows the supplier's name and code joined by a pipe.
                    ItemDtl.SubItems.Add(RdDetail("nama") & "|" & RdDetail("kode_supplier"))
                    ItemDtl.SubItems.Add(RdDetail("keterangan"))
                    ItemDtl.SubItems.Add(RdDetail("userid"))

                    temp = RdDetail("No_Faktur")
                End If

            Loop
        End Using
        CloseConn()
    End Sub
    Private Sub LvPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvPI.Click
        If LvPI.Items.Count = 0 Then Exit Sub

        'Nampilin lvDetails
        OpenConn()

        ' The old detail rows are cleared first, so clicking another invoice replaces its lines
        ' instead of adding to them.
        LvDetails.Items.Clear()
        SQL = "Select * from Stock_In_Details "
        ' The focused item's text is the invoice number from LvPI's first column, and urut keeps
        ' the lines in their stored order.
        SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(LvPI.FocusedItem.Text, "'", "''") & "' "
        SQL &= "order by urut"
        Using rd As SqlDataReader = General_Module.Open(SQL, False)
            Do While rd.Read
                Dim itemdtl As ListViewItem = LvDetails.Items.Add(rd("kode_stock_owner"))
                itemdtl.SubItems.Add(rd("kode_jenis"))
                itemdtl.SubItems.Add(rd("kode_merk"))
                itemdtl.SubItems.Add(rd("kode_kategori"))
                itemdtl.SubItems.Add(rd("kode_barang"))
                itemdtl.SubItems.Add(rd("kode_modal"))
                itemdtl.SubItems.Add(rd("kode_supplier"))
                ' N0 formats a number with thousands separators and no decimals. 12500 becomes
                ' 12,500 under a comma-grouping culture.
                itemdtl.SubItems.Add(Format(rd("jumlah"), "N0"))
                itemdtl.SubItems.Add(Format(rd("harga_beli"), "N0"))
                itemdtl.SubItems.Add(Format(rd("harga_jual"), "N0"))
                itemdtl.SubItems.Add(Format(rd("total"), "N0"))
            Loop
        End Using
        CloseConn()
    End Sub
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub
    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        ' Enter on the second date runs the search directly, which ends the Tgl1 → Tgl2 → search
        ' chain.
        If e.KeyChar = Chr(13) Then BtnCari_Click(Nothing, Nothing)
    End Sub
    Private Sub CetakPurchaseInvoiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakPurchaseInvoiceToolStripMenuItem.Click
        ' Printing needs an invoice row that has focus, and otherwise nothing happens.
        If LvPI.Items.Count = 0 OrElse LvPI.FocusedItem Is Nothing Then
            Exit Sub
        Else
            ' Cetak_Faktur reads through BindingTrans, which needs the session OpenConnTrans opens.
            OpenConnTrans()
            Cetak_Faktur(LvPI.FocusedItem.Text)
            CloseTrans()
        End If
    End Sub
    Private Sub Cetak_Faktur(ByVal Nomor_Faktur As String)

        ' This query only checks that the invoice exists, and the dataset it returns is also
        ' handed to the report.
        SQL = "select top 1 no_faktur from Stock_In where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"
        Using DS = General_Module.BindingTrans(SQL, False)
            ' If the invoice is not found, the method leaves without opening the print form.
            If DS.Tables("MyTable").Rows.Count = 0 Then
                Exit Sub
            Else
                Dim Rpt As New Stock_In_Faktur
                With Print_Form
                    Rpt.SetDataSource(DS)
                    Rpt.SetDatabaseLogon(General_Module.CUserId, General_Module.CPassword, General_Module.CServer, General_Module.CDatabase)
                    ' The record selection formula limits the report to this company and this
                    ' invoice number, using the same quote doubling as the SQL.
                    CRSF = "{Stock_In.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Stock_In.No_faktur} = '" & Replace(Nomor_Faktur, "'", "''") & "'"
                    Rpt.RecordSelectionFormula = CRSF
                    Rpt.SummaryInfo.ReportTitle = ""
                    ' The print form is reused between prints, so the suffix is added only once
                    ' and not again on every print.
                    If Not .Text.EndsWith(" | Stock In Invoice") Then .Text &= " | Stock In Invoice"
                    .CrystalReportViewer1.ReportSource = Rpt
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using
    End Sub

    Private Sub ChkFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkFilter.CheckedChanged
        If ChkFilter.Checked Then
            ' Enabling and disabling follow the checkbox, and BtnCari_Click also checks ChkFilter,
            ' so a disabled filter is ignored.
            CmbKolom.Enabled = 1 : TxtValue.Enabled = 1
        Else
            CmbKolom.Enabled = 0 : TxtValue.Enabled = 0
        End If
    End Sub
    Private Sub ChkFilter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkFilter.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter on the checkbox goes to the column picker when filtering is on, and straight
            ' to the search button when it is off.
            If CmbKolom.Enabled Then
                CmbKolom.Focus()
            Else
                BtnCari.Focus()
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
            ' Enter in the value box starts the search, which ends the ChkFilter → CmbKolom →
            ' TxtValue chain.
            BtnCari_Click(Nothing, Nothing)
        End If
    End Sub

End Class
