' Drives the item-entry side of a stock-in form: choosing a supplier, searching for an item,
' entering price and quantity, and keeping running totals. Text boxes for supplier code, supplier
' name and item code fill pop-up ListViews as the user types. Enter, the Down arrow and
' double-click move between a box, its list and the next field, and a confirmed lookup fills the
' dependent boxes. Each lookup builds its query in the shared SQL variable, reads it through Open
' between OpenConn and CloseConn, and fills controls from the reader. Kosong resets the entry
' fields and builds a new invoice number, and HitungAll recomputes the line total and grand totals
' whenever price or quantity changes.
Imports System.Data.SqlClient

Partial Public Class Stock_In
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Places the two pop-up lists at fixed form coordinates, then resets the form before giving
    ''' focus to the invoice date, so the first keystroke lands in the date picker.
    ''' </summary>
    Private Sub Pembelian_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Location As New System.Drawing.Point
        Location.X = 135
        Location.Y = 75
        LvSupplier.Location = Location

        Location.X = 8
        Location.Y = 61
        LvBarang.Location = Location

        Kosong()

        TglFaktur.Focus()
    End Sub

    ''' <summary>
    ''' The column widths set here match the column counts the fill code uses: 2 for suppliers, 10
    ''' for items and 11 for entered items.
    ''' </summary>
    Private Sub Kosong()
        LvSupplier.Columns(0).Width = 97
        LvSupplier.Columns(1).Width = 270
        LvSupplier.Visible = False

        LvBarang.Columns(0).Width = 145
        LvBarang.Columns(1).Width = 60
        LvBarang.Columns(2).Width = 100
        LvBarang.Columns(3).Width = 143
        LvBarang.Columns(4).Width = 74
        LvBarang.Columns(5).Width = 78
        LvBarang.Columns(6).Width = 87
        LvBarang.Columns(7).Width = 46
        LvBarang.Columns(8).Width = 73
        LvBarang.Columns(9).Width = 73
        LvBarang.Visible = False

        LvItems.Columns(0).Width = 130
        LvItems.Columns(1).Width = 60
        LvItems.Columns(2).Width = 100
        LvItems.Columns(3).Width = 110
        LvItems.Columns(4).Width = 75
        LvItems.Columns(5).Width = 70
        LvItems.Columns(6).Width = 80
        LvItems.Columns(7).Width = 70
        LvItems.Columns(8).Width = 70
        LvItems.Columns(9).Width = 40
        LvItems.Columns(10).Width = 80
        ' The date is reset before the number is built, because the number's prefix is taken from
        ' TglFaktur.
        TglFaktur.Value = Now.Date
        TxtKdSupplier.Text = ""
        TxtNamaSupplier.Text = ""
        TxtKet.Text = ""
        OpenConn()
        ' The prefix is always eight characters (six date digits plus "SI"), which is why the
        ' filter compares Left(no_faktur,8) against it; changing the date format or the suffix
        ' means changing both arguments together.
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "SI" & General_Class.Get_Last_Number("Stock_In", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "SI")
        CloseConn()
        ' Setting TxtHBeli and TxtJlh to "0" below fires their TextChanged handlers and so
        ' HitungAll; the list is already empty by then, so the grand totals come out as 0.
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
        TxtGJumlah.Text = "0"
        TxtSubTotal.Text = "0"

        ' The ampersand keeps Alt+S as the shortcut; delete and print start disabled for a new
        ' invoice.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False
    End Sub

    Private Sub TglFaktur_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglFaktur.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdSupplier.Focus()
    End Sub

    Private Sub TxtKdSupplier_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdSupplier.KeyDown
        If e.KeyCode = Keys.Down Then LvSupplier.Focus()
    End Sub

    Private Sub TxtKdSupplier_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdSupplier.KeyPress
        ' Enter does not move focus by itself, so the lookup is run directly; with an empty code,
        ' focus goes to the name box instead and the Leave call returns at once.
        If e.KeyChar = Chr(13) Then
            If TxtKdSupplier.Text.Trim.Length = 0 Then TxtNamaSupplier.Focus()
            TxtKdSupplier_Leave(TxtKdSupplier, e)
            LvSupplier.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Looks up the typed code for the current company. On a hit it writes back the stored code and
    ''' name and moves to TxtKet; on a miss it warns, clears both boxes and keeps focus here. Empty
    ''' input is skipped, as is the case where focus has moved into LvSupplier, so arrowing Down
    ''' into the list does not validate a partial code.
    ''' </summary>
    Private Sub TxtKdSupplier_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdSupplier.Leave
        If TxtKdSupplier.Text.Trim.Length = 0 Then Exit Sub
        If LvSupplier.Focused = True Then Exit Sub
        OpenConn()
        SQL = "select * from suppliers " & _
              "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & _
              "kode_supplier = '" & Replace(TxtKdSupplier.Text, "'", "''") & "'"
        Using dari As SqlDataReader = Open(SQL, False)
            If dari.Read Then
                TxtKdSupplier.Text = dari("kode_supplier")
                TxtNamaSupplier.Text = dari("nama")
                TxtKet.Focus()
            Else
                MessageBox.Show("Kode supplier tidak ditemukan . . ! !", Judul)
                TxtKdSupplier.Text = ""
                TxtNamaSupplier.Text = ""
                TxtKdSupplier.Focus()
            End If
            ' Writing the code back, or clearing it, raises TextChanged, which reopens the
            ' suggestion list; hiding it here after the read undoes that.
            LvSupplier.Visible = False
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Shows up to 25 suppliers whose code starts with the typed text, ordered by code; typing "A1"
    ''' would list A1, A10, A15 and so on. Each row holds the code, then the name. Empty text only
    ''' hides the list.
    ''' </summary>
    Private Sub TxtKdSupplier_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdSupplier.TextChanged
        If TxtKdSupplier.Text.Trim.Length = 0 Then
            LvSupplier.Visible = False
            Exit Sub
        End If
        LvSupplier.Visible = True

        OpenConn()
        Dim Item2 As New ListViewItem
        LvSupplier.Items.Clear()

        SQL = "select top 25 * from suppliers " & _
              "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & _
              "kode_supplier like '" & Replace(TxtKdSupplier.Text, "'", "''") & "%' order by kode_supplier"
        Using dari As SqlDataReader = Open(SQL, False)
            Do While dari.Read

                Item2 = LvSupplier.Items.Add(dari("kode_supplier"))

                Item2.SubItems.Add(dari("nama"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtNamaSupplier_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNamaSupplier.KeyDown
        If e.KeyCode = Keys.Down Then LvSupplier.Focus()
    End Sub

    Private Sub TxtNamaSupplier_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter here validates TxtKdSupplier, not the name; if no code is present, the call
            ' returns without doing anything.
            TxtKdSupplier_Leave(TxtNamaSupplier, e)
            LvSupplier.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pop-up as the code box but matches the name anywhere (leading and trailing %),
    ''' ordered by name. It still puts the code in the first column, so picking a row yields a code.
    ''' </summary>
    Private Sub TxtNamaSupplier_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNamaSupplier.TextChanged
        If TxtNamaSupplier.Text.Trim.Length = 0 Then
            LvSupplier.Visible = False
            Exit Sub
        End If
        LvSupplier.Visible = True

        OpenConn()
        Dim Item2 As New ListViewItem
        LvSupplier.Items.Clear()

        SQL = "select top 25 * from suppliers " & _
              "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & _
              "nama like '%" & Replace(TxtNamaSupplier.Text, "'", "''") & "%' order by nama"
        Using dari As SqlDataReader = Open(SQL, False)
            Do While dari.Read

                Item2 = LvSupplier.Items.Add(dari("kode_supplier"))

                Item2.SubItems.Add(dari("nama"))
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Copying the chosen code into TxtKdSupplier refills and shows the list through TextChanged,
    ''' so the list is hidden again before the lookup fills the name.
    ''' </summary>
    Private Sub LvSupplier_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvSupplier.DoubleClick
        If LvSupplier.FocusedItem Is Nothing Then Exit Sub
        Dim kode As String = LvSupplier.FocusedItem.Text
        TxtKdSupplier.Text = kode
        LvSupplier.Visible = False
        TxtKdSupplier_Leave(LvSupplier, e)
    End Sub

    Private Sub LvSupplier_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LvSupplier.KeyDown
        ' Enter in the list acts as a double-click.
        If e.KeyCode = Keys.Enter Then LvSupplier_DoubleClick(LvSupplier, e)
    End Sub

    Private Sub TxtKdBarang_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKdBarang.KeyDown
        If e.KeyCode = Keys.Down Then LvBarang.Focus()
    End Sub
    Private Sub TxtKdBarang_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            ' With an empty item code, Enter jumps straight to the quantity box.
            If TxtKdBarang.Text.Trim.Length = 0 Then TxtJlh.Focus()
            TxtKdBarang_Leave(TxtKdBarang, e)
            LvBarang.Visible = False
        End If
    End Sub
    Private Sub TxtKdBarang_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdBarang.Leave

    End Sub

    ''' <summary>
    ''' Lists the top 50 items with otorisasi = 'Y' for the current company and the stock owner in
    ''' xKodeSO whose code contains the typed text. The left join adds purchase_details rows
    ''' matching on all seven key columns. An item with no such row still appears once with its own
    ''' values, while an item with several matching rows appears once per row.
    ''' </summary>
    Private Sub TxtKdBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdBarang.TextChanged
        If TxtKdBarang.Text.Trim.Length = 0 Then
            LvBarang.Visible = False
            Exit Sub
        End If
        LvBarang.Visible = True

        OpenConn()
        Dim Item2 As New ListViewItem
        LvBarang.Items.Clear()

        SQL = "select top 50 a.kode_barang,a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_modal,a.kode_supplier,a.stock,a.harga_beli,"
        SQL &= "a.harga_jual,b.harga_jual as HJ,b.sisa "
        SQL &= "from barang as a left outer join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL &= "a.kode_stock_owner = b.kode_stock_owner and "
        SQL &= "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
        SQL &= "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and "
        SQL &= "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
        SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & _
        "a.kode_barang like '%" & Replace(TxtKdBarang.Text, "'", "''") & "%' and a.otorisasi = 'Y' and "
        SQL = SQL & "a.kode_stock_owner = '" & Replace(xKodeSO, "'", "''") & "' "
        SQL &= "order by a.kode_barang,a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_modal,a.kode_supplier,a.stock,a.harga_beli,a.harga_jual"

        Using dari As SqlDataReader = Open(SQL, False)
            Do While dari.Read

                Item2 = LvBarang.Items.Add(dari("kode_barang"))

                Item2.SubItems.Add(dari("kode_stock_owner"))
                Item2.SubItems.Add(dari("kode_jenis"))
                Item2.SubItems.Add(dari("kode_merk"))
                Item2.SubItems.Add(dari("kode_kategori"))
                Item2.SubItems.Add(dari("kode_modal"))
                Item2.SubItems.Add(dari("kode_supplier"))
                ' When a purchase_details row matched, its sisa and its harga_jual (aliased HJ)
                ' replace the item's stock and harga_jual in the list; otherwise the item's own
                ' values are shown.
                If IsDBNull(dari("sisa")) = True Then Item2.SubItems.Add(dari("stock")) Else Item2.SubItems.Add(dari("sisa"))
                ' Prices are shown with N0, so 1500 appears as "1,500" under comma grouping; these
                ' formatted strings are what LvBarang_DoubleClick copies into the price boxes.
                Item2.SubItems.Add(Format(dari("harga_beli"), "N0"))
                If IsDBNull(dari("HJ")) = True Then Item2.SubItems.Add(Format(dari("harga_jual"), "N0")) Else Item2.SubItems.Add(Format(dari("HJ"), "N0"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtHBeli_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHBeli.KeyPress
        If e.KeyChar = Chr(13) Then TxtHJual.Focus()

        ' Only digits and Backspace reach the box; every other key, including the Enter just
        ' handled, is swallowed by turning it into a null character. Text set from code, such as
        ' the formatted prices from the item list, does not pass through this filter.
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = ControlChars.Back) Then
            e.KeyChar = ControlChars.NullChar : End If
    End Sub

    Private Sub TxtHJual_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJual.KeyPress
        If e.KeyChar = Chr(13) Then TxtJlh.Focus()

        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = ControlChars.Back) Then
            e.KeyChar = ControlChars.NullChar : End If
    End Sub

    Private Sub TxtJlh_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlh.KeyPress
        ' Enter hands the line to ASK; the key itself is then swallowed by the filter below.
        If e.KeyChar = Chr(13) Then ASK()

        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = ControlChars.Back) Then
            e.KeyChar = ControlChars.NullChar : End If
    End Sub

    Private Sub HitungAll()
        Dim GTSubTotal As Double
        Dim GTJumlah As Integer
        Dim TotalHarga As Double = 0
        TxtTotal.Text = Format(Val(TxtHBeli.Text) * ChangeDotToNothing(TxtJlh.Text), "N0")
        ' Line total is price times quantity, rounded to whole units with halves going away from
        ' zero: 2.5 becomes 3 and -2.5 becomes -3, where the default banker's rounding would give
        ' 2 and -2.
        TotalHarga = ChangeDotToNothing(TxtHBeli.Text) * ChangeDotToNothing(TxtJlh.Text)
        TotalHarga = Math.Round(TotalHarga, 0, MidpointRounding.AwayFromZero)
        TxtTotal.Text = Format(TotalHarga, "N0")

        ' Totals are rebuilt from scratch on each call, summing column 9 into TxtGJumlah and
        ' column 10 into TxtSubTotal over all rows of LvItems; with no rows, both show 0.
        GTSubTotal = 0 : GTJumlah = 0
        For x As Integer = 0 To LvItems.Items.Count - 1
            GTJumlah += ChangeDotToNothing(LvItems.Items(x).SubItems(9).Text)
            GTSubTotal += ChangeDotToNothing(LvItems.Items(x).SubItems(10).Text)
        Next
        TxtGJumlah.Text = Format(GTJumlah, "N0")
        TxtSubTotal.Text = Format(GTSubTotal, "N0")

    End Sub

    ''' <summary>
    ''' Copies the ten columns of the chosen row into the item fields in the order they were filled,
    ''' so column 7 (sisa or stock) goes to TxtStock and columns 8 and 9 go to the buy and sell
    ''' price boxes. Setting TxtKdBarang.Text reopens the list through TextChanged, which is why it
    ''' is hidden afterwards; setting TxtHBeli recalculates the line total.
    ''' </summary>
    Private Sub LvBarang_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvBarang.DoubleClick
        If LvBarang.FocusedItem Is Nothing Then Exit Sub
        Dim kode As String = LvBarang.FocusedItem.Text
        Dim so As String = LvBarang.FocusedItem.SubItems(1).Text
        Dim jns As String = LvBarang.FocusedItem.SubItems(2).Text
        Dim Mrk As String = LvBarang.FocusedItem.SubItems(3).Text
        Dim kat As String = LvBarang.FocusedItem.SubItems(4).Text
        Dim mdl As String = LvBarang.FocusedItem.SubItems(5).Text
        Dim up As String = LvBarang.FocusedItem.SubItems(6).Text
        Dim Stc As String = LvBarang.FocusedItem.SubItems(7).Text
        Dim HrgBeli As String = LvBarang.FocusedItem.SubItems(8).Text
        Dim HrgJual As String = LvBarang.FocusedItem.SubItems(9).Text
        TxtKdBarang.Text = kode
        TxtSO.Text = so
        TxtJenis.Text = jns
        TxtMerk.Text = Mrk
        TxtKat.Text = kat
        TxtKdModal.Text = mdl
        TxtKdSup.Text = up
        TxtStock.Text = Stc
        TxtHBeli.Text = HrgBeli
        TxtHJual.Text = HrgJual
        LvBarang.Visible = False
        TxtJlh.Focus()
    End Sub

    Private Sub LvBarang_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LvBarang.KeyDown
        If e.KeyCode = Keys.Enter Then LvBarang_DoubleClick(LvBarang, e)
    End Sub

    ''' <summary>
    ''' Only quantity and buy price rerun HitungAll; TxtHJual has no such handler, so the selling
    ''' price does not feed the totals.
    ''' </summary>
    Private Sub TxtJlh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtJlh.TextChanged
        HitungAll()
    End Sub

    Private Sub TxtHBeli_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtHBeli.TextChanged
        HitungAll()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        ' Refresh clears the form and builds a new invoice number from the current date.
        Kosong()
        TglFaktur.Focus()
    End Sub

End Class
