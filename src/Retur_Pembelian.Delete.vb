' Deletes a saved purchase return and reverses its stock effects, and handles the form's pick
' lists, reprint, refresh and numbering. BtnHapus_Click first refuses when any return detail
' already has jumlah different from sisa. Inside one transaction it then gives the returned
' quantity back to the matching purchase_details rows' sisa and to Barang.stock, and deletes the
' detail and header rows. Before committing it checks, for each LvItems row, that Barang.stock,
' the summed purchase sisa and CekStock agree. LSupplier and LBarang copy the focused row into the
' edit fields, and LvItems_DoubleClick moves a saved line back into those fields.
Imports System.Data.SqlClient

Partial Public Class Retur_Pembelian
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Voucher number taken from GetLastNumber when a deletion is confirmed, keyed on the server's
    ''' year and month and the code JE01; it stays on the form after the click ends.
    ''' </summary>
    Dim KodeVoucher As String

    ''' <summary>
    ''' Runs in a fixed order: permission, list-versus-table check, sisa check on a plain
    ''' connection, confirmation, voucher number, then the transactional reversal and verification.
    ''' A verification failure rolls back and leaves before Kosong, so the form keeps its contents;
    ''' a successful Yes, a No, or a caught exception all end by clearing the form.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        If Grant_Oto("HAPUS DATA RETUR PEMBELIAN", True) = False Then Exit Sub

        'Cek data ListView dengan Tabel
        If FnNotEqual("retur_pembelian_details", "No_retur_beli", TxtNoFaktur.Text, LvItems, "") Then
            ' Reached when FnNotEqual reports that the saved retur_pembelian_details rows for this
            ' number and LvItems differ; the delete must stop because the later stock verification
            ' walks LvItems, not the table.
            MessageBox.Show("Jumlah data tersimpan dan di tabel tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Quotes are doubled so the number can sit inside the quoted SQL literals of the header
        ' and detail queries.
        Dim NoRetur As String = TxtNoFaktur.Text.Replace("'", "''")

        'Cek Sisa Jumlah
        '---------------------------------------------------
        OpenConn()
        ' Only returns with jenis_retur '2' are read; a number with another jenis yields no rows,
        ' so the loop finds nothing and the flow goes straight to confirmation.
        SQL = "Select b.jumlah,b.sisa "
        SQL += "from retur_pembelian as a inner join retur_pembelian_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.no_retur_beli = b.no_retur_beli "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_retur_beli = '" & NoRetur & "' and "
        SQL += "a.jenis_retur = '2'"
        Using Rs As SqlDataReader = Open(SQL, False)
            While Rs.Read
                ' Any row where jumlah and sisa differ, e.g. jumlah 5 with sisa 3, aborts with a
                ' warning; the connection is closed here because Exit Sub skips the CloseConn
                ' below.
                If Rs.Item("jumlah") <> Rs.Item("sisa") Then
                    MessageBox.Show("Penghapusan tidak dapat dilakukan karena" & vbCr & "stock sudah kembali . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CloseConn()
                    Exit Sub
                End If
            End While
        End Using

        CloseConn()
        '---------------------------------------------------

        Dim hps As String
        hps = MessageBox.Show("Anda yakin akan menghapus transaksi retur pembelian ini?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If hps = vbYes Then
            OpenConn()

            ' The local date is only a fallback; when the server answers, its getdate() value
            ' replaces it so the voucher month follows the server clock.
            Dim tgl As Date = Now.Date
            Using Rs As SqlDataReader = Open("select getdate() as tglserver", False)
                If Rs.Read Then
                    tgl = Rs.Item("tglserver")
                End If
            End Using
            ' Runs on the plain connection before the transaction opens, passing the server date
            ' as a yyyyMM key together with JE01 and the company code.
            KodeVoucher = GetLastNumber(Format(tgl, "yyyyMM"), "JE01", KodePerusahaan)
            CloseConn()
            Try
                OpenConnTrans()
                ' Everything from here to Commit runs in this transaction; each verification
                ' failure below calls Rollback before CloseTrans.
                Cmd.Transaction = Cn.BeginTransaction
                'Kembali Stock 
                SQL = "select * from Retur_Pembelian_Details where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & NoRetur & "'"
                ' Detail rows are re-read inside the transaction from the table, so the quantities
                ' reversed come from the saved return rather than the list view.
                Using Rs As DataSet = BindingTrans(SQL, False)
                    For a = 0 To Rs.Tables("MyTable").Rows.Count - 1
                        ' SisaRetur is the quantity of this detail line still to be given back to
                        ' purchase rows; it shrinks as rows are filled.
                        Dim SisaRetur As Double = Rs.Tables("MyTable").Rows(a).Item("jumlah")
                        Dim Habis As Boolean = False
                        Dim DS As Double = 0
                        ' Candidates are rows of the same purchase invoice (nf_pembelian) and the
                        ' same seven item keys whose sisa differs from jumlah, taken in no_faktur
                        ' order.
                        SQL = "Select no_faktur, jumlah As JlhBeli, Sisa, urut "
                        SQL += "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL += "kode_stock_owner = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_stock_owner")) & "' and "
                        SQL += "kode_jenis = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_jenis")) & "' and "
                        SQL += "kode_merk = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_merk")) & "' and "
                        SQL += "kode_kategori = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_kategori")) & "' and "
                        SQL += "kode_modal = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_modal")) & "' and "
                        SQL += "kode_supplier = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_supplier")) & "' and "
                        SQL += "kode_barang = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_barang")) & "' and Sisa <> Jumlah  and "
                        SQL += "no_faktur = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("nf_pembelian")) & "'"
                        SQL += "Order by No_Faktur ASC"
                        Using Rsx As DataSet = BindingTrans(SQL, False)
                            With Rsx.Tables("MyTable")
                                If .Rows.Count <> 0 Then
                                    For b = 0 To .Rows.Count - 1
                                        ' The gap jlhbeli minus sisa is what a purchase row can
                                        ' take back. Example: SisaRetur 5, row A jlhbeli 10 sisa 7
                                        ' (gap 3) becomes sisa 10 with 2 left; row B jlhbeli 8
                                        ' sisa 4 (gap 4) becomes sisa 6 and the loop ends. A gap
                                        ' exactly equal to SisaRetur takes the Else branch and
                                        ' lands on jlhbeli.
                                        If .Rows(b).Item("jlhbeli") - .Rows(b).Item("sisa") < SisaRetur Then
                                            DS = .Rows(b).Item("jlhbeli")
                                            SisaRetur = SisaRetur - (.Rows(b).Item("jlhbeli") - .Rows(b).Item("sisa"))
                                            Habis = True
                                        Else
                                            DS = .Rows(b).Item("sisa") + SisaRetur
                                            Habis = False
                                        End If

                                        ' Each candidate row is written at once, keyed only by its
                                        ' urut value.
                                        SQL = "Update purchase_details set sisa = " & DS
                                        SQL = SQL & " where urut = '" & SqlText(.Rows(b).Item("urut")) & "'"

                                        ExecuteTrans(SQL, False, -1, "")

                                        ' Habis is True only when a row was filled and quantity
                                        ' remains; if every candidate is filled with quantity
                                        ' still left, the loop just ends and the remainder is not
                                        ' written to any purchase row.
                                        If Habis = False Then Exit For
                                    Next
                                End If
                            End With
                        End Using

                        ' Barang.stock rises by the full detail jumlah, regardless of how much
                        ' sisa was restored above, matched on the same seven keys.
                        SQL = "Update Barang set stock = stock + " & Rs.Tables("MyTable").Rows(a).Item("jumlah") & " "
                        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "kode_stock_owner = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_stock_owner")) & "' and "
                        SQL = SQL & "kode_jenis = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_jenis")) & "' and "
                        SQL = SQL & "kode_merk = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_merk")) & "' and "
                        SQL = SQL & "kode_kategori = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_kategori")) & "' and "
                        SQL = SQL & "kode_modal = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_modal")) & "' and "
                        SQL = SQL & "kode_supplier = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_supplier")) & "' and "
                        SQL = SQL & "kode_barang = '" & SqlText(Rs.Tables("MyTable").Rows(a).Item("kode_barang")) & "'"
                        ExecuteTrans(SQL, False, -1, "")

                    Next
                End Using

                ' Details are deleted before the header, both filtered by company and return
                ' number.
                SQL = "delete from Retur_Pembelian_Details where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & NoRetur & "'"
                ExecuteTrans(SQL, False, -1, "")
                SQL = "delete from Retur_Pembelian where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & NoRetur & "'"
                ExecuteTrans(SQL, False, -1, "")

                'V 2
                'Cek Selisih Stock
                For a = 0 To LvItems.Items.Count - 1
                    ' Per LvItems row, StockMaster comes from Barang.stock and StockSisa from the
                    ' sum of sisa over the matching purchase_details rows; both stay 0 if the join
                    ' returns no row.
                    Dim StockMaster As Integer = 0
                    Dim StockSisa As Integer = 0

                    ' Grouping by a.stock lets sum(b.sisa) be returned beside the stock value;
                    ' only the first row read is used.
                    SQL = "Select a.stock,sum(b.sisa) as sisa "
                    SQL += "From Barang as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                    SQL += "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and "
                    SQL += "a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                    SQL += "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier and "
                    SQL += "a.kode_barang = b.kode_barang "
                    SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "a.kode_stock_owner = '" & SqlText(LvItems.Items(a).SubItems(1).Text) & "' and "
                    SQL = SQL & "a.kode_jenis = '" & SqlText(LvItems.Items(a).SubItems(2).Text) & "' and "
                    SQL = SQL & "a.kode_merk = '" & SqlText(LvItems.Items(a).SubItems(3).Text) & "' and "
                    SQL = SQL & "a.kode_kategori = '" & SqlText(LvItems.Items(a).SubItems(4).Text) & "' and "
                    SQL = SQL & "a.kode_modal = '" & SqlText(LvItems.Items(a).SubItems(5).Text) & "' and "
                    SQL = SQL & "a.kode_supplier = '" & SqlText(LvItems.Items(a).SubItems(6).Text) & "' and "
                    SQL = SQL & "a.kode_barang = '" & SqlText(LvItems.Items(a).Text) & "'"
                    SQL += "Group by a.stock"
                    Using Rs As SqlDataReader = OpenTrans(SQL, False)
                        If Rs.Read Then
                            StockMaster = CInt(General_Class.CekZERO(Rs.Item("stock")))
                            StockSisa = CInt(General_Class.CekZERO(Rs.Item("sisa")))
                        End If
                    End Using

                    ' Master stock must equal the summed purchase sisa after the reversal: stock
                    ' 12 with sisa rows 7 and 5 passes, while 12 against 11 rolls back, shows the
                    ' item keys, writes a log line and exits.
                    If StockMaster <> StockSisa Then
                        Cmd.Transaction.Rollback()
                        MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & _
                            "KODE STOCK OWNER : " & LvItems.Items(a).SubItems(1).Text & vbCr & _
                            "KODE JENIS : " & LvItems.Items(a).SubItems(2).Text & vbCr & _
                            "KODE MERK : " & LvItems.Items(a).SubItems(3).Text & vbCr & _
                            "KODE KATEGORI : " & LvItems.Items(a).SubItems(4).Text & vbCr & _
                            "KODE BARANG : " & LvItems.Items(a).Text & vbCr & _
                            "KODE MODAL : " & LvItems.Items(a).SubItems(5).Text & vbCr & _
                            "KODE SUPPLIER : " & LvItems.Items(a).SubItems(6).Text & _
                            vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                            "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                            "PERHATIAN", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                        CloseTrans()
                        Exit Sub
                    End If

                    ' CekStock gets the item keys and the server time from GetServerDateTrans
                    ' formatted to whole seconds; its result must equal StockMaster. On a
                    ' mismatch, CmdHosting's transaction is also rolled back when CmdHosting
                    ' exists.
                    If CekStock(KodePerusahaan, LvItems.Items(a).SubItems(1).Text, LvItems.Items(a).SubItems(2).Text, LvItems.Items(a).SubItems(3).Text, _
                                                     LvItems.Items(a).SubItems(4).Text, LvItems.Items(a).Text, LvItems.Items(a).SubItems(5).Text, _
                                                     LvItems.Items(a).SubItems(6).Text, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> StockMaster Then
                        Cmd.Transaction.Rollback()
                        If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                        MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                            "KODE STOCK OWNER : " & LvItems.Items(a).SubItems(1).Text & vbCr & _
                            "KODE JENIS : " & LvItems.Items(a).SubItems(2).Text & vbCr & _
                            "KODE MERK : " & LvItems.Items(a).SubItems(3).Text & vbCr & _
                            "KODE KATEGORI : " & LvItems.Items(a).SubItems(4).Text & vbCr & _
                            "KODE BARANG : " & LvItems.Items(a).Text & vbCr & _
                            "KODE MODAL : " & LvItems.Items(a).SubItems(5).Text & vbCr & _
                            "KODE SUPPLIER : " & LvItems.Items(a).SubItems(6).Text & _
                            vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                            "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                            "PERHATIAN", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                        CloseTrans()
                        Exit Sub
                    End If

                    ' Second CekStock call is compared with StockSisa, using a fresh server time;
                    ' it is reached only after the two previous comparisons passed.
                    If CekStock(KodePerusahaan, LvItems.Items(a).SubItems(1).Text, LvItems.Items(a).SubItems(2).Text, LvItems.Items(a).SubItems(3).Text, _
                                                     LvItems.Items(a).SubItems(4).Text, LvItems.Items(a).Text, LvItems.Items(a).SubItems(5).Text, _
                                                     LvItems.Items(a).SubItems(6).Text, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> StockSisa Then
                        Cmd.Transaction.Rollback()
                        If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                        MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                            "KODE STOCK OWNER : " & LvItems.Items(a).SubItems(1).Text & vbCr & _
                            "KODE JENIS : " & LvItems.Items(a).SubItems(2).Text & vbCr & _
                            "KODE MERK : " & LvItems.Items(a).SubItems(3).Text & vbCr & _
                            "KODE KATEGORI : " & LvItems.Items(a).SubItems(4).Text & vbCr & _
                            "KODE BARANG : " & LvItems.Items(a).Text & vbCr & _
                            "KODE MODAL : " & LvItems.Items(a).SubItems(5).Text & vbCr & _
                            "KODE SUPPLIER : " & LvItems.Items(a).SubItems(6).Text & _
                            vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                            "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                            "PERHATIAN", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                        CloseTrans()
                        Exit Sub
                    End If

                Next
                'End V2

                Cmd.Transaction.Commit()
                ' Reached only after every LvItems row passed all three comparisons and the
                ' transaction was committed.
                CloseTrans()
            Catch ex As Exception
                ' An exception from the queries, the updates or the commit lands here; the message
                ' is logged with the sender and shown, then execution continues to Kosong.
                CloseTrans()
                WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
                MessageBox.Show(ex.Message)
            End Try

        End If

        ' Reached after a successful delete, a No answer, or a caught exception; the verification
        ' Exit Sub paths skip it.
        Call Kosong()
        TxtKdSupplier.Focus()
    End Sub

    Private Sub LSupplier_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LSupplier.DoubleClick
        Dim KodeSupplier As String
        If LSupplier.FocusedItem Is Nothing Then Exit Sub
        KodeSupplier = LSupplier.FocusedItem.Text
        TxtKdSupplier.Text = KodeSupplier
        LSupplier.Visible = False
        ' Passes LSupplier as sender so TxtKdSupplier_Leave processes the chosen code as if focus
        ' had left the field.
        TxtKdSupplier_Leave(LSupplier, e)
    End Sub

    ''' <summary>
    ''' Enter on the supplier list goes through the double-click handler, so both paths fill the
    ''' field the same way.
    ''' </summary>
    Private Sub LSupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LSupplier.KeyDown
        If e.KeyCode = Keys.Enter Then
            LSupplier_DoubleClick(LSupplier, e)
        End If
    End Sub

    ''' <summary>
    ''' Copies LBarang's focused row into the item fields: column 0 is the item code, 1 to 6 the
    ''' owner, jenis, merk, kategori, modal and supplier codes, 7 stock, 8 purchase price, 9
    ''' purchase invoice. Focus then moves to the quantity box.
    ''' </summary>
    Private Sub LBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang.DoubleClick
        Dim KodeBarang, KdSo, Jenis, Merk, Kategori, Modal, HBeli, Supplier, Stock, NF_Beli As String
        If LBarang.FocusedItem Is Nothing Then Exit Sub
        KodeBarang = LBarang.FocusedItem.Text
        KdSo = LBarang.FocusedItem.SubItems(1).Text
        Jenis = LBarang.FocusedItem.SubItems(2).Text
        Merk = LBarang.FocusedItem.SubItems(3).Text
        Kategori = LBarang.FocusedItem.SubItems(4).Text
        Modal = LBarang.FocusedItem.SubItems(5).Text
        Supplier = LBarang.FocusedItem.SubItems(6).Text
        Stock = LBarang.FocusedItem.SubItems(7).Text
        HBeli = LBarang.FocusedItem.SubItems(8).Text
        NF_Beli = LBarang.FocusedItem.SubItems(9).Text
        TxtKdBarang.Text = KodeBarang
        TxtSO.Text = KdSo
        TxtJenis.Text = Jenis
        TxtMerk.Text = Merk
        TxtKat.Text = Kategori
        TxtKdModal.Text = Modal
        TxtKdSup.Text = Supplier
        TxtStock.Text = Stock
        TxtHBeli.Text = HBeli
        TxtNFP.Text = NF_Beli
        LBarang.Visible = False
        TxtJlh.Focus()
    End Sub

    Private Sub LBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call LBarang_DoubleClick(LBarang, e)
        End If
    End Sub

    Private Sub ChkPPn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkPPn.KeyPress
        If e.KeyChar = ChrW(13) Then BtnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' Moves the focused saved line back into the edit fields and removes it from LvItems, so a
    ''' line is changed by re-entering it. LvItems has no stock column: 7 is price, 8 quantity, 9
    ''' total, 10 to 17 four discount pairs, 18 nominal and 19 purchase invoice.
    ''' </summary>
    Private Sub LvItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvItems.DoubleClick
        If LvItems.Items.Count = 0 Then Exit Sub

        TxtKdBarang.Text = LvItems.FocusedItem.Text
        TxtSO.Text = LvItems.FocusedItem.SubItems(1).Text
        TxtJenis.Text = LvItems.FocusedItem.SubItems(2).Text
        TxtMerk.Text = LvItems.FocusedItem.SubItems(3).Text
        TxtKat.Text = LvItems.FocusedItem.SubItems(4).Text
        TxtKdModal.Text = LvItems.FocusedItem.SubItems(5).Text
        TxtKdSup.Text = LvItems.FocusedItem.SubItems(6).Text
        ' TxtStock is cleared because LvItems carries no stock value to restore.
        TxtStock.Text = ""
        TxtHBeli.Text = LvItems.FocusedItem.SubItems(7).Text
        ' Numeric columns pass through ChangeDotToNothing before going back into the text boxes,
        ' while code, price and total columns are copied as shown.
        TxtJlh.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(8).Text)
        TxtTotal.Text = LvItems.FocusedItem.SubItems(9).Text
        TxtDisc1.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(10).Text)
        TxtDisc11.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(11).Text)
        TxtDisc2.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(12).Text)
        TxtDisc22.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(13).Text)
        TxtDisc3.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(14).Text)
        TxtDisc33.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(15).Text)
        TxtDisc4.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(16).Text)
        TxtDisc44.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(17).Text)
        TxtNominal.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(18).Text)
        TxtNFP.Text = LvItems.FocusedItem.SubItems(19).Text

        LvItems.FocusedItem.Remove()
        LBarang.Visible = False
        TxtKdBarang.Focus()
        ' HitungALL runs after the row is removed, so it sees LvItems without this line.
        HitungALL()

    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        TxtKdSupplier.Focus()
    End Sub

    ''' <summary>
    ''' Reprinting needs its own Grant_Oto right; the form is cleared after Cetak_Faktur, and
    ''' Print_Form gets focus last so it ends up in front.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        If Grant_Oto("CETAK ULANG FAKTUR RETUR PEMBELIAN", True) = False Then Exit Sub
        Cetak_Faktur()
        Call Kosong()
        TxtKdSupplier.Focus()
        Print_Form.Focus()
    End Sub

    Private Sub TglFaktur_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TglFaktur.ValueChanged
        OpenConn()
        ' The new number is the yyMMdd of the chosen date, then "RB", then the value from
        ' General_Class.Get_Last_Number. That call filters by company and by Left(no_retur_beli,8)
        ' equal to the same eight-character prefix (six date digits plus RB), so the sequence is
        ' per day.
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "RB" & General_Class.Get_Last_Number("retur_pembelian", "no_retur_beli", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_retur_beli,8)", Format(TglFaktur.Value, "yyMMdd") & "RB")
        CloseConn()
    End Sub

    Private Sub TxtKdBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBarang.KeyDown
        If e.KeyCode = Keys.Down Then
            LBarang.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter with an empty code skips ahead to TxtHBeli; with or without a code, Enter hides
    ''' LBarang.
    ''' </summary>
    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = ChrW(13) Then
            If TxtKdBarang.Text.Trim.Length = 0 Then
                TxtHBeli.Focus()
            End If
            LBarang.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal; Convert.ToString turns
    ''' Nothing and DBNull into an empty string, so NULL columns are compared as ''.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

End Class
