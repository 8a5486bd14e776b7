' Deletes a saved sales return in a single database transaction, then moves values between pick
' lists, the item grid and the entry boxes. BtnHapus_Click lowers Barang stock by each stored
' return line, takes the same quantity off the remaining quantity (sisa) of the matching purchase
' rows, and deletes the return's journal, detail rows and header. It then rolls everything back if
' the journal check or any per-item stock comparison fails. CommandTrans and BindingTransParam
' bind every command to the shared connection Cn and the transaction stored on Cmd, so they can
' only be called between BeginTransaction and CloseTrans.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports IxsaDex.General_Class

Partial Public Class Retur_Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is written unless the permission check passes, the detail check reports no mismatch
    ''' and the user answers Yes. Every failed stock or journal check exits without calling Kosong,
    ''' so the rejected return stays on screen for the photo the messages ask for.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' A False result from Grant_Oto ends the handler before any connection is opened.
        If Grant_Oto("HAPUS DATA RETUR PENJUALAN", True) = False Then Exit Sub
        ' When FnNotEqual returns True for the stored details of this return number against
        ' LvItems, deletion is refused. The later stock checks walk LvItems rather than the stored
        ' rows, so the two need to describe the same items.
        If FnNotEqual("retur_penjualan_details", "No_retur_jual", TxtNoFaktur.Text, LvItems, "") = True Then
            MessageBox.Show("Jumlah data tersimpan dan di tabel tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim YN As String
        ' Any answer other than Yes skips the whole block and goes straight to clearing the form
        ' below.
        YN = MessageBox.Show("Anda yakin akan menghapus retur penjualan ini . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If YN = vbYes Then
            Dim Tgl As Date
            ' A fresh voucher number is taken on a separate, non-transactional connection before
            ' the transaction starts. It is replaced below if a journal already refers to this
            ' return; otherwise the journal deletes run against this new number.
            Tgl = GetServerDate()
            OpenConn()
            KodeVoucher = GetLastNumber(Format(Tgl, "yyyyMM"), "JE01", KodePerusahaan)
            CloseConn()
         
            Try
                ' The transaction must be begun and stored on Cmd.Transaction before any
                ' CommandTrans or BindingTransParam call, because both read it from there.
                OpenConnTrans()
                Cmd.Transaction = Cn.BeginTransaction()
                ' The reversal is driven by the stored detail rows, not the grid. Each row
                ' supplies jumlah, the seven item key columns and nf_pembelian, the purchase
                ' invoice the returned goods came from.
                SQL = "select * from retur_penjualan_details " & _
                "where kode_perusahaan = @p0 and " & _
                "no_retur_jual = @p1"
                Using DsTemp As DataSet = BindingTransParam(SQL, KodePerusahaan, TxtNoFaktur.Text)
                    ' For each stored line, first stock is reduced, then the same quantity is
                    ' consumed from that invoice's purchase rows.
                    For i As Integer = 0 To DsTemp.Tables("MyTable").Rows.Count - 1
                        ' Parameter order matters here: the quantity is @p0 and the company code
                        ' is @p1, which differs from the queries below that start with the company
                        ' code.
                        SQL = "Update Barang set stock = stock - @p0 "
                        SQL = SQL & "Where kode_perusahaan = @p1 and "
                        SQL = SQL & "kode_stock_owner = @p2 and "
                        SQL = SQL & "kode_jenis = @p3 and "
                        SQL = SQL & "kode_merk = @p4 and "
                        SQL = SQL & "kode_kategori = @p5 and "
                        SQL = SQL & "kode_modal = @p6 and "
                        SQL = SQL & "kode_supplier = @p7 and "
                        SQL = SQL & "kode_barang = @p8"
                        Using CmdBarang As SqlCommand = CommandTrans(SQL, DsTemp.Tables("MyTable").Rows(i).Item("jumlah"), KodePerusahaan, _
                                                                      DsTemp.Tables("MyTable").Rows(i).Item("kode_stock_owner"), _
                                                                      DsTemp.Tables("MyTable").Rows(i).Item("kode_jenis"), _
                                                                      DsTemp.Tables("MyTable").Rows(i).Item("kode_merk"), _
                                                                      DsTemp.Tables("MyTable").Rows(i).Item("kode_kategori"), _
                                                                      DsTemp.Tables("MyTable").Rows(i).Item("kode_modal"), _
                                                                      DsTemp.Tables("MyTable").Rows(i).Item("kode_supplier"), _
                                                                      DsTemp.Tables("MyTable").Rows(i).Item("kode_barang"))
                            CmdBarang.ExecuteNonQuery()
                        End Using
                        Dim Qty As Double, Bys As Double, Cek As Boolean = False, Sisa As Double
                        ' Qty holds the amount still to be taken from purchase rows and shrinks as
                        ' each row absorbs part of it.
                        Qty = ChangeDotToNothing(DsTemp.Tables("MyTable").Rows(i).Item("jumlah"))
                        ' Only rows of the originating invoice with nonzero sisa are candidates.
                        ' There is no ORDER BY, so the server decides which row is consumed first.
                        SQL = "Select no_faktur, jumlah As JlhBeli, Sisa, urut "
                        SQL = SQL & "from purchase_details where kode_perusahaan = @p0 and "
                        SQL = SQL & "kode_stock_owner = @p1 and "
                        SQL = SQL & "kode_jenis = @p2 and "
                        SQL = SQL & "kode_merk = @p3 and "
                        SQL = SQL & "kode_kategori = @p4 and "
                        SQL = SQL & "kode_modal = @p5 and "
                        SQL = SQL & "kode_supplier = @p6 and "
                        SQL = SQL & "kode_barang = @p7 and sisa <> 0 and "
                        SQL = SQL & "no_faktur = @p8"
                        Using DsTemp2 As DataSet = BindingTransParam(SQL, KodePerusahaan, _
                                                                     DsTemp.Tables("MyTable").Rows(i).Item("kode_stock_owner"), _
                                                                     DsTemp.Tables("MyTable").Rows(i).Item("kode_jenis"), _
                                                                     DsTemp.Tables("MyTable").Rows(i).Item("kode_merk"), _
                                                                     DsTemp.Tables("MyTable").Rows(i).Item("kode_kategori"), _
                                                                     DsTemp.Tables("MyTable").Rows(i).Item("kode_modal"), _
                                                                     DsTemp.Tables("MyTable").Rows(i).Item("kode_supplier"), _
                                                                     DsTemp.Tables("MyTable").Rows(i).Item("kode_barang"), _
                                                                     DsTemp.Tables("MyTable").Rows(i).Item("nf_pembelian"))
                            With DsTemp2.Tables("MyTable")
                                If .Rows.Count <> 0 Then
                                    For j As Integer = 0 To .Rows.Count - 1
                                        ' Worked case: Qty 5 with rows of sisa 3 then 4. The first
                                        ' row drops to 0 and Qty becomes 2 with Cek True; the
                                        ' second becomes 4 − 2 = 2 with Cek False and the loop
                                        ' stops. An exact match (sisa equals Qty) takes the Else
                                        ' branch and leaves 0. If the rows run out first, the loop
                                        ' ends with the remaining Qty unapplied.
                                        If .Rows(j).Item("sisa") < Qty Then
                                            Sisa = 0
                                            Qty = Qty - .Rows(j).Item("Sisa")
                                            Bys = .Rows(j).Item("Sisa")
                                            Cek = True
                                        Else
                                            Sisa = .Rows(j).Item("Sisa") - Qty
                                            Bys = Qty
                                            Cek = False
                                        End If

                                        ' Each row is updated by urut alone, the row identifier
                                        ' returned by the select above.
                                        SQL = "Update purchase_details set sisa = @p0 "
                                        SQL = SQL & "Where urut = @p1"
                                        Using CmdSisa As SqlCommand = CommandTrans(SQL, Sisa, .Rows(j).Item("urut"))
                                            CmdSisa.ExecuteNonQuery()
                                        End Using

                                        ' Cek False means the remaining quantity fit inside this
                                        ' row, so later rows are left untouched.
                                        If Cek = False Then Exit For

                                    Next
                                End If
                            End With
                        End Using
                    Next
                End Using

                '----------------------Hapus Jurnal---------------
                SQL = "select kode_voucher from jurnal where kode_perusahaan = @p0 " & _
                "and ref_no = @p1"
                ' Only the first matching journal is read. With no match, KodeVoucher keeps the
                ' freshly generated number from before the transaction.
                Using CmdJurnal As SqlCommand = CommandTrans(SQL, KodePerusahaan, TxtNoFaktur.Text), Rs As SqlDataReader = CmdJurnal.ExecuteReader()
                    If Rs.Read Then
                        KodeVoucher = Rs("kode_voucher")
                    End If
                End Using

                ' Detail lines are removed before the journal header, mirroring the return's own
                ' detail-then-header delete order below.
                SQL = "Delete from Detail_Jurnal where kode_perusahaan = @p0 and kode_voucher = @p1"
                Using CmdDel As SqlCommand = CommandTrans(SQL, KodePerusahaan, KodeVoucher)
                    CmdDel.ExecuteNonQuery()
                End Using
                SQL = "Delete from Jurnal where kode_perusahaan = @p0 and kode_voucher = @p1"
                Using CmdDel As SqlCommand = CommandTrans(SQL, KodePerusahaan, KodeVoucher)
                    CmdDel.ExecuteNonQuery()
                End Using
                '-----------------------------------------------------

                SQL = "delete from Retur_Penjualan_Details where kode_perusahaan = @p0 and " & _
                "no_retur_jual = @p1"
                ' Return detail rows go before the header row they belong to.
                Using CmdDel As SqlCommand = CommandTrans(SQL, KodePerusahaan, TxtNoFaktur.Text)
                    CmdDel.ExecuteNonQuery()
                End Using
                SQL = "delete from Retur_Penjualan where kode_perusahaan = @p0 and " & _
                "no_retur_jual = @p1"
                Using CmdDel As SqlCommand = CommandTrans(SQL, KodePerusahaan, TxtNoFaktur.Text)
                    CmdDel.ExecuteNonQuery()
                End Using

                ' The journal check runs after all deletes but before commit. A True result undoes
                ' every change made above, then the return number is logged with a marker.
                If TidakBalance(TxtNoFaktur.Text) = True Then
                    Cmd.Transaction.Rollback()

                    MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & Chr(13) & _
                                    "faktur " & TxtNoFaktur.Text & " TIDAK BALANCE." & Chr(13) & Chr(13) & _
                                    "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & Chr(13) & _
                                    "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " TIDAK BALANCE")
                    CloseTrans()
                    Exit Sub
                End If

                ' Grid column layout relied on here: Text is kode_barang, and SubItems 1 to 6 are
                ' stock owner, jenis, merk, kategori, modal and supplier. Note that the
                ' CommandTrans argument order puts kode_barang at @p5, before modal and supplier.
                For n As Integer = 0 To LvItems.Items.Count - 1
                    Dim StokGS As Integer = 0, StokSS As Integer = 0
                    ' StokGS is the item's Barang.stock and StokSS is the sum of sisa over all its
                    ' purchase rows, both read inside the transaction so they already reflect the
                    ' changes above. With no purchase rows the inner join yields nothing, and both
                    ' values stay 0.
                    SQL = "Select a.stock,sum(b.sisa) as sisa "
                    SQL = SQL & "From Barang as a inner join purchase_details as b on "
                    SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                    SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                    SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                    SQL = SQL & "Where a.kode_perusahaan = @p0 and "
                    SQL = SQL & "a.kode_stock_owner = @p1 and a.kode_jenis = @p2 and "
                    SQL = SQL & "a.kode_merk = @p3 and a.kode_kategori = @p4 and "
                    SQL = SQL & "a.kode_barang = @p5 and a.kode_modal = @p6 and "
                    SQL = SQL & "a.kode_supplier = @p7 "
                    SQL = SQL & "Group by a.stock"
                    Using CmdStok As SqlCommand = CommandTrans(SQL, KodePerusahaan, LvItems.Items(n).SubItems(1).Text, LvItems.Items(n).SubItems(2).Text, _
                                                               LvItems.Items(n).SubItems(3).Text, LvItems.Items(n).SubItems(4).Text, LvItems.Items(n).Text, _
                                                               LvItems.Items(n).SubItems(5).Text, LvItems.Items(n).SubItems(6).Text), _
                          rsTemp As SqlDataReader = CmdStok.ExecuteReader()
                        If rsTemp.Read Then
                            ' Both values are assigned to Integer variables, so any fractional
                            ' amounts are converted by VB's implicit numeric conversion.
                            StokGS = CekZERO(rsTemp!stock)
                            StokSS = CekZERO(rsTemp!sisa)
                        End If
                    End Using

                    'CEK Selisih STOCK
                    If StokGS <> StokSS Then
                        ' The hosting command's transaction is rolled back as well whenever
                        ' CmdHosting exists, so neither side keeps a partial delete.
                        Cmd.Transaction.Rollback()
                        If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                        MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & _
                                        "KODE STOCK OWNER : " & LvItems.Items(n).SubItems(1).Text & vbCr & _
                                        "KODE JENIS : " & LvItems.Items(n).SubItems(2).Text & vbCr & _
                                        "KODE MERK : " & LvItems.Items(n).SubItems(3).Text & vbCr & _
                                        "KODE KATEGORI : " & LvItems.Items(n).SubItems(4).Text & vbCr & _
                                        "KODE BARANG : " & LvItems.Items(n).Text & vbCr & _
                                        "KODE MODAL : " & LvItems.Items(n).SubItems(5).Text & vbCr & _
                                        "KODE SUPPLIER : " & LvItems.Items(n).SubItems(6).Text & vbCr & vbCr & _
                                        "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                        "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                        CloseTrans()
                        Exit Sub
                    End If

                    'CEK Selisih STOCK GS
                    If CekStock(KodePerusahaan, LvItems.Items(n).SubItems(1).Text, LvItems.Items(n).SubItems(2).Text, LvItems.Items(n).SubItems(3).Text, _
                                LvItems.Items(n).SubItems(4).Text, LvItems.Items(n).Text, LvItems.Items(n).SubItems(5).Text, _
                                LvItems.Items(n).SubItems(6).Text, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> StokGS Then
                        Cmd.Transaction.Rollback()
                        If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                        MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                                        "KODE STOCK OWNER : " & LvItems.Items(n).SubItems(1).Text & vbCr & _
                                        "KODE JENIS : " & LvItems.Items(n).SubItems(2).Text & vbCr & _
                                        "KODE MERK : " & LvItems.Items(n).SubItems(3).Text & vbCr & _
                                        "KODE KATEGORI : " & LvItems.Items(n).SubItems(4).Text & vbCr & _
                                        "KODE BARANG : " & LvItems.Items(n).Text & vbCr & _
                                        "KODE MODAL : " & LvItems.Items(n).SubItems(5).Text & vbCr & _
                                        "KODE SUPPLIER : " & LvItems.Items(n).SubItems(6).Text & vbCr & vbCr & _
                                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                        "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                        CloseTrans()
                        Exit Sub
                    End If

                    'CEK Selisih STOCK SS
                    If CekStock(KodePerusahaan, LvItems.Items(n).SubItems(1).Text, LvItems.Items(n).SubItems(2).Text, LvItems.Items(n).SubItems(3).Text, _
                                LvItems.Items(n).SubItems(4).Text, LvItems.Items(n).Text, LvItems.Items(n).SubItems(5).Text, _
                                LvItems.Items(n).SubItems(6).Text, CDate(Format(GetServerDateTrans, "yyyy-MM-dd HH:mm:ss"))) <> StokSS Then
                        Cmd.Transaction.Rollback()
                        If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                        MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & _
                                        "KODE STOCK OWNER : " & LvItems.Items(n).SubItems(1).Text & vbCr & _
                                        "KODE JENIS : " & LvItems.Items(n).SubItems(2).Text & vbCr & _
                                        "KODE MERK : " & LvItems.Items(n).SubItems(3).Text & vbCr & _
                                        "KODE KATEGORI : " & LvItems.Items(n).SubItems(4).Text & vbCr & _
                                        "KODE BARANG : " & LvItems.Items(n).Text & vbCr & _
                                        "KODE MODAL : " & LvItems.Items(n).SubItems(5).Text & vbCr & _
                                        "KODE SUPPLIER : " & LvItems.Items(n).SubItems(6).Text & vbCr & vbCr & _
                                        "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                        "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", _
                                        "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                        CloseTrans()
                        Exit Sub
                    End If
                Next

                ' Commit is reached only after every grid item has passed all three comparisons.
                Cmd.Transaction.Commit()
                CloseTrans()
            Catch ex As Exception
                ' The exception message is logged with the sender and shown to the user. Control
                ' then falls through to clearing the form.
                CloseTrans()
                WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
                MessageBox.Show(ex.Message)
            End Try
        End If
        ' This line is reached after a No answer, after a successful commit, or after an
        ' exception, but never after one of the rollback exits above.
        Kosong()
        TxtNamaCust.Focus()
    End Sub

    Private Function CommandTrans(ByVal Query As String, ByVal ParamArray Values() As Object) As SqlCommand
        Dim Command As New SqlCommand(Query, Cn, Cmd.Transaction)
        For i As Integer = 0 To Values.Length - 1
            Command.Parameters.AddWithValue("@p" & i, Values(i))
        Next
        Return Command
    End Function

    Private Function BindingTransParam(ByVal Query As String, ByVal ParamArray Values() As Object) As DataSet
        Dim Ds As New DataSet
        Using Command As SqlCommand = CommandTrans(Query, Values), Da As New SqlDataAdapter(Command)
            Da.Fill(Ds, "MyTable")
        End Using
        Return Ds
    End Function

    ''' <summary>
    ''' Copies the chosen customer code into TxtKdCust, hides the list and calls TxtKdCust_Leave
    ''' directly, as if the box had lost focus.
    ''' </summary>
    Private Sub LCustomer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCustomer.DoubleClick
        If LCustomer.FocusedItem Is Nothing Then Exit Sub
        Dim Kode As String = LCustomer.FocusedItem.Text
        TxtKdCust.Text = Kode
        LCustomer.Visible = False
        TxtKdCust_Leave(LCustomer, e)
    End Sub

    ''' <summary>
    ''' Enter reuses the double-click handler, so keyboard and mouse selection behave the same way.
    ''' </summary>
    Private Sub LCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            LCustomer_DoubleClick(LCustomer, e)
        End If
    End Sub

    ''' <summary>
    ''' List column layout: Text is the item code, SubItems 1 to 6 are the item key parts, 7 is
    ''' stock, 8 is the selling price and 9 is the purchase invoice number, which goes to TxtNFP.
    ''' Focus then moves to the quantity box.
    ''' </summary>
    Private Sub LBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang.DoubleClick
        Dim Kode, SO, Jenis, Merk, Kategori, Modal, Supplier, Stock, HJual, NoFaktur As String
        Kode = LBarang.FocusedItem.Text
        SO = LBarang.FocusedItem.SubItems(1).Text
        Jenis = LBarang.FocusedItem.SubItems(2).Text
        Merk = LBarang.FocusedItem.SubItems(3).Text
        Kategori = LBarang.FocusedItem.SubItems(4).Text
        Modal = LBarang.FocusedItem.SubItems(5).Text
        Supplier = LBarang.FocusedItem.SubItems(6).Text
        Stock = LBarang.FocusedItem.SubItems(7).Text
        HJual = LBarang.FocusedItem.SubItems(8).Text
        NoFaktur = LBarang.FocusedItem.SubItems(9).Text
        TxtKdBarang.Text = Kode
        TxtSO.Text = SO
        TxtJenis.Text = Jenis
        TxtMerk.Text = Merk
        TxtKat.Text = Kategori
        TxtKdModal.Text = Modal
        TxtKdSup.Text = Supplier
        TxtStock.Text = Stock
        TxtHJual.Text = HJual
        TxtNFP.Text = NoFaktur
        LBarang.Visible = False
        TxtJlh.Focus()
    End Sub

    Private Sub LBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            LBarang_DoubleClick(LBarang, e)
        End If
    End Sub

    Private Sub ChkPPn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkPPn.KeyPress
        ' Enter on the tax checkbox jumps straight to the save button.
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' Pulls a grid row back into the entry boxes for editing and removes it from LvItems, then
    ''' HitungALL recomputes the totals. Columns 7 to 9 are price, quantity and total, 10 to 17 are
    ''' four pairs of discount fields, and 18 is the nominal amount. TxtStock is cleared because the
    ''' grid has no stock column. Since the row leaves the grid, editing one before pressing delete
    ''' changes what BtnHapus checks against.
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
        TxtStock.Text = ""
        TxtHJual.Text = LvItems.FocusedItem.SubItems(7).Text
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
        LvItems.FocusedItem.Remove()
        LBarang.Visible = False
        TxtKdBarang.Focus()
        HitungALL()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong()
        TxtNamaCust.Focus()
    End Sub

    Private Sub BtnCetak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' Reprinting needs its own permission. After printing the form is cleared and focus is
        ' handed to Print_Form.
        If Grant_Oto("CETAK ULANG FAKTUR RETUR PENJUALAN", True) = False Then Exit Sub
        Cetak_Faktur_Kecil()
        Kosong()
        TxtNamaCust.Focus()
        Print_Form.Focus()
    End Sub

    Private Sub TglFaktur_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TglFaktur.ValueChanged
        OpenConn()
        ' The number is an 8-character prefix of six date digits (yyMMdd) plus "RJ", followed by
        ' what Get_Last_Number returns for existing numbers whose first 8 characters match that
        ' prefix within the current company. Every change of the date regenerates the number.
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "RJ" & Get_Last_Number("retur_penjualan", "no_retur_jual", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_retur_jual,8)", Format(TglFaktur.Value, "yyMMdd") & "RJ")
        CloseConn()
    End Sub

#Region "Kode Barang"

    Private Sub TxtKdBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBarang.KeyDown
        ' The Down arrow moves focus into the item list so a row can be picked with the keyboard.
        If e.KeyCode = Keys.Down Then
            LBarang.Focus()
        End If
    End Sub

    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        ' Enter on an empty code skips ahead to the price box. In either case the item list is
        ' hidden.
        If e.KeyChar = Chr(13) Then
            If TxtKdBarang.Text.Trim.Length = 0 Then TxtHJual.Focus()
            LBarang.Visible = False
        End If
    End Sub


#End Region


End Class
