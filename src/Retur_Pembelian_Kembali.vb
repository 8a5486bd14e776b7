Option Compare Text

Imports System.Data.SqlClient
Imports System.Management

''' <summary>
''' Form for receiving back goods from purchase returns: it lists open returns, lets the user pick
''' and size detail lines, then records a return-back document that restores stock and purchase
''' balances in one transaction.
''' </summary>
Public Class Retur_Pembelian_Kembali
    ''' <summary>
    ''' Holds the most recently added ListView row so each loader can append subitems to it; it is
    ''' reused by both lists and carries no state between calls.
    ''' </summary>
    Dim Lv As ListViewItem

    Private Sub Transfer_Stock_Terima_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Kosong both lays out the lists and loads the first set of open returns, so the form is
        ' populated before the user presses search.
        Call Kosong()
        Tgl1.Focus()
    End Sub
    Private Sub Kosong()
        ' Column widths must follow the subitem order written by the loaders below; LvDetails has
        ' seven visible columns while eight values are added per row.
        LvRetur.Columns(0).Width = 110
        LvRetur.Columns(1).Width = 90
        LvRetur.Columns(2).Width = 240
        LvRetur.Columns(3).Width = 240
        LvRetur.Columns(4).Width = 90
        LvRetur.Columns(5).Width = 80
        LvRetur.Columns(6).Width = 80

        LvDetails.Columns(0).Width = 350
        LvDetails.Columns(1).Width = 160
        LvDetails.Columns(2).Width = 60
        LvDetails.Columns(3).Width = 60
        LvDetails.Columns(4).Width = 100
        LvDetails.Columns(5).Width = 100
        LvDetails.Columns(6).Width = 100

        ChkPeriode.Checked = False
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        ' The return-back date comes from the server clock rather than the local machine, and it
        ' later feeds both the new document number and the stored tanggal.
        TglKembali.Value = GetServerDate()
        ChkAll.Checked = False

        Call OpenConn()
        LvRetur.Items.Clear()
        LvDetails.Items.Clear()
        ' Loads every return of jenis_retur '2' still flagged kembali = 'T' for the current
        ' company, with no date filter or ordering, unlike BtnCari.
        SQL = "Select a.no_retur_beli,a.tanggal,a.kode_supplier,b.nama,a.keterangan,a.userid,a.ppn,a.gtotal "
        SQL += "from retur_pembelian as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.kode_supplier = b.kode_supplier "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.jenis_retur = '2' and a.kembali = 'T'"

        Using dr As SqlDataReader = Open(SQL, False)
            Do While dr.Read
                ' The return number is the row text, which LvRetur_Click and BtnSimpan later read
                ' back through FocusedItem.Text.
                Lv = LvRetur.Items.Add(dr("no_retur_beli"))
                Lv.SubItems.Add(Format(dr("tanggal"), "yyyy-MM-dd"))
                ' Supplier code and name are shown as one cell joined by " | "; nothing reads this
                ' cell back.
                Lv.SubItems.Add(dr("kode_supplier") & " | " & dr("nama"))
                Lv.SubItems.Add(dr("keterangan"))
                Lv.SubItems.Add(dr("userid"))
                Lv.SubItems.Add(Format(dr("ppn"), "N0"))
                Lv.SubItems.Add(Format(dr("gtotal"), "N0"))
            Loop
        End Using
        Call CloseConn()
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub LvRetur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvRetur.Click
        ' FocusedItem is used below without a null check, so this guard only covers the empty
        ' list, not a click with no focused row.
        If LvRetur.Items.Count = 0 Then Exit Sub
        Call OpenConn()

        LvDetails.Items.Clear()

        ' Fetches only detail lines that still have an open balance (sisa <> 0), so fully returned
        ' lines never appear for selection.
        SQL = "select kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier,jumlah,harga,sisa,"
        SQL += "harga,nilai_diskon1 + nilai_diskon2 + nilai_diskon3 + nilai_diskon4 + diskon_nominal as diskon,total,nf_pembelian "
        SQL += "from retur_pembelian_details where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & LvRetur.FocusedItem.Text & "' and "
        SQL += "sisa <> 0"
        Using dr As SqlDataReader = Open(SQL, False)
            Do While dr.Read
                ' The seven key codes are packed into the row text with "|" so BtnSimpan can split
                ' them back into xSplit(0) to xSplit(6); the order here must match every WHERE
                ' clause that uses xSplit.
                Lv = LvDetails.Items.Add(dr("kode_stock_owner") & "|" & dr("kode_jenis") & "|" & dr("kode_merk") & "|" & dr("kode_kategori") & "|" & dr("kode_barang") & "|" & dr("kode_modal") & "|" & dr("kode_supplier"))
                Lv.SubItems.Add(dr("kode_barang"))
                Lv.SubItems.Add(Format(dr("jumlah"), "N0"))
                ' Subitem 3 starts as the open balance and is the quantity BtnSimpan returns; the
                ' input menu can lower it.
                Lv.SubItems.Add(Format(dr("sisa"), "N0"))
                Lv.SubItems.Add(Format(dr("harga"), "N0"))
                Lv.SubItems.Add(Format(dr("diskon"), "N0"))
                Lv.SubItems.Add(Format(dr("total"), "N0"))
                ' Subitem 7 keeps the purchase invoice number, used in BtnSimpan to find the
                ' matching purchase_details rows.
                Lv.SubItems.Add(dr("nf_pembelian"))
                ' Tag keeps the original open balance as the ceiling for the quantity typed in the
                ' input menu, since subitem 3 is overwritten.
                Lv.Tag = dr("sisa")
            Loop
        End Using
        Call CloseConn()

    End Sub

    Private Sub ChkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkAll.CheckedChanged
        If LvDetails.Items.Count = 0 Then Exit Sub
        Dim i As Integer
        ' Applies the single checkbox state to every detail row; rows loaded later are not
        ' affected until the box is toggled again.
        For i = 0 To LvDetails.Items.Count - 1
            If ChkAll.Checked = True Then
                LvDetails.Items(i).Checked = True
            Else
                LvDetails.Items(i).Checked = False
            End If
        Next
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Dim i As Integer
        Dim No_Retur_Beli As String
        Dim jlh, Kembali, JlhBeliPD, SisaPD, TKembali As Double
        Dim Pilih As String = ""
        Dim JlhStock, SisaStock As Integer
        If LvRetur.FocusedItem Is Nothing OrElse LvRetur.FocusedItem.Text = "" Then
            MessageBox.Show("Anda belum memilih nomor retur beli. . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvRetur.Focus()
            Exit Sub
        End If
        ' Builds a string of one character per row, "1" for checked and "0" otherwise, so InStr
        ' can tell whether at least one row is selected.
        For i = 0 To LvDetails.Items.Count - 1
            If LvDetails.Items(i).Checked = True Then
                Pilih += "1"
            Else
                Pilih += "0"
            End If
        Next
        If InStr(Pilih, "1") = 0 Then
            MessageBox.Show("Pilih terlebih dahulu barang yang diterima . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvDetails.Focus()
            Exit Sub
        End If
        If MessageBox.Show("Anda yakin akan simpan data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Call OpenConn()
        ' The number is the return-back date as yyMMdd plus "RBK", a 9-character prefix matched by
        ' Left(no_retur_beli,9), followed by a 3-wide sequence from Get_Last_Number; it is taken
        ' on a plain connection before the transaction starts.
        No_Retur_Beli = Format(TglKembali.Value, "yyMMdd") & "RBK" & General_Class.Get_Last_Number("retur_pembelian_kembali", "no_retur_beli", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_retur_beli,9)", Format(TglKembali.Value, "yyMMdd") & "RBK")
        Call CloseConn()
        Try
            Call OpenConnTrans()

            ' Every insert and update from here to the commit runs on this transaction, so a stock
            ' check failure below can undo all of them together.
            Cmd.Transaction = Cn.BeginTransaction
            ' Always true at this point because the routine already exited when no row was
            ' checked.
            If InStr(Pilih, "1") > 0 Then
                ' Copies the header of the selected return under the new number and date, storing
                ' the original number in ref_no so the two documents stay linked.
                SQL = "Insert Into Retur_Pembelian_Kembali (kode_perusahaan,no_retur_beli,tanggal,kode_supplier,keterangan,userid,terbilang,flag_pakai,flag_ppn,"
                SQL += "ppn,gtotal,tgl_input,tgl_update,jenis_retur,kembali,ref_no)"
                SQL += "select kode_perusahaan,'" & No_Retur_Beli & "','" & Format(TglKembali.Value, "yyyy-MM-dd") & "',kode_supplier,keterangan,userid,terbilang,flag_pakai,flag_ppn,"
                SQL += "ppn,gtotal,tgl_input,tgl_update,jenis_retur,kembali,no_retur_beli "
                SQL += "from retur_pembelian "
                SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & LvRetur.FocusedItem.Text & "'"
                ExecuteTrans(SQL, False, -1, "")
            End If
            For i = 0 To LvDetails.Items.Count - 1
                If LvDetails.Items(i).Checked = True Then
                    xSplit = LvDetails.Items(i).Text.Split("|")
                    ' Copies the matching detail line, but both jumlah and sisa are set to the
                    ' quantity in subitem 3 rather than the original line values.
                    SQL = "Insert Into Retur_Pembelian_Kembali_Details (kode_perusahaan,no_retur_beli,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                    SQL += "kode_supplier,kode_barang,jumlah,harga,persen_diskon1,nilai_diskon1,persen_diskon2,nilai_diskon2,persen_diskon3,nilai_diskon3,"
                    SQL += "persen_diskon4,nilai_diskon4,diskon_nominal,total,sisa,nf_pembelian,ref_no)"
                    SQL += "select kode_perusahaan,'" & No_Retur_Beli & "',kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                    SQL += "kode_supplier,kode_barang," & ChangeDotToNothing(LvDetails.Items(i).SubItems(3).Text) & ",harga,persen_diskon1,nilai_diskon1,"
                    SQL += "persen_diskon2,nilai_diskon2,persen_diskon3,nilai_diskon3,persen_diskon4,nilai_diskon4,diskon_nominal,total,"
                    SQL += "" & ChangeDotToNothing(LvDetails.Items(i).SubItems(3).Text) & ",nf_pembelian,no_retur_beli "
                    SQL += "from retur_pembelian_details "
                    SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & LvRetur.FocusedItem.Text & "' and "
                    SQL += "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                    SQL += "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and kode_kategori = '" & xSplit(3).Trim & "' and "
                    SQL += "kode_barang = '" & xSplit(4).Trim & "' and kode_modal = '" & xSplit(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"
                    ExecuteTrans(SQL, False, -1, "")

                    ' Lowers the open balance on the original return line by the same quantity,
                    ' which is what later lets the header be closed.
                    SQL = "update retur_pembelian_details set sisa = sisa - " & ChangeDotToNothing(LvDetails.Items(i).SubItems(3).Text) & " "
                    SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & LvRetur.FocusedItem.Text & "' and "
                    SQL += "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                    SQL += "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and kode_kategori = '" & xSplit(3).Trim & "' and "
                    SQL += "kode_barang = '" & xSplit(4).Trim & "' and kode_modal = '" & xSplit(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"
                    ExecuteTrans(SQL, False, -1, "")

                    ' Puts the returned quantity back into the item's stock.
                    SQL = "Update Barang set stock = stock + " & ChangeDotToNothing(LvDetails.Items(i).SubItems(3).Text) & " "
                    SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & xSplit(0).Trim & "' and "
                    SQL += "kode_jenis = '" & xSplit(1).Trim & "' and kode_merk = '" & xSplit(2).Trim & "' and kode_kategori = '" & xSplit(3).Trim & "' and "
                    SQL += "kode_barang = '" & xSplit(4).Trim & "' and kode_modal = '" & xSplit(5).Trim & "' and kode_supplier = '" & xSplit(6).Trim & "'"
                    ExecuteTrans(SQL, False, -1, "")

                    'Update Purchase
                    TKembali = ChangeDotToNothing(LvDetails.Items(i).SubItems(3).Text)
                    Dim No_Urut As Boolean = False
                    Kembali = 0
                    ' Picks the purchase lines of this item and invoice that have been partly or
                    ' fully consumed (sisa <> jumlah); with no ORDER BY they are refilled in
                    ' whatever order the database returns them.
                    SQL = "Select jumlah As JlhBeli,Sisa,urut "
                    SQL += "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL += "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                    SQL += "kode_jenis = '" & xSplit(1).Trim & "' and "
                    SQL += "kode_merk = '" & xSplit(2).Trim & "' and "
                    SQL += "kode_kategori = '" & xSplit(3).Trim & "' and "
                    SQL += "kode_barang = '" & xSplit(4).Trim & "' and "
                    SQL += "kode_modal = '" & xSplit(5).Trim & "' and "
                    SQL += "kode_supplier = '" & xSplit(6).Trim & "' and no_faktur = '" & LvDetails.Items(i).SubItems(7).Text & "' and "
                    SQL += "sisa <> jumlah "
                    Using dsF As DataSet = BindingTrans(SQL, False)
                        With dsF.Tables("MyTable")
                            If .Rows.Count Then
                                For j As Integer = 0 To .Rows.Count - 1
                                    ' Consumed amount is jlhbeli minus sisa. If it is smaller than
                                    ' what remains to give back, the row is refilled to jlhbeli
                                    ' and the loop moves on; otherwise sisa grows by the remainder
                                    ' and the loop stops. Example: 10 to give back, row A jumlah 8
                                    ' sisa 2 (6 used) becomes 8 leaving 4, row B jumlah 5 sisa 0
                                    ' (5 used) becomes 4 and stops.
                                    If (.Rows(j)("jlhbeli") - .Rows(j)("sisa")) < TKembali Then
                                        Kembali = .Rows(j)("jlhbeli")
                                        TKembali = TKembali - (.Rows(j)("jlhbeli") - .Rows(j)("sisa"))
                                        No_Urut = True
                                    Else
                                        Kembali = .Rows(j)("sisa") + TKembali
                                        No_Urut = False
                                    End If
                                    ' The update is keyed by urut alone, so it relies on urut
                                    ' identifying a single purchase_details row.
                                    SQL = "Update purchase_details set sisa = " & Kembali & " where "
                                    SQL += "urut = '" & .Rows(j)("urut") & "'"
                                    ExecuteTrans(SQL, False, -1, "")
                                    ' When the quantity exceeds everything consumed on the
                                    ' invoice, every row ends at its full jumlah and the leftover
                                    ' is not written anywhere.
                                    If No_Urut = False Then Exit For
                                Next
                            End If
                        End With
                    End Using

                End If
            Next
            ' Runs after all balance decrements inside the same transaction, so the sum already
            ' reflects this save; only a total of zero marks the return as fully received back.
            SQL = "Select sum(sisa) as ss from retur_pembelian_details "
            SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & LvRetur.FocusedItem.Text & "'"
            Using ds As DataSet = BindingTrans(SQL, False)
                With ds.Tables("MyTable")
                    If .Rows.Count Then
                        If .Rows(0)("ss") = 0 Then
                            SQL = "Update Retur_Pembelian set kembali = 'Y' "
                            SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and no_retur_beli = '" & LvRetur.FocusedItem.Text & "'"
                            ExecuteTrans(SQL, False, -1, "")
                        End If
                    End If
                End With
            End Using
            ' Checks every listed row, checked or not, so an existing mismatch on an unselected
            ' item also cancels the whole save.
            For i = 0 To LvDetails.Items.Count - 1
                Dim Baru, Sisa As Integer
                JlhStock = 0
                SisaStock = 0
                xSplit = LvDetails.Items(i).Text.Split("|")
                ' Compares the item's stock with the sum of open purchase balances for the same
                ' key; if the join finds no row both values stay 0.
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL += "From Barang as a inner join purchase_details as b on " _
                    & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and " _
                    & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and " _
                    & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL += "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL += "a.kode_stock_owner = '" & xSplit(0).Trim & "' and a.kode_jenis = '" & xSplit(1).Trim & "' and "
                SQL += "a.kode_merk = '" & xSplit(2).Trim & "' and a.kode_kategori = '" & xSplit(3).Trim & "' and "
                SQL += "a.kode_barang = '" & xSplit(4).Trim & "' and a.kode_modal = '" & xSplit(5).Trim & "' and "
                SQL += "a.kode_supplier = '" & xSplit(6).Trim & "'"
                SQL += "Group by a.stock"
                Using dr As SqlDataReader = OpenTrans(SQL, False)
                    If dr.Read Then
                        JlhStock = General_Class.CekZERO(dr("stock"))
                        SisaStock = General_Class.CekZERO(dr("sisa"))
                    End If
                End Using
                ' Stock and purchase balances must agree after the updates; on mismatch the main
                ' transaction and, when present, the hosting transaction are rolled back before
                ' the message and log.
                If JlhStock <> SisaStock Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr _
                                    & "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr _
                                    & "KODE JENIS : " & xSplit(1).Trim & vbCr _
                                    & "KODE MERK : " & xSplit(2).Trim & vbCr _
                                    & "KODE KATEGORI : " & xSplit(3).Trim & vbCr _
                                    & "KODE BARANG : " & xSplit(4).Trim & vbCr _
                                    & "KODE MODAL : " & xSplit(5).Trim & vbCr _
                                    & "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr _
                                    & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr _
                                    & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & LvRetur.FocusedItem.Text & " SELISIH STOCK GS VS SS")
                    Call CloseTrans()
                    Exit Sub
                End If

                ' CekStock is evaluated at the server time inside the transaction and its result
                ' must equal the Barang stock.
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xSplit(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss")) <> JlhStock Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr _
                                    & "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr _
                                    & "KODE JENIS : " & xSplit(1).Trim & vbCr _
                                    & "KODE MERK : " & xSplit(2).Trim & vbCr _
                                    & "KODE KATEGORI : " & xSplit(3).Trim & vbCr _
                                    & "KODE BARANG : " & xSplit(4).Trim & vbCr _
                                    & "KODE MODAL : " & xSplit(5).Trim & vbCr _
                                    & "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr _
                                    & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr _
                                    & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & LvRetur.FocusedItem.Text & " SELISIH STOCK GS")
                    Call CloseTrans()
                    Exit Sub
                End If

                ' The same CekStock result must also equal the summed purchase balance, so all
                ' three figures have to match for the save to go through.
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xSplit(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss")) <> SisaStock Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then
                        CmdHosting.Transaction.Rollback()
                    End If
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr _
                                    & "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr _
                                    & "KODE JENIS : " & xSplit(1).Trim & vbCr _
                                    & "KODE MERK : " & xSplit(2).Trim & vbCr _
                                    & "KODE KATEGORI : " & xSplit(3).Trim & vbCr _
                                    & "KODE BARANG : " & xSplit(4).Trim & vbCr _
                                    & "KODE MODAL : " & xSplit(5).Trim & vbCr _
                                    & "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr _
                                    & "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr _
                                    & "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & LvRetur.FocusedItem.Text & " SELISIH STOCK SS")
                    Call CloseTrans()
                    Exit Sub
                End If

            Next

            ' Commit happens only after every row has passed all three checks.
            Cmd.Transaction.Commit()
            Call CloseTrans()
            ' Reloads the list with Kosong, which also resets the period filter and dates, so the
            ' saved return drops out once its header is closed.
            Call Kosong()
            Tgl1.Focus()
        Catch ex As Exception
            ' On any exception the transaction connection is closed and the message is logged with
            ' the sender and shown; no explicit rollback call is made here.
            Call CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | ")
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' Enter moves focus along Tgl1, then Tgl2, then the search button.
        If Asc(e.KeyChar) = Keys.Enter Then Tgl2.Focus()
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then BtnCari.Focus()
    End Sub

    Private Sub InputJumlahKembaliToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputJumlahKembaliToolStripMenuItem.Click
        If LvDetails.FocusedItem Is Nothing Then Exit Sub
        Dim Jlh As String = InputBox("Masukkan jumlah kembali . . ! !", "Perhatian")
        ' Rejects non-numeric and negative input; zero passes and would be saved as a
        ' zero-quantity line if the row is checked.
        If IsNumeric(Jlh) = False OrElse ChangeDotToNothing(Jlh) < 0 Then
            MessageBox.Show("Jumlah harus angka . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The limit is the open balance kept in Tag, and a value equal to it is accepted.
        If ChangeDotToNothing(Jlh) > CDbl(LvDetails.FocusedItem.Tag) Then
            MessageBox.Show("Jumlah kembali harus kurang dari jumlah retur!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The text is stored as typed and BtnSimpan reads it back from this subitem.
        LvDetails.FocusedItem.SubItems(3).Text = Jlh
    End Sub

    Private Sub BtnCari_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        Call OpenConn()
        LvRetur.Items.Clear()
        LvDetails.Items.Clear()
        SQL = "Select a.no_retur_beli,a.tanggal,a.kode_supplier,b.nama,a.keterangan,a.userid,a.ppn,a.gtotal "
        SQL += "from retur_pembelian as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.kode_supplier = b.kode_supplier "
        ' Same open-return filter as Kosong, with an optional date range when ChkPeriode is
        ' checked and results ordered by return number.
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.jenis_retur = '2' and a.kembali = 'T' "
        If ChkPeriode.Checked = True Then
            ' BETWEEN on dates formatted without time includes both ends only for tanggal values
            ' stored at midnight.
            SQL += "and a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' "
        End If
        SQL += "order by a.no_retur_beli"


        Using dr As SqlDataReader = Open(SQL, False)
            Do While dr.Read
                Lv = LvRetur.Items.Add(dr("no_retur_beli"))
                Lv.SubItems.Add(Format(dr("tanggal"), "yyyy-MM-dd"))
                Lv.SubItems.Add(dr("kode_supplier") & " | " & dr("nama"))
                Lv.SubItems.Add(dr("keterangan"))
                Lv.SubItems.Add(dr("userid"))
                Lv.SubItems.Add(Format(dr("ppn"), "N0"))
                Lv.SubItems.Add(Format(dr("gtotal"), "N0"))
            Loop
        End Using
        Call CloseConn()
    End Sub
End Class
