' Searches stock transfers by date range and shows one row per invoice, optionally narrowed by a
' substring match on a chosen detail column. Clicking a row loads that invoice's detail lines,
' with purchase prices shown only with the right permission. Double-clicking opens the invoice in
' the transfer entry form, and the context menu reprints it as a Crystal report. Every query is
' built in the shared SQL variable and read through Open or BindingTrans.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Public Class Transfer_Stock_Display
    Dim Arr1 As New ArrayList()
    Dim Arr2 As New ArrayList()
    Dim Arr3 As New ArrayList()

    Private Sub BtnKeluar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets column widths, defaults both dates to today, and fills the filter column list. The
    ''' column box and value box stay disabled until ChkFilter is checked.
    ''' </summary>
    Private Sub Display_Data_Penjualan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LTs.Columns(0).Width = 120
        LTs.Columns(1).Width = 80
        LTs.Columns(2).Width = 90
        LTs.Columns(3).Width = 90
        LTs.Columns(4).Width = 90
        LTs.Columns(5).Width = 250
        LTs.Columns(6).Width = 80
        LTs.Columns(7).Width = 80

        LDetail.Columns(0).Width = 400
        LDetail.Columns(1).Width = 180
        LDetail.Columns(2).Width = 40
        LDetail.Columns(3).Width = 80
        LDetail.Columns(4).Width = 80
        LDetail.Columns(5).Width = 90
        LDetail.Columns(6).Width = 100
        LDetail.Columns(7).Width = 80

        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date

        ChkFilter.Checked = False
        CmbKolom.Items.Clear()
        CmbKolom.Enabled = False
        ' These names are inserted as-is after "b." in the search query, so each must be a column
        ' of transfer_stock_details.
        CmbKolom.Items.Add("Gudang_Asal")
        CmbKolom.Items.Add("Gudang_Transit")
        CmbKolom.Items.Add("Gudang_Tujuan")
        CmbKolom.Items.Add("Kode_Jenis")
        CmbKolom.Items.Add("Kode_Merk")
        CmbKolom.Items.Add("Kode_Kategori")
        CmbKolom.Items.Add("Kode_Barang")
        CmbKolom.Items.Add("Kode_Modal")
        CmbKolom.Items.Add("Kode_Supplier")
        TxtValue.Text = ""
        TxtValue.Enabled = False

    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        Dim NF As String

        ' The column and value are only required when filtering is on. A plain date search skips
        ' this check.
        If ChkFilter.Checked Then
            If CmbKolom.SelectedIndex = -1 Then
                MessageBox.Show("Kolom harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbKolom.Focus()
                Exit Sub
            End If

            If TxtValue.Text.Trim.Length = 0 Then
                MessageBox.Show("Value harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtValue.Focus()
                Exit Sub
            End If
        End If

        LTs.Items.Clear()
        LDetail.Items.Clear()

        SQL = "SELECT a.* "
        ' The join returns one header row per matching detail line, so an invoice with three lines
        ' comes back three times. The loop below collapses these.
        SQL = SQL & "FROM Transfer_Stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_faktur = b.no_faktur "
        SQL = SQL & "WHERE a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
        ' The range runs from the start of Tgl1's day to the last second of Tgl2's day. With both
        ' set to the same date, the whole day is covered.
        SQL = SQL & "a.Tanggal BETWEEN '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
        If ChkFilter.Checked Then
            ' Single quotes in the value are doubled for the SQL literal, and the surrounding %
            ' makes it a contains-match.
            SQL = SQL & "and b." & CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%'"
        End If
        ' Ordering by No_Faktur keeps repeated header rows next to each other, which the NF
        ' comparison depends on.
        SQL = SQL & "Order by a.No_Faktur,a.Tanggal"

        Call OpenConn()
        NF = ""
        Using Rd As SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                ' NF holds the last invoice number added, so a row is added only when the number
                ' changes. Rows A, A, B produce two list items.
                If NF = Rd!no_faktur Then
                Else
                    '---Jika Data Transaksi Berbeda---
                    Dim Lst1 As ListViewItem = LTs.Items.Add(Rd!no_faktur)
                    Lst1.SubItems.Add(Format(Rd!tanggal, "yyyy-MM-dd"))
                    Lst1.SubItems.Add(Rd!gudang_asal)
                    Lst1.SubItems.Add(Rd!gudang_transit)
                    Lst1.SubItems.Add(Rd!gudang_tujuan)
                    Lst1.SubItems.Add(Rd!keterangan)
                    Lst1.SubItems.Add(Rd!Userid)
                    Lst1.SubItems.Add(Rd!on_transit)

                    ' Invoices still on transit (flag "Y") are shown red, and all others green.
                    If General_Class.CekNULL(Rd!on_transit) = "Y" Then
                        Lst1.ForeColor = Color.Red
                    Else
                        Lst1.ForeColor = Color.Green
                    End If

                    NF = Rd!No_Faktur
                End If
            Loop
        End Using
        Call CloseConn()
    End Sub

    Private Sub LJual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTs.Click
        Dim Oto As Boolean
        If LTs.Items.Count = 0 Then
            Exit Sub
        End If

        ' The permission result decides whether the purchase price column shows real values or
        ' "0".
        Oto = Grant_Oto("TAMPIL MODAL DI DISPLAY TRANSFER STOCK", False)
        Call OpenConn()
        LDetail.Items.Clear()

        SQL = "Select a.*, "
        SQL = SQL & "("
        ' The subquery looks up the urut of a purchase_details row with the same invoice,
        ' destination warehouse and item codes. TOP 1 has no ORDER BY, so any one match may be
        ' returned. If there is no match the value is NULL, which is passed through CekNULL below.
        SQL = SQL & "select top 1 urut from purchase_details as b "
        SQL = SQL & "where b.kode_perusahaan = a.kode_perusahaan and b.kode_stock_owner = a.gudang_tujuan and "
        SQL = SQL & "b.kode_jenis = a.kode_jenis and b.kode_merk = a.kode_merk and b.kode_kategori = a.kode_kategori and "
        SQL = SQL & "b.kode_barang = a.kode_barang and b.kode_modal = a.kode_modal and b.kode_supplier = a.kode_supplier and "
        SQL = SQL & "b.no_faktur = a.no_faktur "
        SQL = SQL & ") AS Urutan "
        SQL = SQL & "from transfer_stock_details as a "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        ' Uses the focused item, the row just clicked, as the invoice number.
        SQL = SQL & "a.no_faktur = '" & LTs.FocusedItem.Text.Replace("'", "''") & "' order by a.urut"

        Using Rd As SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                ' The first column joins the item codes with "|" and has a literal "XXX" between
                ' kode_barang and kode_supplier.
                Dim L1 As ListViewItem = LDetail.Items.Add(Rd!gudang_asal & "|" & Rd!kode_jenis & "|" & Rd!kode_merk & "|" & Rd!kode_kategori & "|" & Rd!kode_barang & "|XXX|" & Rd!kode_supplier)
                L1.SubItems.Add(Rd!kode_barang)
                L1.SubItems.Add(Format(Rd!jumlah, "N0"))
                If Oto = True Then
                    L1.SubItems.Add(Format(Rd!harga_beli, "N0"))
                Else
                    L1.SubItems.Add("0")
                End If
                L1.SubItems.Add(Format(Rd!harga_jual, "N0"))
                ' Line total is quantity times selling price. For example, 3 × 15,000 shows as
                ' 45,000.
                L1.SubItems.Add(Format(Rd!jumlah * Rd!harga_jual, "N0"))
                L1.SubItems.Add(Rd!nf_pembelian)
                L1.SubItems.Add(General_Class.CekNULL(Rd!urutan))
            Loop
        End Using
    End Sub

    Private Sub LJual_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LTs.DoubleClick
        If LTs.Items.Count = 0 Then
            Exit Sub
        End If

        ' My.Forms returns the default instance, so repeated double-clicks reuse the same form.
        Dim f As Transfer_Stock1 = My.Forms.Transfer_Stock1
        f.MdiParent = Dynamic_Menu
        f.Show()
        f.TxtNoFaktur.Text = LTs.FocusedItem.Text
        ' Calls the Leave handler directly so the form loads the invoice just as if the user had
        ' typed it and left the box.
        f.TxtNoFaktur_Leave(LTs, e)
        f.TxtKdBarang.Focus()
        ' Clears only the local reference. The default instance stays open.
        f = Nothing
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' Enter moves focus from the start date to the end date.
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter on the end date runs the search.
            Call BtnCari_Click(Tgl2, e)
        End If
    End Sub

    Private Sub CetakUlangFakturTransferStockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakUlangFakturTransferStockToolStripMenuItem.Click
        If LTs.FocusedItem Is Nothing Then Exit Sub
        ' Reprinting needs its own permission, checked before anything is queried.
        If Grant_Oto("CETAK ULANG FAKTUR TRANSFER STOCK", True) = False Then Exit Sub
        Dim rptDocument As New Transfer_Stock_Faktur

        SQL = "select top 1 kode_perusahaan from transfer_stock where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & LTs.FocusedItem.Text.Replace("'", "''") & "'"
        Using MyTable As DataSet = BindingTrans(SQL, False)
            ' Stops silently if the invoice no longer exists for this company.
            If MyTable.Tables("MyTable").Rows.Count = 0 Then Exit Sub
            With Print_Form
                rptDocument.SetDataSource(MyTable)
                rptDocument.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                ' The selection formula limits the report to this company and invoice, with the
                ' invoice quote-escaped as in the queries.
                CRSF = "{Transfer_Stock.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Transfer_Stock.No_faktur} = '" & LTs.FocusedItem.Text.Replace("'", "''") & "'"
                rptDocument.RecordSelectionFormula = CRSF
                rptDocument.SummaryInfo.ReportTitle = ""
                ' The suffix is added only once, so repeated reprints don't keep lengthening the
                ' viewer's title.
                If Not .Text.EndsWith(" | Faktur Transfer Stock") Then .Text &= " | Faktur Transfer Stock"
                .CrystalReportViewer1.ReportSource = rptDocument
                .CrystalReportViewer1.DisplayGroupTree = False
                .Refresh()
                .Show()
            End With
        End Using
    End Sub

    Private Sub ChkFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkFilter.CheckedChanged
        ' Enables the filter inputs together, matching the validation in the search.
        If ChkFilter.Checked = True Then
            CmbKolom.Enabled = True
            TxtValue.Enabled = True
        Else
            CmbKolom.Enabled = False
            TxtValue.Enabled = False
        End If
    End Sub

    Private Sub ChkFilter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkFilter.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter goes to the column box when filtering is on, and otherwise straight to the
            ' search button.
            If CmbKolom.Enabled = True Then
                CmbKolom.Focus()
            Else
                BtnCari.Focus()
            End If
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box runs the search. Nothing is passed for both arguments because
            ' the search handler does not read them.
            Call BtnCari_Click(Nothing, Nothing)
        End If
    End Sub
End Class
