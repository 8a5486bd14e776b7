' Prints a down-payment receipt for the invoice in TxtNoFaktur on a thermal printer, and handles
' the keyboard and list events for the payment-method entry controls. Cetak_Faktur makes xPThermal
' the Windows default printer through printui, reads the invoice lines with one joined query, and
' writes fixed-width text through a VB6-compatible Printer object. It then appends the payments
' from a second query and puts the earlier default printer back. SetPrinter switches the default
' printer through WScript.Network instead and reverts if the name is not valid. The key handlers
' chain focus on Enter, and double-clicking LCB moves a payment row back into the edit controls.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class Penjualan_Inden
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When PembedaNoFakturAda is True, the last four characters of no_faktur are printed on the
    ''' same line as the date; otherwise only the date is printed.
    ''' </summary>
    Private Sub Cetak_Faktur(ByVal PembedaNoFakturAda As Boolean)
        Dim PrinterName, DefaultPrinterName As String
        Dim PD As New System.Drawing.Printing.PrintDocument

        'Get Default Printer
        DefaultPrinterName = PD.DefaultPageSettings.PrinterSettings.PrinterName
        ' With no thermal printer configured, the current default is used, so the printer switch
        ' below changes nothing.
        If xPThermal = "" Then xPThermal = DefaultPrinterName
        ' The True argument makes Shell wait for printui, so the new default is in place before
        ' the Printer object is created. Quotes are stripped so the name cannot break out of the
        ' quoted argument.
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal.Replace("""", "")), AppWinStyle.MinimizedFocus, True)

        PrinterName = ""
        Try
            OpenConn()
            Dim PrinterL As Printer
            Dim xcUser As String
            Dim Qty As Integer
            Dim i As Integer
            Dim Harga As Double
            Dim z As Integer
            Dim Kelengkapan As ArrayList
            Dim c As Integer


            ' The query returns one row per detail line, with the header columns repeated on each
            ' row, which is why row 0 supplies the header fields. Because the joins are inner
            ' joins, a detail row without a matching customer, item type or stock owner is left
            ' out.
            SQL = "Select a.no_faktur, a.tanggal, a.kode_customer, a.keterangan, a.userid, a.gtotal, c.nama as NamaPerusahaan,"
            SQL = SQL & "c.telepon, d.nama, e.flag_value, f.alamat, f.kepala_cabang,"
            SQL = SQL & "b.* "
            SQL = SQL & "From Penjualan_Inden as a inner join Penjualan_Inden_Details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.no_faktur = b.no_faktur "
            SQL = SQL & "inner join perusahaan as c on a.kode_perusahaan = c.kode_perusahaan "
            SQL = SQL & "inner join customers as d on a.kode_perusahaan = d.kode_perusahaan and a.kode_kategori = d.kode_kategori and "
            SQL = SQL & "a.kode_customer = d.kode_customer "
            SQL = SQL & "inner join jenis_barang as e on b.kode_perusahaan = e.kode_perusahaan and b.kode_jenis = e.kode_jenis "
            SQL = SQL & "inner join stock_owner as f on b.kode_perusahaan = f.kode_perusahaan and b.kode_stock_owner = f.kode_stock_owner "

            ' Single quotes are doubled so the values stay inside the SQL string literals.
            SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan.Replace("'", "''") & "' and a.no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "' "
            SQL = SQL & "Order by b.urut"
            Using rs As DataSet = Binding(SQL, False)
                With rs.Tables("MyTable")
                    ' An invoice with no rows prints nothing and shows no message.
                    If .Rows.Count = 0 Then
                    Else

                        PrinterL = New Printer
                        PrinterL = New Printer
                        Kelengkapan = New ArrayList
                        Qty = 0

                        ' A fixed-width font is needed for the PadLeft and PadRight column
                        ' alignment; the separator lines are 42 characters wide.
                        PrinterL.Font = New System.Drawing.Font("Courier New", 8, System.Drawing.FontStyle.Bold)
                        PrinterL.Print(.Rows(0).Item("alamat"))
                        PrinterL.Print(.Rows(0).Item("telepon"))
                        PrinterL.Print("==========================================")
                        PrinterL.Print("               NOTA PANJAR                ")
                        PrinterL.Print("==========================================")
                        If PembedaNoFakturAda = True Then
                            PrinterL.Print(Microsoft.VisualBasic.Right(.Rows(0).Item("no_faktur"), 4) & _
                            "                 " & Format(.Rows(0).Item("Tanggal"), "dd MMM yyyy | HH:mm"))
                        Else
                            PrinterL.Print(Format(.Rows(0).Item("Tanggal"), "dd MMM yyyy | HH:mm"))
                        End If
                        PrinterL.Print(.Rows(0).Item("namaperusahaan") & " Cabang : " & _
                        .Rows(0).Item("kode_stock_owner"))
                        PrinterL.Print(.Rows(0).Item("kode_customer") & " - " & _
                        .Rows(0).Item("nama"))
                        PrinterL.Print("------------------------------------------")
                        For i = 0 To .Rows.Count - 1
                            ' Rows flagged "Y" print as priced lines and are counted in Qty. All
                            ' other rows are collected as plain accessory text for the Kelengkapan
                            ' section.
                            If .Rows(i).Item("flag_value") = "Y" Then
                                PrinterName = .Rows(i).Item("kode_jenis")

                                ' Qty counts lines, not units. Two lines with jumlah 3 and 1 print
                                ' Total Qty 2.
                                Qty = Qty + 1

                                ' The unit price is derived from the line total. For example, a
                                ' total of 1,500,000 with jumlah 3 gives 500,000.
                                Harga = .Rows(i).Item("total") / .Rows(i).Item("jumlah")

                                PrinterL.Print(.Rows(i).Item("kode_jenis") & " - " & .Rows(i).Item("kode_Merk"))
                                PrinterL.Print(.Rows(i).Item("kode_barang").PadRight(30, " "))

                                ' Columns are a quantity padded to 3, " x ", a unit price padded
                                ' to 10, blank filler, and the line total padded to 11.
                                PrinterL.Print(Format(.Rows(i).Item("jumlah"), "N0").PadLeft(3) & " x " & Format(Harga, "N0").ToString.PadLeft(10, " ") & _
                                          " " & " ".ToString.PadLeft(3, " ") & " " & " ".ToString.PadLeft(7, " ") & _
                                          " " & Format(.Rows(i).Item("total"), "N0").ToString.PadLeft(11, " "))
                            Else
                                ' An accessory line reads, for example, "2 x " followed by the
                                ' item type code.
                                Kelengkapan.Add(.Rows(i).Item("jumlah") & " x " & .Rows(i).Item("kode_jenis"))
                            End If

                        Next i
                        PrinterL.Print("------------------------------------------")

                        Dim Spasi25 As String = "       Grand Total   :  Rp."
                        ' The label is already 27 characters long, so PadLeft(27) leaves it
                        ' unchanged. The amount comes from the header gtotal, not from the printed
                        ' lines.
                        PrinterL.Print(Spasi25.ToString.PadLeft(27, " ") & (Format(.Rows(0).Item("gtotal"), "N0")).ToString.PadLeft(13, " "))

                        Dim Spasi10 As String = "       Total Qty     :  "
                        PrinterL.Print(Spasi10 & (Format(Qty, "N0")))

                        PrinterL.Print("------------------------------------------")


                        ' The accessory section and its closing separator appear only when at
                        ' least one unflagged row exists.
                        If Kelengkapan.Count <> 0 Then
                            PrinterL.Print("Kelengkapan :")
                            For z = 0 To Kelengkapan.Count - 1
                                PrinterL.Print(Kelengkapan.Item(z))
                            Next z
                            PrinterL.Print("------------------------------------------")
                        End If

                        'Cetak Cara Bayar 1
                        SQL = "select b.Cara_Bayar,b.total "
                        ' Every payment row of every settlement that references this invoice
                        ' number is listed, each as a method padded to 20 and an amount padded to
                        ' 12.
                        SQL = SQL & "from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL & "a.No_Pelunasan = b.No_Pelunasan "
                        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan.Replace("'", "''") & "' and a.no_faktur_jual = '" & TxtNoFaktur.Text.Trim.Replace("'", "''") & "'"
                        Using rs1 As DataSet = Binding(SQL, False)
                            If rs1.Tables("MyTable").Rows.Count <> 0 Then
                                For c = 0 To rs1.Tables("MyTable").Rows.Count - 1
                                    PrinterL.Print(rs1.Tables("MyTable").Rows(c).Item("cara_bayar").ToString.PadRight(20) & " " & _
                                                              Format(rs1.Tables("MyTable").Rows(c).Item("total"), "N0").ToString.PadLeft(12))
                                Next
                            End If
                        End Using


                        PrinterL.Print("==========================================")


                        ' The font is set again before the terms and signature block.
                        PrinterL.Font = New System.Drawing.Font("Courier New", 8, System.Drawing.FontStyle.Bold)
                        PrinterL.Print()
                        PrinterL.Print("Keterangan :")
                        PrinterL.Print("Nota panjar ini hanya berlaku selama")
                        PrinterL.Print("7 hari dari waktu lunas diterima dan")
                        PrinterL.Print("jika lewat dari waktu yang telah")
                        PrinterL.Print("disepakati bersama, maka uang panjar")
                        PrinterL.Print("yang telah dibayar dinyatakan tidak")
                        PrinterL.Print("berlaku/hangus.")
                        PrinterL.Print()
                        ' The three signature headings are padded to 15 so the names printed below
                        ' line up under them.
                        PrinterL.Print(("Mengetahui,").ToString.PadRight(15, " ") & ("Penerima,").ToString.PadRight(15, " ") & "Pemberi,")
                        PrinterL.Print("")
                        PrinterL.Print("")
                        PrinterL.Print("")
                        ' PadRight does not truncate, so a name longer than 15 characters pushes
                        ' the following columns to the right.
                        PrinterL.Print(.Rows(0).Item("kepala_cabang").ToString.PadRight(15, " ") & .Rows(0).Item("userid").ToString.PadRight(15, " ") & .Rows(0).Item("nama").ToString.PadRight(15, " "))

                        xcUser = "Kacab " & .Rows(0).Item("kode_stock_owner")
                        PrinterL.Print(xcUser.ToString.PadRight(15, " ") & "Kasir".ToString.PadRight(15, " ") & "Customer".ToString.PadRight(15, " "))
                        PrinterL.Print("")
                        PrinterL.Print(("              - Terima Kasih -  ").ToString.PadLeft(26, " "))

                        ' EndDoc sends the accumulated page to the spooler.
                        PrinterL.EndDoc()
                    End If
                End With
            End Using
            ' The previous default printer is restored once printing has been queued.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", DefaultPrinterName.Replace("""", "")))
            CloseConn()
        Catch ex As Exception
            ' On any failure the default printer is restored and the connection is closed before
            ' the error text is shown.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", DefaultPrinterName.Replace("""", "")))
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The default is set first and validated afterwards; if the name is not valid, the earlier
    ''' default is reinstated and False is returned.
    ''' </summary>
    Public Function SetPrinter(ByVal strPrinterName As String) As Boolean
        Dim pDoc As New System.Drawing.Printing.PrintDocument
        Dim strDefaultPrinter As String = pDoc.PrinterSettings.PrinterName
        Dim objNetwork = CreateObject("WScript.Network")

        Try
            objNetwork.SetDefaultPrinter(strPrinterName)
            pDoc.PrinterSettings.PrinterName = strPrinterName
            If pDoc.PrinterSettings.IsValid Then
                SetPrinter = True
            Else
                objNetwork.SetDefaultPrinter(strDefaultPrinter)
                SetPrinter = False
            End If
        Catch ex As Exception
            ' Restoring is skipped when the earlier default name could not be read.
            If strDefaultPrinter <> "" Then objNetwork.SetDefaultPrinter(strDefaultPrinter)
            SetPrinter = False
        Finally
            objNetwork = Nothing
            pDoc = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Enter moves focus to TxtCharge. Enter is then also discarded, because only digits and
    ''' backspace pass the filter.
    ''' </summary>
    Private Sub TxtCBJlh_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCBJlh.KeyPress
        If e.KeyChar = Chr(13) Then TxtCharge.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' A double-clicked payment row is loaded back into the entry controls and removed from the
    ''' list, so it has to be re-added to keep it.
    ''' </summary>
    Private Sub LCB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCB.DoubleClick
        If LCB.Items.Count = 0 Then Exit Sub

        For i As Integer = 0 To CmbGCB.Items.Count - 1
            ' Sub-item 5 is matched case-insensitively against the CmbGCB entries.
            If CmbGCB.Items(i).ToString.ToUpper = LCB.FocusedItem.SubItems(5).Text.ToUpper Then
                CmbGCB.SelectedIndex = i
                Exit For
            End If
        Next

        For i As Integer = 0 To CmbCB.Items.Count - 1
            ' CmbCB entries have the form "code|...". Only the trimmed part before the first bar
            ' is compared with the row's main text.
            xSplit = CmbCB.Items(i).ToString.Split("|"c)
            If xSplit(0).Trim.ToUpper = LCB.FocusedItem.Text.ToUpper Then
                CmbCB.SelectedIndex = i
                Exit For
            End If
        Next

        ' The amount and the charge come from sub-items 1 and 2 and pass through
        ' ChangeDotToNothing before going into the text boxes.
        TxtCBJlh.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(1).Text)
        TxtCharge.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(2).Text)

        LCB.FocusedItem.Remove()
        CmbCB.Focus()
    End Sub

    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        ' Enter moves focus from the payment-method combo to the amount box, continuing the chain
        ' to TxtCharge.
        If e.KeyChar = Chr(13) Then TxtCBJlh.Focus()
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        ' Enter in the invoice-number box moves focus to the item-code box.
        If e.KeyChar = Chr(13) Then TxtKdBarang.Focus()
    End Sub

End Class
