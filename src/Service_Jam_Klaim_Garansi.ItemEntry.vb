' Drives the item-entry step of a warranty-claim form. Typing a code fills a lookup list of
' in-stock purchase lines with a computed selling price. Picking a row, or scanning a
' purchase-line number, loads a pipe-delimited item string into TxtNamaBarang, the line key into
' TxtUrut and the price into TxtHJual. Pressing Enter in the quantity box then runs ASK, which
' re-splits that string, validates the claim and appends one row to LvBarang. An item must
' therefore be loaded before the quantity is confirmed.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_Klaim_Garansi
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TxtScanBarang As System.Windows.Forms.TextBox
    Friend WithEvents TxtStockBarang As System.Windows.Forms.TextBox
    Friend WithEvents TxtNamaBarang As System.Windows.Forms.TextBox
    Friend WithEvents TxtKodeBarang As System.Windows.Forms.TextBox
    Friend WithEvents TxtNoKlaim As System.Windows.Forms.TextBox
    Friend WithEvents TxtUrut As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CmbTeknisi As System.Windows.Forms.ComboBox
    Friend WithEvents TxtHJual As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Re-queries on every keystroke. It returns up to 30 purchase lines for the current company
    ''' and stock owner whose item code starts with the typed text and whose remaining quantity is
    ''' non-zero. Blank text only hides the list, which is how clearing the code box also closes the
    ''' lookup.
    ''' </summary>
    Private Sub TxtKodeBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKodeBarang.TextChanged
        Dim XHJual As Double

        If TxtKodeBarang.Text.Trim.Length = 0 Then
            LBarang.Visible = False
            Exit Sub
        Else
            LBarang.Visible = True
            Call OpenConn()

            XHJual = 0

            LBarang.Items.Clear()

            SQL = "select top 30 a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier,"
            SQL += "a.stock,a.harga_beli,a.harga_jual,b.harga_jual as HJ,isnull(b.no_faktur,'') as no_faktur,b.sisa,b.urut "
            SQL += "from barang as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL += "a.kode_stock_owner = b.kode_stock_owner and "
            SQL += "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
            SQL += "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and "
            SQL += "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
            SQL = SQL + "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and b.kode_stock_owner = '" & Replace(xKodeSO, "'", "''") & "' and "
            SQL = SQL + "a.kode_barang like '" & Replace(TxtKodeBarang.Text, "'", "''") & "%' and a.aktif = 'Y' and b.sisa <> 0 "
            SQL += "order by a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier"
            Using rs As SqlDataReader = Open(SQL, False)
                Do While rs.Read
                    ' Column layout, which later handlers index by position: 0 owner, 1 type, 2
                    ' brand, 3 category, 4 item code, 5 placeholder, 6 supplier, 7 stock, 8 price,
                    ' 9 invoice, 10 line key.
                    Lv = LBarang.Items.Add(rs.Item("kode_stock_owner"))
                    Lv.SubItems.Add(rs.Item("kode_jenis"))
                    Lv.SubItems.Add(rs.Item("kode_merk"))
                    Lv.SubItems.Add(rs.Item("kode_kategori"))
                    Lv.SubItems.Add(rs.Item("kode_barang"))
                    Lv.SubItems.Add("X")
                    Lv.SubItems.Add(rs.Item("kode_supplier"))
                    ' Uses the remaining quantity of the purchase line and falls back to the
                    ' item's own stock only when that is null.
                    If IsDBNull(rs.Item("sisa")) = True Then
                        Lv.SubItems.Add(Format(rs.Item("stock"), "N0"))
                    Else
                        Lv.SubItems.Add(Format(rs.Item("sisa"), "N0"))
                    End If
                    ' Items of type "BT" get a fixed price tier. A purchase price of 12000 sells
                    ' at 15000, while 22000 and 45000 both sell at 30000, because both branches
                    ' above 15000 set 30000.
                    If rs.Item("kode_jenis") = "BT" Then
                        'Harga beli 0 - 15000 jual 15000
                        'Harga beli 15001 - 30000 jual 30000
                        'Harga beli > 30000 klo bisa dikasih masa gtu yah hehehe, abis khusus batre tok ya ya ya
                        If rs.Item("harga_beli") <= 15000 Then
                            XHJual = 15000

                        ElseIf rs.Item("harga_beli") <= 30000 Then
                            XHJual = 30000

                        Else

                            XHJual = 30000

                        End If
                    Else
                        Dim xPecah As Double
                        xPecah = Convert.ToDouble(rs.Item("harga_beli"))

                        If xPecah > 0 Then
                            ' Rounds the purchase price up to the next multiple of 50000. For
                            ' example, 120000 / 50000 = 2.4, ceiling 3, giving 150000. An exact
                            ' 100000 stays 100000. A zero or negative price gives 0.
                            XHJual = Math.Ceiling(xPecah / 50000) * 50000
                        Else
                            XHJual = 0
                        End If

                    End If
                    ' The computed price, not a stored selling price, is what column 8 shows and
                    ' what a double-click copies into TxtHJual.
                    Lv.SubItems.Add(Format(XHJual, "N0"))
                    Lv.SubItems.Add(rs.Item("no_faktur"))
                    Lv.SubItems.Add(rs.Item("urut"))
                Loop
            End Using
            Call CloseConn()
        End If
    End Sub

