' Handles item entry for a stock adjustment form with two sides. Incoming items go into the LMasuk
' list through the fields ending in 1, and outgoing items go into LKeluar through the fields
' ending in 2. Typing a code in TxtKdBarang2 queries matching active items with their purchase
' rows into the LBarang2 lookup, and picking a lookup row fills the entry fields. Enter in a
' quantity box calls ASK1 or ASK2, which validate and append a row. HitungAll recomputes line
' totals and both subtotals from column 6 after each change, and double-clicking a list row moves
' it back into the fields for editing.
Imports System.Data.SqlClient
Partial Public Class Adjustment_Stock
    Inherits System.Windows.Forms.Form

    Private Sub TxtKdBarang2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdBarang2.TextChanged
        ' A blank code hides the lookup and skips the query.
        If TxtKdBarang2.Text.Trim.Length = 0 Then LBarang2.Visible = False : Exit Sub

        LBarang2.Visible = True
        OpenConn()
        LBarang2.Items.Clear()
        ' Returns at most 50 rows, one per matching purchase detail, so an item bought on several
        ' invoices appears once per invoice. The left join keeps items with no purchase row: for
        ' those, isnull gives an empty invoice number and a zero remaining quantity, and HJ and
        ' tgl_beli come back null.
        SQL = "select top 50 " _
            & "a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang," _
            & "a.kode_modal,a.kode_supplier,"
        SQL = SQL & "a.stock,a.harga_beli,a.harga_jual,b.harga_jual as HJ,isnull(b.no_faktur,'') as no_faktur," _
            & "isnull(b.sisa,0) as sisa,b.tgl_beli from barang as a left outer join purchase_details as b on " _
            & "a.kode_perusahaan = b.kode_perusahaan and " _
            & "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and " _
            & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and " _
            & "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and " _
            & "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        ' Prefix match on the typed code, with single quotes doubled so the text stays inside the
        ' SQL literal. Only active items of the current company and stock owner match.
        SQL = SQL & "a.kode_barang like '" & TxtKdBarang2.Text.Replace("'", "''") & "%' and a.aktif = 'Y' and "
        SQL = SQL & "a.kode_stock_owner = '" & xKodeSO & "' "
        SQL = SQL & "order by a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier"

        Using RS As SqlDataReader = Open(SQL, False)
            With RS
                Do While .Read
                    ' The row text is the seven key columns joined with |. LBarang2_DoubleClick
                    ' copies this text into TxtNama2, so it becomes the LKeluar row text and the
                    ' duplicate key in ASK2.
                    LV = LBarang2.Items.Add(.Item("kode_stock_owner") & "|" & .Item("kode_jenis") & "|" & .Item("kode_merk") & _
                                            "|" & .Item("kode_kategori") & "|" & .Item("kode_barang") & "|" & _
                                            .Item("kode_modal") & "|" & .Item("kode_supplier"))
                    LV.SubItems.Add(.Item("kode_barang"))
                    ' Column 2 is the quantity offered as stock, preferring sisa over the item's
                    ' stock column.
                    If IsDBNull(.Item("sisa")) Then LV.SubItems.Add(.Item("stock")) Else LV.SubItems.Add(.Item("sisa"))
                    LV.SubItems.Add(Format(.Item("harga_beli"), "N0"))
                    ' The purchase row's selling price wins, and an item without one falls back to
                    ' its own selling price.
                    If IsDBNull(.Item("HJ")) Then LV.SubItems.Add(Format(.Item("harga_jual"), "N0")) Else LV.SubItems.Add(Format(.Item("HJ"), "N0"))
                    LV.SubItems.Add(.Item("no_faktur"))
                    ' Items without a purchase row get an empty date.
                    If IsDBNull(.Item("tgl_beli")) Then LV.SubItems.Add("") Else LV.SubItems.Add(Format(.Item("tgl_beli"), "yyyy-MM-dd HH:mm:ss"))
                Loop
            End With
        End Using
        ' Runs after Using has disposed the reader, so the reader is closed before the connection.
        CloseConn()
    End Sub

    Private Sub TxtNama2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNama2.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdBarang2.Focus()
    End Sub

    Sub HitungAll()
        Dim X As Integer
        Dim GT As Double
        ' Line total is quantity times purchase price. Val reads the quantity's leading digits,
        ' and ChangeDotToNothing turns the formatted price text into a number.
        TxtTotal1.Text = Format(Val(TxtJlh1.Text) * ChangeDotToNothing(TxtHBeli1.Text), "N0")
        TxtTotal2.Text = Format(Val(TxtJlh2.Text) * ChangeDotToNothing(TxtHBeli2.Text), "N0")

        GT = 0
        ' Subtotals are rebuilt from column 6 of every row, so adding, removing or editing rows
        ' never leaves them stale. For example, rows worth 10000 and 2500 give a subtotal of
        ' 12500, shown with N0 grouping.
        For X = 0 To LMasuk.Items.Count - 1
            GT = GT + ChangeDotToNothing(LMasuk.Items(X).SubItems(6).Text)
        Next
        TxtSub1.Text = Format(GT, "N0")

        GT = 0
        For X = 0 To LKeluar.Items.Count - 1
            GT = GT + ChangeDotToNothing(LKeluar.Items(X).SubItems(6).Text)
        Next
        TxtSub2.Text = Format(GT, "N0")
    End Sub

    Private Sub TxtJlh1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlh1.KeyPress
        ' Enter adds the item through ASK1. After that the filter lets only digits and backspace
        ' through, replacing every other key, Enter included.
        If e.KeyChar = Chr(13) Then ASK1()
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or AscW(e.KeyChar) = 8) Then e.KeyChar = ""
    End Sub

    Private Sub TxtJlh1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtJlh1.TextChanged
        ' Every quantity change refreshes the totals, including the reset to 0 that ASK1 does.
        HitungAll()
    End Sub


    Private Sub ASK1()
        Dim X As Integer
        Dim LV As ListViewItem
        Dim STR As String
        ' Checks run in order: code, quantity, duplicate. Each failure warns, focuses the field to
        ' fix and leaves without adding. A quantity that Val reads as 0 is rejected.
        If TxtKdBarang1.Text.Trim.Length = 0 Then MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning) : TxtKdBarang1.Focus() : Exit Sub
        If TxtJlh1.Text.Trim.Length = 0 Or Val(TxtJlh1.Text) = 0 Then MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning) : TxtJlh1.Focus() : Exit Sub
        ' Duplicates are judged on the name field, compared case-insensitively, since the
        ' upper-cased name becomes the row text.
        For X = 0 To LMasuk.Items.Count - 1
            If TxtNama1.Text.ToUpper = LMasuk.Items(X).Text.ToUpper Then MessageBox.Show("Barang sudah anda masukkan . . ! !", Judul) : TxtKdBarang1.Focus() : Exit Sub
        Next

        ' Column order (name, code, stock, buy price, sell price, quantity, total, purchase date)
        ' is what HitungAll reads as column 6 and what LMasuk_DoubleClick reads back.
        LV = LMasuk.Items.Add(TxtNama1.Text.ToUpper)
        LV.SubItems.Add(TxtKdBarang1.Text.Trim.ToUpper)
        LV.SubItems.Add(TxtStock1.Text)
        LV.SubItems.Add(Format(ChangeDotToNothing(TxtHBeli1.Text), "N0"))
        LV.SubItems.Add(Format(ChangeDotToNothing(TxtHJual1.Text), "N0"))
        LV.SubItems.Add(Format(Val(TxtJlh1.Text), "N0"))
        LV.SubItems.Add(TxtTotal1.Text)
        LV.SubItems.Add(TxtTglBeli1.Text)
        ' The subtotal is refreshed while the line is already in the list, and then the fields are
        ' reset for the next entry.
        HitungAll()
        TxtKdBarang1.Text = ""
        TxtNama1.Text = ""
        TxtStock1.Text = "0"
        TxtNFP.Text = ""
        TxtHBeli1.Text = "0"
        TxtJlh1.Text = "0"
        TxtTotal1.Text = "0"
        TxtHJual1.Text = "0"
        TxtTglBeli1.Text = ""
        ' Yes stays on the incoming side, while No moves focus to the outgoing code box.
        STR = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If STR = Windows.Forms.DialogResult.Yes Then
            TxtKdBarang1.Focus()
        Else
            TxtKdBarang2.Focus()
        End If
    End Sub
    Private Sub TxtJlh2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlh2.KeyPress
        If e.KeyChar = Chr(13) Then ASK2()
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or AscW(e.KeyChar) = 8) Then e.KeyChar = ""
    End Sub

    Private Sub ASK2()
        Dim X As Integer
        Dim LV As ListViewItem
        Dim STR As String
        If TxtKdBarang2.Text.Trim.Length = 0 Then MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning) : TxtKdBarang2.Focus() : Exit Sub
        If TxtJlh2.Text.Trim.Length = 0 Or Val(TxtJlh2.Text) = 0 Then MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning) : TxtJlh2.Focus() : Exit Sub
        ' The name compared here is the composite key that LBarang2_DoubleClick copies into
        ' TxtNama2.
        For X = 0 To LKeluar.Items.Count - 1
            If TxtNama2.Text.ToUpper = LKeluar.Items(X).Text.ToUpper Then MessageBox.Show("Kode barang sudah anda masukkan . . ! !", Judul) : TxtKdBarang2.Focus() : Exit Sub
        Next

        ' LKeluar rows carry one more column than LMasuk rows: the invoice number at 7 and the
        ' purchase date at 8. Prices are stored exactly as the fields hold them.
        LV = LKeluar.Items.Add(TxtNama2.Text.ToUpper)
        LV.SubItems.Add(TxtKdBarang2.Text.Trim.ToUpper)
        LV.SubItems.Add(TxtStock2.Text)
        LV.SubItems.Add(TxtHBeli2.Text)
        LV.SubItems.Add(TxtHJual2.Text)
        LV.SubItems.Add(Format(Val(TxtJlh2.Text), "N0"))
        LV.SubItems.Add(TxtTotal2.Text)
        LV.SubItems.Add(TxtNFP.Text)
        LV.SubItems.Add(TxtTglBeli2.Text)
        HitungAll()
        ' Clearing the code fires TextChanged, which hides the lookup list.
        TxtKdBarang2.Text = ""
        TxtNama2.Text = ""
        TxtStock2.Text = "0"
        TxtNFP.Text = ""
        TxtHBeli2.Text = "0"
        TxtJlh2.Text = "0"
        TxtTotal2.Text = "0"
        TxtHJual2.Text = "0"
        TxtTglBeli2.Text = ""
        STR = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If STR = Windows.Forms.DialogResult.Yes Then
            TxtKdBarang2.Focus()
        Else
            ' No sends focus to the save button.
            BtnSimpan.Focus()
        End If
    End Sub
    Private Sub LBarang1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang1.DoubleClick
        Dim NamaBarang As String
        Dim KodeBarang As String
        Dim HB As String
        Dim HJ As String
        Dim Stock As String
        Dim TI As String
        If LBarang1.FocusedItem Is Nothing Then Exit Sub
        NamaBarang = LBarang1.FocusedItem.Text
        KodeBarang = LBarang1.FocusedItem.SubItems(1).Text
        Stock = LBarang1.FocusedItem.SubItems(2).Text
        HB = LBarang1.FocusedItem.SubItems(3).Text
        HJ = LBarang1.FocusedItem.SubItems(4).Text
        ' Column 5 is read as the purchase date here, whereas LBarang2 rows hold the invoice
        ' number there and the date at 6.
        TI = LBarang1.FocusedItem.SubItems(5).Text

        TxtNama1.Text = NamaBarang
        TxtKdBarang1.Text = KodeBarang
        TxtStock1.Text = Stock
        TxtHBeli1.Text = HB
        TxtHJual1.Text = HJ
        TxtTglBeli1.Text = TI
        LBarang1.Visible = False
        ' Focus goes to the purchase price, whereas the outgoing side goes straight to the
        ' quantity.
        TxtHBeli1.Focus()
    End Sub
    Private Sub LBarang1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang1.KeyDown
        ' Enter on the lookup list takes the focused row just as a double-click does.
        If e.KeyCode = 13 Then LBarang1_DoubleClick(LBarang1, e)
    End Sub

    Private Sub LBarang2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang2.DoubleClick
        Dim NamaBarang As String
        Dim KodeBarang As String
        Dim HB As String
        Dim HJ As String
        Dim NFP As String
        Dim Stock As String
        Dim TI As String
        If LBarang2.FocusedItem Is Nothing Then Exit Sub
        ' All values are read into locals before any field is set, because setting TxtKdBarang2
        ' fires TextChanged, which clears and refills LBarang2.
        NamaBarang = LBarang2.FocusedItem.Text
        KodeBarang = LBarang2.FocusedItem.SubItems(1).Text
        Stock = LBarang2.FocusedItem.SubItems(2).Text
        HB = LBarang2.FocusedItem.SubItems(3).Text
        HJ = LBarang2.FocusedItem.SubItems(4).Text
        NFP = LBarang2.FocusedItem.SubItems(5).Text
        TI = LBarang2.FocusedItem.SubItems(6).Text

        TxtNama2.Text = NamaBarang
        TxtKdBarang2.Text = KodeBarang
        TxtStock2.Text = Stock
        TxtHBeli2.Text = HB
        TxtHJual2.Text = HJ
        TxtNFP.Text = NFP
        TxtTglBeli2.Text = TI
        ' Must come after the fields are set, since the TextChanged rerun made the lookup visible
        ' again.
        LBarang2.Visible = False
        TxtJlh2.Focus()
    End Sub
    Private Sub LBarang2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang2.KeyDown
        If e.KeyCode = 13 Then LBarang2_DoubleClick(LBarang2, e)
    End Sub

    Private Sub TxtJlh2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh2.Leave
        ' The stock check runs only while the save button reads &Simpan.
        If BtnSimpan.Text <> "&Simpan" Then Exit Sub
        ' A quantity above stock, e.g. 8 against a stock of 5, warns, resets the quantity to 0 and
        ' returns focus. Equal amounts pass.
        If ChangeDotToNothing(TxtStock2.Text) < Val(TxtJlh2.Text) Then
            MessageBox.Show("Stock tidak mencukupi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TxtJlh2.Text = "0"
            TxtJlh2.Focus()
        End If
    End Sub

    Private Sub TxtJlh2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtJlh2.TextChanged
        HitungAll()
    End Sub

    Private Sub LMasuk_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LMasuk.DoubleClick
        If LMasuk.Items.Count = 0 Then Exit Sub
        TxtNama1.Text = LMasuk.FocusedItem.Text
        TxtKdBarang1.Text = LMasuk.FocusedItem.SubItems(1).Text
        TxtStock1.Text = LMasuk.FocusedItem.SubItems(2).Text
        ' Prices and quantity were stored formatted, so they pass through ChangeDotToNothing on
        ' the way back into the fields.
        TxtHBeli1.Text = ChangeDotToNothing(LMasuk.FocusedItem.SubItems(3).Text)
        TxtHJual1.Text = ChangeDotToNothing(LMasuk.FocusedItem.SubItems(4).Text)
        TxtJlh1.Text = ChangeDotToNothing(LMasuk.FocusedItem.SubItems(5).Text)
        TxtTotal1.Text = LMasuk.FocusedItem.SubItems(6).Text
        ' Removing the row lets it be re-added through ASK1 without tripping the duplicate check,
        ' and the HitungAll below drops it from the subtotal.
        LMasuk.FocusedItem.Remove()
        LBarang1.Visible = False
        TxtKdBarang1.Focus()
        HitungAll()
    End Sub

    Private Sub LKeluar_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LKeluar.DoubleClick
        If LKeluar.Items.Count = 0 Then Exit Sub
        TxtNama2.Text = LKeluar.FocusedItem.Text
        TxtKdBarang2.Text = LKeluar.FocusedItem.SubItems(1).Text
        TxtStock2.Text = LKeluar.FocusedItem.SubItems(2).Text
        TxtHBeli2.Text = LKeluar.FocusedItem.SubItems(3).Text
        TxtHJual2.Text = LKeluar.FocusedItem.SubItems(4).Text
        ' Only the quantity is converted back, since ASK2 stored the prices as the fields held
        ' them.
        TxtJlh2.Text = ChangeDotToNothing(LKeluar.FocusedItem.SubItems(5).Text)
        TxtTotal2.Text = LKeluar.FocusedItem.SubItems(6).Text
        TxtNFP.Text = LKeluar.FocusedItem.SubItems(7).Text
        LKeluar.FocusedItem.Remove()
        LBarang2.Visible = False
        TxtKdBarang2.Focus()
        HitungAll()
    End Sub
End Class
