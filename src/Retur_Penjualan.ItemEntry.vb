' Lets the user pick returned items from one sales invoice and enter a nominal amount. The invoice
' number must be filled first, and pressing Enter in TxtNoFak moves focus to the item code box.
' Each edit of the item code re-queries matching items and refills LBarang, reusing the shared SQL
' field and opening and closing the connection around the Binding calls. TxtNominal accepts only
' digits, recalculates through HitungALL on every change, and calls ASK on Enter.
Partial Public Class Retur_Penjualan
    Inherits System.Windows.Forms.Form

    Private Sub TxtKdBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdBarang.TextChanged
        ' Clearing TxtKdBarang below fires this handler again with empty text, so the second pass
        ' falls through to hiding LBarang.
        If TxtNoFak.Text.Trim.Length = 0 AndAlso TxtKdBarang.Text.Length <> 0 Then
            MessageBox.Show("Nomor faktur penjualan harus diisi terlebih dahulu.", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdBarang.Text = ""
            TxtNoFak.Focus()
            Exit Sub
        End If

        ' Whitespace-only input counts as empty here and hides the list instead of querying.
        If TxtKdBarang.Text.Trim.Length = 0 Then
            LBarang.Visible = False
            Exit Sub
        Else
            LBarang.Visible = True
            OpenConn()
            Dim i As Integer
            Dim LV As New ListViewItem

            LBarang.Items.Clear()

            ' The query returns at most 50 active items whose code starts with the typed text, so
            ' typing "AB" matches "AB01". The inner join on penjualan_details keeps only items
            ' that appear on the entered invoice.
            SQL = "select top 50 a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier,"
            SQL = SQL + "a.stock,a.harga_beli,a.harga_jual,b.harga_jual as hj,isnull(b.no_faktur,'') as no_faktur,b.sisa "
            SQL = SQL + "from barang as a left outer join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL + "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and "
            SQL = SQL + "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
            SQL = SQL + "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and "
            SQL = SQL + "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
            SQL = SQL + "inner join penjualan_details as c on a.kode_perusahaan = c.kode_perusahaan and "
            SQL = SQL + "a.kode_stock_owner = c.kode_stock_owner and a.kode_jenis = c.kode_jenis and "
            SQL = SQL + "a.kode_jenis = c.kode_jenis and a.kode_merk = c.kode_merk and "
            SQL = SQL + "a.kode_kategori = c.kode_kategori and a.kode_barang = c.kode_barang and "
            SQL = SQL + "a.kode_modal = c.kode_modal and a.kode_supplier = c.kode_supplier "
            SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & xKodeSO & "' and "
            SQL = SQL + "a.kode_barang like '" & TxtKdBarang.Text.Replace("'", "''") & "%' and a.aktif = 'Y' "
            SQL = SQL + "and c.no_faktur = '" & TxtNoFak.Text.Replace("'", "''") & "' "
            SQL = SQL + "order by a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier"

            ' Binding returns its rows in a table named "MyTable", which both this query and the
            ' inner one read.
            Using MyBinding As DataSet = Binding(SQL, False)
                With MyBinding.Tables("MyTable")
                    For i = 0 To .Rows.Count - 1
                        ' The item code becomes the row text, and the SubItems.Add order below
                        ' fixes the column position of each value in a row.
                        LV = LBarang.Items.Add(.Rows(i)("kode_barang"))
                        LV.SubItems.Add(.Rows(i)("kode_stock_owner"))
                        LV.SubItems.Add(.Rows(i)("kode_jenis"))
                        LV.SubItems.Add(.Rows(i)("kode_merk"))
                        LV.SubItems.Add(.Rows(i)("kode_kategori"))
                        LV.SubItems.Add(.Rows(i)("kode_modal"))
                        LV.SubItems.Add(.Rows(i)("kode_supplier"))
                        LV.SubItems.Add(.Rows(i)("stock"))

                        ' A second query runs per listed item to get its sold total on this
                        ' invoice.
                        SQL = "Select total from penjualan_details "
                        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & .Rows(i)("kode_stock_owner").ToString.Replace("'", "''") & "' and "
                        SQL = SQL & "kode_barang = '" & .Rows(i)("kode_barang").ToString.Replace("'", "''") & "' and no_faktur = '" & TxtNoFak.Text.Replace("'", "''") & "'"
                        Using MyTotal As DataSet = Binding(SQL, False)
                            ' When a sale line is found, its total is shown, such as 15000 as
                            ' "15,000" with N0 formatting, and the row turns aqua. Otherwise the
                            ' item's harga_jual is shown and the row keeps its default colour.
                            If MyTotal.Tables("MyTable").Rows.Count <> 0 Then
                                LV.SubItems.Add(Format(MyTotal.Tables("MyTable").Rows(0)("total"), "N0"))
                                LV.BackColor = Color.Aqua
                            Else
                                LV.SubItems.Add(Format(.Rows(i)("harga_jual"), "N0"))
                            End If
                        End Using

                        ' isnull in the query makes this an empty string when no purchase line
                        ' matched.
                        LV.SubItems.Add(.Rows(i)("no_faktur"))
                    Next
                End With
            End Using
            ' The connection stays open until every per-row total query has finished.
            CloseConn()
        End If
    End Sub

    Private Sub TxtNominal_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNominal.KeyPress
        ' ASK runs first, and then the Enter character is discarded by the digit filter below.
        If e.KeyChar = Chr(13) Then ASK()

        ' Only digits and backspace pass. Setting KeyChar to Chr(0) drops any other key.
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtNominal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNominal.Leave
        ' An emptied box becomes "0", which fires TextChanged and so HitungALL again.
        If TxtNominal.Text.Trim.Length = 0 Then TxtNominal.Text = "0"
    End Sub

    Private Sub TxtNominal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNominal.TextChanged
        HitungALL()
    End Sub

    Private Sub TxtNoFak_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFak.KeyPress
        ' Enter moves on to the item code, the next step after entering the invoice number.
        If e.KeyChar = Chr(13) Then TxtKdBarang.Focus()
    End Sub
End Class