#Region "Isi Barang Kedalam Text Box"
    ''' <summary>
    ''' Rebuilds the same pipe layout the scan handler produces. Field 5 is "XXX", 7 is stock, 8
    ''' price and 9 invoice, so ASK can split either source identically.
    ''' </summary>
    Private Sub LBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang.DoubleClick
        Dim Barang As String = ""

        Barang = LBarang.FocusedItem.Text & "|" & _
                 LBarang.FocusedItem.SubItems(1).Text & "|" & _
                 LBarang.FocusedItem.SubItems(2).Text & "|" & _
                 LBarang.FocusedItem.SubItems(3).Text & "|" & _
                 LBarang.FocusedItem.SubItems(4).Text & "|XXX|" & _
                 LBarang.FocusedItem.SubItems(6).Text & "|" & _
                 LBarang.FocusedItem.SubItems(7).Text & "|" & _
                 LBarang.FocusedItem.SubItems(8).Text & "|" & _
                 LBarang.FocusedItem.SubItems(9).Text

        xSplit = Barang.Trim.Split("|")
        TxtNamaBarang.Text = Barang
        ' Index 7 of the split string is the stock column, so this shows remaining quantity rather
        ' than price.
        TxtStockBarang.Text = xSplit(7).Trim
        ' The line key is not part of the pipe string, so it is read straight from column 10.
        TxtUrut.Text = LBarang.FocusedItem.SubItems(10).Text
        TxtHJual.Text = LBarang.FocusedItem.SubItems(8).Text
        ' Setting the code box fires TxtKodeBarang_TextChanged, which re-runs the query and shows
        ' the list again. The hide on the last line must stay after this assignment.
        TxtKodeBarang.Text = LBarang.FocusedItem.SubItems(4).Text
        TxtJlhBarang.Focus()

        LBarang.Visible = False
    End Sub

    Private Sub LBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on the list takes the same path as a double-click, so keyboard selection fills
            ' the same fields.
            LBarang_DoubleClick(LBarang, e)
        End If
    End Sub
