''' <summary>
''' Searches indent sales invoices for the current company within a date range and lists them, then
''' shows the line items of whichever invoice is clicked. The search query returns one row per
''' detail line, sorted so rows of the same invoice sit together; the reading loop keeps only the
''' first row of each invoice for the upper list. Clicking an invoice runs a second query for its
''' details, and double-clicking opens the entry form with that invoice loaded. Enter-key handlers
''' chain focus through the date and filter fields and end in a search.
''' </summary>
Public Class Penjualan_Inden_Display

    Dim Arr1 As New ArrayList
    Dim Arr2 As New ArrayList
    Dim Arr3 As New ArrayList
    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub Display_Data_Penjualan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Indexes 0 to 16 are set here, so LJual must already have 17 columns, matching the 17
        ' cells each search row fills; LDetail likewise needs the 11 columns its detail rows fill.
        LJual.Columns(0).Width = 124
        LJual.Columns(1).Width = 95
        LJual.Columns(2).Width = 233
        LJual.Columns(3).Width = 44
        LJual.Columns(4).Width = 89
        LJual.Columns(5).Width = 52
        LJual.Columns(6).Width = 242
        LJual.Columns(7).Width = 88
        LJual.Columns(8).Width = 54
        LJual.Columns(9).Width = 73
        LJual.Columns(10).Width = 78
        LJual.Columns(11).Width = 69
        LJual.Columns(12).Width = 77
        LJual.Columns(13).Width = 90
        LJual.Columns(14).Width = 146
        LJual.Columns(15).Width = 144
        LJual.Columns(16).Width = 44
        '
        LDetail.Columns(0).Width = 358
        LDetail.Columns(1).Width = 147
        LDetail.Columns(2).Width = 41
        LDetail.Columns(3).Width = 73
        LDetail.Columns(4).Width = 95
        LDetail.Columns(5).Width = 100
        LDetail.Columns(6).Width = 100
        LDetail.Columns(7).Width = 100
        LDetail.Columns(8).Width = 100
        LDetail.Columns(9).Width = 105
        LDetail.Columns(10).Width = 80
        ' Both dates start at today, so a search without changes covers only the current day.
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        ChkFilter.Checked = False
        CmbKolom.Items.Clear()
        CmbKolom.Enabled = False
        ' The order of these items matters: BtnCari_Click filters indexes 0 to 6 against the
        ' details table and the later ones against Customers.
        CmbKolom.Items.Add("Kode_Stock_Owner")
        CmbKolom.Items.Add("Kode_Jenis")
        CmbKolom.Items.Add("Kode_Merk")
        CmbKolom.Items.Add("Kode_Kategori")
        CmbKolom.Items.Add("Kode_Barang")
        CmbKolom.Items.Add("Kode_Modal")
        CmbKolom.Items.Add("Kode_Supplier")
        CmbKolom.Items.Add("Kode_Customer")
        CmbKolom.Items.Add("Nama")
        TxtValue.Text = ""
        TxtValue.Enabled = False
    End Sub


    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        LJual.Items.Clear()
        LDetail.Items.Clear()

        ' Customers is matched on company, category and customer code, and the details join
        ' repeats each invoice header once per detail line.
        SQL = "SELECT dbo.Penjualan_Inden.*, dbo.Customers.Nama "
        SQL = SQL & "FROM dbo.Penjualan_Inden INNER JOIN "
        SQL = SQL & "dbo.Customers ON dbo.Penjualan_Inden.Kode_Perusahaan = dbo.Customers.Kode_Perusahaan AND dbo.Penjualan_Inden.Kode_Kategori = dbo.Customers.Kode_Kategori AND "
        SQL = SQL & "dbo.Penjualan_Inden.Kode_Customer = dbo.Customers.Kode_Customer "
        SQL = SQL & "INNER JOIN dbo.Penjualan_Inden_Details ON dbo.Penjualan_Inden.Kode_Perusahaan = dbo.Penjualan_Inden_Details.Kode_Perusahaan AND "
        SQL = SQL & "dbo.Penjualan_Inden.No_Faktur = dbo.Penjualan_Inden_Details.No_Faktur "
        SQL = SQL & "WHERE dbo.Penjualan_Inden.Kode_Perusahaan = '" & KodePerusahaan & "' and "
        ' The range spans from the start of the first day to the last second of the second day;
        ' with both set to the same date, that whole day is included.
        SQL = SQL & "dbo.Penjualan_Inden.Tanggal BETWEEN '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
        If ChkFilter.Checked = True Then
            ' Indexes 7 and 8 (customer code and name) fall to Case Else, as does a combo with
            ' nothing selected, where the empty text skips the condition.
            Select Case CmbKolom.SelectedIndex
                Case 0 To 6
                    ' The column name is taken from the combo text, and single quotes in the
                    ' search value are doubled so they stay inside the LIKE pattern.
                    SQL = SQL & "AND dbo.Penjualan_Inden_Details." & CmbKolom.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%'"
                Case Else
                    If CmbKolom.Text <> "" Then
                        SQL = SQL & "AND dbo.Customers." & CmbKolom.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%'"
                    End If
            End Select
        End If
        ' Sorting by date and then invoice number keeps an invoice's duplicate rows adjacent,
        ' which the duplicate check in the loop depends on.
        SQL = SQL & "Order by dbo.Penjualan_Inden.Tanggal,dbo.Penjualan_Inden.No_Faktur"
        OpenConn()
        Dim Nofaktur As String = ""
        Dim LI As ListViewItem
        LJual.Items.Clear() : LDetail.Items.Clear()

        Using RDR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While RDR.Read
                ' Only the previous invoice number is compared; for rows F1, F1, F2 this gives two
                ' list items, F1 and F2.
                If Nofaktur = RDR("no_faktur") Then
                Else
                    LI = LJual.Items.Add(RDR("no_faktur"))
                    LI.SubItems.Add(Format(RDR("tanggal"), "yyyy-MM-dd"))
                    ' Name, category and customer code share one cell, separated by pipes.
                    LI.SubItems.Add(RDR("nama") & "|" & RDR("kode_kategori") & "|" & RDR("kode_customer"))
                    LI.SubItems.Add(RDR("jenis_transaksi"))
                    LI.SubItems.Add(Format(RDR("tgl_jatuh_tempo"), "yyyy-MM-dd"))
                    LI.SubItems.Add(RDR("flag_lunas"))
                    LI.SubItems.Add(RDR("keterangan"))
                    LI.SubItems.Add(RDR("Userid"))
                    LI.SubItems.Add(RDR("persen_diskon"))
                    LI.SubItems.Add(Format(RDR("nominal_diskon"), "N0"))
                    LI.SubItems.Add(Format(RDR("diskon_nominal"), "N0"))
                    LI.SubItems.Add(RDR("flag_ppn"))
                    LI.SubItems.Add(Format(RDR("ppn"), "N0"))
                    LI.SubItems.Add(Format(RDR("gtotal"), "N0"))
                    LI.SubItems.Add(Format(RDR("tgl_input"), "yyyy-MM-dd HH:mm:ss"))
                    ' The update time may be NULL for records never edited, and in that case the
                    ' cell is left blank.
                    If IsDBNull(RDR("tgl_update")) = True Then
                        LI.SubItems.Add("")
                    Else
                        LI.SubItems.Add(Format(RDR("tgl_update"), "yyyy-MM-dd HH:mm:ss"))
                    End If
                    LI.SubItems.Add(RDR("cetak_ulang"))
                    ' Invoices whose paid flag is "T" are drawn red, and any other value gives
                    ' green.
                    If General_Class.CekNULL(RDR("flag_lunas")) = "T" Then
                        LI.ForeColor = Color.Red
                    Else
                        LI.ForeColor = Color.Green
                    End If
                    ' Recording the number here makes later rows of the same invoice fall into the
                    ' empty branch.
                    Nofaktur = RDR("No_Faktur")
                End If
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub LJual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LJual.Click
        ' With an empty list there is no focused invoice, so the detail query is skipped.
        If LJual.Items.Count = 0 Then Exit Sub
        OpenConn()
        LDetail.Items.Clear()
        SQL = "Select * from Penjualan_Inden_details "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        ' The focused item's text is the invoice number from the first column, and details come
        ' back in their stored line order.
        SQL = SQL & "no_faktur = '" & Replace(LJual.FocusedItem.Text, "'", "''") & "' order by Penjualan_Inden_Details.urut"
        Using RDR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While RDR.Read
                ' The first cell joins the seven item key codes with pipes, the same columns the
                ' search filter offers at indexes 0 to 6.
                Dim LI As ListViewItem = LDetail.Items.Add(RDR("kode_stock_owner") & "|" & RDR("kode_jenis") & "|" & RDR("kode_merk") & "|" & RDR("kode_kategori") & "|" & RDR("kode_barang") & "|" & RDR("kode_modal") & "|" & RDR("kode_supplier"))
                LI.SubItems.Add(RDR("kode_barang"))
                LI.SubItems.Add(Format(RDR("jumlah"), "N0"))
                LI.SubItems.Add(Format(RDR("harga"), "N0"))
                LI.SubItems.Add(Format(RDR("total"), "N0"))
                ' Each of the four discount levels is shown as percent and amount joined by a
                ' pipe.
                LI.SubItems.Add(RDR("persen_diskon1") & "|" & Format(RDR("nilai_diskon1"), "N0"))
                LI.SubItems.Add(RDR("persen_diskon2") & "|" & Format(RDR("nilai_diskon2"), "N0"))
                LI.SubItems.Add(RDR("persen_diskon3") & "|" & Format(RDR("nilai_diskon3"), "N0"))
                LI.SubItems.Add(RDR("persen_diskon4") & "|" & Format(RDR("nilai_diskon4"), "N0"))
                LI.SubItems.Add(RDR("kode_sales"))
                LI.SubItems.Add(Format(RDR("disc_nominal"), "N0"))

            Loop
        End Using

    End Sub

    ''' <summary>
    ''' Opens the sales entry form as an MDI child, fills in the invoice number and calls its Leave
    ''' handler directly so the form loads that invoice without the user tabbing out; focus then
    ''' goes to the item code box.
    ''' </summary>
    Private Sub LJual_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LJual.DoubleClick
        If LJual.Items.Count = 0 Then Exit Sub
        With Penjualan_Inden
            .MdiParent = Dynamic_Menu
            .Show()
            .TxtNoFaktur.Text = LJual.FocusedItem.Text
            .TxtNoFaktur_Leave(LJual, e)
            .TxtKdBarang.Focus()
        End With
    End Sub


    ''' <summary>
    ''' Enter moves from the start date to the end date, and Enter on the end date runs the search.
    ''' </summary>
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari_Click(Tgl2, e)
        End If
    End Sub

    ''' <summary>
    ''' The filter inputs are only usable while the box is checked, and BtnCari_Click only reads
    ''' them in that state.
    ''' </summary>
    Private Sub ChkFilter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkFilter.CheckedChanged
        If ChkFilter.Checked = True Then
            CmbKolom.Enabled = True
            TxtValue.Enabled = True
        Else
            CmbKolom.Enabled = False
            TxtValue.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enter goes to the column choice when filtering is on, or straight to the search button
    ''' otherwise.
    ''' </summary>
    Private Sub ChkFilter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkFilter.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbKolom.Enabled = True Then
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

    ''' <summary>
    ''' The search handler never reads its arguments, so Nothing is passed for both.
    ''' </summary>
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari_Click(Nothing, Nothing)
        End If
    End Sub

End Class
