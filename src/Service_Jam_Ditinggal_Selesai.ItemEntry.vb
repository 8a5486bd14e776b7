' Lets the user look up stock rows by code prefix, pick one into the entry fields, check it and
' add it to LJual, then recompute the item, service, remaining-balance and payment totals. Typing
' in TxtKodeBarang fills LBarang; double-click or Enter there copies the chosen row into the
' fields; Enter in CmbGaransi runs ASK1, which checks the input and appends a row to LJual.
' Double-clicking a row in LJual or LCB moves it back into the fields for editing. HitungAll runs
' after every change to price, quantity or discount and after each list edit. The methods share
' the module-level SQL, xSplit and Lv variables, and each OpenConn is paired with a CloseConn
' around Open readers.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing
Imports System.Drawing.Imaging
Imports CrystalDecisions.Shared
Imports System.Drawing.Drawing2D
Partial Public Class Service_Jam_Ditinggal_Selesai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every keystroke. An empty code hides the list. Otherwise it lists up to 30 rows of
    ''' barang joined to purchase_details on company and all seven key columns, filtered by company,
    ''' the xKodeSO stock owner, the typed prefix (single quotes doubled), aktif = 'Y' and sisa
    ''' &lt;&gt; 0.
    ''' </summary>
    Private Sub TxtKodeBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKodeBarang.TextChanged
        If TxtKodeBarang.Text.Trim.Length = 0 Then
            LBarang.Visible = False
            Exit Sub
        End If
        LBarang.Visible = True
        ' The connection must be open before Open runs the reader; CloseConn at the end releases
        ' it.
        OpenConn()
        LBarang.Items.Clear()
        SQL = "select top 30 a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier,"
        SQL &= "a.stock,a.harga_jual,b.harga_jual as HJ,isnull(b.no_faktur,'') as no_faktur,b.sisa,b.urut "
        SQL &= "from barang as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL &= "a.kode_stock_owner = b.kode_stock_owner and "
        SQL &= "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
        SQL &= "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and "
        SQL &= "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & xKodeSO & "' and "
        SQL &= "a.kode_barang like '" & TxtKodeBarang.Text.Replace("'", "''") & "%' and a.aktif = 'Y' and b.sisa <> 0 "
        SQL &= "order by a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier"
        Using RdBrg As SqlDataReader = Open(SQL, False)
            While RdBrg.Read
                ' LBarang columns: 0 stock owner, 1 jenis, 2 merk, 3 kategori, 4 barang, 5 the
                ' literal "X" in place of kode_modal, 6 supplier, 7 quantity, 8 price, 9
                ' no_faktur, 10 urut. LBarang_DoubleClick reads them by these indexes.
                Lv = LBarang.Items.Add(RdBrg.Item("kode_stock_owner"))
                Lv.SubItems.Add(RdBrg.Item("kode_jenis"))
                Lv.SubItems.Add(RdBrg.Item("kode_merk"))
                Lv.SubItems.Add(RdBrg.Item("kode_kategori"))
                Lv.SubItems.Add(RdBrg.Item("kode_barang"))
                Lv.SubItems.Add("X")
                Lv.SubItems.Add(RdBrg.Item("kode_supplier"))
                ' When the purchase row has no sisa, the barang stock is shown instead.
                If IsDBNull(RdBrg.Item("sisa")) Then
                    Lv.SubItems.Add(Format(RdBrg.Item("stock"), "N0"))
                Else
                    Lv.SubItems.Add(Format(RdBrg.Item("sisa"), "N0"))
                End If
                ' The purchase-row price HJ takes precedence; barang.harga_jual is used only when
                ' HJ is null.
                If IsDBNull(RdBrg.Item("HJ")) Then
                    Lv.SubItems.Add(Format(RdBrg.Item("harga_jual"), "N0"))
                Else
                    Lv.SubItems.Add(Format(RdBrg.Item("HJ"), "N0"))
                End If
                Lv.SubItems.Add(RdBrg.Item("no_faktur"))
                Lv.SubItems.Add(RdBrg.Item("urut"))
            End While
        End Using
        CloseConn()
    End Sub
    ''' <summary>
    ''' Values go through ChangeDotToNothing before any arithmetic because the fields hold
    ''' N0-formatted text. Line total = price × quantity − discount, rounded away from zero, e.g.
    ''' 45.000 × 2 − 5.000 = 85.000.
    ''' </summary>
    Public Sub HitungAll()
        Dim xTotal As Double
        '=======UNTUK HITUNG TOTAL ITEM=======
        xTotal = 0
        xTotal = (ChangeDotToNothing(TxtHJualBarang.Text) * ChangeDotToNothing(TxtJlhBarang.Text)) - ChangeDotToNothing(TxtDiskonBarang.Text)
        xTotal = Math.Round(xTotal, 0, MidpointRounding.AwayFromZero)
        TxtTotalBarang.Text = Format(xTotal, "N0")
        '=======UNTUK HITUNG TOTAL BELANJA ITEM=======
        Dim stok, jasa, all As Double
        stok = 0
        ' Adds up column 5 (line totals) of every LJual row. The service part is TxtTotalBJ minus
        ' that sum, e.g. 200.000 − 85.000 = 115.000.
        For i As Integer = 0 To LJual.Items.Count - 1
            stok += ChangeDotToNothing(LJual.Items(i).SubItems(5).Text)
        Next
        TxtSTBarang.Text = Format(stok, "N0")
        jasa = ChangeDotToNothing(TxtTotalBJ.Text) - stok
        TxtSTJasa.Text = Format(jasa, "N0")
        '=======UNTUK HITUNG TOTAL BELANJA SERVICE BELI ITEM=======
        xTotal = 0
        ' Remaining balance = TxtTBJ − TxtDP − TxtBayar, e.g. 300.000 − 100.000 − 50.000 =
        ' 150.000.
        TxtTSisa.Text = Format(ChangeDotToNothing(TxtTBJ.Text) - ChangeDotToNothing(TxtDP.Text) - ChangeDotToNothing(TxtBayar.Text), "N0")

        '=======UNTUK HITUNG PEMBAYARAN=======
        all = 0
        ' Adds up column 1, the amount, of every payment row in LCB.
        For j As Integer = 0 To LCB.Items.Count - 1
            all += ChangeDotToNothing(LCB.Items(j).SubItems(1).Text)
        Next
        TxtTotal.Text = Format(all, "N0")
    End Sub

    ''' <summary>
    ''' Enter moves focus to the discount field. Every key other than a digit or backspace, Enter
    ''' included, has its character replaced so it is not typed.
    ''' </summary>
    Private Sub TxtJlhBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlhBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtDiskonBarang.Focus()
        End If
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = vbBack) Then
            e.KeyChar = vbNullString
        End If
    End Sub

    ''' <summary>
    ''' An empty field becomes "0" without a stock check. Otherwise the sisa of the purchase row
    ''' named by TxtUrut is read; if the quantity exceeds it, a warning is shown, the quantity is
    ''' reset to 0 and focus returns to the field.
    ''' </summary>
    Private Sub TxtJlhBarang_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlhBarang.Leave
        If TxtJlhBarang.Text.Trim.Length = 0 Then
            TxtJlhBarang.Text = "0"
            Exit Sub
        End If
        OpenConn()
        SQL = "Select sisa from purchase_details where urut = '" & TxtUrut.Text.Replace("'", "''") & "'"
        Using RP As SqlDataReader = Open(SQL, False)
            If RP.Read Then
                If ChangeDotToNothing(TxtJlhBarang.Text) > RP.Item("sisa") Then
                    MessageBox.Show("Stock barang tidak mencukupi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtJlhBarang.Text = "0"
                    TxtJlhBarang.Focus()
                End If
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Keeps the line total and sums current on each edit.
    ''' </summary>
    Private Sub TxtJlhBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtJlhBarang.TextChanged
        HitungAll()
    End Sub

    ''' <summary>
    ''' Enter moves focus to the warranty combo; the same digit-and-backspace filter as the quantity
    ''' field applies.
    ''' </summary>
    Private Sub TxtDiskonBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDiskonBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbGaransi.Focus()
        End If
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = vbBack) Then
            e.KeyChar = vbNullString
        End If
    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure: permission through Grant_Oto, then item,
    ''' code, price, a nonzero quantity, discount and warranty. A final check requires the item sum
    ''' plus this line to stay within TxtTotalBJ, e.g. 150.000 + 60.000 = 210.000 &gt; 200.000 is
    ''' refused.
    ''' </summary>
    Private Sub ASK1()
        Dim AA As String
        Dim LvJual As ListViewItem
        If Grant_Oto("TAMBAH DATA SERVICE JAM BARANG", True) = False Then Exit Sub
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
        If TxtHJualBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga jual harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHJualBarang.Focus()
            Exit Sub
        End If
        If TxtJlhBarang.Text.Trim.Length = 0 Or Val(TxtJlhBarang.Text) = 0.0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJlhBarang.Focus()
            Exit Sub
        End If
        If TxtDiskonBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Diskon nominal harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtDiskonBarang.Focus()
            Exit Sub
        End If
        If CmbGaransi.SelectedIndex = -1 Then
            MessageBox.Show("Garansi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbGaransi.Focus()
            Exit Sub
        End If
        If ChangeDotToNothing(TxtSTBarang.Text) + ChangeDotToNothing(TxtTotalBarang.Text) > ChangeDotToNothing(TxtTotalBJ.Text) Then
            MessageBox.Show("Total barang tidak boleh lebih dari total service!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        OpenConn()
        '=======PENGECEKAN KODE SO|KODE JENIS|KODE MERK|KODE KATEGORI|KODE BARANG|KODE LOKASI|KODE SUPPLIER ADA DIDALAM LISTVIEW=======
        For i As Integer = 0 To LJual.Items.Count - 1
            xSplit = TxtNamaBarang.Text.Split("|")
            xSplit2 = LJual.Items(i).Text.Split("|")
            xSplit3 = GetGalo2(TxtUrut.Text).Split("|")
            xSplit4 = GetGalo2(LJual.Items(i).SubItems(6).Text).Split("|")
            If (xSplit(0).Trim = xSplit2(0).Trim) And (xSplit(1).Trim = xSplit2(1).Trim) And (xSplit(2).Trim = xSplit2(2).Trim) And (xSplit(3).Trim = xSplit2(3).Trim) And (xSplit(4).Trim = xSplit2(4).Trim) And (xSplit3(5).Trim = xSplit4(5).Trim) And (xSplit(6).Trim = xSplit2(6).Trim) Then
                MessageBox.Show("Kode barang sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtKodeBarang.Focus()
                CloseConn()
                Exit Sub
            End If
        Next
        Dim SplitG As String()
        Dim jual As Boolean
        SplitG = GetGalo2(TxtUrut.Text).Split("|")
        jual = False
        ' Price minus discount must be at least 30000, e.g. 35.000 − 6.000 = 29.000 is rejected.
        If FormatHitung(TxtHJualBarang.Text) - FormatHitung(TxtDiskonBarang.Text) < 30000 Then
            MessageBox.Show("Harga jual setelah diskon tidak boleh kurang dari Rp 30.000!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CloseConn()
            Exit Sub
        End If
        xSplit = TxtNamaBarang.Text.Split("|")
        ' kode_modal comes from SplitG(5) rather than from TxtNamaBarang, whose field 5 holds only
        ' the "XXX" placeholder.
        SQL = "select harga_beli from barang where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "kode_stock_owner = '" & xSplit(0).Trim.Replace("'", "''") & "' and kode_jenis = '" & xSplit(1).Trim.Replace("'", "''") & "' and "
        SQL &= "kode_merk = '" & xSplit(2).Trim.Replace("'", "''") & "' and kode_kategori = '" & xSplit(3).Trim.Replace("'", "''") & "' and "
        SQL &= "kode_barang = '" & xSplit(4).Trim.Replace("'", "''") & "' and kode_modal = '" & SplitG(5).Trim.Replace("'", "''") & "' and "
        SQL &= "kode_supplier = '" & xSplit(6).Trim.Replace("'", "''") & "'"
        Using RdJual As SqlDataReader = Open(SQL, False)
            If RdJual.Read Then
                If FormatHitung(TxtHJualBarang.Text) < RdJual.Item("harga_beli") Then
                    MessageBox.Show("Harga yang anda input di bawah modal!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    jual = True
                End If
            End If
        End Using
        ' A price below harga_beli only warns at first; the line is added only if the second
        ' Grant_Oto permission succeeds.
        If jual = True Then
            If Grant_Oto("JUAL DIBAWAH HARGA MODAL", True) = False Then Exit Sub
        End If
        CloseConn()
        '=======MASUKAN DATA BARANG =======
        LvJual = LJual.Items.Add(TxtNamaBarang.Text)
        LvJual.SubItems.Add(TxtKodeBarang.Text.Trim.ToUpper)
        LvJual.SubItems.Add(Format(ChangeDotToNothing(TxtHJualBarang.Text), "N0"))
        LvJual.SubItems.Add(Format(ChangeDotToNothing(TxtJlhBarang.Text), "N0"))
        LvJual.SubItems.Add(Format(ChangeDotToNothing(TxtDiskonBarang.Text), "N0"))
        LvJual.SubItems.Add(TxtTotalBarang.Text)
        LvJual.SubItems.Add(TxtUrut.Text)
        LvJual.SubItems.Add("B")
        LvJual.SubItems.Add(CmbGaransi.Text)
        LvJual.SubItems.Add(Format(TglGaransi.Value, "yyyy-MM-dd"))
        ' Recomputes before the fields are cleared so that TxtSTBarang includes the new row. The
        ' clears below then fire TextChanged, which recomputes again with zero inputs.
        HitungAll()
        TxtKodeBarang.Text = ""
        TxtNamaBarang.Text = ""
        TxtStockBarang.Text = "0"
        TxtScanBarang.Text = ""
        TxtHJualBarang.Text = "0"
        TxtJlhBarang.Text = "0"
        TxtDiskonBarang.Text = "0"
        TxtTotalBarang.Text = "0"
        TxtUrut.Text = ""
        CmbGaransi.SelectedIndex = -1
        TglGaransi.Value = Now.Date
        '======= TANYAKAN JIKA KONSUMEN INGIN BELANJA LAGI =======
        AA = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If AA = vbYes Then
            '======= JIKA YA KEMBALI KE PEMILIHAN BARANG =======
            TxtKodeBarang.Focus()
        Else
            '======= JIKA TIDAK MASUK KEPEMBAYARAN=======
            TabControl1.SelectedTab = TabPage2
            CmbGCB.Focus()
        End If
    End Sub
    Private Sub TxtDiskonBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDiskonBarang.TextChanged
        HitungAll()
    End Sub

    Private Sub LBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang.DoubleClick
        Dim Str As String

        ' Builds the pipe string with "XXX" in field 5 and quantity, price and no_faktur in fields
        ' 7–9. TxtNamaBarang keeps the whole string, and ASK1 later splits it by position.
        Str = LBarang.FocusedItem.Text & "|" & LBarang.FocusedItem.SubItems(1).Text & "|" & LBarang.FocusedItem.SubItems(2).Text & "|" & LBarang.FocusedItem.SubItems(3).Text & "|" & LBarang.FocusedItem.SubItems(4).Text & "|XXX|" & LBarang.FocusedItem.SubItems(6).Text & "|" & LBarang.FocusedItem.SubItems(7).Text & "|" & LBarang.FocusedItem.SubItems(8).Text & "|" & LBarang.FocusedItem.SubItems(9).Text
        xSplit = Str.Trim.Split("|")
        TxtNamaBarang.Text = Str
        TxtStockBarang.Text = xSplit(7).Trim
        TxtHJualBarang.Text = ChangeDotToNothing(xSplit(8).Trim)
        TxtUrut.Text = LBarang.FocusedItem.SubItems(10).Text
        ' Setting the code fires TextChanged, which shows and refills LBarang. The list is
        ' therefore hidden at the end of this method, after that has happened.
        TxtKodeBarang.Text = LBarang.FocusedItem.SubItems(4).Text
        ' Only jenis "TALI JAM" makes the price editable; every other item keeps the looked-up
        ' price read-only, and focus goes to the quantity field.
        If xSplit(1).Trim.ToUpper = "TALI JAM" Then
            TxtHJualBarang.ReadOnly = False
            TxtHJualBarang.Focus()
        Else
            TxtHJualBarang.ReadOnly = True
            TxtJlhBarang.Focus()
        End If
        LBarang.Visible = False
    End Sub

    Private Sub LBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang.KeyDown
        ' Enter reuses the double-click handler, so the keyboard and the mouse pick an item the
        ' same way.
        If e.KeyCode = Keys.Enter Then LBarang_DoubleClick(LBarang, e)
    End Sub
    Private Sub CmbGaransi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGaransi.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the warranty combo is the trigger that submits the item line.
            ASK1()
        End If
    End Sub

    Private Sub CmbGaransi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGaransi.SelectedIndexChanged
        ' Warranty end = server date plus the leading number of the combo text in months, e.g.
        ' "12..." gives 12 months. Text with no leading number gives 0 months, which is today.
        Dim TglServer As DateTime = GetServerDate()
        TglGaransi.Value = TglServer.AddMonths(CInt(Val(CmbGaransi.Text)))
    End Sub
    Private Sub CmbHilang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbHilang.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Call Me.Close()
    End Sub

    Private Sub ChkSelesai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkSelesai.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkAmbil.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Rows whose column 7 is "L" cannot be edited. Otherwise the payment method is matched to
    ''' column 5 and the bank to the first pipe field against the row text, the amounts are copied
    ''' back, and the row is removed so the totals drop it.
    ''' </summary>
    Private Sub LCB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCB.DoubleClick
        If LCB.Items.Count = 0 Then Exit Sub
        If LCB.FocusedItem.SubItems(7).Text = "L" Then Exit Sub
        '=======UNTUK MEMILIH CARA BAYAR=======
        For i As Integer = 0 To CmbGCB.Items.Count - 1
            If CmbGCB.Items(i).ToString.ToUpper = LCB.FocusedItem.SubItems(5).Text.ToUpper Then
                CmbGCB.SelectedIndex = i
                Exit For
            End If
        Next
        '=======UNTUK MEMILIH BANK CARA BAYAR=======
        For j As Integer = 0 To CmbCB.Items.Count - 1
            xSplit = CmbCB.Items(j).ToString.Split("|")
            If xSplit(0).Trim.ToUpper = LCB.FocusedItem.Text.ToUpper Then
                CmbCB.SelectedIndex = j
                Exit For
            End If
        Next
        TxtCBJlh.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(1).Text)
        TxtCharge.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(2).Text)
        TxtNoTrace.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(6).Text)
        LCB.FocusedItem.Remove()
        CmbCB.Focus()
        HitungAll()
    End Sub

    Private Sub TxtNoTrace_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoTrace.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtCBJlh.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The first option clears TxtPenerima and locks it; any other option makes it editable.
    ''' </summary>
    Private Sub CmbHilang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbHilang.SelectedIndexChanged
        If CmbHilang.SelectedIndex = 0 Then
            TxtPenerima.ReadOnly = True
            TxtPenerima.Text = ""
        Else
            TxtPenerima.ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' Moves the row back into the fields and removes it from the list, so resubmitting it through
    ''' ASK1 does not hit the duplicate check. TxtScanBarang also receives the urut value.
    ''' </summary>
    Private Sub LJual_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LJual.DoubleClick
        If LJual.Items.Count = 0 Then Exit Sub
        TxtNamaBarang.Text = LJual.FocusedItem.Text
        TxtKodeBarang.Text = LJual.FocusedItem.SubItems(1).Text
        TxtHJualBarang.Text = LJual.FocusedItem.SubItems(2).Text
        TxtJlhBarang.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(3).Text)
        TxtDiskonBarang.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(4).Text)
        TxtTotalBarang.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(5).Text)
        TxtUrut.Text = LJual.FocusedItem.SubItems(6).Text
        TxtScanBarang.Text = LJual.FocusedItem.SubItems(6).Text
        CmbGaransi.Text = LJual.FocusedItem.SubItems(8).Text
        ' Column 9 text is converted implicitly to a date; it was written as yyyy-MM-dd.
        TglGaransi.Value = LJual.FocusedItem.SubItems(9).Text
        LJual.FocusedItem.Remove()
        ' Setting the code above has re-shown LBarang through TextChanged, so it is hidden again
        ' here.
        LBarang.Visible = False
        TxtKodeBarang.Focus()
        HitungAll()
    End Sub

    Private Sub BtnFinal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFinal.Click
        ' Toggles LvFinal: IsiListview fills it when it is shown, and it is emptied when it is
        ' hidden.
        If LvFinal.Visible = False Then
            LvFinal.Visible = True
            IsiListview()
        Else
            LvFinal.Visible = False
            LvFinal.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the quantity field; the same digit-and-backspace filter applies.
    ''' </summary>
    Private Sub TxtHJualBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJualBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtJlhBarang.Focus()
        End If
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = vbBack) Then
            e.KeyChar = vbNullString
        End If
    End Sub

    Private Sub TxtHJualBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtHJualBarang.TextChanged
        HitungAll()
    End Sub

    ''' <summary>
    ''' Scales down to fit within maxDimensi while keeping the aspect ratio, e.g. 4000×3000 with max
    ''' 1000 gives ratio 0.25 and 1000×750. Smaller images keep their size but are still redrawn
    ''' into a new 24bpp bitmap at 96 dpi, which the caller must dispose.
    ''' </summary>
    Private Function ResizeGambar(ByVal src As Image, ByVal maxDimensi As Integer) As Bitmap
        Dim w As Integer = src.Width
        Dim h As Integer = src.Height
        ' meresize jika perlu
        If w > maxDimensi OrElse h > maxDimensi Then
            Dim ratio As Double = Math.Min(CDbl(maxDimensi) / w, CDbl(maxDimensi) / h)
            w = Math.Round(src.Width * ratio)
            h = Math.Round(src.Height * ratio)
        End If
        ' baru Bitmap (kosong berukuran w x h)
        Dim dst As New Bitmap(w, h, PixelFormat.Format24bppRgb)
        dst.SetResolution(96, 96)
        Using g As Graphics = Graphics.FromImage(dst)
            g.CompositingQuality = CompositingQuality.HighQuality
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.SmoothingMode = SmoothingMode.HighQuality
            g.PixelOffsetMode = PixelOffsetMode.HighQuality
            ' lalu menggambarkan pencintraan yang diresize ke Bitmap
            g.DrawImage(src, New Rectangle(0, 0, w, h))
        End Using
        Return dst
    End Function
    ''' <summary>
    ''' Returns the first installed encoder whose MIME type is image/jpeg, or Nothing if there is
    ''' none.
    ''' </summary>
    Private Function GetJpegEncoder() As ImageCodecInfo
        Dim x As Integer
        Dim Encoders() As ImageCodecInfo
        Encoders = ImageCodecInfo.GetImageEncoders()

        For x = 0 To Encoders.Length - 1
            If Encoders(x).MimeType = "image/jpeg" Then
                Return Encoders(x)
            End If
        Next
        Return Nothing
    End Function

End Class
