' Prints a service agreement for one invoice in one of two ways: as plain text drawn on a thermal
' printer, or as a report document sent to the printer. The thermal path makes the thermal printer
' (xPThermal, or the current default when that is blank) the Windows default for a while. It then
' reads the invoice, its items, branch and customer in one joined query, prints a separate note
' per item with notes from a second query, and restores the original default. The report path
' checks the invoice's service type first and prints only when it is neither 1 nor 2. Both paths
' share the SQL variable and open and close the shared connection on success and on error.
Partial Module General_Module

    '===============================================================
    Public Sub Cetak_SPK_Thermal(Nomor_Faktur As String)
        ' Remembers the current Windows default printer before anything changes it, so both the
        ' normal path and the error handler can put it back.
        Dim PC As New System.Drawing.Printing.PrintDocument()
        Dim defaultPrinter As String = PC.DefaultPageSettings.PrinterSettings.PrinterName
        
        ' The fallback is stored in xPThermal itself, so later calls reuse this printer even if
        ' the default changes.
        If xPThermal = "" Then
            xPThermal = defaultPrinter
        End If

        ' PrintUIEntry /y makes the named printer the Windows default, and the VB6-compatible
        ' Printer used below prints to the default printer. The True argument waits for rundll32,
        ' so the switch is done before printing starts.
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.MinimizedFocus, True)
        Try
            OpenConn()
            ' Returns one row per service item, combining invoice header (a), item (b), the item's
            ' branch (c) and customer (d), all joined on kode_perusahaan. The isnull defaults keep
            ' nulls away from the cost format and the reprint check.
            SQL = "select c.alamat,c.telepon,c.whatsapp,c.instagram,c.kepala_cabang,a.tanggal,a.no_faktur,d.nama,a.kode_customer,a.kode_teknisi,d.alamat,d.hp,"
            SQL = SQL + "b.kode_stock_owner,b.kode_jenis,b.kode_merk,b.kode_barang,b.warna_dial,b.jenis_tali,b.warna_tali,b.kondisi,b.permintaan,a.grand_total,"
            SQL = SQL + "isnull(b.biaya_service,0) as biaya_service, "
            SQL = SQL + "isnull(a.cetak_ulang,0) as cetak_ulang,a.userid,isnull(a.userid_cu,'') as userid_cu,a.tgl_cu "
            SQL = SQL + "from service_jam as a inner join service_jam_details as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
            SQL = SQL + "inner join stock_owner as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_stock_owner = c.kode_stock_owner "
            SQL = SQL + "inner join customers as d on a.kode_perusahaan = d.kode_perusahaan and a.kode_kategori = d.kode_kategori and a.kode_customer = d.kode_customer "
            ' Doubling single quotes keeps the invoice number inside the SQL literal, e.g. AB'12
            ' becomes 'AB''12'.
            SQL = SQL + "where a.kode_perusahaan = '" + KodePerusahaan + "' and a.no_faktur = '" + Replace(Nomor_Faktur, "'", "''") + "'"
            '--------------------------------------------------------
            Using MyTable_Nota = Binding(SQL, False)
                With MyTable_Nota.Tables("MyTable")
                    Dim n As Integer
                    Dim printer As New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
                    printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
                    Dim filePath As String
                    Dim img As System.Drawing.Image = Nothing
                    ' With no rows nothing is printed and only a warning is shown; the default
                    ' printer is still restored below.
                    If .Rows.Count <> 0 Then
                        ' Each item row yields a complete note ending in EndDoc. The company,
                        ' date, invoice and customer lines always come from row 0, while the item
                        ' block uses row n.
                        For n = 0 To .Rows.Count - 1
                            filePath = Application.StartupPath & "\Logo1.png"
                            If System.IO.File.Exists(filePath) Then
                                ' The logo is read from disk once and the same Image is drawn on
                                ' every note; it is disposed after the loop.
                                If img Is Nothing Then img = System.Drawing.Image.FromFile(filePath)
                                printer.PaintPicture(img, 0, 0)
                                ' The blank lines move the text cursor below the logo drawn at the
                                ' top-left corner.
                                printer.Print("")
                                printer.Print("")
                                printer.Print("")
                                printer.Print("")
                            End If
                            ' Courier New is fixed-width, so the rules and padded columns line up
                            ' character for character.
                            printer.Font = New Font("Courier New", 12, FontStyle.Bold)
                            printer.Print(NamaPerusahaan)
                            printer.Font = New Font("Courier New", 8, FontStyle.Bold)
                            printer.Print(.Rows(0).Item("alamat")) 'alamat 1 perusahaan
                            printer.Print(.Rows(0).Item("telepon")) 'telepon perusahaan
                            printer.Print("")
                            printer.Print("SURAT PERSETUJUAN SERVICE")
                            printer.Print("")
                            printer.Font = New Font("Courier New", 8, FontStyle.Bold)
                            printer.Print("Tanggal   : " & Format(.Rows(0).Item("tanggal"), "dd/MM/yyyy"))
                            printer.Print("No.Faktur : " & .Rows(0).Item("no_faktur"))
                            printer.Print("==========================================")
                            printer.Print("Nama   : " & .Rows(0).Item("nama"))
                            printer.Print("HP     : " & .Rows(0).Item("hp"))
                            printer.Print("------------------------------------------")
                            printer.Print("Item Service")
                            printer.Print("------------")
                            printer.Print("Cabang      : " & .Rows(n).Item("kode_stock_owner"))
                            printer.Print("Jenis       : " & .Rows(n).Item("kode_jenis"))
                            printer.Print("Merk        : " & .Rows(n).Item("kode_merk"))
                            printer.Print("Kode Barang : " & .Rows(n).Item("kode_barang"))
                            printer.Print("Warna Dial  : " & .Rows(n).Item("warna_dial"))
                            printer.Print("Jenis Tali  : " & .Rows(n).Item("jenis_tali"))
                            printer.Print("Warna Tali  : " & .Rows(n).Item("warna_tali"))
                            printer.Print("Biaya       : Rp." & Format(.Rows(n).Item("biaya_service"), "N0")) 'Mencetak Biaya Service                            
                            printer.Print("------------------------------------------")
                            ' Notes are selected by invoice only, not by item, so each item's note
                            ' repeats every note of the invoice.
                            SQL = "Select keterangan from service_jam_details_ket where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"
                            Using MyTable = Open(SQL, False)
                                While MyTable.Read
                                    printer.Print(MyTable!keterangan)
                                End While
                            End Using
                            printer.Print("------------------------------------------")
                            printer.Print("Kondisi")
                            printer.Print(.Rows(n).Item("kondisi"))
                            printer.Print("Permintaan")
                            printer.Print(.Rows(n).Item("permintaan"))
                            printer.Print("------------------------------------------")

                            printer.Print("Grand Total : Rp." & Format(.Rows(n).Item("grand_total"), "N0")) 'Mencetak GrandTotal                            
                            printer.Print("------------------------------------------")
                            ' A note never reprinted has a count of 0 after isnull and skips this
                            ' block. Otherwise the block shows the count, the current user, and
                            ' who authorised the reprint and when.
                            If Not .Rows(n).Item("cetak_ulang") = "0" Then
                                printer.Print("Reprint[" & .Rows(n).Item("cetak_ulang") & "] oleh:" & UserID)
                                printer.Print("Otorisasi:" & .Rows(n).Item("userid_cu") & "-" & Format(.Rows(n).Item("tgl_cu"), "dd/MM/yy HH:mm:ss") & "(______)")
                                printer.Print("------------------------------------------")
                            End If
                            printer.Print("Tanggal Terima Barang : " & Format(.Rows(n).Item("tanggal"), "dd MMM yyyy"))
                            ' Three 12-character columns joined by single spaces make a
                            ' 38-character line; the name row below uses the same widths to sit
                            ' under these headings.
                            printer.Print("Customer".PadRight(12) & " " & "Teknisi".PadRight(12) & " " & "Kacab".PadRight(12))
                            printer.Print("")
                            printer.Print("")
                            printer.Print("")
                            ' Left cuts each value to 12 characters and PadRight fills short ones,
                            ' e.g. Budi Santoso Wijaya prints as Budi Santoso and Ani as Ani plus
                            ' nine spaces.
                            printer.Print(Left(.Rows(n).Item("nama"), 12).PadRight(12) & " " & Left(.Rows(n).Item("kode_teknisi"), 12).PadRight(12) & " " & Left(.Rows(n).Item("kepala_cabang"), 12).PadRight(12))
                            printer.Print("------------------------------------------")
                            printer.Print("Tanggal Ambil Barang : ")
                            printer.Print("Teknisi".PadRight(12) & " " & "Customer".PadRight(12) & " " & "Kasir".PadRight(12))
                            printer.Print("")
                            printer.Print("")
                            printer.Print("")
                            ' The pickup block reorders the columns (technician, customer,
                            ' cashier) and fills the cashier with the logged-in UserID.
                            printer.Print(Left(.Rows(n).Item("kode_teknisi"), 12).PadRight(12) & " " & Left(.Rows(n).Item("nama"), 12).PadRight(12) & " " & Left(UserID, 12).PadRight(12))
                            printer.Print("------------------------------------------")
                            printer.Print("PERHATIAN")
                            printer.Print("1. Harap membawa Surat Persetujuan Service")
                            printer.Print("   ini pada saat pengambilan barang")
                            printer.Print("   service.")
                            printer.Print("2. Apabila barang service tidak diambil")
                            printer.Print("   dalam waktu 30 (tiga puluh) hari dari")
                            printer.Print("   tanggal pengambilan, maka barang")
                            printer.Print("   tersebut di luar tanggung jawab kami.")
                            printer.Print("3. Surat Persetujuan Service ini sekaligus")
                            printer.Print("   sebagai surat tanda terima barang.")
                            printer.Print("   Tanpa surat ini, maka barang tidak")
                            printer.Print("   dapat diambil.")
                            printer.Print("==========================================")
                            ' EndDoc sends this item's note to the printer as its own job before
                            ' the next row starts.
                            printer.EndDoc()
                        Next
                        If img IsNot Nothing Then img.Dispose()
                    Else
                        MessageBox.Show("Data yang dicetak tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End With
            End Using
            ' Restores the original default printer; unlike the first switch, this call does not
            ' wait for rundll32.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", defaultPrinter))
            '**********************************************************
            CloseConn()
        Catch ex As Exception
            ' The error path also restores the default printer and closes the connection before
            ' showing the message.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", defaultPrinter))
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    '===============================================================
    Public Sub Cetak_SPK_CR(ByVal Nomor_Faktur As String, ByVal Flag_PO As String)
        ' The connection is opened first, so every exit below, including the Catch, passes through
        ' CloseConn.
        OpenConn()
        ' Declared as Object, so SetDataSource, PrintToPrinter and the other report calls are
        ' bound at run time against whichever report class is chosen below.
        Dim ReportDoc As New Object
        Dim Judul As String = ""

        ' Only the exact value Y selects the pre-order report and title; any other flag, including
        ' empty, gives the regular service note.
        If Flag_PO = "Y" Then
            Judul = "PRE ORDER SPAREPART"
            ReportDoc = New Service_Jam_Nota_Service_PO '//Desain BARU 20240801
        Else
            Judul = "NOTA SERVICE"
            ReportDoc = New Service_Jam_Nota_Service '//Desain BARU 20240801
        End If
        '--------------------------------------------------------------------------------------------------
        'Cek Jenis Service
        '--------------------------------------------------------------------------------------------------
        SQL = "select top 1 jenis_service from Service_Jam where kode_perusahaan = '" & KodePerusahaan & "' and "
        ' The pre-order flag is part of the filter, so an invoice stored only with the other flag
        ' value counts as not found.
        SQL = SQL & "no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "' and pre_order = '" & Replace(Flag_PO, "'", "''") & "'"
        Try
        Using MyTable As DataSet = BindingTrans(SQL, False)
            If MyTable.Tables("MyTable").Rows.Count <> 0 Then
                ' Service types 1 and 2 only show a warning and print nothing; every other type
                ' value goes on to print the report.
                If MyTable.Tables("MyTable").Rows(0).Item("jenis_service") = "1" Then
                    MessageBox.Show("Jenis service ini service cepat!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    GoTo Lanjut
                Else
                    If MyTable.Tables("MyTable").Rows(0).Item("jenis_service") = "2" Then
                        MessageBox.Show("Jenis service ini service ganti BT/TJ!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        GoTo Lanjut
                    Else
                        ' This inner Try reports printing errors itself, so the flow still reaches
                        ' Lanjut and the outer Catch sees only failures of the type check.
                        Try
                            ReportDoc.SetDataSource(MyTable)
                            ReportDoc.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                            ' The selection formula repeats the three filters of the check query,
                            ' so the report covers the same invoice and pre-order flag, with
                            ' quotes doubled as in the SQL.
                            CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Service_Jam.No_faktur} = '" & Replace(Nomor_Faktur, "'", "''") & "' "
                            CRSF = CRSF & "and {service_jam.pre_order} = '" & Replace(Flag_PO, "'", "''") & "'"
                            ReportDoc.RecordSelectionFormula = CRSF
                            ReportDoc.SummaryInfo.ReportTitle = Judul
                            ' Prints two collated copies; a start and end page of 0 means every
                            ' page.
                            ReportDoc.PrintToPrinter(2, True, 0, 0)
                        Catch ex As Exception
                            MessageBox.Show("Gagal mencetak: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        GoTo Lanjut
                    End If
                End If
            Else
                MessageBox.Show("Data tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo Lanjut
            End If
        End Using
        Catch
            ' Releases the report and the connection, then rethrows, so the caller handles the
            ' error.
            ReportDoc.Close()
            ReportDoc.Dispose()
            CloseConn()
            Throw
        End Try
' Every branch jumps here, so the connection opened at the start is closed on every normal path
' through the Using block; an exception closes it in the Catch above.
Lanjut:
        ReportDoc.Close()
        ReportDoc.Dispose()
        CloseConn()
    End Sub

End Module
