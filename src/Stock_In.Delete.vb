Partial Public Class Stock_In
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns any value into text for placing between single quotes in the SQL built below.
    ''' Concatenating with an empty string makes Nothing come out as an empty string. Each single
    ''' quote is doubled, so O'Brien becomes O''Brien and the literal still ends where intended.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Replace(CStr(Value & ""), "'", "''")
    End Function

    ''' <summary>
    ''' Deletes the invoice in TxtNoFaktur, its purchase rows and its quantities from Barang.stock,
    ''' all in one transaction. The transaction is committed only after each LvItems row passes
    ''' three stock checks; a failed check rolls back and exits.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' Grant_Oto gates the whole operation; when it returns False nothing is asked and no data
        ' is touched.
        If Not Grant_Oto("HAPUS DATA STOCK IN", True) Then Exit Sub
        Dim Answer As String = MessageBox.Show("Anda yakin akan menghapus purchase order ini . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = MsgBoxResult.Yes Then
            ' Both checks run before any transaction starts. FnNotEqual compares saved detail rows
            ' with the grid, and FnNotEqual1 compares the saved Jumlah with grid column 9. Either
            ' mismatch only warns and changes nothing.
            If FnNotEqual("Stock_In_Details", "no_faktur", TxtNoFaktur.Text, LvItems, "") Then
                MessageBox.Show("Jumlah data tersimpan dan di tabel tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf FnNotEqual1("Stock_In_Details", "no_faktur", TxtNoFaktur.Text, "Jumlah", LvItems, 9, "") Then
                MessageBox.Show("Jumlah qty item tersimpan dan di tabel masuk tidak sama . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                ' Any exception below goes to the Catch, which calls CloseTrans, logs the message
                ' with the sender and shows it. The Commit near the end is reached only when every
                ' step before it succeeds.
                Try
                    OpenConnTrans()
                    ' The rollbacks in the three exits and the final Commit all act through
                    ' Cmd.Transaction, so this is the transaction they end.
                    Cmd.Transaction = Cn.BeginTransaction
                    ' Compares remaining quantity (sisa) with original quantity (jumlah) summed
                    ' over the invoice's purchase_details. For example, jumlah 10 and sisa 7 means
                    ' 3 units were already used, so the delete is refused.
                    SQL = "Select sum(sisa) as ss,sum(jumlah) as jlh "
                    SQL = SQL & "from purchase_details "
                    SQL = SQL & "where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and no_faktur = '" & SqlText(TxtNoFaktur.Text) & "'"
                    Using oCmd = OpenTrans(SQL, False)
                        If oCmd.Read Then
                            If oCmd("ss") <> oCmd("jlh") Then
                                MessageBox.Show("Stock hasil adjust masuk sudah dipakai," & vbCr & _
                                                "update adjustment tidak dapat dilakukan..!!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                ' No changes have been made yet, so the reader is closed and the
                                ' transaction released before leaving, because Exit Sub skips
                                ' everything below.
                                oCmd.Close()
                                CloseTrans()
                                Exit Sub
                            End If
                        End If
                    End Using
                    ' Stock_In_Details is read into a DataTable first because those rows are
                    ' deleted further down. Each row's jumlah is subtracted from the Barang row
                    ' that matches company and all seven code columns.
                    SQL = "select * from stock_in_details where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and " & _
                          "no_faktur = '" & SqlText(TxtNoFaktur.Text) & "'"
                    Using oAdapter = BindingTrans(SQL, False)
                        Dim oDT As DataTable = oAdapter.Tables("MyTable")
                        For a = 0 To oDT.Rows.Count - 1
                            ' jumlah goes into the statement unquoted, as a number.
                            SQL = "Update Barang set stock = stock - " & oDT.Rows(a)("jumlah") & " "
                            SQL = SQL & "Where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' "
                            SQL = SQL & "and kode_stock_owner = '" & SqlText(oDT.Rows(a)("kode_stock_owner")) & "' "
                            SQL = SQL & "and kode_jenis = '" & SqlText(oDT.Rows(a)("kode_jenis")) & "'"
                            SQL = SQL & "and kode_merk = '" & SqlText(oDT.Rows(a)("kode_merk")) & "'"
                            SQL = SQL & "and kode_kategori = '" & SqlText(oDT.Rows(a)("kode_kategori")) & "'"
                            SQL = SQL & "and kode_barang = '" & SqlText(oDT.Rows(a)("kode_barang")) & "'"
                            SQL = SQL & "and kode_modal = '" & SqlText(oDT.Rows(a)("kode_modal")) & "'"
                            SQL = SQL & "and kode_supplier = '" & SqlText(oDT.Rows(a)("kode_supplier")) & "'"
                            ExecuteTrans(SQL, False, -1, "")
                        Next
                        oDT = Nothing
                    End Using
                    ' The header and detail rows for this company and invoice number are deleted,
                    ' with each detail table cleared before its header table.
                    ExecuteTrans("delete from purchase_details where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and no_faktur = '" & SqlText(TxtNoFaktur.Text) & "'", False, -1, "")
                    ExecuteTrans("delete from purchase where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and no_faktur = '" & SqlText(TxtNoFaktur.Text) & "'", False, -1, "")
                    ExecuteTrans("delete from Stock_In_Details where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and no_faktur = '" & SqlText(TxtNoFaktur.Text) & "'", False, -1, "")
                    ExecuteTrans("delete from Stock_In where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and no_faktur = '" & SqlText(TxtNoFaktur.Text) & "'", False, -1, "")
                    ' Each grid item is checked again inside the same transaction after the
                    ' deletes. Grid Text holds kode_barang, and SubItems 1 to 6 hold stock owner,
                    ' jenis, merk, kategori, modal and supplier, in that order.
                    For a = 0 To LvItems.Items.Count - 1
                        ' Both values start at 0. If the join returns no row, as when no
                        ' purchase_details remain for the item, the first check compares 0 with 0.
                        Dim iStock As Integer = 0
                        Dim iStock1 As Integer = 0
                        SQL = "Select a.stock,sum(b.sisa) as sisa "
                        SQL = SQL & "From Barang as a inner join purchase_details as b on "
                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                        SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                        SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                        SQL = SQL & "Where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and "
                        SQL = SQL & "a.kode_stock_owner = '" & SqlText(LvItems.Items(a).SubItems(1).Text) & "' and a.kode_jenis = '" & SqlText(LvItems.Items(a).SubItems(2).Text) & "' and "
                        SQL = SQL & "a.kode_merk = '" & SqlText(LvItems.Items(a).SubItems(3).Text) & "' and a.kode_kategori = '" & SqlText(LvItems.Items(a).SubItems(4).Text) & "' and "
                        SQL = SQL & "a.kode_barang = '" & SqlText(LvItems.Items(a).Text) & "' and a.kode_modal = '" & SqlText(LvItems.Items(a).SubItems(5).Text) & "' and "
                        SQL = SQL & "a.kode_supplier = '" & SqlText(LvItems.Items(a).SubItems(6).Text) & "'"
                        ' Grouping by a.stock gives one row per item key, whose sum(b.sisa) totals
                        ' every remaining purchase row joined to it.
                        SQL = SQL & "Group by a.stock"
                        Using oDataReader = OpenTrans(SQL, False)
                            If oDataReader.Read Then
                                iStock = CekZERO(oDataReader("stock"))
                                iStock1 = CekZERO(oDataReader("sisa"))
                            End If
                        End Using
                        ' Barang.stock must equal the remaining purchase quantity. For example,
                        ' stock 15 against a sisa total of 12 fails here and the whole delete is
                        ' undone.
                        If iStock <> iStock1 Then
                            ' The main transaction is rolled back, and the CmdHosting transaction
                            ' too when that command exists, so neither keeps the deletes. The
                            ' message, log entry and CloseTrans then follow before the handler
                            ' exits.
                            Cmd.Transaction.Rollback()
                            If Not CmdHosting Is Nothing Then
                                CmdHosting.Transaction.Rollback()
                            End If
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
                            ' The log entry names the sender, the invoice number and which check
                            ' failed, so each exit path can be told apart later.
                            WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS VS SS")
                            CloseTrans()
                            Exit Sub
                        End If
                        ' CekStock is called with the item's company and seven codes plus the
                        ' current server time in yyyy-MM-dd HH:mm:ss form. Its result must equal
                        ' Barang.stock, or the same rollback path runs with the GS label.
                        If CekStock(KodePerusahaan, LvItems.Items(a).SubItems(1).Text, LvItems.Items(a).SubItems(2).Text, LvItems.Items(a).SubItems(3).Text, LvItems.Items(a).SubItems(4).Text, LvItems.Items(a).Text, LvItems.Items(a).SubItems(5).Text, LvItems.Items(a).SubItems(6).Text, Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss")) <> iStock Then
                            Cmd.Transaction.Rollback()
                            If Not CmdHosting Is Nothing Then
                                CmdHosting.Transaction.Rollback()
                            End If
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
                            WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK GS")
                            CloseTrans()
                            Exit Sub
                        End If
                        ' A second CekStock call with the same arguments is compared with the
                        ' summed sisa. A mismatch rolls back with the SS label.
                        If CekStock(KodePerusahaan, LvItems.Items(a).SubItems(1).Text, LvItems.Items(a).SubItems(2).Text, LvItems.Items(a).SubItems(3).Text, LvItems.Items(a).SubItems(4).Text, LvItems.Items(a).Text, LvItems.Items(a).SubItems(5).Text, LvItems.Items(a).SubItems(6).Text, Format(GetServerDateTrans(), "yyyy-MM-dd HH:mm:ss")) <> iStock1 Then
                            Cmd.Transaction.Rollback()
                            If Not CmdHosting Is Nothing Then
                                CmdHosting.Transaction.Rollback()
                            End If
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
                            WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtNoFaktur.Text & " SELISIH STOCK SS")
                            CloseTrans()
                            Exit Sub
                        End If
                    Next
                    ' This is reached only after every grid item passes all three checks. Kosong
                    ' then resets the form and focus returns to the supplier code box.
                    Cmd.Transaction.Commit()
                    CloseTrans()
                    Kosong()
                    TxtKdSupplier.Focus()
                Catch ex As Exception
                    CloseTrans()
                    WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' GetTotal is reset to 0 before Cetak_Faktur so the total starts fresh, and the print runs
    ''' between OpenConnTrans and CloseTrans. The form is then cleared and Print_Form is brought to
    ''' the front.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        GetTotal = 0.0
        OpenConnTrans()
        Cetak_Faktur()
        CloseTrans()
        Kosong()
        TxtKdSupplier.Focus()
        Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the invoice number whenever the date changes. Six date digits plus SI make an
    ''' eight-character prefix, matching the Left(no_faktur,8) filter, so the number from
    ''' Get_Last_Number applies to that day's prefix and the current company.
    ''' </summary>
    Private Sub TglFaktur_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglFaktur.ValueChanged
        OpenConn()
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "SI" & Get_Last_Number("Stock_In", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", _
                           "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "SI")
        CloseConn()
    End Sub

    ''' <summary>
    ''' Enter (character 13) in the remark box moves focus to the item code box, so entry can go on
    ''' from the keyboard.
    ''' </summary>
    Private Sub TxtKet_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdBarang.Focus()
        End If
    End Sub
End Class
