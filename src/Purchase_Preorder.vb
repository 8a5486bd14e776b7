' Windows form for entering, editing, printing and deleting purchase pre-orders, each a header row
' in Purchase_PreOrder with item rows in Purchase_PreOrder_Details. The user picks a supplier and
' items from type-ahead lists (LvSupplier, LvBarang) and adds each item with ASK into the LvItems
' grid, which holds the whole order in memory until save. HitungAll recomputes the line total,
' subtotal, 11% surcharge and grand total whenever price, quantity, the checkbox or the grid
' changes. Queries are built as text in the shared SQL variable and run through Open, ExecuteTrans
' or BindingTrans between OpenConn/CloseConn or OpenConnTrans/CloseTrans. Leaving the
' invoice-number box with an existing number reloads that order and switches the save button into
' update mode.
Option Explicit On
Imports System.Data.SqlClient
Public Class Purchase_Preorder
    ''' <summary>
    ''' FlagPPN is set to "Y" or "T" from ChkPPn during save.
    ''' </summary>
    Dim FlagPPN, FlagLunas As String
    ''' <summary>
    ''' Filled on new saves from GetLastNumber with the invoice month and "JE01".
    ''' </summary>
    Dim KodeVoucher As String
    Dim Lv As ListViewItem

    ''' <summary>
    ''' Pins both lookup lists at fixed coordinates so they drop over the form below their input
    ''' boxes, then resets everything through Kosong.
    ''' </summary>
    Private Sub Purchase_Preorder_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim Loc As Point
        ToolTip1.SetToolTip(TxtKdBarang, "Tekan F2 untuk masuk ke master barang")
        Loc.X = 135
        Loc.Y = 75
        LvSupplier.Location = Loc
        Loc.X = 8
        Loc.Y = 61
        LvBarang.Location = Loc

        Kosong()
        TglFaktur.Focus()
    End Sub
    ''' <summary>
    ''' Resets the form to a blank new order: fixes grid column widths, hides both lookup lists,
    ''' clears the supplier and item fields, empties LvItems and returns the save button to
    ''' "&amp;Simpan" insert mode with delete and print disabled.
    ''' </summary>
    Private Sub Kosong()
        LvSupplier.Columns(0).Width = 97
        LvSupplier.Columns(1).Width = 270
        LvSupplier.Visible = False

        LvBarang.Columns(0).Width = 154
        LvBarang.Columns(1).Width = 60
        LvBarang.Columns(2).Width = 78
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
        LvItems.Columns(2).Width = 75
        LvItems.Columns(3).Width = 110
        LvItems.Columns(4).Width = 75
        LvItems.Columns(5).Width = 70
        LvItems.Columns(6).Width = 80
        LvItems.Columns(7).Width = 70
        LvItems.Columns(8).Width = 70
        LvItems.Columns(9).Width = 40
        LvItems.Columns(10).Width = 80
        LvItems.Columns(11).Width = 60

        ' Assigning the date can raise TglFaktur_ValueChanged, which also regenerates the invoice
        ' number; the next step sets it explicitly either way.
        TglFaktur.Value = Now.Date
        TxtKdSupplier.Text = ""
        TxtNamaSupplier.Text = ""
        TxtAlamat.Text = ""
        TxtCP.Text = ""

        OpenConn()
        ' Invoice numbers are six date digits plus "PO" (eight characters) followed by the value
        ' from Get_Last_Number; the Left(no_faktur,8) filter matches exactly that eight-character
        ' prefix, so numbering is scoped to one company and one day.
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "PO" & General_Class.Get_Last_Number("purchase_preorder", "no_faktur", 3, _
        "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "PO")
        CloseConn()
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
        ' New orders start with the surcharge enabled, so HitungAll adds 11% until the box is
        ' cleared.
        ChkPPn.Checked = True
        TxtSubTotal.Text = "0"
        TxtPPn.Text = "0"
        TxtGrandTotal.Text = "0"
        ' The "&Simpan" caption is the flag BtnSimpan_Click reads to choose insert over update.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
        BtnCetak.Enabled = False
    End Sub
    Private Sub TglFaktur_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TglFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdSupplier.Focus()
        End If
    End Sub

    Private Sub TxtKdSupplier_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TxtKdSupplier.KeyDown
        If e.KeyCode = Keys.Down Then
            LvSupplier.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter on an empty code sends focus to the name box; with text it runs the same lookup as
    ''' leaving the box.
    ''' </summary>
    Private Sub TxtKdSupplier_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtKdSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtKdSupplier.Text.Trim.Length = 0 Then
                TxtNamaSupplier.Focus()
            End If
            TxtKdSupplier_Leave(TxtKdSupplier, e)
            LvSupplier.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Looks up the typed supplier code and fills name, address and contact; an unknown code clears
    ''' the fields and keeps focus here. It also runs from the name box and from the list, which is
    ''' why it reads TxtKdSupplier rather than sender.
    ''' </summary>
    Private Sub TxtKdSupplier_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdSupplier.Leave
        If TxtKdSupplier.Text.Trim.Length = 0 Then Exit Sub
        ' Moving focus from the box into the suggestion list must not trigger a lookup of the
        ' half-typed code.
        If LvSupplier.Focused = True Then Exit Sub

        OpenConn()
        SQL = "select * from suppliers where kode_perusahaan = '" & KodePerusahaan & "' and kode_supplier = '" & Replace(TxtKdSupplier.Text, "'", "''") & "'"
        Using MyReader As SqlDataReader = Open(SQL, False)
            If MyReader.Read = True Then
                ' Writing the code back fires TextChanged, which makes the list visible and
                ' requeries it; the hide at the end of this block undoes that.
                TxtKdSupplier.Text = MyReader.Item("kode_supplier")
                TxtNamaSupplier.Text = MyReader.Item("nama")
                TxtAlamat.Text = MyReader.Item("alamat")
                ' Contact shown as "person (phone)" in one box.
                TxtCP.Text = MyReader.Item("contact_person") & " (" & MyReader.Item("hp") & ")"
                TxtKdBarang.Focus()
            Else
                MessageBox.Show("Kode supplier tidak ditemukan . . ! !", Judul)
                TxtKdSupplier.Text = ""
                TxtNamaSupplier.Text = ""
                TxtCP.Text = ""
                TxtKdSupplier.Focus()
            End If
            LvSupplier.Visible = False
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Type-ahead by code prefix: each keystroke requeries up to 15 suppliers whose code starts
    ''' with the text, in code order, and shows the list; empty text hides it.
    ''' </summary>
    Private Sub TxtKdSupplier_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdSupplier.TextChanged
        If TxtKdSupplier.Text.Trim.Length = 0 Then
            LvSupplier.Visible = False
            Exit Sub
        Else
            LvSupplier.Visible = True
        End If

        OpenConn()
        Dim Lv As New ListViewItem
        LvSupplier.Items.Clear()
        SQL = "select top 15 * from suppliers where kode_perusahaan = '" & KodePerusahaan & "' and kode_supplier like '" & Replace(TxtKdSupplier.Text, "'", "''") & "%' order by kode_supplier"
        Using MyReader As SqlDataReader = Open(SQL, False)
            Do While MyReader.Read
                Lv = LvSupplier.Items.Add(MyReader.Item("kode_supplier"))
                Lv.SubItems.Add(MyReader.Item("nama"))

            Loop
        End Using
        CloseConn()
    End Sub
    Private Sub TxtNamaSupplier_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TxtNamaSupplier.KeyDown
        If e.KeyCode = Keys.Down Then
            LvSupplier.Focus()
        End If
    End Sub
    Private Sub TxtNamaSupplier_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtNamaSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdSupplier_Leave(TxtNamaSupplier, e)
            LvSupplier.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Type-ahead by name: unlike the code box this matches the text anywhere in the name (leading
    ''' and trailing %), up to 15 rows ordered by name. Only the code column is used when a row is
    ''' picked.
    ''' </summary>
    Private Sub TxtNamaSupplier_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNamaSupplier.TextChanged
        If TxtNamaSupplier.Text.Trim.Length = 0 Then
            LvSupplier.Visible = False
            Exit Sub
        Else
            LvSupplier.Visible = True
        End If

        OpenConn()
        Dim Lv As New ListViewItem
        LvSupplier.Items.Clear()
        SQL = "select top 15 * from suppliers where kode_perusahaan = '" & KodePerusahaan & "' and nama like '%" & Replace(TxtNamaSupplier.Text, "'", "''") & "%' order by nama"
        Using MyReader As SqlDataReader = Open(SQL, False)
            Do While MyReader.Read
                Lv = LvSupplier.Items.Add(MyReader.Item("kode_supplier"))
                Lv.SubItems.Add(MyReader.Item("nama"))

            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Picking a supplier copies its code into the code box and reuses the Leave handler to load
    ''' the full supplier record.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvSupplier.DoubleClick
        Dim kod As String
        kod = LvSupplier.FocusedItem.Text
        TxtKdSupplier.Text = kod
        LvSupplier.Visible = False
        TxtKdSupplier_Leave(LvSupplier, e)
    End Sub

    ''' <summary>
    ''' Enter in the list behaves like a double-click, so the keyboard path Down, arrows, Enter
    ''' works without the mouse.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles LvSupplier.KeyDown
        If e.KeyCode = Keys.Enter Then
            ListView1_DoubleClick(LvSupplier, e)
        End If
    End Sub
    ''' <summary>
    ''' Down moves into the item list; F2 opens the item master dialog modally and returns here when
    ''' it closes.
    ''' </summary>
    Private Sub TxtKdBarang_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TxtKdBarang.KeyDown
        If e.KeyCode = Keys.Down Then
            LvBarang.Focus()
        End If
        If e.KeyCode = Keys.F2 Then
            Master_Barang.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Enter skips the list and moves to the next field, allowing an item code to be typed by hand.
    ''' Apostrophes are swallowed by setting KeyChar to Chr(0), and the same is done in every text
    ''' key field below.
    ''' </summary>
    Private Sub TxtKdBarang_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtKdBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtSO.Focus()
            LvBarang.Visible = False
        End If
        If e.KeyChar = "'" Then e.KeyChar = Chr(0)
    End Sub
    Private Sub TxtKdBarang_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdBarang.Leave
    End Sub
    ''' <summary>
    ''' Item type-ahead: matches the text anywhere in kode_barang, up to 20 rows, showing the ten
    ''' item attribute columns with prices formatted N0.
    ''' </summary>
    Private Sub TxtKdBarang_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdBarang.TextChanged
        If TxtKdBarang.Text.Trim.Length = 0 Then
            LvBarang.Visible = False
            Exit Sub
        Else
            LvBarang.Visible = True
        End If

        OpenConn()
        Dim Lv As New ListViewItem
        LvBarang.Items.Clear()
        ' The same item code can appear with different owner, type, brand, category, capital and
        ' supplier codes, so all of them are fetched and carried along as the item key.
        SQL = "select top 20 kode_barang,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,kode_supplier,stock,harga_beli,harga_jual "
        SQL = SQL & "from barang where kode_perusahaan = '" & KodePerusahaan & "' and kode_barang like '%" & Replace(TxtKdBarang.Text, "'", "''") & "%' "
        SQL = SQL & "order by kode_barang,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,kode_supplier,stock,harga_beli,harga_jual"
        Using MyReader As SqlDataReader = Open(SQL, False)
            Do While MyReader.Read
                Lv = LvBarang.Items.Add(MyReader.Item("kode_barang"))
                Lv.SubItems.Add(MyReader.Item("kode_stock_owner"))
                Lv.SubItems.Add(MyReader.Item("kode_jenis"))
                Lv.SubItems.Add(MyReader.Item("kode_merk"))
                Lv.SubItems.Add(MyReader.Item("kode_kategori"))
                Lv.SubItems.Add(MyReader.Item("kode_modal"))
                Lv.SubItems.Add(MyReader.Item("kode_supplier"))
                Lv.SubItems.Add(MyReader.Item("stock"))
                Lv.SubItems.Add(Format(MyReader.Item("harga_beli"), "N0"))
                Lv.SubItems.Add(Format(MyReader.Item("harga_jual"), "N0"))
            Loop
        End Using
        CloseConn()
    End Sub
    ''' <summary>
    ''' Accepts only digits and Backspace. Enter first moves focus onward, then is suppressed too
    ''' because it is not a digit. The same filter is used for selling price and quantity.
    ''' </summary>
    Private Sub TxtHBeli_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtHBeli.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHJual.Focus()
        End If
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = vbBack) Then e.KeyChar = Chr(0)
    End Sub
    Private Sub TxtHJual_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtHJual.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtJlh.Focus()
        End If
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = vbBack) Then e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Enter in the quantity box is the trigger that adds the current item to the grid.
    ''' </summary>
    Private Sub TxtJlh_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtJlh.KeyPress
        If e.KeyChar = Chr(13) Then
            ASK()
        End If
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = vbBack) Then e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Recomputes totals from the edit fields and the grid. The line total is purchase price ×
    ''' quantity rounded half away from zero, e.g. 12,500 × 3 = 37,500. The subtotal sums column 10
    ''' of every grid row only, so an item still in the edit fields is not counted until ASK adds
    ''' it.
    ''' </summary>
    Private Sub HitungAll()
        Dim C, Total As Double
        Dim X As Integer
        Total = 0

        TxtTotal.Text = Format(Val(TxtHBeli.Text) * ChangeDotToNothing(TxtJlh.Text), "N0")
        Total = ChangeDotToNothing(TxtHBeli.Text) * ChangeDotToNothing(TxtJlh.Text)
        Total = Math.Round((Total), 0, MidpointRounding.AwayFromZero)
        TxtTotal.Text = Format(Total, "N0")

        C = 0
        For X = 0 To LvItems.Items.Count - 1
            C = C + ChangeDotToNothing(LvItems.Items(X).SubItems(10).Text)
        Next
        TxtSubTotal.Text = Format(C, "N0")

        ' With the box checked the surcharge is 11% of subtotal rounded by Math.Round's default,
        ' which sends exact halves to the even neighbour: 1,000,000 gives 110,000 and a grand
        ' total of 1,110,000.
        If ChkPPn.Checked = True Then
            TxtPPn.Text = Format(System.Math.Round(C * 0.11), "N0")
        Else
            TxtPPn.Text = "0"
        End If
        ' The surcharge is read back from its formatted text so the grand total equals exactly the
        ' two displayed figures added together.
        TxtGrandTotal.Text = Format((C + ChangeDotToNothing(TxtPPn.Text)), "N0")
    End Sub

    ''' <summary>
    ''' Copies all ten columns of the chosen item into the edit fields. Setting TxtKdBarang.Text
    ''' refires its TextChanged and shows the list again, so it is hidden afterwards; setting
    ''' TxtHBeli.Text refires HitungAll.
    ''' </summary>
    Private Sub LvBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvBarang.DoubleClick
        Dim Kode_Barang, SO, Jenis, Merk, Kategori, Modal, Supplier As String
        Dim Hrg1, Hrg2 As String
        Dim Stock As String
        Kode_Barang = LvBarang.FocusedItem.Text
        SO = LvBarang.FocusedItem.SubItems(1).Text
        Jenis = LvBarang.FocusedItem.SubItems(2).Text
        Merk = LvBarang.FocusedItem.SubItems(3).Text
        Kategori = LvBarang.FocusedItem.SubItems(4).Text
        Modal = LvBarang.FocusedItem.SubItems(5).Text
        Supplier = LvBarang.FocusedItem.SubItems(6).Text
        Stock = LvBarang.FocusedItem.SubItems(7).Text
        Hrg1 = LvBarang.FocusedItem.SubItems(8).Text
        Hrg2 = LvBarang.FocusedItem.SubItems(9).Text
        TxtKdBarang.Text = Kode_Barang
        TxtSO.Text = SO
        TxtJenis.Text = Jenis
        TxtMerk.Text = Merk
        TxtKat.Text = Kategori
        TxtKdModal.Text = Modal
        TxtKdSup.Text = Supplier
        TxtStock.Text = Stock
        TxtHBeli.Text = Hrg1
        TxtHJual.Text = Hrg2
        LvBarang.Visible = False
        ' Focus goes straight to quantity because price and attributes came from the item record.
        TxtJlh.Focus()
    End Sub

    Private Sub LvBarang_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles LvBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            LvBarang_DoubleClick(LvBarang, e)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the line total current while quantity is typed.
    ''' </summary>
    Private Sub TxtJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh.TextChanged
        HitungAll()
    End Sub

    Private Sub TxtHBeli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHBeli.TextChanged
        HitungAll()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnRefresh.Click
        Kosong()
        TglFaktur.Focus()
    End Sub

    ''' <summary>
    ''' Validates and appends the edited item to LvItems, then clears the item fields for the next
    ''' one. A supplier, an item code and a non-zero quantity are required.
    ''' </summary>
    Private Sub ASK()
        Dim Feedback As String
        Dim TmpL As ListViewItem

        If TxtKdSupplier.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode supplier harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdSupplier.Focus()
            Exit Sub
        End If
        If TxtKdBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdBarang.Focus()
            Exit Sub
        End If
        If TxtJlh.Text.Trim.Length = 0 Or Val(TxtJlh.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJlh.Focus()
            Exit Sub
        End If

        ' Duplicates are rows whose code and six attribute codes all match after trimming and
        ' upper-casing; price differences do not make a row distinct.
        For X As Integer = 0 To LvItems.Items.Count - 1
            If TxtKdBarang.Text.Trim.ToUpper = LvItems.Items(X).Text.Trim.ToUpper And _
            TxtSO.Text.Trim.ToUpper = LvItems.Items(X).SubItems(1).Text.Trim.ToUpper And _
            TxtJenis.Text.Trim.ToUpper = LvItems.Items(X).SubItems(2).Text.Trim.ToUpper And _
            TxtMerk.Text.Trim.ToUpper = LvItems.Items(X).SubItems(3).Text.Trim.ToUpper And _
            TxtKat.Text.Trim.ToUpper = LvItems.Items(X).SubItems(4).Text.Trim.ToUpper And _
            TxtKdModal.Text.Trim.ToUpper = LvItems.Items(X).SubItems(5).Text.Trim.ToUpper And _
            TxtKdSup.Text.Trim.ToUpper = LvItems.Items(X).SubItems(6).Text.Trim.ToUpper Then
                MessageBox.Show("Kode barang sudah anda masukkan . . ! !", Judul)
                TxtKdBarang.Focus()
                Exit Sub
            End If
        Next
        ' Grid column order is fixed and other methods index it: 0 code, 1–6 attribute codes, 7
        ' purchase price, 8 selling price, 9 quantity, 10 line total, 11 stock.
        TmpL = LvItems.Items.Add(TxtKdBarang.Text.ToUpper)
        TmpL.SubItems.Add(TxtSO.Text.Trim.ToUpper)
        TmpL.SubItems.Add(TxtJenis.Text.Trim.ToUpper)
        TmpL.SubItems.Add(TxtMerk.Text.Trim.ToUpper)
        TmpL.SubItems.Add(TxtKat.Text.Trim.ToUpper)
        TmpL.SubItems.Add(TxtKdModal.Text.Trim.ToUpper)
        TmpL.SubItems.Add(TxtKdSup.Text.Trim.ToUpper)
        ' Prices and total are stored as their displayed text; save, reload and HitungAll pass
        ' them through ChangeDotToNothing before using them as numbers.
        TmpL.SubItems.Add(TxtHBeli.Text)
        TmpL.SubItems.Add(TxtHJual.Text)
        TmpL.SubItems.Add(Format(Val(TxtJlh.Text), "N0"))
        TmpL.SubItems.Add(TxtTotal.Text)
        TmpL.SubItems.Add(TxtStock.Text)
        ' Must run after the row is added so the subtotal includes it; clearing price and quantity
        ' below fires HitungAll again and resets the line total.
        HitungAll()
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
        Feedback = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Feedback = (vbYes) Then
            TxtKdBarang.Focus()
        Else
            BtnSimpan.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Toggling the surcharge updates totals at once.
    ''' </summary>
    Private Sub ChkPPn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPPn.CheckedChanged
        HitungAll()
    End Sub

    ''' <summary>
    ''' Saves the order in one transaction: inserts header and lines for a new order, or updates the
    ''' header, deletes all its lines and reinserts them from the grid when the button reads
    ''' "&amp;Update". Then prints and resets the form.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSimpan.Click
        Dim Urt As Integer
        Dim TmpStr As String
        Dim Feedback As String

        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("No faktur harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoFaktur.Focus()
            Exit Sub
        End If
        If TxtKdSupplier.Text.Trim.Length = 0 Then
            MessageBox.Show("Supplier harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdSupplier.Focus()
            Exit Sub
        End If
        If LvItems.Items.Count = 0 Then
            MessageBox.Show("Item yang dibeli belum diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdBarang.Focus()
            Exit Sub
        Else

            Feedback = MessageBox.Show("Anda yakin akan simpan . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Feedback = vbNo Then Exit Sub
            FlagPPN = ""
            TmpStr = ""
            If ChkPPn.Checked = True Then
                FlagPPN = "Y"
            Else
                FlagPPN = "T"
            End If

            ' The amount-in-words text is built from the rounded grand total before any connection
            ' is opened and is stored in the terbilang column.
            TmpStr = General_Class.SayRupiah(Math.Round(ChangeDotToNothing(TxtGrandTotal.Text), 0), True)
            OpenConn()
            ' For new orders the invoice number is regenerated right before saving, so an order
            ' started earlier takes the next free number at save time rather than the one shown at
            ' start.
            If BtnSimpan.Text = "&Simpan" Then
                TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "PO" & General_Class.Get_Last_Number("purchase_preorder", "no_faktur", 3, _
                    "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "PO")
                KodeVoucher = GetLastNumber(Format(TglFaktur.Value, "yyyyMM"), "JE01", KodePerusahaan)
            End If
            CloseConn()

            Try
                OpenConnTrans()
                Cmd.Transaction = Cn.BeginTransaction

                If BtnSimpan.Text = "&Simpan" Then
                    ' Header values are quoted text, with dates as yyyy-MM-dd and timestamps as
                    ' yyyy-MM-dd HH:mm:ss; tgl_input and tgl_update get the same time on insert.
                    SQL = "Insert Into Purchase_Preorder (Kode_perusahaan,no_faktur,Tanggal,kode_supplier,userid,terbilang,PPN,Gtotal,tgl_input,tgl_update)"
                    SQL = SQL & "values('" & KodePerusahaan & "','" & Replace(TxtNoFaktur.Text.ToUpper, "'", "''") & "','"
                    SQL = SQL & Format(TglFaktur.Value, "yyyy-MM-dd") & "','" & Replace(TxtKdSupplier.Text.ToUpper, "'", "''") & "','"
                    SQL = SQL & UserID & "','" & TmpStr & "','"
                    SQL = SQL & ChangeDotToNothing(TxtPPn.Text) & "','" & ChangeDotToNothing(TxtGrandTotal.Text) & "','"
                    SQL = SQL & Format(Now, "yyyy-MM-dd HH:mm:ss") & "','" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "')"
                    ExecuteTrans(SQL, False, -1, "")

                    ' One detail insert per grid row. Numeric columns are written unquoted after
                    ' ChangeDotToNothing, taking quantity from column 9, purchase price from 7,
                    ' selling price from 8, total from 10 and stock from 11.
                    For Urt = 0 To LvItems.Items.Count - 1
                        SQL = "Insert into Purchase_PreOrder_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                        SQL = SQL & "kode_supplier,kode_barang,jumlah,harga,harga_jual,total,stock)"
                        SQL = SQL & "Values('" & KodePerusahaan & "','" & Replace(TxtNoFaktur.Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(1).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(2).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(3).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(4).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(5).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(6).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).Text.ToUpper, "'", "''") & "',"
                        SQL = SQL & ChangeDotToNothing(LvItems.Items(Urt).SubItems(9).Text) & ","
                        SQL = SQL & ChangeDotToNothing(LvItems.Items(Urt).SubItems(7).Text) & ","
                        SQL = SQL & ChangeDotToNothing(LvItems.Items(Urt).SubItems(8).Text) & ","
                        SQL = SQL & ChangeDotToNothing(LvItems.Items(Urt).SubItems(10).Text) & ","
                        SQL = SQL & ChangeDotToNothing(LvItems.Items(Urt).SubItems(11).Text) & ")"
                        ExecuteTrans(SQL, False, -1, "")
                    Next
                Else
                    ' In update mode only date, supplier, user, words, surcharge, grand total and
                    ' tgl_update change; tgl_input and the invoice number stay as stored.
                    SQL = "Update Purchase_PreOrder SET tanggal = '" & Format(TglFaktur.Value, "yyyy-MM-dd") & "',"
                    SQL = SQL & "kode_supplier = '" & Replace(TxtKdSupplier.Text.ToUpper, "'", "''") & "',userid = '" & UserID & "',"
                    SQL = SQL & "Terbilang = '" & TmpStr & "',ppn = '" & ChangeDotToNothing(TxtPPn.Text) & "',"
                    SQL = SQL & "gtotal = '" & ChangeDotToNothing(TxtGrandTotal.Text) & "',tgl_update = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' "
                    SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
                    ExecuteTrans(SQL, False, -1, "")

                    ' Replacing all lines rather than matching them means rows removed from the
                    ' grid disappear and edited rows are written fresh.
                    ExecuteTrans("delete from Purchase_PreOrder_Details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text.ToUpper, "'", "''") & "'", False, -1, "")

                    For Urt = 0 To LvItems.Items.Count - 1
                        SQL = "Insert into Purchase_PreOrder_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                        SQL = SQL & "kode_supplier,kode_barang,jumlah,harga,harga_jual,total,stock)"
                        SQL = SQL & "Values('" & KodePerusahaan & "','" & Replace(TxtNoFaktur.Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(1).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(2).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(3).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(4).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(5).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).SubItems(6).Text.ToUpper, "'", "''") & "','"
                        SQL = SQL & Replace(LvItems.Items(Urt).Text.ToUpper, "'", "''") & "',"
                        SQL = SQL & ChangeDotToNothing(LvItems.Items(Urt).SubItems(9).Text) & ","
                        SQL = SQL & ChangeDotToNothing(LvItems.Items(Urt).SubItems(7).Text) & ","
                        SQL = SQL & ChangeDotToNothing(LvItems.Items(Urt).SubItems(8).Text) & ","
                        SQL = SQL & ChangeDotToNothing(LvItems.Items(Urt).SubItems(10).Text) & ","
                        SQL = SQL & ChangeDotToNothing(LvItems.Items(Urt).SubItems(11).Text) & ")"
                        ExecuteTrans(SQL, False, -1, "")
                    Next
                End If
                Cmd.Transaction.Commit()
                ' Printing runs before CloseTrans because Cetak_Faktur reads through BindingTrans
                ' on the transaction connection.
                Cetak_Faktur()
                CloseTrans()
            Catch ex As Exception
                CloseTrans()
                WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
                MessageBox.Show(ex.Message)
            End Try
            ' Runs after both success and failure, so the form returns to a blank new order either
            ' way.
            Kosong()
            TxtKdSupplier.Focus()
            Print_Form.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the order's invoice report in Print_Form. It first checks the header exists through
    ''' BindingTrans, so a transaction connection must already be open; with no row nothing is
    ''' shown.
    ''' </summary>
    Private Sub Cetak_Faktur()
        SQL = "select top 1 no_faktur from Purchase_PreOrder where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
        Using DT As DataSet = BindingTrans(SQL, False)
            If DT.Tables("MyTable").Rows.Count = 0 Then
                Exit Sub
            End If
            Dim MyReport As New Purchase_Preorder_Faktur
            With Print_Form
                MyReport.SetDataSource(DT)
                MyReport.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                ' The record selection formula limits the report to this company and invoice
                ' number, matching the check above.
                CRSF = "{Purchase_PreOrder.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Purchase_PreOrder.No_faktur} = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'"
                MyReport.RecordSelectionFormula = CRSF
                MyReport.SummaryInfo.ReportTitle = ""
                ' The suffix is appended only when missing, so repeated prints do not grow the
                ' window title.
                If Not .Text.EndsWith(" | Faktur Purchase Preorder") Then .Text = .Text & " | Faktur Purchase Preorder"
                .CrystalReportViewer1.ReportSource = MyReport
                .CrystalReportViewer1.DisplayGroupTree = False
                .Refresh()
                .Show()
            End With
        End Using
    End Sub
    Private Sub ChkPPn_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles ChkPPn.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub
    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdBarang.Focus()
    End Sub
    ''' <summary>
    ''' Empty box: regenerate the next invoice number. Otherwise load the order with its lines and
    ''' supplier via an inner join ordered by urut; an order with no detail rows returns nothing and
    ''' resets the form like an unknown number.
    ''' </summary>
    Public Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        Dim TmpL As ListViewItem

        If TxtNoFaktur.Text.Trim.Length = 0 Then
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "PO" & General_Class.Get_Last_Number("Purchase_PreOrder", "no_faktur", 3, _
               "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "PO")
            Exit Sub
        Else
            OpenConn()
            SQL = "select Purchase_PreOrder.*,Purchase_PreOrder_Details.*,suppliers.nama as namasupplier,"
            SQL = SQL & "suppliers.alamat,suppliers.contact_person,suppliers.hp "
            SQL = SQL & "from Purchase_PreOrder inner join Purchase_PreOrder_Details on Purchase_PreOrder.kode_perusahaan = Purchase_PreOrder_Details.kode_perusahaan and "
            SQL = SQL & "Purchase_PreOrder.no_faktur = Purchase_PreOrder_Details.no_faktur "
            SQL = SQL & "inner join suppliers on Purchase_PreOrder.kode_perusahaan = suppliers.kode_perusahaan and "
            SQL = SQL & "Purchase_PreOrder.kode_supplier = suppliers.kode_supplier "
            SQL = SQL & "where Purchase_PreOrder.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL = SQL & "Purchase_PreOrder.no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "' order by urut"
            Using DR As SqlDataReader = Open(SQL, False)
                ' The first row carries the header fields and also the first item, so it is added
                ' to the grid here before the loop reads the rest.
                If DR.Read Then
                    ' Setting the date fires TglFaktur_ValueChanged, which overwrites the invoice
                    ' number with a fresh one; the stored number is restored on the next line, so
                    ' this order must stay.
                    TglFaktur.Value = DR.Item("tanggal")
                    TxtNoFaktur.Text = DR.Item("no_faktur")
                    TxtKdSupplier.Text = DR.Item("kode_supplier")
                    TxtNamaSupplier.Text = DR.Item("namasupplier")
                    TxtAlamat.Text = DR.Item("alamat")
                    TxtCP.Text = DR.Item("contact_person") & " (" & DR.Item("hp") & ")"

                    LvItems.Items.Clear()
                    TmpL = LvItems.Items.Add(DR.Item("kode_barang"))
                    TmpL.SubItems.Add(DR.Item("kode_stock_owner"))
                    TmpL.SubItems.Add(DR.Item("kode_jenis"))
                    TmpL.SubItems.Add(DR.Item("kode_merk"))
                    TmpL.SubItems.Add(DR.Item("kode_kategori"))
                    TmpL.SubItems.Add(DR.Item("kode_modal"))
                    TmpL.SubItems.Add(DR.Item("kode_supplier"))
                    TmpL.SubItems.Add(Format(DR.Item("harga"), "N0"))
                    TmpL.SubItems.Add(Format(DR.Item("harga_jual"), "N0"))
                    TmpL.SubItems.Add(Format(DR.Item("jumlah"), "N0"))
                    TmpL.SubItems.Add(Format(DR.Item("total"), "N0"))
                    TmpL.SubItems.Add(Format(DR.Item("stock"), "N0"))

                    Do While DR.Read
                        TmpL = LvItems.Items.Add(DR.Item("kode_barang"))
                        TmpL.SubItems.Add(DR.Item("kode_stock_owner"))
                        TmpL.SubItems.Add(DR.Item("kode_jenis"))
                        TmpL.SubItems.Add(DR.Item("kode_merk"))
                        TmpL.SubItems.Add(DR.Item("kode_kategori"))
                        TmpL.SubItems.Add(DR.Item("kode_modal"))
                        TmpL.SubItems.Add(DR.Item("kode_supplier"))
                        TmpL.SubItems.Add(Format(DR.Item("harga"), "N0"))
                        TmpL.SubItems.Add(Format(DR.Item("harga_jual"), "N0"))
                        TmpL.SubItems.Add(Format(DR.Item("jumlah"), "N0"))
                        TmpL.SubItems.Add(Format(DR.Item("total"), "N0"))
                        TmpL.SubItems.Add(Format(DR.Item("stock"), "N0"))
                    Loop
                    LvSupplier.Visible = False
                    ' A loaded order switches the save button into update mode and enables delete
                    ' and print.
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = True
                    BtnHapus.Enabled = True
                    BtnCetak.Enabled = True
                    BtnHapus.Enabled = True
                    BtnCetak.Enabled = True
                    ' User level "2" may save and print but not delete; level "3" may do none of
                    ' the three. Other levels keep everything enabled.
                    If UserLevel = "2" Then
                        BtnSimpan.Enabled = True
                        BtnHapus.Enabled = False
                        BtnCetak.Enabled = True
                    ElseIf UserLevel = "3" Then
                        BtnSimpan.Enabled = False
                        BtnHapus.Enabled = False
                        BtnCetak.Enabled = False
                    End If
                Else
                    Kosong()
                    TxtKdSupplier.Focus()
                End If
            End Using
        End If
        CloseConn()
        ' Totals are recomputed from the loaded lines rather than taken from the stored grand
        ' total.
        HitungAll()
    End Sub

    ''' <summary>
    ''' Moves the focused grid row back into the edit fields for changing and removes it from the
    ''' grid; it exists only in the fields until ASK adds it again, which also keeps the duplicate
    ''' check from rejecting it.
    ''' </summary>
    Private Sub LvItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvItems.DoubleClick
        If LvItems.Items.Count = 0 Then Exit Sub

        TxtKdBarang.Text = LvItems.FocusedItem.Text
        TxtSO.Text = LvItems.FocusedItem.SubItems(1).Text
        TxtJenis.Text = LvItems.FocusedItem.SubItems(2).Text
        TxtMerk.Text = LvItems.FocusedItem.SubItems(3).Text
        TxtKat.Text = LvItems.FocusedItem.SubItems(4).Text
        TxtKdModal.Text = LvItems.FocusedItem.SubItems(5).Text
        TxtKdSup.Text = LvItems.FocusedItem.SubItems(6).Text
        TxtHBeli.Text = LvItems.FocusedItem.SubItems(7).Text
        TxtHJual.Text = LvItems.FocusedItem.SubItems(8).Text
        ' Quantity was stored N0-formatted; ChangeDotToNothing restores plain digits for the
        ' digit-only box.
        TxtJlh.Text = ChangeDotToNothing(LvItems.FocusedItem.SubItems(9).Text)
        TxtTotal.Text = LvItems.FocusedItem.SubItems(10).Text
        TxtStock.Text = LvItems.FocusedItem.SubItems(11).Text
        LvItems.FocusedItem.Remove()
        LvBarang.Visible = False
        TxtKdBarang.Focus()

        HitungAll()
    End Sub

    ''' <summary>
    ''' After confirmation deletes the order's lines and then its header in one transaction, so no
    ''' detail rows are left for a removed header; success resets the form.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnHapus.Click
        Dim Feedback As String

        Feedback = MessageBox.Show("Anda yakin akan menghapus purchase order ini . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Feedback = vbYes Then
            Try
                OpenConnTrans()
                Cmd.Transaction = Cn.BeginTransaction

                ExecuteTrans("delete from Purchase_PreOrder_Details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'", False, -1, "")
                ExecuteTrans("delete from Purchase_PreOrder where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Replace(TxtNoFaktur.Text, "'", "''") & "'", False, -1, "")

                Cmd.Transaction.Commit()

                CloseTrans()
                Kosong()
                TxtKdSupplier.Focus()

            Catch ex As Exception
                CloseTrans()
                WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Dim GetTotal As Double = 0.0
    ''' <summary>
    ''' Printing needs the transaction connection because Cetak_Faktur reads through BindingTrans;
    ''' the form is reset afterwards.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCetak.Click
        GetTotal = 0.0
        OpenConnTrans()
        Cetak_Faktur()
        CloseTrans()
        Kosong()
        TxtKdSupplier.Focus()
        Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Each date change renumbers the invoice for the new day's sequence, including when a loaded
    ''' order's date is set.
    ''' </summary>
    Private Sub TglFaktur_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TglFaktur.ValueChanged
        OpenConn()
        TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "PO" & General_Class.Get_Last_Number("Purchase_PreOrder", "no_faktur", 3, _
               "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "PO")
        CloseConn()
    End Sub

    ''' <summary>
    ''' Enter chains focus through the item attribute boxes in order SO, type, brand, category,
    ''' capital, supplier code, then purchase price.
    ''' </summary>
    Private Sub TxtSO_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtSO.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtJenis.Focus()
        End If
        If e.KeyChar = "'" Then e.KeyChar = Chr(0)
    End Sub
    Private Sub TxtJenis_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtMerk.Focus()
        End If
        If e.KeyChar = "'" Then e.KeyChar = Chr(0)
    End Sub
    Private Sub TxtMerk_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtMerk.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKat.Focus()
        End If
        If e.KeyChar = "'" Then e.KeyChar = Chr(0)
    End Sub
    Private Sub TxtKat_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtKat.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdModal.Focus()
        End If
        If e.KeyChar = "'" Then e.KeyChar = Chr(0)
    End Sub
    Private Sub TxtKdModal_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtKdModal.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdSup.Focus()
        End If
        If e.KeyChar = "'" Then e.KeyChar = Chr(0)
    End Sub
    Private Sub TxtKdSup_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtKdSup.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHBeli.Focus()
        End If
        If e.KeyChar = "'" Then e.KeyChar = Chr(0)
    End Sub
End Class
