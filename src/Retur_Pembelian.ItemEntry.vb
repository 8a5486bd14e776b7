' Handles item entry on the purchase return form. As the user types an item code, matching
' purchase-detail rows are looked up and listed in LBarang, but only after an invoice number has
' been entered. The nominal field accepts digits only, falls back to "0" when left empty and
' recalculates totals on every change. Pressing Enter moves focus along the invoice number, item
' code, return type and tax fields.
Imports System.Data.SqlClient

Partial Public Class Retur_Pembelian
    Inherits System.Windows.Forms.Form

    Private Sub TxtKdBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdBarang.TextChanged

        ' Clearing the item code raises TextChanged again with empty text, so the nested call
        ' takes the empty branch and hides LBarang before focus returns to the invoice field.
        If TxtNoFak.Text.Trim.Length = 0 AndAlso TxtKdBarang.Text.Length > 0 Then
            MessageBox.Show("Nomor faktur pembelian harus diisi terlebih dahulu.", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdBarang.Text = ""
            TxtNoFak.Focus()
            Exit Sub
        End If


        ' Blank or whitespace-only input hides the suggestion list instead of querying.
        If TxtKdBarang.Text.Trim.Length = 0 Then
            LBarang.Visible = False
            Exit Sub
        Else
            LBarang.Visible = True
            OpenConn()
            Dim oitem As New ListViewItem
            LBarang.Items.Clear()
            ' Prefix search on the item code, for example "AB" matches "AB01" and "ABX", limited
            ' to 50 active items of the current company and stock owner with a nonzero remaining
            ' quantity, ordered by the full item key; single quotes are doubled in each value that
            ' is spliced in.
            SQL = "select top 50 a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier,"
            SQL += "a.stock,a.harga_beli,a.harga_jual,b.harga_jual as HJ,isnull(b.no_faktur,'') as no_faktur,b.sisa "
            SQL += "from barang as a left outer join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL += "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and "
            SQL += "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
            SQL += "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and "
            SQL += "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
            SQL += "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and b.kode_stock_owner = '" & Replace(xKodeSO, "'", "''") & "' and "
            SQL += "a.kode_barang like '" & TxtKdBarang.Text.Replace("'", "''") & "%' and a.aktif = 'Y' and b.sisa <> 0 "
            SQL += "order by a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier"
            Using dr As SqlDataReader = Open(SQL, False)
                Do While dr.Read
                    ' Columns are the item code, then owner, type, brand, category, capital code,
                    ' supplier, remaining quantity, purchase price and invoice number; the price
                    ' uses "N0", grouped digits with no decimals in the current culture.
                    oitem = LBarang.Items.Add(dr.Item("kode_barang"))
                    oitem.SubItems.Add(dr.Item("kode_stock_owner"))
                    oitem.SubItems.Add(dr.Item("kode_jenis"))
                    oitem.SubItems.Add(dr.Item("kode_merk"))
                    oitem.SubItems.Add(dr.Item("kode_kategori"))
                    oitem.SubItems.Add(dr.Item("kode_modal"))
                    oitem.SubItems.Add(dr.Item("kode_supplier"))
                    oitem.SubItems.Add(dr.Item("sisa"))
                    oitem.SubItems.Add(Format(dr.Item("harga_beli"), "N0"))
                    oitem.SubItems.Add(dr.Item("no_faktur"))
                Loop
            End Using
            CloseConn()

        End If
    End Sub

    Private Sub TxtNominal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNominal.KeyPress
        ' Enter runs ASK, and because Enter is not a digit the next check then cancels the key.
        If e.KeyChar = Chr(13) Then
            ASK()
        End If
        ' Only the digits 0 to 9 and Backspace reach the box; any other key is replaced by Chr(0)
        ' and dropped.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtNominal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNominal.Leave
        ' Writing "0" raises TextChanged, so HitungALL also runs with the default value.
        If TxtNominal.Text.Trim.Length = 0 Then TxtNominal.Text = "0"
    End Sub

    Private Sub TxtNominal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNominal.TextChanged
        HitungALL()
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        ' Enter moves focus to the tax checkbox.
        If e.KeyChar = Chr(13) Then
            ChkPPn.Focus()
        End If
    End Sub

    Private Sub TxtNoFak_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFak.KeyPress
        ' Enter moves focus to the item code field, which satisfies the invoice check in
        ' TxtKdBarang_TextChanged.
        If e.KeyChar = Chr(13) Then
            TxtKdBarang.Focus()
        End If
    End Sub

End Class
