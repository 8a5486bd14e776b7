' Handles data entry on the Penjualan_Inden form: prefix lookups for customers and items,
' Enter-key movement between fields, keystroke filtering, and recalculation of line and invoice
' totals. Typing a customer code or name queries the customers table into the LCustomer list.
' Picking a row there writes the code back to TxtKdCust and then calls TxtKdCust_Leave. Typing an
' item code fills LBarang from barang joined to purchase_details, and picking a row copies stock,
' price, purchase invoice and sequence into the entry boxes. Each lookup opens the connection with
' OpenConn, builds the query in the shared SQL string, fills rows through the shared Lv item and
' ends with CloseConn, while HitungAll re-derives all totals whenever a discount box changes.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class Penjualan_Inden
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every keystroke. An empty code hides the suggestion list; otherwise it lists up to
    ''' 40 customers of the current company whose code starts with the typed text and whose
    ''' blacklist column is 'T', ordered by code, with single quotes doubled before they go into the
    ''' LIKE pattern.
    ''' </summary>
    Private Sub TxtKdCust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdCust.TextChanged
        If TxtKdCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True
        OpenConn()
        LCustomer.Items.Clear()
        Dim RS As SqlDataReader

        SQL = "select top 40 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and kode_customer like '" & Replace(TxtKdCust.Text, "'", "''") & "%' and blacklist = 'T' order by kode_customer"
        RS = Open(SQL, False)

        Using RS
            Do While RS.Read
                ' Row layout: the item text is kode_kategori and subitem 1 is the customer code,
                ' which LCustomer_DoubleClick reads back; the rest are name, address, phone,
                ' receivable account, city and birth date as yyyy-MM-dd.
                Lv = LCustomer.Items.Add(RS!kode_kategori)
                Lv.SubItems.Add(RS!kode_customer)
                Lv.SubItems.Add(RS!nama)
                Lv.SubItems.Add(RS!Alamat)
                Lv.SubItems.Add(RS!HP)
                Lv.SubItems.Add(RS!kode_account_piutang)
                Lv.SubItems.Add(RS!kota)
                Lv.SubItems.Add(Format(RS!tgl_lahir, "yyyy-MM-dd"))
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Enter moves through the header in order: transaction type, then customer type, then customer
    ''' name.
    ''' </summary>
    Private Sub CmbJTrans_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJTrans.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJCust.Focus()
        End If
    End Sub

    Private Sub CmbJCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJCust.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNamaCust.Focus()
        End If
    End Sub

    Private Sub TxtNamaCust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaCust.KeyDown
        ' Down arrow moves focus into the suggestion list so a row can be chosen with the
        ' keyboard.
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtNamaCust_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaCust.KeyPress
        ' Enter without picking a suggestion sets up a "UMUM" customer. CmbJCust must be set first
        ' because GetKodeCustomer receives its first character ("U"); the account comes from
        ' KCustomerUmum.
        If e.KeyChar = Chr(13) Then
            CmbJCust.Text = "UMUM"
            TxtKdCust.Text = GetKodeCustomer(Strings.Left(CmbJCust.Text, 1))
            TxtAcc.Text = KCustomerUmum
            TxtAlamat.Focus()
            ' Assigning TxtKdCust.Text above fires TxtKdCust_TextChanged, which shows and refills
            ' the list, so the list has to be hidden after that assignment.
            LCustomer.Visible = False
        End If
        ' An apostrophe keystroke is replaced so it never reaches the box.
        If e.KeyChar = Chr(39) Then e.KeyChar = CChar("")
    End Sub

    Private Sub TxtNamaCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaCust.Leave
        ' A whitespace-only name is cleared and the list hidden; TxtKdCust_Leave is called whether
        ' or not the name is blank.
        If TxtNamaCust.Text.Trim.Length = 0 Then
            TxtNamaCust.Text = ""
            LCustomer.Visible = False
        End If
        TxtKdCust_Leave(TxtNamaCust, e)
    End Sub

    Private Sub TxtNamaCust_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNamaCust.TextChanged
        ' Sets the shared point x and moves LCustomer to 117,82 before each name search, because
        ' the same list control also serves the code search.
        x.X = 117
        x.Y = 82
        LCustomer.Location = x
        If TxtNamaCust.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True
        OpenConn()
        LCustomer.Items.Clear()
        Dim RS As SqlDataReader

        ' Same query as the code search, but it matches the name prefix and sorts by name.
        SQL = "select top 40 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and nama like '" & Replace(TxtNamaCust.Text, "'", "''") & "%' and blacklist = 'T' order by nama"
        RS = Open(SQL, False)

        Using RS
            Do While RS.Read
                Lv = LCustomer.Items.Add(RS!kode_kategori)
                Lv.SubItems.Add(RS!kode_customer)
                Lv.SubItems.Add(RS!nama)
                Lv.SubItems.Add(RS!Alamat)
                Lv.SubItems.Add(RS!HP)
                Lv.SubItems.Add(RS!kode_account_piutang)
                Lv.SubItems.Add(RS!kota)
                Lv.SubItems.Add(Format(RS!tgl_lahir, "yyyy-MM-dd"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub LCustomer_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LCustomer.DoubleClick
        Dim kode As String
        If LCustomer.FocusedItem Is Nothing Then Exit Sub
        ' Subitem 1 holds kode_customer.
        kode = LCustomer.FocusedItem.SubItems(1).Text
        ' Setting the code fires TxtKdCust_TextChanged, which shows the list again; the next line
        ' hides it before TxtKdCust_Leave runs with the list as sender.
        TxtKdCust.Text = kode
        LCustomer.Visible = False
        TxtKdCust_Leave(LCustomer, e)
    End Sub

    Private Sub LCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LCustomer.KeyDown
        ' Enter in the list takes the double-click path, passing the KeyEventArgs as plain
        ' EventArgs.
        If e.KeyCode = Keys.Enter Then LCustomer_DoubleClick(LCustomer, e)
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        ' Kosong runs first, then the cursor returns to the customer name for a new entry.
        Call Kosong()
        TxtNamaCust.Focus()
    End Sub

    Private Sub CmbJTrans_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJTrans.SelectedIndexChanged
        OpenConn()
        ' The invoice number is yyyyMM of the invoice date plus "JI" plus the value from
        ' Get_Last_Number, looked up among this company's penjualan_inden rows. A date in year
        ' YYYY, month MM gives the prefix "YYYYMMJI", exactly 8 characters, which is why the
        ' filter compares Left(no_faktur,8).
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyyyMM") & "JI" & _
                General_Class.Get_Last_Number("penjualan_inden", "no_faktur", 4, _
                "Kode_perusahaan", KodePerusahaan, "And", _
                 "Left(no_faktur,8)", Format(TglFaktur.Value, "yyyyMM") & "JI")
        CloseConn()
        ' Transaction type index 0 disables the due-term combo; every other index enables it.
        If CmbJTrans.SelectedIndex = 0 Then
            CmbJT.Enabled = False
        Else
            CmbJT.Enabled = True
        End If
    End Sub

    Private Sub CmbJCust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbJCust.Leave
        ' Nothing happens until a customer type is selected. When Kecuali is True, the customer
        ' fields are cleared, the due term goes back to its first entry and focus returns to the
        ' name box.
        If CmbJCust.SelectedIndex = -1 Then Exit Sub
        If Kecuali = True Then
            TxtKdCust.Text = ""
            TxtNamaCust.Text = ""
            CmbJT.SelectedIndex = 0
            TxtNamaCust.Focus()
            LCustomer.Visible = False
        End If
    End Sub

    Private Sub CmbJT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJT.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdBarang.Focus()
    End Sub

    Private Sub CmbJT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJT.SelectedIndexChanged
        ' Val reads only the leading number of the term text, so a term such as "30 Hari" sets the
        ' due date 30 days after the invoice date. Text with no leading number gives 0, so the due
        ' date then equals the invoice date.
        TglJT.Value = TglFaktur.Value.AddDays(Val(CmbJT.Text))
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub TxtKdBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBarang.KeyDown
        If e.KeyCode = Keys.Down Then LBarang.Focus()
    End Sub

    Private Sub TxtKdBarang_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            ' On Enter, an empty code sends focus to the price box. TxtKdBarang_Leave is still
            ' called and the list hidden in both cases.
            If TxtKdBarang.Text.Trim.Length = 0 Then TxtHJual.Focus()
            TxtKdBarang_Leave(TxtKdBarang, e)
            LBarang.Visible = False
        End If
        If e.KeyChar = Chr(39) Then e.KeyChar = CChar("")
    End Sub

    Private Sub TxtKdBarang_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdBarang.Leave
    End Sub

    Private Sub TxtKdBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdBarang.TextChanged
        ' Item search returns up to 50 rows. It joins barang to purchase_details on company, stock
        ' owner, type, brand, category, item code, kode_modal and supplier, and keeps this
        ' company, the stock owner in xKodeSO, active items (aktif = 'Y') and codes starting with
        ' the typed text.
        If TxtKdBarang.Text.Trim.Length = 0 Then
            LBarang.Visible = False
            Exit Sub
        End If
        LBarang.Visible = True
        OpenConn()
        LBarang.Items.Clear()
        Dim RS As SqlDataReader

        SQL = "select top 50 a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier,"
        ' isnull turns a missing b.no_faktur into an empty string, so the list column never
        ' receives DBNull.
        SQL = SQL & "a.stock,a.harga_jual,b.harga_jual as HJ,isnull(b.no_faktur,'') as no_faktur,b.sisa,b.urut "
        SQL = SQL & "from barang as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_stock_owner = b.kode_stock_owner and "
        SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
        SQL = SQL & "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and "
        SQL = SQL & "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "

        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & xKodeSO & "' and "
        SQL = SQL & "a.kode_barang like '" & Replace(TxtKdBarang.Text, "'", "''") & "%' and a.aktif = 'Y' "
        SQL = SQL & "order by a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier"

        RS = Open(SQL, False)
        Using RS
            Do While RS.Read
                Lv = LBarang.Items.Add(RS!kode_stock_owner)
                Lv.SubItems.Add(RS!kode_jenis)
                Lv.SubItems.Add(RS!kode_merk)
                Lv.SubItems.Add(RS!kode_kategori)
                Lv.SubItems.Add(RS!kode_barang)
                ' Column 5 gets the literal "X" rather than kode_modal, although the query fetches
                ' it. Column 7 holds the remaining quantity b.sisa.
                Lv.SubItems.Add("X")
                Lv.SubItems.Add(RS!kode_supplier)
                Lv.SubItems.Add(Format(RS!sisa, "N0"))

                ' The shown price prefers the purchase detail's harga_jual (aliased HJ) and uses
                ' the item's own harga_jual when HJ is DBNull.
                If IsDBNull(RS!hj) Then
                    Lv.SubItems.Add(Format(RS!harga_jual, "N0"))
                Else
                    Lv.SubItems.Add(Format(RS!HJ, "N0"))
                End If
                Lv.SubItems.Add(RS!no_faktur)
                Lv.SubItems.Add(RS!urut)
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtNamaBarang_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdBarang.Focus()
        End If
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            TxtKdBarang.Focus()
        End If
    End Sub

    Private Sub LBarang_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBarang.DoubleClick
        Dim nama_barang, kunci As String

        If LBarang.FocusedItem Is Nothing Then Exit Sub
        ' Joins columns 0–9 with "|", putting "XXX" in place of column 5, and displays the result
        ' as the item name. After the split, index 7 is the remaining quantity, 8 the price and 9
        ' the purchase invoice.
        nama_barang = LBarang.FocusedItem.Text & "|" & LBarang.FocusedItem.SubItems(1).Text & "|" & _
                LBarang.FocusedItem.SubItems(2).Text & "|" & LBarang.FocusedItem.SubItems(3).Text & "|" & _
                LBarang.FocusedItem.SubItems(4).Text & "|XXX|" & LBarang.FocusedItem.SubItems(6).Text & "|" & _
                LBarang.FocusedItem.SubItems(7).Text & "|" & LBarang.FocusedItem.SubItems(8).Text & "|" & _
                LBarang.FocusedItem.SubItems(9).Text

        kunci = nama_barang.Trim
        xSplit = kunci.Split(CChar("|"))

        TxtNamaBarang.Text = nama_barang
        TxtStock.Text = xSplit(7).Trim
        ' The list showed the price with "N0" group separators; it passes through
        ' ChangeDotToNothing before going into the price box.
        TxtHJual.Text = ChangeDotToNothing(xSplit(8).Trim)
        TxtNFBeli.Text = xSplit(9).Trim
        ' The sequence comes directly from column 10, which is not part of the joined string.
        TxtUrut.Text = LBarang.FocusedItem.SubItems(10).Text
        TxtKdBarang.Text = LBarang.FocusedItem.SubItems(4).Text
        TxtHJual.Focus()
        LBarang.Visible = False
    End Sub

    Private Sub LBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang.KeyDown
        If e.KeyCode = Keys.Enter Then LBarang_DoubleClick(LBarang, e)
    End Sub

    Private Sub TxtHJual_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJual.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtJlh.Focus()
        End If
        ' Only digits 0–9 and backspace get through. Enter is tested first, so it moves focus and
        ' is then replaced like any other key that isn't allowed.
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8)) Then e.KeyChar = CChar("")
    End Sub

    Private Sub TxtJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlh.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbSales.Focus()
        End If
        ' Same digit-only filter for the quantity box, whose Enter moves on to the salesperson.
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8)) Then e.KeyChar = CChar("")
    End Sub

