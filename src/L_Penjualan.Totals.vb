' Builds per-jenis sales totals for one salesperson and stores them in a report table.
' CekDetailJenis turns the form's filter controls into a grouped SELECT over Penjualan,
' Penjualan_Details and Jenis_Barang. It then inserts each result row into
' Laporan_Penjualan_Per_Sales1, tagged with the company, UserID and sales code. The class-level
' SQL string is reused for the query and for every insert, and CRSF and xSplit are class state
' that this code also writes. The two KeyPress handlers chain the Enter key from CmbSupplier to
' CmbValue to CmbJenis.
Imports Microsoft.VisualBasic
Partial Public Class L_Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' xSales limits the query to one salesperson's detail lines and is written into every row
    ''' inserted below.
    ''' </summary>
    Private Sub CekDetailJenis(ByVal xSales As String)
        Dim xFlagValue As String

        ' Index 1 maps to 'Y' and any other index to 'T'. The value is used only when the index is
        ' above 0, so index 0 applies no flag_value filter and index 2 or higher filters on 'T'.
        xFlagValue = IIf(CmbValue.SelectedIndex = 1, "Y", "T")

        'Select Jenis Sales saja
        SQL = "SELECT dbo.Penjualan_Details.Kode_Jenis, SUM(dbo.Penjualan_Details.Jumlah) AS Jumlah, SUM(dbo.Penjualan_Details.Total) AS Total, "
        ' TotalModal is quantity times Harga_Beli, summed per jenis. For example, 3 units at 1000
        ' plus 2 units at 500 gives 4000.
        SQL += "SUM(dbo.Penjualan_Details.Jumlah*dbo.Penjualan_Details.Harga_Beli) as TotalModal "
        SQL += "FROM dbo.Penjualan INNER JOIN dbo.Penjualan_Details ON dbo.Penjualan.Kode_Perusahaan = dbo.Penjualan_Details.Kode_Perusahaan AND "
        SQL += "dbo.Penjualan.No_Faktur = dbo.Penjualan_Details.No_Faktur "
        SQL += "INNER JOIN dbo.Jenis_Barang ON dbo.Penjualan_Details.Kode_Perusahaan = dbo.Jenis_Barang.Kode_Perusahaan AND "
        SQL += "dbo.Penjualan_Details.Kode_Jenis = dbo.Jenis_Barang.Kode_Jenis "
        SQL += "WHERE dbo.Penjualan.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and dbo.Penjualan_Details.Kode_Sales = '" & SqlText(xSales) & "' and "
        ' The range runs from the start of Tgl1's day through the last second of Tgl2's day, so
        ' both end days are included.
        SQL += "dbo.Penjualan.Tanggal Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "

        If CmbSO.SelectedIndex > 0 Then SQL += "AND dbo.Penjualan_Details.Kode_Stock_Owner = '" + SqlText(CmbSO.Text) + "' "
        If CmbKat.SelectedIndex > 0 Then SQL += "AND dbo.Penjualan.Kode_Kategori = '" + SqlText(CmbKat.Text) + "' "
        ' Typing GABUNGAN in any case, even with surrounding spaces, drops the customer filter.
        ' Any other text is matched as typed, untrimmed.
        If TxtKdCust.Text.Trim.ToUpper <> "GABUNGAN" Then SQL += "AND dbo.Penjualan.Kode_Customer = '" + SqlText(TxtKdCust.Text) + "' "

        ' This condition is ANDed with the xSales condition above, so a row passes only when the
        ' combo's code and xSales are the same.
        If CmbSales.SelectedIndex > 0 Then SQL += "AND dbo.Penjualan_Details.Kode_Sales = '" + SqlText(CmbSales.Text) + "' "
        If CmbJnsBrg.SelectedIndex > 0 Then SQL += "AND dbo.Penjualan_Details.Kode_Jenis = '" + SqlText(CmbJnsBrg.Text) + "' "
        If CmbMerkBrg.SelectedIndex > 0 Then SQL += "AND dbo.Penjualan_Details.Kode_Merk = '" + SqlText(CmbMerkBrg.Text) + "' "
        If CmbKatBrg.SelectedIndex > 0 Then SQL += "AND dbo.Penjualan_Details.Kode_Kategori = '" + SqlText(CmbKatBrg.Text) + "' "

        If Not Chk1.Checked Then
            Dim Brg As String = ""
            For i As Integer = 0 To LBarang1.Items.Count - 1
                Brg += "'" + SqlText(LBarang1.Items(i).Text) + "'"
                If Not i = LBarang1.Items.Count - 1 Then Brg += ","
            Next
            ' An empty item list becomes IN (NULL), which matches no row, so nothing is inserted
            ' for this salesperson.
            If LBarang1.Items.Count = 0 Then Brg = "NULL"
            SQL += "AND dbo.Penjualan_Details.Kode_Barang in (" + Brg + ")"
        End If

        If CmbSupplier.SelectedIndex > 0 Then
            ' Only the text before the first '|' is used, trimmed. For example, 'S01 | Name' gives
            ' 'S01'.
            xSplit = CmbSupplier.Text.Split("|")
            SQL += "AND dbo.Penjualan_Details.Kode_Supplier = '" + SqlText(xSplit(0).Trim) + "' "
            ' The same supplier condition is added to CRSF in Crystal formula syntax. It is
            ' appended on every call and is not reset here.
            CRSF += "AND {Penjualan_Details.Kode_Supplier} = '" + SqlText(xSplit(0).Trim) + "' "
        End If

        If CmbValue.SelectedIndex > 0 Then
            SQL += "AND dbo.Jenis_Barang.flag_value = '" + xFlagValue + "'"
        End If

        SQL += "GROUP BY dbo.Penjualan_Details.Kode_Jenis "
        SQL += "ORDER BY dbo.Penjualan_Details.Kode_Jenis"
        ' The rows are read from the DataSet's table named MyTable, and Using disposes the DataSet
        ' once the inserts finish.
        Using DSJ As DataSet = Binding(SQL, False)

            With DSJ.Tables("MyTable")
                ' With zero grouped rows, no insert runs.
                If .Rows.Count <> 0 Then
                    For i As Integer = 0 To .Rows.Count - 1

                        'Insert Laporan
                        SQL = "Insert Into Laporan_Penjualan_Per_Sales1(Kode_Perusahaan,UserID,Kode_Sales,Kode_Jenis," + _
                                    "Jumlah,Total_Jual,Total_Modal)"
                        ' One row is inserted per jenis. SQL is overwritten here, so the SELECT
                        ' text no longer exists once the loop starts.
                        SQL += "Values('" & SqlText(KodePerusahaan) & "','" & SqlText(UserID) & "','" & SqlText(xSales) & "','" & SqlText(.Rows(i).Item("kode_jenis").ToString()) & "','"
                        ' InvariantCulture keeps a dot as the decimal separator on any locale, so
                        ' 1234.5 is never written as 1234,5. The numbers are sent as quoted
                        ' strings.
                        SQL += Convert.ToString(.Rows(i).Item("jumlah"), Globalization.CultureInfo.InvariantCulture) & "','" & Convert.ToString(.Rows(i).Item("total"), Globalization.CultureInfo.InvariantCulture) & "','"
                        SQL += Convert.ToString(.Rows(i).Item("totalmodal"), Globalization.CultureInfo.InvariantCulture) & "')"
                        Execute(SQL, False)
                    Next
                End If
            End With
        End Using

    End Sub

    Private Sub CmbValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Pressing Enter in CmbValue moves focus to CmbJenis.
            CmbJenis.Focus()
        End If
    End Sub

    Private Sub CmbSupplier_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Pressing Enter in CmbSupplier moves focus to CmbValue, continuing the keyboard path
            ' through the filters.
            CmbValue.Focus()
        End If
    End Sub
End Class
