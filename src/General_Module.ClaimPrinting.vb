' Prints warranty-claim receipts and claim histories through the VB6-compatible Printer object,
' keeps reprint counters and their log, turns number strings with mixed separators into values,
' prints a stored damage photo, and checks and claims vouchers. The two receipt routines make the
' thermal printer (xPThermal) the Windows default, print, then restore the earlier default on both
' the success and the error path. Queries are built in the shared SQL field, filtered by
' KodePerusahaan, and run between OpenConn and CloseConn. The reprint update routines read OtoID
' and OtoNoFak, so those must be set before they are called. CetakFoto and its page handler share
' the _imgToPrint field.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Drawing.Printing
Imports System.IO


Imports System.Security.Cryptography


Partial Module General_Module

    ''' <summary>
    ''' Holds the decoded photo only while CetakFoto prints it, so PrintFotoPage can draw it.
    ''' CetakFoto disposes it and sets it back to Nothing in its Finally block.
    ''' </summary>
    Private _imgToPrint As Image

    ''' <summary>
    ''' Prints one claim receipt; the argument is matched against no_klaim_garansi, not an invoice
    ''' number.
    ''' </summary>
    Public Sub Cetak_Pemakaian_Alat_Garansi(ByVal Nomor_Faktur As String)
        Dim defaultPrinter As String
        Dim defaultPrintDoc As New Printing.PrintDocument
        ' Saves the current default printer so it can be restored. If no thermal printer is
        ' configured, that printer is used, and the switch below changes nothing.
        defaultPrinter = defaultPrintDoc.DefaultPageSettings.PrinterSettings.PrinterName
        If xPThermal = "" Then xPThermal = defaultPrinter
        ' printui /y /n makes the named printer the Windows default, so the Printer objects below,
        ' created without a printer name, target it.
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.MinimizedFocus)
        Try
            OpenConn()

            ' The joins return one row per claimed item, and every row repeats the header, branch
            ' and customer columns, so header fields are read from row 0.
            SQL = "select c.alamat,c.telepon,c.whatsapp,c.instagram,c.kepala_cabang,a.tanggal,a.no_klaim_garansi,d.nama,a.kode_customer,a.no_faktur,"
            SQL = SQL & "a.kode_teknisi,d.alamat,d.hp,b.kode_stock_owner,b.kode_jenis,b.kode_merk,b.kode_barang,b.jumlah,b.harga,a.userid, "
            ' isnull gives a never-reprinted claim a counter of 0 and an empty authorizer.
            SQL = SQL & "isnull(a.cetak_ulang,0) as cetak_ulang,isnull(a.userid_cu,'') as userid_cu,a.tgl_cu "
            SQL = SQL & "from service_jam_klaim_garansi as a inner join service_jam_klaim_barang as b on a.kode_perusahaan = b.kode_perusahaan and a.no_klaim_garansi = b.no_klaim_garansi "
            SQL = SQL & "inner join stock_owner as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_stock_owner = c.kode_stock_owner "
            SQL = SQL & "inner join customers as d on a.kode_perusahaan = d.kode_perusahaan and a.kode_kategori = d.kode_kategori and a.kode_customer = d.kode_customer "
            ' Doubling single quotes keeps both values inside their SQL string literals.
            SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.no_klaim_garansi = '" & Replace(Nomor_Faktur, "'", "''") & "'"

            Using DS As DataSet = BindingTrans(SQL, False)
                Dim DT As DataTable = DS.Tables("MyTable")

                Dim Printer As Printer
                Printer = New Printer
                Printer = New Printer

                ' An unknown claim prints nothing and never calls EndDoc, but the default printer
                ' is still restored below.
                If DT.Rows.Count <> 0 Then

                    Printer.Font = New Font("Courier New", 8, FontStyle.Bold)
                    Printer.Print(NamaPerusahaan)
                    ' The select has two alamat columns. The data table keeps the first name for
                    ' the stock_owner column, so the branch address is printed here.
                    Printer.Print(DT.Rows(0).Item("alamat"))
                    Printer.Print("")

                    Printer.Print("KLAIM SPAREPART")

                    Printer.Print("")
                    Printer.Font = New Font("Courier New", 8, FontStyle.Bold)
                    Printer.Print("No.Klaim Garansi  : " & DT.Rows(0).Item("no_klaim_garansi"))
                    Printer.Print("Tgl Klaim         : " & Format(DT.Rows(0).Item("tanggal"), "dd/MM/yyyy"))
                    Printer.Print("No.Faktur Service : " & DT.Rows(0).Item("no_faktur"))
                    Printer.Print("Nama Customer     : " & DT.Rows(0).Item("nama"))
                    Printer.Print("Nomor HP          : " & DT.Rows(0).Item("hp"))
                    Printer.Print("------------------------------------------")

                    ' Totals are summed over every item row while the lines are printed.
                    Dim xTotalitem As Integer = 0
                    Dim xSubTotal As Double = 0
                    For a As Integer = 0 To DT.Rows.Count - 1
                        Printer.Print(DT.Rows(a).Item("kode_jenis") & " - " & DT.Rows(a).Item("kode_merk"))
                        Printer.Print(DT.Rows(a).Item("kode_barang"))
                        ' Quantity is padded to 3 characters and price and line total to 10 each,
                        ' with the current culture's group separator. For jumlah 2 and harga 15000
                        ' the line is "  2 x     15,000 =     30,000" when the separator is a
                        ' comma.
                        Printer.Print(Format(DT.Rows(a).Item("jumlah"), "N0").PadLeft(3) & " x " & Format(DT.Rows(a).Item("harga"), "N0").PadLeft(10) & " = " & Format(DT.Rows(a).Item("jumlah") * DT.Rows(a).Item("harga"), "N0").PadLeft(10))
                        xTotalitem += DT.Rows(a).Item("jumlah")
                        xSubTotal += DT.Rows(a).Item("jumlah") * DT.Rows(a).Item("harga")
                    Next

                    Printer.Print("------------------------------------------")
                    Printer.Print("Total Qty        : " & Format(xTotalitem, "N0"))
                    Printer.Print("Grand Total      : Rp." & Format(xSubTotal, "N0"))
                    Printer.Print("------------------------------------------")
                    Printer.Print("")
                    Printer.Print("Tanggal Cetak : " & Format(Now.Date, "dd MMMM yyyy"))
                    ' The reprint block prints only when the stored counter is nonzero. It names
                    ' the current UserID as the reprinter and the stored authorizer with that
                    ' authorizer's timestamp.
                    If Not DT.Rows(0).Item("cetak_ulang") = "0" Then
                        Printer.Print("Reprint[" & DT.Rows(0).Item("cetak_ulang") & "] oleh:" & UserID)
                        Printer.Print("Otorisasi:" & DT.Rows(0).Item("userid_cu") & "-" & Format(DT.Rows(0).Item("tgl_cu"), "dd/MM/yy HH:mm:ss") & "(______)")
                        Printer.Print("")
                    End If
                    Printer.Print("Kasir".PadRight(15) & " " & "Teknisi".PadRight(15))
                    Printer.Print("")
                    Printer.Print("")
                    Printer.Print("")

                    ' Both names are cut to 15 characters and padded to 15, so they line up under
                    ' the 15-wide "Kasir" and "Teknisi" headings.
                    Printer.Print(Left(UserID, 15).PadRight(15) & " " & Left(DT.Rows(0).Item("kode_teknisi"), 15).PadRight(15))

                    Dim UkuranKertas As Integer = 42
                    Dim MarginAtas As Integer = 0
                    Dim xTitle1 As String = "| Merchant Copy |"
                    Dim xBotJudul As String = "================="

                    Dim xMaxChar As Integer = 30

                    ' Centres the banner within 30 characters. The title and the rule are each 17
                    ' characters, so (30 - 17) \ 2 = 6 spaces go before both.
                    Dim AwalSpasi As Integer = (xMaxChar - xTitle1.Length) \ 2

                    If AwalSpasi > 0 Then
                        xTitle1 = xTitle1.PadLeft(xTitle1.Length + AwalSpasi, " ")
                        xBotJudul = xBotJudul.PadLeft(xBotJudul.Length + AwalSpasi, " ")
                    End If
                    Printer.Print("")
                    ' The banner prints at 12 points, and the font then returns to 8 for the
                    ' trailing blank line.
                    Printer.Font = New Font("Courier New", 12, FontStyle.Bold)
                    Printer.Print(xBotJudul)
                    Printer.Print(xTitle1)
                    Printer.Print(xBotJudul)
                    Printer.Font = New Font("Courier New", 8, FontStyle.Bold)
                    Printer.Print("")

                    ' EndDoc sends the finished page to the printer.
                    Printer.EndDoc()
                End If
            End Using

            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", defaultPrinter), AppWinStyle.MinimizedFocus)
            CloseConn()

        Catch ex As Exception
            ' On any failure the default printer is restored, the connection is closed and the
            ' message is shown. The exception is not passed to the caller.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", defaultPrinter), AppWinStyle.MinimizedFocus)
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lists every claim recorded against a service invoice (matched on no_faktur), one line per
    ''' claim with its number and date. It uses the same default-printer switch and restore as the
    ''' claim receipt.
    ''' </summary>
    Public Sub Cetak_Histori_Klaim(ByVal Nomor_Faktur As String)
        Dim defaultPrinter As String
        Dim defaultPrintDoc As New Printing.PrintDocument
        defaultPrinter = defaultPrintDoc.DefaultPageSettings.PrinterSettings.PrinterName
        If xPThermal = "" Then xPThermal = defaultPrinter
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.MinimizedFocus)
        Try
            OpenConn()

            SQL = "select no_klaim_garansi,tanggal from service_jam_klaim_garansi "
            SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"

            Using DS As DataSet = BindingTrans(SQL, False)
                Dim DT As DataTable = DS.Tables("MyTable")

                Dim Printer As Printer
                Printer = New Printer
                Printer = New Printer

                If DT.Rows.Count <> 0 Then
                    Printer.Font = New Font("Courier New", 10, FontStyle.Bold)
                    Printer.Print("Histori Klaim Garansi")
                    Printer.Print("")
                    Printer.Font = New Font("Courier New", 8, FontStyle.Bold)
                    For ab As Integer = 0 To DT.Rows.Count - 1
                        Printer.Print(DT.Rows(ab).Item("no_klaim_garansi") & " - " & Format(DT.Rows(ab).Item("tanggal"), "dd-MMM-yyyy"))
                    Next
                    Printer.EndDoc()
                End If
            End Using

            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", defaultPrinter), AppWinStyle.MinimizedFocus)
            CloseConn()

        Catch ex As Exception
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", defaultPrinter), AppWinStyle.MinimizedFocus)
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the reprint counter of a service invoice. It returns 0 when the invoice is not found
    ''' or the counter is NULL.
    ''' </summary>
    Public Function CekCetakUlang(ByVal Nomor_Faktur As String) As Integer
        OpenConn()
        SQL = "Select isnull(cetak_ulang,0) as Jumlah from service_jam "
        SQL = SQL & "Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                ' The reader value is an Object and is converted to Integer on return.
                Return dr.Item("jumlah")
            Else
                Return 0
            End If
        End Using
    End Function

    ''' <summary>
    ''' Same lookup as CekCetakUlang, but against the claim header keyed by no_klaim_garansi.
    ''' </summary>
    Public Function CekCetakUlangKlaimGaransi(ByVal Nomor_Faktur As String) As Integer
        OpenConn()
        SQL = "Select isnull(cetak_ulang,0) as Jumlah from service_jam_klaim_garansi "
        SQL = SQL & "Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_klaim_garansi = '" & Replace(Nomor_Faktur, "'", "''") & "'"
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                Return dr.Item("jumlah")
            Else
                Return 0
            End If
        End Using
    End Function

    ''' <summary>
    ''' Records one authorized reprint of the invoice in OtoNoFak. It increments the counter, stamps
    ''' OtoID (trimmed and upper-cased) with a time, then appends a row to the Service_Jam_CU log.
    ''' Both timestamps are the server's getdate() moved back one hour.
    ''' </summary>
    Public Sub UpdateCetakUlang()
        OpenConn()
        SQL = "Update Service_Jam Set cetak_ulang = isnull(cetak_ulang,0) + 1, userid_cu = '" & Replace(OtoID.Trim.ToUpper, "'", "''") & "', "
        SQL = SQL & "tgl_cu = dateadd(hh,-1,getdate()) "
        SQL = SQL & "Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(OtoNoFak, "'", "''") & "'"
        Execute(SQL, False)

        SQL = "Insert Into Service_Jam_CU (kode_perusahaan,no_faktur,userid,tanggal) "
        SQL = SQL & "values('" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(OtoNoFak, "'", "''") & "','" & Replace(OtoID.Trim.ToUpper, "'", "''") & "',dateadd(hh,-1,getdate()))"
        Execute(SQL, False)
        CloseConn()
    End Sub

    ''' <summary>
    ''' Claim-header version of UpdateCetakUlang. Its log row goes into the same Service_Jam_CU
    ''' table, with the claim number stored in the no_faktur column.
    ''' </summary>
    Public Sub UpdateCetakUlangGaransi()
        OpenConn()
        SQL = "Update service_jam_klaim_garansi Set cetak_ulang = isnull(cetak_ulang,0) + 1, userid_cu = '" & Replace(OtoID.Trim.ToUpper, "'", "''") & "', "
        SQL = SQL & "tgl_cu = dateadd(hh,-1,getdate()) "
        SQL = SQL & "Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_klaim_garansi = '" & Replace(OtoNoFak, "'", "''") & "'"
        Execute(SQL, False)

        SQL = "Insert Into Service_Jam_CU (kode_perusahaan,no_faktur,userid,tanggal) "
        SQL = SQL & "values('" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(OtoNoFak, "'", "''") & "','" & Replace(OtoID.Trim.ToUpper, "'", "''") & "',dateadd(hh,-1,getdate()))"
        Execute(SQL, False)
        CloseConn()
    End Sub

    ''' <summary>
    ''' Converts a typed amount to a number, or 0 when it is blank or unparsable. A value with only
    ''' dots or only commas has them all stripped, so "1.500" and "1,500" both give 1500. When both
    ''' marks appear, the invariant culture (comma groups, dot decimal) is tried first, then id-ID
    ''' (dot groups, comma decimal); "1,234.56" therefore gives 1234.56.
    ''' </summary>
    Public Function FormatHitung(ByVal nilai As String) As Double
        If Trim(nilai) = "" Then Return 0
        nilai = Trim(nilai)

        Dim result As Double

        If (nilai.Contains(".") And Not nilai.Contains(",")) Or (nilai.Contains(",") And Not nilai.Contains(".")) Then
            nilai = nilai.Replace(".", "").Replace(",", "")
            ' This parse uses the current culture. If it fails, the stripped string falls through
            ' to the culture-specific attempts below.
            If Double.TryParse(nilai, result) Then
                Return result
            End If
        End If

        If Double.TryParse(nilai, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, result) Then
            Return result
        End If
        If Double.TryParse(nilai, Globalization.NumberStyles.Any, Globalization.CultureInfo.GetCultureInfo("id-ID"), result) Then
            Return result
        End If
        Return 0
    End Function

#Region "Cetak Foto Kerusakan"

    ''' <summary>
    ''' Loads a base64 photo from the column foto of the table named in namaTabel, for the row whose
    ''' id matches, and prints it on A4. Lookup errors are ignored, and the connection is closed in
    ''' Finally either way.
    ''' </summary>
    Public Sub CetakFoto(ByVal idHeader As String, ByVal namaTabel As String)
        Dim fotoBase64 As String = ""

        Try
            OpenConn()
            Dim sql As String = "SELECT foto FROM " & namaTabel & " WHERE id = '" & Replace(idHeader, "'", "''") & "'"
            Using dr As SqlDataReader = Open(sql, False)
                If dr.Read() AndAlso Not IsDBNull(dr("foto")) Then
                    fotoBase64 = dr("foto").ToString()
                End If
            End Using
        Catch ex As Exception
            '' Foto opsional, abaikan kalo error
        Finally
            CloseConn()
        End Try

        ' With no photo, or a failed lookup, nothing is printed and no message is shown.
        If fotoBase64 = "" Then Exit Sub
        Dim ms As MemoryStream = Nothing
        Try
            Dim fotoBytes As Byte() = Convert.FromBase64String(fotoBase64)
            ms = New MemoryStream(fotoBytes)
            ' An image loaded from a stream needs that stream open for its whole life, so the
            ' stream is disposed only in Finally, after the image.
            _imgToPrint = Image.FromStream(ms)

            Dim pd As New PrintDocument()
            ' Sizes are in hundredths of an inch: 827 x 1169 is 8.27 x 11.69 inches (A4), and a
            ' margin of 39 is about 1 cm on each side.
            pd.DefaultPageSettings.PaperSize = New PaperSize("A4", 827, 1169)
            pd.DefaultPageSettings.Margins = New Margins(39, 39, 39, 39)
            AddHandler pd.PrintPage, AddressOf PrintFotoPage
            ' Print raises PrintPage before returning. The handler never sets HasMorePages, so
            ' exactly one page is produced.
            pd.Print()
        Catch ex As Exception
            MessageBox.Show("Gagal mencetak foto: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If _imgToPrint IsNot Nothing Then
                _imgToPrint.Dispose()
                _imgToPrint = Nothing
            End If
            If ms IsNot Nothing Then
                ms.Close()
                ms.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Draws the photo at the top-left of the margin area, scaled to fit within half the margin
    ''' width and half the margin height with its aspect ratio kept. With the A4 settings, the
    ''' limits are 749 \ 2 = 374 by 1091 \ 2 = 545. A 4000x3000 photo becomes 374x280. A 3000x4000
    ''' photo first becomes 409x545, is too wide, and is refitted to 374x499.
    ''' </summary>
    Private Sub PrintFotoPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        If _imgToPrint Is Nothing Then Exit Sub

        Dim maxWidth As Integer = e.MarginBounds.Width \ 2
        Dim maxHeight As Integer = e.MarginBounds.Height \ 2

        Dim drawWidth, drawHeight As Integer
        If _imgToPrint.Width > _imgToPrint.Height Then
            drawWidth = maxWidth
            ' "/" is floating-point division, so the ratio is not truncated before CInt rounds the
            ' result.
            drawHeight = CInt(drawWidth / _imgToPrint.Width * _imgToPrint.Height)
            If drawHeight > maxHeight Then
                drawHeight = maxHeight
                drawWidth = CInt(drawHeight / _imgToPrint.Height * _imgToPrint.Width)
            End If
        Else
            drawHeight = maxHeight
            drawWidth = CInt(drawHeight / _imgToPrint.Height * _imgToPrint.Width)
            If drawWidth > maxWidth Then
                drawWidth = maxWidth
                drawHeight = CInt(drawWidth / _imgToPrint.Width * _imgToPrint.Height)
            End If
        End If

        e.Graphics.DrawImage(_imgToPrint, New Rectangle(e.MarginBounds.X, e.MarginBounds.Y, drawWidth, drawHeight))
    End Sub

#End Region

    ''' <summary>
    ''' Returns a number string written with the invariant culture, so its decimal mark is a dot.
    ''' The current culture is tried first. On failure, dots are removed and commas become dots:
    ''' "1.234,5" becomes "1234.5". Blank, Nothing or unparsable input gives "0".
    ''' </summary>
    Public Function NUM(ByVal x As String) As String
        If x Is Nothing OrElse x.Trim = "" Then Return "0"
        Dim hasil As Double = 0
        If Not Double.TryParse(x.Trim, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, hasil) Then
            Dim clean As String = Replace(Replace(x.Trim, ".", ""), ",", ".")
            Double.TryParse(clean, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, hasil)
        End If
        Return hasil.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' True when a matching voucher row for this customer category and code has status 'D' and
    ''' expires on or after Tanggal. The date is compared as a yyyy-MM-dd literal, so the expiry day
    ''' itself still counts.
    ''' </summary>
    Public Function CekStatusVoucher(ByVal KdVoucherPromo As String, ByVal KdKategori As String, ByVal KdCustomer As String, ByVal Tanggal As Date) As Boolean
        Dim result As Boolean = False
        Dim SQL As String = "Select top 1 kode_voucher from voucher_details "
        SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_voucher = '" & Replace(KdVoucherPromo, "'", "''") & "' "
        SQL = SQL & "and kode_kategori = '" & Replace(KdKategori, "'", "''") & "' and kode_customer = '" & Replace(KdCustomer, "'", "''") & "' "
        SQL = SQL & "and status = 'D' and tgl_expired >= '" & Format(Tanggal, "yyyy-MM-dd") & "'"
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                result = True
            End If
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Moves matching voucher rows from status 'D' to 'K' and records the claim date, settlement
    ''' number, invoice, value and UserID. The status = 'D' filter means an already claimed voucher
    ''' is left unchanged.
    ''' </summary>
    Public Sub KlaimVoucher(ByVal KdVoucherPromo As String, ByVal NoPelunasan As String, ByVal NoFaktur As String, ByVal NilaiKlaim As Double, ByVal Tanggal As Date)
        Dim SQL As String = "Update voucher_details set status = 'K', tgl_klaim = '" & Format(Tanggal, "yyyy-MM-dd") & "',"
        SQL = SQL & "no_pelunasan = '" & Replace(NoPelunasan, "'", "''") & "',no_faktur_klaim = '" & Replace(NoFaktur, "'", "''") & "',"
        ' CLng rounds the value to a whole number, half to even, so 2500.5 is stored as 2500.
        SQL = SQL & "nilai_klaim = " & CLng(NilaiKlaim) & ",userid_klaim = '" & Replace(UserID, "'", "''") & "' "
        SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_voucher = '" & Replace(KdVoucherPromo, "'", "''") & "' and status = 'D'"
        ExecuteTrans(SQL, False, -1, "")
    End Sub

End Module
