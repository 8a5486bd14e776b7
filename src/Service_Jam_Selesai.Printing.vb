' Prints three documents for the service invoice entered in TxtNoFaktur: an invoice report in
' Print_Form, a machine warranty card in Print_Form1 and a battery warranty card in Print_Form2.
' Each report is shown only after its own data check finds rows. Queries go through BuatPerintah,
' which builds commands on the shared connection Cn and reuses the transaction of the shared Cmd,
' and through IsiDataSet, which returns the rows in a table named MyTable. Both warranty routines
' first save a QR image to a temp JPEG and store its bytes in the database.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management
Partial Public Class Service_Jam_Selesai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the generated QR image so that it can be saved as a JPEG before its bytes are
    ''' uploaded.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

#Region "Cetak Laporan"
    Private Sub Cetak_Faktur()
        Dim Report As New Service_Jam_Kwitansi
        Dim NoPelunasan As String = ""

        ' Looks for a payment whose detail line for this invoice has urutan '2'. If none is found,
        ' NoPelunasan stays "" and that value is still passed to the No_Pelunasan parameter.
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = @kode_perusahaan and b.no_faktur_jual = @no_faktur and b.urutan = '2'"
        Dim PerintahPelunasan As SqlCommand = BuatPerintah(SQL)
        PerintahPelunasan.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
        PerintahPelunasan.Parameters.AddWithValue("@no_faktur", TxtNoFaktur.Text)
        Using Pelunasan As DataSet = IsiDataSet(PerintahPelunasan)
            If Pelunasan.Tables("MyTable").Rows.Count <> 0 Then
                NoPelunasan = Pelunasan.Tables("MyTable").Rows(0).Item("no_pelunasan")
            End If
        End Using

        ' A NULL dp blocks printing. In that case the routine closes the connection and returns
        ' early. If no service_jam row exists at all, nothing is shown and no message appears.
        SQL = "select top 1 dp from service_jam where kode_perusahaan = @kode_perusahaan and "
        SQL = SQL & "no_faktur = @no_faktur"
        Dim PerintahFaktur As SqlCommand = BuatPerintah(SQL)
        PerintahFaktur.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
        PerintahFaktur.Parameters.AddWithValue("@no_faktur", TxtNoFaktur.Text)
        Using Data As DataSet = IsiDataSet(PerintahFaktur)
            If Data.Tables("MyTable").Rows.Count <> 0 Then
                If IsDBNull(Data.Tables("MyTable").Rows(0).Item("dp")) Then
                    MessageBox.Show("Faktur tidak dapat dicetak, karena belum divalidasi kasir!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    CloseConn()
                    Exit Sub
                End If

                With Print_Form
                    Report.SetDataSource(Data)
                    ' The report gets the one-row dataset, and the logon values are also applied
                    ' to the report's own database tables.
                    Report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    ' Single quotes in the invoice number are doubled, so AB'1 becomes 'AB''1'
                    ' inside the formula string.
                    CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Service_Jam.No_faktur} = '" & _
                                     TxtNoFaktur.Text.Replace("'", "''") & "'"
                    Report.RecordSelectionFormula = CRSF
                    Report.SummaryInfo.ReportTitle = ""

                    Dim crParameterFieldLocation As ParameterFieldDefinition
                    Dim crParameterFields As ParameterFieldDefinitions
                    Dim crParameterValues As ParameterValues
                    Dim crParameterDiscreteValue As ParameterDiscreteValue

                    Dim no_pelunasan As String = NoPelunasan
                    ' Fixed at "2" to match the urutan = '2' filter used in the payment lookup
                    ' above.
                    Dim no_bayar As String = "2"

                    crParameterFields = Report.DataDefinition.ParameterFields

                    ' Each parameter gets exactly one discrete value added to its CurrentValues.
                    ' ApplyCurrentValues is what makes that value take effect in the report.
                    crParameterFieldLocation = crParameterFields.Item("No_Pelunasan")
                    crParameterValues = crParameterFieldLocation.CurrentValues
                    crParameterDiscreteValue = New ParameterDiscreteValue()
                    crParameterDiscreteValue.Value = no_pelunasan
                    crParameterValues.Add(crParameterDiscreteValue)
                    crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                    crParameterFieldLocation = crParameterFields.Item("No_Bayar")
                    crParameterValues = crParameterFieldLocation.CurrentValues
                    crParameterDiscreteValue = New ParameterDiscreteValue()
                    crParameterDiscreteValue.Value = no_bayar
                    crParameterValues.Add(crParameterDiscreteValue)
                    crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

                    ' The suffix is added only once, so repeated prints on the shared form do not
                    ' stack it in the window title.
                    If Not .Text.EndsWith(" | Faktur Service Jam") Then .Text = .Text & " | Faktur Service Jam"
                    .CrystalReportViewer1.ReportSource = Report
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Stores a QR image for the invoice, then shows the warranty card only if the invoice has an
    ''' SPR/MESIN item line.
    ''' </summary>
    Private Sub Cetak_Kartu_Garansi_Mesin()
        PictureBox1.Image = Generate_QR_Grs(TxtNoFaktur.Text)

        ' The temp file name is fixed and is also used by the battery routine, so each call
        ' overwrites the previous image.
        Dim jpegPath As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "faktur.jpg")
        PictureBox1.Image.Save(jpegPath, Imaging.ImageFormat.Jpeg)

        fs = New FileStream(jpegPath, FileMode.Open, FileAccess.Read)
        FileSize = fs.Length
        ' The buffer is sized to the file length. For example, a 2048-byte file gives indices 0 to
        ' 2047, filled by a single Read call.
        ReDim rawData(CInt(FileSize) - 1)
        fs.Read(rawData, 0, FileSize)
        fs.Close()

        ' Replaces the shared Cmd with a command that has no transaction. From here on,
        ' BuatPerintah copies Nothing as the transaction.
        Cmd = New SqlCommand
        Cmd.Connection = Cn
        Cmd.CommandType = CommandType.Text
        Cmd.Parameters.Add("@foto", SqlDbType.Image).Value = rawData
        Cmd.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
        Cmd.Parameters.AddWithValue("@no_faktur", TxtNoFaktur.Text)
        SQL = "Update service_jam Set Img_QR = @foto "
        SQL = SQL & "Where kode_perusahaan = @kode_perusahaan and no_faktur = @no_faktur"
        Cmd.CommandText = SQL
        ' The image is stored before the MESIN check, so it is saved even when no card is shown
        ' afterwards.
        Cmd.ExecuteNonQuery()

        Dim Report As New Service_Jam_Kartu_Garansi

        SQL = "select top 1 a.no_faktur "
        SQL = SQL & "from service_jam as a inner join service_jam_barang as b on a.no_faktur = b.no_faktur "
        SQL = SQL & "where a.kode_perusahaan = @kode_perusahaan and "
        SQL = SQL & "a.no_faktur = @no_faktur and b.kode_jenis = 'SPR' and b.kode_kategori = 'MESIN'"
        Dim PerintahMesin As SqlCommand = BuatPerintah(SQL)
        PerintahMesin.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
        PerintahMesin.Parameters.AddWithValue("@no_faktur", TxtNoFaktur.Text)
        Using Data As DataSet = IsiDataSet(PerintahMesin)
            ' With no SPR/MESIN line, the routine ends without a report or a message.
            If Data.Tables("MyTable").Rows.Count <> 0 Then
                Report.SetDataSource(Data)
                Report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Service_Jam.No_faktur} = '" & _
                                 TxtNoFaktur.Text.Replace("'", "''") & "' and "
                ' The formula repeats the SQL filter, so the card lists only SPR/MESIN lines.
                CRSF &= "{Service_Jam_Barang.Kode_Jenis} = 'SPR' and {Service_Jam_Barang.Kode_Kategori} = 'MESIN'"

                Report.RecordSelectionFormula = CRSF
                Report.SummaryInfo.ReportTitle = ""

                With Print_Form1
                    If Not .Text.EndsWith(" | Kartu Garansi Service") Then .Text = .Text & " | Kartu Garansi Service"
                    .CrystalReportViewer1.ReportSource = Report
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds this user's staging rows in Cetak_QR_Baterai with one row per battery unit, stamps
    ''' them with the QR image, and then prints them.
    ''' </summary>
    Private Sub Cetak_Kartu_Garansi_Baterai()
        OpenConnTrans()
        ' Putting the transaction on Cmd lets BuatPerintah enlist the select and inserts below, as
        ' long as Cmd uses Cn. SqlClient rejects commands without that transaction while a local
        ' transaction is pending on the connection.
        Cmd.Transaction = Cn.BeginTransaction

        ' Clears only this company's and user's rows, so other users' staging data stays
        ' untouched.
        SQL = "Delete From Cetak_QR_Baterai Where Kode_Perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
        ExecuteTrans(SQL, False, -1, "")

        SQL = "SELECT dbo.Service_Jam.Kode_Perusahaan, dbo.Service_Jam.No_Faktur, dbo.Service_Jam.Tanggal, dbo.Service_Jam.Kode_Stock_Owner, "
        SQL &= "dbo.Service_Jam.Kode_Teknisi, dbo.Service_Jam.Img_QR, dbo.Service_Jam_Barang.Kode_Jenis, dbo.Service_Jam_Barang.Kode_Merk, "
        SQL &= "dbo.Service_Jam_Barang.Kode_Barang, dbo.Service_Jam_Barang.Jumlah "
        SQL &= "FROM dbo.Service_Jam INNER JOIN "
        SQL &= "dbo.Service_Jam_Barang ON dbo.Service_Jam.Kode_Perusahaan = dbo.Service_Jam_Barang.Kode_Perusahaan AND "
        SQL &= "dbo.Service_Jam.No_Faktur = dbo.Service_Jam_Barang.No_Faktur "
        SQL &= "WHERE dbo.Service_Jam.Kode_Perusahaan = @kode_perusahaan AND dbo.Service_Jam.No_Faktur = @no_faktur AND "
        SQL &= "dbo.Service_Jam_Barang.Kode_Jenis = 'BT'"
        Dim PerintahBaterai As SqlCommand = BuatPerintah(SQL)
        PerintahBaterai.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
        PerintahBaterai.Parameters.AddWithValue("@no_faktur", TxtNoFaktur.Text)
        Using Data As DataSet = IsiDataSet(PerintahBaterai)
            Dim Tabel As DataTable = Data.Tables("MyTable")

            If Tabel.Rows.Count <> 0 Then
                For i As Integer = 0 To Tabel.Rows.Count - 1
                    ' Runs Jumlah times. A line with Jumlah 3 inserts three identical rows, and
                    ' Jumlah 0 inserts none.
                    For a As Integer = 1 To Tabel.Rows(i).Item("jumlah")
                        SQL = "Insert Into Cetak_QR_Baterai(kode_perusahaan,no_faktur,tanggal,kode_stock_owner,kode_teknisi,kode_jenis,kode_merk,kode_barang,userid)"
                        SQL = SQL + "Values(@kode_perusahaan,@no_faktur,@tanggal,@kode_stock_owner,@kode_teknisi,@kode_jenis,@kode_merk,@kode_barang,@userid)"
                        Using Sisip As SqlCommand = BuatPerintah(SQL)
                            Sisip.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
                            Sisip.Parameters.AddWithValue("@no_faktur", Convert.ToString(Tabel.Rows(i).Item("no_faktur")))
                            ' The date is passed as yyyy-MM-dd text, so any time part is dropped.
                            Sisip.Parameters.AddWithValue("@tanggal", Format(Tabel.Rows(i).Item("tanggal"), "yyyy-MM-dd"))
                            Sisip.Parameters.AddWithValue("@kode_stock_owner", Convert.ToString(Tabel.Rows(i).Item("kode_stock_owner")))
                            Sisip.Parameters.AddWithValue("@kode_teknisi", Convert.ToString(Tabel.Rows(i).Item("kode_teknisi")))
                            Sisip.Parameters.AddWithValue("@kode_jenis", Convert.ToString(Tabel.Rows(i).Item("kode_jenis")))
                            Sisip.Parameters.AddWithValue("@kode_merk", Convert.ToString(Tabel.Rows(i).Item("kode_merk")))
                            Sisip.Parameters.AddWithValue("@kode_barang", Convert.ToString(Tabel.Rows(i).Item("kode_barang")))
                            Sisip.Parameters.AddWithValue("@userid", UserID)
                            Sisip.ExecuteNonQuery()
                        End Using
                    Next
                Next
            End If
        End Using
        ' Commits the deletes and inserts together. The connection is then reopened without a
        ' transaction for the image update and the lookup.
        Cmd.Transaction.Commit()
        CloseTrans()
        OpenConn()

        PictureBox1.Image = Generate_QR_Grs(TxtNoFaktur.Text)

        Dim jpegPath As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "faktur.jpg")
        PictureBox1.Image.Save(jpegPath, Imaging.ImageFormat.Jpeg)

        fs = New FileStream(jpegPath, FileMode.Open, FileAccess.Read)
        FileSize = fs.Length
        ReDim rawData(CInt(FileSize) - 1)
        fs.Read(rawData, 0, FileSize)
        fs.Close()

        Cmd = New SqlCommand
        Cmd.Connection = Cn
        Cmd.CommandType = CommandType.Text
        Cmd.Parameters.Add("@foto", SqlDbType.Image).Value = rawData
        Cmd.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
        Cmd.Parameters.AddWithValue("@userid", UserID)
        ' Matches all of this user's staging rows, not just one invoice. This is correct here
        ' because the table was just cleared and refilled for this invoice.
        SQL = "Update Cetak_QR_Baterai Set Img_QR = @foto "
        SQL = SQL & "Where kode_perusahaan = @kode_perusahaan and userid = @userid"
        Cmd.CommandText = SQL
        Cmd.ExecuteNonQuery()

        Dim Report As New Service_Jam_Kartu_Garansi_Baterai

        ' Checks that at least one BT row was staged. An invoice with no BT lines prints nothing.
        SQL = "select top 1 no_faktur from cetak_qr_baterai "
        SQL = SQL & "where kode_perusahaan = @kode_perusahaan and no_faktur = @no_faktur and "
        SQL = SQL & "userid = @userid and kode_jenis = 'BT' "
        Dim PerintahCetak As SqlCommand = BuatPerintah(SQL)
        PerintahCetak.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
        PerintahCetak.Parameters.AddWithValue("@no_faktur", TxtNoFaktur.Text)
        PerintahCetak.Parameters.AddWithValue("@userid", UserID)
        Using Data As DataSet = IsiDataSet(PerintahCetak)
            If Data.Tables("MyTable").Rows.Count <> 0 Then
                Report.SetDataSource(Data)
                Report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                CRSF = "{Cetak_QR_Baterai.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Cetak_QR_Baterai.No_faktur} = '" & _
                                 TxtNoFaktur.Text.Replace("'", "''") & "' and "
                ' Adding UserID keeps the report to this user's staging rows when other users'
                ' rows exist.
                CRSF &= "{Cetak_QR_Baterai.Kode_Jenis} = 'BT' and {Cetak_QR_Baterai.UserID} = '" & UserID & "'"
                Report.RecordSelectionFormula = CRSF
                Report.SummaryInfo.ReportTitle = ""

                With Print_Form2
                    If Not .Text.EndsWith(" | Kartu Garansi Baterai") Then .Text = .Text & " | Kartu Garansi Baterai"
                    .CrystalReportViewer1.ReportSource = Report
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Builds a command on Cn. It inherits Cmd's transaction only when Cmd exists and uses the same
    ''' connection object; otherwise the transaction stays Nothing.
    ''' </summary>
    Private Function BuatPerintah(ByVal Teks As String) As SqlCommand
        Dim Perintah As New SqlCommand(Teks, Cn)
        If Cmd IsNot Nothing AndAlso Cmd.Connection Is Cn Then
            Perintah.Transaction = Cmd.Transaction
        End If
        Return Perintah
    End Function

    ''' <summary>
    ''' Fills a table named MyTable, which every caller reads by that name. The command passed in is
    ''' disposed here, so it cannot be reused afterwards.
    ''' </summary>
    Private Function IsiDataSet(ByVal Perintah As SqlCommand) As DataSet
        Dim Data As New DataSet
        Using Perintah
            Using Adapter As New SqlDataAdapter(Perintah)
                Adapter.Fill(Data, "MyTable")
            End Using
        End Using
        Return Data
    End Function
#End Region

End Class
