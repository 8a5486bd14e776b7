Partial Public Class Adjustment_Stock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the adjustment whose code is in TxtKdAdjust. Four list checks and a confirmation run
    ''' first. Then one transaction undoes the stock moves, gives outgoing quantities back to the
    ''' purchase rows they drew from, deletes the adjustment's purchase, adjustment and journal
    ''' rows, and re-checks every item in LMasuk and LKeluar. The commit happens only if every check
    ''' passes. A failed check or an exception ends without it.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' A False result from Grant_Oto ends the handler before any check, prompt or database
        ' work.
        If Not Grant_Oto("HAPUS DATA ADJUSTMENT STOCK", True) Then Exit Sub

        ' The stored 'I' detail rows are compared with LMasuk and the 'O' rows with LKeluar, by
        ' kode_adjustment. A True result aborts with a warning, so the lists on screen must agree
        ' with the database before anything is deleted.
        If FnNotEqual("Adjustment_Details", "kode_adjustment", TxtKdAdjust.Text, LMasuk, "and pembeda = 'I'") Then
            MessageBox.Show("Jumlah data tersimpan dan di tabel masuk tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If FnNotEqual("Adjustment_Details", "kode_adjustment", TxtKdAdjust.Text, LKeluar, "and pembeda = 'O'") Then
            MessageBox.Show("Jumlah data tersimpan dan di tabel keluar tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' FnNotEqual1 also gets the Jumlah column and index 5, which is the quantity column in
        ' both lists because ASK1 and ASK2 store the formatted quantity there. This pair therefore
        ' compares quantities, first the 'I' rows against LMasuk, then the 'O' rows against
        ' LKeluar.
        If FnNotEqual1("Adjustment_Details", "kode_adjustment", TxtKdAdjust.Text, "Jumlah", LMasuk, 5, "and pembeda = 'I'") Then
            MessageBox.Show("Jumlah qty item tersimpan dan di tabel masuk tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If FnNotEqual1("Adjustment_Details", "kode_adjustment", TxtKdAdjust.Text, "Jumlah", LKeluar, 5, "and pembeda = 'O'") Then
            MessageBox.Show("Jumlah qty item tersimpan dan di tabel keluar tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Answering No leaves before the transaction opens, so nothing has been changed at this
        ' point.
        Dim x As String = MessageBox.Show("Anda yakin akan hapus data ini . . ? ?", "Hapus Adjustment Stock", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If x = vbNo Then Exit Sub

        Try
            OpenConnTrans()
            ' The transaction is placed on the shared Cmd. The rollbacks in the checks below and
            ' the single commit near the end all act on Cmd.Transaction.
            Cmd.Transaction = Cn.BeginTransaction

            ' The purchase rows whose no_faktur equals the adjustment code hold the stock the
            ' incoming lines created. If any unit was already used, the sum of sisa falls below
            ' the sum of jumlah. For example, bought 10 with 7 remaining gives 7 against 10, and
            ' the delete stops. ISNULL turns an adjustment with no such rows into 0 against 0,
            ' which passes.
            SQL = "Select ISNULL(sum(sisa),0) as ss, ISNULL(sum(jumlah),0) as jlh "
            SQL += "from purchase_details "
            SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlText(TxtKdAdjust.Text) & "'"
            Using Rs As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                If Rs.Read Then
                    If Rs.Item("ss") <> Rs.Item("jlh") Then
                        MessageBox.Show("Stock hasil adjust masuk sudah dipakai," & vbCr & "update adjustment tidak dapat dilakukan..!!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' The message says the incoming stock was already used, and the handler
                        ' leaves before any row is changed.
                        CloseConn()
                        Exit Sub
                    End If
                End If
            End Using

            'CEK APAKAH PENGURANGAN STOCK AKAN MENJADI MINUS (-) DAN MENAMPILKAN 
            Dim xPesan As String = ""
            ' Each outgoing line is checked before any update by taking current Barang.stock,
            ' adding the quantity of the matching LDummy row and subtracting the line's quantity
            ' from column 5. All short items are gathered before a single message is shown.
            For R As Integer = 0 To LKeluar.Items.Count - 1
                ' The row text is the seven-part item key joined with "|", in the order owner,
                ' jenis, merk, kategori, barang, modal, supplier. The code below indexes parts 0
                ' to 6 and needs all seven.
                xSplit = LKeluar.Items(R).Text.Split("|")

                SQL = "Select kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier,stock "
                SQL += "from barang "
                SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL += "kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and "
                SQL += "kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and "
                SQL += "kode_merk = '" & SqlText(xSplit(2).Trim) & "' and "
                SQL += "kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and "
                SQL += "kode_barang = '" & SqlText(xSplit(4).Trim) & "' and "
                SQL += "kode_modal = '" & SqlText(xSplit(5).Trim) & "' and "
                SQL += "kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                Using Rs As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                    If Rs.Read Then
                        Dim sumDummyInOut As Integer = 0
                        ' LDummy rows are searched for the same seven key parts. The first match
                        ' supplies its column 2 quantity and ends the search. With no match the
                        ' amount added stays 0.
                        For j As Integer = 0 To LDummy.Items.Count - 1
                            ' xSplit is overwritten here with LDummy parts. This works only
                            ' because nothing after this loop reads it before the next outer pass
                            ' splits a new LKeluar row.
                            xSplit = LDummy.Items(j).Text.Split("|")

                            If Rs.Item("kode_stock_owner") = xSplit(0).Trim And _
                            Rs.Item("kode_jenis") = xSplit(1).Trim And _
                            Rs.Item("kode_merk") = xSplit(2).Trim And _
                            Rs.Item("kode_kategori") = xSplit(3).Trim And _
                            Rs.Item("kode_barang") = xSplit(4).Trim And _
                            Rs.Item("kode_modal") = xSplit(5).Trim And _
                            Rs.Item("kode_supplier") = xSplit(6).Trim Then
                                sumDummyInOut = ChangeDotToNothing(LDummy.Items(j).SubItems(2).Text)
                                Exit For
                            End If
                        Next

                        ' For example, stock 4 with a matching LDummy quantity of 3 and a line
                        ' quantity of 10 gives 4 + 3 - 10 = -3, so this item's code is added to
                        ' the message.
                        If (Rs.Item("stock") + sumDummyInOut) - LKeluar.Items(R).SubItems(5).Text < 0 Then
                            xPesan += Rs.Item("kode_barang") & vbCr
                        End If
                    End If
                End Using
            Next

            ' Any short item aborts the whole delete, with the codes listed one per line, before a
            ' single stock row is changed.
            If xPesan <> "" Then
                MessageBox.Show("Stock tidak mencukupi untuk item : " & vbCr & xPesan, "Perhatian")
                CloseConn()
                Exit Sub
            End If

            'EDIT JUMLAH BARANG DI BARANG
            For S As Integer = 0 To LDummy.Items.Count - 1
                ' Every LDummy row is reversed on Barang.stock. A column 3 value of "I", in any
                ' case, subtracts its column 2 quantity, and any other value adds it. For example,
                ' an "I" row of 5 takes stock 20 down to 15, and an "O" row of 5 takes it up to
                ' 25.
                xSplit = LDummy.Items(S).Text.Split("|")

                If LDummy.Items(S).SubItems(3).Text.ToUpper = "I" Then
                    ' The quantity text goes into the statement unquoted, so column 2 must hold a
                    ' plain number the server can parse.
                    SQL = "Update Barang set stock = stock - " & LDummy.Items(S).SubItems(2).Text & " "
                    SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' "
                    SQL += "and kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' "
                    SQL += "and kode_jenis = '" & SqlText(xSplit(1).Trim) & "'"
                    SQL += "and kode_merk = '" & SqlText(xSplit(2).Trim) & "'"
                    SQL += "and kode_kategori = '" & SqlText(xSplit(3).Trim) & "'"
                    SQL += "and kode_barang = '" & SqlText(xSplit(4).Trim) & "'"
                    SQL += "and kode_modal = '" & SqlText(xSplit(5).Trim) & "'"
                    SQL += "and kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                    ExecuteTrans(SQL, False, -1, "")
                Else
                    SQL = "Update Barang set stock = stock + " & LDummy.Items(S).SubItems(2).Text & " "
                    SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' "
                    SQL += "and kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' "
                    SQL += "and kode_jenis = '" & SqlText(xSplit(1).Trim) & "'"
                    SQL += "and kode_merk = '" & SqlText(xSplit(2).Trim) & "'"
                    SQL += "and kode_kategori = '" & SqlText(xSplit(3).Trim) & "'"
                    SQL += "and kode_barang = '" & SqlText(xSplit(4).Trim) & "'"
                    SQL += "and kode_modal = '" & SqlText(xSplit(5).Trim) & "'"
                    SQL += "and kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                    ExecuteTrans(SQL, False, -1, "")
                End If
            Next

            'UPDATE SISA STOK YANG DISESUAIKAN
            SQL = "select * from adjustment_details where kode_perusahaan = '" & KodePerusahaan & "' " & _
                  "and kode_adjustment = '" & SqlText(TxtKdAdjust.Text.ToUpper) & "' and pembeda = 'O'"
            ' Each outgoing detail row of this adjustment gives its quantity back to the purchase
            ' rows of the same item under its nf_pembelian invoice.
            Using DS As DataSet = BindingTrans(SQL, False)
                For i As Integer = 0 To DS.Tables("MyTable").Rows.Count - 1
                    ' The stored quantity becomes the amount still to give back, and it shrinks as
                    ' rows absorb it.
                    Dim jumlah As Double = ChangeDotToNothing(DS.Tables("MyTable").Rows(i).Item("jumlah"))
                    Dim cekAda As Boolean = False
                    Dim MyCounter As Double = 0

                    ' All seven key parts and the invoice narrow the match. The rows come back
                    ' with jumlah renamed JlhBeli, and each carries the urut used to update it.
                    SQL = "Select no_faktur, jumlah As JlhBeli, Sisa, urut "
                    SQL += "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL += "kode_stock_owner = '" & SqlText(DS.Tables("MyTable").Rows(i).Item("kode_stock_owner")) & "' and "
                    SQL += "kode_jenis = '" & SqlText(DS.Tables("MyTable").Rows(i).Item("kode_jenis")) & "' and "
                    SQL += "kode_merk = '" & SqlText(DS.Tables("MyTable").Rows(i).Item("kode_merk")) & "' and "
                    SQL += "kode_kategori = '" & SqlText(DS.Tables("MyTable").Rows(i).Item("kode_kategori")) & "' and "
                    SQL += "kode_barang = '" & SqlText(DS.Tables("MyTable").Rows(i).Item("kode_barang")) & "' and "
                    SQL += "kode_modal = '" & SqlText(DS.Tables("MyTable").Rows(i).Item("kode_modal")) & "' and "
                    SQL += "kode_supplier = '" & SqlText(DS.Tables("MyTable").Rows(i).Item("kode_supplier")) & "' and "
                    SQL += "no_faktur = '" & SqlText(DS.Tables("MyTable").Rows(i).Item("nf_pembelian")) & "' "
                    SQL += "Order by No_Faktur ASC"
                    Using DTr As DataSet = BindingTrans(SQL, False)
                        With DTr.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                For j As Integer = 0 To .Rows.Count - 1
                                    Dim NewSisa As Double
                                    ' A row's used amount is JlhBeli minus Sisa. If that is less
                                    ' than what is left to return, the row is filled back to
                                    ' JlhBeli and the rest carries on; otherwise the remainder is
                                    ' added to Sisa. For example, returning 8: a row bought 10
                                    ' with sisa 5 has used 5, goes to 10 and leaves 3. The next
                                    ' row, bought 6 with sisa 2, has used 4, so it becomes 5 and
                                    ' the walk stops.
                                    If .Rows(j).Item("jlhbeli") - .Rows(j).Item("sisa") < jumlah Then
                                        NewSisa = .Rows(j).Item("jlhbeli")
                                        jumlah -= .Rows(j).Item("jlhbeli") - .Rows(j).Item("sisa")
                                        cekAda = True
                                    Else
                                        NewSisa = .Rows(j).Item("sisa") + jumlah
                                        cekAda = False
                                    End If

                                    ' Each row is updated by its urut value alone, with NewSisa
                                    ' written as a number literal.
                                    SQL = "Update purchase_details set sisa = " & NewSisa & " where "
                                    SQL += "urut = '" & .Rows(j).Item("urut") & "'"
                                    ExecuteTrans(SQL, False, -1, "")

                                    ' Once a row has taken the whole remainder, cekAda is False
                                    ' and the walk stops, so later rows stay untouched.
                                    If cekAda = False Then Exit For
                                Next
                            End If
                        End With
                    End Using
                Next
            End Using

            ' The sisa check at the top has passed, so the purchase rows and purchase header this
            ' adjustment created are removed, followed by its detail rows and header. The return
            ' loop above has already read the detail rows it needed.
            SQL = "Delete From purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlText(TxtKdAdjust.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete From purchase where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & SqlText(TxtKdAdjust.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Delete From Adjustment_details where kode_perusahaan = '" & KodePerusahaan & "' and kode_adjustment = '" & SqlText(TxtKdAdjust.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete From Adjustment where kode_perusahaan = '" & KodePerusahaan & "' and kode_adjustment = '" & SqlText(TxtKdAdjust.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")
            ' The adjustment's journal goes with it, as saving it again rewrites it.
            SQL = "Delete From Detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher in (select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & SqlText(TxtKdAdjust.Text) & "')"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete From Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & SqlText(TxtKdAdjust.Text) & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' After all deletes, every incoming item is checked three ways inside the still-open
            ' transaction. Barang.stock is compared with the total sisa of its purchase rows, and
            ' then each of these with CekStock at the current server time. Any difference rolls
            ' everything back.
            For J As Integer = 0 To LMasuk.Items.Count - 1
                Dim StockStr As Integer = 0
                Dim SisaStock As Integer = 0

                xSplit = LMasuk.Items(J).Text.Split("|")

                ' The inner join grouped by a.stock gives one row for the item. An item with no
                ' purchase rows returns nothing, so both values stay 0 and the first comparison
                ' passes.
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL += "From Barang as a inner join purchase_details as b on "
                SQL += "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL += "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL += "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL += "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL += "a.kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and a.kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and "
                SQL += "a.kode_merk = '" & SqlText(xSplit(2).Trim) & "' and a.kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and "
                SQL += "a.kode_barang = '" & SqlText(xSplit(4).Trim) & "' and a.kode_modal = '" & SqlText(xSplit(5).Trim) & "' and "
                SQL += "a.kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                SQL += "Group by a.stock"
                Using Rs As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                    If Rs.Read Then
                        StockStr = General_Class.CekZERO(Rs.Item("stock"))
                        SisaStock = General_Class.CekZERO(Rs.Item("sisa"))
                    End If
                End Using
                ' On a mismatch, Cmd's transaction and, when set, CmdHosting's are rolled back
                ' before the message, so nothing of this delete remains. The message lists the
                ' seven key parts of the item.
                If StockStr <> SisaStock Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                     "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The log tag names the failed comparison, matching the message text, next to
                    ' the adjustment code.
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If

                ' CekStock gets the item key and the server time formatted as yyyy-MM-dd HH:mm:ss.
                ' Its result must equal the Barang.stock value read above.
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, _
                            xSplit(4).Trim, xSplit(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> StockStr Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                     "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                End If

                ' CekStock is called again with a fresh server time, and its result must now equal
                ' the summed sisa.
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, _
                           xSplit(4).Trim, xSplit(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> SisaStock Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                     "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next

            ' The same three checks run for every outgoing item after all incoming items have
            ' passed, so an incoming mismatch is always reported first.
            For J As Integer = 0 To LKeluar.Items.Count - 1
                Dim StockStr As Integer = 0
                Dim SisaStock As Integer = 0

                xSplit = LKeluar.Items(J).Text.Split("|")

                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL += "From Barang as a inner join purchase_details as b on "
                SQL += "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL += "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL += "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL += "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                SQL += "a.kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and a.kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and "
                SQL += "a.kode_merk = '" & SqlText(xSplit(2).Trim) & "' and a.kode_kategori = '" & SqlText(xSplit(3).Trim) & "' and "
                SQL += "a.kode_barang = '" & SqlText(xSplit(4).Trim) & "' and a.kode_modal = '" & SqlText(xSplit(5).Trim) & "' and "
                SQL += "a.kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
                SQL += "Group by a.stock"
                Using Rs As SqlClient.SqlDataReader = OpenTrans(SQL, False)
                    If Rs.Read Then
                        StockStr = General_Class.CekZERO(Rs.Item("stock"))
                        SisaStock = General_Class.CekZERO(Rs.Item("sisa"))
                    End If
                End Using
                If StockStr <> SisaStock Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                     "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If
                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, _
                            xSplit(4).Trim, xSplit(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> StockStr Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                     "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                End If

                If CekStock(KodePerusahaan, xSplit(0).Trim, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, _
                            xSplit(4).Trim, xSplit(5).Trim, xSplit(6).Trim, Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss")) <> SisaStock Then
                    Cmd.Transaction.Rollback()
                    If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xSplit(0).Trim & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xSplit(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                     "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdAdjust.Text & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next

            ' The commit is reached only after every item in both lists has passed all three
            ' checks.
            Cmd.Transaction.Commit()
            CloseTrans()

        Catch ex As Exception
            ' The log keeps the SQL variable, which holds the last statement built before the
            ' exception, so the failing step can be traced.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try

        ' Clearing the form runs after a commit or an exception. Every early Exit Sub above skips
        ' it and leaves the fields as they were.
        Kosong()
        TxtKet.Focus()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value stays inside a '...' literal, turning AB'C into AB''C,
    ''' and Nothing gives an empty string. Callers still add the surrounding quotes themselves.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function
End Class
