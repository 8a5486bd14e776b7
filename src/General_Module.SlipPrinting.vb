' Prints two thermal slips from service data: a cancelled-service slip by invoice number and a
' warranty-claim coupon by claim number. Each routine first makes the printer in xPThermal the
' Windows default, or keeps the current default when xPThermal is empty, because the VB6
' compatibility Printer object prints to the default printer. It then restores the saved default
' on both success and error. In between it opens the connection, runs one query built in the
' shared SQL string, prints a 42-character-wide fixed-pitch layout from the rows of MyTable, and
' closes the connection.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

Module General_Module

    ''' <summary>
    ''' NamaPerusahaan is printed as the coupon heading. SQL is a module-wide buffer that each
    ''' routine overwrites before it queries, so it holds only the last query run.
    ''' </summary>
    Public NamaPerusahaan, PrinterName, SQL As String


    ''' <summary>
    ''' Prints nothing when no cancelled (batal = 'Y') service matches the company and invoice. A
    ''' query or print error is shown in a message box instead of being raised.
    ''' </summary>
    Sub Cetak_Batal_Service(ByVal Nomor_Faktur As String)
        Dim PrintDoc As New System.Drawing.Printing.PrintDocument
        ' Read before the switch so the original default can be restored afterwards.
        Dim PrinterDefault As String = PrintDoc.DefaultPageSettings.PrinterSettings.PrinterName

        If xPThermal = "" Then xPThermal = PrinterDefault
        ' PrintUIEntry /y sets the Windows default printer. Passing True waits for the command to
        ' finish, so printing does not start on the old default.
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.MinimizedFocus, True)

        Try
            Call OpenConn()
            SQL = "select a.tanggal,a.no_faktur,d.nama,a.kode_customer,a.kode_teknisi,d.alamat,d.hp,"
            SQL = SQL & "a.kode_stock_owner,b.kode_jenis,b.kode_merk,b.kode_barang,b.jumlah,b.harga,a.userid, "
            SQL = SQL & "isnull(a.cetak_ulang,0) as cetak_ulang,isnull(a.userid_cu,'') as userid_cu,a.tgl_cu, "
            SQL = SQL & "isnull(a.userid_batal,'') as userid_batal,a.tanggal_batal,isnull(a.alasan_batal,'') as alasan_batal "
            ' The left outer join keeps the header row even when the service has no item lines.
            ' Those item columns then come back null, and the check below relies on that.
            SQL = SQL & "from service_jam as a left outer join service_jam_barang as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
            SQL = SQL & "left outer join customers as d on a.kode_perusahaan = d.kode_perusahaan and a.kode_kategori = d.kode_kategori and a.kode_customer = d.kode_customer "
            ' Single quotes in both values are doubled so each value stays inside its SQL string
            ' literal.
            SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "'" & " and a.no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "' and a.batal = 'Y'"

            Using DS As DataSet = BindingTrans(SQL, False)
                Dim DT As DataTable = DS.Tables("MyTable")
                Dim PrinterX As New VB6.Printer

                PrinterX = New VB6.Printer
                If DT.Rows.Count <> 0 Then
                    PrinterX.Font = New System.Drawing.Font("Courier New", 10, FontStyle.Bold)
                    PrinterX.Print("PEMBATALAN SERVICE")
                    PrinterX.Print("")
                    PrinterX.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                    ' Header fields are read from the first row only, since every joined row
                    ' repeats the same service header.
                    PrinterX.Print("No.Nota Service  : " & DT.Rows(0)("no_faktur"))
                    PrinterX.Print("Tgl Nota Service : " & Format(DT.Rows(0)("tanggal"), "dd/MM/yyyy"))
                    PrinterX.Print("Nama Customer    : " & DT.Rows(0)("nama"))
                    PrinterX.Print("Nomor HP         : " & DT.Rows(0)("hp"))
                    PrinterX.Print("------------------------------------------")

                    Dim Total_Qty As Integer = 0, Grand_Total As Double = 0
                    ' A null kode_jenis in the first row means the join found no item lines. A
                    ' notice is printed instead, and both totals stay zero.
                    If IsDBNull(DT.Rows(0)("kode_jenis")) = False Then
                        For i As Integer = 0 To DT.Rows.Count - 1
                            PrinterX.Print(DT.Rows(i)("kode_jenis") & " - " & DT.Rows(i)("kode_merk"))
                            PrinterX.Print(DT.Rows(i)("kode_barang"))
                            ' Each line shows quantity, unit price and line total, right-aligned
                            ' in widths 3, 10 and 10. For jumlah 2 and harga 15000, with comma
                            ' grouping, it prints "  2 x     15,000 =     30,000".
                            PrinterX.Print(Format(DT.Rows(i)("jumlah"), "N0").PadLeft(3) & " x " & Format(DT.Rows(i)("harga"), "N0").PadLeft(10) & " = " & Format(DT.Rows(i)("jumlah") * DT.Rows(i)("harga"), "N0").PadLeft(10))

                            Total_Qty = Total_Qty + DT.Rows(i)("jumlah")
                            Grand_Total = Grand_Total + (DT.Rows(i)("jumlah") * DT.Rows(i)("harga"))
                        Next
                    Else
                        PrinterX.Print("BELUM ADA PEMAKAIAN STOCK BARANG")
                    End If

                    PrinterX.Print("------------------------------------------")
                    PrinterX.Print("Total Qty        : " & Format(Total_Qty, "N0"))
                    PrinterX.Print("Grand Total      : Rp." & Format(Grand_Total, "N0"))
                    PrinterX.Print("------------------------------------------")
                    PrinterX.Print("")


                    ' The query does not wrap tanggal_batal in isnull, so the date line is skipped
                    ' when it is null. alasan_batal is isnull'd to an empty string and is always
                    ' printed.
                    If IsDBNull(DT.Rows(0)("tanggal_batal")) = False Then
                        PrinterX.Print("Tanggal Batal : " & Format(DT.Rows(0)("tanggal_batal"), "dd MMMM yyyy"))
                    End If

                    PrinterX.Print("Alasan Batal  : " & DT.Rows(0)("alasan_batal"))
                    PrinterX.Print("")
                    ' Prints three 13-character columns separated by single spaces. The names
                    ' below are cut with Left to 13 characters and padded so they sit under Kasir,
                    ' Otorisasi and Teknisi, with the current UserID in the middle column.
                    PrinterX.Print("Kasir".PadRight(13) & " " & "Otorisasi".PadRight(13) & " " & "Teknisi".PadRight(13))
                    PrinterX.Print("")
                    PrinterX.Print("")
                    PrinterX.Print("")
                    PrinterX.Print(Left(DT.Rows(0)("userid").ToString, 13).PadRight(13) & " " & Left(UserID, 13).PadRight(13) & " " & Left(DT.Rows(0)("kode_teknisi").ToString, 13).PadRight(13))

                    PrinterX.EndDoc()
                End If
                DT = Nothing
            End Using

            ' Restores the saved default without waiting, then releases the connection.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", PrinterDefault))
            Call CloseConn()
        Catch Ex As Exception
            ' The error path repeats the printer restore and connection close before reporting the
            ' message.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", PrinterDefault))
            Call CloseConn()
            MessageBox.Show(Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints nothing when the claim has no rows. Because every join is an inner join, a claim
    ''' missing its customer, item or stock-owner row also returns no rows.
    ''' </summary>
    Sub Cetak_Kupon_Klaim_Garansi(ByVal No_Klaim_Garansi As String)
        Dim PrintDoc As New System.Drawing.Printing.PrintDocument
        Dim PrinterDefault As String = PrintDoc.DefaultPageSettings.PrinterSettings.PrinterName

        If xPThermal = "" Then xPThermal = PrinterDefault
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.MinimizedFocus, True)

        Try
            Call OpenConn()
            SQL = "SELECT dbo.Service_Jam_Klaim_Garansi.No_Klaim_Garansi, dbo.Service_Jam_Klaim_Garansi.Tanggal, dbo.Service_Jam_Klaim_Garansi.No_Faktur, "
            SQL = SQL & "dbo.Service_Jam_Klaim_Details.Kode_Jenis, dbo.Service_Jam_Klaim_Details.Kode_Merk, dbo.Service_Jam_Klaim_Details.Kode_Barang, "
            SQL = SQL & "dbo.Service_Jam_Klaim_Barang.Tgl_Garansi, dbo.Service_Jam_Klaim_Garansi.UserID, dbo.Customers.Nama, "
            SQL = SQL & "ISNULL(dbo.Service_Jam_Klaim_Garansi.Cetak_Ulang,0) AS Cetak_Ulang, ISNULL(dbo.Service_Jam_Klaim_Garansi.UserID_CU,'') AS UserID_CU, "
            SQL = SQL & "dbo.Service_Jam_Klaim_Garansi.Tgl_CU, dbo.Stock_Owner.Alamat, dbo.Stock_Owner.Telepon, dbo.Service_Jam_Klaim_Barang.Kode_Jenis AS KJ "
            SQL = SQL & "FROM dbo.Service_Jam_Klaim_Details "
            SQL = SQL & "INNER JOIN dbo.Service_Jam_Klaim_Garansi ON dbo.Service_Jam_Klaim_Details.Kode_Perusahaan = dbo.Service_Jam_Klaim_Garansi.Kode_Perusahaan AND "
            SQL = SQL & "dbo.Service_Jam_Klaim_Details.No_Klaim_Garansi = dbo.Service_Jam_Klaim_Garansi.No_Klaim_Garansi "
            SQL = SQL & "INNER JOIN dbo.Service_Jam_Klaim_Barang ON dbo.Service_Jam_Klaim_Garansi.Kode_Perusahaan = dbo.Service_Jam_Klaim_Barang.Kode_Perusahaan AND "
            SQL = SQL & "dbo.Service_Jam_Klaim_Garansi.No_Klaim_Garansi = dbo.Service_Jam_Klaim_Barang.No_Klaim_Garansi "
            SQL = SQL & "INNER JOIN dbo.Customers ON dbo.Service_Jam_Klaim_Garansi.Kode_Perusahaan = dbo.Customers.Kode_Perusahaan AND "
            SQL = SQL & "dbo.Service_Jam_Klaim_Garansi.Kode_Kategori = dbo.Customers.Kode_Kategori And dbo.Service_Jam_Klaim_Garansi.Kode_Customer = dbo.Customers.Kode_Customer "
            SQL = SQL & "INNER JOIN dbo.Stock_Owner ON dbo.Stock_Owner.Kode_Perusahaan = dbo.Service_Jam_Klaim_Barang.Kode_Perusahaan AND "
            SQL = SQL & "dbo.Stock_Owner.Kode_Stock_Owner = dbo.Service_Jam_Klaim_Barang.Kode_Stock_Owner "
            SQL = SQL & "WHERE dbo.Service_Jam_Klaim_Garansi.Kode_Perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' AND "
            ' Filters on the claim number from the details table, with quotes doubled as in the
            ' cancellation query.
            SQL = SQL & "dbo.Service_Jam_Klaim_Details.No_Klaim_Garansi = '" & Replace(No_Klaim_Garansi, "'", "''") & "'"

            Using DS As DataSet = BindingTrans(SQL, False)
                Dim DT As DataTable = DS.Tables("MyTable"), PrinterX As New VB6.Printer
                PrinterX = New VB6.Printer
                If DT.Rows.Count <> 0 Then
                    ' The logo is optional: when Logo1.png is not in the startup folder, printing
                    ' begins directly with the company name.
                    Dim FilePath As String = Application.StartupPath & "\Logo1.png"
                    Dim Image As Image = Nothing
                    If (System.IO.File.Exists(FilePath)) Then
                        Image = Image.FromFile(FilePath)
                        PrinterX.PaintPicture(Image, 0, 0, Single.NaN, Single.NaN, 0, 0, Single.NaN, Single.NaN)
                        PrinterX.Print("")
                        PrinterX.Print("")
                        PrinterX.Print("")
                        PrinterX.Print("")
                    End If

                    PrinterX.Font = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
                    PrinterX.Print(NamaPerusahaan)
                    PrinterX.Font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
                    PrinterX.Print(DT.Rows(0)("alamat"))
                    PrinterX.Print(DT.Rows(0)("telepon"))
                    PrinterX.Print("==========================================")

                    Dim _str2 As String = ""
                    ' KJ is the item table's Kode_Jenis under an alias. The value "BT" selects the
                    ' battery title, and any other value selects the service title.
                    If DT.Rows(0)("KJ") = "BT" Then
                        _str2 = "Kupon Klaim Garansi Baterai"
                    Else
                        _str2 = "Kupon Klaim Garansi Service"
                    End If

                    Dim _w2 As Integer = 42
                    ' Centres the title in the 42-character line by left-padding it with half the
                    ' spare width. Both titles are 27 characters long, so _s2 is (42 - 27) \ 2 = 7
                    ' and the padded title is 34 characters. A title of 42 or more characters is
                    ' printed unpadded.
                    Dim _s2 As Integer = (_w2 - _str2.Length) \ 2
                    If _s2 > 0 Then
                        _str2 = _str2.PadLeft(_str2.Length + _s2, " "c)
                    End If

                    PrinterX.Print(_str2)
                    PrinterX.Print("==========================================")
                    PrinterX.Print(DT.Rows(0)("no_klaim_garansi") & "   " & Format(DT.Rows(0)("tanggal"), "dd MMM yyyy"))
                    PrinterX.Print("------------------------------------------")
                    PrinterX.Print("")
                    ' Prints one five-line block per returned row, while the header fields above
                    ' come from the first row only.
                    For i As Integer = 0 To DT.Rows.Count - 1
                        PrinterX.Print("Jenis   : " & DT.Rows(i)("kode_jenis"))
                        PrinterX.Print("Merk    : " & DT.Rows(i)("kode_merk"))
                        PrinterX.Print("Serie   : " & DT.Rows(i)("kode_barang"))
                        PrinterX.Print("Expiry  : " & Format(DT.Rows(i)("tgl_garansi"), "dd MMM yyyy"))
                        PrinterX.Print("Faktur  : " & DT.Rows(i)("no_faktur"))
                    Next

                    PrinterX.Print("")
                    PrinterX.Print("------------------------------------------")
                    PrinterX.Print("C L A I M E D")
                    PrinterX.Print("------------------------------------------")
                    PrinterX.Print("")
                    ' The query isnull's cetak_ulang to 0, so the reprint count, current UserID,
                    ' and authorising user and time appear only on a reprinted coupon.
                    If Not DT.Rows(0)("cetak_ulang") = "0" Then
                        PrinterX.Print("Reprint[" & DT.Rows(0)("cetak_ulang") & "] oleh:" & UserID)
                        PrinterX.Print("Otorisasi:" & DT.Rows(0)("userid_cu") & "-" & Format(DT.Rows(0)("tgl_cu"), "dd/MM/yy HH:mm:ss") & "(______)")
                        PrinterX.Print("")
                    End If
                    PrinterX.Print("Kasir".PadRight(15) & " " & "Customer".PadRight(15))
                    PrinterX.Print("") : PrinterX.Print("") : PrinterX.Print("")
                    ' Names are cut to 15 characters and padded so they line up under the Kasir
                    ' and Customer headings.
                    PrinterX.Print(Left(UserID, 15).PadRight(15) & " " & Left(DT.Rows(0)("nama"), 15).PadRight(15))

                    PrinterX.EndDoc()
                    ' The logo image is released only after EndDoc has finished the page that
                    ' draws it.
                    If Image IsNot Nothing Then Image.Dispose()
                End If
                DT = Nothing
            End Using

            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", PrinterDefault))

            Call CloseConn()
        Catch Ex As Exception
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", PrinterDefault))
            Call CloseConn()
            MessageBox.Show(Ex.Message)
        End Try
    End Sub

End Module
