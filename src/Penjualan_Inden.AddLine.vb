' Builds the line items of an indent sale in the LJual list view and reruns HitungAll whenever the
' price, quantity, discount or PPn inputs change. ASK checks the entry fields and fills blank
' discount pairs with zero. It rejects a repeated row, then opens a connection to read harga_beli
' for the item. When the typed selling price is at or below that cost, Grant_Oto must return True
' before the row is added. Key-press handlers move focus on Enter (TxtPDiskon to TxtNominal,
' ChkPPn to TxtKet, TxtKet to CmbGCB) and filter typed characters.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class Penjualan_Inden
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early Exit Sub leaves LJual unchanged. The subitems are added in a fixed order, and
    ''' the duplicate check depends on it: index 1 holds the item code and index 14 holds TxtNFBeli.
    ''' </summary>
    Private Sub ASK()
        '
        'Add in Listview
        '
        If Me.TxtNamaBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.TxtKdBarang.Focus()
            Exit Sub
        End If

        If Me.TxtKdBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.TxtKdBarang.Focus()
            Exit Sub
        End If

        If Me.TxtHJual.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga jual harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.TxtHJual.Focus()
            Exit Sub
        End If

        ' Val returns 0 for text that does not start with a number, so "abc" is rejected like a
        ' blank or a zero quantity.
        If Me.TxtJlh.Text.Trim.Length = 0 Or Val(Me.TxtJlh.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.TxtJlh.Focus()
            Exit Sub
        End If

        If Me.CmbSales.SelectedIndex = -1 Then
            MessageBox.Show("Sales harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.CmbSales.Focus()
            Exit Sub
        End If

        If Me.TxtDisc1.Text.Trim.Length = 0 Then
            ' Each blank discount is set to "0" together with its paired box, so the matching list
            ' subitems are never empty.
            Me.TxtDisc1.Text = "0" : Me.TxtDisc11.Text = "0"
        End If

        If Me.TxtDisc2.Text.Trim.Length = 0 Then
            Me.TxtDisc2.Text = "0" : Me.TxtDisc22.Text = "0"
        End If

        If Me.TxtDisc3.Text.Trim.Length = 0 Then
            Me.TxtDisc3.Text = "0" : Me.TxtDisc33.Text = "0"
        End If

        If Me.TxtDisc4.Text.Trim.Length = 0 Then
            Me.TxtDisc4.Text = "0" : Me.TxtDisc44.Text = "0"
        End If

        'Validasi double Current
        Dim r As Integer = 0

        For r = 0 To Me.LJual.Items.Count - 1
            ' A row is a duplicate only when the name, the code and TxtNFBeli all match. The same
            ' item under a different TxtNFBeli value can be added again.
            If Me.TxtNamaBarang.Text.ToUpper = Me.LJual.Items(r).Text.ToUpper And _
            Me.TxtKdBarang.Text.ToUpper = Me.LJual.Items(r).SubItems(1).Text And _
            Me.TxtNFBeli.Text.ToUpper = Me.LJual.Items(r).SubItems(14).Text Then
                MessageBox.Show("Kode barang sudah anda masukkan . . ! !", Judul)
                Me.TxtKdBarang.Focus()
                Exit Sub
            End If
        Next


        Call OpenConn()
        ' CInt fails if TxtUrut is empty or not a number. Field 5 of the GetGalo2 result supplies
        ' the kode_modal used in the cost query.
        Dim HB() As String = GetGalo2(CInt(Me.TxtUrut.Text)).Split("|")
        Dim GrantOto As Boolean = False
        '
        'Harga Beli
        '
        xSplit = Me.TxtNamaBarang.Text.Split("|")
        SQL = "select harga_beli from barang where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim.Replace("'", "''") & "' and kode_jenis = '" & xSplit(1).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_merk = '" & xSplit(2).Trim.Replace("'", "''") & "' and kode_kategori = '" & xSplit(3).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_barang = '" & xSplit(4).Trim.Replace("'", "''") & "' and kode_modal = '" & HB(5).Trim.Replace("'", "''") & "' and "
        SQL = SQL & "kode_supplier = '" & xSplit(6).Trim.Replace("'", "''") & "'"
        ' Only the first matching row is read. If no row is found, GrantOto stays False and no
        ' authorization is asked for.
        Using RsCek As SqlDataReader = Open(SQL, False)
            If RsCek.Read Then
                ' The test uses <=, so a price exactly equal to harga_beli also needs
                ' authorization.
                If ChangeDotToNothing(Me.TxtHJual.Text) <= RsCek("harga_beli") Then
                    GrantOto = True
                End If
            End If
        End Using


        If GrantOto = True Then
            ' The connection is closed before exiting, so a refused authorization does not leave
            ' it open.
            If Grant_Oto("JUAL DIBAWAH HARGA MODAL", True) = False Then Call CloseConn() : Exit Sub
        End If
        Call CloseConn()

        ' Adding the item and its subitems in this order keeps the column positions that the
        ' duplicate check reads.
        Dim lst As ListViewItem = Me.LJual.Items.Add(Me.TxtNamaBarang.Text)

        lst.SubItems.Add(Me.TxtKdBarang.Text.Trim.ToUpper)
        lst.SubItems.Add(Format(ChangeDotToNothing(Me.TxtHJual.Text), "N0"))
        lst.SubItems.Add(Format(ChangeDotToNothing(Me.TxtJlh.Text), "N0"))
        lst.SubItems.Add(Me.TxtTotal.Text)
        lst.SubItems.Add(Me.TxtDisc1.Text)
        lst.SubItems.Add(Me.TxtDisc11.Text)
        lst.SubItems.Add(Me.TxtDisc2.Text)
        lst.SubItems.Add(Me.TxtDisc22.Text)
        lst.SubItems.Add(Me.TxtDisc3.Text)
        lst.SubItems.Add(Me.TxtDisc33.Text)
        lst.SubItems.Add(Me.TxtDisc4.Text)
        lst.SubItems.Add(Me.TxtDisc44.Text)
        lst.SubItems.Add(Me.CmbSales.Text)
        lst.SubItems.Add(Me.TxtNFBeli.Text)
        lst.SubItems.Add(Me.TxtUrut.Text)
        lst.SubItems.Add(Me.TxtDiscN.Text)

        Call HitungAll()

        '
        'Inisialisasi
        '
        Me.TxtKdBarang.Text = ""
        Me.TxtNamaBarang.Text = ""
        Me.TxtStock.Text = "0"
        Me.TxtHJual.Text = "0"
        Me.TxtJlh.Text = "0"
        Me.TxtTotal.Text = "0"
        Me.CmbSales.SelectedIndex = -1
        Me.TxtDisc1.Text = "0" : Me.TxtDisc11.Text = "0" : Me.TxtDisc2.Text = "0" : Me.TxtDisc22.Text = "0"
        Me.TxtDisc3.Text = "0" : Me.TxtDisc33.Text = "0" : Me.TxtDisc4.Text = "0" : Me.TxtDisc44.Text = "0"

        Me.TxtNFBeli.Text = "" : Me.TxtUrut.Text = "" : Me.TxtDiscN.Text = "0"

        ' Yes returns focus to the item code for another line. No moves on to the overall discount
        ' field.
        Dim ModePrint As String = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ModePrint = vbYes Then
            Me.TxtKdBarang.Focus()
            Exit Sub
        Else
            Me.TxtPDiskon.Focus()
            Exit Sub
        End If


    End Sub

    Private Sub TxtJlh_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh.Leave

    End Sub

    Private Sub TxtJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlh.TextChanged
        Call HitungAll()
    End Sub

    Private Sub TxtHJual_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHJual.Leave
        If Me.TxtHJual.Text.Trim.Length = 0 Then Exit Sub
        ' Val stops reading at the first character it cannot use, so "12.500" is read as 12.5
        ' before it is compared with HBeli.
        If Val(Me.TxtHJual.Text) < Me.HBeli Then

            If Grant_Oto("JUAL DIBAWAH HARGA MODAL", True) = False Then Exit Sub
            MessageBox.Show("Harga jual tidak boleh kurang dari harga beli . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If
    End Sub

    Private Sub TxtHJual_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHJual.TextChanged
        Call HitungAll()
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.CmbGCB.Focus()
        End If

        'Kutip Satu
        If e.KeyChar = "'" Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtPDiskon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPDiskon.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.TxtNominal.Focus()
        End If

        ' Only digits, Backspace and '.' are allowed through. The Enter key is also blanked here,
        ' after it has already moved focus.
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or _
                e.KeyChar = ChrW(Keys.Back) Or e.KeyChar = ".") Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub ChkPPn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkPPn.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.TxtKet.Focus()
        End If
    End Sub

    Private Sub TxtPDiskon_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPDiskon.Leave
        ' A blank overall discount becomes "0" when the field loses focus.
        If Me.TxtPDiskon.Text.Trim.Length = 0 Then Me.TxtPDiskon.Text = "0"
    End Sub

    Private Sub TxtPDiskon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPDiskon.TextChanged
        Call HitungAll()
    End Sub


    ''' <summary>
    ''' Checking or unchecking PPn reruns HitungAll, the same as a change to any of the amount
    ''' fields.
    ''' </summary>
    Private Sub ChkPPn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPPn.CheckedChanged
        Call HitungAll()
    End Sub

End Class
