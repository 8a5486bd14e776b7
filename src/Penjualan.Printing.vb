' Prints sales documents for the current invoice in TxtNoFaktur: a plain-text thermal receipt, a
' QR-code battery label and a battery warranty invoice preview. The receipt makes the thermal
' printer the system default, prints through the VB6-compatible Printer object, then restores the
' previous default. The QR routine stores a generated image in the sale's foto column before the
' label report reads that row back. Each routine opens the shared connection first, runs its
' queries through the shared SQL, Binding and Execute helpers, and closes the connection when
' done.
Imports System.IO
Imports System.Drawing.Printing
Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

#Region "PrintFaktur"
    ''' <summary>
    ''' When PembedaNoFakturAda is True the header line starts with the last four characters of
    ''' no_faktur. Otherwise it shows only the date.
    ''' </summary>
    Private Sub Cetak_Faktur(ByVal PembedaNoFakturAda As Boolean)

        Dim PSiz As String
        Dim defaultPrinterName As String
        Dim objPrintDocument As New PrintDocument()

        ' A new PrintDocument reports the current system default printer, so this name is what
        ' gets restored after printing.
        defaultPrinterName = objPrintDocument.DefaultPageSettings.PrinterSettings.PrinterName

        ' An empty xPThermal setting falls back to the current default, so the switch below then
        ' leaves the default unchanged.
        If xPThermal = "" Then
            xPThermal = defaultPrinterName
        End If

        ' Makes the thermal printer the system default and waits for printui to finish, because
        ' the VB6 Printer object prints to whatever the default printer is when it starts.
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.Hide, True)

        PSiz = ""

        Try
           
            Call OpenConn()
            ' Joins the header, detail, company, customer, item-type and stock-owner rows, so each
            ' result row repeats the header fields. That is why header values are read from row 0.
            SQL = "Select a.no_faktur, a.tanggal, a.kode_customer, a.keterangan, a.userid, a.gtotal, a.diskon_nominal, a.nominal_diskon,"
            SQL = SQL & " c.nama as NamaPerusahaan, c.telepon, d.nama, d.hp, e.flag_value, f.alamat, f.kepala_cabang,"
            SQL = SQL & "b.* "
            SQL = SQL & "From Penjualan as a inner join Penjualan_Details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.no_faktur = b.no_faktur "
            SQL = SQL & "inner join perusahaan as c on a.kode_perusahaan = c.kode_perusahaan "
            SQL = SQL & "inner join customers as d on a.kode_perusahaan = d.kode_perusahaan and a.kode_kategori = d.kode_kategori and "
            SQL = SQL & "a.kode_customer = d.kode_customer "
            SQL = SQL & "inner join jenis_barang as e on b.kode_perusahaan = e.kode_perusahaan and b.kode_jenis = e.kode_jenis "
            SQL = SQL & "inner join stock_owner as f on b.kode_perusahaan = f.kode_perusahaan and b.kode_stock_owner = f.kode_stock_owner "
            SQL = SQL & "Where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' "
            SQL = SQL & "Order by b.urut"

            Using Data As DataSet = Binding(SQL, False)
                Dim Tabel As DataTable = Data.Tables("MyTable")
                ' With no matching rows nothing is printed, but the default printer is still
                ' restored after the Using block.
                If Tabel.Rows.Count <> 0 Then
                    Dim Receipt As New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
                    Receipt = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
                    Dim arrLst As New ArrayList()
                    Dim TotalBrg As Integer = 0
                    Dim total As Double = 0

                    Receipt.Font = New Font("Courier New", 8, FontStyle.Bold)

                    'Judul
                    Receipt.Print(Tabel.Rows(0)("alamat"))
                    Receipt.Print(Tabel.Rows(0)("telepon"))
                    Receipt.Print("==========================================")

                    If PembedaNoFakturAda = True Then
                        Receipt.Print(Microsoft.VisualBasic.Right(Tabel.Rows(0)("no_faktur"), 4) & "                 " & Format(Tabel.Rows(0)("Tanggal"), "dd MMM yyyy | HH:mm"))
                    Else
                        Receipt.Print(Format(Tabel.Rows(0)("Tanggal"), "dd MMM yyyy | HH:mm"))
                    End If
                    Receipt.Print(Tabel.Rows(0)("kode_customer") & " - " & Tabel.Rows(0)("nama"))
                    Receipt.Print("No HP : " & Tabel.Rows(0)("HP"))
                    Receipt.Print("------------------------------------------")

                    Dim xHarga As Double

                    ' Rows flagged "Y" are printed as item lines and counted in Total Qty. Other
                    ' rows are listed only under Kelengkapan. Every row's total still goes into
                    ' the subtotal.
                    For I As Integer = 0 To Tabel.Rows.Count - 1
                        If Tabel.Rows(I)("flag_value") = "Y" Then
                            PSiz = Tabel.Rows(I).Item("kode_jenis")

                            TotalBrg = TotalBrg + Tabel.Rows(I).Item("jumlah")

                            ' Unit price is derived from the line total, e.g. total 150000 with
                            ' jumlah 3 prints 50,000.
                            xHarga = Tabel.Rows(I).Item("total") / Tabel.Rows(I).Item("jumlah")

                            Receipt.Print(Tabel.Rows(I)("kode_jenis") & " - " & Tabel.Rows(I)("kode_Merk"))
                            Receipt.Print(Tabel.Rows(I)("kode_barang").PadRight(30, " "))
                            ' Column widths are qty 3, " x ", price 10 and line total 11, with
                            ' blank filler in between, giving 40 characters inside the
                            ' 42-character rule lines.
                            Receipt.Print(Format(Tabel.Rows(I)("jumlah"), "N0").PadLeft(3) & " x " & Format(xHarga, "N0").ToString.PadLeft(10, " ") & " " & " ".ToString.PadLeft(3, " ") & " " & " ".ToString.PadLeft(7, " ") & " " & Format(Tabel.Rows(I)("total"), "N0").ToString.PadLeft(11, " "))

                        Else
                            arrLst.Add(Tabel.Rows(I)("jumlah") & " x " & Tabel.Rows(I)("kode_jenis"))
                        End If
                        total = total + Tabel.Rows(I)("total")
                    Next
                    Receipt.Print("------------------------------------------")
                    ' Each label is exactly 27 characters, so PadLeft(27) keeps it as is. The
                    ' amount is padded to 13, ending at column 40 like the item lines.
                    Receipt.Print("       Sub Total     :  Rp.".ToString.PadLeft(27, " ") & Format(total, "N0").ToString.PadLeft(13, " "))
                    ' The printed discount is the sum of both discount columns from the header
                    ' row.
                    Receipt.Print("       Diskon        :  Rp.".ToString.PadLeft(27, " ") & Format((Tabel.Rows(0)("diskon_nominal") + Tabel.Rows(0)("nominal_diskon")), "N0").ToString.PadLeft(13, " "))
                    Receipt.Print("       Grand Total   :  Rp.".ToString.PadLeft(27, " ") & Format(Tabel.Rows(0)("gtotal"), "N0").ToString.PadLeft(13, " "))
                    Receipt.Print("       Total Qty     :  " & Format(TotalBrg, "N0"))
                    Receipt.Print("------------------------------------------")

                    If arrLst.Count <> 0 Then
                        Receipt.Print("Kelengkapan :")
                        For i As Integer = 0 To arrLst.Count - 1
                            Receipt.Print(arrLst.Item(i))
                        Next
                        Receipt.Print("------------------------------------------")
                    End If
                    ' Lists each payment method and amount recorded in the settlement tables for
                    ' this invoice, after the totals.
                    SQL = "select b.Cara_Bayar,b.total "
                    SQL = SQL & "from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
                    SQL = SQL & "a.No_Pelunasan = b.No_Pelunasan "
                    SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.no_faktur_jual = '" & Replace(TxtNoFaktur.Text.Trim, "'", "''") & "'"
                    Using data4 As DataSet = Binding(SQL, False)
                        If data4.Tables("MyTable").Rows.Count <> 0 Then
                            For i = 0 To data4.Tables("MyTable").Rows.Count - 1
                                Receipt.Print(data4.Tables("MyTable").Rows(i)("cara_bayar").ToString.PadRight(20) & " " & Format(data4.Tables("MyTable").Rows(i)("total"), "N0").ToString.PadLeft("12"))
                            Next
                        End If
                    End Using
                    Receipt.Print("==========================================")

                    'Info
                    Receipt.Font = New Font("Courier New", 8, FontStyle.Bold)
                    Receipt.Print()
                    Receipt.Print("Perhatian :")
                    Receipt.Print("- Harap periksa kembali kondisi dan")
                    Receipt.Print("  kelayakan barang belanjaan Anda")
                    Receipt.Print("  sebelum meninggalkan toko kami.")
                    Receipt.Print("  Barang yang sudah dibeli tidak dapat")
                    Receipt.Print("  ditukarkan/dikembalikan.")


                    'Persetujuan
                    Receipt.Print("")
                    Receipt.Print("Kasir".ToString.PadRight(15, " ") & "SPG".ToString.PadRight(15, " ") & "Customer")
                    Receipt.Print("")
                    Receipt.Print("")
                    Receipt.Print(Tabel.Rows(0)("userid").ToString.PadRight(15, " ") & "____________".ToString.PadRight(15, " ") & "____________")
                    Receipt.Print()
                    ' The literal is already longer than 26 characters, so its own leading spaces
                    ' do the centering.
                    Receipt.Print("              - Terima Kasih -  ".ToString.PadLeft(26, " "))

                    ' EndDoc sends the accumulated page to the printer. Until then nothing is
                    ' printed.
                    Receipt.EndDoc()
                End If
                Tabel = Nothing
            End Using
            ' Restores the original default printer without waiting for printui to finish.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", defaultPrinterName))

            Call CloseConn()
        Catch ex As Exception
            ' On any error the original default printer and the connection are still restored
            ' before the message is shown.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", defaultPrinterName))
            Call CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Saves a QR image of No_Faktur into the sale's foto column, then prints the QR label report
    ''' for that sale to the warranty printer.
    ''' </summary>
    Private Sub Cetak_QR_Baterai(ByVal No_Faktur As String)
        Dim CR As Object

        Try
            Call OpenConn()
            Dim Rnd_Picture As New Random
            Dim Str_Angka As String

            ' Suffix for a unique temp file name: a random 0 to 99998 followed by the time. For
            ' example, 123 at 9:05:07 gives "12390507", because "H" drops the hour's leading zero.
            Str_Angka = Rnd_Picture.Next(0, 99999) & Format(Now, "Hmmss")

            PQRCode.Image = Generate_QR_Grs(No_Faktur)
            Dim strpathQR = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, No_Faktur & Str_Angka & ".jpg")
            ' If a file with that name already exists, it is not overwritten, and the existing
            ' file's bytes are what get stored.
            If Not File.Exists(strpathQR) Then
                PQRCode.Image.Save(strpathQR, System.Drawing.Imaging.ImageFormat.Jpeg)
            End If

            FS = New IO.FileStream(strpathQR, FileMode.Open, FileAccess.Read)
            FileSize = FS.Length

            ' VB array bounds are inclusive, so an upper bound of FileSize - 1 makes room for
            ' exactly FileSize bytes.
            ReDim rawData(FileSize - 1)
            FS.Read(rawData, 0, FileSize)
            FS.Close()

            ' Clears foto first. The next command then writes the new bytes as a typed Image
            ' parameter rather than concatenated text.
            SQL = "update penjualan set foto = NULL "
            SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(No_Faktur, "'", "''") & "'"
            Execute(SQL, False)

            Cmd = New SqlClient.SqlCommand
            Cmd.Connection = Cn
            Cmd.CommandType = CommandType.Text
            Cmd.Parameters.Add("@foto", SqlDbType.Image).Value = rawData
            ' If() turns a Nothing company code or invoice number into an empty string, so the
            ' parameter always has a value.
            Cmd.Parameters.AddWithValue("@kode_perusahaan", If(KodePerusahaan, ""))
            Cmd.Parameters.AddWithValue("@no_faktur", If(No_Faktur, ""))

            SQL = "update penjualan set foto = @foto "
            SQL = SQL & "where kode_perusahaan = @kode_perusahaan and no_faktur = @no_faktur"
            Cmd.CommandText = SQL
            Cmd.ExecuteNonQuery()
            CR = New Object()

            SQL = "select * from penjualan "
            SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
            SQL = SQL & "no_faktur = '" & Replace(No_Faktur, "'", "''") & "'"
            Using CTable As DataSet = Binding(SQL, False)
                If CTable.Tables("MyTable").Rows.Count <> 0 Then
                    CR = New Penjualan_QRCode_Baterai
                    CR.SetDataSource(CTable)
                    CR.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    ' The report's filter is limited to this invoice's rows whose Barang.Garansi
                    ' is nonzero.
                    CR.RecordSelectionFormula = "{Penjualan.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Penjualan.No_faktur} = '" & SqlStr(No_Faktur) & "' and {Barang.Garansi} <> 0"

                    Dim defaultPrinterName As String
                    Dim objPrintDocument As New PrintDocument()

                    defaultPrinterName = objPrintDocument.DefaultPageSettings.PrinterSettings.PrinterName

                    ' An empty xPGaransi falls back to the system default printer, and that choice
                    ' is kept for later calls.
                    If xPGaransi = "" Then
                        xPGaransi = defaultPrinterName
                    End If

                    CR.PrintOptions.PrinterName = xPGaransi

                    Dim pd As New PrintDocument
                    pd.PrinterSettings.PrinterName = xPGaransi

                    ' Prints one uncollated copy of pages 1 through 2500, in effect the whole
                    ' report.
                    CR.PrintToPrinter(1, False, 1, 2500)
                    CR.Close()
                    CR.Dispose()
                End If
            End Using
            Call CloseConn()
        Catch ex As Exception
            Call CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the battery warranty invoice in Print_Form only if the invoice has at least one detail
    ''' row with kode_jenis 'BT'. Otherwise it does nothing apart from opening and closing the
    ''' connection.
    ''' </summary>
    Private Sub Cetak_Faktur_Garansi_Baterai()
        Call OpenConn()
        SQL = "select top 1 no_faktur from Penjualan_Details where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL = SQL & "no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' and kode_jenis = 'BT'"
        Using Data As DataSet = Binding(SQL, False)
            If Data.Tables("MyTable").Rows.Count <> 0 Then
                Dim Cr As New Penjualan_Faktur_Garansi_Baterai
                With Print_Form
                    Cr.SetDataSource(Data)
                    Cr.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    CRSF = "{Penjualan_Details.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Penjualan_Details.No_faktur} = '" & SqlStr(TxtNoFaktur.Text) & "'"
                    CRSF = CRSF & "and {Penjualan_Details.Kode_Jenis} = 'BT'"
                    Cr.RecordSelectionFormula = CRSF
                    Cr.SummaryInfo.ReportTitle = ""
                    ' The suffix is appended only once, so repeated previews do not keep
                    ' lengthening the window title.
                    If Not .Text.EndsWith(" | Garansi Baterai") Then .Text = .Text & " | Garansi Baterai"
                    .CrystalReportViewer1.ReportSource = Cr
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using
        Call CloseConn()
    End Sub
#End Region
#Region "Set Printer"
    ''' <summary>
    ''' Switches the system default printer through WScript.Network. Returns True only when the new
    ''' name is a valid printer. Otherwise, or on any error, it puts back the previous default and
    ''' returns False.
    ''' </summary>
    Public Function SetPrinter(ByVal strPrinterName As String) As Boolean
        Dim strOldPrinter As String = ""
        Dim locPrintDocument As New System.Drawing.Printing.PrintDocument
        ' The current default is read before any change, so every failure path can restore it.
        strOldPrinter = locPrintDocument.PrinterSettings.PrinterName

        Dim lobjPrinter As Object = CreateObject("WScript.Network")
        Try

            lobjPrinter.SetDefaultPrinter(strPrinterName)
            locPrintDocument.PrinterSettings.PrinterName = strPrinterName
            ' IsValid checks that the named printer exists. A bad name otherwise would still have
            ' been set as default above.
            If locPrintDocument.PrinterSettings.IsValid = True Then
                Return True
            Else
                lobjPrinter.SetDefaultPrinter(strOldPrinter)
                Return False
            End If
        Catch ex As Exception
            lobjPrinter.SetDefaultPrinter(strOldPrinter)
            Return False
        Finally
            lobjPrinter = Nothing
            locPrintDocument = Nothing
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Enter moves focus to TxtCharge. Every key except digits and Backspace, Enter included, is
    ''' then cancelled by setting KeyChar to Nothing.
    ''' </summary>
    Private Sub TxtCBJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCBJlh.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtCharge.Focus()
        End If
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = ControlChars.Back) Then
            e.KeyChar = Nothing
        End If
    End Sub
End Class
