Imports System.Data.SqlClient

Partial Public Class Transfer_Stock1
    Inherits Form

    ''' <summary>
    ''' Deletes the transfer shown on the form. It runs gate checks, then one transaction that
    ''' reverses the stock and purchase-remainder effects of each detail row and deletes the
    ''' records. Before committing, it re-verifies every listed item in both the source and the
    ''' transit stock owner. It commits only if all checks pass; any mismatch rolls back and leaves
    ''' the form filled in.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' If Grant_Oto returns False, the handler stops before touching the database.
        If Grant_Oto("HAPUS DATA TRANSFER STOCK", True) = False Then Exit Sub

        ' If FnNotEqual reports a mismatch between the saved rows for this invoice number and what
        ' L1 holds, the delete is refused. The later verification loops walk L1, so they must
        ' match the stored details.
        If FnNotEqual("Transfer_stock_details", "No_faktur", TxtNoFaktur.Text, L1, "") = True Then
            MessageBox.Show("Jumlah data tersimpan dan di tabel tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim NAm As String
        Dim I As Integer
        Dim Galo As Double
        Dim Urutkan As Boolean
        Dim JmlhStock As Double
        Dim arrGalo() As String
        Dim StockGS As Integer
        Dim StockSS As Integer
        Dim JmlhStock2 As Double
        Dim x As Integer
        Dim x1 As Integer

        Dim i1 As Integer

        Dim StockGS2 As Integer
        Dim StockSS2 As Integer
        Dim arrGalo2() As String
        Dim j1 As Integer

        OpenConn()
        ' This read runs on a plain connection before any transaction exists. A transfer whose
        ' on_transit flag is "T" has already been received, so it cannot be deleted.
        SQL = "Select on_transit from transfer_stock where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"

        Using rsO = Open(SQL, False)
            If rsO.Read Then
                ' The connection is closed here as well as after the Using block, because Exit Sub
                ' skips the CloseConn that follows.
                If rsO!on_transit = "T" Then
                    MessageBox.Show("TS sudah diterima, penghapusan tidak dapat dilakukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CloseConn()
                    Exit Sub
                End If
            End If
        End Using
        CloseConn()

        ' Confirmation is asked only after the gate checks pass. Answering No leaves the data
        ' untouched.
        NAm = MessageBox.Show("Anda yakin akan menghapus transaksi" & Chr(13) & "transfer stock ini . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If NAm = vbNo Then Exit Sub

        Try
            OpenConnTrans()
            ' Every later statement goes through the ...Trans helpers, so all of them share this
            ' transaction. Nothing is final until the Commit near the end.
            Cmd.Transaction = Cn.BeginTransaction

            SQL = "select * from transfer_stock_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"

            ' The details are loaded into a DataSet, not a reader. This lets ExecuteTrans issue
            ' updates on the same transaction while the rows are being walked.
            Using Rs As DataSet = BindingTrans(SQL, False)

                'mengembalikan sisa data pembelian pada transfer stock
                For I = 0 To Rs.Tables("MyTable").Rows.Count - 1

                    ' Galo starts as the transferred quantity of this detail row. It counts down
                    ' as the quantity is returned to the matching purchase_details rows, found by
                    ' the row's urut_pembelian.
                    Galo = Rs.Tables("MyTable").Rows(I).Item("jumlah")
                    Urutkan = False
                    JmlhStock = 0

                    SQL = "Select no_faktur, jumlah As JlhBeli, Sisa, urut "
                    SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "urut = '" & Rs.Tables("MyTable").Rows(I).Item("urut_pembelian") & "' "

                    Using Rs1 = BindingTrans(SQL, False)
                        With Rs1.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                For x = 0 To .Rows.Count - 1
                                    ' A purchase row's consumed amount is jlhbeli minus sisa. If
                                    ' that is less than what is still to be returned, the row is
                                    ' refilled to its full jlhbeli and the rest carries to the
                                    ' next row. Otherwise sisa grows by the remainder and the walk
                                    ' stops. Example: Galo 10, row jlhbeli 8 sisa 5 gives consumed
                                    ' 3, so sisa becomes 8 and Galo 7. The next row, jlhbeli 20
                                    ' sisa 12, has consumed 8, which is not less than 7, so its
                                    ' sisa becomes 19.
                                    If .Rows(x)("jlhbeli") - .Rows(x)("sisa") < Galo Then
                                        JmlhStock2 = .Rows(x)("jlhbeli")
                                        Galo = Galo - (.Rows(x)("jlhbeli") - .Rows(x)("sisa"))
                                        Urutkan = True
                                    Else
                                        JmlhStock2 = .Rows(x)("sisa") + Galo
                                        Urutkan = False
                                    End If

                                    SQL = "Update purchase_details set sisa = " & JmlhStock2 & " where "
                                    SQL = SQL & "urut = '" & .Rows(x)("urut") & "'"
                                    ' Each visited row is written immediately, keyed only by its
                                    ' urut value, inside the open transaction.
                                    ExecuteTrans(SQL, False, -1, "")

                                    ' Urutkan is False once the remaining quantity fit entirely
                                    ' into a row, so later rows keep their sisa unchanged.
                                    If Urutkan = False Then Exit For

                                Next
                            End If
                        End With
                    End Using

                    'menambah stock barang
                    SQL = "Update Barang set stock = stock + " & Rs.Tables("MyTable").Rows(I).Item("jumlah") & " "
                    SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "kode_stock_owner = '" & Rs.Tables("MyTable").Rows(I).Item("gudang_asal") & "' and "
                    SQL = SQL & "kode_jenis = '" & Rs.Tables("MyTable").Rows(I).Item("kode_jenis") & "' and "
                    SQL = SQL & "kode_merk = '" & Rs.Tables("MyTable").Rows(I).Item("kode_merk") & "' and "
                    SQL = SQL & "kode_kategori = '" & Rs.Tables("MyTable").Rows(I).Item("kode_kategori") & "' and "
                    SQL = SQL & "kode_barang = '" & Rs.Tables("MyTable").Rows(I).Item("kode_barang") & "' and "
                    SQL = SQL & "kode_modal = '" & Rs.Tables("MyTable").Rows(I).Item("kode_modal") & "' and "
                    SQL = SQL & "kode_supplier = '" & Rs.Tables("MyTable").Rows(I).Item("kode_supplier") & "'"
                    ' The full detail quantity goes back to the Barang row of the source stock
                    ' owner (gudang_asal), matched on all seven key columns. This is independent
                    ' of how much of it found a purchase row above.
                    ExecuteTrans(SQL, False, -1, "")
                Next
            End Using
            '--------------------------------------------

            SQL = "select * from transfer_stock_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"

            ' The details are read again because the first DataSet is disposed. This must happen
            ' before the DELETE below removes them.
            Using Rs1 = BindingTrans(SQL, False)

                'mengurangi stock barang di stock owner transit
                With Rs1.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        For x1 = 0 To .Rows.Count - 1
                            ' The same quantity is taken out of the transit stock owner
                            ' (gudang_transit). Together with the step above, this reverses the
                            ' move from source to transit.
                            SQL = "Update Barang set stock = stock - " & .Rows(x1)("jumlah") & " "
                            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' "
                            SQL = SQL & "and kode_stock_owner = '" & .Rows(x1)("gudang_transit") & "' and "
                            SQL = SQL & "kode_jenis = '" & .Rows(x1)("kode_jenis") & "' and "
                            SQL = SQL & "kode_merk = '" & .Rows(x1)("kode_merk") & "' and "
                            SQL = SQL & "kode_kategori = '" & .Rows(x1)("kode_kategori") & "' and "
                            SQL = SQL & "kode_barang = '" & .Rows(x1)("kode_barang") & "' and "
                            SQL = SQL & "kode_modal = '" & .Rows(x1)("kode_modal") & "' and "
                            SQL = SQL & "kode_supplier = '" & .Rows(x1)("kode_supplier") & "'"
                            ExecuteTrans(SQL, False, -1, "")
                        Next
                    End If
                End With
            End Using
            '--------------------------------------------

            SQL = "Delete from transfer_stock_details "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"
            ' The details go first, then the header, both scoped by company code and invoice
            ' number.
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Delete from transfer_stock "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' Purchase detail and purchase header rows carrying this same no_faktur are deleted
            ' too.
            SQL = "Delete from purchase_details "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Delete from purchase "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlLiteral(TxtNoFaktur.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")
            '-------------------------------------

            'cek stock sebelum menyimpan
            For i1 = 0 To L1.Items.Count - 1
                ' The verification runs inside the transaction, after all updates, so it sees the
                ' post-delete state. Both counters reset to 0 per item; if the join below returns
                ' no row, GS and SS compare as 0 against 0.
                StockGS = 0
                StockSS = 0

                ' kode_modal comes from field 5 of the string GetGalo2Trans returns for subitem 7.
                ' The other keys come from the item's own text split on "|": fields 1 to 4 and 6.
                ' xSplit is not declared in this method and is overwritten for each item.
                arrGalo = GetGalo2Trans(L1.Items(i1).SubItems(7).Text).Split("|")
                xSplit = L1.Items(i1).Text.Split("|")
                ' This gives the Barang stock (GS) and the sum of sisa over every matching
                ' purchase_details row (SS) for one item in the source stock owner. Grouping by
                ' a.stock collapses the join to a single row per Barang record.
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL &= "From Barang as a inner join purchase_details as b on "
                SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL &= "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL &= "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL &= "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL &= "a.kode_stock_owner = '" & SqlLiteral(CmbAsal.Text) & "' and a.kode_jenis = '" & SqlLiteral(xSplit(1).Trim) & "' and "
                SQL &= "a.kode_merk = '" & SqlLiteral(xSplit(2).Trim) & "' and a.kode_kategori = '" & SqlLiteral(xSplit(3).Trim) & "' and "
                SQL &= "a.kode_barang = '" & SqlLiteral(xSplit(4).Trim) & "' and a.kode_modal = '" & SqlLiteral(arrGalo(5).Trim) & "' and "
                SQL &= "a.kode_supplier = '" & SqlLiteral(xSplit(6).Trim) & "'"
                SQL &= "Group by a.stock"

                Using rsCek As SqlDataReader = OpenTrans(SQL, False)
                    ' Only the first row is read. Both values pass through General_Class.CekZERO
                    ' before being stored as Integer.
                    If rsCek.Read Then
                        StockGS = General_Class.CekZERO(rsCek!stock)
                        StockSS = General_Class.CekZERO(rsCek!sisa)
                    End If
                End Using

                ' First rule: the Barang stock must equal the total remaining purchase quantity.
                ' Example: stock 50 with sisa rows 30 and 20 passes; sisa rows 30 and 15 fail.
                If StockGS <> StockSS Then
                    ' Both the main transaction and, when present, the CmdHosting transaction are
                    ' rolled back before the message. Every item from the delete above is undone.
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & CmbAsal.Text &
                                    vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim &
                                    vbCr & "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim &
                                    vbCr & "KODE MODAL : " & arrGalo(5).Trim & vbCr & "KODE SUPPLIER : " & xSplit(6).Trim &
                                    vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!",
                                    "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                    ' Exit Sub here skips the Kosong call at the end, so the form keeps showing
                    ' the transfer that failed to delete.
                    CloseTrans()
                    Exit Sub
                End If

                ' Second rule: CekStock, given the server time formatted to whole seconds and
                ' parsed back, must return the same figure as GS. Example: GS 50 and CekStock 48
                ' fails here even though the first check passed.
                If CekStock(KodePerusahaan, CmbAsal.Text, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, arrGalo(5).Trim, xSplit(6).Trim, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> StockGS Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & CmbAsal.Text &
                                    vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim &
                                    vbCr & "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim &
                                    vbCr & "KODE MODAL : " & arrGalo(5).Trim & vbCr & "KODE SUPPLIER : " & xSplit(6).Trim &
                                    vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!",
                                    "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                End If

                ' Third rule: the same CekStock call is repeated with identical arguments and
                ' compared with SS. Since SS equals GS at this point, it acts on the same figure
                ' as the check above.
                If CekStock(KodePerusahaan, CmbAsal.Text, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, arrGalo(5).Trim, xSplit(6).Trim, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> StockSS Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & CmbAsal.Text &
                                    vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim &
                                    vbCr & "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim &
                                    vbCr & "KODE MODAL : " & arrGalo(5).Trim & vbCr & "KODE SUPPLIER : " & xSplit(6).Trim &
                                    vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!",
                                    "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If

            Next

            ' The same three checks are repeated for each listed item against the transit stock
            ' owner from CmbTransit. Both ends of the reversed transfer must be consistent before
            ' committing.
            For j1 = 0 To L1.Items.Count - 1
                StockGS2 = 0
                StockSS2 = 0

                arrGalo2 = GetGalo2Trans(L1.Items(j1).SubItems(7).Text).Split("|")
                xSplit = L1.Items(j1).Text.Split("|")
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL &= "From Barang as a inner join purchase_details as b on "
                SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL &= "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL &= "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL &= "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL &= "a.kode_stock_owner = '" & SqlLiteral(CmbTransit.Text) & "' and a.kode_jenis = '" & SqlLiteral(xSplit(1).Trim) & "' and "
                SQL &= "a.kode_merk = '" & SqlLiteral(xSplit(2).Trim) & "' and a.kode_kategori = '" & SqlLiteral(xSplit(3).Trim) & "' and "
                SQL &= "a.kode_barang = '" & SqlLiteral(xSplit(4).Trim) & "' and a.kode_modal = '" & SqlLiteral(arrGalo2(5).Trim) & "' and "
                SQL &= "a.kode_supplier = '" & SqlLiteral(xSplit(6).Trim) & "'"
                SQL &= "Group by a.stock"

                Using rs2 As SqlDataReader = OpenTrans(SQL, False)
                    If rs2.Read Then
                        StockGS2 = General_Class.CekZERO(rs2!stock)
                        StockSS2 = General_Class.CekZERO(rs2!sisa)
                    End If
                End Using

                ' Failure handling matches the source-owner loop. Only the stock owner shown in
                ' the message (CmbTransit) and the log text differ.
                If StockGS2 <> StockSS2 Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & CmbTransit.Text &
                                    vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim &
                                    vbCr & "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim &
                                    vbCr & "KODE MODAL : " & arrGalo2(5).Trim & vbCr & "KODE SUPPLIER : " & xSplit(6).Trim &
                                    vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!",
                                    "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If

                If CekStock(KodePerusahaan, CmbTransit.Text, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, arrGalo2(5).Trim, xSplit(6).Trim, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> StockGS2 Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & CmbTransit.Text &
                                    vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim &
                                    vbCr & "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim &
                                    vbCr & "KODE MODAL : " & arrGalo2(5).Trim & vbCr & "KODE SUPPLIER : " & xSplit(6).Trim &
                                    vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!",
                                    "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                End If

                If CekStock(KodePerusahaan, CmbTransit.Text, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, arrGalo2(5).Trim, xSplit(6).Trim, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> StockSS2 Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & "KODE STOCK OWNER : " & CmbTransit.Text &
                                    vbCr & "KODE JENIS : " & xSplit(1).Trim & vbCr & "KODE MERK : " & xSplit(2).Trim &
                                    vbCr & "KODE KATEGORI : " & xSplit(3).Trim & vbCr & "KODE BARANG : " & xSplit(4).Trim &
                                    vbCr & "KODE MODAL : " & arrGalo2(5).Trim & vbCr & "KODE SUPPLIER : " & xSplit(6).Trim &
                                    vbCr & vbCr & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!",
                                    "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next

            ' This is reached only when every item passed all six checks, three per stock owner.
            Cmd.Transaction.Commit()
            CloseTrans()
        Catch ex As Exception
            ' An exception from any step lands here. It logs the message with the last SQL text
            ' that was built, which helps locate the failing statement.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try

        ' This runs after a successful commit and also after an exception, but not after a
        ' stock-mismatch exit, which returns earlier.
        Kosong()
        Tgl1.Focus()

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; for example, A'B
    ''' becomes A''B. Nothing is returned unchanged.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

End Class
