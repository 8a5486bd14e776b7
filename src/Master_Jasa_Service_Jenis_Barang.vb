''' <summary>
''' Maintains a per-company price for each pair of service code and item-type code in
''' Jasa_Service_Jenis_Barang. Kosong reloads both combo boxes and the list view, clears the search
''' fields and puts the form back into insert mode. Leaving either combo with both chosen looks up
''' the pair, which switches BtnSimpan between "&amp;Simpan" (insert) and "&amp;Update" and enables
''' BtnHapus only for an existing row. Save and delete use that mode and the same split key, then
''' call Kosong again. Each database step sits between OpenConn and CloseConn, and the handlers
''' share the SQL and xSplit fields.
''' </summary>
Public Class Master_Jasa_Service_Jenis_Barang

    ''' <summary>
    ''' Fills everything through Kosong first so the Enter-key chain starting at CmbJasa has data to
    ''' pick from.
    ''' </summary>
    Private Sub Master_Users_Accounts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        CmbJasa.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole entry state, so every caller ends up in insert mode with delete disabled,
    ''' whatever was selected before.
    ''' </summary>
    Private Sub Kosong()
        'AutoSize Listview
        LvJJ.Columns(0).Width = 175
        LvJJ.Columns(1).Width = 175
        LvJJ.Columns(2).Width = 70

        Call OpenConn()
        CmbJasa.Items.Clear()
        ' Each item is "code | price" with the price in N0 format, so code J01 with harga 25000
        ' shows as "J01 | 25,000" in an en-US culture; other handlers split on "|" and trim part 0
        ' to get the code back.
        Using Rd As System.Data.SqlClient.SqlDataReader = Open("Select Kode_Jasa,harga From Jasa_service where kode_perusahaan = '" & IxsaDex.KodePerusahaan & "' order by kode_jasa", False)
            Do While Rd.Read
                CmbJasa.Items.Add(Rd.Item("kode_jasa") & " | " & Format(Rd.Item("harga"), "N0"))
            Loop
        End Using

        CmbJenis.Items.Clear()
        Using Rd As System.Data.SqlClient.SqlDataReader = Open("Select Kode_Jenis From jenis_barang where kode_perusahaan = '" & IxsaDex.KodePerusahaan & "' order by Kode_Jenis", False)
            Do While Rd.Read
                CmbJenis.Items.Add(Rd.Item("kode_jenis"))
            Loop
        End Using

        TxtHarga.Text = "0"

        LvJJ.Items.Clear()
        SQL = "Select Kode_Jasa, Kode_Jenis, Harga "
        SQL = SQL & "From jasa_service_jenis_barang "
        SQL = SQL & "where kode_perusahaan = '" & IxsaDex.KodePerusahaan & "' "
        SQL = SQL & "order by Kode_Jasa, Kode_Jenis, Harga"
        Using Rd As System.Data.SqlClient.SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                ' Items.Add returns the new item, and its SubItems.Add fills the second column;
                ' the next line reaches the same item through the last index to add the price
                ' column.
                LvJJ.Items.Add(Rd.Item("kode_jasa")).SubItems.Add(Rd.Item("kode_jenis"))
                LvJJ.Items(LvJJ.Items.Count - 1).SubItems.Add(Format(Rd.Item("harga"), "N0"))
            Loop
        End Using
        Call CloseConn()

        CmbParam.Items.Clear()
        CmbParam.Items.Add("Kode_Jasa")
        CmbParam.Items.Add("Kode_Jenis")
        CmbParam.Items.Add("Harga")

        TxtValue.Text = ""

        ' This caption is the mode flag that BtnSimpan_Click compares against, so changing the
        ' text here means changing it in every handler.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        CmbJasa.Focus()
    End Sub

    Private Sub CmbJasa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJasa.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenis.Focus()
        End If
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHarga.Focus()
        End If
    End Sub

    Private Sub TxtHarga_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHarga.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
        ' Only digits and backspace get through; Enter is not among them, so after moving focus it
        ' is also replaced by Chr(0) and swallowed.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub CmbJasa_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbJasa.Leave
        ' Both combos need an item picked from their lists; text that matches no item leaves
        ' SelectedIndex at -1, so no lookup runs and the current mode stays.
        If CmbJasa.SelectedIndex = -1 Then Exit Sub

        If CmbJenis.SelectedIndex = -1 Then Exit Sub

        Call OpenConn()

        ' Splitting "J01 | 25,000" gives "J01 " and " 25,000"; only the trimmed first part is used
        ' as the key.
        xSplit = CmbJasa.Text.Split(CChar("|"))

        SQL = "Select harga From jasa_service_jenis_barang "
        SQL = SQL & "where kode_perusahaan = '" & IxsaDex.KodePerusahaan & "' and "
        SQL = SQL & "kode_jasa = '" & xSplit(0).Trim.Replace("'", "''") & "' and kode_jenis = '" & CmbJenis.Text.Replace("'", "''") & "' "
        Using Rd As System.Data.SqlClient.SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                ' A matching row means the pair already exists, so the form switches to update
                ' mode and allows delete.
                TxtHarga.Text = ChangeDotToNothing(Rd.Item("harga"))
                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
            Else
                ' No row means a new pair: the price starts at 0 and saving will insert.
                TxtHarga.Text = "0"
                BtnSimpan.Text = "&Simpan"
                BtnHapus.Enabled = False
            End If
        End Using

        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Runs the same lookup as CmbJasa_Leave, so whichever combo is left last refreshes the price
    ''' and the mode.
    ''' </summary>
    Private Sub CmbJenis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbJenis.Leave
        If CmbJasa.SelectedIndex = -1 Then Exit Sub

        If CmbJenis.SelectedIndex = -1 Then Exit Sub

        Call OpenConn()

        xSplit = CmbJasa.Text.Split(CChar("|"))

        SQL = "Select harga From jasa_service_jenis_barang "
        SQL = SQL & "where kode_perusahaan = '" & IxsaDex.KodePerusahaan & "' and "
        SQL = SQL & "kode_jasa = '" & xSplit(0).Trim.Replace("'", "''") & "' and kode_jenis = '" & CmbJenis.Text.Replace("'", "''") & "' "
        Using Rd As System.Data.SqlClient.SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                TxtHarga.Text = ChangeDotToNothing(Rd.Item("harga"))
                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
            Else
                TxtHarga.Text = "0"
                BtnSimpan.Text = "&Simpan"
                BtnHapus.Enabled = False
            End If
        End Using

        Call CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' Checks run in field order, and each failure puts focus on the field that has to be
        ' fixed.
        If CmbJasa.SelectedIndex = -1 Then
            MessageBox.Show("Jasa service harus diisi . . ! !", IxsaDex.Judul, _
            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJasa.Focus()
            Exit Sub
        End If

        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Kode jenis harus diisi . . ! !", IxsaDex.Judul, _
            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If

        ' Only emptiness is checked here; TxtHarga_KeyPress is what keeps typed input to digits.
        If TxtHarga.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga harus diisi . . ! !", IxsaDex.Judul, _
            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHarga.Focus()
            Exit Sub
        End If

        Call OpenConn()

        xSplit = CmbJasa.Text.Split(CChar("|"))

        ' The mode comes from the last lookup; insert stores both codes upper-cased, while update
        ' matches them as they appear in the combos.
        If BtnSimpan.Text = "&Simpan" Then
            Call Execute("Insert Into Jasa_Service_Jenis_Barang(Kode_Perusahaan,kode_jasa,kode_jenis,harga) Values('" & IxsaDex.KodePerusahaan & "','" & xSplit(0).Trim.ToUpper.Replace("'", "''") & "','" & CmbJenis.Text.ToUpper.Replace("'", "''") & "','" & TxtHarga.Text.Replace("'", "''") & "')", False)
        Else
            Call Execute("Update Jasa_Service_Jenis_Barang Set Harga = '" & TxtHarga.Text.Replace("'", "''") & "' Where Kode_Perusahaan = '" & IxsaDex.KodePerusahaan & "' and Kode_Jasa = '" & xSplit(0).Trim.Replace("'", "''") & "' and Kode_Jenis = '" & CmbJenis.Text.Replace("'", "''") & "'", False)
        End If

        Call CloseConn()

        ' Reloading after either write shows the change in the list and resets the form to insert
        ' mode.
        Call Kosong()
        CmbJasa.Focus()
    End Sub

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' Kosong runs after both branches, so cancelling also clears the current selection.
        Select Case MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", IxsaDex.Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Case Windows.Forms.DialogResult.Yes
                Call OpenConn()

                xSplit = CmbJasa.Text.Split(CChar("|"))

                ' Deletes by the same three-part key that the lookup matched: company, service
                ' code and type code.
                Call Execute("Delete From Jasa_Service_Jenis_Barang where Kode_Perusahaan = '" & IxsaDex.KodePerusahaan & "' and kode_jasa = '" & xSplit(0).Trim.Replace("'", "''") & "' and kode_jenis = '" & CmbJenis.Text.Replace("'", "''") & "'", False)

                Call CloseConn()
            Case Else
                MessageBox.Show("Penghapusan dibatalkan . . ! !", IxsaDex.Judul, _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select

        Call Kosong()
        CmbJasa.Focus()
    End Sub

    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' A search needs both a column and a value; if either is blank, the list keeps its current
        ' contents.
        If CmbParam.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()

        LvJJ.Items.Clear()
        SQL = "Select Kode_Jasa, Kode_Jenis, Harga "
        SQL = SQL & "From Jasa_Service_Jenis_Barang "
        SQL = SQL & "where kode_perusahaan = '" & IxsaDex.KodePerusahaan & "' and "
        ' The chosen column name goes straight into the query, so selecting Kode_Jenis with the
        ' value A gives "Kode_Jenis like '%A%'".
        SQL = SQL & CmbParam.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
        SQL = SQL & "order by Kode_Jasa, Kode_Jenis, Harga"
        Using Rd As System.Data.SqlClient.SqlDataReader = Open(SQL, False)
            Do While Rd.Read
                LvJJ.Items.Add(Rd.Item("Kode_Jasa")).SubItems.Add(Rd.Item("Kode_Jenis"))
                LvJJ.Items(LvJJ.Items.Count - 1).SubItems.Add(Format(Rd.Item("Harga"), "N0"))
            Loop
        End Using

        Call CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box runs the same search as the button.
            Call BtnCari_Click(TxtValue, e)
        End If
    End Sub

    Private Sub LvJJ_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvJJ.DoubleClick
        ' FocusedItem is read below, so an empty list returns early.
        If LvJJ.Items.Count = 0 Then Exit Sub

        ' Picks the combo item whose trimmed code part equals the row's first column; if nothing
        ' matches, CmbJasa keeps its previous selection.
        For a As Integer = 0 To CmbJasa.Items.Count - 1
            xSplit = CmbJasa.Items(a).ToString.Split(CChar("|"))

            If xSplit(0).Trim = LvJJ.FocusedItem.Text Then
                CmbJasa.SelectedIndex = a
                Exit For
            End If
        Next

        ' Setting the text selects the matching list item, which sets the SelectedIndex that the
        ' lookup requires.
        CmbJenis.Text = LvJJ.FocusedItem.SubItems(1).Text

        ' Focus never leaves a combo here, so the Leave handler is called directly to load the
        ' price and set the mode for the chosen row.
        Call CmbJasa_Leave(LvJJ, e)
    End Sub
End Class
