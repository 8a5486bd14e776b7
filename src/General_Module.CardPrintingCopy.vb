Imports System.Data.SqlClient
Imports System.IO

Partial Module General_Module

    '===================== KONEKSI DATABASE ============================  

    '========================== VARIABLE PUBLIC ========================== 

    Public Sub Cetak_Kartu_Garansi_Baterai(ByVal No_Faktur As String)
        ' Declared variables are filled in this order: the selected item rows (dsT), then one
        ' Cetak_QR_Baterai insert per unit, then the QR bytes (data), then the report lookup (ds).
        Dim i As Integer
        Dim ItemUrutan As Byte = 0

        Dim datQRCode As Image
        Dim data As Byte()
        Dim dsT As DataSet
        Dim Jumlah As Integer
        Dim kodeMerk As String
        Dim kodeBarang As String
        Dim tglExpired As String
        Dim Drd As SqlDataReader
        Dim ds As DataSet

        ' Everything up to the commit runs under the one transaction begun on the shared command.
        ' The Catch below rolls it back, so the delete and the inserts are kept or lost together.
        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        Try
        ' Deletes this company's and user's earlier rows first. The Img_QR update below filters
        ' only by company and user, so without the delete it would also overwrite cards left from
        ' another invoice.
        SQL = "Delete From Cetak_QR_Baterai Where Kode_Perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
        ExecuteTrans(SQL, False, -1, "")

        ' Joins the invoice header to its item rows. It keeps only items whose Kode_Jenis is 'BT',
        ' or 'SPR' items in category 'MESIN'. ISNULL turns a missing reprint count into 0 and a
        ' missing reprint user into an empty string, so both can be written straight into the
        ' insert text.
        SQL = "SELECT dbo.Service_Jam.Kode_Perusahaan, dbo.Service_Jam.No_Faktur, dbo.Service_Jam.Tanggal, dbo.Service_Jam.Kode_Stock_Owner, "
        SQL += "dbo.Service_Jam.Kode_Teknisi, dbo.Service_Jam_Barang.Kode_Jenis, dbo.Service_Jam_Barang.Kode_Merk, "
        SQL += "dbo.Service_Jam_Barang.Kode_Barang, dbo.Service_Jam_Barang.Jumlah, dbo.Service_Jam_Barang.Tgl_Garansi, "
        SQL += "dbo.Service_Jam_Barang.Urutan, ISNULL(dbo.Service_Jam.Cetak_Ulang,0) AS Cetak_Ulang, "
        SQL += "ISNULL(dbo.Service_Jam.UserID_CU,'') AS UserID_CU, dbo.Service_Jam.Tgl_CU "
        SQL += "FROM dbo.Service_Jam INNER JOIN "
        SQL += "dbo.Service_Jam_Barang ON dbo.Service_Jam.Kode_Perusahaan = dbo.Service_Jam_Barang.Kode_Perusahaan AND "
        SQL += "dbo.Service_Jam.No_Faktur = dbo.Service_Jam_Barang.No_Faktur "
        SQL += "WHERE dbo.Service_Jam.Kode_Perusahaan = @kode AND "
        SQL += "dbo.Service_Jam.No_Faktur = @faktur AND "
        SQL += "("
        SQL += "dbo.Service_Jam_Barang.Kode_Jenis = 'BT' "
        SQL += "OR (dbo.Service_Jam_Barang.Kode_Jenis = 'SPR' AND dbo.Service_Jam_Barang.Kode_Kategori = 'MESIN') "
        SQL += ")"
        ' The lookup command is given the pending transaction. SqlClient refuses to run a command
        ' on a connection that has an open local transaction unless the command carries that
        ' transaction.
        Using CmdCari As New SqlCommand(SQL, Cn, Cmd.Transaction)
            CmdCari.Parameters.AddWithValue("@kode", If(KodePerusahaan, ""))
            CmdCari.Parameters.AddWithValue("@faktur", If(No_Faktur, ""))
            ' IsiDataSet always fills a table named "MyTable", which is why every read below uses
            ' that name.
            dsT = IsiDataSet(CmdCari)
        End Using
        Using dsT
            With dsT.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    For i = 0 To .Rows.Count - 1
                        ' One card row is inserted per unit. An item with jumlah 3 produces three
                        ' identical inserts, and a jumlah of 0 produces none.
                        For Jumlah = 1 To .Rows(i).Item("jumlah")

                            ' The expiry defaults to today plus 24 months. It is replaced by the
                            ' item's own Tgl_Garansi whenever that column is not null.
                            tglExpired = Format(Now.Date.AddMonths(24), "yyyy-MM-dd")
                            If Not IsDBNull(.Rows(i).Item("tgl_garansi")) Then
                                tglExpired = Format(.Rows(i).Item("tgl_garansi"), "yyyy-MM-dd")
                            End If

                            ' These are reset for every unit, so a missing detail row stores empty
                            ' strings instead of the previous item's brand and series.
                            kodeMerk = ""
                            kodeBarang = ""
                            ' Looks up the brand and item code in service_jam_details for the same
                            ' invoice and Urutan. They are stored as merk_jam and seri_jam. Only
                            ' the first matching row is used.
                            SQL = "Select kode_merk,kode_barang from service_jam_details where kode_perusahaan = '" & General_Module.KodePerusahaan & "' and "
                            SQL += "no_faktur = '" & .Rows(i).Item("no_faktur") & "' and urutan = '" & .Rows(i).Item("urutan") & "'"
                            Drd = OpenTrans(SQL, False)
                            ' The reader is disposed before the insert runs. A connection without
                            ' multiple active result sets cannot execute another command while a
                            ' reader is still open.
                            Using Drd
                                If Drd.Read Then
                                    kodeMerk = Drd.Item("kode_merk")
                                    kodeBarang = Drd.Item("kode_barang")
                                End If
                            End Using

                            ' Builds the insert from the header and item columns, the computed
                            ' expiry, and the looked-up brand and series. The tanggal column is
                            ' written as yyyy-MM-dd text.
                            SQL = "Insert Into Cetak_QR_Baterai(kode_perusahaan,no_faktur,tanggal,kode_stock_owner,kode_teknisi,kode_jenis,kode_merk,"
                            SQL += "kode_barang,userid,tgl_expired,merk_jam,seri_jam,cetak_ulang,userid_cu,tgl_cu)"
                            SQL += "Values('" & KodePerusahaan & "','" & .Rows(i).Item("no_faktur") & "','" & Format(.Rows(i).Item("tanggal"), "yyyy-MM-dd") & "','"
                            SQL += "" & .Rows(i).Item("kode_stock_owner") & "','" & .Rows(i).Item("kode_teknisi") & "','" & .Rows(i).Item("kode_jenis") & "','"
                            SQL += "" & .Rows(i).Item("kode_merk") & "','" & .Rows(i).Item("kode_barang") & "','" & UserID & "','" & tglExpired & "','" & kodeMerk & "','" & kodeBarang & "','"
                            SQL += "" & .Rows(i).Item("cetak_ulang") & "','" & .Rows(i).Item("userid_cu") & "',"
                            ' A null tgl_cu is written as a bare SQL NULL, not as a quoted string.
                            ' Otherwise the full date and time are written.
                            If IsDBNull(.Rows(i).Item("tgl_cu")) Then
                                SQL += "NULL)"
                            Else
                                SQL += "'" & Format(.Rows(i).Item("tgl_cu"), "yyyy-MM-dd HH:mm:ss") & "')"
                            End If
                            ExecuteTrans(SQL, False, -1, "")
                        Next

                    Next
                Else
                    ' With no matching items, the commit keeps only the delete. The routine then
                    ' warns the user and returns before any QR image or report is produced.
                    Cmd.Transaction.Commit()
                    CloseTrans()
                    MessageBox.Show("Data tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End With
        End Using

        Cmd.Transaction.Commit()
        CloseTrans()
        Catch
            Try
                Cmd.Transaction.Rollback()
            Catch
            End Try
            CloseTrans()
            Throw
        End Try

        ' After the commit, a plain connection is opened for the image update and the report.
        OpenConn()
        ' The QR image is built once for the whole invoice and encoded to JPEG bytes in memory.
        ' The stream is disposed once the byte array has been taken.
        datQRCode = Generate_QR_Grs(No_Faktur)
        Using ms As New MemoryStream
            datQRCode.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            data = ms.ToArray
        End Using
        '=================== Update Barcode ke Table cetak_qr_baterai ===================
        Cmd = New SqlCommand
        Cmd.Connection = Cn
        Cmd.CommandType = CommandType.Text
        ' The bytes go in as an Image-typed parameter. Every card row inserted above for this
        ' company and user receives the same picture.
        Cmd.Parameters.Add("@foto", SqlDbType.Image).Value = data
        Cmd.Parameters.AddWithValue("@kode", If(KodePerusahaan, ""))
        Cmd.Parameters.AddWithValue("@userid", If(UserID, ""))
        SQL = "Update Cetak_QR_Baterai Set Img_QR = @foto "
        SQL += "Where kode_perusahaan = @kode and userid = @userid"
        Cmd.CommandText = SQL
        Cmd.ExecuteNonQuery()
        ' The image is disposed only after its bytes have been saved to the table.
        datQRCode.Dispose()
        '================================================================================
        Dim Report As New Service_Jam_Kartu_Garansi_Baterai
        ' Checks that at least one card row exists for this invoice and user. The same dataset is
        ' then handed to the report as its data source.
        SQL = "select top 1 no_faktur from cetak_qr_baterai "
        SQL += "where kode_perusahaan = @kode and no_faktur = @faktur and "
        SQL += "userid = @userid "
        Using CmdCari As New SqlCommand(SQL, Cn)
            CmdCari.Parameters.AddWithValue("@kode", If(KodePerusahaan, ""))
            CmdCari.Parameters.AddWithValue("@faktur", If(No_Faktur, ""))
            CmdCari.Parameters.AddWithValue("@userid", If(UserID, ""))
            ds = IsiDataSet(CmdCari)
        End Using
        Using ds
            With ds.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    Report.SetDataSource(ds)
                    Report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    ' The record selection formula limits the report to the same company, invoice
                    ' and user rows that were just inserted and updated.
                    CRSF = "{Cetak_QR_Baterai.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Cetak_QR_Baterai.No_faktur} = '" & No_Faktur & "' and "
                    CRSF += "{Cetak_QR_Baterai.UserID} = '" & UserID & "'"
                    Report.RecordSelectionFormula = CRSF
                    Report.SummaryInfo.ReportTitle = ""
                    With Print_Form2
                        ' The suffix is appended only when it is missing, so printing several
                        ' times does not repeat it in the window title.
                        If Not .Text.EndsWith(" | Kartu Garansi") Then .Text = .Text & " | Kartu Garansi"
                        .CrystalReportViewer1.ReportSource = Report
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()
                    End With
                End If
            End With
        End Using
        CloseConn()
    End Sub

    Public Sub Cetak_Pemakaian_Alat(ByVal Nomor_Faktur As String)
        Dim ds As DataSet
        Dim x As New System.Drawing.Printing.PrintDocument
        Dim myPrinter As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
        Dim TotalQty As Integer
        Dim GrandTotal As Double
        Dim i As Integer
        ' Captures the current default printer's name so it can be restored after printing, on
        ' success and on error.
        Dim PrinterName As String = x.DefaultPageSettings.PrinterSettings.PrinterName

        ' With no thermal printer configured, the current default is used, so the switch below
        ' changes nothing.
        If xPThermal = "" Then
            xPThermal = PrinterName
        End If

        ' Makes xPThermal the Windows default printer through printui's /y option. The VB6
        ' compatibility Printer object prints to the default printer.
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal))
        Try
            OpenConn()
            ' Returns one row per item, with the header, branch and customer fields repeated on
            ' each row, so the header lines read row 0. The two alamat columns collide: the
            ' adapter names the second one alamat1, so "alamat" here is the stock owner's address.
            SQL = "select c.alamat,c.telepon,c.whatsapp,c.instagram,c.kepala_cabang,a.tanggal,a.no_faktur,d.nama,a.kode_customer,a.kode_teknisi,d.alamat,d.hp,"
            SQL += "a.kode_stock_owner,b.kode_jenis,b.kode_merk,b.kode_barang,b.jumlah,b.harga,a.userid, "
            SQL += "isnull(a.cetak_ulang,0) as cetak_ulang,isnull(a.userid_cu,'') as userid_cu,a.tgl_cu "
            SQL += "from service_jam as a inner join service_jam_barang as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
            SQL += "inner join stock_owner as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_stock_owner = c.kode_stock_owner "
            SQL += "inner join customers as d on a.kode_perusahaan = d.kode_perusahaan and a.kode_kategori = d.kode_kategori and a.kode_customer = d.kode_customer "
            SQL += "where a.kode_perusahaan = @kode and a.no_faktur = @faktur"
            Using CmdCari As New SqlCommand(SQL, Cn)
                CmdCari.Parameters.AddWithValue("@kode", If(KodePerusahaan, ""))
                CmdCari.Parameters.AddWithValue("@faktur", If(Nomor_Faktur, ""))
                ds = IsiDataSet(CmdCari)
            End Using
            Using ds
                With ds.Tables("MyTable")
                    myPrinter = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
                    myPrinter = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
                    If .Rows.Count <> 0 Then
                        ' A monospaced font keeps the PadLeft and PadRight columns lined up.
                        myPrinter.Font = New Font("Courier New", 8, FontStyle.Bold)
                        '======================== HEADER ========================            
                        myPrinter.Print(NamaPerusahaan)
                        myPrinter.Print(.Rows(0).Item("alamat"))
                        myPrinter.Print("")
                        myPrinter.Print("PEMAKAIAN SPAREPART")
                        myPrinter.Print("")
                        myPrinter.Font = New Font("Courier New", 8, FontStyle.Bold)
                        '========================================================
                        myPrinter.Print("No.Nota Service  : " & .Rows(0).Item("no_faktur"))
                        myPrinter.Print("Tgl Nota Service : " & Format(.Rows(0).Item("tanggal"), "dd/MM/yyyy"))
                        myPrinter.Print("Nama Customer    : " & .Rows(0).Item("nama"))
                        myPrinter.Print("Nomor HP         : " & .Rows(0).Item("hp"))
                        myPrinter.Print("------------------------------------------")
                        TotalQty = 0
                        GrandTotal = 0
                        For i = 0 To .Rows.Count - 1
                            myPrinter.Print(.Rows(i).Item("kode_jenis") & " - " & .Rows(i).Item("kode_merk"))
                            myPrinter.Print(.Rows(i).Item("kode_barang"))
                            ' Each item line has the form quantity, price and subtotal,
                            ' right-aligned in widths 3, 10 and 10. For example, jumlah 2 and
                            ' harga 15000 print 2, 15000 and 30000 with the culture's thousands
                            ' separator.
                            myPrinter.Print(Format(.Rows(i).Item("jumlah"), "N0").PadLeft(3) & " x " & Format(.Rows(i).Item("harga"), "N0").PadLeft(10) & " = " & Format((.Rows(i).Item("jumlah") * .Rows(i).Item("harga")), "N0").PadLeft(10))
                            TotalQty += .Rows(i).Item("jumlah")
                            GrandTotal += (.Rows(i).Item("jumlah") * .Rows(i).Item("harga"))
                        Next
                        myPrinter.Print("------------------------------------------")
                        myPrinter.Print("Total Qty        : " & Format(TotalQty, "N0"))
                        myPrinter.Print("Grand Total      : Rp." & Format(GrandTotal, "N0"))
                        myPrinter.Print("------------------------------------------")
                        myPrinter.Print("")
                        myPrinter.Print("Tanggal Cetak : " & Format(Now.Date, "dd MMMM yyyy"))
                        ' The reprint block appears only when cetak_ulang is not "0". It names the
                        ' current user and the authorising user with their timestamp.
                        If Not .Rows(0).Item("cetak_ulang") = "0" Then
                            myPrinter.Print("Reprint[" & .Rows(0).Item("cetak_ulang") & "] oleh:" & UserID)
                            myPrinter.Print("Otorisasi:" & .Rows(0).Item("userid_cu") & "-" & Format(.Rows(0).Item("tgl_cu"), "dd/MM/yy HH:mm:ss") & "(______)")
                            myPrinter.Print("")
                        End If
                        myPrinter.Print("Kasir".PadRight(15) & " " & "Teknisi".PadRight(15))
                        myPrinter.Print("")
                        myPrinter.Print("")
                        myPrinter.Print("")
                        ' Names are cut to 15 characters and padded so they sit under the Kasir
                        ' and Teknisi headings.
                        myPrinter.Print(Left(UserID, 15).PadRight(15) & " " & Left(.Rows(0).Item("kode_teknisi"), 15).PadRight(15))
                        myPrinter.EndDoc()
                    End If
                End With
            End Using
            ' Restores the printer that was the default before this routine changed it.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", PrinterName))
            CloseConn()
        Catch ex As Exception
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", PrinterName))
            CloseConn()
            ' Errors are shown to the user and not rethrown, unlike the card routine, which
            ' rethrows.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the command's result into a new DataSet under the table name "MyTable". The adapter
    ''' leaves the connection open or closed just as it found it.
    ''' </summary>
    Private Function IsiDataSet(ByVal Perintah As SqlCommand) As DataSet
        Dim hasil As New DataSet
        Using da As New SqlDataAdapter(Perintah)
            da.Fill(hasil, "MyTable")
        End Using
        Return hasil
    End Function

End Module
