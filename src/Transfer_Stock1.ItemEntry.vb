' Drives the item-entry side of a stock transfer form: it resets the form, builds the transfer
' number, loads the stock-owner lists and handles the Enter-key chain between fields. Typing in
' the item-code box queries the remaining purchase lots held by the source owner into LBarang, and
' Enter in the quantity box runs ASK, which validates the entry and appends it to L1. HitungAll
' keeps the quantity total in step with L1. Double-clicking an L1 row moves it back into the entry
' fields for editing. Each database step opens the shared connection, reads through Open and
' closes it again.
Imports System.Data.SqlClient
Partial Public Class Transfer_Stock1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each apostrophe so the value can sit inside a single-quoted SQL literal, e.g. a'b
    ''' becomes a''b.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Puts the form back into new-transfer state; BtnRefresh calls it, and it leaves BtnSimpan
    ''' reading "&amp;Simpan", the mode in which ASK checks stock.
    ''' </summary>
    Private Sub Kosong()
        ' L1 and LBarang share one nine-column layout: name key, code, quantity or remaining
        ' stock, unit, sell price, buy price, invoice number, lot number and purchase date.
        ' Columns set to width 0 are kept as hidden data.
        L1.Columns(0).Width = 440
        L1.Columns(1).Width = 138
        L1.Columns(2).Width = 60
        L1.Columns(3).Width = 0
        L1.Columns(4).Width = 91
        L1.Columns(5).Width = 91
        L1.Columns(6).Width = 110
        L1.Columns(7).Width = 0
        L1.Columns(8).Width = 0
        LBarang.Columns(0).Width = 440
        LBarang.Columns(1).Width = 138
        LBarang.Columns(2).Width = 60
        LBarang.Columns(3).Width = 0
        LBarang.Columns(4).Width = 91
        LBarang.Columns(5).Width = 91
        LBarang.Columns(6).Width = 110
        LBarang.Columns(7).Width = 0
        LBarang.Columns(8).Width = 0

        Tgl1.Value = Now.Date
        OpenConn()
        ' The prefix is six date digits plus "TS", eight characters in all, which is why the
        ' lookup compares Left(no_faktur,8) with the same prefix and appends its result after it.
        TxtNoFaktur.Text = Format(Tgl1.Value, "yyMMdd") & "TS" & General_Class.Get_Last_Number("Transfer_Stock", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(Tgl1.Value, "yyMMdd") & "TS")


        CmbAsal.Items.Clear()
        CmbTujuan.Items.Clear()
        ' Non-transit owners go into both the source and destination lists, so either combo can
        ' name any of them.
        Using RCek As SqlDataReader = Open("Select kode_stock_owner from stock_owner where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and jenis = 'non transit'", False)
            While RCek.Read
                CmbAsal.Items.Add(RCek.Item("kode_stock_owner"))
                CmbTujuan.Items.Add(RCek.Item("kode_stock_owner"))
            End While
        End Using

        CmbTransit.Items.Clear()
        Using RCek2 As SqlDataReader = Open("Select kode_stock_owner from stock_owner where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and jenis = 'transit'", False)
            While RCek2.Read
                CmbTransit.Items.Add(RCek2.Item("kode_stock_owner"))
            End While
        End Using
        ' The first transit owner is preselected when at least one exists; with none, the combo
        ' stays unselected.
        If CmbTransit.Items.Count > 0 Then
            CmbTransit.SelectedIndex = 0
        End If

        CloseConn()

        TxtKet.Text = ""
        TxtKdBarang.Text = ""
        TxtNamaBarang.Text = ""
        TxtScan.Text = ""
        TxtStock.Text = "0"
        TxtJlh.Text = "0"
        TxtHJual.Text = "0"
        TxtHBeli.Text = "0"
        TxtNFP.Text = ""
        TxtUrut.Text = ""
        TxtTotJlh.Text = "0"
        TxtTglBeli.Text = ""
        L1.Items.Clear()

        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False
        BtnSimpan.Enabled = True
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong()
        Tgl1.Focus()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' Enter moves through the header fields in order: date, source, transit; from the
        ' destination it goes to the note and then to the item code.
        If e.KeyChar = Chr(13) Then
            CmbAsal.Focus()
        End If
    End Sub

    Private Sub Tgl1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tgl1.ValueChanged
        TxtNoFaktur.Text = Format(Tgl1.Value, "yyMMdd") & "TS" & General_Class.Get_Last_Number("Transfer_Stock", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(Tgl1.Value, "yyMMdd") & "TS")
    End Sub

    Private Sub CmbAsal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbAsal.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbTransit.Focus()
        End If
    End Sub

    Private Sub CmbTujuan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTujuan.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdBarang.Focus()
        End If
    End Sub

    Private Sub TxtKdBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBarang.KeyDown
        If e.KeyCode = Keys.Down Then
            LBarang.Focus()
        End If
    End Sub

    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            ' An empty code sends Enter on to the name box; in both cases the lookup list is
            ' hidden.
            If TxtKdBarang.Text.Trim.Length = 0 Then
                TxtNamaBarang.Focus()
            End If
            LBarang.Visible = False
        End If
        ' Apostrophes are dropped as they are typed, so they never reach the LIKE pattern built
        ' from this box.
        If e.KeyChar = "'" Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' Each change of the code text reruns the lookup, and clearing the box hides the list without
    ''' querying.
    ''' </summary>
    Private Sub TxtKdBarang_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdBarang.TextChanged
        If TxtKdBarang.Text.Trim.Length = 0 Then
            LBarang.Visible = False
            Exit Sub
        End If

        LBarang.Visible = True
        OpenConn()
        LBarang.Items.Clear()
        SQL = "select top 100 a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier,a.satuan,"
        SQL &= "a.harga_beli,a.harga_jual,b.harga_jual as HJ,isnull(b.no_faktur,'') as no_faktur,b.sisa,b.urut,b.tgl_beli "
        SQL &= "from barang as a left outer join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL &= "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and "
        SQL &= "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
        SQL &= "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and "
        SQL &= "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
        ' Only lots held by the owner chosen in CmbAsal, active items and lots whose remaining
        ' quantity is nonzero are listed, capped at 100 rows.
        SQL = SQL & "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and b.kode_stock_owner = '" & SqlText(CmbAsal.Text) & "' and "
        SQL = SQL & "a.kode_barang like '%" & SqlText(TxtKdBarang.Text) & "%' and a.aktif = 'Y' and b.sisa <> 0 "
        SQL &= "order by a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier"
        Using R As SqlDataReader = Open(SQL, False)
            While R.Read
                ' For user level "3", the capital code in the key becomes XXX and the buy price
                ' shows as 0.
                If UserLevel = "3" Then
                    Lv = LBarang.Items.Add(R.Item("kode_stock_owner") & "|" & R.Item("kode_jenis") & "|" & R.Item("kode_merk") & "|" & R.Item("kode_kategori") & "|" & R.Item("kode_barang") & "|XXX|" & R.Item("kode_supplier"))
                Else
                    Lv = LBarang.Items.Add(R.Item("kode_stock_owner") & "|" & R.Item("kode_jenis") & "|" & R.Item("kode_merk") & "|" & R.Item("kode_kategori") & "|" & R.Item("kode_barang") & "|" & R.Item("kode_modal") & "|" & R.Item("kode_supplier"))
                End If
                Lv.SubItems.Add(R.Item("kode_barang"))
                Lv.SubItems.Add(R.Item("sisa"))
                Lv.SubItems.Add(R.Item("satuan"))

                ' The lot's own sell price is used when present; otherwise the item's base sell
                ' price is shown.
                If IsDBNull(R.Item("HJ")) Then
                    Lv.SubItems.Add(Format(R.Item("harga_jual"), "N0"))
                Else
                    Lv.SubItems.Add(Format(R.Item("HJ"), "N0"))
                End If
                If UserLevel = "3" Then
                    Lv.SubItems.Add("0")
                Else
                    Lv.SubItems.Add(Format(R.Item("harga_beli"), "N0"))
                End If

                Lv.SubItems.Add(R.Item("no_faktur"))
                Lv.SubItems.Add(R.Item("urut"))

                If IsDBNull(R.Item("tgl_beli")) Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(R.Item("tgl_beli"), "yyyy-MM-dd HH:mm:ss"))
                End If
            End While
        End Using
        CloseConn()
    End Sub

    Private Sub TxtNamaBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdBarang.Focus()
        End If
    End Sub

    Private Sub TxtJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlh.KeyPress
        If e.KeyChar = Chr(13) Then
            ASK()
        End If
        ' Only digits and Backspace get through. Enter is also cleared here after ASK has run.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Validates the entry fields and appends them as one L1 row. The code and a nonzero quantity
    ''' are required. In save mode, a quantity above TxtStock is cut back to the stock and selected,
    ''' e.g. 12 against stock 10 leaves 10.
    ''' </summary>
    Private Sub ASK()
        If TxtKdBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdBarang.Focus()
            Exit Sub
        End If

        If TxtJlh.Text.Trim.Length = 0 Or Val(TxtJlh.Text) = 0 Then
            MessageBox.Show("Jumlah barang harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtJlh.Focus()
            Exit Sub
        End If

        If BtnSimpan.Text = "&Simpan" Then
            If Val(TxtJlh.Text) > Val(TxtStock.Text) Then
                MessageBox.Show("Stock tidak cukup . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtJlh.Text = TxtStock.Text
                TxtJlh.SelectAll()
                Exit Sub
            End If
        End If

        If TxtHJual.Text.Trim.Length = 0 Then
            TxtHJual.Text = "0"
        End If

        OpenConn()
        ' Rejects a duplicate row: parts 0 to 4 and 6 of the pipe-joined name key must match, and
        ' part 5 is compared from GetGalo2 of the lot numbers (column 7) instead of from the name
        ' text.
        For i As Integer = 0 To L1.Items.Count - 1
            xSplit = TxtNamaBarang.Text.Split("|")
            xSplit2 = L1.Items.Item(i).Text.Split("|")
            xSplit3 = GetGalo2(TxtUrut.Text).Split("|")
            xSplit4 = GetGalo2(L1.Items.Item(i).SubItems(7).Text).Split("|")

            If xSplit(0).Trim = xSplit2(0).Trim And _
                xSplit(1).Trim = xSplit2(1).Trim And _
                xSplit(2).Trim = xSplit2(2).Trim And _
                xSplit(3).Trim = xSplit2(3).Trim And _
                xSplit(4).Trim = xSplit2(4).Trim And _
                xSplit3(5).Trim = xSplit4(5).Trim And _
                xSplit(6).Trim = xSplit2(6).Trim Then
                MessageBox.Show("Barang sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtKdBarang.Focus()
                CloseConn()
                Exit Sub
            End If

        Next
        CloseConn()


        ' Subitems are added in L1's column order, with an empty unit column, so the indexes used
        ' by HitungAll and L1_DoubleClick line up.
        Lv = L1.Items.Add(TxtNamaBarang.Text.ToUpper)
        Lv.SubItems.Add(TxtKdBarang.Text.ToUpper)
        Lv.SubItems.Add(TxtJlh.Text)
        Lv.SubItems.Add("")
        Lv.SubItems.Add(TxtHJual.Text)
        Lv.SubItems.Add(TxtHBeli.Text)
        Lv.SubItems.Add(TxtNFP.Text)
        Lv.SubItems.Add(TxtUrut.Text)
        Lv.SubItems.Add(TxtTglBeli.Text)

        HitungAll()
        TxtKdBarang.Text = ""
        TxtNamaBarang.Text = ""
        TxtScan.Text = ""
        ' TxtTglBeli is not cleared here, unlike the other entry fields.
        TxtJlh.Text = "0"
        TxtStock.Text = ""
        TxtHJual.Text = "0"
        TxtHBeli.Text = "0"
        TxtNFP.Text = ""
        TxtUrut.Text = ""

        Dim Y As String
        ' Yes goes back to the code box for another item, and No moves focus to the save button.
        Y = MessageBox.Show("Input data item lain . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Y = vbYes Then
            TxtKdBarang.Focus()
        Else
            BtnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sums the quantity column through ChangeDotToNothing and shows it with N0 grouping, e.g. rows
    ''' of 5 and 12 give 17. An empty list gives "0".
    ''' </summary>
    Private Sub HitungAll()
        If L1.Items.Count = 0 Then
            TxtTotJlh.Text = "0"
            Exit Sub
        End If
        Dim JmlItem As Integer = 0
        For i As Integer = 0 To L1.Items.Count - 1
            JmlItem += ChangeDotToNothing(L1.Items.Item(i).SubItems.Item(2).Text)
        Next
        TxtTotJlh.Text = Format(JmlItem, "N0")
    End Sub

    Private Sub L1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        If L1.Items.Count = 0 Then
            Exit Sub
        End If
        ' Setting TxtNamaBarang before TxtKdBarang matters, because the code change reruns the
        ' lookup that the loop below reads from.
        TxtNamaBarang.Text = L1.FocusedItem.Text
        TxtKdBarang.Text = L1.FocusedItem.SubItems.Item(1).Text
        TxtJlh.Text = ChangeDotToNothing(L1.FocusedItem.SubItems.Item(2).Text)
        TxtHJual.Text = ChangeDotToNothing(L1.FocusedItem.SubItems.Item(4).Text)
        TxtHBeli.Text = ChangeDotToNothing(L1.FocusedItem.SubItems.Item(5).Text)
        TxtNFP.Text = L1.FocusedItem.SubItems.Item(6).Text
        TxtUrut.Text = L1.FocusedItem.SubItems.Item(7).Text
        ' The code lookup above refilled LBarang; its row of this lot gives the stock back.
        For i As Integer = 0 To LBarang.Items.Count - 1
            If LBarang.Items(i).SubItems(7).Text = TxtUrut.Text Then TxtStock.Text = LBarang.Items(i).SubItems(2).Text
        Next
        ' The row is removed only after its values are copied, and LBarang is hidden because the
        ' code change made it visible. Saving the entry through ASK adds it back as a new row at
        ' the end.
        TxtTglBeli.Text = L1.FocusedItem.SubItems.Item(8).Text
        L1.FocusedItem.Remove()
        LBarang.Visible = False
        HitungAll()
        TxtKdBarang.Focus()
    End Sub

End Class
