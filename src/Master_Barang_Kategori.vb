Imports System.Data.SqlClient
''' <summary>
''' Item categories (kategori_barang): the third part of an item's key, under a jenis and a merk.
''' Master_Barang offers a category only from these rows, and Master_Jenis_Barang and
''' Master_Merk_Barang refuse to delete a jenis or merk that still has one.
''' </summary>
Public Class Master_Barang_Kategori

    ''' <summary>
    ''' Kosong loads the jenis choices and the full category list before focus goes to the first
    ''' input, so the form opens in insert mode.
    ''' </summary>
    Private Sub Master_Barang_Kategori_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        CmbJenis.Focus()
    End Sub

    ''' <summary>
    ''' A command on the open connection with the values as parameters @p0, @p1, ...
    ''' </summary>
    Private Function Perintah(ByVal Query As String, ByVal ParamArray Nilai() As String) As SqlCommand
        ' The command is bound to Cn and nothing here opens it. Each caller wraps its use between
        ' OpenConn and CloseConn, and Ketemu relies on the connection BtnHapus_Click opened.
        Perintah = New SqlCommand(Query, Cn)
        ' Parameter names follow argument position. Perintah(q, "A", "B") gives @p0 = "A" and @p1
        ' = "B". With no values the loop runs 0 To -1 and adds nothing.
        For n As Integer = 0 To Nilai.Length - 1
            Perintah.Parameters.AddWithValue("@p" & n, Nilai(n))
        Next
    End Function

    ''' <summary>
    ''' Replaces the list with the query's rows. The query must return kode_jenis, kode_merk and
    ''' kode_kategori, and the caller must have opened the connection.
    ''' </summary>
    Private Sub IsiList(ByVal Query As String, ByVal ParamArray Nilai() As String)
        LvKategori.Items.Clear()
        ' The reader closes at End Using, which lets Kosong run its second command on the same
        ' connection afterwards.
        Using Rd As SqlDataReader = Perintah(Query, Nilai).ExecuteReader
            Do While Rd.Read
                ' Jenis goes in the item text, merk in subitem 1 and category in subitem 2.
                ' LvKategori_DoubleClick reads them back by these positions.
                With LvKategori.Items.Add(Rd.Item("kode_jenis"))
                    .SubItems.Add(Rd.Item("kode_merk"))
                    .SubItems.Add(Rd.Item("kode_kategori"))
                End With
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Reloads the jenis choices and the list, clears the inputs and returns to insert mode.
    ''' </summary>
    Private Sub Kosong()
        OpenConn()
        CmbJenis.Items.Clear()
        ' Only active jenis (aktif = 'Y') are offered, while the list below still shows categories
        ' under every jenis.
        Using Rd As SqlDataReader = Perintah("Select kode_jenis From jenis_barang where kode_perusahaan = @p0 and aktif = 'Y' order by kode_jenis", KodePerusahaan).ExecuteReader
            Do While Rd.Read
                CmbJenis.Items.Add(Rd.Item("kode_jenis"))
            Loop
        End Using
        IsiList("Select * From kategori_barang where kode_perusahaan = @p0 order by kode_jenis,kode_merk,kode_kategori", KodePerusahaan)
        CloseConn()

        ' Merk choices depend on the chosen jenis, so they stay empty until
        ' CmbJenis_SelectedIndexChanged refills them.
        CmbMerk.Items.Clear()
        CmbKolom.Items.Clear()
        ' These three names are the column text BtnCari_Click puts into its query.
        CmbKolom.Items.Add("Kode_Jenis")
        CmbKolom.Items.Add("Kode_Merk")
        CmbKolom.Items.Add("Kode_Kategori")
        TxtKdKategori.Text = ""
        TxtValue.Text = ""
        ' Insert mode: Save is on and Delete stays off until TxtKdKategori_Leave finds an existing
        ' row.
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Call Kosong()
        CmbJenis.Focus()
    End Sub

    Private Sub CmbJenis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJenis.SelectedIndexChanged
        OpenConn()
        CmbMerk.Items.Clear()
        ' Only merks registered under the chosen jenis are offered. Any merk chosen before is lost
        ' with the clear above.
        Using Rd As SqlDataReader = Perintah("Select kode_merk From merk_barang where kode_perusahaan = @p0 and kode_jenis = @p1 order by kode_merk", KodePerusahaan, CmbJenis.Text).ExecuteReader
            Do While Rd.Read
                CmbMerk.Items.Add(Rd.Item("kode_merk"))
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' A category has no other column, so an existing one can only be deleted (by user level 1).
    ''' </summary>
    Private Sub TxtKdKategori_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdKategori.Leave
        ' A blank code leaves the buttons as they were.
        If TxtKdKategori.Text.Trim.Length = 0 Then Exit Sub

        OpenConn()
        ' All four key parts must match. A blank jenis or merk finds nothing and leaves the form
        ' in insert mode.
        Using Rd As SqlDataReader = Perintah("Select kode_kategori From kategori_barang where kode_perusahaan = @p0 and kode_jenis = @p1 and kode_merk = @p2 and kode_kategori = @p3", KodePerusahaan, CmbJenis.Text, CmbMerk.Text, TxtKdKategori.Text.Trim).ExecuteReader
            If Rd.Read Then
                ' The typed text is replaced with the stored code, so Ketemu and the delete use
                ' that value.
                TxtKdKategori.Text = Rd.Item("kode_kategori")
                BtnSimpan.Enabled = False
                ' Users of other levels get neither button for an existing category.
                BtnHapus.Enabled = (UserLevel = "1")
            Else
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' A SelectedIndex of -1 means no list entry is chosen, so text typed into the box still
        ' counts as empty.
        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If
        If CmbMerk.SelectedIndex = -1 Then
            MessageBox.Show("Merk barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbMerk.Focus()
            Exit Sub
        End If
        If TxtKdKategori.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode kategori harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdKategori.Focus()
            Exit Sub
        End If

        OpenConn()
        ' The code is stored trimmed and upper-cased, so " ab " is saved as "AB".
        Perintah("Insert Into kategori_barang(Kode_Perusahaan,kode_jenis,kode_merk,kode_kategori) Values(@p0,@p1,@p2,@p3)", KodePerusahaan, CmbJenis.Text, CmbMerk.Text, TxtKdKategori.Text.Trim.ToUpper).ExecuteNonQuery()
        CloseConn()

        ' Reloading shows the new row and returns the form to insert mode.
        Call Kosong()
        CmbJenis.Focus()
    End Sub

    ''' <summary>
    ''' True, after telling the user, when TableName still holds an item of this jenis, merk and
    ''' category. Uses the connection the caller opened.
    ''' </summary>
    Private Function Ketemu(ByVal TableName As String) As Boolean
        ' TableName is joined into the text as given. The category is matched without trimming, as
        ' set by TxtKdKategori_Leave.
        Using Rd As SqlDataReader = Perintah("Select top 1 * from " & TableName & " where kode_perusahaan = @p0 and kode_jenis = @p1 and kode_merk = @p2 and kode_kategori = @p3", KodePerusahaan, CmbJenis.Text, CmbMerk.Text, TxtKdKategori.Text).ExecuteReader
            If Rd.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & ControlChars.Cr & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            End If
        End Using
        Return False
    End Function

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        If MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            OpenConn()
            ' The tables are checked in this order. The first one still holding the key stops the
            ' delete, and its name is shown to the user.
            For Each TableName As String In New String() {"Barang", "Adjustment_Details", "Penjualan_Details", "Purchase_Details", "Purchase_Order_Details", "Retur_Pembelian_Details", "Retur_Pembelian_Kembali_Details", "Retur_Penjualan_Details", "Saldo_Stock", "Transfer_Stock_Details"}
                ' Exit Sub skips the Kosong call below, so the blocked key stays on screen.
                If Ketemu(TableName) Then CloseConn() : Exit Sub
            Next
            ' This runs only after every table in the array has been checked and none holds the
            ' key.
            Perintah("Delete From kategori_barang where kode_perusahaan = @p0 and kode_jenis = @p1 and kode_merk = @p2 and kode_kategori = @p3", KodePerusahaan, CmbJenis.Text, CmbMerk.Text, TxtKdKategori.Text).ExecuteNonQuery()
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' This runs after both a completed delete and a cancel.
        Call Kosong()
        CmbJenis.Focus()
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' Both the column and the value are needed, otherwise nothing happens.
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        ' The column is one of CmbKolom's fixed names; the value is matched anywhere in it.
        OpenConn()
        ' The value is passed untrimmed as a parameter. With column Kode_Merk, the value "AB"
        ' matches "XABY".
        IsiList("Select * From kategori_barang where kode_perusahaan = @p0 and " & CmbKolom.Text & " like '%' + @p1 + '%' order by kode_jenis,kode_merk,kode_kategori", KodePerusahaan, TxtValue.Text)
        CloseConn()
    End Sub

    Private Sub LvKategori_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvKategori.DoubleClick
        If LvKategori.Items.Count = 0 Then Exit Sub

        ' Jenis is set first because its SelectedIndexChanged reloads the merks the next line
        ' searches. When the jenis is not offered, FindStringExact returns -1 and the selection
        ' clears.
        CmbJenis.SelectedIndex = CmbJenis.FindStringExact(LvKategori.FocusedItem.Text)
        CmbMerk.SelectedIndex = CmbMerk.FindStringExact(LvKategori.FocusedItem.SubItems(1).Text)
        TxtKdKategori.Text = LvKategori.FocusedItem.SubItems(2).Text
        ' This reuses the lookup to switch the form to delete mode for the chosen row.
        TxtKdKategori_Leave(LvKategori, e)
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        ' Enter moves focus along jenis, merk, code, then Save.
        If e.KeyChar = Chr(Keys.Return) Then CmbMerk.Focus()
    End Sub

    Private Sub CmbMerk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbMerk.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then TxtKdKategori.Focus()
    End Sub

    Private Sub TxtKdKategori_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdKategori.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then BtnSimpan.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then TxtValue.Focus()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter in the search value runs the search.
        If e.KeyChar = Chr(Keys.Return) Then BtnCari_Click(TxtValue, e)
    End Sub
End Class
