' Runs the customer lookup, the item lookup and the totals for the service form. Typing a customer
' name queries the customers table into LCustomer, and choosing an entry hands its code to
' TxtKdCust_Leave. Items are found by a code prefix through LBarang, or by a scanned number
' through TxtScanBarang. Both routes write the same pipe-separated key into TxtNamaBarang and set
' HBeli and HJual, which TxtHJualBarang_Leave later compares against. Each query is bracketed by
' OpenConn and CloseConn and builds its text in the shared SQL variable, while HitungAll
' recomputes totals from the text boxes and list views.
Imports System.Data.SqlClient

Partial Public Class Service_Jam
    Inherits System.Windows.Forms.Form

    Private Sub TxtNamaCust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNamaCust.TextChanged
        ' When ChkCustBaru is checked the typed name is not looked up at all.
        If ChkCustBaru.Checked = True Then Exit Sub

        ' Empty or blank text hides the list and skips the query entirely.
        If TxtNamaCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        Else
            LCustomer.Visible = True
        End If

        OpenConn()
        ' The list is cleared before refilling so results from the previous keystroke do not pile
        ' up.
        LCustomer.Items.Clear()
        ' Prefix match on nama, top 30 rows sorted by name. Typing Bu gives nama like 'Bu%'.
        ' Quotes are doubled, so O'Neil becomes 'O''Neil%' and stays inside the literal.
        SQL = "select top 30 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and " & _
              "nama like '" & Replace(TxtNamaCust.Text, "'", "''") & "%' and blacklist = 'T' order by nama"
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                ' kode_kategori is the item text, which puts kode_customer at SubItems(1), the
                ' position LCustomer_DoubleClick reads.
                Lv = LCustomer.Items.Add(DR.Item("kode_kategori"))
                Lv.SubItems.Add(DR.Item("kode_customer"))
                Lv.SubItems.Add(DR.Item("nama"))
                Lv.SubItems.Add(DR.Item("Alamat"))
                Lv.SubItems.Add(DR.Item("HP"))
                Lv.SubItems.Add(DR.Item("kode_account_piutang"))
                Lv.SubItems.Add(DR.Item("kota"))
                ' A null birth date still adds an empty cell, so every row keeps the same column
                ' count.
                If IsDBNull(DR.Item("tgl_lahir")) Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(DR.Item("tgl_lahir"), "yyyy-MM-dd"))
                End If
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub LCustomer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCustomer.DoubleClick
        ' Double-click or Enter with no focused row does nothing.
        If LCustomer.FocusedItem Is Nothing Then Exit Sub
        Dim ss As String = LCustomer.FocusedItem.SubItems(1).Text
        TxtKdCust.Text = ss
        LCustomer.Visible = False
        ' Passing LCustomer as sender runs the same code path as leaving TxtKdCust, now with the
        ' chosen code.
        TxtKdCust_Leave(LCustomer, e)   'pemanggilan leave
    End Sub

    Private Sub LCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the list behaves exactly like a double-click.
            LCustomer_DoubleClick(LCustomer, e)
        End If
    End Sub

    ''' <summary>
    ''' On Enter (Chr(13)), these KeyPress handlers move focus to the next field, giving a fixed
    ''' entry order through the form.
    ''' </summary>
    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbMerk.Focus()
        End If
    End Sub

    Private Sub CmbMerk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbMerk.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtMerkLain.Focus()
        End If
    End Sub

    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtWarnaDial.Focus()
        End If
    End Sub

    Private Sub TxtWarnaDial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtWarnaDial.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenisTali.Focus()
        End If
    End Sub

    Private Sub TxtJenisTali_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            TxtWarnaTali.Focus()
        End If
    End Sub

    Private Sub TxtWarnaTali_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtWarnaTali.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbGaransi.Focus()
        End If
    End Sub

    Private Sub CmbGaransi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGaransi.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtGaransi.Focus()
        End If
    End Sub

    Private Sub TxtGaransi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtGaransi.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbTeknisi.Focus()
        End If
        ' Only digits 0 to 9 (Chr(48) to Chr(57)) and Backspace (Chr(8)) get through. Any other
        ' key, including Enter after the focus move, is replaced by Chr(0) so nothing is inserted.
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub CmbTeknisi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTeknisi.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkKirim.Focus()
        End If
    End Sub

    Private Sub ChkKirim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkKirim.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKondisi.Focus()
        End If
    End Sub

    Private Sub TxtKondisi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKondisi.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPermintaan.Focus()
        End If
    End Sub

    Private Sub TxtPermintaan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPermintaan.KeyPress
        If e.KeyChar = Chr(13) Then
            ' The last field on this page switches to TabPage4 and starts item entry at the code
            ' box.
            TabControl1.SelectedTab = TabPage4
            TxtKodeBarang.Focus()
        End If
    End Sub

    Private Sub TxtScanBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtScanBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            Dim xNama As String = ""
            OpenConn()
            ' Finds the purchase_details row whose urut equals the scanned text. The join on every
            ' key column only returns rows that have a matching barang record.
            SQL = "Select a.*,a.harga_jual as HJ "
            SQL = SQL + "from purchase_details as a inner join barang as b " & _
                  "on a.kode_perusahaan = b.kode_perusahaan and " & _
                  "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and " & _
                  "a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and " & _
                  "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and " & _
                  "a.kode_supplier = b.kode_supplier "
            SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.urut = '" & Replace(TxtScanBarang.Text, "'", "''") & "'"

            Using DR As SqlDataReader = Open(SQL, False)
                If DR.Read Then
                    ' Index layout after splitting: 0 stock owner, 1 jenis, 2 merk, 3 kategori, 4
                    ' kode_barang, 5 literal XXX, 6 supplier, 7 sisa, 8 hj, 9 no_faktur.
                    ' LBarang_DoubleClick builds the same layout.
                    xNama = DR.Item("kode_stock_owner") & "|" & DR.Item("kode_jenis") & "|" & _
                            DR.Item("kode_merk") & "|" & DR.Item("kode_kategori") & "|" & DR.Item("kode_barang") & _
                            "|XXX|" & DR.Item("kode_supplier") & "|" & DR.Item("sisa") & "|" & DR.Item("hj") & "|" & DR.Item("no_faktur")

                    xSplit = xNama.Trim.Split("|")

                    TxtNamaBarang.Text = xNama
                    TxtKdBarang.Text = xSplit(4).Trim
                    TxtStockBarang.Text = xSplit(7).Trim
                    HBeli = DR.Item("harga")
                    HJual = DR.Item("hj")
                    TxtHJualBarang.Text = Format(CDbl(ChangeDotToNothing(xSplit(8).Trim)), "N0")
                    TxtUrut.Text = TxtScanBarang.Text
                    LBarang.Visible = False

                    ' A row belonging to a different stock owner than xKodeSO is rejected, and
                    ' every item field is reset to empty or zero.
                    If xKodeSO <> DR.Item("kode_stock_owner") Then
                        MessageBox.Show("Barang ini bukan di cabang " & xKodeSO & "!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Exit Sub leaves before the CloseConn at lanjut, so the connection is
                        ' closed here first.
                        DR.Close()
                        CloseConn()
                        TxtNamaBarang.Text = ""
                        TxtKdBarang.Text = ""
                        TxtStockBarang.Text = "0"
                        TxtHJualBarang.Text = "0"
                        TxtUrut.Text = ""
                        TxtScanBarang.Text = ""
                        Exit Sub
                    Else
                        TxtHJualBarang.Focus()
                        ' The jump leaves the Using block, which disposes DR, and lands on
                        ' CloseConn. The not-found branch reaches the same line by falling
                        ' through.
                        GoTo lanjut
                    End If
                Else
                    MessageBox.Show("Kode tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtScanBarang.Text = ""
                    TxtScanBarang.Focus()
                End If
            End Using
lanjut:     CloseConn()
        End If

        ' This runs after the Enter handling, so scanned values can only ever contain digits.
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the pipe string from the focused row in the scan layout. Column 5 holds the
    ''' placeholder X and is written as XXX instead. SubItems(10) and (11) carry urut and harga,
    ''' which are not part of the string.
    ''' </summary>
    Private Sub LBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang.DoubleClick
        Dim xNama As String = LBarang.FocusedItem.Text & "|" & LBarang.FocusedItem.SubItems(1).Text & "|" & _
                          LBarang.FocusedItem.SubItems(2).Text & "|" & LBarang.FocusedItem.SubItems(3).Text & "|" & _
                          LBarang.FocusedItem.SubItems(4).Text & _
                          "|XXX|" & LBarang.FocusedItem.SubItems(6).Text & "|" & _
                          LBarang.FocusedItem.SubItems(7).Text & "|" & LBarang.FocusedItem.SubItems(8).Text & "|" & _
                          LBarang.FocusedItem.SubItems(9).Text

        xSplit = xNama.Trim.Split("|")

        TxtNamaBarang.Text = xNama
        TxtStockBarang.Text = xSplit(7).Trim
        ' HJual is kept from the same converted text so TxtHJualBarang_Leave can restore it.
        TxtHJualBarang.Text = ChangeDotToNothing(xSplit(8).Trim)
        TxtUrut.Text = LBarang.FocusedItem.SubItems(10).Text
        HBeli = LBarang.FocusedItem.SubItems(11).Text
        HJual = ChangeDotToNothing(xSplit(8).Trim)
        TxtKodeBarang.Text = LBarang.FocusedItem.SubItems(4).Text
        TxtJlhBarang.Focus()
        LBarang.Visible = False
    End Sub

    Private Sub LBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            LBarang_DoubleClick(LBarang, e)
        End If
    End Sub

    Private Sub TxtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKodeBarang.KeyDown
        ' Down arrow moves focus into the list, so a row can be picked with the arrow keys and
        ' Enter.
        If e.KeyCode = Keys.Down Then
            LBarang.Focus()
        End If
    End Sub

    Private Sub TxtKodeBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKodeBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHJualBarang.Focus() : LBarang.Visible = False
        End If
        ' The apostrophe is blocked at the keyboard, in addition to the quote doubling applied in
        ' the query.
        If e.KeyChar = "'" Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtKodeBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKodeBarang.TextChanged
        If TxtKodeBarang.Text.Trim.Length = 0 Then
            LBarang.Visible = False
            Exit Sub
        Else
            LBarang.Visible = True
        End If
        OpenConn()
        LBarang.Items.Clear()
        ' Prefix search on kode_barang within the current company and stock owner xKodeSO, limited
        ' to aktif = 'Y' and nonzero sisa. It returns the top 30 rows ordered by the full key.
        SQL = "select top 30 a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier,"
        SQL = SQL + "a.stock,a.harga_jual,b.harga_jual as HJ,isnull(b.no_faktur,'') as no_faktur,b.sisa,b.urut,b.harga "
        SQL = SQL + "from barang as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL + "a.kode_stock_owner = b.kode_stock_owner and "
        SQL = SQL + "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
        SQL = SQL + "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and "
        SQL = SQL + "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & xKodeSO & "' and "
        SQL = SQL + "a.kode_barang like '" & Replace(TxtKodeBarang.Text, "'", "''") & "%' and a.aktif = 'Y' and b.sisa <> 0 "
        SQL = SQL + "order by a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier"

        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = LBarang.Items.Add(DR.Item("kode_stock_owner"))
                Lv.SubItems.Add(DR.Item("kode_jenis"))
                Lv.SubItems.Add(DR.Item("kode_merk"))
                Lv.SubItems.Add(DR.Item("kode_kategori"))
                Lv.SubItems.Add(DR.Item("kode_barang"))
                ' The placeholder keeps the supplier at index 6, the same position the scan string
                ' uses.
                Lv.SubItems.Add("X")
                Lv.SubItems.Add(DR.Item("kode_supplier"))
                ' A null sisa falls back to barang.stock, and a null HJ falls back to
                ' barang.harga_jual, so each column always gets a value.
                If IsDBNull(DR.Item("sisa")) Then
                    Lv.SubItems.Add(Format(DR.Item("stock"), "N0"))
                Else
                    Lv.SubItems.Add(Format(DR.Item("sisa"), "N0"))
                End If
                If IsDBNull(DR.Item("HJ")) = True Then
                    Lv.SubItems.Add(Format(DR.Item("harga_jual"), "N0"))
                Else
                    Lv.SubItems.Add(Format(DR.Item("HJ"), "N0"))
                End If
                Lv.SubItems.Add(DR.Item("no_faktur"))
                Lv.SubItems.Add(DR.Item("urut"))
                Lv.SubItems.Add(DR.Item("harga"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtHJualBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJualBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtJlhBarang.Focus()
        End If
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtHJualBarang_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHJualBarang.Leave
        ' An empty price box skips the check.
        If TxtHJualBarang.Text.Trim.Length = 0 Then GoTo lanjt
        ' With HBeli 150000 and 120000 typed, the price is rejected unless Grant_Oto returns True.
        ' On rejection the box is reset to HJual.
        If ChangeDotToNothing(TxtHJualBarang.Text) < HBeli Then
            If Grant_Oto("JUAL DIBAWAH HARGA MODAL", True) = True Then GoTo lanjt
            MessageBox.Show("Harga jual tidak boleh kurang dari harga beli . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TxtHJualBarang.Text = HJual
        End If
lanjt:
    End Sub

    Private Sub TxtJlhBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlhBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtDiskonBarang.Focus()
        End If
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes line totals and subtotals. TxtSTBarang and TxtSTJasa must be written before
    ''' TxtTBJ, which reads them back from their text.
    ''' </summary>
    Sub HitungAll()
        Dim TotalBarang As Double = 0
        Dim xJmlHari As Integer
        Dim xBest As Double
        Dim i As Integer
        ' Example: price 25000, quantity 3, discount 5000 gives 70000. The result is rounded to a
        ' whole number with midpoints going away from zero.
        TotalBarang = ChangeDotToNothing(TxtHJualBarang.Text) * ChangeDotToNothing(TxtJlhBarang.Text) - ChangeDotToNothing(TxtDiskonBarang.Text)
        TotalBarang = Math.Round(TotalBarang, 0, MidpointRounding.AwayFromZero)
        TxtTotalBarang.Text = Format(TotalBarang, "N0")
        xJmlHari = 0 : xBest = 0
        ' The goods subtotal is the sum of column 5 across every LJual row.
        For i = 0 To LJual.Items.Count - 1
            xJmlHari = xJmlHari + ChangeDotToNothing(LJual.Items(i).SubItems(3).Text)
            xBest = xBest + ChangeDotToNothing(LJual.Items(i).SubItems(5).Text)
        Next
        TxtSTBarang.Text = Format(xBest, "N0")
        ' The service line total uses the same formula as goods but is not rounded before
        ' formatting.
        Dim tmpTotalJasa As Double = ChangeDotToNothing(TxtHargaJasa.Text) * ChangeDotToNothing(TxtJlhJasa.Text) - ChangeDotToNothing(TxtDiskonJasa.Text)
        TxtTotalJasa.Text = Format(tmpTotalJasa, "N0")
        Dim tmpJasa As Double = 0
        For i = 0 To LJasa.Items.Count - 1
            tmpJasa = tmpJasa + ChangeDotToNothing(LJasa.Items(i).SubItems(5).Text)
        Next
        TxtSTJasa.Text = Format(tmpJasa, "N0")
        ' Grand total is the goods subtotal plus the service subtotal.
        TxtGTotal.Text = Format(xBest + tmpJasa, "N0")
        TxtTBJ.Text = Format(ChangeDotToNothing(TxtSTBarang.Text) + ChangeDotToNothing(TxtSTJasa.Text), "N0")
        ' Remainder is the combined total minus TxtTDP. For example, 500000 minus 200000 leaves
        ' 300000.
        TxtTSisa.Text = Format(ChangeDotToNothing(TxtTBJ.Text) - ChangeDotToNothing(TxtTDP.Text), "N0")

        Dim xTTP As Double = 0
        ' TxtTotal sums column 1 of every LCB row, independently of the goods and service totals.
        For i = 0 To LCB.Items.Count - 1
            xTTP = xTTP + ChangeDotToNothing(LCB.Items(i).SubItems(1).Text)
        Next

        TxtTotal.Text = Format(xTTP, "N0")

    End Sub

End Class
