''' <summary>
''' Shows, for the company in KodePerusahaan, every item whose kind has flag_value 'T' in Lv1, and
''' in Lv2 the subset that already has a qty_jual, with that quantity in the last column.
''' Double-clicking an Lv1 row copies its seven key codes into the text boxes. Pressing Enter in
''' TxtJlh then writes the typed quantity to that item. Double-clicking an Lv2 row sets its qty_jual
''' back to NULL. After either write Kosong resets the fields and reloads both lists, and each
''' database step is wrapped between OpenConn and CloseConn.
''' </summary>
Public Class Setting_Jual_Non_Value
    ''' <summary>
    ''' Holds the row just added by Kosong's loops so its subitems can be appended; it is reused for
    ''' both lists.
    ''' </summary>
    Dim Lv As ListViewItem

    Private Sub Setting_Jual_Non_Value_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        Lv1.Focus()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal Nilai As String) As String
        Return Replace(Nilai, "'", "''")
    End Function

    ''' <summary>
    ''' Runs on load and after every write: it resets column widths and key fields, sets TxtJlh to
    ''' "0", and rebuilds both lists from the table.
    ''' </summary>
    Private Sub Kosong()
        Lv1.Columns(0).Width = 69
        Lv1.Columns(1).Width = 80
        Lv1.Columns(2).Width = 143
        Lv1.Columns(3).Width = 77
        Lv1.Columns(4).Width = 153
        Lv1.Columns(5).Width = 85
        Lv1.Columns(6).Width = 90
        TxtSO.Text = ""
        TxtJenis.Text = ""
        TxtMerk.Text = ""
        TxtKategori.Text = ""
        TxtKdBarang.Text = ""
        TxtModal.Text = ""
        TxtKdSupp.Text = ""
        TxtJlh.Text = "0"
        Lv2.Columns(0).Width = 69
        Lv2.Columns(1).Width = 80
        Lv2.Columns(2).Width = 143
        Lv2.Columns(3).Width = 77
        Lv2.Columns(4).Width = 153
        Lv2.Columns(5).Width = 85
        Lv2.Columns(6).Width = 90
        Lv2.Columns(7).Width = 39
        ' Both lists are emptied first so repeated calls do not duplicate rows.
        Lv1.Items.Clear()
        Lv2.Items.Clear()
        OpenConn()
        SQL = "Select barang.*,jenis_barang.flag_value "
        SQL = SQL & "from barang inner join jenis_barang on barang.kode_perusahaan = jenis_barang.kode_perusahaan and "
        SQL = SQL & "barang.kode_jenis = jenis_barang.kode_jenis "
        SQL = SQL & "where barang.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and jenis_barang.flag_value = 'T'"
        Using Rd As SqlClient.SqlDataReader = Open(SQL, False)
            With Rd
                Do While .Read
                    Lv = Lv1.Items.Add(.Item("kode_stock_owner"))
                    Lv.SubItems.Add(.Item("kode_jenis"))
                    Lv.SubItems.Add(.Item("kode_merk"))
                    Lv.SubItems.Add(.Item("kode_kategori"))
                    Lv.SubItems.Add(.Item("kode_barang"))
                    Lv.SubItems.Add(.Item("kode_modal"))
                    Lv.SubItems.Add(.Item("kode_supplier"))
                Loop
            End With
        End Using
        ' Uses the same join and filter as the first query, narrowed to rows with a quantity, so
        ' such an item shows in both lists.
        SQL = "Select barang.*,jenis_barang.flag_value "
        SQL = SQL & "from barang inner join jenis_barang on barang.kode_perusahaan = jenis_barang.kode_perusahaan and "
        SQL = SQL & "barang.kode_jenis = jenis_barang.kode_jenis "
        SQL = SQL & "where barang.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and jenis_barang.flag_value = 'T' and "
        SQL = SQL & "not barang.qty_jual is null"
        Using Rd As SqlClient.SqlDataReader = Open(SQL, False)
            With Rd
                Do While .Read
                    Lv = Lv2.Items.Add(.Item("kode_stock_owner"))
                    Lv.SubItems.Add(.Item("kode_jenis"))
                    Lv.SubItems.Add(.Item("kode_merk"))
                    Lv.SubItems.Add(.Item("kode_kategori"))
                    Lv.SubItems.Add(.Item("kode_barang"))
                    Lv.SubItems.Add(.Item("kode_modal"))
                    Lv.SubItems.Add(.Item("kode_supplier"))
                    ' The last column holds the stored quantity. The first seven columns match
                    ' Lv1's order, so the delete handler reads the keys at the same indexes.
                    Lv.SubItems.Add(General_Class.CekZERO(.Item("qty_jual")))
                Loop
            End With
        End Using
        CloseConn()
    End Sub

    Private Sub Lv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lv1.DoubleClick
        If Lv1.Items.Count = 0 Then Return
        ' These seven codes form the full key for the Enter handler's WHERE clause, which reads
        ' them back from the text boxes rather than from the list.
        TxtSO.Text = Lv1.FocusedItem.Text
        TxtJenis.Text = Lv1.FocusedItem.SubItems(1).Text
        TxtMerk.Text = Lv1.FocusedItem.SubItems(2).Text
        TxtKategori.Text = Lv1.FocusedItem.SubItems(3).Text
        TxtKdBarang.Text = Lv1.FocusedItem.SubItems(4).Text
        TxtModal.Text = Lv1.FocusedItem.SubItems(5).Text
        TxtKdSupp.Text = Lv1.FocusedItem.SubItems(6).Text
        TxtJlh.Focus()
    End Sub

    Private Sub TxtJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlh.KeyPress
        ' Enter (character 13) asks for confirmation before writing. On No it leaves the handler
        ' and the typed text is kept.
        If e.KeyChar = Chr(13) Then
            Dim Jawab As String
            Jawab = MessageBox.Show("Anda yakin akan update data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Jawab = vbNo Then Exit Sub
            OpenConn()
            SQL = "Update Barang Set qty_jual = '" & SqlText(TxtJlh.Text) & "' "
            SQL = SQL & "where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and kode_stock_owner = '" & SqlText(TxtSO.Text) & "' and "
            SQL = SQL & "kode_jenis = '" & SqlText(TxtJenis.Text) & "' and kode_merk = '" & SqlText(TxtMerk.Text) & "' and "
            SQL = SQL & "kode_kategori = '" & SqlText(TxtKategori.Text) & "' and kode_barang = '" & SqlText(TxtKdBarang.Text) & "' and "
            SQL = SQL & "kode_modal = '" & SqlText(TxtModal.Text) & "' and kode_supplier = '" & SqlText(TxtKdSupp.Text) & "'"
            Execute(SQL, False)
            CloseConn()
            ' The reload puts TxtJlh back to "0" and refreshes Lv2 so the new quantity shows.
            Kosong()
        End If
        ' Only digits and Backspace (8) pass through. Any other key reaching this line becomes
        ' character 0, so typing "1a2" leaves "12".
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub Lv2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lv2.DoubleClick
        If Lv2.Items.Count = 0 Then Return
        Dim Jawab As String
        Jawab = MessageBox.Show("Anda yakin akan hapus data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jawab = vbNo Then Exit Sub
        OpenConn()
        ' A NULL quantity drops the row from Lv2 on reload, because the second query skips NULL
        ' qty_jual.
        SQL = "Update Barang Set qty_jual = NULL "
        ' The key is read from the focused Lv2 row at subitem indexes 1 to 6, in the order Kosong
        ' adds them.
        SQL = SQL & "where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and kode_stock_owner = '" & SqlText(Lv2.FocusedItem.Text) & "' and "
        SQL = SQL & "kode_jenis = '" & SqlText(Lv2.FocusedItem.SubItems(1).Text) & "' and kode_merk = '" & SqlText(Lv2.FocusedItem.SubItems(2).Text) & "' and "
        SQL = SQL & "kode_kategori = '" & SqlText(Lv2.FocusedItem.SubItems(3).Text) & "' and kode_barang = '" & SqlText(Lv2.FocusedItem.SubItems(4).Text) & "' and "
        SQL = SQL & "kode_modal = '" & SqlText(Lv2.FocusedItem.SubItems(5).Text) & "' and kode_supplier = '" & SqlText(Lv2.FocusedItem.SubItems(6).Text) & "'"
        Execute(SQL, False)
        CloseConn()
        Kosong()
    End Sub
End Class
