''' <summary>
''' Maintains the technician master records of the current company in a Windows form, keyed by
''' company code, stock owner code and technician code. Kosong reloads the list view and the
''' stock-owner combo, then resets the inputs and puts the form in insert mode. The two Leave
''' handlers use the typed keys to load an existing row into the fields, or keep insert mode when no
''' row matches. BtnSimpan inserts or updates depending on its own caption, and BtnHapus deletes
''' after Ketemu finds no sales detail using the code. BtnCari filters the list by a chosen column,
''' and a double-click on a row loads that record.
''' </summary>
Public Class Master_Teknisi
    Private Sub Master_Teknisi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These are the widths of the nine list columns in display order. They must match the nine
        ' values that Kosong and BtnCari add for each row: the first as the item text, then eight
        ' subitems.
        LvTeknisi.Columns(0).Width = 80
        LvTeknisi.Columns(1).Width = 100
        LvTeknisi.Columns(2).Width = 200
        LvTeknisi.Columns(3).Width = 300
        LvTeknisi.Columns(4).Width = 100
        LvTeknisi.Columns(5).Width = 100
        LvTeknisi.Columns(6).Width = 100
        LvTeknisi.Columns(7).Width = 120
        LvTeknisi.Columns(8).Width = 60
        ' Kosong both fills the list and resets the inputs, so the form opens in insert mode with
        ' Aktif checked and Target at 0.
        Call Kosong()
        CmbSO.Focus()
    End Sub
    ''' <summary>
    ''' Doubles each single quote so a typed value can sit inside a quoted SQL literal. For example,
    ''' O'BRIEN becomes O''BRIEN. Every user-entered value below goes through this, but
    ''' KodePerusahaan and the search column name do not.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function
    ''' <summary>
    ''' Reloads the whole list and the stock-owner choices on one connection, then clears the
    ''' inputs. It also sets the button state that BtnSimpan reads as its insert/update flag.
    ''' </summary>
    Private Sub Kosong()
        Call OpenConn()
        LvTeknisi.Items.Clear()
        ' Rows come sorted by stock owner and then technician code. This is the same order BtnCari
        ' uses, so the list looks the same after a search.
        Using rs As SqlClient.SqlDataReader = Open("Select * From Teknisi where kode_perusahaan = '" & KodePerusahaan & "' order by kode_stock_owner,kode_Teknisi", False)
            Do While rs.Read
                With LvTeknisi.Items.Add(rs("kode_stock_owner"))
                    .SubItems.Add(rs("kode_teknisi"))
                    .SubItems.Add(rs("Nama"))
                    .SubItems.Add(rs("Alamat"))
                    .SubItems.Add(rs("Telepon"))
                    .SubItems.Add(rs("HP"))
                    ' The "N0" format shows Target with group separators and no decimals. Under a
                    ' culture that groups with commas, 2500000 is shown as 2,500,000.
                    .SubItems.Add(Format(rs("Target"), "N0"))
                    .SubItems.Add(rs("NIK"))
                    ' The aktif column holds the Y or T written by BtnSimpan.
                    .SubItems.Add(rs("aktif"))
                End With
            Loop
        End Using
        'tampilkan stock owner -------------------------------
        CmbSO.Items.Clear()
        SQL = "Select kode_stock_owner from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' order by kode_stock_owner"
        Using rs As SqlClient.SqlDataReader = Open(SQL, False)
            Do While rs.Read
                CmbSO.Items.Add(rs("kode_stock_owner"))
            Loop
        End Using
        ' The connection is closed only after both readers are disposed by their Using blocks,
        ' since each one needed it open.
        Call CloseConn()

        ' These entries are placed as-is into the search SQL as a column name, so each must match
        ' a Teknisi column exactly.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_Stock_Owner")
        CmbKolom.Items.Add("Kode_Teknisi")
        CmbKolom.Items.Add("Nama")
        CmbKolom.Items.Add("Alamat")
        CmbKolom.Items.Add("Telepon")
        CmbKolom.Items.Add("HP")
        CmbKolom.Items.Add("Target")
        CmbKolom.Items.Add("NIK")
        CmbKolom.Items.Add("Aktif")

        TxtKdTeknisi.Text = ""
        TxtNama.Text = ""
        TxtAlamat.Text = ""
        TxtTelp.Text = ""
        TxtHP.Text = ""
        ' Target starts at "0" rather than empty, so BtnSimpan's required-field check passes when
        ' the user leaves it alone.
        TxtTarget.Text = "0"
        TxtNIK.Text = ""
        ChkAktif.Checked = True
        TxtValue.Text = ""
        ' The caption doubles as the mode flag: BtnSimpan_Click inserts only when the text is
        ' exactly "&Simpan". Changing this caption would turn every save into an update.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub
    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Call Kosong()
        CmbSO.Focus()
    End Sub
    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        ' Enter moves focus along the entry chain CmbSO, TxtKdTeknisi, TxtNama, TxtAlamat,
        ' TxtTelp, TxtHP, TxtTarget, TxtNIK, ChkAktif and finally BtnSimpan.
        If e.KeyChar = Chr(13) Then
            TxtKdTeknisi.Focus()
        End If
    End Sub
    Private Sub TxtKdTeknisi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdTeknisi.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNama.Focus()
        End If
    End Sub
    Private Sub TxtNama_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNama.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtAlamat.Focus()
        End If
    End Sub
    Private Sub TxtAlamat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAlamat.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtTelp.Focus()
        End If
    End Sub
    Private Sub TxtTelp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTelp.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHP.Focus()
        End If
        ' Only digits, hyphen and backspace are kept; any other key, including the Enter just
        ' handled above, has its character replaced.
        If Not (((e.KeyChar >= "0") And (e.KeyChar <= "9")) Or (e.KeyChar = "-") Or e.KeyChar = vbBack) Then
            e.KeyChar = ""
        End If
    End Sub
    Private Sub TxtHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtTarget.Focus()
        End If
        If Not (((e.KeyChar >= "0") And (e.KeyChar <= "9")) Or (e.KeyChar = "-") Or e.KeyChar = vbBack) Then
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' The lookup runs only when a stock owner is selected and a technician code is typed. Leaving
    ''' either key field therefore loads the record as soon as both are present.
    ''' </summary>
    Private Sub CmbSO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbSO.Leave
        If CmbSO.SelectedIndex = -1 Then Exit Sub
        If TxtKdTeknisi.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()
        ' All three parts of the key are matched, so the same technician code under another stock
        ' owner is a different record.
        Using rs As SqlClient.SqlDataReader = Open("Select * From Teknisi Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(CmbSO.Text) & "' and kode_Teknisi = '" & SqlText(TxtKdTeknisi.Text) & "'", False)
            If rs.Read Then
                CmbSO.Text = rs("kode_stock_owner")
                TxtKdTeknisi.Text = rs("kode_Teknisi")
                TxtNama.Text = rs("Nama")
                TxtAlamat.Text = rs("alamat")
                TxtTelp.Text = rs("telepon")
                TxtHP.Text = rs("HP")
                TxtTarget.Text = ChangeDotToNothing(rs("Target"))
                TxtNIK.Text = rs("nik")
                ' Only "Y" checks the box; any other stored value leaves it unchecked.
                If rs("aktif") = "Y" Then
                    ChkAktif.Checked = True
                Else
                    ChkAktif.Checked = False
                End If

                'cek level user xxxxxxxxxxxxxxxxxxxxxxx
                If UserLevel = "1" Then 'admin
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = True
                    BtnHapus.Enabled = True
                Else
                    ' Users whose level is not "1" can view a loaded record, but both Simpan and
                    ' Hapus are disabled for them.
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = False
                    BtnHapus.Enabled = False
                End If

            Else
                ' When no row matches, the typed keys are kept and the other fields are reset. The
                ' form returns to insert mode so the next save creates this key.
                TxtNama.Text = ""
                TxtAlamat.Text = ""
                TxtTelp.Text = ""
                TxtHP.Text = ""
                TxtTarget.Text = "0"
                TxtNIK.Text = ""
                ChkAktif.Checked = True
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        Call CloseConn()
    End Sub
    ''' <summary>
    ''' This is the same lookup as CmbSO_Leave. LvTeknisi_DoubleClick also calls it directly after
    ''' copying a row's keys into the two key fields.
    ''' </summary>
    Private Sub TxtKdTeknisi_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdTeknisi.Leave
        If CmbSO.SelectedIndex = -1 Then Exit Sub
        If TxtKdTeknisi.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()
        Using rs As SqlClient.SqlDataReader = Open("Select * From Teknisi Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(CmbSO.Text) & "' and kode_Teknisi = '" & SqlText(TxtKdTeknisi.Text) & "'", False)
            If rs.Read Then
                CmbSO.Text = rs("kode_stock_owner")
                TxtKdTeknisi.Text = rs("kode_Teknisi")
                TxtNama.Text = rs("Nama")
                TxtAlamat.Text = rs("alamat")
                TxtTelp.Text = rs("telepon")
                TxtHP.Text = rs("HP")
                TxtTarget.Text = ChangeDotToNothing(rs("Target"))
                TxtNIK.Text = rs("nik")
                If rs("aktif") = "Y" Then
                    ChkAktif.Checked = True
                Else
                    ChkAktif.Checked = False
                End If

                'cek level user xxxxxxxxxxxxxxxxxxxxxxx
                If UserLevel = "1" Then 'admin
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = True
                    BtnHapus.Enabled = True
                Else
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = False
                    BtnHapus.Enabled = False
                End If

            Else
                TxtNama.Text = ""
                TxtAlamat.Text = ""
                TxtTelp.Text = ""
                TxtHP.Text = ""
                TxtTarget.Text = "0"
                TxtNIK.Text = ""
                ChkAktif.Checked = True
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        Call CloseConn()
    End Sub
    ''' <summary>
    ''' Every field is required. The checks run in form order, and the first empty one shows a
    ''' message, takes focus and stops the save before any connection is opened.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If CmbSO.SelectedIndex = -1 Then
            MessageBox.Show("Kode stock owner harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Call CmbSO.Focus()
            Exit Sub
        End If
        If TxtKdTeknisi.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode Teknisi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Call TxtKdTeknisi.Focus()
            Exit Sub
        End If
        If TxtNama.Text.Trim.Length = 0 Then
            MessageBox.Show("Nama Teknisi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Call TxtNama.Focus()
            Exit Sub
        End If
        If TxtAlamat.Text.Trim.Length = 0 Then
            MessageBox.Show("Alamat Teknisi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Call TxtAlamat.Focus()
            Exit Sub
        End If
        If TxtTelp.Text.Trim.Length = 0 Then
            MessageBox.Show("Telepon harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Call TxtTelp.Focus()
            Exit Sub
        End If
        If TxtHP.Text.Trim.Length = 0 Then
            MessageBox.Show("HP Teknisi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Call TxtHP.Focus()
            Exit Sub
        End If
        If TxtTarget.Text.Trim.Length = 0 Then
            MessageBox.Show("Target Teknisi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Call TxtTarget.Focus()
            Exit Sub
        End If
        If TxtNIK.Text.Trim.Length = 0 Then
            MessageBox.Show("NIK Teknisi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Call TxtNIK.Focus()
            Exit Sub
        End If

        Call OpenConn()
        Dim sAktif As String
        ' The checkbox is stored as "Y" or "T", the values the Leave handlers and the list read
        ' back.
        If ChkAktif.Checked = True Then
            sAktif = "Y"
        Else
            sAktif = "T"
        End If
        If BtnSimpan.Text = "&Simpan" Then
            ' On insert the technician code is trimmed and upper-cased, and name and address are
            ' upper-cased. Phone, HP, Target and NIK are stored as typed.
            Call Execute("Insert Into Teknisi(Kode_Perusahaan,Kode_Stock_Owner,Kode_Teknisi,nama,Alamat,Telepon,HP,Target,nik,aktif) Values('" & KodePerusahaan & "','" & SqlText(CmbSO.Text) & "','" & SqlText(TxtKdTeknisi.Text.Trim.ToUpper) & "','" & SqlText(TxtNama.Text.ToUpper) & "','" & SqlText(TxtAlamat.Text.ToUpper) & "','" & SqlText(TxtTelp.Text) & "','" & SqlText(TxtHP.Text) & "','" & SqlText(TxtTarget.Text) & "','" & SqlText(TxtNIK.Text) & "','" & sAktif & "')", False)
        Else
            ' The key columns are only in the WHERE clause, never in SET. Editing the stock owner
            ' or code before an update targets a different row instead of renaming this one.
            Call Execute("Update Teknisi Set nama = '" & SqlText(TxtNama.Text.ToUpper) & "',Alamat = '" & SqlText(TxtAlamat.Text.ToUpper) & "',telepon = '" & SqlText(TxtTelp.Text) & "',hp = '" & SqlText(TxtHP.Text) & "',target = '" & SqlText(TxtTarget.Text) & "',NIK = '" & SqlText(TxtNIK.Text) & "',aktif = '" & sAktif & "' where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(CmbSO.Text) & "' and kode_Teknisi = '" & SqlText(TxtKdTeknisi.Text) & "'", False)
        End If
        Call CloseConn()

        ' After saving, Kosong reloads the list so the new or changed row appears, and puts the
        ' form back into insert mode.
        Call Kosong()
        CmbSO.Focus()
    End Sub
    ''' <summary>
    ''' Returns True and tells the user when any row in TableName has this company and technician
    ''' code; stock owner is not part of the match. It calls Open without opening a connection
    ''' itself, so the caller must call OpenConn first, as BtnHapus does.
    ''' </summary>
    Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        SQL = "Select top 1 * from " & TableName & " "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_Teknisi = '" & SqlText(Fields) & "'"
        Using rs As SqlClient.SqlDataReader = Open(SQL, False)
            If rs.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & Chr(13) & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Ketemu = True
            Else
                Ketemu = False
            End If
        End Using
    End Function
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' Only a Yes answer leads to the delete; any other answer shows the cancellation message.
        Dim Ya As String = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Ya = MsgBoxResult.Yes Then
            Call OpenConn()
            ' When the code is still used in Penjualan_Details, the handler closes the connection
            ' and returns early. Kosong is skipped, so the record stays on screen.
            If Ketemu("Penjualan_Details", TxtKdTeknisi.Text) = True Then
                Call CloseConn()
                Exit Sub
            End If
            Call Execute("Delete From Teknisi where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(CmbSO.Text) & "' and kode_Teknisi = '" & SqlText(TxtKdTeknisi.Text) & "'", False)
            Call CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' Both the deleted and the cancelled paths reload the list and reset the form.
        Call Kosong()
        CmbSO.Focus()
    End Sub
    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Both the column and the value must be filled. The value is matched anywhere inside the
    ''' chosen column, so searching Kode_Teknisi for T01 also returns T010 and AT015.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        Call OpenConn()
        LvTeknisi.Items.Clear()
        Using rs As SqlClient.SqlDataReader = Open("Select * From Teknisi where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & SqlText(TxtValue.Text) & "%' order by kode_stock_owner,Kode_Teknisi", False)
            Do While rs.Read
                With LvTeknisi.Items.Add(rs("kode_stock_owner"))
                    .SubItems.Add(rs("kode_teknisi"))
                    .SubItems.Add(rs("Nama"))
                    .SubItems.Add(rs("Alamat"))
                    .SubItems.Add(rs("Telepon"))
                    .SubItems.Add(rs("hp"))
                    .SubItems.Add(Format(rs("target"), "N0"))
                    .SubItems.Add(rs("nik"))
                    .SubItems.Add(rs("aktif"))
                End With
            Loop
        End Using
        Call CloseConn()
    End Sub
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box runs the same search as clicking Cari.
            BtnCari_Click(TxtValue, e)
        End If
    End Sub
    ''' <summary>
    ''' The focused row supplies both key parts: its item text is the stock owner and subitem 1 is
    ''' the technician code. Reusing the Leave handler then loads the full record and sets the
    ''' buttons by user level.
    ''' </summary>
    Private Sub LvTeknisi_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvTeknisi.DoubleClick
        If LvTeknisi.Items.Count = 0 Then Exit Sub
        CmbSO.Text = LvTeknisi.FocusedItem.Text
        TxtKdTeknisi.Text = LvTeknisi.FocusedItem.SubItems(1).Text
        Call TxtKdTeknisi_Leave(LvTeknisi, e)
    End Sub
    Private Sub TxtTarget_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTarget.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNIK.Focus()
        End If
        ' Target and NIK accept only digits and backspace; unlike the phone fields, the hyphen is
        ' not allowed.
        If Not (((e.KeyChar >= "0") And (e.KeyChar <= "9")) Or e.KeyChar = vbBack) Then
            e.KeyChar = ""
        End If
    End Sub
    Private Sub TxtNIK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNIK.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkAktif.Focus()
        End If
        If Not (((e.KeyChar >= "0") And (e.KeyChar <= "9")) Or e.KeyChar = vbBack) Then
            e.KeyChar = ""
        End If
    End Sub
    Private Sub ChkAktif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkAktif.KeyPress
        ' Enter on the checkbox ends the chain at the save button, so the whole form can be filled
        ' without the mouse.
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub
End Class
