Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class L_Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds and shows the report chosen in CmbJenis for the period Tgl1 to Tgl2. Types 0, 1, 2,
    ''' 7, 8 and 10 pass the filters to the report as a selection formula. Types 3, 4, 5, 6 and 9
    ''' first sum the sales into a work table keyed by UserID and then print that table. Every early
    ''' exit comes before OpenConn, so those paths never leave a connection open.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' Compares the full picker values, including any time part they carry.
        If Tgl1.Value > Tgl2.Value Then
            ' For example, a start on the 10th with an end on the 9th stops here. The same
            ' calendar day in both pickers passes, unless the start picker carries a later time of
            ' day than the end picker. At this point no query has run and no connection is open.
            MessageBox.Show("Periode I tidak boleh lebih dari periode II . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Both pickers go back to today, which is always a valid one-day period, and focus
            ' returns to the start date.
            Tgl1.Value = Now.Date : Tgl2.Value = Now.Date : Tgl1.Focus() : Exit Sub
        End If

        ' Types 2 to 10 each need their own permission, checked before anything is queried. When
        ' Grant_Oto returns False the method ends without printing. Types 0 and 1 need no
        ' permission here.
        If CmbJenis.SelectedIndex = 2 Then
            ' Each permission text is tied to a numeric index, not to the caption shown in
            ' CmbJenis. Reordering the entries added at load would therefore guard a different
            ' report with this text, while the report that moved away from index 2 would lose its
            ' check.
            If Not Grant_Oto("CETAK LAPORAN PENJUALAN HARIAN DENGAN MODAL", True) Then Exit Sub
        End If

        ' A False result from Grant_Oto returns before OpenConn. For index 3, a refused user
        ' therefore causes no delete and no insert in the per-sales work table, and any work rows
        ' that user left from an earlier print stay as they were.
        If CmbJenis.SelectedIndex = 3 Then
            If Not Grant_Oto("CETAK LAPORAN PENJUALAN PER SALES", True) Then Exit Sub
        End If

        ' Index 4 rebuilds the same per-sales work table as index 3 and also clears a second
        ' table, so its permission must pass before either table is touched for this user.
        If CmbJenis.SelectedIndex = 4 Then
            If Not Grant_Oto("CETAK LAPORAN PENJUALAN PER SALES PER JENIS BARANG", True) Then Exit Sub
        End If

        ' These are separate If tests rather than one Select Case. Because SelectedIndex holds a
        ' single value during the click, at most one Grant_Oto call runs, and indexes 0 and 1 run
        ' none.
        If CmbJenis.SelectedIndex = 5 Then
            If Not Grant_Oto("CETAK LAPORAN PENJUALAN PER TANGGAL", True) Then Exit Sub
        End If

        ' Index 6 builds the per-customer totals. If it is refused here, no sales query runs at
        ' all for this click and the per-customer work table is left alone.
        If CmbJenis.SelectedIndex = 6 Then
            If Not Grant_Oto("CETAK LAPORAN PENJUALAN PER CUSTOMER", True) Then Exit Sub
        End If

        ' Index 7 follows the same shared path and viewer setup as index 0, and only the report
        ' class differs. The admin summary can therefore be withheld on its own, while the plain
        ' summary needs no permission in this method.
        If CmbJenis.SelectedIndex = 7 Then
            If Not Grant_Oto("CETAK LAPORAN PENJUALAN REKAP KHUSUS ADMIN", True) Then Exit Sub
        End If

        ' Index 8 pairs with index 1 in the same way. Both detail reports share one existence
        ' query and one selection formula, and only this permission text and the report class set
        ' them apart.
        If CmbJenis.SelectedIndex = 8 Then
            If Not Grant_Oto("CETAK LAPORAN PENJUALAN DETAIL KHUSUS ADMIN", True) Then Exit Sub
        End If

        ' Index 9 deletes and then refills this user's per-supplier work table. That happens only
        ' after this check passes, so a refused user's earlier supplier rows remain in the table.
        If CmbJenis.SelectedIndex = 9 Then
            If Not Grant_Oto("CETAK LAPORAN PENJUALAN PER SUPPLIER", True) Then Exit Sub
        End If

        ' Index 10 filters its report with a selection formula, as the shared path does, but it
        ' has its own Case below, its own report class and this separate permission text.
        If CmbJenis.SelectedIndex = 10 Then
            If Not Grant_Oto("CETAK LAPORAN PENJUALAN PER SUPPLIER DETAIL", True) Then Exit Sub
        End If

        ' This check runs after the permission checks, but none of them match -1, so an empty
        ' choice always reaches this message.
        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis laporan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Focus goes back to the report list so a type can be picked before the next click.
            ' The dates, which have already passed the period check, stay as entered.
            CmbJenis.Focus()
            Exit Sub
        End If

        ' These three locals are shared by whichever case runs. xCekV is the flag text compared
        ' with Jenis_Barang.flag_value, xBrg is the quoted item-code list, and i is the loop
        ' counter.
        Dim xCekV As String = ""
        ' i is used first for the item list and then, in the work-table cases, for the row loop.
        ' Each For starts it again at 0, so no reset is needed between the two loops.
        Dim xBrg As String = "" : Dim i As Integer

        ' "Y" is used only for the second CmbValue entry and "T" for all others. The flag
        ' condition is added only when SelectedIndex > 0, so index 0 means no flag filter and any
        ' entry past the second filters on "T".
        xCekV = IIf(CmbValue.SelectedIndex = 1, "Y", "T")
        ' Opened once here and closed at the end of the method, after whichever case ran.
        OpenConn()
        ' Only indexes 0 to 10 reach here, because -1 has already returned, and each of them has a
        ' Case. Every Case assigns SQL with = on its first line before appending, so text left in
        ' SQL by an earlier click does not carry over into this query.
        Select Case CmbJenis.SelectedIndex
            ' These types share one path. The query below only checks whether any invoice matches,
            ' and the report rows are limited by CRSF.
            Case 0, 1, 2, 7, 8
                ' TOP 1 returns at most one invoice number. A row count of zero is what triggers
                ' the "nothing to print" message.
                SQL = "SELECT top 1 dbo.Penjualan.No_Faktur "
                ' Details are joined on company and invoice number together. An invoice number
                ' that another company also uses therefore never pairs with this company's header,
                ' and the same two-column join appears in every query of this method.
                SQL += "FROM dbo.Penjualan INNER JOIN dbo.Penjualan_Details ON dbo.Penjualan.Kode_Perusahaan = dbo.Penjualan_Details.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan.No_Faktur = dbo.Penjualan_Details.No_Faktur "
                ' As an inner join, this drops detail lines whose Kode_Jenis has no Jenis_Barang
                ' row for the same company. Such lines never count, even when the value filter is
                ' on its all-entries choice, and the work-table cases use the same join.
                SQL += "INNER JOIN dbo.Jenis_Barang ON dbo.Penjualan_Details.Kode_Perusahaan = dbo.Jenis_Barang.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan_Details.Kode_Jenis = dbo.Jenis_Barang.Kode_Jenis "
                ' Each SQL condition is followed by a matching CRSF condition, so the check and
                ' the report use the same filters. A filter added to only one of the two makes
                ' them disagree.
                SQL += "WHERE dbo.Penjualan.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' "

                ' CRSF is a Crystal formula with field names in braces. Values are not passed
                ' through SqlText here, because SqlText escapes for SQL only.
                CRSF = "{Penjualan.Kode_Perusahaan} = '" & KodePerusahaan & "' "

                ' Both ends cover whole days. A period from day D1 to day D2 runs from D1 00:00:00
                ' through D2 23:59:59, so choosing the same day twice gives that single day.
                SQL += "and dbo.Penjualan.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                ' Crystal date-time literals go between # signs. The bounds are the same as in the
                ' SQL condition above.
                CRSF += "and {Penjualan.Tanggal} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and {Penjualan.Tanggal} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "

                ' Index 0 of each filter combo stands for no filter. Only a later entry adds a
                ' condition, and the combo text is used as the code.
                If CmbSO.SelectedIndex > 0 Then
                    ' The stock owner is a column of the detail line. An invoice with lines from
                    ' several stock owners is still found, but only its matching lines pass this
                    ' condition.
                    SQL += "AND dbo.Penjualan_Details.Kode_Stock_Owner = '" & SqlText(CmbSO.Text) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Stock_Owner} = '" & CmbSO.Text & "' "
                End If

                If CmbKat.SelectedIndex > 0 Then
                    ' This is the customer category on the invoice header. It is not the item
                    ' category Penjualan_Details.Kode_Kategori that CmbKatBrg filters further
                    ' down, although both columns have the same name.
                    SQL += "AND dbo.Penjualan.Kode_Kategori = '" & SqlText(CmbKat.Text) & "' "
                    CRSF += "AND {Penjualan.Kode_Kategori} = '" & CmbKat.Text & "' "
                End If

                ' Entering GABUNGAN in the customer code box selects all customers; case and
                ' surrounding spaces are ignored. Any other text, including an empty box, filters
                ' on that code exactly as typed, untrimmed.
                If TxtKdCust.Text.Trim.ToUpper <> "GABUNGAN" Then
                    ' After a successful lookup when the box is left, TxtKdCust holds the code as
                    ' stored in Customers. This condition then compares against the table's own
                    ' spelling of the code rather than the text first typed.
                    SQL += "AND dbo.Penjualan.Kode_Customer = '" & SqlText(TxtKdCust.Text) & "' "
                    CRSF += "AND {Penjualan.Kode_Customer} = '" & TxtKdCust.Text & "' "
                End If

                ' Kode_Sales comes from the detail line, so one invoice can count under more than
                ' one salesperson when its lines carry different codes. This matters for the
                ' per-sales totals below, which group on this column.
                If CmbSales.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Sales = '" & SqlText(CmbSales.Text) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Sales} = '" & CmbSales.Text & "' "
                End If

                If CmbJnsBrg.SelectedIndex > 0 Then
                    ' Item type is filtered on the same detail column that the Jenis_Barang join
                    ' uses. Once a type is chosen, the flag filter further down can only see that
                    ' one type's flag, so the two filters together either keep that type's lines
                    ' or drop them all.
                    SQL += "AND dbo.Penjualan_Details.Kode_Jenis = '" & SqlText(CmbJnsBrg.Text) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Jenis} = '" & CmbJnsBrg.Text & "' "
                End If

                If CmbMerkBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Merk = '" & SqlText(CmbMerkBrg.Text) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Merk} = '" & CmbMerkBrg.Text & "' "
                End If

                If CmbKatBrg.SelectedIndex > 0 Then
                    ' Item category and brand are both detail-line columns, so an invoice with
                    ' mixed lines contributes only the lines that match them.
                    SQL += "AND dbo.Penjualan_Details.Kode_Kategori = '" & SqlText(CmbKatBrg.Text) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Kategori} = '" & CmbKatBrg.Text & "' "
                End If

                ' When Chk1 is checked, all items are included. When it is unchecked, the report
                ' is limited to the codes listed in LBarang1.
                If Not Chk1.Checked Then
                    xBrg = ""
                    ' Joins the codes into a quoted, comma-separated list. For example, codes A1
                    ' and B2 give 'A1','B2'. No comma is added after the last item.
                    For i = 0 To LBarang1.Items.Count - 1
                        ' Each code is escaped with SqlText, and the same escaped list is reused
                        ' in the Crystal formula below, unlike the other Crystal conditions, which
                        ' take raw text. For example, the code A'1 becomes 'A''1' in both copies.
                        xBrg += "'" & SqlText(LBarang1.Items(i).Text) & "'"
                        If i <> LBarang1.Items.Count - 1 Then
                            xBrg += ","
                        End If
                    Next
                    ' The SQL condition takes the list in parentheses, while the Crystal formula
                    ' below takes it in square brackets.
                    If LBarang1.Items.Count = 0 Then xBrg = "''"
                    ' The placeholder '' keeps the list from being empty, because IN () with
                    ' nothing inside is not valid SQL. With it, unchecking Chk1 while LBarang1 is
                    ' empty leaves only detail lines whose item code is an empty string.
                    SQL += "and dbo.Penjualan_Details.Kode_Barang in (" & xBrg & ")"
                    CRSF += "and {Penjualan_Details.Kode_Barang} in [" & xBrg & "]"
                End If

                If CmbSupplier.SelectedIndex > 0 Then
                    ' The supplier entry is split at "|" and only the first part, trimmed, is used
                    ' as the code. For example, "S01 | Name" gives "S01". An entry without "|" is
                    ' used whole.
                    xSplit = CmbSupplier.Text.Split("|")
                    SQL += "AND dbo.Penjualan_Details.Kode_Supplier = '" & SqlText(xSplit(0).Trim) & "' "
                    ' Only the code part is used in both copies, so the supplier name shown after
                    ' the separator never reaches the SQL or the formula.
                    CRSF += "AND {Penjualan_Details.Kode_Supplier} = '" & xSplit(0).Trim & "' "
                End If

                ' flag_value is a column of Jenis_Barang, which is why every query in this method
                ' joins that table on company and item type.
                If CmbValue.SelectedIndex > 0 Then
                    SQL += "and dbo.Jenis_Barang.flag_value = '" & xCekV & "'"
                    CRSF += "and {Jenis_Barang.Flag_Value} = '" & xCekV & "'"
                End If

                ' The returned table is read under the name "MyTable" in every case.
                Using Ds As DataSet = Binding(SQL, False)
                    ' Because of TOP 1 the count is either 0 or 1 here. The row itself is never
                    ' read, and only its presence decides between opening the report and showing
                    ' the message.
                    If Ds.Tables("MyTable").Rows.Count <> 0 Then
                        ' This Judul is local to the If branch and holds the short window caption.
                        ' It hides any Judul of wider scope only inside this branch.
                        Dim Judul As String = ""
                        ' Declared as Object so that any of the five report classes can be
                        ' assigned to it. The member calls below are resolved at run time.
                        Dim LapName As Object = Nothing

                        If CmbJenis.SelectedIndex = 0 Then
                            ' Each index picks a report class and a caption. As with the
                            ' permission texts above, this pairing has to follow the order of the
                            ' CmbJenis entries added at load.
                            Judul = "Rekap Penjualan" : LapName = New L_Penjualan_Rekap_Rpt
                        ElseIf CmbJenis.SelectedIndex = 1 Then
                            Judul = "Detail Penjualan" : LapName = New L_Penjualan_Details_Rpt
                        ElseIf CmbJenis.SelectedIndex = 2 Then
                            Judul = "Detail Penjualan Harian" : LapName = New L_Penjualan_Details_Harian
                        ElseIf CmbJenis.SelectedIndex = 7 Then
                            ' Indexes 7 and 8 reuse the captions of 0 and 1, so the window title
                            ' alone does not show which variant is open; only the report class
                            ' differs.
                            Judul = "Rekap Penjualan" : LapName = New L_Penjualan_Rekap_Admin
                        ElseIf CmbJenis.SelectedIndex = 8 Then
                            Judul = "Detail Penjualan" : LapName = New L_Penjualan_Details_Admin
                        Else
                            LapName = Nothing
                        End If

                        ' Members written with a leading dot below belong to Print_Form, while the
                        ' LapName calls set up the report before it is handed to the viewer.
                        With Print_Form
                            ' The report gets both the data set and the database logon. Its rows
                            ' are then limited by the CRSF selection formula set below.
                            LapName.SetDataSource(Ds)
                            LapName.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                            ' Cleared so that only the Judul parameter text heads the report.
                            LapName.SummaryInfo.ReportTitle = ""
                            ' The formula names fields of Penjualan, Penjualan_Details and
                            ' Jenis_Barang, so every report class on this path must contain those
                            ' tables for Crystal to resolve it. Adding a filter on another table
                            ' means that table has to be in each of the five reports.
                            LapName.RecordSelectionFormula = CRSF

                            Dim ParameterFields As ParameterFieldDefinitions = LapName.DataDefinition.ParameterFields
                            ' Every report class used in this method must define a parameter named
                            ' "Judul" to receive the heading text.
                            Dim JudulField As ParameterFieldDefinition = ParameterFields.Item("Judul")
                            ' CurrentValues gives the parameter's value collection. The new
                            ' discrete value is added to it, and the collection is handed back by
                            ' ApplyCurrentValues, so the report has a value for Judul when the
                            ' viewer shows it.
                            Dim judulValues As ParameterValues = JudulField.CurrentValues
                            Dim judulDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue
                            ' vbCr splits the heading into two lines: branch, customer and sales
                            ' on the first, and the period on the second. "MMMM" writes month
                            ' names in the current culture.
                            judulDiscrete.Value = "CABANG : " & CmbSO.Text & " | Customer : " & TxtNamaCust.Text & " | Sales : " & CmbSales.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy")
                            judulValues.Add(judulDiscrete)
                            JudulField.ApplyCurrentValues(judulValues)

                            ' The window caption gets the short title, while the report heading
                            ' carries the filter details.
                            .Text = Judul
                            .CrystalReportViewer1.ReportSource = LapName
                            ' The group tree panel is switched off here, and every case in this
                            ' method does the same before showing the viewer.
                            .CrystalReportViewer1.DisplayGroupTree = False
                            ' Show does not wait for the viewer to close, so the method goes on to
                            ' CloseConn while the report is still open.
                            .Refresh() : .Show()
                        End With
                    Else
                        ' The local Judul declared in the If branch is out of scope in this Else,
                        ' so the message caption comes from the Judul visible outside this block.
                        ' Nothing is handed to Print_Form on this path, so a viewer from an
                        ' earlier click keeps its report.
                        MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End Using
            ' Per sales code: writes one work row per sales code, holding the summed totals of its
            ' invoices.
            Case 3
                ' Grouping by invoice as well as by sales code means Nominal_Diskon and
                ' Diskon_Nominal, which come from the invoice header, are read once per invoice
                ' and sales code rather than once per detail line.
                SQL = "SELECT dbo.Penjualan_Details.Kode_Sales, dbo.Penjualan.No_Faktur, SUM(dbo.Penjualan_Details.Jumlah) AS Jumlah, "
                ' Jumlah and Total are summed per invoice and sales code, so one query row already
                ' holds every matching line of that invoice for that salesperson. The loop below
                ' therefore adds whole invoices, not single lines.
                SQL += "SUM(dbo.Penjualan_Details.Total) AS Total, "
                ' TotalModal is quantity times Harga_Beli, summed over the detail lines. For
                ' example, 3 units at 2,000 plus 1 unit at 5,000 give 11,000.
                SQL += "dbo.Penjualan.Nominal_Diskon, dbo.Penjualan.Diskon_Nominal," & vbTab & "SUM(dbo.Penjualan_Details.Jumlah*dbo.Penjualan_Details.Harga_Beli) as TotalModal "
                ' The FROM and join text is the same as on the shared path, so the same inner-join
                ' rules decide which detail lines can be summed.
                SQL += "FROM dbo.Penjualan INNER JOIN dbo.Penjualan_Details ON dbo.Penjualan.Kode_Perusahaan = dbo.Penjualan_Details.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan.No_Faktur = dbo.Penjualan_Details.No_Faktur "
                SQL += "INNER JOIN dbo.Jenis_Barang ON dbo.Penjualan_Details.Kode_Perusahaan = dbo.Jenis_Barang.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan_Details.Kode_Jenis = dbo.Jenis_Barang.Kode_Jenis "
                ' Here the company condition ends with its own 'and' and the date range follows
                ' directly. The shared path instead starts its date range with a leading 'and', so
                ' a condition moved between the two layouts needs its connecting word adjusted.
                SQL += "WHERE dbo.Penjualan.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                SQL += "dbo.Penjualan.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

                ' These SQL filters match the shared path's conditions one for one. They decide
                ' which invoices feed the totals, because the report later reads only the work
                ' table and never sees the original sales rows.
                If CmbSO.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Stock_Owner = '" & SqlText(CmbSO.Text) & "' "
                End If

                If CmbKat.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan.Kode_Kategori = '" & SqlText(CmbKat.Text) & "' "
                End If

                If TxtKdCust.Text.Trim.ToUpper <> "GABUNGAN" Then
                    SQL += "AND dbo.Penjualan.Kode_Customer = '" & SqlText(TxtKdCust.Text) & "' "
                End If

                ' Choosing one salesperson leaves a single grouping key, so at most one work row
                ' is written for this user.
                If CmbSales.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Sales = '" & SqlText(CmbSales.Text) & "' "
                End If

                If CmbJnsBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Jenis = '" & SqlText(CmbJnsBrg.Text) & "' "
                End If

                If CmbMerkBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Merk = '" & SqlText(CmbMerkBrg.Text) & "' "
                End If

                If CmbKatBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Kategori = '" & SqlText(CmbKatBrg.Text) & "' "
                End If

                ' The item list limits which detail lines are summed, so Jumlah, Total and
                ' TotalModal count only the listed items. The header discounts are still taken
                ' whole for any invoice with at least one listed item.
                If Not Chk1.Checked Then
                    xBrg = ""
                    For i = 0 To LBarang1.Items.Count - 1
                        xBrg += "'" & SqlText(LBarang1.Items(i).Text) & "'"
                        If i <> LBarang1.Items.Count - 1 Then
                            xBrg += ","
                        End If
                    Next
                    If LBarang1.Items.Count = 0 Then xBrg = "''"
                    SQL += "AND dbo.Penjualan_Details.Kode_Barang in (" & xBrg & ")"
                End If

                If CmbSupplier.SelectedIndex > 0 Then
                    xSplit = CmbSupplier.Text.Split("|")
                    SQL += "AND dbo.Penjualan_Details.Kode_Supplier = '" & SqlText(xSplit(0).Trim) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Supplier} = '" & xSplit(0).Trim & "' "
                End If

                If CmbValue.SelectedIndex > 0 Then
                    SQL += "AND dbo.Jenis_Barang.flag_value = '" & xCekV & "'"
                End If

                ' Nominal_Diskon and Diskon_Nominal are in GROUP BY because they are selected
                ' without an aggregate. As header columns they hold one value per invoice, so they
                ' do not split an invoice's rows.
                SQL += "GROUP BY dbo.Penjualan_Details.Kode_Sales, dbo.Penjualan.No_Faktur, dbo.Penjualan.Nominal_Diskon, dbo.Penjualan.Diskon_Nominal "
                ' The loop below depends on this order: all rows of one sales code must be next to
                ' each other.
                SQL += "ORDER BY dbo.Penjualan_Details.Kode_Sales, dbo.Penjualan.No_Faktur"
                Using Ds As DataSet = Binding(SQL, False)
                    With Ds.Tables("MyTable")
                        ' Work rows are keyed by UserID, so deleting only this user's rows
                        ' leaves other users' work rows in place.
                        Execute("Delete From Laporan_Penjualan_Per_Sales where userid = '" & SqlText(UserID) & "'", False)
                        ' The delete above runs before this test. When no rows match, this user's
                        ' work table stays empty, and the read-back below shows the no-data
                        ' message instead of totals from an earlier click.
                        If .Rows.Count <> 0 Then
                            ' The five running sums are Double, so amounts are added in floating
                            ' point before NUM receives them for the insert.
                            Dim SalesX As String = "" : Dim TotalHg As Double = 0 : Dim Diskon As Double = 0
                            Dim TotalHg1 As Double = 0 : Dim NomD As Double = 0
                            Dim TotModal As Double = 0
                            Dim FirstR As Boolean = True
                            For i = 0 To .Rows.Count - 1
                                ' This is a control break. When the key changes, the totals
                                ' collected for the previous key are written, and the counters
                                ' restart from the current row. FirstR prevents a write before any
                                ' row has been read.
                                If SalesX <> .Rows(i).Item("kode_sales") Then
                                    ' Trace for rows with sales codes A, A, B: at row 0 the key
                                    ' changes, but nothing is written because FirstR is True. Row
                                    ' 1 adds to A. Row 2 writes A's totals and starts B, and B is
                                    ' written after the loop.
                                    If FirstR = False Then
                                        SQL = "Insert Into Laporan_Penjualan_Per_Sales(Kode_Perusahaan,UserID,Kode_Sales,Jumlah,Total_Jual,Nominal_Diskon,Diskon_Nominal,Total_Modal)"
                                        ' Column mapping: TotalHg goes to Jumlah, Diskon to
                                        ' Total_Jual, TotalHg1 to Nominal_Diskon, NomD to
                                        ' Diskon_Nominal and TotModal to Total_Modal. The numbers
                                        ' are joined into the statement as quoted text.
                                        SQL += "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(UserID) & "','" & SqlText(SalesX) & "','" & NUM(TotalHg) & "','" & NUM(Diskon) & "','"
                                        ' Each number is placed inside quotes, so the database
                                        ' converts that text to the column's type when the row is
                                        ' inserted.
                                        SQL += NUM(TotalHg1) & "','" & NUM(NomD) & "','" & NUM(TotModal) & "')"
                                        Execute(SQL, False)
                                    End If
                                    FirstR = False
                                    TotalHg = 0 : Diskon = 0 : TotalHg1 = 0 : NomD = 0 : TotModal = 0
                                    TotalHg += .Rows(i).Item("jumlah")
                                    ' Total_Jual is the line total less both invoice discounts.
                                    ' For example, Total 100,000 with Nominal_Diskon 5,000 and
                                    ' Diskon_Nominal 2,000 adds 93,000.
                                    Diskon += .Rows(i).Item("total") - .Rows(i).Item("nominal_diskon") - .Rows(i).Item("diskon_nominal")
                                    ' Header discounts are added once per query row, and there is
                                    ' one row per invoice and sales code. An invoice whose lines
                                    ' carry two sales codes therefore adds its discounts to both
                                    ' groups.
                                    TotalHg1 += .Rows(i).Item("nominal_diskon")
                                    NomD += .Rows(i).Item("diskon_nominal")
                                    TotModal += .Rows(i).Item("totalmodal")
                                    ' SalesX is updated only after the insert above, which needs
                                    ' the previous group's code. By this point the new group has
                                    ' already taken this row's values.
                                    SalesX = .Rows(i).Item("kode_sales")
                                Else
                                    ' These additions have to stay identical to the ones in the
                                    ' key-change branch. A change to one branch needs the same
                                    ' change in the other, and in the matching loops of the later
                                    ' cases.
                                    TotalHg += .Rows(i).Item("jumlah")
                                    Diskon += .Rows(i).Item("total") - .Rows(i).Item("nominal_diskon") - .Rows(i).Item("diskon_nominal")
                                    TotalHg1 += .Rows(i).Item("nominal_diskon")
                                    NomD += .Rows(i).Item("diskon_nominal")
                                    TotModal += .Rows(i).Item("totalmodal")
                                End If
                            Next
                            ' The last group never reaches a key change inside the loop, so it is
                            ' written here. This runs only when rows exist, so SalesX always holds
                            ' the last key.
                            SQL = "Insert Into Laporan_Penjualan_Per_Sales(Kode_Perusahaan,UserID,Kode_Sales,Jumlah,Total_Jual,Nominal_Diskon,Diskon_Nominal,Total_Modal)"
                            ' The final insert repeats the in-loop statement text. A column added
                            ' to one has to be added to the other, or the last group is written
                            ' differently from the rest.
                            SQL += "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(UserID) & "','" & SqlText(SalesX) & "','" & NUM(TotalHg) & "','" & NUM(Diskon) & "','"
                            SQL += NUM(TotalHg1) & "','" & NUM(NomD) & "','" & NUM(TotModal) & "')"
                            Execute(SQL, False)
                        End If
                    End With
                End Using
                ' Reads back only this user's rows, and the selection formula below limits the
                ' report to the same user.
                Using Ds As DataSet = Binding("Select * from Laporan_Penjualan_Per_Sales where userid = '" & SqlText(UserID) & "'", False)
                    ' The rows counted here are those just written, one per sales code. With none,
                    ' the message below appears and Print_Form is not touched.
                    If Ds.Tables("MyTable").Rows.Count <> 0 Then
                        Dim Judul As String
                        ' Unlike the shared path, LapName is typed as the concrete report class
                        ' here, so its members are checked when the code is built rather than when
                        ' each line runs.
                        Dim LapName As L_Penjualan_Per_Sales

                        Judul = "Laporan Penjualan Per Sales" : LapName = New L_Penjualan_Per_Sales
                        With Print_Form
                            LapName.SetDataSource(Ds)
                            LapName.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                            LapName.SummaryInfo.ReportTitle = ""
                            LapName.RecordSelectionFormula = "{Laporan_Penjualan_Per_Sales.UserID} = '" & UserID & "'"

                            Dim ParameterFields As ParameterFieldDefinitions = LapName.DataDefinition.ParameterFields
                            Dim JudulField As ParameterFieldDefinition = ParameterFields.Item("Judul")
                            Dim judulValues As ParameterValues = JudulField.CurrentValues
                            Dim judulDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue
                            judulDiscrete.Value = "CABANG : " & CmbSO.Text & " | Customer : " & TxtNamaCust.Text & " | Sales : " & CmbSales.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy")
                            judulValues.Add(judulDiscrete)
                            JudulField.ApplyCurrentValues(judulValues)

                            .Text = Judul
                            .CrystalReportViewer1.ReportSource = LapName
                            .CrystalReportViewer1.DisplayGroupTree = False
                            .Refresh() : .Show()
                        End With
                    Else
                        MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End Using
            ' Per sales code per item type: the same totals as the per-sales report, with
            ' CekDetailJenis called for each sales code after its row is written.
            Case 4
                ' Same per-invoice, per-sales query as index 3. The two differ only in the extra
                ' work table cleared below, the CekDetailJenis calls and the report class, so
                ' changes to the query text belong in both cases.
                SQL = "SELECT dbo.Penjualan_Details.Kode_Sales, dbo.Penjualan.No_Faktur, SUM(dbo.Penjualan_Details.Jumlah) AS Jumlah, "
                SQL += "SUM(dbo.Penjualan_Details.Total) AS Total, "
                SQL += "dbo.Penjualan.Nominal_Diskon, dbo.Penjualan.Diskon_Nominal," & vbTab & "SUM(dbo.Penjualan_Details.Jumlah*dbo.Penjualan_Details.Harga_Beli) as TotalModal "
                SQL += "FROM dbo.Penjualan INNER JOIN dbo.Penjualan_Details ON dbo.Penjualan.Kode_Perusahaan = dbo.Penjualan_Details.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan.No_Faktur = dbo.Penjualan_Details.No_Faktur "
                SQL += "INNER JOIN dbo.Jenis_Barang ON dbo.Penjualan_Details.Kode_Perusahaan = dbo.Jenis_Barang.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan_Details.Kode_Jenis = dbo.Jenis_Barang.Kode_Jenis "
                SQL += "WHERE dbo.Penjualan.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                SQL += "dbo.Penjualan.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

                If CmbSO.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Stock_Owner = '" & SqlText(CmbSO.Text) & "' "
                End If

                If CmbKat.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan.Kode_Kategori = '" & SqlText(CmbKat.Text) & "' "
                End If

                If TxtKdCust.Text.Trim.ToUpper <> "GABUNGAN" Then
                    SQL += "AND dbo.Penjualan.Kode_Customer = '" & SqlText(TxtKdCust.Text) & "' "
                End If

                ' With one salesperson chosen there is a single group, so CekDetailJenis runs
                ' once, from the call after the loop.
                If CmbSales.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Sales = '" & SqlText(CmbSales.Text) & "' "
                End If

                If CmbJnsBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Jenis = '" & SqlText(CmbJnsBrg.Text) & "' "
                End If

                If CmbMerkBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Merk = '" & SqlText(CmbMerkBrg.Text) & "' "
                End If

                If CmbKatBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Kategori = '" & SqlText(CmbKatBrg.Text) & "' "
                End If

                If Not Chk1.Checked Then
                    xBrg = ""
                    For i = 0 To LBarang1.Items.Count - 1
                        xBrg += "'" & SqlText(LBarang1.Items(i).Text) & "'"
                        If i <> LBarang1.Items.Count - 1 Then
                            xBrg += ","
                        End If
                    Next
                    If LBarang1.Items.Count = 0 Then xBrg = "''"
                    SQL += "AND dbo.Penjualan_Details.Kode_Barang in (" & xBrg & ")"
                End If

                If CmbSupplier.SelectedIndex > 0 Then
                    xSplit = CmbSupplier.Text.Split("|")
                    SQL += "AND dbo.Penjualan_Details.Kode_Supplier = '" & SqlText(xSplit(0).Trim) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Supplier} = '" & xSplit(0).Trim & "' "
                End If

                If CmbValue.SelectedIndex > 0 Then
                    SQL += "AND dbo.Jenis_Barang.flag_value = '" & xCekV & "'"
                End If

                ' Ordering by Kode_Sales makes each code one contiguous run of rows. Each code is
                ' therefore written once, and CekDetailJenis receives it once.
                SQL += "GROUP BY dbo.Penjualan_Details.Kode_Sales, dbo.Penjualan.No_Faktur, dbo.Penjualan.Nominal_Diskon, dbo.Penjualan.Diskon_Nominal "
                SQL += "ORDER BY dbo.Penjualan_Details.Kode_Sales, dbo.Penjualan.No_Faktur"
                Using Ds As DataSet = Binding(SQL, False)
                    With Ds.Tables("MyTable")
                        Execute("Delete From Laporan_Penjualan_Per_Sales where userid = '" & SqlText(UserID) & "'", False)
                        ' Laporan_Penjualan_Per_Sales1 is cleared for this user before the
                        ' loop. This method itself never inserts into it.
                        Execute("Delete From Laporan_Penjualan_Per_Sales1 where userid = '" & SqlText(UserID) & "'", False)
                        ' When the query returns no rows, both work tables stay empty for this
                        ' user and CekDetailJenis is never called.
                        If .Rows.Count <> 0 Then
                            Dim SalesX As String = "" : Dim TotalHg As Double = 0 : Dim Diskon As Double = 0
                            Dim TotalHg1 As Double = 0 : Dim NomD As Double = 0
                            Dim TotModal As Double = 0
                            Dim FirstR As Boolean = True
                            For i = 0 To .Rows.Count - 1
                                If SalesX <> .Rows(i).Item("kode_sales") Then
                                    If FirstR = False Then
                                        SQL = "Insert Into Laporan_Penjualan_Per_Sales(Kode_Perusahaan,UserID,Kode_Sales,Jumlah,Total_Jual,Nominal_Diskon,Diskon_Nominal,Total_Modal)"
                                        SQL += "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(UserID) & "','" & SqlText(SalesX) & "','" & NUM(TotalHg) & "','" & NUM(Diskon) & "','"
                                        SQL += NUM(TotalHg1) & "','" & NUM(NomD) & "','" & NUM(TotModal) & "')"
                                        Execute(SQL, False)
                                        ' Called once per sales code, right after that code's
                                        ' summary row is inserted, with the code whose totals were
                                        ' just written.
                                        CekDetailJenis(SalesX)
                                    End If
                                    FirstR = False
                                    TotalHg = 0 : Diskon = 0 : TotalHg1 = 0 : NomD = 0 : TotModal = 0
                                    TotalHg += .Rows(i).Item("jumlah")
                                    ' Total_Jual is derived the same way as for index 3, so with
                                    ' the same filters the per-sales rows written by indexes 3 and
                                    ' 4 hold the same totals.
                                    Diskon += .Rows(i).Item("total") - .Rows(i).Item("nominal_diskon") - .Rows(i).Item("diskon_nominal")
                                    TotalHg1 += .Rows(i).Item("nominal_diskon")
                                    NomD += .Rows(i).Item("diskon_nominal")
                                    TotModal += .Rows(i).Item("totalmodal")
                                    ' SalesX changes only here, after CekDetailJenis above has
                                    ' received the previous code.
                                    SalesX = .Rows(i).Item("kode_sales")
                                Else
                                    TotalHg += .Rows(i).Item("jumlah")
                                    Diskon += .Rows(i).Item("total") - .Rows(i).Item("nominal_diskon") - .Rows(i).Item("diskon_nominal")
                                    TotalHg1 += .Rows(i).Item("nominal_diskon")
                                    NomD += .Rows(i).Item("diskon_nominal")
                                    TotModal += .Rows(i).Item("totalmodal")
                                End If
                            Next
                            SQL = "Insert Into Laporan_Penjualan_Per_Sales(Kode_Perusahaan,UserID,Kode_Sales,Jumlah,Total_Jual,Nominal_Diskon,Diskon_Nominal,Total_Modal)"
                            SQL += "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(UserID) & "','" & SqlText(SalesX) & "','" & NUM(TotalHg) & "','" & NUM(Diskon) & "','"
                            SQL += NUM(TotalHg1) & "','" & NUM(NomD) & "','" & NUM(TotModal) & "')"
                            Execute(SQL, False)
                            ' Handles the last sales code, which never reaches a key change inside
                            ' the loop.
                            CekDetailJenis(SalesX)
                        End If
                    End With
                End Using

                ' Reads back only this user's rows, as the per-sales report does.
                Using Ds As DataSet = Binding("Select * from Laporan_Penjualan_Per_Sales where userid = '" & SqlText(UserID) & "'", False)
                    If Ds.Tables("MyTable").Rows.Count <> 0 Then
                        Dim Judul As String
                        Dim LapName As L_Penjualan_Per_Sales_Per_Jenis

                        Judul = "Laporan Penjualan Per Sales Per Jenis Barang" : LapName = New L_Penjualan_Per_Sales_Per_Jenis
                        With Print_Form
                            ' Only the per-sales work rows are passed as data, under the table
                            ' name MyTable from the read-back query.
                            LapName.SetDataSource(Ds)
                            LapName.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                            LapName.SummaryInfo.ReportTitle = ""

                            ' An empty formula leaves every row of the data set in the report.
                            LapName.RecordSelectionFormula = ""

                            Dim ParameterFields As ParameterFieldDefinitions = LapName.DataDefinition.ParameterFields
                            Dim JudulField As ParameterFieldDefinition = ParameterFields.Item("Judul")
                            Dim judulValues As ParameterValues = JudulField.CurrentValues
                            Dim judulDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue
                            judulDiscrete.Value = "CABANG : " & CmbSO.Text & " | Customer : " & TxtNamaCust.Text & " | Sales : " & CmbSales.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy")
                            judulValues.Add(judulDiscrete)
                            JudulField.ApplyCurrentValues(judulValues)

                            .Text = Judul
                            .CrystalReportViewer1.ReportSource = LapName
                            .CrystalReportViewer1.DisplayGroupTree = False
                            .Refresh() : .Show()
                        End With
                    Else
                        MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End Using
            ' Per date: the same totals, one row per calendar day.
            Case 5
                ' FORMAT turns Tanggal into a yyyy-MM-dd string. Sales at different times of the
                ' same day therefore share one key, and the strings sort in date order.
                SQL = "SELECT FORMAT(dbo.Penjualan.Tanggal,'yyyy-MM-dd') AS Tanggal, dbo.Penjualan.No_Faktur, SUM(dbo.Penjualan_Details.Jumlah) AS Jumlah, "
                ' Totals per day come from per-invoice rows, so each invoice's header discounts
                ' are counted once within its day.
                SQL += "SUM(dbo.Penjualan_Details.Total) AS Total, "
                SQL += "dbo.Penjualan.Nominal_Diskon, dbo.Penjualan.Diskon_Nominal," & vbTab & "SUM(dbo.Penjualan_Details.Jumlah*dbo.Penjualan_Details.Harga_Beli) as TotalModal "
                SQL += "FROM dbo.Penjualan INNER JOIN dbo.Penjualan_Details ON dbo.Penjualan.Kode_Perusahaan = dbo.Penjualan_Details.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan.No_Faktur = dbo.Penjualan_Details.No_Faktur "
                SQL += "INNER JOIN dbo.Jenis_Barang ON dbo.Penjualan_Details.Kode_Perusahaan = dbo.Jenis_Barang.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan_Details.Kode_Jenis = dbo.Jenis_Barang.Kode_Jenis "
                SQL += "WHERE dbo.Penjualan.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                ' Each day with matching sales gets one work row. Days in the period without sales
                ' get no row, so the report lists only the days that had sales.
                SQL += "dbo.Penjualan.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

                If CmbSO.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Stock_Owner = '" & SqlText(CmbSO.Text) & "' "
                End If

                If CmbKat.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan.Kode_Kategori = '" & SqlText(CmbKat.Text) & "' "
                End If

                If TxtKdCust.Text.Trim.ToUpper <> "GABUNGAN" Then
                    SQL += "AND dbo.Penjualan.Kode_Customer = '" & SqlText(TxtKdCust.Text) & "' "
                End If

                If CmbSales.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Sales = '" & SqlText(CmbSales.Text) & "' "
                End If

                If CmbJnsBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Jenis = '" & SqlText(CmbJnsBrg.Text) & "' "
                End If

                If CmbMerkBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Merk = '" & SqlText(CmbMerkBrg.Text) & "' "
                End If

                If CmbKatBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Kategori = '" & SqlText(CmbKatBrg.Text) & "' "
                End If

                If Not Chk1.Checked Then
                    xBrg = ""
                    For i = 0 To LBarang1.Items.Count - 1
                        xBrg += "'" & SqlText(LBarang1.Items(i).Text) & "'"
                        If i <> LBarang1.Items.Count - 1 Then
                            xBrg += ","
                        End If
                    Next
                    If LBarang1.Items.Count = 0 Then xBrg = "''"
                    SQL += "AND dbo.Penjualan_Details.Kode_Barang in (" & xBrg & ")"
                End If

                If CmbSupplier.SelectedIndex > 0 Then
                    xSplit = CmbSupplier.Text.Split("|")
                    SQL += "AND dbo.Penjualan_Details.Kode_Supplier = '" & SqlText(xSplit(0).Trim) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Supplier} = '" & xSplit(0).Trim & "' "
                End If

                If CmbValue.SelectedIndex > 0 Then
                    SQL += "AND dbo.Jenis_Barang.flag_value = '" & xCekV & "'"
                End If

                ' The FORMAT expression in GROUP BY has to match the one in SELECT exactly.
                ' Changing the pattern in only one place makes the query fail or group differently
                ' from its ordering.
                SQL += "GROUP BY FORMAT(dbo.Penjualan.Tanggal,'yyyy-MM-dd'), dbo.Penjualan.No_Faktur, dbo.Penjualan.Nominal_Diskon, dbo.Penjualan.Diskon_Nominal "
                SQL += "ORDER BY FORMAT(dbo.Penjualan.Tanggal,'yyyy-MM-dd'), dbo.Penjualan.No_Faktur"
                Using Ds As DataSet = Binding(SQL, False)
                    With Ds.Tables("MyTable")
                        ' Only the per-date work table is cleared. The per-sales tables used by
                        ' indexes 3 and 4 keep this user's rows.
                        Execute("Delete From Laporan_Penjualan_Per_Tanggal where userid = '" & SqlText(UserID) & "'", False)
                        If .Rows.Count <> 0 Then
                            Dim SalesX As String = "" : Dim TotalHg As Double = 0 : Dim Diskon As Double = 0
                            Dim TotalHg1 As Double = 0 : Dim NomD As Double = 0
                            Dim TotModal As Double = 0
                            Dim FirstR As Boolean = True
                            For i = 0 To .Rows.Count - 1
                                ' The key is the day string from the query, compared as text with
                                ' the previous row's key.
                                If SalesX <> .Rows(i).Item("Tanggal") Then
                                    If FirstR = False Then
                                        SQL = "Insert Into Laporan_Penjualan_Per_Tanggal(Kode_Perusahaan,UserID,Tanggal,Jumlah,Total_Jual,Nominal_Diskon,Diskon_Nominal,Total_Modal)"
                                        SQL += "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(UserID) & "','" & SqlText(SalesX) & "','" & NUM(TotalHg) & "','" & NUM(Diskon) & "','"
                                        SQL += NUM(TotalHg1) & "','" & NUM(NomD) & "','" & NUM(TotModal) & "')"
                                        Execute(SQL, False)
                                    End If
                                    FirstR = False
                                    TotalHg = 0 : Diskon = 0 : TotalHg1 = 0 : NomD = 0 : TotModal = 0
                                    TotalHg += .Rows(i).Item("jumlah")
                                    Diskon += .Rows(i).Item("total") - .Rows(i).Item("nominal_diskon") - .Rows(i).Item("diskon_nominal")
                                    TotalHg1 += .Rows(i).Item("nominal_diskon")
                                    NomD += .Rows(i).Item("diskon_nominal")
                                    TotModal += .Rows(i).Item("totalmodal")
                                    ' The lowercase tanggal here and Tanggal in the test above
                                    ' name the same column, because a DataRow lookup by name falls
                                    ' back to a case-insensitive match. The same holds for the
                                    ' other lowercase column names in these loops.
                                    SalesX = .Rows(i).Item("tanggal")
                                Else
                                    TotalHg += .Rows(i).Item("jumlah")
                                    Diskon += .Rows(i).Item("total") - .Rows(i).Item("nominal_diskon") - .Rows(i).Item("diskon_nominal")
                                    TotalHg1 += .Rows(i).Item("nominal_diskon")
                                    NomD += .Rows(i).Item("diskon_nominal")
                                    TotModal += .Rows(i).Item("totalmodal")
                                End If
                            Next
                            SQL = "Insert Into Laporan_Penjualan_Per_Tanggal(Kode_Perusahaan,UserID,Tanggal,Jumlah,Total_Jual,Nominal_Diskon,Diskon_Nominal,Total_Modal)"
                            SQL += "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(UserID) & "','" & SqlText(SalesX) & "','" & NUM(TotalHg) & "','" & NUM(Diskon) & "','"
                            SQL += NUM(TotalHg1) & "','" & NUM(NomD) & "','" & NUM(TotModal) & "')"
                            Execute(SQL, False)
                        End If
                    End With
                End Using
                ' Reads back only this user's rows, so the empty selection formula below
                ' leaves only them in the report.
                Using Ds As DataSet = Binding("Select * from Laporan_Penjualan_Per_Tanggal where userid = '" & SqlText(UserID) & "'", False)
                    If Ds.Tables("MyTable").Rows.Count <> 0 Then
                        Dim Judul As String
                        Dim LapName As L_Penjualan_Per_Tanggal

                        Judul = "Laporan Penjualan Per Tanggal" : LapName = New L_Penjualan_Per_Tanggal
                        With Print_Form
                            LapName.SetDataSource(Ds)
                            LapName.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                            LapName.SummaryInfo.ReportTitle = ""

                            LapName.RecordSelectionFormula = ""

                            Dim ParameterFields As ParameterFieldDefinitions = LapName.DataDefinition.ParameterFields
                            Dim JudulField As ParameterFieldDefinition = ParameterFields.Item("Judul")
                            Dim judulValues As ParameterValues = JudulField.CurrentValues
                            Dim judulDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue
                            judulDiscrete.Value = "CABANG : " & CmbSO.Text & " | Customer : " & TxtNamaCust.Text & " | Sales : " & CmbSales.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy")
                            judulValues.Add(judulDiscrete)
                            JudulField.ApplyCurrentValues(judulValues)

                            .Text = Judul
                            .CrystalReportViewer1.ReportSource = LapName
                            .CrystalReportViewer1.DisplayGroupTree = False
                            .Refresh() : .Show()
                        End With
                    Else
                        MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End Using
            ' Per customer: one row per customer, with that customer's category.
            Case 6
                ' Kode_Kategori is selected so that each customer's category can be stored beside
                ' its totals in the work table.
                SQL = "SELECT dbo.Penjualan.Kode_Kategori, dbo.Penjualan.Kode_Customer, dbo.Penjualan.No_Faktur, SUM(dbo.Penjualan_Details.Jumlah) AS Jumlah, "
                SQL += "SUM(dbo.Penjualan_Details.Total) AS Total, "
                SQL += "dbo.Penjualan.Nominal_Diskon, dbo.Penjualan.Diskon_Nominal," & vbTab & "SUM(dbo.Penjualan_Details.Jumlah*dbo.Penjualan_Details.Harga_Beli) as TotalModal "
                SQL += "FROM dbo.Penjualan INNER JOIN dbo.Penjualan_Details ON dbo.Penjualan.Kode_Perusahaan = dbo.Penjualan_Details.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan.No_Faktur = dbo.Penjualan_Details.No_Faktur "
                SQL += "INNER JOIN dbo.Jenis_Barang ON dbo.Penjualan_Details.Kode_Perusahaan = dbo.Jenis_Barang.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan_Details.Kode_Jenis = dbo.Jenis_Barang.Kode_Jenis "
                SQL += "WHERE dbo.Penjualan.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                SQL += "dbo.Penjualan.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

                If CmbSO.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Stock_Owner = '" & SqlText(CmbSO.Text) & "' "
                End If

                ' Choosing a category narrows the work table to that category's invoices. The
                ' all-entries choice keeps every category, with rows ordered by category first.
                If CmbKat.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan.Kode_Kategori = '" & SqlText(CmbKat.Text) & "' "
                End If

                If TxtKdCust.Text.Trim.ToUpper <> "GABUNGAN" Then
                    SQL += "AND dbo.Penjualan.Kode_Customer = '" & SqlText(TxtKdCust.Text) & "' "
                End If

                If CmbSales.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Sales = '" & SqlText(CmbSales.Text) & "' "
                End If

                If CmbJnsBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Jenis = '" & SqlText(CmbJnsBrg.Text) & "' "
                End If

                If CmbMerkBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Merk = '" & SqlText(CmbMerkBrg.Text) & "' "
                End If

                If CmbKatBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Kategori = '" & SqlText(CmbKatBrg.Text) & "' "
                End If

                If Not Chk1.Checked Then
                    xBrg = ""
                    For i = 0 To LBarang1.Items.Count - 1
                        xBrg += "'" & SqlText(LBarang1.Items(i).Text) & "'"
                        If i <> LBarang1.Items.Count - 1 Then
                            xBrg += ","
                        End If
                    Next
                    If LBarang1.Items.Count = 0 Then xBrg = "''"
                    SQL += "AND dbo.Penjualan_Details.Kode_Barang in (" & xBrg & ")"
                End If

                If CmbSupplier.SelectedIndex > 0 Then
                    xSplit = CmbSupplier.Text.Split("|")
                    SQL += "AND dbo.Penjualan_Details.Kode_Supplier = '" & SqlText(xSplit(0).Trim) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Supplier} = '" & xSplit(0).Trim & "' "
                End If

                If CmbValue.SelectedIndex > 0 Then
                    SQL += "AND dbo.Jenis_Barang.flag_value = '" & xCekV & "'"
                End If

                ' Kode_Kategori is grouped as well because it is selected without an aggregate. It
                ' comes from the invoice header, so it does not split an invoice's rows.
                SQL += "GROUP BY dbo.Penjualan.Kode_Kategori, dbo.Penjualan.Kode_Customer, dbo.Penjualan.No_Faktur, dbo.Penjualan.Nominal_Diskon, dbo.Penjualan.Diskon_Nominal "
                ' Ordered by category first, then customer. The control break below compares only
                ' the customer code.
                SQL += "ORDER BY dbo.Penjualan.Kode_Kategori, dbo.Penjualan.Kode_Customer, dbo.Penjualan.No_Faktur"
                Using Ds As DataSet = Binding(SQL, False)
                    With Ds.Tables("MyTable")
                        Execute("Delete From Laporan_Penjualan_Per_Customer where userid = '" & SqlText(UserID) & "'", False)
                        If .Rows.Count <> 0 Then
                            ' Kat and SalesX together describe the current group, and here SalesX
                            ' holds a customer code. Only SalesX is compared when deciding whether
                            ' a group ends.
                            Dim Kat As String = ""
                            Dim SalesX As String = "" : Dim TotalHg As Double = 0 : Dim Diskon As Double = 0
                            Dim TotalHg1 As Double = 0 : Dim NomD As Double = 0
                            Dim TotModal As Double = 0
                            Dim FirstR As Boolean = True
                            For i = 0 To .Rows.Count - 1
                                ' A group ends when the customer code differs from the previous
                                ' row's. Ordering by category and then customer keeps each
                                ' customer's invoices together within a category.
                                If SalesX <> .Rows(i).Item("kode_customer") Then
                                    If FirstR = False Then
                                        SQL = "Insert Into Laporan_Penjualan_Per_Customer(Kode_Perusahaan,UserID,Kode_Kategori,Kode_Customer,Jumlah,Total_Jual,Nominal_Diskon,Diskon_Nominal,Total_Modal)"
                                        ' Kat is written before SalesX to match the column order
                                        ' Kode_Kategori, Kode_Customer in the insert list above.
                                        SQL += "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(UserID) & "','" & SqlText(Kat) & "','" & SqlText(SalesX) & "','" & NUM(TotalHg) & "','" & NUM(Diskon) & "','"
                                        SQL += NUM(TotalHg1) & "','" & NUM(NomD) & "','" & NUM(TotModal) & "')"
                                        Execute(SQL, False)
                                    End If
                                    FirstR = False
                                    TotalHg = 0 : Diskon = 0 : TotalHg1 = 0 : NomD = 0 : TotModal = 0
                                    TotalHg += .Rows(i).Item("jumlah")
                                    Diskon += .Rows(i).Item("total") - .Rows(i).Item("nominal_diskon") - .Rows(i).Item("diskon_nominal")
                                    TotalHg1 += .Rows(i).Item("nominal_diskon")
                                    NomD += .Rows(i).Item("diskon_nominal")
                                    TotModal += .Rows(i).Item("totalmodal")
                                    ' Kat keeps the category of the first row in each customer
                                    ' group and is written with that group's totals.
                                    Kat = .Rows(i).Item("kode_kategori")
                                    SalesX = .Rows(i).Item("kode_customer")
                                Else
                                    TotalHg += .Rows(i).Item("jumlah")
                                    Diskon += .Rows(i).Item("total") - .Rows(i).Item("nominal_diskon") - .Rows(i).Item("diskon_nominal")
                                    TotalHg1 += .Rows(i).Item("nominal_diskon")
                                    NomD += .Rows(i).Item("diskon_nominal")
                                    TotModal += .Rows(i).Item("totalmodal")
                                End If
                            Next
                            SQL = "Insert Into Laporan_Penjualan_Per_Customer(Kode_Perusahaan,UserID,Kode_Kategori,Kode_Customer,Jumlah,Total_Jual,Nominal_Diskon,Diskon_Nominal,Total_Modal)"
                            SQL += "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(UserID) & "','" & SqlText(Kat) & "','" & SqlText(SalesX) & "','" & NUM(TotalHg) & "','" & NUM(Diskon) & "','"
                            SQL += NUM(TotalHg1) & "','" & NUM(NomD) & "','" & NUM(TotModal) & "')"
                            Execute(SQL, False)
                        End If
                    End With
                End Using
                ' Reads back only this user's rows, so the empty selection formula below
                ' leaves only them in the report.
                Using Ds As DataSet = Binding("Select * from Laporan_Penjualan_Per_Customer where userid = '" & SqlText(UserID) & "'", False)
                    If Ds.Tables("MyTable").Rows.Count <> 0 Then
                        Dim Judul As String
                        Dim LapName As L_Penjualan_Per_Customer

                        Judul = "Laporan Penjualan Per Customer" : LapName = New L_Penjualan_Per_Customer
                        With Print_Form
                            LapName.SetDataSource(Ds)
                            LapName.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                            LapName.SummaryInfo.ReportTitle = ""

                            LapName.RecordSelectionFormula = ""

                            Dim ParameterFields As ParameterFieldDefinitions = LapName.DataDefinition.ParameterFields
                            Dim JudulField As ParameterFieldDefinition = ParameterFields.Item("Judul")
                            Dim judulValues As ParameterValues = JudulField.CurrentValues
                            Dim judulDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue
                            judulDiscrete.Value = "CABANG : " & CmbSO.Text & " | Customer : " & TxtNamaCust.Text & " | Sales : " & CmbSales.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy")
                            judulValues.Add(judulDiscrete)
                            JudulField.ApplyCurrentValues(judulValues)

                            .Text = Judul
                            .CrystalReportViewer1.ReportSource = LapName
                            .CrystalReportViewer1.DisplayGroupTree = False
                            .Refresh() : .Show()
                        End With
                    Else
                        MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End Using
            ' Per supplier: one row per supplier code found on the detail lines.
            Case 9
                ' Kode_Supplier is read per detail line, so an invoice whose lines come from two
                ' suppliers yields a query row for each.
                SQL = "SELECT dbo.Penjualan_Details.Kode_Supplier, dbo.Penjualan.No_Faktur, SUM(dbo.Penjualan_Details.Jumlah) AS Jumlah, "
                SQL += "SUM(dbo.Penjualan_Details.Total) AS Total, "
                SQL += "dbo.Penjualan.Nominal_Diskon, dbo.Penjualan.Diskon_Nominal," & vbTab & "SUM(dbo.Penjualan_Details.Jumlah*dbo.Penjualan_Details.Harga_Beli) as TotalModal "
                SQL += "FROM dbo.Penjualan INNER JOIN dbo.Penjualan_Details ON dbo.Penjualan.Kode_Perusahaan = dbo.Penjualan_Details.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan.No_Faktur = dbo.Penjualan_Details.No_Faktur "
                SQL += "INNER JOIN dbo.Jenis_Barang ON dbo.Penjualan_Details.Kode_Perusahaan = dbo.Jenis_Barang.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan_Details.Kode_Jenis = dbo.Jenis_Barang.Kode_Jenis "
                SQL += "WHERE dbo.Penjualan.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                SQL += "dbo.Penjualan.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

                If CmbSO.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Stock_Owner = '" & SqlText(CmbSO.Text) & "' "
                End If

                If CmbKat.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan.Kode_Kategori = '" & SqlText(CmbKat.Text) & "' "
                End If

                If TxtKdCust.Text.Trim.ToUpper <> "GABUNGAN" Then
                    SQL += "AND dbo.Penjualan.Kode_Customer = '" & SqlText(TxtKdCust.Text) & "' "
                End If

                If CmbSales.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Sales = '" & SqlText(CmbSales.Text) & "' "
                End If

                If CmbJnsBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Jenis = '" & SqlText(CmbJnsBrg.Text) & "' "
                End If

                If CmbMerkBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Merk = '" & SqlText(CmbMerkBrg.Text) & "' "
                End If

                If CmbKatBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Kategori = '" & SqlText(CmbKatBrg.Text) & "' "
                End If

                If Not Chk1.Checked Then
                    xBrg = ""
                    For i = 0 To LBarang1.Items.Count - 1
                        xBrg += "'" & SqlText(LBarang1.Items(i).Text) & "'"
                        If i <> LBarang1.Items.Count - 1 Then
                            xBrg += ","
                        End If
                    Next
                    If LBarang1.Items.Count = 0 Then xBrg = "''"
                    SQL += "AND dbo.Penjualan_Details.Kode_Barang in (" & xBrg & ")"
                End If

                If CmbSupplier.SelectedIndex > 0 Then
                    xSplit = CmbSupplier.Text.Split("|")
                    SQL += "AND dbo.Penjualan_Details.Kode_Supplier = '" & SqlText(xSplit(0).Trim) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Supplier} = '" & xSplit(0).Trim & "' "
                End If

                If CmbValue.SelectedIndex > 0 Then
                    SQL += "AND dbo.Jenis_Barang.flag_value = '" & xCekV & "'"
                End If

                ' Header discounts are grouped with the supplier, so an invoice split over several
                ' suppliers repeats its discounts in each of those suppliers' rows.
                SQL += "GROUP BY dbo.Penjualan_Details.Kode_Supplier, dbo.Penjualan.No_Faktur, dbo.Penjualan.Nominal_Diskon, dbo.Penjualan.Diskon_Nominal "
                SQL += "ORDER BY dbo.Penjualan_Details.Kode_Supplier, dbo.Penjualan.No_Faktur"
                Using Ds As DataSet = Binding(SQL, False)
                    With Ds.Tables("MyTable")
                        ' Only the per-supplier work table is cleared, and this happens before the
                        ' result is checked, so an empty result leaves this user with no supplier
                        ' rows.
                        Execute("Delete From Laporan_Penjualan_Per_Supplier where userid = '" & SqlText(UserID) & "'", False)
                        If .Rows.Count <> 0 Then
                            Dim SalesX As String = "" : Dim TotalHg As Double = 0 : Dim Diskon As Double = 0
                            Dim TotalHg1 As Double = 0 : Dim NomD As Double = 0
                            Dim TotModal As Double = 0
                            Dim FirstR As Boolean = True
                            For i = 0 To .Rows.Count - 1
                                If SalesX <> .Rows(i).Item("kode_supplier") Then
                                    If FirstR = False Then
                                        SQL = "Insert Into Laporan_Penjualan_Per_Supplier(Kode_Perusahaan,UserID,Kode_Supplier,Jumlah,Total_Jual,Nominal_Diskon,Diskon_Nominal,Total_Modal)"
                                        SQL += "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(UserID) & "','" & SqlText(SalesX) & "','" & NUM(TotalHg) & "','" & NUM(Diskon) & "','"
                                        SQL += NUM(TotalHg1) & "','" & NUM(NomD) & "','" & NUM(TotModal) & "')"
                                        Execute(SQL, False)
                                    End If
                                    FirstR = False
                                    TotalHg = 0 : Diskon = 0 : TotalHg1 = 0 : NomD = 0 : TotModal = 0
                                    TotalHg += .Rows(i).Item("jumlah")
                                    ' Here Total_Jual is the plain sum of Total. The invoice
                                    ' discounts go to their own columns and are not subtracted,
                                    ' unlike in the sales, date and customer totals.
                                    Diskon += .Rows(i).Item("total")
                                    ' The discount sums still go to their own columns, so each
                                    ' supplier row holds the undiscounted Total sum next to both
                                    ' discount totals.
                                    TotalHg1 += .Rows(i).Item("nominal_diskon")
                                    NomD += .Rows(i).Item("diskon_nominal")
                                    TotModal += .Rows(i).Item("totalmodal")
                                    SalesX = .Rows(i).Item("kode_supplier")
                                Else
                                    TotalHg += .Rows(i).Item("jumlah")
                                    Diskon += .Rows(i).Item("total")
                                    TotalHg1 += .Rows(i).Item("nominal_diskon")
                                    NomD += .Rows(i).Item("diskon_nominal")
                                    TotModal += .Rows(i).Item("totalmodal")
                                End If
                            Next
                            SQL = "Insert Into Laporan_Penjualan_Per_Supplier(Kode_Perusahaan,UserID,Kode_Supplier,Jumlah,Total_Jual,Nominal_Diskon,Diskon_Nominal,Total_Modal)"
                            SQL += "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(UserID) & "','" & SqlText(SalesX) & "','" & NUM(TotalHg) & "','" & NUM(Diskon) & "','"
                            SQL += NUM(TotalHg1) & "','" & NUM(NomD) & "','" & NUM(TotModal) & "')"
                            Execute(SQL, False)
                        End If
                    End With
                End Using
                Using Ds As DataSet = Binding("Select * from Laporan_Penjualan_Per_Supplier where userid = '" & SqlText(UserID) & "'", False)
                    If Ds.Tables("MyTable").Rows.Count <> 0 Then
                        Dim Judul As String
                        Dim LapName As L_Penjualan_Per_Supplier

                        Judul = "Laporan Penjualan Per Supplier" : LapName = New L_Penjualan_Per_Supplier
                        With Print_Form
                            LapName.SetDataSource(Ds)
                            LapName.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                            LapName.SummaryInfo.ReportTitle = ""

                            ' Limits the report to this company's and this user's work rows.
                            LapName.RecordSelectionFormula = "{Laporan_Penjualan_Per_Supplier.Kode_Perusahaan} = '" & KodePerusahaan & "' AND {Laporan_Penjualan_Per_Supplier.UserID} = '" & UserID & "'"

                            Dim ParameterFields As ParameterFieldDefinitions = LapName.DataDefinition.ParameterFields
                            Dim JudulField As ParameterFieldDefinition = ParameterFields.Item("Judul")
                            Dim judulValues As ParameterValues = JudulField.CurrentValues
                            Dim judulDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue
                            judulDiscrete.Value = "CABANG : " & CmbSO.Text & " | Customer : " & TxtNamaCust.Text & " | Sales : " & CmbSales.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy")
                            judulValues.Add(judulDiscrete)
                            JudulField.ApplyCurrentValues(judulValues)

                            .Text = Judul
                            .CrystalReportViewer1.ReportSource = LapName
                            .CrystalReportViewer1.DisplayGroupTree = False
                            .Refresh() : .Show()
                        End With
                    Else
                        MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End Using
            ' Per supplier detail: follows the same path as types 0, 1, 2, 7 and 8, using its own
            ' report class.
            Case 10
                ' At most one invoice number is fetched. It only decides whether the report opens
                ' or the "nothing to print" message appears.
                SQL = "SELECT top 1 dbo.Penjualan.No_Faktur "
                SQL += "FROM dbo.Penjualan INNER JOIN dbo.Penjualan_Details ON dbo.Penjualan.Kode_Perusahaan = dbo.Penjualan_Details.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan.No_Faktur = dbo.Penjualan_Details.No_Faktur "
                SQL += "INNER JOIN dbo.Jenis_Barang ON dbo.Penjualan_Details.Kode_Perusahaan = dbo.Jenis_Barang.Kode_Perusahaan AND "
                SQL += "dbo.Penjualan_Details.Kode_Jenis = dbo.Jenis_Barang.Kode_Jenis "
                ' As on the shared path, the company condition here has no trailing 'and', and the
                ' date range below brings its own.
                SQL += "WHERE dbo.Penjualan.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' "

                ' CRSF is assigned with = here, so anything appended to it earlier is dropped and
                ' the formula holds only this report's conditions.
                CRSF = "{Penjualan.Kode_Perusahaan} = '" & KodePerusahaan & "' "

                SQL += "and dbo.Penjualan.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                ' The Crystal bounds use >= and <= with the same two instants as the SQL BETWEEN,
                ' which includes both ends. The check and the report therefore agree on sales
                ' stamped exactly at the first or last second.
                CRSF += "and {Penjualan.Tanggal} >= #" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "# and {Penjualan.Tanggal} <= #" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "# "

                If CmbSO.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Stock_Owner = '" & SqlText(CmbSO.Text) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Stock_Owner} = '" & CmbSO.Text & "' "
                End If

                If CmbKat.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan.Kode_Kategori = '" & SqlText(CmbKat.Text) & "' "
                    CRSF += "AND {Penjualan.Kode_Kategori} = '" & CmbKat.Text & "' "
                End If

                If TxtKdCust.Text.Trim.ToUpper <> "GABUNGAN" Then
                    SQL += "AND dbo.Penjualan.Kode_Customer = '" & SqlText(TxtKdCust.Text) & "' "
                    CRSF += "AND {Penjualan.Kode_Customer} = '" & TxtKdCust.Text & "' "
                End If

                If CmbSales.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Sales = '" & SqlText(CmbSales.Text) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Sales} = '" & CmbSales.Text & "' "
                End If

                If CmbJnsBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Jenis = '" & SqlText(CmbJnsBrg.Text) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Jenis} = '" & CmbJnsBrg.Text & "' "
                End If

                If CmbMerkBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Merk = '" & SqlText(CmbMerkBrg.Text) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Merk} = '" & CmbMerkBrg.Text & "' "
                End If

                If CmbKatBrg.SelectedIndex > 0 Then
                    SQL += "AND dbo.Penjualan_Details.Kode_Kategori = '" & SqlText(CmbKatBrg.Text) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Kategori} = '" & CmbKatBrg.Text & "' "
                End If

                If Not Chk1.Checked Then
                    xBrg = ""
                    For i = 0 To LBarang1.Items.Count - 1
                        xBrg += "'" & SqlText(LBarang1.Items(i).Text) & "'"
                        If i <> LBarang1.Items.Count - 1 Then
                            xBrg += ","
                        End If
                    Next
                    If LBarang1.Items.Count = 0 Then xBrg = "''"
                    SQL += "and dbo.Penjualan_Details.Kode_Barang in (" & xBrg & ")"
                    CRSF += "and {Penjualan_Details.Kode_Barang} in [" & xBrg & "]"
                End If

                If CmbSupplier.SelectedIndex > 0 Then
                    xSplit = CmbSupplier.Text.Split("|")
                    SQL += "AND dbo.Penjualan_Details.Kode_Supplier = '" & SqlText(xSplit(0).Trim) & "' "
                    CRSF += "AND {Penjualan_Details.Kode_Supplier} = '" & xSplit(0).Trim & "' "
                End If

                If CmbValue.SelectedIndex > 0 Then
                    SQL += "and dbo.Jenis_Barang.flag_value = '" & xCekV & "'"
                    CRSF += "and {Jenis_Barang.Flag_Value} = '" & xCekV & "'"
                End If

                ' The check query runs with every filter in place. The report itself then selects
                ' its rows through the formula applied below, so the two stay in step only while
                ' their conditions match.
                Using Ds As DataSet = Binding(SQL, False)
                    If Ds.Tables("MyTable").Rows.Count <> 0 Then
                        Dim Judul As String
                        Dim LapName As L_Penjualan_Per_Supplier_Details

                        Judul = "Laporan Penjualan Per Supplier Detail" : LapName = New L_Penjualan_Per_Supplier_Details

                        With Print_Form
                            LapName.SetDataSource(Ds)
                            LapName.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                            LapName.SummaryInfo.ReportTitle = ""
                            ' Index 10 is the only case outside the shared path that applies CRSF.
                            ' The work-table cases set a formula on their work table or an empty
                            ' one instead.
                            LapName.RecordSelectionFormula = CRSF

                            Dim ParameterFields As ParameterFieldDefinitions = LapName.DataDefinition.ParameterFields
                            Dim JudulField As ParameterFieldDefinition = ParameterFields.Item("Judul")
                            Dim judulValues As ParameterValues = JudulField.CurrentValues
                            Dim judulDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue
                            judulDiscrete.Value = "CABANG : " & CmbSO.Text & " | Customer : " & TxtNamaCust.Text & " | Sales : " & CmbSales.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy")
                            judulValues.Add(judulDiscrete)
                            JudulField.ApplyCurrentValues(judulValues)

                            .Text = Judul
                            .CrystalReportViewer1.ReportSource = LapName
                            .CrystalReportViewer1.DisplayGroupTree = False
                            .Refresh() : .Show()
                        End With
                    Else
                        MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End Using
        End Select

        ' Closes the connection opened before the Select Case, once the chosen case has finished.
        CloseConn()
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a '...' SQL literal. For example, A'B
    ''' becomes A''B. Only the SQL text uses it; the Crystal formulas take the raw values.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        ' Every quoted value in this method's SQL passes through here except the date bounds,
        ' xCekV and the NUM results, which the code builds itself.
        Return Replace(Value, "'", "''")
    End Function

End Class
