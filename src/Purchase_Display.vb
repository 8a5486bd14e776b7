' Lists purchase invoices for the current company within a date range and shows the line items of
' the invoice the user clicks. The list holds only invoices whose number has "PI" at characters 7
' and 8, and the search can be narrowed by one code column. Load sets up the grids and the filter
' choices. BtnCari fills LvPI with one row per invoice, and clicking a row fills LvDetails. Menu
' items print one invoice or set and clear its Checked flag, and BtnCetak prints the unchecked
' purchases in the range. Every handler builds its query in the shared SQL string and brackets its
' database work with OpenConn/CloseConn or OpenConnTrans/CloseTrans.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient

Public Class Purchase_Display
    Dim Arr1 As ArrayList = New ArrayList
    Dim Arr2 As ArrayList = New ArrayList
    Dim Arr3 As ArrayList = New ArrayList

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The widths cover 17 LvPI columns and 15 LvDetails columns, which matches the 17 values
    ''' BtnCari writes per invoice and the 15 values LvPI_Click writes per line. Each CmbKolom entry
    ''' is put into the SQL and report formula as a column name, so its text must match the database
    ''' column exactly. Index 6 (Kode_Supplier) is the one entry that both searches apply to the
    ''' Purchase header instead of the detail table.
    ''' </summary>
    Private Sub Display_Data_Pembelian_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LvPI.Columns(0).Width = 60
        LvPI.Columns(1).Width = 110
        LvPI.Columns(2).Width = 150
        LvPI.Columns(3).Width = 240
        LvPI.Columns(4).Width = 50
        LvPI.Columns(5).Width = 85
        LvPI.Columns(6).Width = 80
        LvPI.Columns(7).Width = 60
        LvPI.Columns(8).Width = 80
        LvPI.Columns(9).Width = 100
        LvPI.Columns(10).Width = 150
        LvPI.Columns(11).Width = 150
        LvPI.Columns(12).Width = 150
        LvPI.Columns(13).Width = 100
        LvPI.Columns(14).Width = 100
        LvPI.Columns(15).Width = 100
        LvPI.Columns(16).Width = 100

        LvDetails.Columns(0).Width = 80
        LvDetails.Columns(1).Width = 400
        LvDetails.Columns(2).Width = 60
        LvDetails.Columns(3).Width = 80
        LvDetails.Columns(4).Width = 80
        LvDetails.Columns(5).Width = 90
        LvDetails.Columns(6).Width = 70
        LvDetails.Columns(7).Width = 90
        LvDetails.Columns(8).Width = 70
        LvDetails.Columns(9).Width = 90
        LvDetails.Columns(10).Width = 70
        LvDetails.Columns(11).Width = 90
        LvDetails.Columns(12).Width = 70
        LvDetails.Columns(13).Width = 90
        LvDetails.Columns(14).Width = 80

        ' Both pickers start on today, so a search with no changes covers the whole current day.
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        ChkFilter.Checked = False
        CmbKolom.Items.Clear()
        CmbKolom.Enabled = False
        CmbKolom.Items.Add("Kode_Stock_Owner")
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
        ' The column and value are checked only when the filter is on. When it is off, the
        ' disabled inputs are ignored.
        If ChkFilter.Checked = True Then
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

        LvPI.Items.Clear()
        LvDetails.Items.Clear()

        ' The inner join to purchase_details returns one row per invoice line, so an invoice
        ' repeats once per detail. The correlated subquery Jlh sums jumlah over all of the
        ' invoice's lines, so the total stays the same even when the filter matches only some
        ' lines.
        SQL = "SELECT a.*,b.nama, "
        SQL = SQL + "("
        SQL = SQL + "select sum(jumlah) as Jlh "
        SQL = SQL + "from purchase_details "
        SQL = SQL + "where a.kode_perusahaan = purchase_details.kode_perusahaan and a.no_faktur = purchase_details.no_faktur "
        SQL = SQL + ") As Jlh "
        SQL = SQL + "FROM Purchase as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_supplier = b.kode_supplier "
        SQL = SQL + "inner join purchase_details as c on a.kode_perusahaan = c.kode_perusahaan and a.no_faktur = c.no_faktur "
        ' Characters 7 and 8 of no_faktur must be "PI". For example, "ABC001PI0001" passes and
        ' "ABC001PO0001" does not.
        SQL = SQL + "WHERE a.Kode_Perusahaan = '" & KodePerusahaan & "' and substring(a.no_faktur,7,2) = 'PI' and "

        ' The times are fixed to 00:00:00 and 23:59:59, so both end days are fully included even
        ' when Tgl1 and Tgl2 are the same day.
        SQL = SQL + "a.tanggal between '" & _
            Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & _
            "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

        If ChkFilter.Checked = True Then
            ' Kode_Supplier is filtered on the header alias a, and every other code on the detail
            ' alias c. An invoice is then listed when at least one of its lines matches. Single
            ' quotes in the value are doubled so they stay inside the literal.
            If CmbKolom.SelectedIndex = 6 Then
                SQL += "and a." & CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%'"
            Else
                SQL += "and c." & CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%'"
            End If
        End If

        SQL = SQL + "Order by a.no_faktur,a.tanggal"

        OpenConn()

        ' Faktur holds the previous row's invoice number. The query orders by no_faktur, so an
        ' invoice's repeated detail rows come one after another, and only the first of them
        ' becomes a list row.
        Dim Faktur As String = ""
        Using MyData As SqlClient.SqlDataReader = Open(SQL, False)
            Do While MyData.Read
                If Faktur = MyData("no_faktur") Then
                    Continue Do
                End If
                ' Column 0 shows the Checked flag, which the check and uncheck menu items rewrite.
                ' Column 1 holds the invoice number, which the other handlers read back through
                ' SubItems(1).
                Dim LsItem As ListViewItem = LvPI.Items.Add(General_Class.CekNULL(MyData("checked")))
                LsItem.SubItems.Add(MyData("no_faktur"))
                LsItem.SubItems.Add(Format(MyData("tanggal"), "yyyy-MM-dd HH:mm:ss"))
                ' The supplier is shown as "name|code", for example "Some Supplier|S01".
                LsItem.SubItems.Add(MyData("nama") & "|" & MyData("kode_supplier"))
                LsItem.SubItems.Add(MyData("lunas"))
                LsItem.SubItems.Add(Format(MyData("tgl_jt"), "yyyy-MM-dd"))
                LsItem.SubItems.Add(Format(MyData("ppn"), "N0"))
                LsItem.SubItems.Add(Format(MyData("jlh"), "N0"))
                LsItem.SubItems.Add(Format(MyData("Gtotal"), "N0"))
                LsItem.SubItems.Add(MyData("userid"))
                LsItem.SubItems.Add(General_Class.CekNULL(MyData("no_invoice_supplier")))
                If IsDBNull(MyData("tgl_invoice_supplier")) Then
                    LsItem.SubItems.Add("")
                Else
                    LsItem.SubItems.Add(Format(MyData("tgl_invoice_supplier"), "yyyy-MM-dd HH:mm:ss"))
                End If
                If IsDBNull(MyData("tgl_terima_barang")) Then
                    LsItem.SubItems.Add("")
                Else
                    LsItem.SubItems.Add(Format(MyData("tgl_terima_barang"), "yyyy-MM-dd HH:mm:ss"))
                End If
                LsItem.SubItems.Add(Format(General_Class.CekZERO(MyData("ongkir")), "N0"))
                LsItem.SubItems.Add(Format(General_Class.CekZERO(MyData("biaya_promosi")), "N0"))
                LsItem.SubItems.Add(Format(General_Class.CekZERO(MyData("biaya_operasional")), "N0"))
                LsItem.SubItems.Add(Format(General_Class.CekZERO(MyData("biaya_bunga")), "N0"))

                ' A paid invoice (lunas = "Y") is shown green. Any other value, including one that
                ' is not "Y", is shown in Tomato red.
                If MyData("lunas") = "Y" Then
                    LsItem.BackColor = Color.LightGreen
                Else
                    LsItem.BackColor = Color.Tomato
                End If

                Faktur = MyData("No_Faktur")
            Loop
        End Using

        ' The connection is closed only after the Using block has disposed the reader.
        CloseConn()
    End Sub

    ''' <summary>
    ''' The invoice number comes from column 1 of the focused row. The barang join uses the full
    ''' composite item key and adds the four discount percent/amount pairs. A detail line with no
    ''' matching barang row is not listed. Lines follow the urut order.
    ''' </summary>
    Private Sub LvPI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvPI.Click
        If LvPI.Items.Count = 0 Then Exit Sub

        OpenConn()

        LvDetails.Items.Clear()
        SQL = "Select a.*,b.disc1,b.rp_disc1,b.disc2,b.rp_disc2,b.disc3,b.rp_disc3,b.disc4,b.rp_disc4 "
        SQL = SQL + "from purchase_details as a inner join barang as b on "
        SQL = SQL + "a.kode_perusahaan = b.kode_perusahaan and a.kode_stock_owner = b.kode_stock_owner and "
        SQL = SQL + "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
        SQL = SQL + "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "

        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & LvPI.FocusedItem.SubItems(1).Text.Replace("'", "''") & "' "
        SQL = SQL + "order by a.urut"

        Using MyData As SqlClient.SqlDataReader = Open(SQL, False)
            Dim LsItem As ListViewItem
            Do While MyData.Read
                LsItem = LvDetails.Items.Add(MyData("kode_stock_owner"))
                ' Six codes are packed into one column, in the order
                ' jenis|merk|kategori|modal|supplier|barang.
                LsItem.SubItems.Add(MyData("kode_jenis") & "|" & MyData("kode_merk") & "|" & MyData("kode_kategori") & "|" & MyData("kode_modal") & "|" & MyData("kode_supplier") & "|" & MyData("kode_barang"))
                LsItem.SubItems.Add(Format(MyData("jumlah"), "N0"))
                LsItem.SubItems.Add(Format(MyData("harga"), "N0"))
                LsItem.SubItems.Add(Format(MyData("harga_jual"), "N0"))
                LsItem.SubItems.Add(Format(MyData("total"), "N0"))
                ' Discount percentages use two decimals (N2), while rupiah amounts use none (N0).
                LsItem.SubItems.Add(Format(MyData("disc1"), "N2"))
                LsItem.SubItems.Add(Format(MyData("rp_disc1"), "N0"))
                LsItem.SubItems.Add(Format(MyData("disc2"), "N2"))
                LsItem.SubItems.Add(Format(MyData("rp_disc2"), "N0"))
                LsItem.SubItems.Add(Format(MyData("disc3"), "N2"))
                LsItem.SubItems.Add(Format(MyData("rp_disc3"), "N0"))
                LsItem.SubItems.Add(Format(MyData("disc4"), "N2"))
                LsItem.SubItems.Add(Format(MyData("rp_disc4"), "N0"))
                LsItem.SubItems.Add(Format(MyData("diskon_nominal"), "N0"))
            Loop
        End Using

        CloseConn()
    End Sub

    ''' <summary>
    ''' Pressing Enter moves the user from Tgl1 to Tgl2 and then runs the search, so a range can be
    ''' entered from the keyboard alone.
    ''' </summary>
    Private Sub DateTimePicker1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub DateTimePicker2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            ' The search handler does not read its sender or e, so passing Nothing is enough.
            BtnCari_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub CetakPurchaseInvoiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakPurchaseInvoiceToolStripMenuItem.Click
        If LvPI.Items.Count = 0 Then Exit Sub

        ' Cetak_Faktur reads through BindingTrans, which needs the session OpenConnTrans opens.
        OpenConnTrans()
        ' The focused row's invoice number, from column 1, is the only key passed on.
        Cetak_Faktur(LvPI.FocusedItem.SubItems(1).Text)
        CloseTrans()
    End Sub

    ''' <summary>
    ''' A top 1 lookup first confirms that the invoice exists for this company, and nothing is shown
    ''' if it does not. The Purchase_Invoice report gets the dataset and the database logon. Its
    ''' record selection formula narrows it to this company and invoice number, and its "userid"
    ''' parameter receives UserID. The shared Print_Form viewer then shows it.
    ''' </summary>
    Private Sub Cetak_Faktur(ByVal Nomor_Faktur As String)
        '***** Cetak Nota
        SQL = "select top 1 no_faktur from Purchase where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL + "no_faktur = '" & Nomor_Faktur.Replace("'", "''") & "'"
        Using SQLDS As DataSet = BindingTrans(SQL, False)
            ' Rows.Count is used as a Boolean, so any nonzero count counts as True.
            If SQLDS.Tables("MyTable").Rows.Count Then
                Dim RPT As ReportDocument
                RPT = New Purchase_Invoice

                With Print_Form
                    RPT.SetDataSource(SQLDS)
                    RPT.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    '***** Cetak Nota per Nomor Faktur
                    CRSF = "{Purchase.Kode_Perusahaan} = '" & KodePerusahaan & "' and " & _
                           "{Purchase.No_faktur} = '" & Nomor_Faktur.Replace("'", "''") & "'"
                    RPT.RecordSelectionFormula = CRSF

                    'ParameterValues
                    Dim params As ParameterFieldDefinitions = RPT.DataDefinition.ParameterFields
                    ' The report must define a parameter named "userid", or this lookup fails.
                    Dim param As ParameterFieldDefinition = params("userid")
                    Dim Vals As ParameterValues = param.CurrentValues

                    Dim Val As ParameterDiscreteValue = New ParameterDiscreteValue
                    Val.Value = UserID
                    Vals.Add(Val)
                    param.ApplyCurrentValues(Vals)

                    RPT.SummaryInfo.ReportTitle = ""
                    ' The suffix is added only once. A title of "Print" becomes "Print | Purchase
                    ' Invoice", and printing again leaves it unchanged.
                    If Not .Text.EndsWith(" | " & "Purchase Invoice") Then .Text = .Text & " | " & "Purchase Invoice"
                    .CrystalReportViewer1.ReportSource = RPT
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using
    End Sub

    ''' <summary>
    ''' This only enables or disables the inputs. BtnCari decides whether the filter applies by
    ''' reading ChkFilter itself.
    ''' </summary>
    Private Sub ChkFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkFilter.CheckedChanged
        If ChkFilter.Checked = True Then
            CmbKolom.Enabled = True
            TxtValue.Enabled = True
        Else
            CmbKolom.Enabled = False
            TxtValue.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter on the checkbox moves to the column list when the filter is on, and to the
    ''' search button when it is off.
    ''' </summary>
    Private Sub ChkFilter_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkFilter.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbKolom.Enabled = True Then
                CmbKolom.Focus()
            Else
                BtnCari.Focus()
            End If
        End If
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The update runs only when Grant_Oto allows "CEK PURCHASE INVOICE". It sets Checked to 'Y'
    ''' for the focused invoice, then updates column 0 in place instead of searching again, so the
    ''' row color stays as it was.
    ''' </summary>
    Private Sub CheckPurchaseInvoiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPurchaseInvoiceToolStripMenuItem.Click
        If LvPI.Items.Count = 0 Then Exit Sub
        If Not Grant_Oto("CEK PURCHASE INVOICE", True) Then Exit Sub

        OpenConn()

        SQL = "Update Purchase Set Checked = 'Y' where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & LvPI.FocusedItem.SubItems(1).Text.Replace("'", "''") & "'"
        Execute(SQL, False)

        LvPI.FocusedItem.Text = "Y"
        CloseConn()
    End Sub

    Private Sub UncheckPurchaseInvoiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckPurchaseInvoiceToolStripMenuItem.Click
        If LvPI.Items.Count = 0 Then Exit Sub
        If Not Grant_Oto("CEK PURCHASE INVOICE", True) Then Exit Sub

        OpenConn()

        ' Checked is set to NULL, not a blank string, because the unchecked report in BtnCetak
        ' selects rows with Checked IS NULL. An unchecked invoice therefore appears in that report
        ' again.
        SQL = "Update Purchase Set Checked = NULL where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & LvPI.FocusedItem.SubItems(1).Text.Replace("'", "''") & "'"
        Execute(SQL, False)

        LvPI.FocusedItem.Text = ""
        CloseConn()
    End Sub

    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' If the range is inverted, both pickers are reset to today and nothing is printed.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode I tidak boleh lebih dari periode II . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If

        OpenConn()

        ' This top 1 query only tests whether any unchecked row matches. The printed rows come
        ' from CRSF, which the report evaluates through its own database logon. SQL and CRSF apply
        ' the same range, null test and filter, with SQL using % wildcards and the report formula
        ' using *.
        SQL = "SELECT top 1 dbo.Purchase.No_Faktur "
        SQL = SQL + "FROM dbo.Purchase INNER JOIN dbo.Purchase_Details ON dbo.Purchase.Kode_Perusahaan = dbo.Purchase_Details.Kode_Perusahaan AND "
        SQL = SQL + "dbo.Purchase.No_Faktur = dbo.Purchase_Details.No_Faktur "

        SQL = SQL + "WHERE dbo.Purchase.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
        SQL = SQL + "dbo.Purchase.Checked IS NULL "

        ' Report formula date literals are enclosed in # marks.
        CRSF = "{Purchase.Tanggal} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & _
               "# and {Purchase.Tanggal} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# and "
        CRSF = CRSF + "ISNULL({Purchase.Checked}) "

        If ChkFilter.Checked = True Then
            ' This splits on index 6 the same way BtnCari does: Kode_Supplier on Purchase, every
            ' other code on Purchase_Details.
            If CmbKolom.SelectedIndex = 6 Then
                SQL = SQL + "and dbo.Purchase." + CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%'"
                CRSF = CRSF + "and {Purchase." + CmbKolom.Text & "} like '*" & TxtValue.Text.Replace("'", "''") & "*'"
            Else
                SQL = SQL + "and dbo.Purchase_Details." + CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%'"
                CRSF = CRSF + "and {Purchase_Details." + CmbKolom.Text & "} like '*" & TxtValue.Text.Replace("'", "''") & "*'"
            End If
        End If

        Using SQLDS As DataSet = Binding(SQL, False)
            Dim Judul As String
            Judul = "Laporan Purchase Unchecked"
            If SQLDS.Tables("MyTable").Rows.Count Then
                Dim RPT As ReportDocument

                RPT = New Purchase_Display_Unchecked

                With Print_Form
                    RPT.SetDataSource(SQLDS)
                    RPT.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    ' The title shows the period with the day, the full month name and the year of
                    ' each end date.
                    RPT.SummaryInfo.ReportTitle = "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy")
                    RPT.RecordSelectionFormula = CRSF

                    ' Judul replaces the viewer title outright, while Cetak_Faktur only appends a
                    ' suffix to it.
                    .Text = Judul
                    .CrystalReportViewer1.ReportSource = RPT
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            Else
                ' When no row matches, no report is built, and Judul is used as the message
                ' caption.
                MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using

        CloseConn()
    End Sub
End Class
