''' <summary>
''' A form for maintaining the jasa_service rows of the current KodePerusahaan: it lists them, looks
''' one up by code, inserts, updates, deletes and searches by column. Kosong resets the form by
''' reloading the list, clearing the inputs and putting the save button back into "&amp;Simpan"
''' mode. Leaving the code box looks up the code, and double-clicking a list row calls that same
''' handler. A match switches the button caption to "&amp;Update". BtnSimpan_Click then chooses
''' INSERT or UPDATE by reading that caption, so the caption is the mode state the handlers share.
''' Each database step runs between OpenConn and CloseConn and reuses the shared SQL variable.
''' </summary>
Public Class Master_Jasa_Service
    Private Sub Master_Jasa_Service_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Indexes 0 to 2 require three list columns, matching the three values each row gets in
        ' Kosong and BtnCari_Click.
        LvJasa.Columns(0).Width = 160
        LvJasa.Columns(1).Width = 260
        LvJasa.Columns(2).Width = 70
        LvJasa.View = View.Details
        Kosong()
        TxtKode.Focus()
    End Sub
    Private Sub Kosong()
        OpenConn()
        LvJasa.Items.Clear()
        ' Only rows of the current company are listed, sorted by code.
        SQL = "select * from jasa_service where kode_perusahaan = '" & KodePerusahaan & "' order by kode_jasa"
        Using ds As DataSet = Binding(SQL, False)
            Dim i As Integer
            Dim lvItem As ListViewItem
            With ds.Tables("MyTable")
                For i = 0 To .Rows.Count - 1
                    lvItem = LvJasa.Items.Add(.Rows(i)("kode_jasa"))
                    lvItem.SubItems.Add(.Rows(i)("keterangan"))
                    ' "N0" shows the price with group separators and no decimals, so 15000 appears
                    ' as 15,000 under a comma-grouping culture.
                    lvItem.SubItems.Add(Format(.Rows(i)("harga"), "N0"))
                Next
            End With
        End Using
        CloseConn()
        CmbKolom.Items.Clear()
        ' These entries are later placed verbatim into the search SQL as column names, so they
        ' must match jasa_service columns.
        CmbKolom.Items.Add("Kode_Jasa")
        CmbKolom.Items.Add("Keterangan")
        CmbKolom.Items.Add("Harga")
        TxtKode.Text = ""
        TxtKet.Text = ""
        TxtHarga.Text = ""
        TxtValue.Text = ""
        ' The exact caption "&Simpan" is what BtnSimpan_Click tests to choose insert mode; the
        ' ampersand also gives the button its Alt+S shortcut.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub
    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Close()
    End Sub
    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        TxtKode.Focus()
    End Sub
    Private Sub TxtKode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKode.KeyPress
        ' Pressing Enter moves focus along the chain code, description, price, then the save
        ' button.
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If
    End Sub
    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHarga.Focus()
        End If
    End Sub
    Private Sub TxtHarga_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHarga.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
        ' Only digits, minus and backspace pass; any other key, Enter included, becomes Chr(0) and
        ' is dropped, after the focus move above has already happened.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = "-" Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    Private Sub TxtKode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKode.Leave
        ' A blank code skips the lookup and leaves the buttons as they are.
        If TxtKode.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        ' Single quotes are doubled so a code containing ' stays inside the SQL literal.
        Using rd As System.Data.SqlClient.SqlDataReader = Open("Select * From jasa_service Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_jasa = '" & Replace(TxtKode.Text, "'", "''") & "'", False)
            If rd.Read Then
                TxtKode.Text = rd!kode_jasa
                TxtKet.Text = rd!keterangan
                TxtHarga.Text = ChangeDotToNothing(rd!harga)
                ' Only user level "1" may change or delete an existing record; other users see the
                ' Update caption with both buttons disabled, which also stops them re-inserting an
                ' existing code.
                If UserLevel = "1" Then
                    BtnSimpan.Text = "&Update"    'tampilkan tombol Update
                    BtnSimpan.Enabled = True     'enable tombol simpan
                    BtnHapus.Enabled = True      'enable tombol hapus
                Else
                    BtnSimpan.Text = "&Update"   'tampilkan tombol Update
                    BtnSimpan.Enabled = False   'disable tombol Simpan
                    BtnHapus.Enabled = False    'disable tombol hapus
                End If
            Else
                ' An unknown code keeps the typed code, clears the other fields and returns to
                ' insert mode.
                TxtKet.Text = ""
                TxtHarga.Text = ""
                BtnSimpan.Text = "&Simpan"   'tampilkan simpan
                BtnSimpan.Enabled = True    'enable tombol simpan
                BtnHapus.Enabled = False    'disable tombol hapus
            End If
        End Using
        CloseConn()
    End Sub
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' The fields are checked in order, and the first empty one gets the warning and the focus.
        If TxtKode.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode jasa service harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKode.Focus()
            Exit Sub
        End If
        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKet.Focus()
            Exit Sub
        End If
        If TxtHarga.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHarga.Focus()
            Exit Sub
        End If
        OpenConn()
        ' The mode depends on this exact caption text, so renaming the button caption changes
        ' which branch runs.
        If BtnSimpan.Text = "&Simpan" Then      'simpan data jasa service baru
            ' The code and description are stored trimmed and upper-cased, while the price is
            ' stored as typed, inside quotes.
            Execute("Insert Into jasa_service(Kode_Perusahaan,kode_jasa,keterangan,harga)Values('" & _
             KodePerusahaan & "','" & Replace(TxtKode.Text.Trim.ToUpper, "'", "''") & "','" & Replace(TxtKet.Text.Trim.ToUpper, "'", "''") & "','" & _
             Replace(TxtHarga.Text, "'", "''") & "')", False)
        Else    'Update data jasa service lama
            ' The update changes only description and price; the company and code pick the row.
            SQL = "Update jasa_service Set keterangan = '" & Replace(TxtKet.Text.Trim.ToUpper, "'", "''") & "'," & _
            "harga = '" & Replace(TxtHarga.Text.ToUpper, "'", "''") & "' " & _
            "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_jasa = '" & Replace(TxtKode.Text, "'", "''") & "'"
            Execute(SQL, False)
        End If
        CloseConn()
        ' Kosong refreshes the list so the saved row shows, and it returns the form to insert
        ' mode.
        Kosong()
        TxtKode.Focus()
    End Sub
    ''' <summary>
    ''' Returns True after showing a message when TableName holds any row with this company and
    ''' code, otherwise False; TableName is concatenated as is, so it must name a table with
    ''' kode_perusahaan and kode_jasa columns.
    ''' </summary>
    Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        SQL = "Select top 1 * from " & TableName & " "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_jasa = '" & Replace(Fields, "'", "''") & "'"

        Using rd As System.Data.SqlClient.SqlDataReader = Open(SQL, False)
            If rd.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & _
                vbCr & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            End If
        End Using
        Return False
    End Function
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim tny As String = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' The dialog result is held as text and compared with vbYes through implicit conversion.
        If tny = vbYes Then
            OpenConn()
            Execute("Delete From jasa_service where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_jasa = '" & Replace(TxtKode.Text, "'", "''") & "'", False)
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Both branches reset the form, so a cancelled delete also clears the inputs.
        Kosong()
        TxtKode.Focus()
    End Sub
    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' A search needs both a column and a value; otherwise the current list is left unchanged.
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        LvJasa.Items.Clear()
        ' The value is wrapped in % for a contains match, so "OLI" finds "GANTI OLI MESIN".
        SQL = "select * from jasa_service where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' order by kode_jasa"
        Dim ds As DataSet = Binding(SQL, False)
        Dim i As Integer
        Dim lvItem As ListViewItem
        Using ds
            With ds.Tables("MyTable")
                For i = 0 To .Rows.Count - 1
                    lvItem = LvJasa.Items.Add(.Rows(i)("kode_jasa"))
                    lvItem.SubItems.Add(.Rows(i)("keterangan"))
                    lvItem.SubItems.Add(Format(.Rows(i)("harga"), "N0"))
                Next
            End With
        End Using
        CloseConn()
    End Sub
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box runs the search directly, without the button.
            BtnCari_Click(TxtValue, e)
        End If
    End Sub
    Private Sub LvSupp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvJasa.DoubleClick
        If LvJasa.Items.Count = 0 Then Exit Sub
        ' The focused row's code is copied and the code-box lookup is reused, so a double-click
        ' loads the record just as typing its code would.
        TxtKode.Text = LvJasa.Items(LvJasa.FocusedItem.Index).Text
        TxtKode_Leave(LvJasa, e)
    End Sub
End Class
