' Handles item entry on a sales form, from looking up stock to recalculating the sale totals.
' Typing in TxtKdBarang queries purchase lines that still have stock and lists them in LBarang.
' Choosing a row copies its fields into the entry boxes and hides the list. The KeyPress handlers
' move focus from field to field on Enter and filter what can be typed. Every discount change
' calls HitungAll, which recomputes the line total and the totals of the rows already in LJual.
Imports System.Data.SqlClient
Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every change to the code, so each keystroke runs a new query. An empty or blank code
    ''' hides the list and returns before any connection is opened.
    ''' </summary>
    Private Sub TxtKdBarang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKdBarang.TextChanged
        Dim Reader As SqlDataReader

        If TxtKdBarang.Text.Trim.Length = 0 Then
            LBarang.Visible = False
            Exit Sub
        Else
            LBarang.Visible = True
        End If

        ' OpenConn and CloseConn bracket the reader. The Using block disposes the reader before
        ' CloseConn runs.
        Call OpenConn()

        LBarang.Items.Clear()
        ' Joins each active item to its purchase lines on all key columns, so an item is listed
        ' once for each purchase line with a nonzero sisa. The typed code is matched as a prefix
        ' through LIKE, and at most 50 rows are returned in key order.
        SQL = "select top 50 a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier,"
        SQL = SQL & "a.stock,a.harga_jual,b.harga_jual as HJ,isnull(b.no_faktur,'') as no_faktur,b.sisa,b.urut "
        SQL = SQL & "from barang as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_stock_owner = b.kode_stock_owner and "
        SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
        SQL = SQL & "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and "
        SQL = SQL & "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
        ' Single quotes are doubled so that each value stays inside its string literal.
        SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and b.kode_stock_owner = '" & Replace(xKodeSO, "'", "''") & "' and "
        SQL = SQL & "a.kode_barang like '" & Replace(TxtKdBarang.Text, "'", "''") & "%' and a.aktif = 'Y' and b.sisa <> 0 "
        SQL = SQL & "order by a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier"

        Reader = Open(SQL, False)
        Using Reader
            With Reader

                Do While .Read
                    ' LBarang_DoubleClick reads these columns by index 0 to 10, so their order
                    ' here must not change. Column 5 is always the literal X rather than
                    ' kode_modal.
                    Lv = LBarang.Items.Add(.Item("kode_stock_owner"))
                    Lv.SubItems.Add(.Item("kode_jenis"))
                    Lv.SubItems.Add(.Item("kode_merk"))
                    Lv.SubItems.Add(.Item("kode_kategori"))
                    Lv.SubItems.Add(.Item("kode_barang"))
                    Lv.SubItems.Add("X")
                    Lv.SubItems.Add(.Item("kode_supplier"))
                    If IsDBNull(.Item("sisa")) Then
                        Lv.SubItems.Add(Format(.Item("stock"), "N0"))
                    Else
                        Lv.SubItems.Add(Format(.Item("sisa"), "N0"))
                    End If

                    ' Prefers the purchase line's price (HJ) and falls back to the item's
                    ' harga_jual only when it is NULL.
                    If IsDBNull(.Item("HJ")) Then
                        Lv.SubItems.Add(Format(.Item("harga_jual"), "N0"))
                    Else
                        Lv.SubItems.Add(Format(.Item("HJ"), "N0"))
                    End If
                    Lv.SubItems.Add(.Item("no_faktur"))
                    Lv.SubItems.Add(.Item("urut"))
                Loop
            End With
        End Using

        Call CloseConn()
    End Sub

    Private Sub TxtNamaBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdBarang.Focus()
        End If
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            TxtKdBarang.Focus()
        End If
    End Sub

    Private Sub LBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang.DoubleClick
        Dim Nama, Isi As String
        Dim xGalo() As String

        If LBarang.FocusedItem Is Nothing Then Exit Sub
        ' Builds a pipe-joined key with XXX in slot 5. The split gives 0 to 4 for the codes, 6 for
        ' the supplier, 7 for the stock, 8 for the price and 9 for the invoice number. The urut in
        ' column 10 is not included. A pipe inside any field would shift these indexes.
        Nama = LBarang.FocusedItem.Text & "|" & LBarang.FocusedItem.SubItems(1).Text & "|" & LBarang.FocusedItem.SubItems(2).Text & "|" & LBarang.FocusedItem.SubItems(3).Text & "|" & LBarang.FocusedItem.SubItems(4).Text & "|XXX|" & LBarang.FocusedItem.SubItems(6).Text & "|" & LBarang.FocusedItem.SubItems(7).Text & "|" & LBarang.FocusedItem.SubItems(8).Text & "|" & LBarang.FocusedItem.SubItems(9).Text
        xSplit = Nama.Trim.Split("|"c)

        TxtNamaBarang.Text = Nama
        TxtStock.Text = xSplit(7).Trim
        TxtNFBeli.Text = xSplit(9).Trim

        ' With ChkValid checked and a jenis of BT, the price comes from CekStock instead of the
        ' list row. XXX is replaced by field 5 of the GetGalo2 result for this row's urut, and
        ' field 1 of the CekStock reply is shown.
        If ChkValid.Checked And LBarang.FocusedItem.SubItems(1).Text = "BT" Then

            Call OpenConn()

            xGalo = GetGalo2(CInt(LBarang.FocusedItem.SubItems(10).Text)).Split("|"c)

            Isi = CekStock(Replace(Nama, "|XXX|", "|" & xGalo(5).Trim & "|"))
            xSplit = Isi.Split("|"c)
            ' Val reads the numeric prefix of each field, and a missing number gives 0.
            HBeli = Val(xSplit(1).Trim)
            HJual = Val(xSplit(2).Trim)
            TxtHJual.Text = Format(HBeli, "N0")

            Call CloseConn()
        Else
            TxtHJual.Text = ChangeDotToNothing(xSplit(8).Trim)
        End If

        TxtUrut.Text = LBarang.FocusedItem.SubItems(10).Text
        ' Setting the code fires TxtKdBarang_TextChanged, which reruns the search and shows the
        ' list again. That is why hiding LBarang has to come last.
        TxtKdBarang.Text = LBarang.FocusedItem.SubItems(4).Text

        TxtHJual.Focus()
        LBarang.Visible = False
    End Sub

    Private Sub LBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on the list takes the same path as a double click.
            LBarang_DoubleClick(LBarang, e)
        End If
    End Sub

    Private Sub TxtHJual_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJual.KeyPress
        ' After Enter moves focus, the filter below also replaces the Enter character with Chr(0),
        ' because it is not a digit. This swallows the key, and the same holds in every KeyPress
        ' handler here.
        If e.KeyChar = Chr(13) Then
            TxtJlh.Focus()
        End If
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlh.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbSales.Focus()
        End If
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Discount fields also accept a dot. Enter moves to the next visible discount field, or to
    ''' ChkDisc when the next one is hidden.
    ''' </summary>
    Private Sub TxtDisc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc1.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtDisc2.Visible = True Then
                TxtDisc2.Focus()
            Else
                ChkDisc.Focus()
            End If
        End If
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' A blank field is reset to 0 so that HitungAll always has a number to read. The reset also
    ''' fires TextChanged, which recalculates.
    ''' </summary>
    Private Sub TxtDisc1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc1.Leave
        If TxtDisc1.Text.Trim.Length = 0 Then TxtDisc1.Text = "0"
    End Sub

    Private Sub TxtDisc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDisc1.TextChanged
        Call HitungAll()
    End Sub

    Private Sub TxtDisc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc2.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtDisc3.Visible = True Then
                TxtDisc3.Focus()
            Else
                ChkDisc.Focus()
            End If
        End If

        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtDisc2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc2.Leave
        If TxtDisc2.Text.Trim.Length = 0 Then TxtDisc2.Text = "0"
    End Sub

    Private Sub TxtDisc2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDisc2.TextChanged
        Call HitungAll()
    End Sub

    Private Sub TxtDisc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc3.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtDisc4.Visible = True Then
                TxtDisc4.Focus()
            Else
                ChkDisc.Focus()
            End If
        End If
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtDisc3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc3.Leave
        If TxtDisc3.Text.Trim.Length = 0 Then TxtDisc3.Text = "0"
    End Sub

    Private Sub TxtDisc3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDisc3.TextChanged
        Call HitungAll()
    End Sub

    Private Sub TxtDisc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDisc4.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkDisc.Focus()
        End If
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtDisc4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDisc4.Leave
        If TxtDisc4.Text.Trim.Length = 0 Then TxtDisc4.Text = "0"
    End Sub

    Private Sub TxtDisc4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDisc4.TextChanged
        Call HitungAll()
    End Sub

    ''' <summary>
    ''' Discounts are chained: each percentage applies to the total left after the ones before it.
    ''' For example, price 10000, quantity 2 and discounts of 10 then 5 give 20000, then 20000 -
    ''' 2000 = 18000, then 18000 - 900 = 17100.
    ''' </summary>
    Public Sub HitungAll()
        Dim Total, HD1, HD2, HD3, HD4 As Double
        Dim SubJumlah As Integer
        Dim SubTotal, HDN As Double
        Dim a As Integer
        Dim xCB As Double

        Total = 0
        HD1 = 0
        HD2 = 0
        HD3 = 0
        HD4 = 0

        TxtTotal.Text = Format(Val(TxtHJual.Text) * ChangeDotToNothing(TxtJlh.Text), "N0")
        ' Replaces the rough value written to TxtTotal just above, which is overwritten again once
        ' all discounts are applied.
        Total = ChangeDotToNothing(TxtHJual.Text) * ChangeDotToNothing(TxtJlh.Text)

        'Disc 1
        HD1 = Math.Round(((ChangeDotToNothing(Total) / 100) * ChangeDotToComma(TxtDisc1.Text)), 2)
        TxtDisc11.Text = Format(HD1, "N0")
        Total = Total - HD1

        'Disc 2
        HD2 = Math.Round(((ChangeDotToNothing(Total) / 100) * ChangeDotToComma(TxtDisc2.Text)), 2)
        TxtDisc22.Text = Format(HD2, "N0")
        Total = Total - HD2

        'Disc 3
        HD3 = Math.Round(((ChangeDotToNothing(Total) / 100) * ChangeDotToComma(TxtDisc3.Text)), 2)
        TxtDisc33.Text = Format(HD3, "N0")
        Total = Total - HD3

        'Disc 4
        HD4 = Math.Round(((ChangeDotToNothing(Total) / 100) * ChangeDotToComma(TxtDisc4.Text)), 2)
        TxtDisc44.Text = Format(HD4, "N0")
        Total = Total - HD4

        HDN = 0
        ' The nominal discount counts only when ChkDisc is checked, and a blank field counts as 0.
        If ChkDisc.Checked = True Then
            If TxtDiscN.Text.Trim.Length = 0 Then
                HDN = 0
            Else
                HDN = CDbl(TxtDiscN.Text)
            End If
        End If

        ' The limit check reads TxtDiscN whether or not ChkDisc is checked. Going over
        ' xBatasDiskon shows a warning, resets the field to 0 and drops the nominal discount.
        If ChangeDotToNothing(TxtDiscN.Text) > xBatasDiskon Then
            MessageBox.Show("Diskon tidak boleh lebih dari Rp." & Format(xBatasDiskon, "N0") & "!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtDiscN.Text = "0"
            HDN = 0
        End If

        Total = Total - HDN

        ' Each percentage step is rounded to 2 decimals. The final line total is rounded to a
        ' whole number, with halves going away from zero.
        Total = Math.Round(Total, 0, MidpointRounding.AwayFromZero)
        TxtTotal.Text = Format(Total, "N0")

        'ListView

        SubJumlah = 0
        SubTotal = 0

        ' Sums the quantity column (3) and the amount column (4) of every row in LJual. An empty
        ' list leaves both at 0.
        For a = 0 To LJual.Items.Count - 1
            SubJumlah = CInt(SubJumlah + ChangeDotToNothing(LJual.Items(a).SubItems(3).Text))
            SubTotal = SubTotal + ChangeDotToNothing(LJual.Items(a).SubItems(4).Text)
        Next
        TxtSubJumlah.Text = Format(SubJumlah, "N0")

        TxtSubTotal.Text = Format(SubTotal, "N0")
        ' The displayed header discount comes from the subtotal before any deduction. A blank
        ' percent field gives 0 through Val.
        TxtHDiskon.Text = Format(SubTotal * Val(TxtPDiskon.Text) / 100, "N0")
        ' The percent comes off first, then the nominal amount, and PPn is taken on what remains.
        ' For example, 100000 with 10 and 5000 gives 85000, then 9350 for PPn, so the grand total
        ' is 94350.
        If Not (TxtPDiskon.Text.Trim.Length = 0) Then : SubTotal = SubTotal - ((SubTotal * Val(TxtPDiskon.Text)) / 100) : End If
        If Not (TxtNominal.Text.Trim.Length = 0) Then : SubTotal = SubTotal - ChangeDotToNothing(TxtNominal.Text) : End If
        If ChkPPn.Checked = True Then
            ' Math.Round without a mode rounds halves to the nearest even number, unlike the
            ' away-from-zero rounding of the line total.
            TxtPPn.Text = Format(Math.Round(SubTotal * 0.11), "N0")
        Else
            TxtPPn.Text = "0"
        End If
        TxtGrandTotal.Text = Format(SubTotal + ChangeDotToNothing(TxtPPn.Text), "N0")

        xCB = 0
        ' Adds up column 1 of every row in LCB. TxtCBJlh then shows the grand total minus that
        ' sum.
        For a = 0 To LCB.Items.Count - 1
            xCB = xCB + ChangeDotToNothing(LCB.Items(a).SubItems(1).Text)
        Next
        TxtCBJlh.Text = SubTotal + ChangeDotToNothing(TxtPPn.Text) - xCB
    End Sub

End Class
