' Prints or previews service intake and pickup documents for a service invoice number. Each
' routine follows the same path: open the connection, run a one-row lookup into a DataSet through
' BindingTrans, check the service type or pickup state, then bind a Crystal report to that
' DataSet. The report is logged on with the shared credentials and narrowed with a record
' selection formula. Intake receipts and order forms go straight to the printer and are closed in
' Finally, while pickup receipts and the statement letter are shown in Print_Form or Print_Form1.
' The routines share the SQL and CRSF variables and the company code KodePerusahaan, so each
' builds both strings fresh before use, and every path ends by calling CloseConn.
Imports CrystalDecisions.CrystalReports.Engine

Partial Module General_Module

    ''' <summary>
    ''' Prints the intake receipt for an invoice, filtered by its pre-order flag. Only a row whose
    ''' jenis_service is neither "1" nor "2" reaches the printer; those two codes get a warning
    ''' instead.
    ''' </summary>
    Public Sub Cetak_Tanda_Terima_PreOrder(ByVal Nomor_Faktur As String, ByVal Flag_PO As String)
        Call OpenConn()
        Dim Judul_TT As String = ""

        'Cek PO atau tidak
        If Flag_PO = "Y" Then
            Judul_TT = "TANDA TERIMA BARANG KONSUMEN (PO SPAREPART)"
        Else
            Judul_TT = "TANDA TERIMA BARANG KONSUMEN (PO SPAREPART)"
        End If

        ' Single quotes in the invoice number and flag are doubled, so a value like A'1 becomes
        ' A''1 and stays one SQL literal. TOP 1 keeps only the first matching row, which is all
        ' the type check needs.
        SQL = "select top 1 jenis_service from Service_Jam where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "' and pre_order = '" & Replace(Flag_PO, "'", "''") & "'"

        Using dsData As DataSet = BindingTrans(SQL, False)

            ' An empty table means no Service_Jam row matches the company, invoice and flag, so
            ' the user is told nothing was found and nothing prints.
            If dsData.Tables("MyTable").Rows.Count <> 0 Then
                If dsData.Tables("MyTable").Rows(0).Item("jenis_service") = "1" Then
                    MessageBox.Show("Jenis service ini service cepat!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ElseIf dsData.Tables("MyTable").Rows(0).Item("jenis_service") = "2" Then
                    MessageBox.Show("Jenis service ini service ganti BT/TJ!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    ' The report object is created per call and closed and disposed in Finally, so
                    ' its engine resources are released whether printing succeeds or fails.
                    Dim myReport As New Service_Jam_Nota_TT_Preorder
                    Try
                        myReport.SetDataSource(dsData)
                        ' The DataSet carries only jenis_service; logging on lets the report read
                        ' its own fields from the database, limited by the selection formula
                        ' below.
                        myReport.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                        ' The Crystal formula repeats the company, invoice and pre-order filter of
                        ' the SQL query, with the same quote doubling, so the report reads the
                        ' record the type check was made on.
                        CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and " & _
                        "{Service_Jam.No_faktur} = '" & Replace(Nomor_Faktur, "'", "''") & "' "
                        CRSF = CRSF & "and {service_jam.pre_order} = '" & Replace(Flag_PO, "'", "''") & "'"

                        myReport.RecordSelectionFormula = CRSF
                        myReport.SummaryInfo.ReportTitle = Judul_TT
                        ' Sends three collated copies; a start and end page of 0 print every page.
                        myReport.PrintToPrinter(3, True, 0, 0)
                    Catch ex As Exception
                        ' Any failure from binding, logon or printing is shown with its message,
                        ' and Finally still releases the report.
                        MessageBox.Show("Gagal mencetak: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        myReport.Close()
                        myReport.Dispose()
                    End Try
                End If
            Else
                MessageBox.Show("Data tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using

        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Prints the warranty-claim intake receipt, with a title that names the claimed item kinds
    ''' found in service_jam_barang.
    ''' </summary>
    Public Sub Cetak_Tanda_Terima_Barang_Konsumen_Klaim_Garansi(ByVal Nomor_Faktur As String)

        Call OpenConn()
        Dim Judul_TT As String

        ' The closing parenthesis is left off here because every branch after the item loop
        ' appends it.
        Judul_TT = "TANDA TERIMA BARANG KONSUMEN (KLAIM GARANSI"

        ' Reads every item row of the invoice, not just one, so the title can reflect all item
        ' kinds on it.
        SQL = "SELECT kode_jenis FROM service_jam_barang WHERE kode_perusahaan = '" & KodePerusahaan & "' AND no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"

        Using dsJenis As DataSet = BindingTrans(SQL, False)
            Dim adaBaterai As Boolean = False
            Dim adaMesin As Boolean = False

            If dsJenis.Tables("MyTable").Rows.Count <> 0 Then
                ' Each code is trimmed and upper-cased before matching, so " bt " counts as
                ' battery; codes other than BT and SPR set neither flag.
                For Each row As DataRow In dsJenis.Tables("MyTable").Rows
                    Dim jenis = row.Item("kode_jenis").ToString().Trim().ToUpper()
                    If jenis = "BT" Then
                        adaBaterai = True
                    ElseIf jenis = "SPR" Then
                        adaMesin = True
                    End If
                Next
            End If

            ' Example: items BT and SPR give "...(KLAIM GARANSI BATERAI/MESIN)", only SPR gives
            ' "...(KLAIM GARANSI MESIN)", and no item rows give "...(KLAIM GARANSI)".
            If adaBaterai AndAlso adaMesin Then
                Judul_TT = Judul_TT & " BATERAI/MESIN)"
            ElseIf adaBaterai Then
                Judul_TT = Judul_TT & " BATERAI)"
            ElseIf adaMesin Then
                Judul_TT = Judul_TT & " MESIN)"
            Else
                Judul_TT = Judul_TT & ")"
            End If
        End Using

        ' Unlike the pre-order receipt, this lookup has no pre_order filter, and only
        ' jenis_service "1" is refused; code "2" prints here.
        SQL = "select top 1 jenis_service from Service_Jam where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"

        Using dsData As DataSet = BindingTrans(SQL, False)

            If dsData.Tables("MyTable").Rows.Count <> 0 Then
                If dsData.Tables("MyTable").Rows(0).Item("jenis_service") = "1" Then
                    MessageBox.Show("Jenis service ini service cepat!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    ' Uses the same report class as the pre-order receipt; only the title and the
                    ' narrower formula differ.
                    Dim myReport As New Service_Jam_Nota_TT_Preorder
                    Try
                        myReport.SetDataSource(dsData)
                        myReport.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                        ' The formula matches only company and invoice, mirroring the lookup
                        ' above.
                        CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and " & _
                        "{Service_Jam.No_faktur} = '" & Replace(Nomor_Faktur, "'", "''") & "' "

                        myReport.RecordSelectionFormula = CRSF
                        myReport.SummaryInfo.ReportTitle = Judul_TT
                        myReport.PrintToPrinter(3, True, 0, 0)
                    Catch ex As Exception
                        MessageBox.Show("Gagal mencetak: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        myReport.Close()
                        myReport.Dispose()
                    End Try
                End If
            Else
                MessageBox.Show("Data tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using

        Call CloseConn()

    End Sub


    ''' <summary>
    ''' Prints the spare-part order form with the same checks and filter as the pre-order receipt,
    ''' but through its own report class.
    ''' </summary>
    Public Sub Cetak_Order_PO(ByVal Nomor_Faktur As String, ByVal Flag_PO As String)
        Call OpenConn()
        Dim Judul_TT As String = ""

        'Cek PO atau tidak
        If Flag_PO = "Y" Then
            Judul_TT = "ORDER FORM (PO SPAREPART)"
        Else
            Judul_TT = "ORDER FORM (PO SPAREPART)"
        End If

        SQL = "select top 1 jenis_service from Service_Jam where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "' and pre_order = '" & Replace(Flag_PO, "'", "''") & "'"

        Using dsData As DataSet = BindingTrans(SQL, False)

            If dsData.Tables("MyTable").Rows.Count <> 0 Then
                If dsData.Tables("MyTable").Rows(0).Item("jenis_service") = "1" Then
                    MessageBox.Show("Jenis service ini service cepat!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ElseIf dsData.Tables("MyTable").Rows(0).Item("jenis_service") = "2" Then
                    MessageBox.Show("Jenis service ini service ganti BT/TJ!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    Dim myReport As New Service_Jam_Nota_Order_PO
                    Try
                        myReport.SetDataSource(dsData)
                        myReport.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                        CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and " & _
                        "{Service_Jam.No_faktur} = '" & Replace(Nomor_Faktur, "'", "''") & "' "
                        CRSF = CRSF & "and {service_jam.pre_order} = '" & Replace(Flag_PO, "'", "''") & "'"

                        myReport.RecordSelectionFormula = CRSF
                        myReport.SummaryInfo.ReportTitle = Judul_TT
                        ' One collated copy of every page, where the receipts print three.
                        myReport.PrintToPrinter(1, True, 0, 0)
                    Catch ex As Exception
                        MessageBox.Show("Gagal mencetak: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        myReport.Close()
                        myReport.Dispose()
                    End Try
                End If
            Else
                MessageBox.Show("Data tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using

        Call CloseConn()

    End Sub

    ''' <summary>
    ''' Previews the pickup receipt in Print_Form once the item has a pickup date.
    ''' </summary>
    Public Sub Cetak_Tanda_Terima(ByVal Nomor_Faktur As String)
        Call OpenConn()

        ' The inner join with service_jam_details means an invoice without a detail row counts as
        ' not found. ISNULL turns a missing pre_order into 'T', so the later "Y" comparison never
        ' meets DBNull.
        SQL = "select top 1 a.jenis_service,b.tgl_ambil,isnull(a.pre_order,'T') as pre_order "
        SQL = SQL & "from Service_Jam as a inner join service_jam_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_faktur = b.no_faktur "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "' "

        Using dsData As DataSet = BindingTrans(SQL, False)

            If dsData.Tables("MyTable").Rows.Count <> 0 Then
                ' A null tgl_ambil means the item has no pickup date yet, so the method leaves
                ' without a message. CloseConn is called here because Exit Sub skips the final
                ' call below, while Using still disposes the DataSet.
                If IsDBNull(dsData.Tables("MyTable").Rows(0).Item("tgl_ambil")) = True Then
                    Call CloseConn()
                    Exit Sub
                End If

                Dim myReport As New Service_Jam_TT
                ' With targets the form's default instance, so repeated calls reuse the same
                ' window and viewer.
                With Print_Form
                    myReport.SetDataSource(dsData)
                    myReport.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and " & _
                    "{Service_Jam.No_faktur} = '" & Replace(Nomor_Faktur, "'", "''") & "'"

                    myReport.RecordSelectionFormula = CRSF
                    'judul tanda terima khusus preorder agar beda judulnya
                    If dsData.Tables("MyTable").Rows(0).Item("pre_order") = "Y" Then
                        myReport.SummaryInfo.ReportTitle = "Pengambilan Barang Service (PO Sparepart)"
                    Else
                        myReport.SummaryInfo.ReportTitle = "Pengambilan Barang Service"
                    End If
                    ' The suffix is added only when missing, so calling this again does not stack
                    ' " | Tanda Terima Barang" onto the caption.
                    If Not .Text.EndsWith(" | Tanda Terima Barang") Then .Text = .Text & " | Tanda Terima Barang"
                    ' The report is not closed here because the viewer keeps showing it after this
                    ' method returns.
                    .CrystalReportViewer1.ReportSource = myReport
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()

                End With
            Else
                MessageBox.Show("Data tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using

        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Same pickup preview as Cetak_Tanda_Terima, but with a fixed warranty-claim title regardless
    ''' of pre_order.
    ''' </summary>
    Public Sub Cetak_Tanda_Terima_Klaim_Garansi(ByVal Nomor_Faktur As String)
        Call OpenConn()

        SQL = "select top 1 a.jenis_service,b.tgl_ambil,isnull(a.pre_order,'T') as pre_order "
        SQL = SQL & "from Service_Jam as a inner join service_jam_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_faktur = b.no_faktur "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "' "

        Using dsData As DataSet = BindingTrans(SQL, False)

            If dsData.Tables("MyTable").Rows.Count <> 0 Then
                ' Same rule as the regular pickup receipt: with no pickup date there is no preview
                ' and no message, and the connection is closed before leaving.
                If IsDBNull(dsData.Tables("MyTable").Rows(0).Item("tgl_ambil")) = True Then
                    Call CloseConn()
                    Exit Sub
                End If

                Dim myReport As New Service_Jam_TT
                With Print_Form
                    myReport.SetDataSource(dsData)
                    myReport.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and " & _
                    "{Service_Jam.No_faktur} = '" & Replace(Nomor_Faktur, "'", "''") & "'"

                    myReport.RecordSelectionFormula = CRSF
                    myReport.SummaryInfo.ReportTitle = "Pengambilan Barang Service (Klaim Garansi)"
                    If Not .Text.EndsWith(" | Tanda Terima Barang") Then .Text = .Text & " | Tanda Terima Barang"
                    .CrystalReportViewer1.ReportSource = myReport
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()

                End With
            Else
                MessageBox.Show("Data tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using

        Call CloseConn()
    End Sub
    ''' <summary>
    ''' Previews the statement letter in Print_Form1 for a lost or delegated receipt; OpsiCetak
    ''' picks the text passed to the report's Keterangan parameter.
    ''' </summary>
    Public Sub Cetak_Surat_Penyataan(ByVal Nomor_Faktur As String, ByVal OpsiCetak As String)
        Call OpenConn()

        ' ISNULL maps a missing nota_hilang to 'T' before the check below.
        SQL = "select top 1 no_faktur,jenis_service,isnull(nota_hilang,'T') as nota_hilang from Service_Jam where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"

        Using dsData As DataSet = BindingTrans(SQL, False)

            If dsData.Tables("MyTable").Rows.Count <> 0 Then
                If dsData.Tables("MyTable").Rows(0).Item("jenis_service") = "1" Then
                    MessageBox.Show("Jenis service ini service cepat!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ElseIf IsDBNull(dsData.Tables("MyTable").Rows(0).Item("nota_hilang")) = True OrElse Val(dsData.Tables("MyTable").Rows(0).Item("nota_hilang").ToString()) <= 0 Then
                    MessageBox.Show("Service ini tidak ada nota hilang atau diwakilkan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    Dim myReport As New Service_Jam_Surat_Pernyataan
                    With Print_Form1
                        myReport.SetDataSource(dsData)
                        myReport.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                        CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and " & _
                        "{Service_Jam.No_faktur} = '" & Replace(Nomor_Faktur, "'", "''") & "'"

                        myReport.RecordSelectionFormula = CRSF

                        'isi keterangan di crystal
                        Dim ParamFields As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
                        Dim ParamField As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
                        Dim ParamValues As CrystalDecisions.Shared.ParameterValues
                        Dim myparavalue As CrystalDecisions.Shared.ParameterDiscreteValue

                        ' A discrete value is added to the current values of the report's
                        ' Keterangan parameter, and ApplyCurrentValues hands the set back to the
                        ' report.
                        ParamFields = myReport.DataDefinition.ParameterFields
                        ParamField = ParamFields.Item("Keterangan")
                        ParamValues = ParamField.CurrentValues
                        myparavalue = New CrystalDecisions.Shared.ParameterDiscreteValue

                        ' Options "1", "2" and "3" set the statement text; any other option leaves
                        ' the parameter empty.
                        If OpsiCetak = "1" Then
                            myparavalue.Value = "Nota tanda terima service tersebut diatas tidak dapat ditemukan atau sudah hilang, dan bahwa surat pernyataan ini berlaku sebagai pengganti nota tanda terima service."
                        ElseIf OpsiCetak = "2" Then
                            myparavalue.Value = "Nota tanda terima service tersebut diatas tidak dapat ditemukan atau sudah hilang, dan bahwa surat pernyataan ini berlaku sebagai pengganti nota tanda terima service."
                        ElseIf OpsiCetak = "3" Then
                            myparavalue.Value = "Nota tanda terima service tersebut diatas tidak dapat ditemukan atau sudah hilang, dan bahwa surat pernyataan ini berlaku sebagai pengganti nota tanda terima service."
                        Else
                            myparavalue.Value = ""
                        End If

                        ParamValues.Add(myparavalue)
                        ParamField.ApplyCurrentValues(ParamValues)
                        ' An empty string leaves the report title blank.
                        myReport.SummaryInfo.ReportTitle = ""
                        'Lewat Cristal
                        If Not .Text.EndsWith(" | Surat Pernyataan") Then .Text = .Text & " | Surat Pernyataan"
                        .CrystalReportViewer1.ReportSource = myReport
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()
                    End With
                End If
            Else
                MessageBox.Show("Data tidak ditemukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using

        Call CloseConn()
    End Sub

End Module
