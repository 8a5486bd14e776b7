' Builds and prints two documents for one service invoice. The battery warranty card path works in
' three phases. First, inside one transaction, it rebuilds this company's and user's staging rows
' in Cetak_QR_Baterai. Then, outside the transaction, it attaches a QR image to those rows.
' Finally it shows a Crystal report filtered to the same rows. The spare-part usage slip is
' printed line by line on a thermal printer, which is made the Windows default for the job. Both
' paths share the module-level connection and command, which Siapkan_Perintah and Isi_Data always
' act on.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Drawing
Imports Microsoft.VisualBasic.PowerPacks.Printing

Partial Module General_Module

    ''' <summary>
    ''' Shared by every routine here. Siapkan_Perintah and Isi_Data work on whatever command object
    ''' Cmd holds at the time of the call.
    ''' </summary>
    Public Cn As SqlConnection
    Public Cmd As SqlCommand
    ''' <summary>
    ''' Holds the last Crystal record selection formula built by Cetak_Kartu_Garansi_Baterai.
    ''' </summary>
    Public CRSF As String

    Public Sub Cetak_Kartu_Garansi_Baterai(ByVal No_Faktur As String)
        Dim xLoop_, yLoop_ As Integer
        Dim ErrNum As Byte
        Dim Img As System.Drawing.Image
        Dim imgByte() As Byte
        Dim xKode_Merk As String
        Dim xKode_Barang As String
        Dim xTgl_Garansi As String

        ErrNum = 0

        OpenConnTrans()
        Cmd.Connection = Cn
        Cmd.CommandType = CommandType.Text
        ' The transaction must also be assigned to Cmd. SqlClient rejects commands on a connection
        ' with a pending local transaction unless they carry it, and that includes the Fill inside
        ' Isi_Data.
        Cmd.Transaction = Cn.BeginTransaction()
        Try

        ' Clears this user's earlier staging rows. The image update and the report filter below
        ' select by company and user alone, so leftover rows would otherwise be included.
        SQL = "Delete From Cetak_QR_Baterai Where Kode_Perusahaan = @p0 and userid = @p1"
        Siapkan_Perintah(SQL, KodePerusahaan, UserID)
        Cmd.ExecuteNonQuery()

        ' The LEFT JOIN still returns the header row when the invoice has no items. ISNULL makes
        ' Jumlah 1 in that case, so one card is still staged.
        SQL = "SELECT dbo.Service_Jam.Kode_Perusahaan, dbo.Service_Jam.No_Faktur, dbo.Service_Jam.Tanggal, dbo.Service_Jam.Kode_Stock_Owner, "
        SQL = SQL & "dbo.Service_Jam.Kode_Teknisi, dbo.Service_Jam_Barang.Kode_Jenis, dbo.Service_Jam_Barang.Kode_Merk, "
        SQL = SQL & "dbo.Service_Jam_Barang.Kode_Barang, ISNULL(dbo.Service_Jam_Barang.Jumlah,1) as Jumlah, dbo.Service_Jam_Barang.Tgl_Garansi, "
        SQL = SQL & "dbo.Service_Jam_Barang.Urutan, ISNULL(dbo.Service_Jam.Cetak_Ulang,0) AS Cetak_Ulang, "
        SQL = SQL & "ISNULL(dbo.Service_Jam.UserID_CU,'') AS UserID_CU, dbo.Service_Jam.Tgl_CU "
        SQL = SQL & "FROM dbo.Service_Jam LEFT OUTER JOIN "
        SQL = SQL & "dbo.Service_Jam_Barang ON dbo.Service_Jam.Kode_Perusahaan = dbo.Service_Jam_Barang.Kode_Perusahaan AND "
        SQL = SQL & "dbo.Service_Jam.No_Faktur = dbo.Service_Jam_Barang.No_Faktur "

        SQL = SQL & "WHERE dbo.Service_Jam.Kode_Perusahaan = @p0 AND "
        SQL = SQL & "dbo.Service_Jam.No_Faktur = @p1 "
        Siapkan_Perintah(SQL, KodePerusahaan, No_Faktur)

        Using DS = Isi_Data()
            With DS.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    For yLoop_ = 0 To .Rows.Count - 1
                        ' Stages one row per unit. A Jumlah of 3 gives three identical rows, while
                        ' 0 gives none for that item.
                        For xLoop_ = 1 To .Rows(yLoop_)("jumlah")
                            ' Defaults the expiry to 24 months after today and replaces it with
                            ' the item's own Tgl_Garansi when one is set. Both are stored as
                            ' yyyy-MM-dd strings.
                            Dim xTgl_Expired As String = Format(Now().Date.AddMonths(24), "yyyy-MM-dd")
                            If Not IsDBNull(.Rows(yLoop_)("tgl_garansi")) Then
                                xTgl_Expired = Format(.Rows(yLoop_)("tgl_garansi"), "yyyy-MM-dd")
                            End If

                            xKode_Merk = ""
                            xKode_Barang = ""
                            ' Looks first for the details row with the same Urutan as the item.
                            SQL = "Select kode_merk, kode_barang from service_jam_details where kode_perusahaan = @p0 and "
                            SQL = SQL & "no_faktur = @p1 and urutan = @p2"
                            Siapkan_Perintah(SQL, KodePerusahaan, .Rows(yLoop_)("no_faktur").ToString, .Rows(yLoop_)("urutan").ToString)
                            ' The reader is closed by Using before the next command runs on the
                            ' same connection.
                            Using RD = Cmd.ExecuteReader()
                                If RD.Read Then
                                    xKode_Merk = If(IsDBNull(RD("kode_merk")), "", RD("kode_merk").ToString)
                                    xKode_Barang = If(IsDBNull(RD("kode_barang")), "", RD("kode_barang").ToString)
                                End If
                            End Using

                            ' Falls back only when neither value was found. It then uses the first
                            ' details row the server returns for the invoice, in any line order.
                            If String.IsNullOrEmpty(xKode_Merk) AndAlso String.IsNullOrEmpty(xKode_Barang) Then
                                SQL = "Select kode_merk, kode_barang from service_jam_details where kode_perusahaan = @p0 and "
                                SQL = SQL & "no_faktur = @p1"
                                Siapkan_Perintah(SQL, KodePerusahaan, .Rows(yLoop_)("no_faktur").ToString)
                                Using RD = Cmd.ExecuteReader()
                                    If RD.Read Then
                                        xKode_Merk = If(IsDBNull(RD("kode_merk")), "", RD("kode_merk").ToString)
                                        xKode_Barang = If(IsDBNull(RD("kode_barang")), "", RD("kode_barang").ToString)
                                    End If
                                End Using
                            End If

                            SQL = "Insert Into Cetak_QR_Baterai(kode_perusahaan,no_faktur,tanggal,kode_stock_owner,kode_teknisi,kode_jenis,kode_merk,"
                            SQL = SQL & "kode_barang,userid,tgl_expired,merk_jam,seri_jam,cetak_ulang,userid_cu,tgl_cu)"
                            SQL = SQL & "Values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,"
                            ' Tgl_CU is stored as a literal NULL when absent. @p14 is still added
                            ' as an empty string, but the text does not refer to it.
                            Dim xTgl_CU As String = ""
                            If IsDBNull(.Rows(yLoop_)("tgl_cu")) Then
                                SQL = SQL & "NULL)"
                            Else
                                SQL = SQL & "@p14)"
                                xTgl_CU = Format(.Rows(yLoop_)("tgl_cu"), "yyyy-MM-dd HH:mm:ss")
                            End If

                            ' Parameter order must match @p0 to @p14. Merk_jam and seri_jam take
                            ' the details values, while kode_merk and kode_barang come from
                            ' Service_Jam_Barang.
                            Siapkan_Perintah(SQL, KodePerusahaan, .Rows(yLoop_)("no_faktur").ToString, Format(.Rows(yLoop_)("tanggal"), "yyyy-MM-dd"),
                                             .Rows(yLoop_)("kode_stock_owner").ToString, .Rows(yLoop_)("kode_teknisi").ToString, .Rows(yLoop_)("kode_jenis").ToString,
                                             .Rows(yLoop_)("kode_merk").ToString, .Rows(yLoop_)("kode_barang").ToString, UserID, xTgl_Expired, xKode_Merk, xKode_Barang,
                                             .Rows(yLoop_)("cetak_ulang").ToString, .Rows(yLoop_)("userid_cu").ToString, xTgl_CU)
                            Cmd.ExecuteNonQuery()
                        Next
                    Next
                Else
                    ' With no rows, the delete is still committed, so the user's staging is left
                    ' empty. The routine then warns and leaves before any QR or report work.
                    Cmd.Transaction.Commit() : CloseTrans()
                    MessageBox.Show("Data tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning) : Exit Sub
                End If
            End With
        End Using

        Cmd.Transaction.Commit() : CloseTrans()
        Catch
            ' Rollback is wrapped because it can itself throw on a broken connection. Such an
            ' error would otherwise hide the original exception, which Throw re-raises afterwards.
            Try
                Cmd.Transaction.Rollback()
            Catch
            End Try
            CloseTrans()
            Throw
        End Try
        ' Everything from here on runs without a transaction, so a failure below leaves the
        ' committed staging rows in place.
        OpenConn()

        Img = Generate_QR_Grs(No_Faktur)
        Using MS = New System.IO.MemoryStream
            Img.Save(MS, System.Drawing.Imaging.ImageFormat.Jpeg)
            imgByte = MS.ToArray()
        End Using

        ' A fresh command replaces the shared one. Named parameters are used here instead of the
        ' @pN scheme, and Nothing still becomes an empty string.
        Cmd = New SqlCommand
        Cmd.Connection = Cn
        Cmd.CommandType = CommandType.Text
        Cmd.Parameters.Add("@foto", SqlDbType.Image).Value = imgByte
        Cmd.Parameters.AddWithValue("@kode_perusahaan", If(KodePerusahaan, ""))
        Cmd.Parameters.AddWithValue("@userid", If(UserID, ""))

        ' Writes the same JPEG bytes into every staged row of this company and user. After the
        ' delete and insert above, those are exactly this invoice's cards.
        SQL = "Update Cetak_QR_Baterai Set Img_QR = @foto "
        SQL = SQL & "Where kode_perusahaan = @kode_perusahaan and userid = @userid"
        Cmd.CommandText = SQL : Cmd.ExecuteNonQuery()
        Img.Dispose()

        Dim Rpt1 As New Service_Jam_Kartu_Garansi_Baterai
        SQL = "select top 1 no_faktur from cetak_qr_baterai "
        SQL = SQL & "where kode_perusahaan = @p0 and no_faktur = @p1 and "
        SQL = SQL & "userid = @p2 "
        ' Checks that at least one staged row exists. When none does, nothing is shown and no
        ' message appears.
        Siapkan_Perintah(SQL, KodePerusahaan, No_Faktur, UserID)
        Using MyTable = Isi_Data()
            If MyTable.Tables("MyTable").Rows.Count <> 0 Then
                Rpt1.SetDataSource(MyTable)
                Rpt1.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                ' Crystal string literals are single-quoted, so each embedded quote is doubled.
                ' For example, A'B becomes 'A''B'.
                CRSF = "{Cetak_QR_Baterai.Kode_Perusahaan} = '" & Replace(KodePerusahaan, "'", "''") & "' and {Cetak_QR_Baterai.No_faktur} = '" & Replace(No_Faktur, "'", "''") & "' and "
                CRSF = CRSF & "{Cetak_QR_Baterai.UserID} = '" & Replace(UserID, "'", "''") & "'"
                Rpt1.RecordSelectionFormula = CRSF

                Rpt1.SummaryInfo.ReportTitle = ""

                With Print_Form2
                    ' Print_Form2 is reused between calls, so the suffix is added only if the
                    ' title does not already end with it.
                    If Not .Text.EndsWith(" | Kartu Garansi") Then .Text += " | Kartu Garansi"
                    .CrystalReportViewer1.ReportSource = Rpt1
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using

        CloseConn()

    End Sub

    Public Sub Cetak_Pemakaian_Alat(ByVal Nomor_Faktur As String)

        Dim i As Integer
        Dim GTotal As Double
        Dim GQty As Integer
        Dim xPrinterName As String

        ' The document is only used to read the current default printer's name, so it can be
        ' restored later.
        Dim pdoc As New Printing.PrintDocument

        xPrinterName = pdoc.DefaultPageSettings.PrinterSettings.PrinterName
        If xPThermal = "" Then xPThermal = xPrinterName

        ' Makes the thermal printer the Windows default and waits for the switch to finish. The
        ' VB6-style Printer below is given no printer name, so it prints to the default.
        Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPThermal), AppWinStyle.MinimizedFocus, True)

        Try
            OpenConn()

            Cmd = New SqlCommand
            Cmd.Connection = Cn
            Cmd.CommandType = CommandType.Text

            ' The inner joins drop the invoice entirely if it has no items, stock owner or
            ' customer, and then nothing is printed. Both tables return a column named alamat. The
            ' adapter renames the second one, so "alamat" below is the stock owner's address.
            SQL = "select c.alamat,c.telepon,c.whatsapp,c.instagram,c.kepala_cabang,a.tanggal,a.no_faktur,d.nama,a.kode_customer,a.kode_teknisi,d.alamat,d.hp,"
            SQL = SQL & "a.kode_stock_owner,b.kode_jenis,b.kode_merk,b.kode_barang,b.jumlah,b.harga,a.userid, "
            SQL = SQL & "isnull(a.cetak_ulang,0) as cetak_ulang,isnull(a.userid_cu,'') as userid_cu,a.tgl_cu "
            SQL = SQL & "from service_jam as a inner join service_jam_barang as b on a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
            SQL = SQL & "inner join stock_owner as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_stock_owner = c.kode_stock_owner "
            SQL = SQL & "inner join customers as d on a.kode_perusahaan = d.kode_perusahaan and a.kode_kategori = d.kode_kategori and a.kode_customer = d.kode_customer "
            SQL = SQL & "where a.kode_perusahaan = @p0 and a.no_faktur = @p1"
            Siapkan_Perintah(SQL, KodePerusahaan, Nomor_Faktur)

            Using DS = Isi_Data()

                With DS.Tables("MyTable")
                    Dim myPrinter As New Compatibility.VB6.Printer
                    myPrinter = New Compatibility.VB6.Printer
                    If .Rows.Count <> 0 Then
                        ' A fixed-width font keeps the PadLeft and PadRight columns aligned within
                        ' the 42-character rule lines.
                        myPrinter.Font = New Font("Courier New", 8, FontStyle.Bold)
                        myPrinter.Print(NamaPerusahaan)
                        myPrinter.Print(.Rows(0)("alamat"))
                        myPrinter.Print("")
                        myPrinter.Print("PEMAKAIAN SPAREPART")
                        myPrinter.Print("")

                        myPrinter.Font = New Font("Courier New", 8, FontStyle.Bold)
                        myPrinter.Print("No.Nota Service  : " & .Rows(0)("no_faktur"))
                        myPrinter.Print("Tgl Nota Service : " & Format(.Rows(0)("tanggal"), "dd/MM/yyyy"))
                        myPrinter.Print("Nama Customer    : " & .Rows(0)("nama"))
                        myPrinter.Print("Nomor HP         : " & .Rows(0)("hp"))
                        myPrinter.Print("------------------------------------------")

                        GQty = 0
                        GTotal = 0.00
                        For i = 0 To .Rows.Count - 1
                            myPrinter.Print(.Rows(i)("kode_jenis") & " - " & .Rows(i)("kode_merk"))
                            myPrinter.Print(.Rows(i)("kode_barang"))
                            ' Jumlah 2 at harga 15000 prints "  2 x     15,000 =     30,000".
                            ' Widths are 3, 10 and 10, and the group separator follows the current
                            ' culture.
                            myPrinter.Print(Format(.Rows(i)("jumlah"), "N0").PadLeft(3) & " x " & Format(.Rows(i)("harga"), "N0").PadLeft(10) & " = " & Format(.Rows(i)("jumlah") * .Rows(i)("harga"), "N0").PadLeft(10))
                            GQty = GQty + (.Rows(i)("jumlah"))
                            GTotal = GTotal + (.Rows(i)("jumlah") * .Rows(i)("harga"))
                        Next
                        myPrinter.Print("------------------------------------------")
                        myPrinter.Print("Total Qty        : " & Format(GQty, "N0"))
                        myPrinter.Print("Grand Total      : " & "Rp." & Format(GTotal, "N0"))
                        myPrinter.Print("------------------------------------------")
                        myPrinter.Print("") : myPrinter.Print("Tanggal Cetak : " & Format(Now().Date, "dd MMMM yyyy"))
                        ' The comparison is late-bound against the string "0". The reprint count
                        ' and authorisation lines appear only for reprints.
                        If Not .Rows(0)("cetak_ulang") = "0" Then
                            myPrinter.Print("Reprint[" & .Rows(0)("cetak_ulang") & "] oleh:" & UserID)
                            myPrinter.Print("Otorisasi:" & .Rows(0)("userid_cu") & "-" & Format(.Rows(0)("tgl_cu"), "dd/MM/yy HH:mm:ss") & "(______)")
                            myPrinter.Print("")
                        End If
                        myPrinter.Print("Kasir".PadRight(15) & " " & "Teknisi".PadRight(15))
                        myPrinter.Print("")
                        myPrinter.Print("")
                        myPrinter.Print("")
                        ' Truncates to 15 characters and pads so each name sits under its heading.
                        myPrinter.Print(Left(UserID, 15).PadRight(15) & " " & Left(.Rows(0)("kode_teknisi"), 15).PadRight(15))
                        ' Sends the accumulated page to the printer as one job.
                        myPrinter.EndDoc()
                    End If
                End With

            End Using
            ' Restores the original default printer without waiting for the switch to finish.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPrinterName), AppWinStyle.MinimizedFocus)
            CloseConn()

        Catch ex As Exception
            ' The error path also restores the printer and closes the connection. It then only
            ' shows the message instead of re-raising it.
            Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", xPrinterName), AppWinStyle.MinimizedFocus)
            CloseConn()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Siapkan_Perintah(ByVal Perintah As String, ByVal ParamArray Nilai() As String)
        Cmd.Parameters.Clear()
        Cmd.CommandText = Perintah
        For n As Integer = 0 To Nilai.Length - 1
            Cmd.Parameters.AddWithValue("@p" & n, If(Nilai(n), ""))
        Next
    End Sub

    ''' <summary>
    ''' Fills a new DataSet under the table name "MyTable" from Cmd's current text and parameters.
    ''' The caller disposes the result.
    ''' </summary>
    Private Function Isi_Data() As DataSet
        Dim DS As New DataSet
        Using DA As New SqlDataAdapter(Cmd)
            DA.Fill(DS, "MyTable")
        End Using
        Return DS
    End Function

End Module
