' Prints a down-payment or final-payment receipt for a service invoice on a thermal printer
' through the VB6-compatible Printer object. The settlement number for the invoice is found first,
' then the thermal printer is made the Windows default through printui, and the invoice header
' with branch and customer data is read. Lines are then written in order: optional logo, company
' and branch, title, customer, optional item lines, totals, payment methods, reprint note, cashier
' and a copy banner. It relies on the module-level SQL, KodePerusahaan, xPThermal, UserID and the
' connection from OpenConn, and restores the previous default printer on each exit after the
' switch.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Module General_Module

    ''' <summary>
    ''' DP selects payment number '1' or '2', the title and the zero-DP check. TampilBarang switches
    ''' between item lines with a merchant banner and a contact block with a customer banner. A
    ''' non-empty Jenis_Service hides the DP and remaining-balance lines, and PreOrder changes only
    ''' the title.
    ''' </summary>
    Public Sub Cetak_Kwitansi(Nomor_Faktur As String, DP As Boolean, TampilBarang As Boolean, Optional Jenis_Service As String = "", Optional PreOrder As Boolean = False)
        Dim sDefaultPrinter As String
        Dim dPrint As New System.Drawing.Printing.PrintDocument
        ' The current default printer is captured before any switch so every later exit path can
        ' put it back.
        sDefaultPrinter = dPrint.DefaultPageSettings.PrinterSettings.PrinterName

        ' With no thermal printer configured, the fallback is the current default, so the later
        ' switch changes nothing.
        If xPThermal = "" Then xPThermal = sDefaultPrinter

        Try
            Call OpenConn()

            Dim No_Pelunasan As String = ""

            ' Takes one settlement whose payment row has no_bayar '1' for a down payment or '2'
            ' for a final payment. That settlement's no_pelunasan is reused later to list its
            ' payment methods.
            SQL = "select top 1 a.no_pelunasan "
            SQL += "from pelunasan_penjualan_details as a inner join pelunasan_penjualan_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL += "a.no_pelunasan = b.no_pelunasan "
            SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur_jual = '" & Replace(Nomor_Faktur, "'", "''") & "'"
            If DP Then
                SQL += "and b.no_bayar = '1'"
            Else
                SQL += "and b.no_bayar = '2'"
            End If
            Using DR As SqlDataReader = Open(SQL, False)
                ' No matching settlement means the invoice has no payment of the requested kind.
                ' The method leaves here before the printer switch, so there is no default to
                ' restore.
                If DR.Read Then
                    No_Pelunasan = DR.Item("no_pelunasan")
                Else
                    MessageBox.Show("Transaksi ini belum lunas!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Call CloseConn()
                    Exit Sub
                End If
            End Using

            ' Waits for rundll32 to finish making the thermal printer the default before the
            ' Printer object below is created.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.MinimizedFocus, True)

            ' The left outer join keeps the invoice even without detail rows. The inner joins to
            ' stock_owner and customers mean a missing branch or customer yields no rows and the
            ' not-found message. Only the first returned row is printed.
            SQL = "select c.alamat,c.telepon,c.whatsapp,c.instagram,c.kepala_cabang,a.tanggal,a.no_faktur,d.nama,a.kode_customer,a.kode_teknisi,a.keterangan,d.alamat,d.hp,"
            SQL += "b.kode_stock_owner,b.kode_jenis,b.kode_merk,b.kode_barang,b.warna_dial,b.jenis_tali,b.warna_tali,b.kondisi,b.permintaan,a.grand_total,a.dp, "
            SQL += "isnull(a.cetak_ulang,0) as cetak_ulang,a.userid,isnull(a.userid_cu,'') as userid_cu,a.tgl_cu,a.no_faktur_mobile "
            SQL += "from service_jam as a left outer join service_jam_details as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
            SQL += "inner join stock_owner as c on a.kode_perusahaan = c.kode_perusahaan and a.kode_stock_owner = c.kode_stock_owner "
            SQL += "inner join customers as d on a.kode_perusahaan = d.kode_perusahaan and a.kode_kategori = d.kode_kategori and a.kode_customer = d.kode_customer "
            SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"
            Using DS As DataSet = Binding(SQL, False)
                With DS.Tables("MyTable")

                    If .Rows.Count <> 0 Then
                        ' A down-payment receipt for an invoice whose dp is 0 is refused. The
                        ' default printer is restored and the connection closed before leaving.
                        If DP = True And .Rows(0).Item("dp") = 0 Then
                            MessageBox.Show("Faktur ini tidak ada DP!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", sDefaultPrinter))
                            Call CloseConn()
                            Exit Sub
                        End If

                        Dim myPrinter As New Printer
                        myPrinter = New Printer
                        ' The loop runs exactly once with i = 0, so .Rows(i) is the same row as
                        ' .Rows(0).
                        For i As Integer = 0 To 0
                            Dim PosisiY As Double = 0
                            Dim Temp2 As Double = 0
                            Dim Temp As Double = 0

                            Dim Gambar As System.Drawing.Image = Nothing
                            Dim Path As String = Application.StartupPath & "\Logo1.png"
                            ' The logo is printed only when Logo1.png sits beside the executable,
                            ' followed by four blank lines before the company name. Without the
                            ' file, the receipt starts at the company name.
                            If System.IO.File.Exists(Path) Then
                                Gambar = System.Drawing.Image.FromFile(Path)
                                myPrinter.PaintPicture(Gambar, 0, 0)
                                myPrinter.Print("")
                                myPrinter.Print("")
                                myPrinter.Print("")
                                myPrinter.Print("")
                            End If

                            'Perusahaan
                            myPrinter.Font = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
                            myPrinter.Print(NamaPerusahaan)

                            myPrinter.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                            myPrinter.Print(.Rows(0).Item("alamat"))
                            myPrinter.Print(.Rows(0).Item("telepon"))
                            myPrinter.Print("")

                            'Header
                            Dim JudulKolom As String = ""
                            If DP Then
                                If PreOrder Then
                                    JudulKolom = "KWITANSI DP PO SPR"
                                Else
                                    JudulKolom = "KWITANSI DP SERVICE"
                                End If
                            Else
                                If PreOrder Then
                                    JudulKolom = "KWITANSI PELUNASAN PO SPR"
                                Else
                                    JudulKolom = "KWITANSI PELUNASAN SERVICE"
                                End If
                            End If

                            Dim LebarKertasDot As Integer = 42
                            Dim Dot As Integer = 28
                            ' The title is centred in a 28-character line at 12pt. For example,
                            ' "KWITANSI DP SERVICE" has 19 characters, so (28 - 19) \ 2 = 4
                            ' leading spaces. "KWITANSI PELUNASAN PO SPR" has 25 characters and
                            ' gets 1 space.
                            Dim Temp4 As Integer = (Dot - JudulKolom.Length) \ 2

                            If Temp4 > 0 Then JudulKolom = JudulKolom.PadLeft(JudulKolom.Length + Temp4, " ")

                            myPrinter.Font = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
                            myPrinter.Print(JudulKolom)

                            myPrinter.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Regular)
                            myPrinter.Print("")

                            myPrinter.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                            myPrinter.Print("Tanggal          : " + Format(.Rows(0).Item("tanggal"), "dd MMMM yyyy"))
                            ' Only the last two characters of the invoice number are shown as the
                            ' sequence.
                            myPrinter.Print("Urutan           : " + Right(.Rows(0).Item("no_faktur"), 2))
                            myPrinter.Print("No.Tanda Terima  : " + General_Class.CekNULL(.Rows(0).Item("no_faktur_mobile")))
                            myPrinter.Print("==========================================")
                            myPrinter.Print("Nama Customer : " & .Rows(0).Item("nama") & " (sesuai KTP)")
                            myPrinter.Print("HP            : " & .Rows(0).Item("hp"))
                            myPrinter.Print("------------------------------------------")


                            Dim TotalJasa As Double = 0
                            Dim RincianBarang As Boolean = False
                            If TampilBarang Then
                                'Barang
                                SQL = "Select kode_merk,kode_barang,jumlah,harga from service_jam_barang "
                                SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"
                                Using DR As SqlDataReader = Open(SQL, False)
                                    Do While DR.Read
                                        RincianBarang = True
                                        Dim S As String = ""
                                        ' The running sum holds the item totals (quantity times
                                        ' price), not the service fee itself.
                                        TotalJasa += (DR.Item("jumlah") * DR.Item("harga"))
                                        myPrinter.Print(DR.Item("kode_merk") & " | " & DR.Item("kode_barang"))
                                        S = "Qty : " & DR.Item("jumlah") & " | Harga : " & Format(DR.Item("harga"), "N0")
                                        ' Each item amount is right-aligned in 10 characters after
                                        ' the quantity and unit price.
                                        myPrinter.Print(S & " = " & Format(DR.Item("jumlah") * DR.Item("harga"), "N0").PadLeft(10))
                                        myPrinter.Print("------------------------------------------")
                                    Loop
                                End Using

                                If RincianBarang Then
                                    ' The service fee is the grand total minus the item totals.
                                    ' For example, a grand total of 500,000 with two items at
                                    ' 100,000 prints Jasa 300,000. It is printed only if at least
                                    ' one item row was read.
                                    myPrinter.Print("Jasa : " & Format(.Rows(i).Item("grand_total") - TotalJasa, "N0"))
                                End If
                            End If


                            ' The label is padded to 20, then 2 spaces, then the amount
                            ' right-aligned in 18, giving 40 characters.
                            myPrinter.Print("Grand Total Service".PadRight(20) + Space(2) + Format(.Rows(i).Item("grand_total"), "N0").PadLeft(18))
                            ' The down payment and the balance are shown only when no
                            ' Jenis_Service is passed. For example, grand_total 500,000 and dp
                            ' 200,000 print Sisa 300,000.
                            If Jenis_Service = "" Then
                                myPrinter.Print("DP".PadRight(20) + Space(2) + Format(.Rows(i).Item("dp"), "N0").PadLeft(18))
                                myPrinter.Print("Sisa".PadRight(20) + Space(2) + Format(.Rows(i).Item("grand_total") - .Rows(i).Item("dp"), "N0").PadLeft(18))
                            End If


                            myPrinter.Print("------------------------------------------")
                            If DP = True Then
                                myPrinter.Print("Pembayaran DP")
                            Else
                                myPrinter.Print("Pelunasan Service")
                            End If

                            'Cara Bayar
                            SQL = "select cara_bayar,total from pelunasan_penjualan_bayar where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & No_Pelunasan & "'"
                            Using DR As SqlDataReader = Open(SQL, False)
                                Do While DR.Read
                                    myPrinter.Print(DR.Item("cara_bayar").ToString.PadRight(22) + Format(DR.Item("total"), "N0").ToString.PadLeft(12))
                                Loop
                            End Using

                            myPrinter.Print("------------------------------------------")

                            ' cetak_ulang is 0 through isnull when never reprinted. Otherwise the
                            ' reprint count, the current UserID, the authorizing user with time
                            ' and a blank for a signature are printed.
                            If Not (.Rows(i).Item("cetak_ulang") = "0") Then
                                myPrinter.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                                myPrinter.Print("Reprint[" & .Rows(i).Item("cetak_ulang") & "] oleh:" & UserID)
                                myPrinter.Print("Otorisasi:" & .Rows(i).Item("userid_cu") & "-" & Format(.Rows(i).Item("tgl_cu"), "dd/MM/yy HH:mm:ss") & "(______)")
                                myPrinter.Print("------------------------------------------")
                            End If

                            myPrinter.Print("")

                            ' Three blank lines leave room for a signature between the Kasir label
                            ' and the user who created the invoice.
                            myPrinter.Print("Kasir".PadRight(12))
                            myPrinter.Print("")
                            myPrinter.Print("")
                            myPrinter.Print("")

                            myPrinter.Print(.Rows(i).Item("userid").PadRight(12))

                            myPrinter.Print("==========================================")

                            ' Both banners are 17 characters, centred in a 30-character width. (30
                            ' - 17) \ 2 = 6 spaces go before both the text and the = rules so they
                            ' stay aligned.
                            If TampilBarang Then
                                Dim Judul1 As String = "| Merchant Copy |"
                                Dim SQK As String = "================="

                                LebarKertasDot = 30
                                Temp4 = (LebarKertasDot - Judul1.Length) \ 2

                                If Temp4 > 0 Then
                                    Judul1 = Judul1.PadLeft(Judul1.Length + Temp4, " ")
                                    SQK = SQK.PadLeft(SQK.Length + Temp4, " ")
                                End If
                                myPrinter.Print("")
                                myPrinter.Font = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
                                myPrinter.Print(SQK)
                                myPrinter.Print(Judul1)
                                myPrinter.Print(SQK)
                                myPrinter.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                                myPrinter.Print("")
                            Else
                                ' Without item details, contact information is printed and the
                                ' receipt is marked as the customer copy.
                                myPrinter.Print("")
                                myPrinter.Print("CONTACT US:")
                                myPrinter.Print("-----------")
                                myPrinter.Print("Lokasi    : Mall Satu dan Mall Dua")
                                myPrinter.Print("WhatsApp  : 08000000000")
                                myPrinter.Print("Instagram : example_store")
                                myPrinter.Print("TikTok    : examplestore")
                                myPrinter.Print("")

                                Dim Judul1 As String = "| Customer Copy |"
                                Dim SQK As String = "================="

                                LebarKertasDot = 30
                                Temp4 = (LebarKertasDot - Judul1.Length) \ 2

                                If Temp4 > 0 Then
                                    Judul1 = Judul1.PadLeft(Judul1.Length + Temp4, " ")
                                    SQK = SQK.PadLeft(SQK.Length + Temp4, " ")
                                End If
                                myPrinter.Font = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
                                myPrinter.Print(SQK)
                                myPrinter.Print(Judul1)
                                myPrinter.Print(SQK)
                                myPrinter.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                                myPrinter.Print("")
                            End If

                            ' EndDoc sends the page to the printer. The logo image is released
                            ' only after this.
                            myPrinter.EndDoc()
                            If Gambar IsNot Nothing Then Gambar.Dispose()
                        Next i
                    Else
                        ' No header row for this invoice and company means there is nothing to
                        ' print. Execution still falls through to restore the default printer.
                        MessageBox.Show("Data yang dicetak tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End With
            End Using

            ' The previous default printer is put back without waiting for rundll32.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", sDefaultPrinter))
            Call CloseConn()
        Catch ex As Exception
            ' Any exception restores the previous default printer and closes the connection before
            ' the error text is shown.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", sDefaultPrinter))
            Call CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Module
