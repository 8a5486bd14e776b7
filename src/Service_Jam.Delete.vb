' Handles three jobs on the service form: reprinting a receipt for an invoice, pulling a labour
' line back into the edit boxes, and cancelling a whole invoice. Cancelling runs inside one
' transaction: it gives part quantities back to their purchase rows and to Barang.stock, marks the
' invoice Batal, and then checks every listed item for stock mismatches before it commits. The
' methods share the module-level SQL string, KodePerusahaan, UserId and the Cmd/Cn connection
' objects. Any write made through ExecuteTrans needs OpenConnTrans and BeginTransaction to run
' first, and every exit path ends in CloseTrans.
Imports System.Data.SqlClient
Partial Public Class Service_Jam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs two queries. The first finds the settlement number of the invoice's first payment
    ''' (urutan '1'); the second loads the invoice's dp field. If no settlement row matches,
    ''' No_Pelunasan stays "" and still goes to the report. If the invoice row is missing, nothing
    ''' is shown. If dp is NULL, the cashier has not validated the invoice yet and printing stops.
    ''' </summary>
    Private Sub Cetak_Kwitansi(ByVal Nomor_Faktur As String)
        Dim _Report As New Service_Jam_Kwitansi
        Dim No_Pelunasan As String = ""

        ' The settlement number is read on a separate plain connection before the dataset query
        ' below.
        SQL = "Select top 1 a.no_pelunasan "
        SQL += "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.no_pelunasan = b.no_pelunasan "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & Replace(Nomor_Faktur, "'", "''") & "' and b.urutan = '1'"
        Using RsTmp As SqlDataReader = Open(SQL, False)
            If RsTmp.Read Then
                No_Pelunasan = RsTmp.Item("no_pelunasan")
            End If
        End Using

        SQL = "select top 1 dp from service_jam where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "no_faktur = '" & Replace(Nomor_Faktur, "'", "''") & "'"
        Using MyTable As DataSet = BindingTrans(SQL, False)
            If MyTable.Tables("MyTable").Rows.Count <> 0 Then
                If IsDBNull(MyTable.Tables("MyTable").Rows(0)("dp")) Then
                    MessageBox.Show("Faktur tidak dapat dicetak, karena belum divalidasi kasir!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CloseConn()
                    Exit Sub
                End If

                With Print_Form
                    ' The report gets the dataset as its source and also a record selection
                    ' formula on the same company and invoice. Both must agree for the receipt to
                    ' show the right invoice.
                    _Report.SetDataSource(MyTable)
                    _Report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    ' SqlText doubles single quotes here as well, so an invoice number containing
                    ' a quote stays inside the formula's quoted literal.
                    CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Service_Jam.No_faktur} = '" & SqlText(Nomor_Faktur) & "'"
                    _Report.RecordSelectionFormula = CRSF
                    _Report.SummaryInfo.ReportTitle = ""
                    Dim parameters As CrystalDecisions.Shared.ParameterValues
                    Dim discrete As CrystalDecisions.Shared.ParameterDiscreteValue

                    Dim Fields As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions = _Report.DataDefinition.ParameterFields
                    Dim Field As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition

                    Field = Fields("No_Pelunasan")
                    ' Each parameter is filled the same way: take its CurrentValues, add one
                    ' discrete value, then ApplyCurrentValues. The value only reaches the report
                    ' after the apply call.
                    parameters = Field.CurrentValues
                    discrete = New CrystalDecisions.Shared.ParameterDiscreteValue
                    discrete.Value = No_Pelunasan
                    parameters.Add(discrete)
                    Field.ApplyCurrentValues(parameters)

                    Field = Fields("No_Bayar")
                    parameters = Field.CurrentValues
                    discrete = New CrystalDecisions.Shared.ParameterDiscreteValue
                    ' No_Bayar is fixed to "1", which matches the urutan = '1' filter used to pick
                    ' No_Pelunasan above.
                    discrete.Value = "1"
                    parameters.Add(discrete)
                    Field.ApplyCurrentValues(parameters)

                    'FUNGSI PENCETAKAN FAKTUR
                    If Not .Text.EndsWith(" | Faktur Service Jam") Then .Text &= " | Faktur Service Jam"

                    ' Print_Form is reused. The title suffix is appended only once, and the viewer
                    ' source is replaced on each print.
                    .CrystalReportViewer1.ReportSource = _Report
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using
    End Sub

    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' Grant_Oto gates reprinting. When it returns False nothing else runs, not even the form
        ' reset.
        If Grant_Oto("CETAK ULANG FAKTUR KWITANSI SERVICE JAM", True) = False Then Exit Sub

        ' Val("") and non-numeric text give 0, so the receipt is printed only when the DP box
        ' holds a nonzero number. The form is cleared either way.
        If Val(TxtTDP.Text) <> 0 Then
            Call Cetak_Kwitansi(TxtNoFaktur.Text)
        End If

        Call Kosong(False)
        LService.Focus()
        ' Focus goes to Print_Form last so the report window comes to the front after the form
        ' reset.
        Print_Form.Focus()
    End Sub

    Private Sub LJasa_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LJasa.DoubleClick
        ' Exiting on an empty list keeps FocusedItem from being read when there is no row.
        If LJasa.Items.Count = 0 Then Exit Sub

        If Grant_Oto("HAPUS DATA SERVICE JAM JASA", True) = False Then Exit Sub

        If LJasa.FocusedItem.SubItems(6).Text = "O" And Grant_Oto("HAPUS DATA SERVICE JAM JASA", True) = False Then
            MessageBox.Show("Item jasa yang diinput sales tidak dapat dihapus!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Editing a labour line means copying columns 0–6 back into the input boxes and then
        ' removing the row. The line comes back only if it is re-added, for example through ASK1
        ' from the discount box.
        TxtKodeJasa.Text = LJasa.FocusedItem.Text
        TxtKdJenis.Text = LJasa.FocusedItem.SubItems(1).Text
        TxtHargaJasa.Text = LJasa.FocusedItem.SubItems(2).Text
        ' Quantity, discount and total go through ChangeDotToNothing before they reach the numeric
        ' boxes. Code and price are copied as shown.
        TxtJlhJasa.Text = ChangeDotToNothing(LJasa.FocusedItem.SubItems(3).Text)
        TxtDiskonJasa.Text = ChangeDotToNothing(LJasa.FocusedItem.SubItems(4).Text)
        TxtTotalJasa.Text = ChangeDotToNothing(LJasa.FocusedItem.SubItems(5).Text)
        TxtONJasa.Text = LJasa.FocusedItem.SubItems(6).Text
        LJasa.FocusedItem.Remove()

        LJasaCari.Visible = False

        TxtKodeJasa.Focus()
        ' The totals are recomputed because the row has just left the list.
        Call HitungAll()
    End Sub

    Private Sub TxtJlhJasa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlhJasa.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtDiskonJasa.Focus()
        End If

        ' Only digits and backspace pass; any other key is replaced by Chr(0) and dropped. Enter
        ' is also dropped after focus moves, and so are "." and "-", so decimals and negatives
        ' cannot be typed.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtDiskonJasa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDiskonJasa.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the discount box is the commit point for a labour line. The add permission
            ' is checked, then ASK1 runs.
            If Grant_Oto("TAMBAH DATA SERVICE JAM JASA", True) = False Then Exit Sub

            Call ASK1()
        End If

        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Cancels the invoice shown. Part quantities go back to purchase rows and stock, the invoice
    ''' is flagged, and then each item in LJual is checked for stock consistency. Any mismatch rolls
    ''' back everything done so far.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim HapusX As String
        Dim MyTable As DataSet
        Dim RowPointer As Integer, X As Boolean, FQty As Double, QtySub As Double, Sisa As Double
        Dim MyTbl As DataSet
        Dim RowPtr As Integer
        Dim KodeListView() As String
        Dim InitGudang As Integer, SisaGudang As Integer

        If Grant_Oto("HAPUS DATA SERVICE JAM", True) = False Then Exit Sub

        HapusX = MessageBox.Show("Anda yakin akan hapus data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If HapusX = vbNo Then Exit Sub

        Try
            ' BindingTrans, ExecuteTrans and OpenTrans below all run on this transaction, so the
            ' later consistency queries already see the quantities given back here.
            OpenConnTrans()

            Cmd.Transaction = Cn.BeginTransaction

            'PROGRAM DI BAWAH INI UNTUK MENGURANGI QTY BELI_QTY pada pembelian
            SQL = "select * from Service_Jam_Barang "
            SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            MyTable = BindingTrans(SQL, False)
            Using MyTable
                With MyTable.Tables("MyTable")
                    For RowPointer = 0 To .Rows.Count - 1
                        ' QtySub is how much of this part line still has to be given back to
                        ' purchase rows.
                        QtySub = .Rows(RowPointer)("jumlah")
                        X = False : Sisa = 0
                        ' Purchase rows are matched by the part line's urut_pembelian. The loop
                        ' also covers several matching rows, carrying the remainder forward.
                        SQL = "Select jumlah As JlhBeli,Sisa,urut "
                        SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "urut = '" & SqlText(.Rows(RowPointer)("urut_pembelian")) & "'"
                        MyTbl = BindingTrans(SQL, False)
                        Using MyTbl
                            With MyTbl.Tables("MyTable")
                                If .Rows.Count Then
                                    For RowPtr = 0 To .Rows.Count - 1
                                        ' Used = jlhbeli − sisa. If used is less than QtySub, sisa
                                        ' is set to jlhbeli (fully restored) and the rest carries
                                        ' on. Otherwise sisa grows by QtySub and the loop stops.
                                        ' Example: jlhbeli 10, sisa 4, QtySub 3 gives used 6 ≥ 3,
                                        ' so sisa becomes 7. With QtySub 8, sisa becomes 10 and 2
                                        ' carries to the next row.
                                        If (.Rows(RowPtr)("jlhbeli") - .Rows(RowPtr)("sisa")) < QtySub Then
                                            FQty = .Rows(RowPtr)("jlhbeli")
                                            QtySub = QtySub - (.Rows(RowPtr)("jlhbeli") - .Rows(RowPtr)("sisa"))
                                            X = True
                                        Else
                                            FQty = .Rows(RowPtr)("sisa") + QtySub
                                            X = False
                                        End If
                                        ' This update filters on urut alone, not on
                                        ' kode_perusahaan.
                                        SQL = "Update purchase_details set sisa = " & FQty & " where "
                                        SQL = SQL & "urut = '" & SqlText(.Rows(RowPtr)("urut")) & "'"
                                        ExecuteTrans(SQL, False, -1, "")
                                        If X = False Then Exit For
                                    Next
                                End If
                            End With
                        End Using

                        ' UPDATE STOCK
                        SQL = "Update Barang set stock = stock + " & .Rows(RowPointer)("jumlah") & " "
                        ' Stock goes up by the part line's full jumlah whatever the purchase loop
                        ' above managed to place. The row is matched on all eight key columns.
                        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "kode_stock_owner = '" & SqlText(.Rows(RowPointer)("kode_stock_owner")) & "' and "
                        SQL = SQL & "kode_jenis = '" & SqlText(.Rows(RowPointer)("kode_jenis")) & "' and "
                        SQL = SQL & "kode_merk = '" & SqlText(.Rows(RowPointer)("kode_merk")) & "' and "
                        SQL = SQL & "kode_kategori = '" & SqlText(.Rows(RowPointer)("kode_kategori")) & "' and "
                        SQL = SQL & "kode_barang = '" & SqlText(.Rows(RowPointer)("kode_barang")) & "' and "
                        SQL = SQL & "kode_modal = '" & SqlText(.Rows(RowPointer)("kode_modal")) & "' and "
                        SQL = SQL & "kode_supplier = '" & SqlText(.Rows(RowPointer)("kode_supplier")) & "'"
                        ExecuteTrans(SQL, False, -1, "")
                    Next
                End With
            End Using

            ' The invoice is kept and flagged Batal = 'Y' with the cancelling user, not deleted.
            SQL = "Update Service_Jam Set Batal = 'Y',"
            SQL = SQL + "userid_batal = '" & UserId & "'"
            SQL = SQL & " Where kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            'BAGIAN STOCK SOFT STOCK==============================================
            For RowPointer = 0 To LJual.Items.Count - 1
                ' Both counters reset for each item, so a lookup that finds no row leaves 0 and 0.
                InitGudang = 0 : SisaGudang = 0

                ' Item keys come from the row text split on "|" at indices 0–4 and 6. Only
                ' kode_modal (index 5) comes from GetGalo2Trans on column 6. xSplit is a shared
                ' field.
                KodeListView = GetGalo2Trans(LJual.Items(RowPointer).SubItems(6).Text).Split("|")
                xSplit = LJual.Items(RowPointer).Text.Split("|")

                ' Compares Barang.stock with the sum of sisa across all purchase rows for the same
                ' eight-part key. After the updates above, the two should be equal.
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL = SQL & "From Barang as a inner join purchase_details as b on "
                SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "a.kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and a.kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and "
                SQL = SQL & "a.kode_merk = '" & SqlText(xSplit(2).Trim) & "' and a.kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and "
                SQL = SQL & "a.kode_barang = '" & SqlText(xSplit(4).Trim) & "' and a.kode_modal = '" & SqlText(KodeListView(5).Trim) & "' and "
                SQL = SQL & "a.kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                SQL = SQL & "Group by a.stock"
                Using Rs As SqlDataReader = OpenTrans(SQL, False)
                    If Rs.Read Then
                        InitGudang = General_Class.CekZERO(Rs.Item("stock"))
                        SisaGudang = General_Class.CekZERO(Rs.Item("sisa"))
                    End If
                End Using
                ' On a mismatch, both Cmd's transaction and the CmdHosting transaction (if it
                ' exists) are rolled back. Then the keys are shown and logged, the connection is
                ' closed, and the method leaves, so nothing of this cancellation is kept.
                If InitGudang <> SisaGudang Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()

                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                        "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & _
                        "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                        "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                        "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                        "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                        "KODE MODAL : " & KodeListView(5).Trim & Chr(13) & _
                        "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                        "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                Else
                    ' This branch is reached only when stock equals the purchase sum. CekStock at
                    ' the current server time must also equal stock (GS), and a second CekStock
                    ' call must equal the sum (SS). Each call reads the server time again.
                    If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, _
                                KodeListView(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> InitGudang Then
                        Cmd.Transaction.Rollback()
                        If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()

                        MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                            "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & _
                            "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                            "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                            "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                            "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                            "KODE MODAL : " & KodeListView(5).Trim & Chr(13) & _
                            "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                            "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                            "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                        CloseTrans()
                        Exit Sub
                    ElseIf CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, _
                                KodeListView(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> SisaGudang Then
                        Cmd.Transaction.Rollback()
                        If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()

                        MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                            "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & _
                            "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                            "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                            "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                            "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                            "KODE MODAL : " & KodeListView(5).Trim & Chr(13) & _
                            "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                            "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                            "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                        CloseTrans()
                        Exit Sub
                    End If
                End If
            Next

            ' Commit happens only after every item in LJual has passed all three checks.
            Cmd.Transaction.Commit()
            CloseTrans()

            Call Kosong(False)
            LService.Focus()
        Catch Ex As Exception
            ' The log records the last SQL text built, which points to the statement that was
            ' being prepared or run when the error was raised.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & Ex.Message & " | " & SQL)
            MessageBox.Show(Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Convert.ToString turns Nothing or DBNull into "" and accepts any column type. Each single
    ''' quote is then doubled, so O'Neil becomes O''Neil inside a quoted SQL literal.
    ''' </summary>
    Private Shared Function SqlText(ByVal Value As Object) As String
        Return Replace(Convert.ToString(Value), "'", "''")
    End Function

    ''' <summary>
    ''' Each change to a quantity, price or discount box recomputes the totals at once, so the
    ''' totals follow every keystroke.
    ''' </summary>
    Private Sub TxtJlhBarang_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlhBarang.TextChanged
        Call HitungAll()
    End Sub

    Private Sub TxtHJualBarang_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHJualBarang.TextChanged
        Call HitungAll()
    End Sub

    Private Sub TxtHargaJasa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtHargaJasa.TextChanged
        Call HitungAll()
    End Sub

    Private Sub TxtJlhJasa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtJlhJasa.TextChanged
        Call HitungAll()
    End Sub

    Private Sub TxtDiskonJasa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDiskonJasa.TextChanged
        Call HitungAll()
    End Sub

    Private Sub CmbGCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGCB.KeyPress
        ' Enter moves from the payment group to the payment method box.
        If e.KeyChar = Chr(13) Then
            CmbCB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reloads payment methods for the chosen group. Only methods linked to the current user in
    ''' users_cara_bayar are listed, in cara_bayar order. Each item reads "method | account |
    ''' charge", with the charge in N2 format, so 2.5 shows as 2.50.
    ''' </summary>
    Private Sub CmbGCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGCB.SelectedIndexChanged
        Call OpenConn()

        CmbCB.Items.Clear()
        SQL = "Select a.* "
        SQL += "from cara_bayar as a inner join users_cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.cara_bayar = b.cara_bayar "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & UserId & "' and "
        SQL += "a.kode_group = '" & Replace(CmbGCB.Text, "'", "''") & "' "
        SQL += "order by a.cara_bayar"
        Using Rs As SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                CmbCB.Items.Add(Rs.Item("cara_bayar") & " | " & Rs.Item("kode_account") & " | " & Format(Rs.Item("charge"), "N2"))
            Loop
        End Using
        CmbCB.SelectedItem = -1
        ' No method is selected after the reload, so the charge box is reset to "0".
        TxtCharge.Text = "0"

        Call CloseConn()
    End Sub

End Class
