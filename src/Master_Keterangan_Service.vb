''' <summary>
''' Maintains the service description records in keterangan_service for the current company
''' (KodePerusahaan): it lists them, loads one into the edit fields, and inserts, updates or deletes
''' it. Kosong reloads the list and resets the inputs, and it runs after load, clear, save and
''' delete. The BtnSimpan caption is the form's mode: TxtKet_Leave sets "&amp;Update" when a
''' matching row exists, Kosong and a failed lookup set "&amp;Simpan", and BtnSimpan_Click inserts
''' or updates on that text. Each database step is wrapped in OpenConn and CloseConn, and only user
''' level "1" may change an existing record.
''' </summary>
Public Class Master_Keterangan_Service

    ''' <summary>
    ''' Columns 0 to 3 hold the values Kosong adds for each row: the description, then price,
    ''' minimum price and flag.
    ''' </summary>
    Private Sub Master_Keterangan_Service_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LvKet.Columns(0).Width = 330
        LvKet.Columns(1).Width = 80
        LvKet.Columns(2).Width = 80
        LvKet.Columns(3).Width = 80
        LvKet.View = View.Details
        Call Kosong()
        TxtKet.Focus()
    End Sub

    ''' <summary>
    ''' Clears and refills the list from all rows of the current company, sorted by description. It
    ''' then rebuilds the search and flag choices and resets the inputs, leaving the caption
    ''' "&amp;Simpan" so the next save inserts.
    ''' </summary>
    Private Sub Kosong()
        Call OpenConn()
        Dim MyTable As Data.DataTable
        Dim ListItem As ListViewItem
        Dim i As Integer

        LvKet.Items.Clear()
        SQL = "select * from keterangan_service where kode_perusahaan = '" _
            & KodePerusahaan & "' order by keterangan"
        Using MySet As Data.DataSet = Binding(SQL, False)
            MyTable = MySet.Tables("MyTable")
            For i = 0 To MyTable.Rows.Count - 1
                ListItem = LvKet.Items.Add(MyTable.Rows(i).Item("keterangan"))
                ' N0 gives digit grouping with no decimals, so 15000 shows as "15,000" under a
                ' culture that groups with commas.
                ListItem.SubItems.Add(Format(MyTable.Rows(i).Item("harga"), "N0"))
                ListItem.SubItems.Add(Format(MyTable.Rows(i).Item("harga_minimum"), "N0"))
                ListItem.SubItems.Add(General_Class.CekNULL(MyTable.Rows(i).Item("flag_bt_tj")))
            Next
            MyTable = Nothing
        End Using

        Call CloseConn()

        ' BtnCari_Click puts the chosen entry into its WHERE clause as a column name, so each
        ' entry must match a column of keterangan_service.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Keterangan")
        CmbKolom.Items.Add("Harga")
        CmbKolom.Items.Add("Harga_Minimum")
        CmbKolom.Items.Add("Flag_BT_TJ")

        CmbFlag.Items.Clear()
        CmbFlag.Items.Add("Y")
        CmbFlag.Items.Add("T")
        ' Index 1 makes "T" the default flag for a new entry.
        CmbFlag.SelectedIndex = 1

        TxtKet.Text = ""
        ' The "0" defaults let a new entry pass the empty-field checks in BtnSimpan_Click.
        TxtHarga.Text = "0"
        TxtHargaMin.Text = "0"
        TxtValue.Text = ""
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Call Kosong()
        TxtKet.Focus()
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHarga.Focus()
        End If
    End Sub

    Private Sub TxtHarga_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHarga.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHargaMin.Focus()
        End If

        ' Only digits, the minus sign and backspace (Chr(8)) pass. Any other key is overwritten so
        ' it is not typed; this includes Enter, after focus has already moved.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = "-" Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtHargaMin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHargaMin.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbFlag.Focus()
        End If

        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = "-" Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Looks up the typed description as an exact match for the current company. A hit fills the
    ''' fields and switches to update mode. A miss resets the prices and flag and stays in insert
    ''' mode. LvKet_DoubleClick also calls it.
    ''' </summary>
    Private Sub TxtKet_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKet.Leave
        Dim MyRead As SqlClient.SqlDataReader

        ' An empty description skips the lookup, so the fields and mode stay as they were.
        If TxtKet.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()
        MyRead = Open("Select * From keterangan_service Where Kode_Perusahaan = '" _
            & KodePerusahaan & "' and keterangan = '" & Replace(TxtKet.Text, "'", "''") & "'", False)
        Try
            If MyRead.Read Then
                TxtKet.Text = MyRead("keterangan")
                TxtHarga.Text = ChangeDotToNothing(MyRead("harga"))
                TxtHargaMin.Text = ChangeDotToNothing(MyRead("harga_minimum"))
                CmbFlag.Text = General_Class.CekNULL(MyRead("flag_bt_tj"))
                ' Other levels see the record with both Update and Delete disabled.
                If UserLevel = "1" Then
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = True
                    BtnHapus.Enabled = True
                Else
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = False
                    BtnHapus.Enabled = False
                End If
            Else
                TxtHarga.Text = "0"
                TxtHargaMin.Text = "0"
                ' The flag is cleared to -1 so the user must choose it; BtnSimpan_Click rejects
                ' -1.
                CmbFlag.SelectedIndex = -1
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        Finally
            ' Disposing the reader in Finally releases it even if reading throws, before CloseConn
            ' runs.
            If MyRead IsNot Nothing Then MyRead.Dispose()
        End Try
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Checks description, price, minimum price and flag in that order. It stops at the first
    ''' missing one and focuses it, then inserts or updates according to the caption.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKet.Focus()
            Exit Sub
        End If

        If TxtHarga.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga harus diisi . . ! !", Judul, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHarga.Focus()
            Exit Sub
        End If

        If TxtHargaMin.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga minimum harus diisi . . ! !", Judul, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHargaMin.Focus()
            Exit Sub
        End If

        If CmbFlag.SelectedIndex = -1 Then
            MessageBox.Show("Flag BT TJ harus diisi . . ! !", Judul, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbFlag.Focus()
            Exit Sub
        End If

        Call OpenConn()
        If BtnSimpan.Text = "&Simpan" Then
            ' New descriptions are stored trimmed and upper-cased, and all values are written as
            ' quoted strings.
            Execute("Insert Into keterangan_service(Kode_Perusahaan,keterangan,harga,harga_minimum,flag_bt_tj)Values('" _
                    & KodePerusahaan & "','" _
                    & Replace(TxtKet.Text.Trim.ToUpper, "'", "''") & "','" _
                    & Replace(TxtHarga.Text, "'", "''") & "','" _
                    & Replace(TxtHargaMin.Text, "'", "''") & "','" _
                    & CmbFlag.Text & "')", False)
        Else
            ' The description plus company identify the row, so only price, minimum price and flag
            ' change.
            SQL = "Update keterangan_service Set harga = '" & Replace(TxtHarga.Text.ToUpper, "'", "''") & "'," _
                & "harga_minimum = '" & Replace(TxtHargaMin.Text, "'", "''") & "'," _
                & "flag_bt_tj = '" & CmbFlag.Text & "' Where kode_perusahaan = '" & KodePerusahaan & "' and keterangan = '" & Replace(TxtKet.Text, "'", "''") & "'"
            Execute(SQL, False)
        End If
        Call CloseConn()

        ' Reloading shows the saved change and returns the form to insert mode.
        Call Kosong()
        TxtKet.Focus()
    End Sub

    ''' <summary>
    ''' Returns True, after showing a message naming TableName, when that table has a row for this
    ''' company and description. Unlike the other query steps, it does not call OpenConn or
    ''' CloseConn itself.
    ''' </summary>
    Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        Dim MyRead As SqlClient.SqlDataReader

        ' TableName must have kode_perusahaan and keterangan columns for this query to run.
        SQL = "Select top 1 * from " & TableName & " "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & _
                    "' and keterangan = '" & Replace(Fields, "'", "''") & "'"
        MyRead = Open(SQL, False)
        Try
            If MyRead.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & Chr(13) & _
                                "karena masih dipakai di : " & TableName, Judul, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Ketemu = True
            Else
                Ketemu = False
            End If
        Finally
            If MyRead IsNot Nothing Then MyRead.Dispose()
        End Try
    End Function

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Nilai As String

        ' The row is deleted only on Yes. Either way Kosong then reloads the list and resets the
        ' form.
        Nilai = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Nilai = vbYes Then
            Call OpenConn()
            Execute("Delete From keterangan_service where Kode_Perusahaan = '" _
                & KodePerusahaan & "' and keterangan = '" & Replace(TxtKet.Text, "'", "''") & "'", False)
            Call CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Call Kosong()
        TxtKet.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Requires both a column and a value. The matching rows replace the list, but the inputs and
    ''' mode are left unchanged.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        Dim MySet As Data.DataSet
        Dim MyTable As Data.DataTable
        Dim ListItem As ListViewItem
        Dim i As Integer

        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()

        LvKet.Items.Clear()
        SQL = "select * from keterangan_service where kode_perusahaan = '" _
            & KodePerusahaan & "' and " _
            & CmbKolom.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' order by keterangan"
        MySet = Binding(SQL, False)
        Try
            MyTable = MySet.Tables("MyTable")
            For i = 0 To MyTable.Rows.Count - 1
                ListItem = LvKet.Items.Add(MyTable.Rows(i).Item("keterangan"))
                ListItem.SubItems.Add(Format(MyTable.Rows(i).Item("harga"), "N0"))
                ListItem.SubItems.Add(Format(MyTable.Rows(i).Item("harga_minimum"), "N0"))
                ListItem.SubItems.Add(General_Class.CekNULL(MyTable.Rows(i).Item("flag_bt_tj")))
            Next
            MyTable = Nothing
        Finally
            ' Disposing in Finally releases the DataSet even if filling the list throws.
            If MySet IsNot Nothing Then MySet.Dispose()
        End Try

        Call CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box runs the search just as clicking the button does.
            BtnCari_Click(TxtValue, e)
        End If
    End Sub

    Private Sub LvKet_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvKet.DoubleClick
        ' The count check avoids reading FocusedItem from an empty list. The chosen description is
        ' then passed through TxtKet_Leave to load the record and set the mode.
        If LvKet.Items.Count = 0 Then Exit Sub
        TxtKet.Text = LvKet.FocusedItem.Text
        TxtKet_Leave(LvKet, e)
    End Sub

    Private Sub CmbFlag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbFlag.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter ends the entry chain TxtKet, TxtHarga, TxtHargaMin, CmbFlag on the save
            ' button.
            BtnSimpan.Focus()
        End If
    End Sub

End Class
