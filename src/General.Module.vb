' Prints warranty-claim receipts and claim history to a thermal printer, keeps reprint counters
' for service invoices and warranty claims, prints a stored base64 photo on A4, and turns number
' text into values. The two printing subs make xPThermal the Windows default printer, load rows
' through BindingTrans, write lines with a VB6.Printer, then make the original default printer the
' default again. CekCetakUlang* read a reprint count, and UpdateCetakUlang* raise it and log the
' reprint, both reading OtoID and OtoNoFak, which must be set before the call. CetakFoto hands its
' image to PrintFotoPage through the shared _imgToPrint, set before printing and disposed after.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

Partial Module General_Module

    ''' <summary>
    ''' Each document type has an odd code and its journal the next even code, e.g. Faktur_Penjualan
    ''' = 3 pairs with Jurnal_Faktur_Penjualan = 4.
    ''' </summary>
    Public Enum Priviledges As Byte
        Faktur_Pembelian = 1
        Jurnal_Faktur_Pembelian = 2
        Faktur_Penjualan = 3
        Jurnal_Faktur_Penjualan = 4
        Faktur_Retur_Pembelian = 5
        Jurnal_Faktur_Retur_Pembelian = 6
        Faktur_Retur_Penjualan = 7
        Jurnal_Faktur_Retur_Penjualan = 8
        Kwitansi_Pembelian = 9
        Jurnal_Kwitansi_Pembelian = 10
        Kwitansi_Penjualan = 11
        Jurnal_Kwitansi_Penjualan = 12
    End Enum

    ''' <summary>
    ''' Byte codes for cash in/out, bank in/out, and a general journal (5).
    ''' </summary>
    Public Enum JenisJurnal As Byte
        Kas_Masuk = 1
        Kas_Keluar = 2
        Bank_Masuk = 3
        Bank_Keluar = 4
        Jurnal = 5
    End Enum
    'EDIT 080322
    Public Sub Cetak_Pemakaian_Alat_Garansi(Nomor_Faktur As String)
        Dim myprinter As New Printing.PrintDocument
        Dim x As String
        ' The current default printer name is kept in x so both the success and error paths can
        ' make it the default again.
        x = myprinter.DefaultPageSettings.PrinterSettings.PrinterName 'menampilkan nama printer default
        ' An empty xPThermal falls back to the current default, so the switch below changes
        ' nothing.
        If xPThermal = "" Then
            xPThermal = x
        End If
        ' printui /y makes the named printer the Windows default; VB6.Printer prints to the
        ' default, so this must run before any output.
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.MinimizedFocus)

        Try
            OpenConn()
            'bikin query dan bind isi query ke dataset
            SQL = "select c.alamat,c.telepon,c.whatsapp,c.instagram,c.kepala_cabang,a.tanggal,a.no_klaim_garansi,d.nama,a.kode_customer,a.no_faktur,"
            SQL = SQL & "a.kode_teknisi,d.alamat,d.hp,b.kode_stock_owner,b.kode_jenis,b.kode_merk,b.kode_barang,b.jumlah,b.harga,a.userid, "
            SQL = SQL & "isnull(a.cetak_ulang,0) as cetak_ulang,isnull(a.userid_cu,'') as userid_cu,a.tgl_cu "
            SQL = SQL & "from service_jam_klaim_garansi as a inner join service_jam_klaim_barang as b on a.kode_perusahaan = b.kode_perusahaan and a.no_klaim_garansi = b.no_klaim_garansi "
            SQL = SQL & "inner join stock_owner as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_stock_owner = c.kode_stock_owner "
            SQL = SQL & "inner join customers as d on a.kode_perusahaan = d.kode_perusahaan and a.kode_kategori = d.kode_kategori and a.kode_customer = d.kode_customer "
            ' One row per claimed item; header, branch (stock_owner) and customer columns repeat
            ' on every row, so header fields are read from row 0.
            SQL = SQL & "where a.kode_perusahaan = '" & EscapeSqlText(KodePerusahaan) & "' and a.no_klaim_garansi = '" & EscapeSqlText(Nomor_Faktur) & "'"
            Using ds As DataSet = BindingTrans(SQL, False)
                'Simpan isi dataset ke dalam Datatable
                Dim Tabel As DataTable = ds.Tables("MyTable")
                'jika didalam datatable ada value
                Dim objPrinter As New VB6.Printer
                Dim A As Integer
                Dim PadCenter As String
                Dim PadLine As String
                Dim LebarKertas As Integer
                Dim Qty As Integer
                Dim total As Double

                Dim objPrinterX As New VB6.Printer
                ' With no rows nothing is printed and EndDoc is skipped, but the original default
                ' printer is still restored.
                If Tabel.Rows.Count <> 0 Then
                    objPrinter.Font = New Font("Courier New", 8, FontStyle.Bold)
                    objPrinter.Print(NamaPerusahaan)
                    objPrinter.Print(Tabel.Rows(0).Item("alamat"))
                    objPrinter.Print("")
                    objPrinter.Print("KLAIM SPAREPART")
                    objPrinter.Print("")
                    objPrinter.Font = New Font("Courier New", 8, FontStyle.Bold)
                    objPrinter.Print("No.Klaim Garansi  : " & Tabel.Rows(0).Item("no_klaim_garansi"))
                    objPrinter.Print("Tgl Klaim         : " & Format(Tabel.Rows(0).Item("tanggal"), "dd/MM/yyyy"))
                    objPrinter.Print("No.Faktur Service : " & Tabel.Rows(0).Item("no_faktur"))
                    objPrinter.Print("Nama Customer     : " & Tabel.Rows(0).Item("nama"))
                    objPrinter.Print("Nomor HP          : " & Tabel.Rows(0).Item("hp"))
                    objPrinter.Print("------------------------------------------")

                    Qty = 0
                    total = 0
                    For A = 0 To Tabel.Rows.Count - 1
                        objPrinter.Print(Tabel.Rows(A).Item("kode_jenis") & " - " & Tabel.Rows(A).Item("kode_merk"))
                        objPrinter.Print(Tabel.Rows(A).Item("kode_barang"))
                        ' For jumlah 2 and harga 15000 this prints 2 padded to 3, " x ", 15,000
                        ' padded to 10, " = ", 30,000 padded to 10, using the current culture's
                        ' group separator.
                        objPrinter.Print(Format(Tabel.Rows(A).Item("jumlah"), "N0").PadLeft(3) & " x " & Format(Tabel.Rows(A).Item("harga"), "N0").PadLeft(10) & " = " & Format(Tabel.Rows(A).Item("jumlah") * Tabel.Rows(A).Item("harga"), "N0").PadLeft(10))
                        ' Quantity and line totals (jumlah × harga) accumulate for the footer.
                        Qty = Qty + Tabel.Rows(A).Item("jumlah")
                        total = total + (Tabel.Rows(A).Item("jumlah") * Tabel.Rows(A).Item("harga"))
                    Next
                    objPrinter.Print("------------------------------------------")
                    objPrinter.Print("Total Qty        : " & Format(Qty, "N0"))
                    objPrinter.Print("Grand Total      : Rp." & Format(total, "N0"))
                    objPrinter.Print("------------------------------------------")
                    objPrinter.Print("")
                    objPrinter.Print("Tanggal Cetak : " & Format(Now.Date, "dd MMMM yyyy"))
                    ' A nonzero cetak_ulang marks a reprint: the count, the current UserID, the
                    ' authorizer userid_cu with tgl_cu, and a blank for a signature are added.
                    If Tabel.Rows(0).Item("cetak_ulang") <> "0" Then
                        objPrinter.Print("Reprint[" & Tabel.Rows(0).Item("cetak_ulang") & "] oleh:" & UserID)
                        objPrinter.Print("Otorisasi:" & Tabel.Rows(0).Item("userid_cu") & "-" & Format(Tabel.Rows(0).Item("tgl_cu"), "dd/MM/yy HH:mm:ss") & "(______)")
                        objPrinter.Print("")
                    End If
                    objPrinter.Print("Kasir".PadRight(15) & " " & "Teknisi".PadRight(15))
                    objPrinter.Print("")
                    objPrinter.Print("")
                    objPrinter.Print("")
                    ' Left cuts each name to 15 characters and PadRight fills to 15, so both stay
                    ' under their 15-wide headers.
                    objPrinter.Print(Microsoft.VisualBasic.Left(UserID, 15).PadRight(15) & " " & Microsoft.VisualBasic.Left(Tabel.Rows(0).Item("kode_teknisi"), 15).PadRight(15))

                    LebarKertas = 42
                    A = 0
                    PadCenter = "| Merchant Copy |"
                    PadLine = "================="
                    LebarKertas = 30
                    ' With width 30 and the 17-character banner, A = (30 - 17) \ 2 = 6, so banner
                    ' and rule shift six spaces right; a banner at least as wide as 30 gives A ≤ 0
                    ' and no padding.
                    A = (LebarKertas - PadCenter.Length) \ 2

                    If A > 0 Then
                        PadCenter = PadCenter.PadLeft(PadCenter.Length + A, " ")
                        PadLine = PadLine.PadLeft(PadLine.Length + A, " ")
                    End If

                    objPrinter.Print("")
                    ' The banner prints at 12 pt, then the font returns to 8 pt.
                    objPrinter.Font = New Font("Courier New", 12, FontStyle.Bold)
                    objPrinter.Print(PadLine)
                    objPrinter.Print(PadCenter)
                    objPrinter.Print(PadLine)
                    objPrinter.Font = New Font("Courier New", 8, FontStyle.Bold)
                    objPrinter.Print("")
                    ' EndDoc sends the buffered page to the printer.
                    objPrinter.EndDoc()

                End If
                Tabel = Nothing
            End Using
            ' Restores the original default printer after a successful print.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", x), AppWinStyle.MinimizedFocus)
            CloseConn()
        Catch ex As Exception
            ' The failure path also restores the default printer and closes the connection before
            ' reporting the error.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", x), AppWinStyle.MinimizedFocus)
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints every warranty claim number and date recorded against one service invoice, using the
    ''' same printer switch and restore as the claim receipt.
    ''' </summary>
    Public Sub Cetak_Histori_Klaim(Nomor_Faktur As String)
        Dim myprinter As New Printing.PrintDocument
        Dim x As String
        x = myprinter.DefaultPageSettings.PrinterSettings.PrinterName 'menampilkan nama printer default
        If xPThermal = "" Then
            xPThermal = x
        End If
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.MinimizedFocus)

        Try
            OpenConn()
            'bikin query dan bind isi query ke dataset
            SQL = "select no_klaim_garansi,tanggal from service_jam_klaim_garansi "
            ' Filters by no_faktur (the service invoice), not by claim number.
            SQL = SQL & "where kode_perusahaan = '" & EscapeSqlText(KodePerusahaan) & "' and no_faktur = '" & EscapeSqlText(Nomor_Faktur) & "'"
            Using ds As DataSet = BindingTrans(SQL, False)
                'Simpan isi dataset ke dalam Datatable
                Dim Tabel As DataTable = ds.Tables("MyTable")
                'jika didalam datatable ada value
                Dim objPrinter As New VB6.Printer
                Dim A As Integer

                Dim objPrinterX As New VB6.Printer
                If Tabel.Rows.Count <> 0 Then
                    objPrinter.Font = New Font("Courier New", 10, FontStyle.Bold)
                    objPrinter.Print("Histori Klaim Garansi")
                    objPrinter.Print("")
                    objPrinter.Font = New Font("Courier New", 8, FontStyle.Bold)


                    For A = 0 To Tabel.Rows.Count - 1
                        ' dd-MMM-yyyy gives day, abbreviated month name and year.
                        objPrinter.Print(Tabel.Rows(A).Item("no_klaim_garansi") & " - " & Format(Tabel.Rows(A).Item("tanggal"), "dd-MMM-yyyy"))
                    Next

                    objPrinter.EndDoc()

                End If
                Tabel = Nothing
            End Using
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", x), AppWinStyle.MinimizedFocus)
            CloseConn()
        Catch ex As Exception
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", x), AppWinStyle.MinimizedFocus)
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the reprint count of a service invoice; a missing invoice and a never-reprinted one
    ''' both give 0 because isnull maps null to 0.
    ''' </summary>
    Public Function CekCetakUlang(Nomor_Faktur As String) As Integer
        OpenConn()
        'Bikin Query Baca Data
        SQL = "Select isnull(cetak_ulang,0) as Jumlah from service_jam "
        SQL = SQL & "Where kode_perusahaan = '" & EscapeSqlText(KodePerusahaan) & "' and no_faktur = '" & EscapeSqlText(Nomor_Faktur) & "'"
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                CekCetakUlang = dr("jumlah")
            Else
                CekCetakUlang = 0
            End If
        End Using
    End Function
    'EDIT 110424
    Public Function CekCetakUlangKlaimGaransi(Nomor_Faktur As String) As Integer
        ' Same as CekCetakUlang but keyed by no_klaim_garansi in the warranty-claim table.
        OpenConn()
        'Bikin Query Baca Data
        SQL = "Select isnull(cetak_ulang,0) as Jumlah from service_jam_klaim_garansi "
        SQL = SQL & "Where kode_perusahaan = '" & EscapeSqlText(KodePerusahaan) & "' and no_klaim_garansi = '" & EscapeSqlText(Nomor_Faktur) & "'"
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                CekCetakUlangKlaimGaransi = dr("jumlah")
            Else
                CekCetakUlangKlaimGaransi = 0
            End If
        End Using
    End Function

    'Update Cetak Ulang
    Public Sub UpdateCetakUlang()
        ' Requires OtoID (authorizer) and OtoNoFak (invoice number) to be set; raises the counter,
        ' stamps the uppercased, trimmed authorizer and a time one hour before server time.
        OpenConn()
        SQL = "Update Service_Jam Set cetak_ulang = isnull(cetak_ulang,0) + 1, userid_cu = '" & EscapeSqlText(OtoID.Trim.ToUpper) & "', "
        SQL = SQL & "tgl_cu = dateadd(hh,-1,getdate()) "
        SQL = SQL & "Where kode_perusahaan = '" & EscapeSqlText(KodePerusahaan) & "' and no_faktur = '" & EscapeSqlText(OtoNoFak) & "'"
        Execute(SQL, False)

        ' A row is added to Service_Jam_CU for each reprint, alongside the counter update.
        SQL = "Insert Into Service_Jam_CU (kode_perusahaan,no_faktur,userid,tanggal) "
        SQL = SQL & "values('" & EscapeSqlText(KodePerusahaan) & "','" & EscapeSqlText(OtoNoFak) & "','" & EscapeSqlText(OtoID.Trim.ToUpper) & "',dateadd(hh,-1,getdate()))"
        Execute(SQL, False)
        CloseConn()
    End Sub
    'EDIT 110424
    Public Sub UpdateCetakUlangGaransi()
        ' Same as UpdateCetakUlang for a warranty claim, matching OtoNoFak against
        ' no_klaim_garansi.
        OpenConn()
        SQL = "Update service_jam_klaim_garansi Set cetak_ulang = isnull(cetak_ulang,0) + 1, userid_cu = '" & EscapeSqlText(OtoID.Trim.ToUpper) & "', "
        SQL = SQL & "tgl_cu = dateadd(hh,-1,getdate()) "
        SQL = SQL & "Where kode_perusahaan = '" & EscapeSqlText(KodePerusahaan) & "' and no_klaim_garansi = '" & EscapeSqlText(OtoNoFak) & "'"
        Execute(SQL, False)

        ' The log row goes to Service_Jam_CU with the claim number stored in its no_faktur column.
        SQL = "Insert Into Service_Jam_CU (kode_perusahaan,no_faktur,userid,tanggal) "
        SQL = SQL & "values('" & EscapeSqlText(KodePerusahaan) & "','" & EscapeSqlText(OtoNoFak) & "','" & EscapeSqlText(OtoID.Trim.ToUpper) & "',dateadd(hh,-1,getdate()))"
        Execute(SQL, False)
        CloseConn()
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value stays inside a quoted SQL literal, e.g. a'b becomes a''b;
    ''' Nothing becomes an empty string.
    ''' </summary>
    Private Function EscapeSqlText(ByVal nilai As String) As String
        Return If(nilai, "").Replace("'", "''")
    End Function

    Public Function FormatHitung(ByVal nilai As String) As Double
        ' Blank or whitespace-only input yields 0.
        If Trim(nilai) = "" Then
            Return 0
        End If
        nilai = Trim(nilai)
        Dim hasil As Double

        ' And binds tighter than Or, so this means exactly one kind of separator is present; then
        ' all separators are removed, so "1.500" gives 1500 and "1,5" gives 15.
        If nilai.Contains(".") And Not nilai.Contains(",") Or nilai.Contains(",") And Not nilai.Contains(".") Then
            nilai = nilai.Replace(".", "").Replace(",", "")

            If Double.TryParse(nilai, hasil) Then
                Return hasil
            End If
        End If

        ' Text with both separators or neither is tried with invariant rules first, e.g. "1,234.5"
        ' gives 1234.5.
        If Double.TryParse(nilai, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, hasil) Then
            Return hasil
        End If
        ' Text the invariant culture rejects is retried with id-ID rules, where the dot groups
        ' digits and the comma marks decimals.
        If Double.TryParse(nilai, Globalization.NumberStyles.Any, Globalization.CultureInfo.GetCultureInfo("id-ID"), hasil) Then
            Return hasil
        End If

        ' Anything no rule can parse gives 0.
        Return 0

    End Function

    ''' <summary>
    ''' Reads the base64 foto column of the row whose id matches idHeader in table namaTabel,
    ''' decodes it and prints it on one A4 page.
    ''' </summary>
    Public Sub CetakFoto(idHeader As String, namaTabel As String)
        Dim fotoBase64 As String = ""

        ' A read error is swallowed, so fotoBase64 stays empty and nothing prints; the connection
        ' is closed either way.
        Try
            OpenConn()

            Dim query As String = "SELECT foto FROM " & namaTabel & " WHERE id = '" & EscapeSqlText(idHeader) & "'"
            Using dr As SqlDataReader = Open(query, False)
                If dr.Read AndAlso Not IsDBNull(dr("foto")) Then
                    fotoBase64 = dr("foto").ToString()
                End If
            End Using
        Catch ex As Exception
        Finally
            CloseConn()
        End Try

        If fotoBase64 <> "" Then
            Dim ms As IO.MemoryStream = Nothing
            Try
                Dim imageBytes() As Byte = Convert.FromBase64String(fotoBase64)
                ms = New IO.MemoryStream(imageBytes)
                ' The image goes into the shared _imgToPrint for PrintFotoPage; an image from
                ' Image.FromStream needs its stream open, so ms is closed only after the image is
                ' disposed.
                _imgToPrint = Image.FromStream(ms)
                Dim pd As New Printing.PrintDocument
                ' Sizes are in hundredths of an inch: 827 × 1169 is A4 and each margin is 0.39
                ' inch.
                pd.DefaultPageSettings.PaperSize = New Printing.PaperSize("A4", 827, 1169)
                pd.DefaultPageSettings.Margins = New Printing.Margins(39, 39, 39, 39)
                AddHandler pd.PrintPage, AddressOf PrintFotoPage

                ' Print raises PrintPage before it returns, so the image is disposed only after
                ' drawing.
                pd.Print()
            Catch ex As Exception
                MessageBox.Show("Gagal mencetak foto: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Disposing the image before the stream keeps the order Image.FromStream needs.
                If _imgToPrint IsNot Nothing Then
                    _imgToPrint.Dispose()
                    _imgToPrint = Nothing
                End If
                If ms IsNot Nothing Then
                    ms.Close()
                    ms.Dispose()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Scales the image to fit half the margin box in width and height, keeping its aspect ratio,
    ''' anchored at the top-left margin.
    ''' </summary>
    Private Sub PrintFotoPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        If _imgToPrint IsNot Nothing Then
            'printing ukuran kertas A4
            Dim maxW As Integer = e.MarginBounds.Width \ 2
            ' With CetakFoto's A4 size and margins the margin box is 749 × 1091, so maxW = 374 and
            ' maxH = 545.
            Dim maxH As Integer = e.MarginBounds.Height \ 2

            Dim drawW As Integer
            Dim drawH As Integer

            If _imgToPrint.Width > _imgToPrint.Height Then 'Landscape
                drawW = maxW
                ' The division yields a Double, rounded on assignment: a 4000 × 3000 image gives
                ' drawW 374, drawH 280, within maxH.
                drawH = (drawW / _imgToPrint.Width) * _imgToPrint.Height
                If drawH > maxH Then
                    drawH = maxH
                    drawW = (drawH / _imgToPrint.Height) * _imgToPrint.Width
                End If
            Else 'Portrait
                drawH = maxH
                ' Square images take this branch; a 3000 × 4000 image gives drawH 545, drawW 409,
                ' which exceeds 374 and is clamped to 374 × 499.
                drawW = (drawH / _imgToPrint.Height) * _imgToPrint.Width
                If drawW > maxW Then
                    drawW = maxW
                    drawH = (drawW / _imgToPrint.Width) * _imgToPrint.Height
                End If
            End If

            e.Graphics.DrawImage(_imgToPrint, New Rectangle(e.MarginBounds.X, e.MarginBounds.Y, drawW, drawH))
        End If
    End Sub

    'EDIT 240924 MEMBUAT NUMBER
    Public Function NUM(ByVal x As String) As String
        ' Nothing or blank input gives "0".
        If x Is Nothing OrElse x.Trim() = "" Then Return "0"
        Dim d As Double = 0
        ' Text that parses under the current culture is returned with a dot decimal and no
        ' grouping.
        If Double.TryParse(x.Trim(), System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.CurrentCulture, d) Then
            Return d.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        ' Fallback treats dots as grouping and commas as the decimal mark: "1.234,5" becomes
        ' "1234.5".
        Dim s As String = Replace(Replace(x.Trim(), ".", ""), ",", ".")
        ' The TryParse result is not checked; on failure d is 0, so unparseable text returns "0".
        Double.TryParse(s, System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, d)
        Return d.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
End Module