#End Region

    Private Sub TxtJlhBarang_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlhBarang.KeyPress
        ' Enter runs ASK first. The filter below then also suppresses the Enter character itself,
        ' leaving only digits and backspace in the box.
        If e.KeyChar = Chr(13) Then
            Call ASK()
        End If

        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Validates the loaded item and quantity, then appends it to LvBarang. It returns silently
    ''' when the list already holds one row or no invoice is set, so this path adds no second row.
    ''' Every other failed check shows a warning and leaves the fields as they are for correction.
    ''' </summary>
    Private Sub ASK()
        Dim Tnya As String
        Dim LvX As ListViewItem
        If LvBarang.Items.Count = 1 Then Exit Sub
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub

        xSplit = TxtNamaBarang.Text.Split("|")

        If TxtNamaBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKodeBarang.Focus()
            Exit Sub
        End If

        If TxtKodeBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKodeBarang.Focus()
            Exit Sub
        End If

        If TxtJlhBarang.Text.Trim.Length = 0 Or Val(TxtJlhBarang.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJlhBarang.Focus()
            Exit Sub
        End If

        Dim DtFo As DateTime
        Dim i As Integer

        Call OpenConn()

        xSplit = TxtNamaBarang.Text.Split("|")

        'Sekarang cek apakah klaim nya sudah pernah dilakukan
        SQL = "select b.kode_barang "
        SQL += "from service_jam_klaim_garansi as a inner join service_jam_klaim_barang as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.no_klaim_garansi = b.no_klaim_garansi "
        SQL = SQL + "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' and "
        SQL = SQL + "b.kode_jenis = '" & Replace(xSplit(1).Trim, "'", "''") & "'"
        Using DtKlaim As SqlDataReader = Open(SQL, False)
            If DtKlaim.Read Then
                MessageBox.Show("Klaim barang " & xSplit(1).Trim & " sudah pernah dilakukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtKodeBarang.Focus()
                Exit Sub
            End If
        End Using

        'Kalau By Seri No nih, harus mengingatkan jika seri no tidak sama 
        If TxtKodeBarang.Text.Trim.ToUpper <> TxtSeri.Text.Trim.ToUpper Then
            OtoID = ""
            OtoNoFak = TxtNoKlaim.Text
            If UserLevel = "3" Then
                Otorisasi.ShowDialog()
                Otorisasi.TxtUserID.Focus()
                If OtoID.Trim = "" Then
                    MessageBox.Show("User ID tidak punya akses klaim beda seri!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

            Else
                OtoID = UserID
            End If
        End If

        'Cek ke tanggal server dulu, tar kalo udah lewat masa garansi kasih ingetan dong oke!!!
        DtFo = GetServerDate()

        'Kalo udah lewat garansi, kasih ingetan
        If TglGaransi.Value < DtFo Then
            MessageBox.Show("Masa garansi sudah lewat!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        'Kalau masih dalam tanggal garansi, cek stok barangnya . . .

        'Cek stok barang nya 
        Call OpenConn()

        'kalo jumlah yang diambil diatas stock nya 
        SQL = "Select sisa from purchase_details where urut = '" & Replace(TxtUrut.Text, "'", "''") & "'"
        Using DtKlaim As SqlDataReader = Open(SQL, False)
            If DtKlaim.Read Then
                If ChangeDotToNothing(TxtJlhBarang.Text) > DtKlaim.Item("sisa") Then
                    MessageBox.Show("Stock barang tidak mencukupi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtJlhBarang.Text = "0"
                    TxtJlhBarang.Focus()
                    Call CloseConn()
                    Exit Sub
                End If
            End If
        End Using


        'Hilangkan double code btw
        For i = 0 To LvBarang.Items.Count - 1
            xSplit = TxtNamaBarang.Text.Split("|")
            xSplit2 = LvBarang.Items(i).Text.Split("|")
            xSplit3 = GetGalo2(TxtUrut.Text).Split("|")
            xSplit4 = GetGalo2(LvBarang.Items(i).SubItems(6).Text).Split("|")
            If xSplit(0).Trim = xSplit2(0).Trim And xSplit(1).Trim = xSplit2(1).Trim And xSplit(2).Trim = xSplit2(2).Trim And xSplit(3).Trim = xSplit2(3).Trim And _
               xSplit(4).Trim = xSplit2(4).Trim And xSplit3(5).Trim = xSplit4(5).Trim And xSplit(6).Trim = xSplit2(6).Trim Then
                MessageBox.Show("Kode barang sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtKodeBarang.Focus()
                Exit Sub
            End If
        Next

        Dim xSplitX() As String
        xSplitX = GetGalo2(TxtUrut.Text).Split("|")

        Call CloseConn()
        ' Each LvBarang row holds the pipe string, the uppercased code, the quantity in N0 format,
        ' the line key and the selling price, in that order.
        LvX = LvBarang.Items.Add(TxtNamaBarang.Text)
        LvX.SubItems.Add(TxtKodeBarang.Text.Trim.ToUpper)
        LvX.SubItems.Add(Format(ChangeDotToNothing(TxtJlhBarang.Text), "N0"))
        LvX.SubItems.Add(TxtUrut.Text)
        LvX.SubItems.Add(TxtHJual.Text)

        'Init text boxnya
        TxtKodeBarang.Text = ""
        TxtNamaBarang.Text = ""
        TxtStockBarang.Text = "0"
        TxtScanBarang.Text = ""
        TxtJlhBarang.Text = "0"
        TxtUrut.Text = ""
        TxtHJual.Text = "0"

        'Tanya Tambah Item

        Tnya = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Yes returns to code entry for another item. No moves to TabPage4 so the technician can
        ' be chosen next.
        If Tnya = Windows.Forms.DialogResult.Yes Then
            TxtKodeBarang.Focus()
        Else
            TabControl1.SelectedTab = TabPage4
            CmbTeknisi.Focus()
        End If
    End Sub

    Private Sub TglKlaim_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglKlaim.ValueChanged
        ' Builds the claim number as "KG", then the claim date's yyMM, then xInitial, then the
        ' number General_Class.Get_Last_Number returns. Its filter compares the first eight
        ' characters of existing numbers, which lines up with this prefix when xInitial is two
        ' characters long.
        TxtNoKlaim.Text = "KG" & Format(TglKlaim.Value, "yyMM") & xInitial & General_Class.Get_Last_Number("Service_Jam_Klaim_Garansi", "No_Klaim_Garansi", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(No_Klaim_Garansi,8)", "KG" & Format(TglKlaim.Value, "yyMM") & xInitial)
    End Sub

    ''' <summary>
    ''' On Enter, looks up a single purchase line by its exact key for the current company. It loads
    ''' the same pipe layout as the list, using the line's remaining quantity and stored selling
    ''' price.
    ''' </summary>
    Private Sub TxtScanBarang_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtScanBarang.KeyPress
        Dim XBrg As String

        If e.KeyChar = Chr(13) Then

            XBrg = ""
            Call OpenConn()
            SQL = "Select a.*,a.harga_jual as HJ "
            SQL += "from purchase_details as a inner join barang as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL += "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and "
            SQL += "a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
            SQL += "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and "
            SQL += "a.kode_supplier = b.kode_supplier "
            SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.urut = '" & Replace(TxtScanBarang.Text, "'", "''") & "'"
            Using rs As SqlDataReader = Open(SQL, False)
                If rs.Read Then
                    XBrg = rs.Item("kode_stock_owner") & "|" & _
                           rs.Item("kode_jenis") & "|" & _
                           rs.Item("kode_merk") & "|" & _
                           rs.Item("kode_kategori") & "|" & _
                           rs.Item("kode_barang") & "|XXX|" & rs.Item("kode_supplier") & "|" & rs.Item("sisa") & "|" & rs.Item("hj") & "|" & rs.Item("no_faktur")

                    xSplit = XBrg.Trim.Split("|")

                    TxtNamaBarang.Text = XBrg
                    ' Setting the code box fires its TextChanged lookup and shows the list, so the
                    ' list is hidden again a few lines below.
                    TxtKodeBarang.Text = xSplit(4).Trim
                    TxtStockBarang.Text = xSplit(7).Trim
                    TxtUrut.Text = TxtScanBarang.Text
                    TxtHJual.Text = Format(rs.Item("hj"), "N0")

                    LBarang.Visible = False
                    ' A line owned by a different stock owner is rejected and every loaded field
                    ' is reset.
                    If xKodeSO <> rs.Item("kode_stock_owner") Then
                        MessageBox.Show("Barang ini bukan di cabang " & xKodeSO & "!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' The reader and connection are closed here because leaving early skips
                        ' the CloseConn after the Using block.
                        rs.Close()
                        Call CloseConn()
                        TxtNamaBarang.Text = ""
                        TxtKodeBarang.Text = ""
                        TxtStockBarang.Text = "0"
                        TxtUrut.Text = ""
                        TxtHJual.Text = "0"
                        TxtScanBarang.Text = ""
                        Exit Sub
                    End If

                    TxtJlhBarang.Focus()
                Else
                    ' An unknown key clears the scan box and keeps focus there for another
                    ' attempt.
                    MessageBox.Show("Kode tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtScanBarang.Text = ""
                    TxtScanBarang.Focus()
                End If
            End Using
            Call CloseConn()
        End If

        ' Only digits and backspace reach the scan box, so line keys are entered as numbers.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If
    End Sub

End Class
