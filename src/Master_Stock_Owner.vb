' Maintains the current company's stock owner records through a form with a list view, an entry
' panel and search controls. Kosong is the central reset: it reloads the list, refills the search
' column choices, clears the inputs and puts the form into insert mode. The BtnSimpan caption
' doubles as the mode flag. Kosong sets it to "&Simpan", TxtKode_Leave sets it to "&Update" when
' the code exists, and BtnSimpan_Click branches on it. Handlers wrap their database work in
' OpenConn and CloseConn, and Ketemu relies on its caller having opened the connection.
Imports System.Data.SqlClient
Public Class Master_Stock_Owner

    Private Sub Master_Stock_Owner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The ten widths match the ten columns that Kosong and BtnCari_Click fill: the code and
        ' then nine sub-items in the same order.
        LvSO.Columns(0).Width = 80
        LvSO.Columns(1).Width = 150
        LvSO.Columns(2).Width = 80
        LvSO.Columns(3).Width = 120
        LvSO.Columns(4).Width = 250
        LvSO.Columns(5).Width = 200
        LvSO.Columns(6).Width = 100
        LvSO.Columns(7).Width = 200
        LvSO.Columns(8).Width = 80
        LvSO.Columns(9).Width = 80
        LvSO.View = View.Details
        ' These two entries are the only values Jenis can take, because BtnSimpan_Click rejects a
        ' save while no entry is selected.
        CmbJenis.Items.Clear()
        CmbJenis.Items.Add("NON TRANSIT")
        CmbJenis.Items.Add("TRANSIT")
        ' Kosong fills the list and clears the entry panel before the code box gets focus.
        Kosong()
        TxtKode.Focus()
    End Sub
    ''' <summary>
    ''' Doubles each single quote so the value stays inside a quoted SQL literal. For example,
    ''' O'NEIL becomes O''NEIL.
    ''' </summary>
    Private Function SafeSql(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function
    ''' <summary>
    ''' Resets the form to its starting state: every row of the current company is listed, the
    ''' inputs are empty, and the form is in insert mode with Delete disabled.
    ''' </summary>
    Private Sub Kosong()
        OpenConn()
        LvSO.Items.Clear()
        ' The statement is kept in the shared SQL variable, which BtnSimpan_Click and Ketemu also
        ' overwrite.
        SQL = "Select * From Stock_Owner where kode_perusahaan = '" & KodePerusahaan & "' order by Kode_stock_owner"
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                With LvSO.Items.Add(DR.Item("kode_stock_owner"))
                    .SubItems.Add(DR.Item("Keterangan"))
                    .SubItems.Add(DR.Item("kode_Faktur"))
                    .SubItems.Add(DR.Item("Kepala_Cabang"))
                    .SubItems.Add(DR.Item("alamat"))
                    .SubItems.Add(DR.Item("telepon"))
                    .SubItems.Add(DR.Item("whatsapp"))
                    .SubItems.Add(DR.Item("instagram"))
                    .SubItems.Add(DR.Item("jenis"))
                    .SubItems.Add(DR.Item("cetak_qr"))
                End With
            Loop
        End Using
        CloseConn()
        ' Lists the column names offered to BtnCari_Click, which inserts the chosen text directly
        ' into its WHERE clause. Telepon is not among them.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_stock_owner")
        CmbKolom.Items.Add("Keterangan")
        CmbKolom.Items.Add("Kode_Faktur")
        CmbKolom.Items.Add("Kepala_Cabang")
        CmbKolom.Items.Add("Alamat")
        CmbKolom.Items.Add("Whatsapp")
        CmbKolom.Items.Add("Instagram")
        CmbKolom.Items.Add("Jenis")
        CmbKolom.Items.Add("Cetak_QR")
        TxtKode.Text = ""
        TxtKet.Text = ""
        TxtKdFaktur.Text = ""
        TxtValue.Text = ""
        TxtKaCab.Text = ""
        TxtAlamat.Text = ""
        TxtTelp.Text = ""
        TxtWhatsapp.Text = ""
        TxtInstagram.Text = ""
        ' Clearing the Jenis selection here means BtnSimpan_Click will ask for Jenis again before
        ' the next save.
        CmbJenis.SelectedIndex = -1
        ChkQR.Checked = False
        ' This caption is what BtnSimpan_Click checks to choose INSERT over UPDATE.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub
    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        TxtKode.Focus()
    End Sub

    Private Sub TxtKode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKode.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If
        ' The expression reduces to "key is a hyphen and not backspace", so only the hyphen is
        ' blanked out and every other key reaches the code box.
        If Not (Not (e.KeyChar = "-") Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If
    End Sub
    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdFaktur.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Loads the typed code, if it exists for the current company, and switches the form between
    ''' update mode and insert mode accordingly. A blank code leaves the form untouched.
    ''' </summary>
    Private Sub TxtKode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKode.Leave
        If TxtKode.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        Using DR As SqlDataReader = Open("Select * From stock_owner Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SafeSql(TxtKode.Text) & "'", False)
            If DR.Read Then
                ' The typed text is replaced by the stored code.
                TxtKode.Text = DR.Item("kode_stock_owner")
                TxtKet.Text = DR.Item("keterangan")
                TxtKdFaktur.Text = DR.Item("kode_faktur")
                TxtKaCab.Text = DR.Item("kepala_cabang")
                TxtAlamat.Text = DR.Item("alamat")
                TxtTelp.Text = DR.Item("telepon")
                TxtWhatsapp.Text = DR.Item("whatsapp")
                TxtInstagram.Text = DR.Item("instagram")
                CmbJenis.Text = DR.Item("jenis")
                ' BtnSimpan_Click stores Cetak_QR as "Y" or "T", so any value other than "Y"
                ' leaves the box unchecked.
                If DR.Item("Cetak_QR") = "Y" Then
                    ChkQR.Checked = True
                Else
                    ChkQR.Checked = False
                End If
                ' Only user level "1" may update or delete an existing row. Other levels see the
                ' data with both buttons disabled, while the caption still marks update mode.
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
                ' For a new code the typed code is kept, the other fields are cleared, and the
                ' form returns to insert mode so the code can be saved as a new row.
                TxtKet.Text = ""
                TxtKdFaktur.Text = ""
                TxtKaCab.Text = ""
                TxtAlamat.Text = ""
                TxtTelp.Text = ""
                TxtWhatsapp.Text = ""
                TxtInstagram.Text = ""
                CmbJenis.SelectedIndex = -1
                ChkQR.Checked = False
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Checks the required fields in screen order and stops at the first one that fails, focusing
    ''' it. It then inserts or updates depending on the button caption and finally calls Kosong to
    ''' reload the list.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtKode.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode stock owner harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKode.Focus()
            Exit Sub
        End If
        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKet.Focus()
            Exit Sub
        End If
        ' Kode faktur must be exactly two characters after trimming. "A" or "ABC" is rejected, and
        ' so is a blank box.
        If TxtKdFaktur.Text.Trim.Length <> 2 Then
            MessageBox.Show("Kode faktur harus diisi 2 digit . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdFaktur.Focus()
            Exit Sub
        End If
        If TxtKaCab.Text.Trim.Length = 0 Then
            MessageBox.Show("Kepala cabang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKaCab.Focus()
            Exit Sub
        End If
        If TxtAlamat.Text.Trim.Length = 0 Then
            MessageBox.Show("Alamat harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtAlamat.Focus()
            Exit Sub
        End If
        If TxtTelp.Text.Trim.Length = 0 Then
            MessageBox.Show("Telepon harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtTelp.Focus()
            Exit Sub
        End If
        If TxtWhatsapp.Text.Trim.Length = 0 Then
            MessageBox.Show("Whatsapp harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtWhatsapp.Focus()
            Exit Sub
        End If
        If TxtInstagram.Text.Trim.Length = 0 Then
            MessageBox.Show("Instagram harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtInstagram.Focus()
            Exit Sub
        End If
        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbJenis.Focus()
            Exit Sub
        End If
        Dim QR As String = ""
        ' The check box is stored as a flag: checked gives "Y", unchecked gives "T".
        If ChkQR.Checked = True Then
            QR = "Y"
        Else
            QR = "T"
        End If
        OpenConn()
        ' The caption set by Kosong or TxtKode_Leave selects the statement. "&Simpan" inserts a
        ' new row, and "&Update" changes the row keyed by company and code.
        If BtnSimpan.Text = "&Simpan" Then
            SQL = "Insert Into stock_owner(Kode_Perusahaan,Kode_stock_owner,keterangan,kode_faktur,kepala_cabang,alamat,telepon,"
            ' On insert most text is trimmed and uppercased. Whatsapp is only trimmed, and telepon
            ' is passed as typed.
            SQL &= "whatsapp,instagram,jenis,cetak_qr) Values('" & KodePerusahaan & "','" & SafeSql(TxtKode.Text.Trim.ToUpper) & "','"
            SQL &= SafeSql(TxtKet.Text.Trim.ToUpper) & "','" & SafeSql(TxtKdFaktur.Text.Trim.ToUpper) & "','" & SafeSql(TxtKaCab.Text.Trim.ToUpper) & "','"
            SQL &= SafeSql(TxtAlamat.Text.Trim.ToUpper) & "','" & SafeSql(TxtTelp.Text) & "','" & SafeSql(TxtWhatsapp.Text.Trim) & "','" & SafeSql(TxtInstagram.Text.Trim.ToUpper) & "','"
            SQL &= SafeSql(CmbJenis.Text) & "','" & QR & "')"
        Else
            SQL = "Update stock_owner Set keterangan = '" & SafeSql(TxtKet.Text.ToUpper) & "', kode_faktur = '" & SafeSql(TxtKdFaktur.Text.ToUpper) & "',"
            SQL &= "kepala_cabang = '" & SafeSql(TxtKaCab.Text.ToUpper) & "',alamat = '" & SafeSql(TxtAlamat.Text.ToUpper) & "',telepon = '" & SafeSql(TxtTelp.Text) & "',"
            SQL &= "whatsapp = '" & SafeSql(TxtWhatsapp.Text.Trim) & "',instagram = '" & SafeSql(TxtInstagram.Text.Trim.ToUpper) & "',"
            SQL &= "jenis = '" & SafeSql(CmbJenis.Text) & "',cetak_qr = '" & QR & "' "
            ' The key columns company and code are not changed by the update; they only locate the
            ' row.
            SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SafeSql(TxtKode.Text) & "'"
        End If
        Execute(SQL, False)
        CloseConn()
        Kosong()
        TxtKode.Focus()
    End Sub

    ''' <summary>
    ''' Reports whether the given table holds any row of the current company whose kode_stock_owner
    ''' equals the value. On a match it shows which table blocks the deletion and returns True. It
    ''' reads through the open connection, so the caller must call OpenConn first.
    ''' </summary>
    Public Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        SQL = "Select top 1 * from " & TableName & " "
        SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SafeSql(Fields) & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & Chr(13) & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            Else
                Return False
            End If
        End Using
    End Function
    ''' <summary>
    ''' Same check as the other overload, but the column to compare is named by the caller, which
    ''' lets one table be tested on several columns.
    ''' </summary>
    Public Function Ketemu(ByVal TableName As String, ByVal Fields As String, ByVal Value As String) As Boolean
        SQL = "Select top 1 * from " & TableName & " "
        SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and " & Fields & " = '" & SafeSql(Value) & "'"
        Using DR As SqlDataReader = Open(SQL, False)
            If DR.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & Chr(13) & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            Else
                Return False
            End If
        End Using
    End Function
    ''' <summary>
    ''' Deletes the loaded code only when no dependent table still refers to it, checking the tables
    ''' one by one. The first table that still uses the code closes the connection and leaves the
    ''' handler at once, so Kosong is skipped and the entry panel keeps its values.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Answer As String = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = vbYes Then
            OpenConn()
            ' Each check runs in this order and stops at the first table that still uses the code.
            ' For example, a code found only in gudang_tujuan passes the first eleven checks and
            ' is stopped by the last one.
            If Ketemu("Barang", TxtKode.Text) = True Then CloseConn() : Exit Sub
            If Ketemu("Adjustment_Details", TxtKode.Text) = True Then CloseConn() : Exit Sub
            If Ketemu("Penjualan_Details", TxtKode.Text) = True Then CloseConn() : Exit Sub
            If Ketemu("Purchase_Details", TxtKode.Text) = True Then CloseConn() : Exit Sub
            If Ketemu("Purchase_Order_Details", TxtKode.Text) = True Then CloseConn() : Exit Sub
            If Ketemu("Retur_Pembelian_Details", TxtKode.Text) = True Then CloseConn() : Exit Sub
            If Ketemu("Retur_Pembelian_Kembali_Details", TxtKode.Text) = True Then CloseConn() : Exit Sub
            If Ketemu("Retur_Penjualan_Details", TxtKode.Text) = True Then CloseConn() : Exit Sub
            If Ketemu("Saldo_Stock", TxtKode.Text) = True Then CloseConn() : Exit Sub
            ' Transfer_Stock_Details refers to a stock owner through three columns, so each is
            ' tested with the column-naming overload.
            If Ketemu("Transfer_Stock_Details", "gudang_asal", TxtKode.Text) = True Then CloseConn() : Exit Sub
            If Ketemu("Transfer_Stock_Details", "gudang_transit", TxtKode.Text) = True Then CloseConn() : Exit Sub
            If Ketemu("Transfer_Stock_Details", "gudang_tujuan", TxtKode.Text) = True Then CloseConn() : Exit Sub
            Execute("Delete From stock_owner where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SafeSql(TxtKode.Text) & "'", False)
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' Reached after a deletion or a cancellation; either way the list is reloaded and the
        ' panel cleared.
        Kosong()
        TxtKode.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Lists the current company's rows whose chosen column contains the search text anywhere. For
    ''' example, column Jenis with value TRANS matches both TRANSIT and NON TRANSIT. Nothing happens
    ''' unless both a column and a value are given.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        LvSO.Items.Clear()
        SQL = "Select * From Stock_Owner "
        SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & SafeSql(TxtValue.Text) & "%' "
        SQL &= "order by Kode_stock_owner"
        Using DR As SqlDataReader = Open(SQL, False)
            Do While DR.Read
                With LvSO.Items.Add(DR.Item("kode_stock_owner"))
                    .SubItems.Add(DR.Item("keterangan"))
                    .SubItems.Add(DR.Item("kode_faktur"))
                    .SubItems.Add(DR.Item("kepala_cabang"))
                    .SubItems.Add(DR.Item("alamat"))
                    .SubItems.Add(DR.Item("telepon"))
                    .SubItems.Add(DR.Item("whatsapp"))
                    .SubItems.Add(DR.Item("instagram"))
                    .SubItems.Add(DR.Item("jenis"))
                    .SubItems.Add(DR.Item("cetak_qr"))
                End With
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box runs the same search as the Cari button.
            BtnCari_Click(TxtValue, e)
        End If
    End Sub

    ''' <summary>
    ''' Copies the code of the focused row into the code box and runs the same lookup as leaving
    ''' that box, which loads the row and sets the mode and buttons.
    ''' </summary>
    Private Sub LvSO_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvSO.DoubleClick
        If LvSO.Items.Count = 0 Then Exit Sub
        TxtKode.Text = LvSO.Items(LvSO.FocusedItem.Index).Text
        TxtKode_Leave(LvSO, e)
    End Sub

    Private Sub TxtKdFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdFaktur.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKaCab.Focus()
        End If
    End Sub

    Private Sub TxtKaCab_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKaCab.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtAlamat.Focus()
        End If
    End Sub

    Private Sub TxtAlamat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAlamat.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtTelp.Focus()
        End If
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkQR.Focus()
        End If
    End Sub

    Private Sub ChkQR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkQR.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub TxtTelp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTelp.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtWhatsapp.Focus()
        End If
        ' Only digits, space and backspace reach the box. Enter first moves focus and is then
        ' blanked as well, because it is outside that set.
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Or e.KeyChar = " ") Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtWhatsapp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtWhatsapp.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtInstagram.Focus()
        End If
        ' Same filter as the telepon box: digits, space and backspace only.
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Or e.KeyChar = " ") Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtInstagram_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtInstagram.KeyPress
        ' Enter moves on to Jenis, continuing the entry order that ends at the check box and then
        ' the save button.
        If e.KeyChar = Chr(13) Then
            CmbJenis.Focus()
        End If
    End Sub
End Class
