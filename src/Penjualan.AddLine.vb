' Adds a sale line to the LJual list after several checks: the item, price, quantity, sales person
' and, for "BT" items, a technician must be present; the line must not be a duplicate; no discount
' may exceed the company limit; and selling below purchase price needs authorization. The item
' text is a "|"-separated key whose fields map to the barang columns. Field 5, kode_modal, comes
' from GetGalo2 of TxtUrut instead. The field event handlers keep totals current through HitungAll
' and check quantity against stock and price against HBeli.
Imports System.Data.SqlClient
Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The required-field checks run before OpenConn, so their early exits leave no connection
    ''' open. The database checks run after it.
    ''' </summary>
    Private Sub ASK()
        Dim xDistNF As Boolean
        Dim xSplit5() As String
        Dim ItmX As ListViewItem
        Dim a As String
        Dim I As Integer

        xSplit = TxtNamaBarang.Text.Split("|")
        If TxtNamaBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdBarang.Focus()
            Exit Sub
        End If
        If TxtKdBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdBarang.Focus()
            Exit Sub
        End If
        If TxtHJual.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga jual harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHJual.Focus()
            Exit Sub
        End If
        If TxtJlh.Text.Trim.Length = 0 Or Val(TxtJlh.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtJlh.Focus()
            Exit Sub
        End If
        If CmbSales.SelectedIndex = -1 Then
            MessageBox.Show("Sales harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSales.Focus()
            Exit Sub
        End If
        ' Index 1 is the kode_jenis field of the item key. Only jenis "BT" requires a technician.
        If xSplit(1).Trim = "BT" Then
            If CmbTeknisi.Text.Trim.Length = 0 Then
                MessageBox.Show("Teknisi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbTeknisi.Focus()
                Exit Sub
            End If
        End If
        ' A blank discount and its paired field are both set to "0". The limit comparison and the
        ' stored row then always get a number.
        If TxtDisc1.Text.Trim.Length = 0 Then
            TxtDisc1.Text = "0"
            TxtDisc11.Text = "0"
        End If
        If TxtDisc2.Text.Trim.Length = 0 Then
            TxtDisc2.Text = "0"
            TxtDisc22.Text = "0"
        End If
        If TxtDisc3.Text.Trim.Length = 0 Then
            TxtDisc3.Text = "0"
            TxtDisc33.Text = "0"
        End If
        If TxtDisc4.Text.Trim.Length = 0 Then
            TxtDisc4.Text = "0"
            TxtDisc44.Text = "0"
        End If

        OpenConn()

        ' An existing row counts as a match when key fields 0–4 and 6 match and field 5 of
        ' GetGalo2 matches. That field 5 comes from the row's subitem 15, which holds the TxtUrut
        ' value stored below. The same item with a different kode_modal can therefore be added as
        ' a separate line.
        For I = 0 To LJual.Items.Count - 1
            xSplit = TxtNamaBarang.Text.Split("|")
            xSplit2 = LJual.Items.Item(I).Text.Split("|")
            xSplit3 = GetGalo2(TxtUrut.Text).Split("|")
            xSplit4 = GetGalo2(LJual.Items.Item(I).SubItems(15).Text).Split("|")
            If xSplit(0).Trim = xSplit2(0).Trim And xSplit(1).Trim = xSplit2(1).Trim And xSplit(2).Trim = xSplit2(2).Trim And xSplit(3).Trim = xSplit2(3).Trim And xSplit(4).Trim = xSplit2(4).Trim And xSplit3(5).Trim = xSplit4(5).Trim And xSplit(6).Trim = xSplit2(6).Trim Then
                MessageBox.Show("Kode barang sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtKdBarang.Focus()
                Exit Sub
            End If
        Next

        ' The company's persen_diskon is the upper bound for each of the four discounts. If the
        ' company row is missing, no discount is checked.
        SQL = "Select persen_diskon from perusahaan where kode_perusahaan = '" & KodePerusahaan.Replace("'", "''") & "'"
        Using DrDiskon As SqlDataReader = Open(SQL, False)
            If DrDiskon.Read Then
                ' On failure, only the offending discount is reset to 0. The reader and connection
                ' are closed before leaving.
                If ChangeDotToComma1(TxtDisc1.Text) > ChangeDotToComma1(DrDiskon.Item("persen_diskon")) Then
                    MessageBox.Show("Persen diskon 1 tidak boleh lebih dari batas!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtDisc1.Text = "0"
                    TxtDisc1.Focus()
                    DrDiskon.Close()
                    CloseConn()
                    Exit Sub
                End If
                If ChangeDotToComma1(TxtDisc2.Text) > ChangeDotToComma1(DrDiskon.Item("persen_diskon")) Then
                    MessageBox.Show("Persen diskon 2 tidak boleh lebih dari batas!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtDisc2.Text = "0"
                    TxtDisc2.Focus()
                    DrDiskon.Close()
                    CloseConn()
                    Exit Sub
                End If
                If ChangeDotToComma1(TxtDisc3.Text) > ChangeDotToComma1(DrDiskon.Item("persen_diskon")) Then
                    MessageBox.Show("Persen diskon 3 tidak boleh lebih dari batas!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtDisc3.Text = "0"
                    TxtDisc3.Focus()
                    DrDiskon.Close()
                    CloseConn()
                    Exit Sub
                End If
                If ChangeDotToComma1(TxtDisc4.Text) > ChangeDotToComma1(DrDiskon.Item("persen_diskon")) Then
                    MessageBox.Show("Persen diskon 4 tidak boleh lebih dari batas!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtDisc4.Text = "0"
                    TxtDisc4.Focus()
                    DrDiskon.Close()
                    CloseConn()
                    Exit Sub
                End If
            End If
        End Using

        ' kode_modal for the price lookup comes from TxtUrut's decoded field 5, not from the item
        ' text.
        xSplit5 = GetGalo2(TxtUrut.Text).Split("|")
        xDistNF = False

        xSplit = TxtNamaBarang.Text.Split("|")
        ' Every value has its single quotes doubled before it is put into the query string.
        SQL = "select harga_beli from barang where kode_perusahaan = '" & KodePerusahaan.Replace("'", "''") & "' and "
        SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim.Replace("'", "''") & "' and kode_jenis = '" & xSplit(1).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_merk = '" & xSplit(2).Trim.Replace("'", "''") & "' and kode_kategori = '" & xSplit(3).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_barang = '" & xSplit(4).Trim.Replace("'", "''") & "' and kode_modal = '" & xSplit5(5).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_supplier = '" & xSplit(6).Trim.Replace("'", "''") & "'"

        Using DrBeli As SqlDataReader = Open(SQL, False)
            If DrBeli.Read Then
                ' If no barang row matches, xDistNF stays False and no authorization is asked for.
                If ChangeDotToNothing(TxtHJual.Text) < DrBeli.Item("harga_beli") Then xDistNF = True
            End If
        End Using
        If xDistNF = True Then
            ' This repeats the TxtHJual_Leave check, but against harga_beli read fresh from the
            ' database rather than the cached HBeli. A refused authorization leaves the line
            ' unadded.
            If Grant_Oto("JUAL DIBAWAH HARGA MODAL", True) = False Then CloseConn() : Exit Sub
        End If

        CloseConn()
        ' The subitem order fixes the column indexes used elsewhere. TxtUrut must stay at index 15
        ' for the duplicate check above.
        ItmX = LJual.Items.Add(TxtNamaBarang.Text)
        ItmX.SubItems.Add(TxtKdBarang.Text.Trim.ToUpper)
        ItmX.SubItems.Add(Format(ChangeDotToNothing(TxtHJual.Text), "N0"))
        ItmX.SubItems.Add(Format(ChangeDotToNothing(TxtJlh.Text), "N0"))
        ItmX.SubItems.Add(TxtTotal.Text)
        ItmX.SubItems.Add(TxtDisc1.Text)
        ItmX.SubItems.Add(TxtDisc11.Text)
        ItmX.SubItems.Add(TxtDisc2.Text)
        ItmX.SubItems.Add(TxtDisc22.Text)
        ItmX.SubItems.Add(TxtDisc3.Text)
        ItmX.SubItems.Add(TxtDisc33.Text)
        ItmX.SubItems.Add(TxtDisc4.Text)
        ItmX.SubItems.Add(TxtDisc44.Text)
        ItmX.SubItems.Add(CmbSales.Text)
        ItmX.SubItems.Add(TxtNFBeli.Text)
        ItmX.SubItems.Add(TxtUrut.Text)
        ItmX.SubItems.Add(TxtDiscN.Text)
        ItmX.SubItems.Add(CmbTeknisi.Text)

        ' Totals are recomputed before the inputs are cleared. HBeli and HJual are reset so the
        ' next item's price check does not reuse stale values.
        HitungAll()
        TxtKdBarang.Text = "" : TxtNamaBarang.Text = "" : TxtStock.Text = "0"
        TxtScan.Text = ""
        TxtHJual.Text = "0" : TxtJlh.Text = "0" : TxtTotal.Text = "0"
        CmbSales.SelectedIndex = -1 : CmbTeknisi.SelectedIndex = -1
        TxtDisc1.Text = "0" : TxtDisc11.Text = "0" : TxtDisc2.Text = "0" : TxtDisc22.Text = "0" : TxtDisc3.Text = "0" : TxtDisc33.Text = "0" : TxtDisc4.Text = "0" : TxtDisc44.Text = "0"
        TxtNFBeli.Text = "" : TxtUrut.Text = "" : TxtDiscN.Text = "0" : HBeli = 0 : HJual = 0

        ' Yes returns to the item code for another entry. No moves to the invoice-level discount.
        a = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If a = vbYes Then
            TxtKdBarang.Focus()
        Else
            TxtPDiskon.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The stock check applies only while the save button reads "&amp;Simpan". Example: with stock
    ''' 5 and quantity 7, the quantity is reset to 0 and focus stays on it.
    ''' </summary>
    Private Sub TxtJlh_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh.Leave
        If BtnSimpan.Text = "&Simpan" Then
            If ChangeDotToNothing(TxtStock.Text) < Val(TxtJlh.Text) Then
                MessageBox.Show("Stock tidak mencukupi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TxtJlh.Text = "0" : TxtJlh.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' If the price is below HBeli and the user lacks the "JUAL DIBAWAH HARGA MODAL" right, the
    ''' price reverts to the HJual value. A blank price is skipped here and caught by ASK.
    ''' </summary>
    Private Sub TxtHJual_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHJual.Leave
        If TxtHJual.Text.Trim.Length = 0 Then Exit Sub
        If ChangeDotToNothing(TxtHJual.Text) < HBeli Then
            If Grant_Oto("JUAL DIBAWAH HARGA MODAL", True) = False Then
                MessageBox.Show("Harga jual tidak boleh kurang dari harga beli . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TxtHJual.Text = HJual : Exit Sub
            End If
        End If

    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress

        ' Enter moves focus to CmbGCB. An apostrophe keystroke is replaced so it never reaches the
        ' text.
        If e.KeyChar = Chr(13) Then
            CmbGCB.Focus()
        End If

        If e.KeyChar = "'"c Then
            e.KeyChar = ""
            Exit Sub
        End If

    End Sub

    Private Sub TxtPDiskon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPDiskon.KeyPress
        If e.KeyChar = Chr(13) Then TxtNominal.Focus()
        ' Only digits, backspace and a dot pass through. Enter also falls outside this set, so it
        ' is blanked after focus moves to TxtNominal.
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or e.KeyChar = Chr(8) Or e.KeyChar = "."c) Then e.KeyChar = ""
    End Sub

    Private Sub ChkPPn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkPPn.KeyPress
        If e.KeyChar = Chr(13) Then TxtKet.Focus()
    End Sub

    Private Sub ChkPPn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPPn.CheckedChanged
        HitungAll()
    End Sub

    Private Sub TxtPDiskon_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPDiskon.Leave
        ' Leaving the field blank stores "0" so later discount calculations see a number.
        If TxtPDiskon.Text.Trim.Length = 0 Then TxtPDiskon.Text = "0"
    End Sub

    ''' <summary>
    ''' HitungAll runs on every edit of price, quantity or invoice discount, so totals follow each
    ''' keystroke.
    ''' </summary>
    Private Sub TxtHJual_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHJual.TextChanged
        HitungAll()
    End Sub

    Private Sub TxtPDiskon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPDiskon.TextChanged
        HitungAll()
    End Sub

    Private Sub TxtJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh.TextChanged
        HitungAll()
    End Sub

End Class
