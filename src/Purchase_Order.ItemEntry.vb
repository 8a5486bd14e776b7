' Runs the item-entry side of a purchase-order form: a supplier and items are picked through
' type-ahead lookups on the suppliers and barang tables, a price, quantity and up to four
' cascading percentage discounts are entered, and each line is appended to LvItems with running
' order totals and an 11% tax. Load places the lookup lists, hides unused discount tiers and calls
' Kosong, which resets everything to a new order with the next order number for the date. Typing
' in a code or name box refills a hidden ListView with matches, and Enter or a double-click copies
' the chosen row back into the boxes. HitungAll is the shared recalculation behind nearly every
' value change: it prices the line being entered and totals the rows already in LvItems. ASK
' checks the entry, rejects a repeated item, appends the row and clears the boxes for the next
' item. Each query sits between OpenConn and CloseConn and builds its text in the shared SQL
' variable.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Partial Public Class Purchase_Order
    Inherits System.Windows.Forms.Form

#Region "Process"
    ''' <summary>
    ''' Both lookup lists sit aside in the designer layout. They are moved here to lie just below
    ''' the boxes they suggest for, and stay hidden until typing shows them. Discount tiers past the
    ''' company's number of purchase tiers are hidden.
    ''' </summary>
    Private Sub Purchase_Order_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1.SetToolTip(TxtKdBarang, "Tekan F2 untuk masuk ke master barang")
        LvSupplier.Location = New Point(135, 75)
        LvBarang.Location = New Point(8, 61)

        ' Tier 1 has no check and always shows; with FlagDiskonBeli "3", tiers 2 and 3 show and
        ' tier 4 stays hidden, while a non-numeric flag gives Val 0 and leaves only tier 1.
        LblDisc2.Visible = Val(FlagDiskonBeli) >= 2 : TxtDisc2.Visible = LblDisc2.Visible : Label31.Visible = LblDisc2.Visible : TxtDisc22.Visible = LblDisc2.Visible
        LblDisc3.Visible = Val(FlagDiskonBeli) >= 3 : TxtDisc3.Visible = LblDisc3.Visible : Label32.Visible = LblDisc3.Visible : TxtDisc33.Visible = LblDisc3.Visible
        LblDisc4.Visible = Val(FlagDiskonBeli) >= 4 : TxtDisc4.Visible = LblDisc4.Visible : Label33.Visible = LblDisc4.Visible : TxtDisc44.Visible = LblDisc4.Visible

        ' HitungAll reads all four percentage boxes, which start blank, so the first three get
        ' their "0" without running it; the fourth then runs it on four numbers.
        RemoveHandler TxtDisc1.TextChanged, AddressOf TxtDisc1_TextChanged
        RemoveHandler TxtDisc2.TextChanged, AddressOf TxtDisc2_TextChanged
        RemoveHandler TxtDisc3.TextChanged, AddressOf TxtDisc3_TextChanged
        TxtDisc1.Text = "0" : TxtDisc2.Text = "0" : TxtDisc3.Text = "0"
        AddHandler TxtDisc1.TextChanged, AddressOf TxtDisc1_TextChanged
        AddHandler TxtDisc2.TextChanged, AddressOf TxtDisc2_TextChanged
        AddHandler TxtDisc3.TextChanged, AddressOf TxtDisc3_TextChanged
        TxtDisc4.Text = "0"

        Kosong()
        TglFaktur.Focus()
    End Sub

    ''' <summary>
    ''' Puts the form back into a blank new-order state with the next order number of the day.
    ''' </summary>
    Private Sub Kosong()
        LvSupplier.Visible = False
        LvBarang.Visible = False

        ' The date is reset first because the order number below is built from it.
        TglFaktur.Value = Now.Date
        TxtKdSupplier.Text = ""
        TxtNamaSupplier.Text = ""
        TxtAlamat.Text = ""
        TxtCP.Text = ""

        OpenConn()
        ' The prefix is six date digits plus "PO", eight characters, which is why the filter
        ' column passed is Left(no_faktur,8); the figure Get_Last_Number returns is appended after
        ' it.
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "PO" & General_Class.Get_Last_Number("purchase_order", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "PO")
        CloseConn()
        ' The rows go before the entry boxes are reset, so the HitungAll those resets fire totals
        ' an empty list.
        LvItems.Items.Clear()

        TxtKdBarang.Text = ""
        TxtSO.Text = ""
        TxtJenis.Text = ""
        TxtMerk.Text = ""
        TxtKat.Text = ""
        TxtKdModal.Text = ""
        TxtKdSup.Text = ""
        TxtStock.Text = "0"
        TxtHBeli.Text = "0"
        TxtHJual.Text = "0"
        TxtJlh.Text = "0"
        TxtTotal.Text = "0"
        TxtDisc1.Text = "0"
        TxtDisc11.Text = "0"
        TxtDisc2.Text = "0"
        TxtDisc22.Text = "0"
        TxtDisc3.Text = "0"
        TxtDisc33.Text = "0"
        TxtDisc4.Text = "0"
        TxtDisc44.Text = "0"
        TxtNominal.Text = "0"
        ChkPPn.Checked = True
        ' TextChanged fires only when a value really changes, so this call refreshes the totals
        ' even when every box already held "0".
        HitungAll()

        ' BtnSimpan_Click compares the caption with "&Simpan" to choose insert over update.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False
    End Sub

    Private Sub TglFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglFaktur.KeyPress
        ' Enter on the date moves on to the supplier code.
        If e.KeyChar = Chr(13) Then TxtKdSupplier.Focus()
    End Sub

    Private Sub TxtKdSupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdSupplier.KeyDown
        ' The Down arrow moves focus into the suggestion list, and TxtKdSupplier_Leave skips its
        ' lookup while that list is focused, so a partial code is not looked up on the way in.
        If e.KeyCode = Keys.Down Then LvSupplier.Focus()
    End Sub

    Private Sub TxtKdSupplier_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            ' With an empty code, focus moves to the name box and the lookup returns at once.
            If TxtKdSupplier.Text.Trim().Length = 0 Then TxtNamaSupplier.Focus()
            ' Enter does not move focus, so the Leave lookup is called directly here.
            TxtKdSupplier_Leave(TxtKdSupplier, e)
            LvSupplier.Visible = False
        End If
    End Sub

    Private Sub TxtKdSupplier_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdSupplier.Leave
        If TxtKdSupplier.Text.Trim().Length = 0 Then Exit Sub
        ' While the user is moving through the list, the lookup is left to LvSupplier_DoubleClick.
        If LvSupplier.Focused = True Then Exit Sub

        Call OpenConn()
        ' Single quotes are doubled so that a code containing one stays inside the SQL string
        ' literal.
        SQL = "select * from suppliers where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "'"
        SQL = SQL + " and kode_supplier = '" & Replace(TxtKdSupplier.Text, "'", "''") & "'"
        Using dr As SqlDataReader = Open(SQL, False)
            If dr.Read Then
                ' Writing the stored code back fires TxtKdSupplier_TextChanged, which shows the
                ' list and queries again; the list is hidden again further down for that reason.
                TxtKdSupplier.Text = dr("kode_supplier")
                TxtNamaSupplier.Text = dr("nama")
                TxtAlamat.Text = dr("alamat")
                ' The contact box shows the contact person with the phone number in brackets after
                ' it.
                TxtCP.Text = dr("contact_person") & " (" & dr("hp") & ")"
                TxtKdBarang.Focus()
            Else
                MessageBox.Show("Kode supplier tidak ditemukan . . ! !", Judul)
                ' On a miss, all four supplier boxes are cleared so no details from an earlier
                ' supplier remain, and focus returns to the code box.
                TxtKdSupplier.Text = ""
                TxtNamaSupplier.Text = ""
                TxtAlamat.Text = ""
                TxtCP.Text = ""
                TxtKdSupplier.Focus()
            End If

            ' Hides the list that the code write-back above may have reopened.
            LvSupplier.Visible = False
        End Using
        Call CloseConn()
    End Sub

    Private Sub TxtKdSupplier_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdSupplier.TextChanged
        ' A blank code hides the list without running a query.
        If TxtKdSupplier.Text.Trim().Length = 0 Then
            LvSupplier.Visible = False
            Exit Sub
        Else
            LvSupplier.Visible = True
        End If

        Call OpenConn()
        Dim lst As New ListViewItem
        LvSupplier.Items.Clear()
        ' Prefix match on the code, at most 25 rows, in code order.
        SQL = "select top 25 * from suppliers where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "'"
        SQL = SQL + " and kode_supplier like '" & Replace(TxtKdSupplier.Text, "'", "''") & "%'"
        SQL = SQL + " order by kode_supplier"
        Using dr As SqlDataReader = Open(SQL, False)
            Do While dr.Read
                ' The first column holds the supplier code, which LvSupplier_DoubleClick reads
                ' from FocusedItem.Text.
                lst = LvSupplier.Items.Add(dr("kode_supplier"))
                lst.SubItems.Add(dr("nama"))
            Loop
        End Using
        Call CloseConn()
    End Sub

    Private Sub TxtNamaSupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaSupplier.KeyDown
        If e.KeyCode = Keys.Down Then LvSupplier.Focus()
    End Sub

    Private Sub TxtNamaSupplier_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter here runs the lookup on the code box, not on the typed name, so it exits at
            ' once while the code box is blank; the name box only fills the list.
            TxtKdSupplier_Leave(TxtNamaSupplier, e)
            LvSupplier.Visible = False
        End If
    End Sub

    Private Sub TxtNamaSupplier_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaSupplier.TextChanged
        If TxtNamaSupplier.Text.Trim().Length = 0 Then
            LvSupplier.Visible = False
            Exit Sub
        Else
            LvSupplier.Visible = True
        End If

        Call OpenConn()
        Dim lst As New ListViewItem
        LvSupplier.Items.Clear()
        SQL = "select top 25 * from suppliers where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "'"
        ' Unlike the code box, the name is matched anywhere in the name, and results are sorted by
        ' name.
        SQL = SQL + " and nama like '%" & Replace(TxtNamaSupplier.Text, "'", "''") & "%'"
        SQL = SQL + " order by nama"
        Using dr As SqlDataReader = Open(SQL, False)
            Do While dr.Read
                lst = LvSupplier.Items.Add(dr("kode_supplier"))
                lst.SubItems.Add(dr("nama"))
            Loop
        End Using
        Call CloseConn()
    End Sub

    Private Sub LvSupplier_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvSupplier.DoubleClick
        Dim KdSupplier As String

        ' A double-click on empty space leaves no focused item, so nothing is copied.
        If LvSupplier.FocusedItem Is Nothing Then Exit Sub
        KdSupplier = LvSupplier.FocusedItem.Text
        TxtKdSupplier.Text = KdSupplier
        LvSupplier.Visible = False
        ' The list is hidden before the lookup because TxtKdSupplier_Leave exits while the list is
        ' focused.
        TxtKdSupplier_Leave(LvSupplier, e)
    End Sub

    Private Sub LvSupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LvSupplier.KeyDown
        ' Enter in the list picks the row just as a double-click does.
        If e.KeyCode = Keys.Enter Then LvSupplier_DoubleClick(LvSupplier, e)
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then TxtKdBarang.Focus()
    End Sub

    Private Sub TxtKdBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBarang.KeyDown
        If e.KeyCode = Keys.Down Then LvBarang.Focus()
        ' F2 opens Master_Barang as a modal dialog, as the tooltip set in Load says.
        If e.KeyCode = Keys.F2 Then Master_Barang.ShowDialog()
    End Sub

    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter with a blank item code skips straight to the quantity box.
            If TxtKdBarang.Text.Trim().Length = 0 Then TxtJlh.Focus()
            TxtKdBarang_Leave(TxtKdBarang, e)
            LvBarang.Visible = False
        End If
    End Sub

    Private Sub TxtKdBarang_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdBarang.Leave
    End Sub

    Private Sub TxtKdBarang_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdBarang.TextChanged
        If TxtKdBarang.Text.Trim().Length = 0 Then
            LvBarang.Visible = False
            Exit Sub
        Else
            LvBarang.Visible = True
        End If

        Call OpenConn()
        Dim lst As New ListViewItem
        LvBarang.Items.Clear()
        ' Builds an item lookup of at most 50 rows, taking each item's own stock and selling price
        ' together with the remaining quantity and selling price from the matching
        ' purchase_details rows.
        SQL = "select top 50 " & _
            "a.kode_barang,a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_modal,a.kode_supplier,a.stock,a.harga_beli,"
        ' The left join matches on seven key columns; an item with no purchase detail still
        ' appears once, and one with several matching details appears once per detail row.
        SQL += "a.harga_jual,b.harga_jual as HJ,b.sisa " & _
            "from barang as a left outer join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and " & _
            "a.kode_stock_owner = b.kode_stock_owner and " & _
            "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and " & _
            "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and " & _
            "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
        ' The code is matched anywhere in kode_barang, and only rows with otorisasi 'Y' that
        ' belong to the stock owner in xKodeSO are listed.
        SQL += "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and a.kode_barang like '%" & Replace(TxtKdBarang.Text, "'", "''") & "%'" & _
        " and a.otorisasi = 'Y' and "
        SQL += "a.kode_stock_owner = '" & Replace(xKodeSO, "'", "''") & "' "
        SQL += "order by a.kode_barang,a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_modal,a.kode_supplier,a.stock,a.harga_beli,a.harga_jual"
        Using dr As SqlDataReader = Open(SQL, False)
            Do While dr.Read
                ' Column order here (code, owner, jenis, merk, kategori, modal, supplier, stock,
                ' buy price, sell price) is the order LvBarang_DoubleClick reads by index 0 to 9.
                lst = LvBarang.Items.Add(dr("kode_barang"))
                lst.SubItems.Add(dr("kode_stock_owner"))
                lst.SubItems.Add(dr("kode_jenis"))
                lst.SubItems.Add(dr("kode_merk"))
                lst.SubItems.Add(dr("kode_kategori"))
                lst.SubItems.Add(dr("kode_modal"))
                lst.SubItems.Add(dr("kode_supplier"))
                ' The remaining quantity from the purchase detail is shown when there is one;
                ' otherwise the item's own stock is shown.
                If IsDBNull(dr("sisa")) Then
                    lst.SubItems.Add(dr("stock"))
                Else
                    lst.SubItems.Add(dr("sisa"))
                End If
                lst.SubItems.Add(Format(dr("harga_beli"), "N0"))
                ' Likewise the purchase detail's selling price is preferred over the item's own.
                If IsDBNull(dr("HJ")) Then
                    lst.SubItems.Add(Format(dr("harga_jual"), "N0"))
                Else
                    lst.SubItems.Add(Format(dr("HJ"), "N0"))
                End If
            Loop
        End Using
        Call CloseConn()
    End Sub

    Private Sub TxtHBeli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHBeli.KeyPress
        ' Enter moves on; any other key that is not a digit or Backspace is swallowed by replacing
        ' it with a null character, so the box only takes whole numbers.
        If e.KeyChar = Chr(13) Then TxtHJual.Focus()
        If Not (((e.KeyChar >= "0"c) And (e.KeyChar <= "9"c)) Or e.KeyChar = Chr(8)) Then e.KeyChar = ""
    End Sub

    Private Sub TxtHJual_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJual.KeyPress
        If e.KeyChar = Chr(13) Then TxtJlh.Focus()
        If Not (((e.KeyChar >= "0"c) And (e.KeyChar <= "9"c)) Or e.KeyChar = Chr(8)) Then e.KeyChar = ""
    End Sub

    Private Sub TxtJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlh.KeyPress
        ' Enter on the quantity moves to the first discount tier.
        If e.KeyChar = Chr(13) Then TxtDisc1.Focus()
        If Not (((e.KeyChar >= "0"c) And (e.KeyChar <= "9"c)) Or e.KeyChar = Chr(8)) Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' Recomputes the line being entered from the boxes, then the order totals from the rows
    ''' already in LvItems; the line being typed counts toward the order only once ASK has appended
    ''' it.
    ''' </summary>
    Private Sub HitungAll()
        Dim GrandTotal, SubTotal, PPn As Double
        Dim Disc1, Disc2, Disc3, Disc4 As Double
        Dim GJumlah As Int32
        Dim i As Int32

        GrandTotal = 0
        Disc1 = 0
        Disc2 = 0
        Disc3 = 0
        Disc4 = 0
        TxtTotal.Text = Format(Val(TxtHBeli.Text) * ChangeDotToNothing(TxtJlh.Text), "N0")
        ' The line's gross amount is buy price times quantity.
        GrandTotal = ChangeDotToNothing(TxtHBeli.Text) * ChangeDotToNothing(TxtJlh.Text)

        ' Each tier takes its percentage of what the earlier tiers left: 5 at 10000 gives 50000,
        ' 10% takes 5000 leaving 45000, then 5% takes 2250 leaving 42750.
        Disc1 = Math.Round((ChangeDotToNothing(GrandTotal) / 100) * CDbl(ChangeDotToComma(TxtDisc1.Text)), 2)
        TxtDisc11.Text = Format(Disc1, "N0")
        GrandTotal = GrandTotal - Disc1
        Disc2 = Math.Round((ChangeDotToNothing(GrandTotal) / 100) * CDbl(ChangeDotToComma(TxtDisc2.Text)), 2)
        TxtDisc22.Text = Format(Disc2, "N0")
        GrandTotal = GrandTotal - Disc2
        Disc3 = Math.Round((ChangeDotToNothing(GrandTotal) / 100) * CDbl(ChangeDotToComma(TxtDisc3.Text)), 2)
        TxtDisc33.Text = Format(Disc3, "N0")
        GrandTotal = GrandTotal - Disc3
        Disc4 = Math.Round((ChangeDotToNothing(GrandTotal) / 100) * CDbl(ChangeDotToComma(TxtDisc4.Text)), 2)
        TxtDisc44.Text = Format(Disc4, "N0")
        GrandTotal = GrandTotal - Disc4
        ' The nominal amount is a fixed sum taken off after all percentage tiers; continuing the
        ' example, 750 leaves 42000.
        GrandTotal = GrandTotal - Val(TxtNominal.Text)
        ' The net line amount is rounded to a whole number, with halves going away from zero.
        GrandTotal = Math.Round(GrandTotal, 0, MidpointRounding.AwayFromZero)
        TxtTotal.Text = Format(GrandTotal, "N0")

        SubTotal = 0
        GJumlah = 0
        ' Column 9 of each row is its quantity and column 10 its net line amount, as laid out in
        ' ASK.
        For i = 0 To LvItems.Items.Count - 1
            GJumlah = GJumlah + ChangeDotToNothing(LvItems.Items(i).SubItems(9).Text)
            SubTotal = SubTotal + ChangeDotToNothing(LvItems.Items(i).SubItems(10).Text)
        Next
        TxtGJumlah.Text = Format(GJumlah, "N0")
        TxtSubTotal.Text = Format(SubTotal, "N0")


        If ChkPPn.Checked = True Then
            ' Tax is 11% of the order subtotal, rounded to a whole number with the default
            ' banker's rounding: a subtotal of 1000000 gives 110000 and a grand total of 1110000.
            PPn = Math.Round(SubTotal * 0.11) 'Dibulatkan
            TxtPPn.Text = Format(PPn, "N0")
        Else
            TxtPPn.Text = "0"
        End If
        ' The grand total re-reads the tax from its box, so an unticked ChkPPn adds 0.
        TxtGrandTotal.Text = Format(SubTotal + ChangeDotToNothing(TxtPPn.Text), "N0")
    End Sub

    Private Sub TxtDisc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc1.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter goes to the next tier when it is shown; when it is hidden this is the last
            ' tier, so Enter adds the line through ASK.
            If TxtDisc2.Visible = True Then
                TxtDisc2.Focus()
            Else
                ASK()
            End If
        End If
        ' Discount boxes also take a dot, so a percentage can have decimals.
        If Not (((e.KeyChar >= "0"c) And (e.KeyChar <= "9"c)) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtDisc1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc1.Leave
        ' Leaving a blank tier puts "0" back, which also fires HitungAll with a number.
        If TxtDisc1.Text.Trim().Length = 0 Then TxtDisc1.Text = "0"
    End Sub

    Private Sub TxtDisc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc1.TextChanged
        ' Each tier's percentage change reprices the line through HitungAll.
        HitungAll()
    End Sub

    Private Sub TxtDisc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc2.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtDisc3.Visible = True Then
                TxtDisc3.Focus()
            Else
                ASK()
            End If
        End If
        If Not (((e.KeyChar >= "0"c) And (e.KeyChar <= "9"c)) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtDisc2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc2.Leave
        If TxtDisc2.Text.Trim().Length = 0 Then TxtDisc2.Text = "0"
    End Sub

    Private Sub TxtDisc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc2.TextChanged
        HitungAll()
    End Sub

    Private Sub TxtDisc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc3.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtDisc4.Visible = True Then
                TxtDisc4.Focus()
            Else
                ASK()
            End If
        End If
        If Not (((e.KeyChar >= "0"c) And (e.KeyChar <= "9"c)) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtDisc3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc3.Leave
        If TxtDisc3.Text.Trim().Length = 0 Then TxtDisc3.Text = "0"
    End Sub

    Private Sub TxtDisc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc3.TextChanged
        HitungAll()
    End Sub

    Private Sub TxtDisc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc4.KeyPress
        ' The fourth tier is the last percentage box, so Enter always moves on to the nominal
        ' discount.
        If e.KeyChar = Chr(13) Then TxtNominal.Focus()
        If Not (((e.KeyChar >= "0"c) And (e.KeyChar <= "9"c)) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtDisc4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc4.Leave
        If TxtDisc4.Text.Trim().Length = 0 Then TxtDisc4.Text = "0"
    End Sub

    Private Sub TxtDisc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc4.TextChanged
        HitungAll()
    End Sub

    Private Sub LvBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvBarang.DoubleClick
        Dim KdBarang, SO, Jenis, Merk, Kat, KdModal, KdSup, Stock, HB, HJ As String

        ' A double-click on empty space leaves no focused item, so nothing is copied.
        If LvBarang.FocusedItem Is Nothing Then Exit Sub
        KdBarang = LvBarang.FocusedItem.Text
        SO = LvBarang.FocusedItem.SubItems(1).Text
        Jenis = LvBarang.FocusedItem.SubItems(2).Text
        Merk = LvBarang.FocusedItem.SubItems(3).Text
        Kat = LvBarang.FocusedItem.SubItems(4).Text
        KdModal = LvBarang.FocusedItem.SubItems(5).Text
        KdSup = LvBarang.FocusedItem.SubItems(6).Text
        Stock = LvBarang.FocusedItem.SubItems(7).Text
        HB = LvBarang.FocusedItem.SubItems(8).Text
        HJ = LvBarang.FocusedItem.SubItems(9).Text
        ' Setting the code fires TxtKdBarang_TextChanged, which shows and refills the list; it is
        ' hidden again after all boxes are filled.
        TxtKdBarang.Text = KdBarang
        TxtSO.Text = SO
        TxtJenis.Text = Jenis
        TxtMerk.Text = Merk
        TxtKat.Text = Kat
        TxtKdModal.Text = KdModal
        TxtKdSup.Text = KdSup
        TxtStock.Text = Stock
        ' Setting the buy price fires HitungAll, so the line total updates with the chosen item.
        TxtHBeli.Text = HB
        TxtHJual.Text = HJ
        LvBarang.Visible = False
        TxtJlh.Focus()
    End Sub

    Private Sub LvBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LvBarang.KeyDown
        If e.KeyCode = Keys.Enter Then LvBarang_DoubleClick(LvBarang, e)
    End Sub

    Private Sub TxtJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh.TextChanged
        ' A quantity change reprices the line through HitungAll.
        HitungAll()
    End Sub

    Private Sub TxtHBeli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHBeli.TextChanged
        ' A buy-price change reprices the line through HitungAll.
        HitungAll()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        ' Resets to a new order, the same as at load.
        Kosong()
        TglFaktur.Focus()
    End Sub

    ''' <summary>
    ''' Adds the line in the entry boxes to LvItems after checking that a supplier, an item code and
    ''' a nonzero quantity are present; the first missing one gets a message and focus.
    ''' </summary>
    Private Sub ASK()
        Dim Cetak As String
        If TxtKdSupplier.Text.Trim().Length = 0 Then
            MessageBox.Show("Kode supplier harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdSupplier.Focus()
            Exit Sub
        ElseIf TxtKdBarang.Text.Trim().Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdBarang.Focus()
            Exit Sub
        ElseIf TxtJlh.Text.Trim().Length = 0 Or Val(TxtJlh.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtJlh.Focus()
            Exit Sub
        Else
            ' A blank tier and its amount box are set to "0" so the row gets numbers in every
            ' discount column.
            If TxtDisc1.Text.Trim().Length = 0 Then
                TxtDisc1.Text = "0"
                TxtDisc11.Text = "0"
            End If
            If TxtDisc2.Text.Trim().Length = 0 Then
                TxtDisc2.Text = "0"
                TxtDisc22.Text = "0"
            End If
            If TxtDisc3.Text.Trim().Length = 0 Then
                TxtDisc3.Text = "0"
                TxtDisc33.Text = "0"
            End If
            If TxtDisc4.Text.Trim().Length = 0 Then
                TxtDisc4.Text = "0"
                TxtDisc44.Text = "0"
            End If

            Dim i As Integer
            ' An item counts as repeated when all seven key fields match an existing row, ignoring
            ' case and outer spaces; a repeat is refused with a message, so each key combination
            ' appears once in the order.
            For i = 0 To LvItems.Items.Count - 1
                If TxtKdBarang.Text.Trim.ToUpper = LvItems.Items(i).Text.Trim.ToUpper And _
                    TxtSO.Text.Trim.ToUpper = LvItems.Items(i).SubItems.Item(1).Text.Trim.ToUpper And _
                    TxtJenis.Text.Trim.ToUpper = LvItems.Items(i).SubItems.Item(2).Text.Trim.ToUpper And _
                    TxtMerk.Text.Trim.ToUpper = LvItems.Items(i).SubItems.Item(3).Text.Trim.ToUpper And _
                    TxtKat.Text.Trim.ToUpper = LvItems.Items(i).SubItems.Item(4).Text.Trim.ToUpper And _
                    TxtKdModal.Text.Trim.ToUpper = LvItems.Items(i).SubItems.Item(5).Text.Trim.ToUpper And _
                    TxtKdSup.Text.Trim.ToUpper = LvItems.Items(i).SubItems.Item(6).Text.Trim.ToUpper Then
                    MessageBox.Show("Kode barang sudah anda masukkan . . ! !", Judul)
                    TxtKdBarang.Focus()
                    Exit Sub
                End If
            Next
            Dim lst As ListViewItem
            ' Row layout: code, six key fields, buy price, sell price, quantity, net line amount,
            ' then each tier's percentage and amount, and last the nominal discount; HitungAll
            ' reads columns 9 and 10 by these positions.
            lst = LvItems.Items.Add(TxtKdBarang.Text.ToUpper)
            lst.SubItems.Add(TxtSO.Text.Trim.ToUpper)
            lst.SubItems.Add(TxtJenis.Text.Trim.ToUpper)
            lst.SubItems.Add(TxtMerk.Text.Trim.ToUpper)
            lst.SubItems.Add(TxtKat.Text.Trim.ToUpper)
            lst.SubItems.Add(TxtKdModal.Text.Trim.ToUpper)
            lst.SubItems.Add(TxtKdSup.Text.Trim.ToUpper)
            lst.SubItems.Add(TxtHBeli.Text)
            lst.SubItems.Add(TxtHJual.Text)
            lst.SubItems.Add(Format(Val(TxtJlh.Text), "N0"))
            lst.SubItems.Add(TxtTotal.Text)
            lst.SubItems.Add(TxtDisc1.Text)
            lst.SubItems.Add(TxtDisc11.Text)
            lst.SubItems.Add(TxtDisc2.Text)
            lst.SubItems.Add(TxtDisc22.Text)
            lst.SubItems.Add(TxtDisc3.Text)
            lst.SubItems.Add(TxtDisc33.Text)
            lst.SubItems.Add(TxtDisc4.Text)
            lst.SubItems.Add(TxtDisc44.Text)
            lst.SubItems.Add(Format(Val(TxtNominal.Text), "N0"))

            ' Refreshes the order totals so they include the row just added.
            HitungAll()

            ' Clears the entry boxes for the next item; several of these resets fire HitungAll
            ' again, now pricing an empty line.
            TxtKdBarang.Text = ""
            TxtSO.Text = ""
            TxtJenis.Text = ""
            TxtMerk.Text = ""
            TxtKat.Text = ""
            TxtKdModal.Text = ""
            TxtKdSup.Text = ""
            TxtStock.Text = "0"
            TxtHBeli.Text = "0"
            TxtHJual.Text = "0"
            TxtJlh.Text = "0"
            TxtTotal.Text = "0"
            TxtDisc1.Text = "0"
            TxtDisc11.Text = "0"
            TxtDisc2.Text = "0"
            TxtDisc22.Text = "0"
            TxtDisc3.Text = "0"
            TxtDisc33.Text = "0"
            TxtDisc4.Text = "0"
            TxtDisc44.Text = "0"
            TxtNominal.Text = "0"

            ' Yes returns to the item code for another line; No moves focus to the save button.
            Cetak = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Cetak = vbYes Then
                TxtKdBarang.Focus()
            Else
                BtnSimpan.Focus()
            End If
        End If
    End Sub

    Private Sub ChkPPn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPPn.CheckedChanged
        ' Ticking or unticking tax recomputes the tax and grand total.
        HitungAll()
    End Sub
#End Region
End Class