#Region "Hitung"

    Private Sub TxtDisc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc1.KeyPress
        ' Enter goes to the next discount box if it is visible and otherwise to ChkDisc, so hidden
        ' discount levels are skipped.
        If e.KeyChar = Chr(13) Then
            If TxtDisc2.Visible = True Then
                TxtDisc2.Focus()
            Else
                ChkDisc.Focus()
            End If
        End If
        ' Discount boxes also accept "." besides digits and backspace.
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8) Or e.KeyChar = CChar(".")) Then e.KeyChar = CChar("")
    End Sub
    Private Sub TxtDisc1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc1.Leave
        ' An emptied discount box becomes "0" on leaving, and that text change runs HitungAll
        ' again.
        If TxtDisc1.Text.Trim.Length = 0 Then TxtDisc1.Text = "0"
    End Sub

    Private Sub TxtDisc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDisc1.TextChanged
        ' Every edit to a discount percentage recalculates all totals at once.
        HitungAll()
    End Sub

    Private Sub TxtDisc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc2.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtDisc3.Visible = True Then
                TxtDisc3.Focus()
            Else
                ChkDisc.Focus()
            End If
        End If
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8) Or e.KeyChar = CChar(".")) Then e.KeyChar = CChar("")
    End Sub
    Private Sub TxtDisc2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc2.Leave
        If TxtDisc2.Text.Trim.Length = 0 Then TxtDisc2.Text = "0"
    End Sub
    Private Sub TxtDisc2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDisc2.TextChanged
        HitungAll()
    End Sub

    Private Sub TxtDisc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc3.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtDisc4.Visible = True Then
                TxtDisc4.Focus()
            Else
                ChkDisc.Focus()
            End If
        End If
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8) Or e.KeyChar = CChar(".")) Then e.KeyChar = CChar("")
    End Sub
    Private Sub TxtDisc3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc3.Leave
        If TxtDisc3.Text.Trim.Length = 0 Then TxtDisc3.Text = "0"
    End Sub
    Private Sub TxtDisc3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDisc3.TextChanged
        HitungAll()
    End Sub

    Private Sub TxtDisc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc4.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkDisc.Focus()
        End If
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8) Or e.KeyChar = CChar(".")) Then e.KeyChar = CChar("")
    End Sub
    Private Sub TxtDisc4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc4.Leave
        If TxtDisc4.Text.Trim.Length = 0 Then TxtDisc4.Text = "0"
    End Sub
    Private Sub TxtDisc4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDisc4.TextChanged
        HitungAll()
    End Sub

    ''' <summary>
    ''' Derives the current line total and the invoice totals from the entry boxes and from the rows
    ''' already in LJual and LCB, writing each result back as text.
    ''' </summary>
    Public Sub HitungAll()
        Dim detail, a, b, c, d, Dsc As Double
        Dim DDs As Integer
        Dim total_detail, Dhp As Double

        detail = 0 : a = 0 : b = 0 : c = 0 : d = 0
        TxtTotal.Text = Format(Val(TxtHJual.Text) * ChangeDotToNothing(TxtJlh.Text), "N0")
        detail = ChangeDotToNothing(TxtHJual.Text) * ChangeDotToNothing(TxtJlh.Text)
        ' Discounts cascade: each percentage applies to what the previous one left and is rounded
        ' to 2 decimals. Example: 100,000 × 2 = 200,000; disc1 10% gives 20,000, leaving 180,000;
        ' disc2 5% gives 9,000, leaving 171,000; disc3 and disc4 at 0 leave it unchanged.
        a = (ChangeDotToNothing(detail) / 100) * ChangeDotToComma(TxtDisc1.Text)
        a = Round(a, 2)
        TxtDisc11.Text = Format(a, "N0")
        detail = detail - a
        b = (ChangeDotToNothing(detail) / 100) * ChangeDotToComma(TxtDisc2.Text)
        b = Round(b, 2)
        TxtDisc22.Text = Format(b, "N0")
        detail = detail - b
        c = (ChangeDotToNothing(detail) / 100) * ChangeDotToComma(TxtDisc3.Text)
        c = Round(c, 2)
        TxtDisc33.Text = Format(c, "N0")
        detail = detail - c
        d = (ChangeDotToNothing(detail) / 100) * ChangeDotToComma(TxtDisc4.Text)
        d = Round(d, 2)
        TxtDisc44.Text = Format(d, "N0")
        detail = detail - d

        Dsc = 0
        ' The nominal discount counts only when ChkDisc is ticked, and a blank box counts as 0.
        If ChkDisc.Checked = True Then
            If TxtDiscN.Text.Trim.Length = 0 Then
                Dsc = 0
            Else
                Dsc = TxtDiscN.Text
            End If
        End If

        ' The limit check reads TxtDiscN even when ChkDisc is unticked. Above xBatasDiskon it
        ' shows a warning, resets the box to "0" and drops the nominal discount.
        If ChangeDotToNothing(TxtDiscN.Text) > xBatasDiskon Then
            MessageBox.Show("Diskon tidak boleh lebih dari Rp." & _
                            Format(xBatasDiskon, "N0") & "!", "Perhatian", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtDiscN.Text = "0"
            Dsc = 0
        End If

        detail = detail - Dsc
        ' Rounds the line to a whole amount with midpoints going away from zero (170,999.5 becomes
        ' 171,000). The result replaces what TxtTotal was given at the top.
        detail = Math.Round(detail, 0, MidpointRounding.AwayFromZero)
        TxtTotal.Text = Format(detail, "N0")

        'hitung subtotal
        DDs = 0 : total_detail = 0
        ' Sums the rows already in LJual: column 3 quantities, rounded as they accumulate into an
        ' Integer, and column 4 amounts.
        For A1 = 0 To LJual.Items.Count - 1
            DDs = Math.Round(DDs + ChangeDotToNothing(LJual.Items(A1).SubItems(3).Text))
            total_detail = total_detail + ChangeDotToNothing(LJual.Items(A1).SubItems(4).Text)
        Next

        TxtSubJumlah.Text = Format(DDs, "N0")
        TxtSubTotal.Text = Format(total_detail, "N0")

        ' Val of a blank percentage is 0, so TxtHDiskon shows 0 and the percentage subtraction is
        ' skipped.
        TxtHDiskon.Text = Format(total_detail * Val(TxtPDiskon.Text) / 100, "N0")
        If TxtPDiskon.Text.Trim.Length <> 0 Then
            total_detail = total_detail - (total_detail * Val(TxtPDiskon.Text) / 100)
        End If

        If TxtNominal.Text.Trim.Length <> 0 Then
            total_detail = total_detail - ChangeDotToNothing(TxtNominal.Text)
        End If

        ' PPN is 11% of the subtotal after both header discounts. Example: 1,000,000 less 5% gives
        ' 950,000; less a nominal 50,000 gives 900,000; PPN is 99,000 and the grand total 999,000.
        If ChkPPn.Checked = True Then
            ' Math.Round with no mode rounds midpoints to even, unlike the away-from-zero rounding
            ' of the line total.
            TxtPPn.Text = Format(Math.Round(total_detail * 0.11), "N0")
        Else
            TxtPPn.Text = "0"
        End If

        TxtGrandTotal.Text = Format(total_detail + ChangeDotToNothing(TxtPPn.Text), "N0")


        Dhp = 0
        ' Dhp is the sum of column 1 across all LCB rows.
        For A1 = 0 To LCB.Items.Count - 1
            Dhp = Dhp + ChangeDotToNothing(LCB.Items(A1).SubItems(1).Text)
        Next

        ' The grand total minus the LCB sum goes in through implicit Double-to-String conversion,
        ' without "N0" grouping; 999,000 − 400,000 shows as "599000".
        TxtCBJlh.Text = total_detail + ChangeDotToNothing(TxtPPn.Text) - Dhp

    End Sub

#End Region

End Class
