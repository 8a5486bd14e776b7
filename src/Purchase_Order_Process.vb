' Handles the invoice number, loading, deletion and printing for the purchase-order entry form.
' Leaving the number field empty, or changing the date, generates a new number from the date.
' Leaving the field filled loads the matching header, supplier and detail rows into the item list
' and switches the form into update mode. Double-clicking a row moves it back into the input
' fields for editing. The nominal-discount box accepts only digits and recalculates totals through
' HitungAll. Database work uses the shared connection helpers, which are opened before each
' operation and closed after it.
Imports System.Data.SqlClient

Partial Public Class Purchase_Order
    Inherits System.Windows.Forms.Form

    Sub TxtNoFaktur_Leave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            ' A yyMMdd date plus "PO" forms an 8-character prefix, which is why the lookup filters
            ' on Left(no_faktur,8). General_Class.Get_Last_Number is called with 3, within the
            ' current company, and supplies the suffix that follows that prefix.
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "PO" & General_Class.Get_Last_Number("Purchase_Order", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "PO")
        Else
            OpenConn()

            SQL = "select Purchase_Order.*,Purchase_Order_Details.*,suppliers.nama as namasupplier,"
            SQL = SQL & "suppliers.alamat,suppliers.contact_person,suppliers.hp "
            SQL = SQL & "from Purchase_Order inner join Purchase_Order_Details on Purchase_Order.kode_perusahaan = Purchase_Order_Details.kode_perusahaan and "
            SQL = SQL & "Purchase_Order.no_faktur = Purchase_Order_Details.no_faktur "
            SQL = SQL & "inner join suppliers on Purchase_Order.kode_perusahaan = suppliers.kode_perusahaan and "
            SQL = SQL & "Purchase_Order.kode_supplier = suppliers.kode_supplier "
            ' Both values are embedded as quoted literals with single quotes doubled, so an
            ' apostrophe in the input stays inside the string. Each join also matches
            ' kode_perusahaan, so rows from other companies are left out.
            SQL = SQL & "where Purchase_Order.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
            ' Ordering by urut lists the detail rows in their stored sequence.
            SQL = SQL & "Purchase_Order.no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' order by urut"

            Using Rs = Open(SQL, False)
                ' Every joined row repeats the header columns. So the first Read fills the header
                ' fields and the first item, and the While loop below adds the remaining detail
                ' rows.
                If Rs.Read() Then

                    TglFaktur.Value = Rs.Item("tanggal")
                    TxtNoFaktur.Text = Rs.Item("no_faktur")
                    TxtKdSupplier.Text = Rs.Item("kode_supplier")
                    TxtNamaSupplier.Text = Rs.Item("namasupplier")
                    TxtAlamat.Text = Rs.Item("alamat")
                    TxtCP.Text = Rs.Item("contact_person") & " (" & Rs.Item("hp") & ")"

                    LvItems.Items.Clear()
                    ' LvItems_DoubleClick reads these columns back by index, so both places must
                    ' change together. The code is the item text, and sub-items 1 to 19 follow,
                    ' ending with diskon_nominal. Amounts use N0, which adds group separators and
                    ' drops decimals, while the discount percentages are added unformatted.
                    Dim LvItm As ListViewItem = LvItems.Items.Add(Rs.Item("kode_barang"))
                    LvItm.SubItems.Add(Rs.Item("kode_stock_owner"))
                    LvItm.SubItems.Add(Rs.Item("kode_jenis"))
                    LvItm.SubItems.Add(Rs.Item("kode_merk"))
                    LvItm.SubItems.Add(Rs.Item("kode_kategori"))
                    LvItm.SubItems.Add(Rs.Item("kode_modal"))
                    LvItm.SubItems.Add(Rs.Item("kode_supplier"))
                    LvItm.SubItems.Add(Format(Rs.Item("harga"), "N0"))
                    LvItm.SubItems.Add(Format(Rs.Item("harga_jual"), "N0"))
                    LvItm.SubItems.Add(Format(Rs.Item("jumlah"), "N0"))
                    LvItm.SubItems.Add(Format(Rs.Item("total"), "N0"))
                    LvItm.SubItems.Add(Rs.Item("persen_diskon1"))
                    LvItm.SubItems.Add(Format(Rs.Item("Nilai_diskon1"), "N0"))
                    LvItm.SubItems.Add(Rs.Item("persen_diskon2"))
                    LvItm.SubItems.Add(Format(Rs.Item("Nilai_diskon2"), "N0"))
                    LvItm.SubItems.Add(Rs.Item("persen_diskon3"))
                    LvItm.SubItems.Add(Format(Rs.Item("Nilai_diskon3"), "N0"))
                    LvItm.SubItems.Add(Rs.Item("persen_diskon4"))
                    LvItm.SubItems.Add(Format(Rs.Item("Nilai_diskon4"), "N0"))
                    LvItm.SubItems.Add(Format(Rs.Item("diskon_nominal"), "N0"))
                    While Rs.Read
                        Dim LvItms As ListViewItem = LvItems.Items.Add(Rs.Item("kode_barang"))
                        LvItms.SubItems.Add(Rs.Item("kode_stock_owner"))
                        LvItms.SubItems.Add(Rs.Item("kode_jenis"))
                        LvItms.SubItems.Add(Rs.Item("kode_merk"))
                        LvItms.SubItems.Add(Rs.Item("kode_kategori"))
                        LvItms.SubItems.Add(Rs.Item("kode_modal"))
                        LvItms.SubItems.Add(Rs.Item("kode_supplier"))
                        LvItms.SubItems.Add(Format(Rs.Item("harga"), "N0"))
                        LvItms.SubItems.Add(Format(Rs.Item("harga_jual"), "N0"))
                        LvItms.SubItems.Add(Format(Rs.Item("jumlah"), "N0"))
                        LvItms.SubItems.Add(Format(Rs.Item("total"), "N0"))
                        LvItms.SubItems.Add(Rs.Item("persen_diskon1"))
                        LvItms.SubItems.Add(Format(Rs.Item("Nilai_diskon1"), "N0"))
                        LvItms.SubItems.Add(Rs.Item("persen_diskon2"))
                        LvItms.SubItems.Add(Format(Rs.Item("Nilai_diskon2"), "N0"))
                        LvItms.SubItems.Add(Rs.Item("persen_diskon3"))
                        LvItms.SubItems.Add(Format(Rs.Item("Nilai_diskon3"), "N0"))
                        LvItms.SubItems.Add(Rs.Item("persen_diskon4"))
                        LvItms.SubItems.Add(Format(Rs.Item("Nilai_diskon4"), "N0"))
                        LvItms.SubItems.Add(Format(Rs.Item("diskon_nominal"), "N0"))
                    End While

                    LvSupplier.Visible = False
                    ' An existing order was found, so the save button becomes Update and the
                    ' delete and print buttons become available.
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = True
                    BtnHapus.Enabled = True
                    BtnCetak.Enabled = True
                Else
                    ' No matching order was found, so the form is reset and focus moves to the
                    ' supplier code.
                    Kosong()
                    TxtKdSupplier.Focus()
                End If
            End Using
            CloseConn()
            ' Totals are recalculated after either outcome.
            HitungAll()
        End If
    End Sub
    ''' <summary>
    ''' Moves the focused row into the input fields and removes it from the list, so HitungAll at
    ''' the end recalculates the totals without it.
    ''' </summary>
    Private Sub LvItems_DoubleClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles LvItems.DoubleClick
        ' There is nothing to edit when the list is empty.
        If LvItems.Items.Count = 0 Then Exit Sub
        TxtKdBarang.Text = LvItems.FocusedItem.Text
        TxtSO.Text = LvItems.FocusedItem.SubItems(1).Text
        TxtJenis.Text = LvItems.FocusedItem.SubItems(2).Text
        TxtMerk.Text = LvItems.FocusedItem.SubItems(3).Text
        TxtKat.Text = LvItems.FocusedItem.SubItems(4).Text
        TxtKdModal.Text = LvItems.FocusedItem.SubItems(5).Text
        TxtKdSup.Text = LvItems.FocusedItem.SubItems(6).Text
        ' Stock is cleared rather than read, because the list rows carry no stock column.
        TxtStock.Text = ""
        TxtHBeli.Text = LvItems.FocusedItem.SubItems(7).Text
        TxtHJual.Text = LvItems.FocusedItem.SubItems(8).Text
        ' Index 9 is jumlah, 11 to 18 alternate between discount percentage and discount value for
        ' discounts 1 to 4, and 19 is diskon_nominal. These pass through ChangeDotToNothing, while
        ' the prices at 7 and 8 and the total at 10 are copied as displayed.
        TxtJlh.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(9).Text)
        TxtTotal.Text = LvItems.FocusedItem.SubItems(10).Text
        TxtDisc1.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(11).Text)
        TxtDisc11.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(12).Text)
        TxtDisc2.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(13).Text)
        TxtDisc22.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(14).Text)
        TxtDisc3.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(15).Text)
        TxtDisc33.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(16).Text)
        TxtDisc4.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(17).Text)
        TxtDisc44.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(18).Text)
        TxtNominal.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(19).Text)
        LvItems.FocusedItem.Remove()
        LvBarang.Visible = False
        TxtKdBarang.Focus()
        HitungAll()
    End Sub
    Private Sub BtnHapus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' MessageBox.Show returns a DialogResult. The Yes button gives DialogResult.Yes, whose
        ' value is 6, and that is what the check below compares against.
        Dim A As String = MessageBox.Show("Anda yakin akan menghapus purchase order ini . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If A = 6 Then
            Try
                OpenConnTrans()
                ' Both deletes run under one transaction, so the commit removes the details and
                ' the header together.
                Cmd.Transaction = Cn.BeginTransaction
                ' The detail rows are deleted first, then the header row they belong to.
                ExecuteTrans("delete from Purchase_Order_Details where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'", False, -1, "")
                ExecuteTrans("delete from Purchase_Order where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'", False, -1, "")
                Cmd.Transaction.Commit()

                CloseTrans()

                Kosong()
                TxtKdSupplier.Focus()

            Catch ex As Exception
                ' On failure, the transaction connection is closed and the error is logged with
                ' the sender's text and shown to the user. The form keeps its contents.
                CloseTrans()
                WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    Private Sub BtnCetak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' GetTotal is shared state, reset to 0 before each print.
        GetTotal = 0
        OpenConnTrans()
        ' Cetak_Faktur runs while the connection opened by OpenConnTrans is held, and that
        ' connection is closed right after.
        Cetak_Faktur()
        CloseTrans()

        ' After printing, the form is cleared for a new order and Print_Form receives focus.
        Kosong()
        TxtKdSupplier.Focus()
        Print_Form.Focus()
    End Sub
    Private Sub TglFaktur_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TglFaktur.ValueChanged
        OpenConn()
        ' Every date change regenerates the number with the same scheme as TxtNoFaktur_Leave,
        ' replacing whatever number was in the box.
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "PO" & General_Class.Get_Last_Number("Purchase_Order", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "PO")
        CloseConn()
    End Sub
    Private Sub TxtNominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNominal.KeyPress
        ' Enter calls ASK. The filter below then also turns the Enter character into Chr(0), so it
        ' is not inserted into the text.
        If e.KeyChar = Chr(13) Then ASK()
        ' Only digits and backspace pass. Any other key, including a decimal point or minus sign,
        ' is swallowed by setting KeyChar to Chr(0).
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or (e.KeyChar = Chr(8))) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtNominal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNominal.Leave
        ' A cleared field falls back to "0", so the box is never left empty.
        If TxtNominal.Text.Trim.Length = 0 Then TxtNominal.Text = "0"
    End Sub

    Private Sub TxtNominal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNominal.TextChanged
        ' Recalculates totals on every change, including each keystroke and the reset to "0" on
        ' leave.
        HitungAll()
    End Sub

End Class
