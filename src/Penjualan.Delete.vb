' Handles two actions on the sales form: pulling one line out of the item list back into the entry
' fields for editing, and deleting a whole saved sales invoice. Before deleting, it checks
' permission. It also checks that the saved detail count matches the list and that the invoice is
' not flagged paid. It then opens one transaction in which each sold quantity goes back to its
' purchase lot and item stock, and the linked settlement, journal and invoice rows are removed.
' Journal balance and per-item stock consistency are verified before commit, and any failed check
' rolls everything back and stops.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the focused row of LJual into the entry fields and then removes that row, so the user
    ''' edits the line and adds it back rather than changing it in place. An empty list exits at
    ''' once.
    ''' </summary>
    Private Sub LJual_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LJual.DoubleClick
        If LJual.Items.Count = 0 Then
            Exit Sub
        End If
        ' Column layout read here: 0 item name, 1 item code, 2 price, 3 quantity, 4 total, 5 to 12
        ' four discount pairs, 13 salesperson, 14 purchase invoice, 15 purchase line key, 16
        ' nominal discount, 17 technician.
        TxtNamaBarang.Text = LJual.FocusedItem.Text
        TxtKdBarang.Text = LJual.FocusedItem.SubItems(1).Text
        TxtHJual.Text = LJual.FocusedItem.SubItems(2).Text
        TxtJlh.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(3).Text)
        TxtTotal.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(4).Text)
        ' In each discount pair the first column (5, 7, 9, 11) passes through ChangeCommaToDot and
        ' the second (6, 8, 10, 12) through ChangeDotToNothing, matching how the two kinds of
        ' value are shown in the list.
        TxtDisc1.Text = ChangeCommaToDot(LJual.FocusedItem.SubItems(5).Text)
        TxtDisc11.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(6).Text)
        TxtDisc2.Text = ChangeCommaToDot(LJual.FocusedItem.SubItems(7).Text)
        TxtDisc22.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(8).Text)
        TxtDisc3.Text = ChangeCommaToDot(LJual.FocusedItem.SubItems(9).Text)
        TxtDisc33.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(10).Text)
        TxtDisc4.Text = ChangeCommaToDot(LJual.FocusedItem.SubItems(11).Text)
        TxtDisc44.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(12).Text)
        TxtDiscN.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(16).Text)
        ' The discount checkbox follows column 16: any non-zero value after ChangeDotToNothing
        ' ticks it, and zero clears it, with the result compared numerically against 0.
        If ChangeDotToNothing(LJual.FocusedItem.SubItems(16).Text) <> 0 Then
            ChkDisc.Checked = True
        Else
            ChkDisc.Checked = False
        End If
        CmbSales.Text = LJual.FocusedItem.SubItems(13).Text
        CmbTeknisi.Text = LJual.FocusedItem.SubItems(17).Text
        TxtNFBeli.Text = LJual.FocusedItem.SubItems(14).Text
        ' Column 15 fills both TxtUrut and TxtScan; TxtScan is the urut key the stock lookup below
        ' uses on purchase_details.
        TxtUrut.Text = LJual.FocusedItem.SubItems(15).Text
        TxtScan.Text = LJual.FocusedItem.SubItems(15).Text

        ' Only when the save button reads "&Simpan" is the lot remainder fetched: TxtStock gets
        ' sisa for the matching purchase row, or "0" when no row matches.
        If BtnSimpan.Text = "&Simpan" Then 'Cari stock yang diganti (khusus edit)
            OpenConn()
            SQL = "select sisa from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and urut = '" & TxtScan.Text.Replace("'", "''") & "'"
            Using RdJual As SqlDataReader = Open(SQL, False)
                If RdJual.Read Then
                    TxtStock.Text = RdJual("sisa")
                Else
                    TxtStock.Text = "0"
                End If
            End Using
            CloseConn()
        End If

        ' The row is removed only after all fields are copied, and HitungAll then recalculates
        ' without it; the line stays out of the list until it is added again.
        LJual.FocusedItem.Remove()
        LBarang.Visible = False
        TxtKdBarang.Focus()
        HitungAll()
    End Sub
    ''' <summary>
    ''' Deletes the invoice in TxtNoFaktur. Guards run in this order, and each one exits early:
    ''' permission via Grant_Oto, saved-versus-listed detail count via FnNotEqual, the paid flag,
    ''' then user confirmation. Only after all four does the transactional work start.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnHapus.Click
        Dim xMessaging As String
        Dim TglServer As Date
        Dim SisaBayar, SisaStockBeli, JlhTerima, Jlh As Double
        Dim TotalStock, TotalJOrderD As Integer
        Dim x, i, y, GIdx As Integer
        Dim xOke As Boolean

        'Cek Oto
        If Grant_Oto("HAPUS DATA PENJUALAN", True) = False Then
            Exit Sub
        End If
        ' The stock checks near the end walk the rows of LJual rather than the saved detail rows,
        ' so the two sets must agree before anything is deleted.
        If FnNotEqual("Penjualan_Details", "No_faktur", TxtNoFaktur.Text, LJual, "") Then
            MessageBox.Show("Jumlah data tersimpan dan di tabel tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Cek apakah faktur ybs sudah lunas
        OpenConn()
        SQL = "select flag_lunas from penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
        Using RdPelunasan As SqlDataReader = Open(SQL, False)
            If RdPelunasan.Read Then
                ' A flag_lunas of "Y" blocks deletion. The connection is closed here before Exit
                ' Sub because the CloseConn after the Using block would otherwise be skipped.
                If RdPelunasan("flag_lunas") = "Y" Then
                    MessageBox.Show("Faktur ini sudah lunas, batalkan dahulu pelunasannya" & Chr(13) & "setelah itu faktur baru dapat dihapus.", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CloseConn()
                    Exit Sub
                End If
            End If
        End Using
        CloseConn()

        ' MessageBox.Show returns a DialogResult that is stored as text; the comparison with vbNo
        ' works because both sides reduce to the same numeric code.
        xMessaging = MessageBox.Show("Anda yakin akan hapus data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If xMessaging = vbNo Then
            Exit Sub
        End If

        OpenConn()
        'Ambil jumlah Sisa Bayar
        TglServer = Now.Date
        Using RdGetDateServer As SqlDataReader = Open("select getdate() as tglserver", False)
            If RdGetDateServer.Read Then
                TglServer = RdGetDateServer("tglserver")
            End If
        End Using

        ' KodeVoucher is seeded from GetLastNumber for the server's year-month and the "JE01"
        ' series. The journal lookups further down overwrite it only when they find a row, and
        ' otherwise their deletes use this seeded value.
        KodeVoucher = GetLastNumber(Format(TglServer, "yyyyMM"), "JE01", KodePerusahaan)
        CloseConn()

        SisaBayar = 0
        For x = 0 To LCB.Items.Count - 1
            SisaBayar = SisaBayar + ChangeDotToNothing(LCB.Items.Item(x).SubItems(1).Text)
        Next
        'End Ambil jumlah Sisa Bayar

        Try
            ' Everything from here to Commit runs on one transaction on Cmd. Each early exit rolls
            ' back Cmd, and CmdHosting when it exists, before calling CloseTrans.
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            'Kembalikan Stock Barang
            SQL = "select * from penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            ' For each saved detail line of the invoice, the sold quantity goes back first to the
            ' purchase lot it was taken from and then to the item's master stock.
            Using RdGetDataPenjualan As DataSet = BindingTrans(SQL, False)
                For i = 0 To RdGetDataPenjualan.Tables("MyTable").Rows.Count - 1
                    JlhTerima = RdGetDataPenjualan.Tables("MyTable").Rows(i)("jumlah")
                    xOke = False
                    SisaStockBeli = 0

                    'Kembalikan Sisa Pembelian
                    SQL = "Select jumlah As JlhBeli,Sisa,urut "
                    SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "urut = '" & SqlLiteral(RdGetDataPenjualan.Tables("MyTable").Rows(i)("urut_pembelian")) & "'"
                    Using RdGetDataPembelian As DataSet = BindingTrans(SQL, False)
                        With RdGetDataPembelian.Tables("MyTable")
                            If .Rows.Count = 0 Then
                            Else
                                For y = 0 To .Rows.Count - 1
                                    ' For each purchase row, jlhbeli minus sisa is the amount
                                    ' already taken from that lot. If that is less than the
                                    ' quantity still to return, the lot is refilled to jlhbeli and
                                    ' the rest carries to the next row; otherwise sisa grows by
                                    ' the remaining quantity and the loop stops. Example: jlhbeli
                                    ' 10, sisa 4, returning 3 gives 6 not below 3, so sisa becomes
                                    ' 7. Returning 8 instead sets sisa to 10 and leaves 2 for the
                                    ' next row.
                                    If (.Rows(y).Item("jlhbeli") - .Rows(y).Item("sisa")) < JlhTerima Then
                                        Jlh = .Rows(y).Item("jlhbeli")
                                        JlhTerima = JlhTerima - (.Rows(y).Item("jlhbeli") - .Rows(y).Item("sisa"))
                                        xOke = True
                                    Else
                                        Jlh = .Rows(y).Item("sisa") + JlhTerima
                                        xOke = False
                                    End If
                                    ' Jlh is a Double joined straight into the statement text, and
                                    ' the row is matched on urut alone.
                                    SQL = "Update purchase_details set sisa = " & Jlh & " where "
                                    SQL = SQL & "urut = '" & SqlLiteral(.Rows(y).Item("urut")) & "'"
                                    ExecuteTrans(SQL, False, -1, "")

                                    'Jika TidakOke harus supply barang ke belakang,untuk database lain
                                    If xOke = False Then
                                        ' xOke False means the whole remaining quantity fitted
                                        ' into this lot, so no further purchase rows are touched.
                                        Exit For
                                    End If
                                Next
                            End If

                        End With
                    End Using
                    'End Kembalikan Sisa Pembelian

                    SQL = "Update Barang set stock = stock + " & RdGetDataPenjualan.Tables("MyTable").Rows(i)("jumlah") & " "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & SqlLiteral(RdGetDataPenjualan.Tables("MyTable").Rows(i)("kode_stock_owner")) & "' and "
                    SQL = SQL & "kode_jenis = '" & SqlLiteral(RdGetDataPenjualan.Tables("MyTable").Rows(i)("kode_jenis")) & "' and "
                    SQL = SQL & "kode_merk = '" & SqlLiteral(RdGetDataPenjualan.Tables("MyTable").Rows(i)("kode_merk")) & "' and "
                    SQL = SQL & "kode_kategori = '" & SqlLiteral(RdGetDataPenjualan.Tables("MyTable").Rows(i)("kode_kategori")) & "' and "
                    SQL = SQL & "kode_barang = '" & SqlLiteral(RdGetDataPenjualan.Tables("MyTable").Rows(i)("kode_barang")) & "' and "
                    SQL = SQL & "kode_modal = '" & SqlLiteral(RdGetDataPenjualan.Tables("MyTable").Rows(i)("kode_modal")) & "' and "
                    SQL = SQL & "kode_supplier = '" & SqlLiteral(RdGetDataPenjualan.Tables("MyTable").Rows(i)("kode_supplier")) & "'"
                    ExecuteTrans(SQL, False, -1, "")
                Next
            End Using
            'End Kembalikan Stock Barang

            SQL = "Select no_pelunasan From Pelunasan_Penjualan_Details "
            SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "no_faktur_jual = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            Using RdJualD As SqlDataReader = OpenTrans(SQL, False)
                If RdJualD.Read Then
                    GetNoVal = RdJualD("no_pelunasan")
                End If
            End Using
            SQL = "Delete from pelunasan_penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlLiteral(GetNoVal) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlLiteral(GetNoVal) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan_bayar where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlLiteral(GetNoVal) & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' Journal entries posted for the settlement are found through ref_no and removed,
            ' detail rows before the header.
            SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & SqlLiteral(GetNoVal) & "'"
            Using RdReadV As SqlDataReader = OpenTrans(SQL, False)
                If RdReadV.Read Then
                    KodeVoucher = RdReadV("kode_voucher")
                End If
            End Using
            SQL = "Delete from Detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & SqlLiteral(KodeVoucher) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & SqlLiteral(KodeVoucher) & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' The same removal runs for the journal posted against the invoice number itself;
            ' KodeVoucher is again replaced only when a row is found.
            SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            Using RdReadV As SqlDataReader = OpenTrans(SQL, False)
                If RdReadV.Read Then
                    KodeVoucher = RdReadV("kode_voucher")
                End If
            End Using
            SQL = "Delete from Detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & SqlLiteral(KodeVoucher) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & SqlLiteral(KodeVoucher) & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' Invoice details go before the header; all of these deletes remain uncommitted until
            ' the checks below pass.
            SQL = "delete from Penjualan_Details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "delete from penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            '---------------------------------------------------------------------
            'Check Balance atau Tidak Balance
            If TidakBalance(TxtNoFaktur.Text) = True Then
                'Rollback
                Cmd.Transaction.Rollback()
                ' TidakBalance runs inside the open transaction after every delete, so a true
                ' result undoes all changes above. The hosting command's transaction is rolled
                ' back too when CmdHosting exists.
                If CmdHosting IsNot Nothing Then
                    CmdHosting.Transaction.Rollback()
                End If

                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & Chr(13) & _
                                "faktur " & TxtNoFaktur.Text & " TIDAK BALANCE." & Chr(13) & Chr(13) & _
                                "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & Chr(13) & _
                                "SEGERA HUBUNGI PROGRAMMER . . ! !", _
                                "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                ' The log entry carries the sender and invoice number so the unbalanced case can
                ' be traced later.
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " TIDAK BALANCE")
                CloseTrans()
                Exit Sub
            End If
            '---------------------------------------------------------------------

            For GIdx = 0 To LJual.Items.Count - 1
                ' After the deletes, each line still in LJual gets a stock cross-check. Both
                ' totals reset to zero, so an item with no joined rows compares 0 with 0 and
                ' passes.
                TotalStock = 0
                TotalJOrderD = 0
                ' xData comes from GetGalo2Trans, keyed by the line's column 15, and only its
                ' sixth field (the modal code) is used. The other key parts come from the row text
                ' split on "|", indices 0 to 4 and 6.
                Dim xData() As String = GetGalo2Trans(CInt(LJual.Items(GIdx).SubItems(15).Text)).Split("|")
                xSplit = LJual.Items(GIdx).Text.Split("|")
                'Cek Double Stock
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL = SQL & "From Barang as a inner join purchase_details as b on "
                SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL = SQL & "a.kode_stock_owner = '" & SqlLiteral(xSplit(0).Trim) & "' and a.kode_jenis = '" & SqlLiteral(xSplit(1).Trim) & "' and "
                SQL = SQL & "a.kode_merk = '" & SqlLiteral(xSplit(2).Trim) & "' and a.kode_kategori = '" & SqlLiteral(xSplit(3).Trim) & "' and "
                SQL = SQL & "a.kode_barang = '" & SqlLiteral(xSplit(4).Trim) & "' and a.kode_modal = '" & SqlLiteral(xData(5).Trim) & "' and "
                SQL = SQL & "a.kode_supplier = '" & SqlLiteral(xSplit(6).Trim) & "'"
                SQL = SQL & "Group by a.stock"

                Using RdCekStock As SqlDataReader = OpenTrans(SQL, False)
                    If RdCekStock.Read Then
                        ' Both values pass through CekZERO before CInt; when no row matches, the
                        ' totals stay at their zero reset.
                        TotalStock = CInt(General_Class.CekZERO(RdCekStock("stock")))
                        TotalJOrderD = CInt(General_Class.CekZERO(RdCekStock("sisa")))
                    End If
                End Using
                'End Cek Double Stock

                'Cek Selisih Stock GS VS SS atau GS vs SS
                If TotalStock <> TotalJOrderD Then
                    ' Master stock differing from the sum of lot remainders aborts the whole
                    ' delete, and the message lists every key part of the offending item.
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & _
                                    "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                    "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                    "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                    "KODE MODAL : " & xData(5).Trim & Chr(13) & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                    "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If
                'End Cek Selisih Stock GS VS SS atau GS vs SS

                'Cek Selisih Stock GS
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, _
                                  xSplit(3).Trim, xSplit(4).Trim, xData(5).Trim, _
                                  xSplit(6).Trim, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> TotalStock Then
                    ' CekStock evaluates the same item key as of the current server time inside
                    ' the transaction, and its result must equal the master stock read above.
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & _
                                    "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                    "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                    "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                    "KODE MODAL : " & xData(5).Trim & Chr(13) & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                    "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                End If
                'End Cek Selisih Stock GS

                'Cek Selisih Stock SS
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, _
                                  xSplit(3).Trim, xSplit(4).Trim, xData(5).Trim, _
                                  xSplit(6).Trim, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> TotalJOrderD Then
                    ' The same CekStock call is compared with the lot total. The first check
                    ' already required the two totals to match, so this one fails only if CekStock
                    ' returns a different value on its second call.
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & Chr(13) & Chr(13) & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & Chr(13) & _
                                    "KODE JENIS : " & xSplit(1).Trim & Chr(13) & _
                                    "KODE MERK : " & xSplit(2).Trim & Chr(13) & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & Chr(13) & _
                                    "KODE BARANG : " & xSplit(4).Trim & Chr(13) & _
                                    "KODE MODAL : " & xData(5).Trim & Chr(13) & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & Chr(13) & Chr(13) & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & Chr(13) & Chr(13) & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                    "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
                'End Cek Selisih Stock SS
            Next

            ' Reached only when every listed line passes. The commit is made on Cmd's transaction,
            ' after which Kosong and the focus change return the form to entry.
            Cmd.Transaction.Commit()
            CloseTrans()
            Kosong()
            TxtNamaCust.Focus()
        Catch ex As Exception
            ' Any exception from the steps above lands here. The log line includes the last SQL
            ' text built, which points to the statement that was running.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Converts any value to text and doubles single quotes so it can sit inside a quoted SQL
    ''' literal; for example a'b becomes a''b. Nothing and DBNull both come back as an empty string.
    ''' </summary>
    Private Function SqlLiteral(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
End Class
