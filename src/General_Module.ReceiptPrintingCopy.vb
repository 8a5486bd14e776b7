' Prints a thermal-printer receipt for a service invoice, either for its down payment or for its
' settlement. It first finds the settlement record whose payment row matches the chosen stage,
' then temporarily makes the thermal printer the Windows default, and draws the receipt through a
' VB6-compatible Printer object. The header comes from one invoice query, and separate readers
' supply the goods lines and the payment methods. Every exit that happens after the printer switch
' restores the saved default printer and closes the shared connection, including the error path.
Imports System.Data.SqlClient
Imports System.Management
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

Partial Module General_Module
    ''' <summary>
    ''' Printed in large bold type as the first text line of every receipt.
    ''' </summary>
    Public NamaPerusahaan As String
    ''' <summary>
    ''' Appears on the reprint line as the user printing now, next to the stored authoriser.
    ''' </summary>
    Public UserID As String
    ''' <summary>
    ''' Thermal printer name; when empty it is filled with the system default on first use and keeps
    ''' that value for later calls.
    ''' </summary>
    Public xPThermal As String

    ''' <summary>
    ''' DP picks the payment stage and heading. TampilBarang adds the goods lines and marks the slip
    ''' as the merchant copy; otherwise it is the customer copy with contact details. A non-empty
    ''' Jenis_Service hides the DP and remaining-balance lines. PreOrder only changes the heading
    ''' text.
    ''' </summary>
    Public Sub Cetak_Kwitansi(Nomor_Faktur As String, DP As Boolean, TampilBarang As Boolean, Optional Jenis_Service As String = "", Optional PreOrder As Boolean = False)
        Dim _defaultPrinter As String

        'simpan default printer kemudian set printer yang dipakai thermal, jika printer thermal kosong isi dengan printer dafault
        Dim pd As New PrintDocument()
        ' Captured before any switch so every later exit path can put this printer back as the
        ' default.
        _defaultPrinter = pd.DefaultPageSettings.PrinterSettings.PrinterName

        If xPThermal = "" Then xPThermal = _defaultPrinter

        Try
            'call open connection
            OpenConn()

            Dim No_Pelunasan As String

            No_Pelunasan = ""
            ' Looks up the settlement number joined to its payment rows. Stage '1' is used for a
            ' down payment and '2' otherwise. No match means the stage has not been paid, and the
            ' receipt is refused.
            SQL = "select top 1 a.no_pelunasan "
            SQL = SQL & "from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
            ' Single quotes are doubled so the values sit inside SQL string literals.
            SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.no_faktur_jual = '" & Replace(Nomor_Faktur, "'", "''") & "'"
            If DP Then
                SQL = SQL & "and b.no_bayar = '1'"
            Else
                SQL = SQL & "and b.no_bayar = '2'"
            End If

            ' The settlement number found here is reused later to list the payment methods, so
            ' this lookup must come first.
            Using dx As SqlDataReader = Open(SQL, False)
                If dx.Read Then
                    No_Pelunasan = dx.Item("no_pelunasan")
                Else
                    MessageBox.Show("Transaksi ini belum lunas!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    'call close connection
                    CloseConn()

                    ' The default printer has not been switched yet at this point, so only the
                    ' connection needs closing.
                    Exit Sub
                End If
            End Using

            'set printer thermal yang dipakai
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.MinimizedFocus, True)

            ' The outer join to the detail table can return several rows per invoice. All header
            ' fields below come from the first row.
            SQL = "select c.alamat,c.telepon,c.whatsapp,c.instagram,c.kepala_cabang,a.tanggal,a.no_faktur,d.nama,a.kode_customer,a.kode_teknisi,a.keterangan,d.alamat,d.hp,"
            SQL = SQL & "b.kode_stock_owner,b.kode_jenis,b.kode_merk,b.kode_barang,b.warna_dial,b.jenis_tali,b.warna_tali,b.kondisi,b.permintaan,a.grand_total,a.dp, "
            SQL = SQL & "isnull(a.cetak_ulang,0) as cetak_ulang,a.userid,isnull(a.userid_cu,'') as userid_cu,a.tgl_cu,a.no_faktur_mobile "
            SQL = SQL & "from service_jam as a left outer join service_jam_details as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
            SQL = SQL & "inner join stock_owner as c on a.kode_perusahaan = c.kode_perusahaan and a.kode_stock_owner = c.kode_stock_owner "
            SQL = SQL & "inner join customers as d on a.kode_perusahaan = d.kode_perusahaan and a.kode_kategori = d.kode_kategori and a.kode_customer = d.kode_customer "
            SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"

            ' Binding returns a DataSet whose results are read from the table named "MyTable".
            Using ds As DataSet = Binding(SQL, False)
                With ds.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        ' A down-payment receipt is refused when the invoice recorded no down
                        ' payment. This exit restores the printer because it was already switched
                        ' above.
                        If DP And .Rows(0)("dp") = 0 Then
                            MessageBox.Show("Faktur ini tidak ada DP!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            'set kembali ke default printer
                            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", _defaultPrinter), AppWinStyle.MinimizedFocus)

                            'call close connection
                            CloseConn()

                            Exit Sub
                        End If

                        Dim vpr As New VB6.Printer, pi As Integer
                        Dim Total_Barang As Double
                        Dim Logo As System.Drawing.Image = Nothing
                        Dim pFile1 As String
                        Dim LinePerDetail As Integer
                        Dim LineOutput As Integer
                        Dim padding As Integer
                        Dim Jenis_Pembayaran As String
                        Dim subTotalBarang As Double, TotalPembayaran As Double, TotalBarang As Double
                        Dim subItem As String

                        ' With pi starting at 0 and the loop condition pi <= 0, the body prints
                        ' exactly one receipt.
                        vpr = New VB6.Printer
                        pi = 0

                        Do While pi <= 0
                            subTotalBarang = 0
                            TotalPembayaran = 0

                            Total_Barang = 0

                            '--Tampilkan Logo
                            pFile1 = Application.StartupPath & "\Logo1.png"

                            ' The logo is optional. When the file exists it is painted at the
                            ' top-left, and four blank lines move the text below it.
                            If System.IO.File.Exists(pFile1) Then
                                Logo = System.Drawing.Image.FromFile(pFile1)
                                vpr.PaintPicture(Logo, 0, 0)
                                vpr.Print("")
                                vpr.Print("")
                                vpr.Print("")
                                vpr.Print("")
                            End If

                            '--Tampilkan Nama Perusahaan
                            vpr.Font = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
                            vpr.Print(NamaPerusahaan)

                            vpr.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                            vpr.Print(.Rows(0)("alamat"))
                            vpr.Print("WHATSAPP : " & .Rows(0)("telepon"))
                            vpr.Print("")

                            '--Tampilkan Jenis Nota

                            Jenis_Pembayaran = ""

                            If DP Then
                                If PreOrder Then
                                    Jenis_Pembayaran = "KWITANSI DP PO SPR"
                                Else
                                    Jenis_Pembayaran = "KWITANSI DP SERVICE"
                                End If
                            Else
                                If PreOrder Then
                                    Jenis_Pembayaran = "KWITANSI PELUNASAN PO SPR"
                                Else
                                    Jenis_Pembayaran = "KWITANSI PELUNASAN SERVICE"
                                End If
                            End If

                            ' LinePerDetail is the width in characters used to centre the 12-point
                            ' heading.
                            LineOutput = 42
                            LinePerDetail = 28

                            ' Left padding is half the spare width. For example, "KWITANSI DP
                            ' SERVICE" has 19 characters, so (28 − 19) \ 2 = 4 spaces. "KWITANSI
                            ' PELUNASAN SERVICE" has 26 characters and gets 1 space.
                            padding = (LinePerDetail - Jenis_Pembayaran.Length) \ 2

                            If padding > 0 Then
                                Jenis_Pembayaran = Jenis_Pembayaran.PadLeft(Jenis_Pembayaran.Length + padding, " "c)
                            End If

                            vpr.Font = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
                            vpr.Print(Jenis_Pembayaran)

                            vpr.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Regular)
                            vpr.Print("")

                            vpr.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                            vpr.Print("Tanggal          : " & Format(.Rows(0)("tanggal"), "dd MMMM yyyy"))
                            ' Only the last two characters of the invoice number are shown as the
                            ' queue number.
                            vpr.Print("Urutan           : " & Right(.Rows(0)("no_faktur"), 2))
                            ' The mobile receipt number goes through CekNULL because the field may
                            ' be null.
                            vpr.Print("No.Tanda Terima  : " & General_Class.CekNULL(.Rows(0)("no_faktur_mobile")))
                            vpr.Print("==========================================")
                            vpr.Print("Nama Customer : " & .Rows(0)("nama") & " (sesuai KTP)")
                            vpr.Print("HP            : " & .Rows(0)("hp"))
                            vpr.Print("------------------------------------------")

                            'Barang 
                            TotalBarang = 0
                            Dim Pakai_Barang As Boolean = False
                            ' Goods are listed only for the merchant copy. Each line shows brand
                            ' and item, then quantity, price and line total, all formatted with
                            ' thousands separators.
                            If TampilBarang Then
                                SQL = "Select kode_merk,kode_barang,jumlah,harga from service_jam_barang "
                                SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"

                                Using dx2 As SqlDataReader = Open(SQL, False)
                                    While dx2.Read
                                        Pakai_Barang = True
                                        subItem = ""
                                        ' Adds up quantity × price so the labour amount can be
                                        ' derived afterwards.
                                        TotalBarang += dx2.Item("jumlah") * dx2.Item("harga")
                                        vpr.Print(dx2.Item("kode_merk") & " | " & dx2.Item("kode_barang"))
                                        subItem = "Qty : " & dx2.Item("jumlah") & " | Harga : " & Format(dx2.Item("harga"), "N0")
                                        vpr.Print(subItem & " = " & Format(dx2.Item("jumlah") * dx2.Item("harga"), "N0").PadLeft(10))

                                        vpr.Print("------------------------------------------")
                                    End While
                                End Using

                                ' Labour is shown only when at least one goods row was read. It
                                ' equals the grand total minus the goods total: for example
                                ' 500,000 − 2 × 100,000 = 300,000.
                                If Pakai_Barang Then
                                    vpr.Print("Jasa : " & Format(.Rows(pi)("grand_total") - TotalBarang, "N0"))
                                End If
                            End If

                            ' The label is padded to 20 characters, then 2 spaces, then the amount
                            ' right-aligned in 18, giving 40 columns under a 42-character rule.
                            vpr.Print("Grand Total Service".PadRight(20) & Space(2) & Format(.Rows(pi)("grand_total"), "N0").PadLeft(18))

                            If Jenis_Service = "" Then
                                vpr.Print("DP".PadRight(20) & Space(2) & Format(.Rows(pi)("dp"), "N0").PadLeft(18))
                                ' The remaining balance is the grand total minus the recorded down
                                ' payment.
                                vpr.Print("Sisa".PadRight(20) & Space(2) & Format(.Rows(pi)("grand_total") - .Rows(pi)("dp"), "N0").PadLeft(18))
                            End If

                            vpr.Print("------------------------------------------")

                            If DP Then
                                vpr.Print("Pembayaran DP")
                            Else
                                vpr.Print("Pelunasan Service")
                            End If

                            ' Lists each payment method and amount for the settlement found at the
                            ' start. The method is padded to 22 characters and the amount
                            ' right-aligned in 12.
                            SQL = "select cara_bayar,total from pelunasan_penjualan_bayar where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_pelunasan = '" & Replace(No_Pelunasan, "'", "''") & "'"
                            Using dx2 As SqlDataReader = Open(SQL, False)
                                While dx2.Read
                                    vpr.Print(dx2.Item("cara_bayar").ToString.PadRight(22) & Format(dx2.Item("total"), "N0").ToString.PadLeft(12))
                                End While
                            End Using

                            vpr.Print("------------------------------------------")

                            ' cetak_ulang was turned from null to 0 in the query. Any other value
                            ' prints the reprint count, the current user, the authoriser and the
                            ' authorisation time, with a blank for a signature.
                            If Not .Rows(pi)("cetak_ulang") = "0" Then
                                vpr.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                                vpr.Print("Reprint[" & .Rows(pi)("cetak_ulang") & "] oleh:" & UserID)
                                vpr.Print("Otorisasi:" & .Rows(pi)("userid_cu") & "-" & Format(.Rows(pi)("tgl_cu"), "dd/MM/yy HH:mm:ss") & "(______)")

                                vpr.Print("------------------------------------------")
                            End If

                            vpr.Print("")
                            vpr.Print("Kasir".PadRight(12))
                            vpr.Print("")
                            vpr.Print("")
                            vpr.Print("")
                            ' The cashier name is the user stored on the invoice, printed three
                            ' blank lines below the heading to leave room for a signature.
                            vpr.Print(.Rows(pi)("userid").PadRight(12))
                            vpr.Print("==========================================")

                            Dim Strukturkiri, Strukturtengah As String
                            If TampilBarang Then
                                Strukturtengah = "| Merchant Copy |"
                                Strukturkiri = "================="

                                ' The copy label is centred in 30 columns. "| Merchant Copy |" has
                                ' 17 characters, so (30 − 17) \ 2 = 6 spaces. The 17-character
                                ' border gets the same 6 spaces so it lines up with the label.
                                LineOutput = 30

                                padding = (LineOutput - Strukturtengah.Length) \ 2

                                If padding > 0 Then
                                    Strukturtengah = Strukturtengah.PadLeft(Strukturtengah.Length + padding, " "c)
                                    Strukturkiri = Strukturkiri.PadLeft(Strukturkiri.Length + padding, " "c)
                                End If

                                vpr.Print("")
                                vpr.Font = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
                                vpr.Print(Strukturkiri)
                                vpr.Print(Strukturtengah)
                                vpr.Print(Strukturkiri)

                                vpr.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                                vpr.Print("")
                            Else
                                vpr.Print("")
                                vpr.Print("CONTACT US:")
                                vpr.Print("-----------")
                                vpr.Print("Lokasi    : Mall Contoh A dan Mall Contoh B")
                                vpr.Print("WhatsApp  : 08000000000")
                                vpr.Print("Instagram : example_watchstore")
                                vpr.Print("TikTok    : examplewatchstore")
                                vpr.Print("")

                                ' "| Customer Copy |" also has 17 characters, so it gets the same
                                ' 6-space indent as the merchant label.
                                Strukturtengah = "| Customer Copy |"
                                Strukturkiri = "================="

                                LineOutput = 30

                                padding = (LineOutput - Strukturtengah.Length) \ 2

                                If padding > 0 Then
                                    Strukturtengah = Strukturtengah.PadLeft(Strukturtengah.Length + padding, " "c)
                                    Strukturkiri = Strukturkiri.PadLeft(Strukturkiri.Length + padding, " "c)
                                End If

                                vpr.Font = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
                                vpr.Print(Strukturkiri)
                                vpr.Print(Strukturtengah)
                                vpr.Print(Strukturkiri)

                                vpr.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                                vpr.Print("")
                            End If

                            ' Ends the print job so the queued page is sent to the currently
                            ' default printer, which is the thermal one.
                            vpr.EndDoc()

                            ' Disposing the image releases the hold that Image.FromFile keeps on
                            ' the logo file.
                            If Logo IsNot Nothing Then
                                Logo.Dispose()
                                Logo = Nothing
                            End If

                            pi += 1
                        Loop
                    Else
                        MessageBox.Show("Data yang dicetak tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End With
            End Using

            'set kembali ke default printer
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", _defaultPrinter), AppWinStyle.MinimizedFocus)

            'call close connection
            CloseConn()
        Catch ex As Exception
            'set kembali ke default printer
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", _defaultPrinter), AppWinStyle.MinimizedFocus)

            'call close connection
            CloseConn()
            ' Any failure, whether in the queries, the printing or the printer switch, ends here
            ' after the default printer is restored and the connection is closed.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Module
