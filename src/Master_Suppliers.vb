Imports System.Data.SqlClient

''' <summary>
''' Maintains the supplier master for the current company (KodePerusahaan), using a list view of
''' suppliers, a data-entry panel and a column search. BtnSimpan's caption doubles as the
''' insert/update mode flag: Kosong sets it to "&amp;Simpan", and TxtKdSupp_Leave switches it to
''' "&amp;Update" when the typed code already exists.
''' </summary>
Public Class Master_Suppliers

    Private Sub Perusahaan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The twelve widths match, by index, the item text plus the eleven subitems that Kosong
        ' and BtnCari_Click add per row, so any column added or reordered must change all three
        ' places together.
        LvSupp.Columns(0).Width = 120 'kode supp
        LvSupp.Columns(1).Width = 250 'nama
        LvSupp.Columns(2).Width = 350 'alamat
        LvSupp.Columns(3).Width = 100 'telp
        LvSupp.Columns(4).Width = 240 '' CP
        LvSupp.Columns(5).Width = 100 '' HP
        LvSupp.Columns(6).Width = 100 '' Limit kredit
        LvSupp.Columns(7).Width = 100 '' Nama Bank
        LvSupp.Columns(8).Width = 100 '' No Rek
        LvSupp.Columns(9).Width = 140 '' Nama Rek
        LvSupp.Columns(10).Width = 90 '' LJT
        LvSupp.Columns(11).Width = 300 '' KA Hutang

        ' Details view is what shows the columns and subitems; in the other views only the
        ' supplier code text would appear.
        LvSupp.View = View.Details
        Call Kosong()
        TxtKdSupp.Focus()
    End Sub
    ''' <summary>
    ''' Resets the whole form: reloads the account combo and the full supplier list, rebuilds the
    ''' search column choices, clears the inputs and returns to insert mode. It is called on load,
    ''' on BtnBersih, after a save and at the end of BtnHapus, and it opens and closes its own
    ''' connection.
    ''' </summary>
    Private Sub Kosong()
        OpenConn()
        CmbKA.Items.Clear()
        ' The payable account combo is filled before anything else, because TxtKdSupp_Leave later
        ' selects an entry by matching the code before the "|" in these items.
        SQL = "select kode_account,keterangan from accounts "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        ' Codes ending in "000" are left out, e.g. 2101000 is skipped while 2101001 is listed.
        SQL = SQL & "not right(kode_account,3) = '000' "
        SQL = SQL & "order by kode_account"
        Using rs As SqlDataReader = Open(SQL, False)
            Do While rs.Read
                ' Each item is stored as "code | description"; TxtKdSupp_Leave and BtnSimpan_Click
                ' split on "|" and trim the first part to get the code back.
                CmbKA.Items.Add(rs.Item("kode_account") & " | " & rs.Item("keterangan"))
            Loop
        End Using

        LvSupp.Items.Clear()
        ' Every supplier of the company is shown, sorted by name; BtnCari_Click fills the same
        ' list with a filtered subset.
        SQL = "select * from suppliers where kode_perusahaan = '" & KodePerusahaan & "' order by nama"
        Using rs As DataSet = General_Module.Binding(SQL, False)
            With rs.Tables("MyTable")
                For i As Integer = 0 To .Rows.Count - 1
                    Dim ListItem1 As ListViewItem = LvSupp.Items.Add(.Rows(i).Item("kode_supplier"))
                    ListItem1.SubItems.Add(.Rows(i).Item("Nama"))
                    ListItem1.SubItems.Add(.Rows(i).Item("Alamat"))
                    ListItem1.SubItems.Add(.Rows(i).Item("telepon"))
                    ListItem1.SubItems.Add(.Rows(i).Item("contact_person"))
                    ListItem1.SubItems.Add(.Rows(i).Item("Hp"))
                    ' N0 shows the credit limit with group separators and no decimals, e.g.
                    ' 1500000 becomes 1,500,000 under a comma-grouping culture.
                    ListItem1.SubItems.Add(Format((.Rows(i).Item("limit_kredit")), "N0"))
                    ListItem1.SubItems.Add(.Rows(i).Item("Nama_Bank"))
                    ListItem1.SubItems.Add(.Rows(i).Item("no_rek"))
                    ListItem1.SubItems.Add(.Rows(i).Item("nama_rek"))
                    ListItem1.SubItems.Add(.Rows(i).Item("lama_jatuh_tempo"))
                    ' The payable account column shows the code and the account name from
                    ' GetAccountName joined by " - ", with both parts taken from the same row
                    ' value.
                    ListItem1.SubItems.Add(General_Class.CekNULL(.Rows(i).Item("kode_account_Hutang")) & " - " & GetAccountName(KodePerusahaan, General_Class.CekNULL(.Rows(i).Item("kode_account_hutang"))))
                Next
            End With
        End Using
        CloseConn()
        ' These entries are put straight into BtnCari_Click's WHERE clause as column names, so
        ' each must be spelled as a real column of suppliers.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_Supplier")
        CmbKolom.Items.Add("Nama")
        CmbKolom.Items.Add("Alamat")
        CmbKolom.Items.Add("Telepon")
        CmbKolom.Items.Add("Contact_Person")
        CmbKolom.Items.Add("HP")
        CmbKolom.Items.Add("Limit_Kredit")
        CmbKolom.Items.Add("Nama_Bank")
        CmbKolom.Items.Add("No_Rek")
        CmbKolom.Items.Add("Nama_Rek")
        CmbKolom.Items.Add("Lama_Jatuh_Tempo")
        CmbKolom.Items.Add("Kode_Account_Hutang")
        TxtKdSupp.Text = ""
        TxtNama.Text = ""
        TxtAlamat.Text = ""
        TxtTelp.Text = ""
        TxtCP.Text = ""
        TxtHP.Text = ""
        TxtLimit.Text = ""
        TxtBank.Text = ""
        TxtNoRek.Text = ""
        TxtNamaRek.Text = ""
        ' The due-term field starts at 0 rather than empty so that the save check on TxtLJT passes
        ' unless the user clears it.
        TxtLJT.Text = "0"
        TxtValue.Text = ""
        ' Restoring this exact caption is what makes the next save an INSERT; BtnSimpan_Click
        ' compares against "&Simpan" literally.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. A'B becomes
    ''' A''B. Values placed in the SQL without this call are used as they are.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the form and reloads the lists without touching the database rows.
    ''' </summary>
    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Call Kosong()
        TxtKdSupp.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves focus along the entry order: code, name, address, phone, contact, HP, limit,
    ''' bank, account no., account name, due term, payable account, save.
    ''' </summary>
    Private Sub TxtKdSupp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdSupp.KeyPress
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
            TxtCP.Focus()
        End If
        ' Only digits (48–57), the hyphen (45) and backspace (8) pass. Every other key, including
        ' the Enter handled above, is turned into Chr(0), which stops it from reaching the box.
        If (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(45) Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the code box, and is also called from LvSupp_DoubleClick. It loads an
    ''' existing supplier into the inputs and sets update mode, or clears the inputs and sets insert
    ''' mode when no record matches.
    ''' </summary>
    Private Sub TxtKdSupp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdSupp.Leave
        ' An empty code leaves the form as it is, so tabbing through a blank code does not wipe
        ' the other fields.
        If TxtKdSupp.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        Using rs As SqlDataReader = Open("Select * From suppliers Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_supplier = '" & SqlText(TxtKdSupp.Text) & "'", False)
            If rs.Read Then
                ' The code is rewritten from the database, so the box shows the stored form of the
                ' code for the matched row.
                TxtKdSupp.Text = rs.Item("kode_supplier")
                TxtNama.Text = rs.Item("Nama")
                TxtAlamat.Text = rs.Item("alamat")
                TxtTelp.Text = rs.Item("Telepon")
                TxtCP.Text = rs.Item("contact_person")
                TxtHP.Text = rs.Item("hp")
                TxtLimit.Text = rs.Item("Limit_Kredit")
                TxtBank.Text = rs.Item("Nama_Bank")
                TxtNoRek.Text = rs.Item("no_rek")
                TxtNamaRek.Text = rs.Item("nama_rek")
                TxtLJT.Text = rs.Item("lama_jatuh_tempo")
                ''pencarian Kode account
                For i As Integer = 0 To CmbKA.Items.Count - 1
                    ' Finds the combo entry whose code part equals the supplier's stored payable
                    ' account; if none matches, the combo keeps whatever selection it already had.
                    xSplit = CmbKA.Items(i).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(rs.Item("kode_account_hutang")) Then
                        CmbKA.SelectedIndex = i
                        Exit For
                    End If
                Next
                ' Only user level "1" may change or delete an existing supplier. Other users see
                ' the record with both buttons disabled, so they cannot turn it into an insert
                ' either.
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
                ' The typed code is kept and everything else is blanked, so the user can go on to
                ' enter a new supplier under that code.
                TxtNama.Text = ""
                TxtAlamat.Text = ""
                TxtTelp.Text = ""
                TxtCP.Text = ""
                TxtHP.Text = ""
                TxtLimit.Text = ""
                TxtBank.Text = ""
                TxtNoRek.Text = ""
                TxtNamaRek.Text = ""
                TxtLJT.Text = "0"
                CmbKA.SelectedIndex = -1
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Validates every field in form order and stops at the first empty one, focusing it, before an
    ''' INSERT or UPDATE is chosen by the button caption.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtKdSupp.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode supplier harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdSupp.Focus()
            Exit Sub
        End If
        If TxtNama.Text.Trim.Length = 0 Then
            MessageBox.Show("Nama harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNama.Focus()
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
        If TxtCP.Text.Trim.Length = 0 Then
            MessageBox.Show("Contact Person harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtCP.Focus()
            Exit Sub
        End If
        If TxtHP.Text.Trim.Length = 0 Then
            MessageBox.Show("HP Contact Person 1 harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtHP.Focus()
            Exit Sub
        End If
        If TxtLimit.Text.Trim.Length = 0 Then
            MessageBox.Show("Limit kredit harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtLimit.Focus()
            Exit Sub
        End If
        If TxtBank.Text.Trim.Length = 0 Then
            MessageBox.Show("Nama Bank harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtBank.Focus()
            Exit Sub
        End If
        If TxtNoRek.Text.Trim.Length = 0 Then
            MessageBox.Show("No rekening harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoRek.Focus()
            Exit Sub
        End If
        If TxtNamaRek.Text.Trim.Length = 0 Then
            MessageBox.Show("Nama rekening harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNamaRek.Focus()
            Exit Sub
        End If
        If TxtLJT.Text.Trim.Length = 0 Then
            MessageBox.Show("Lama jatuh tempo harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtLJT.Focus()
            Exit Sub
        End If
        ' The account is checked by selected index rather than by text, so only a code picked from
        ' the list can be saved.
        If CmbKA.SelectedIndex = -1 Then
            MessageBox.Show("Kode account hutang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbKA.Focus()
            Exit Sub
        End If

        OpenConn()
        ' For example, "2101001 | X" splits into "2101001 " and " X", and the trimmed first part
        ' is the code that is stored.
        xSplit = CmbKA.Text.Split("|")
        If BtnSimpan.Text = "&Simpan" Then
            ' On insert the code, name and most text fields are trimmed or upper-cased; HP and
            ' account number are kept as typed, the credit limit goes in as quoted text and the
            ' due term as a bare number from Val.
            Execute("Insert Into suppliers(Kode_Perusahaan,kode_supplier,nama,alamat,telepon,contact_person,hp,Limit_kredit,Nama_Bank,no_rek,nama_rek,lama_jatuh_tempo,kode_account_hutang)" & _
                    "Values('" & KodePerusahaan & "','" & SqlText(TxtKdSupp.Text.Trim.ToUpper) & "','" & SqlText(TxtNama.Text.Trim.ToUpper) & "','" & SqlText(TxtAlamat.Text.ToUpper) & "','" & _
                    SqlText(TxtTelp.Text.ToUpper) & "','" & SqlText(TxtCP.Text.ToUpper) & "','" & _
                    SqlText(TxtHP.Text) & "','" & SqlText(TxtLimit.Text.Trim) & "','" & SqlText(TxtBank.Text.ToUpper) & "','" & _
                    SqlText(TxtNoRek.Text) & "','" & SqlText(TxtNamaRek.Text.ToUpper) & "'," & Val(TxtLJT.Text) & ",'" & _
                    SqlText(xSplit(0).Trim) & "')", False)
        Else
            ' The update never changes kode_supplier; the typed code only selects the row, so
            ' changing a code means deleting and inserting again. Here the credit limit goes
            ' through Val, e.g. "250000" becomes 250000, while the due term is written quoted.
            SQL = "Update suppliers Set nama = '" & SqlText(TxtNama.Text.Trim.ToUpper) & "',Alamat = '" & SqlText(TxtAlamat.Text.ToUpper) & _
                  "',telepon = '" & SqlText(TxtTelp.Text) & "',contact_person = '" & SqlText(TxtCP.Text.ToUpper) & "',hp = '" & SqlText(TxtHP.Text) & _
                  "',Limit_Kredit = " & Val(TxtLimit.Text) & ",Nama_Bank = '" & SqlText(TxtBank.Text.ToUpper) & _
                  "',no_rek = '" & SqlText(TxtNoRek.Text) & "', nama_rek = '" & SqlText(TxtNamaRek.Text.ToUpper) & _
                  "',lama_jatuh_tempo = '" & SqlText(TxtLJT.Text) & "',kode_account_hutang = '" & SqlText(xSplit(0).Trim) & _
                  "' where kode_perusahaan = '" & KodePerusahaan & "' and kode_supplier = '" & SqlText(TxtKdSupp.Text) & "'"
            Execute(SQL, False)
        End If
        ' The connection is closed before Kosong, which opens its own connection to reload the
        ' lists and reset the form to insert mode.
        CloseConn()
        Call Kosong()
        TxtKdSupp.Focus()

    End Sub

    ''' <summary>
    ''' Reports whether any row in TableName belongs to this company and supplier code, and shows
    ''' which table blocks the delete. It expects the caller to have opened the connection and needs
    ''' the table to have kode_perusahaan and kode_supplier columns.
    ''' </summary>
    Public Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        ' TableName is put into the query as given, and TOP 1 is enough because a single hit
        ' answers the question.
        SQL = "Select top 1 * from " & TableName & " "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_supplier = '" & SqlText(Fields) & "'"
        Using rs As SqlDataReader = Open(SQL, False)
            If rs.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & Chr(13) & _
                                "karena masih dipakai di : " & TableName, _
                                Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            End If
        End Using
        Return False
    End Function
    ''' <summary>
    ''' Deletes the loaded supplier after confirmation, but only when none of the listed tables
    ''' still refers to its code.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim vPesan As String
        ' The DialogResult is stored in a String and compared with vbYes, which relies on Visual
        ' Basic's implicit conversion between the two.
        vPesan = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If vPesan = vbYes Then
            OpenConn()
            Try
                ' The checks run in this order and the first table with a match ends the handler.
                ' Finally still closes the connection, but Kosong is skipped, so the form keeps
                ' the supplier that could not be deleted.
                If Ketemu("Adjustment_Details", TxtKdSupp.Text) = True Then Exit Sub
                If Ketemu("Penjualan_Details", TxtKdSupp.Text) = True Then Exit Sub
                If Ketemu("Purchase_Details", TxtKdSupp.Text) = True Then Exit Sub
                If Ketemu("Purchase_Order_Details", TxtKdSupp.Text) = True Then Exit Sub
                If Ketemu("Retur_Pembelian_Details", TxtKdSupp.Text) = True Then Exit Sub
                If Ketemu("Retur_Pembelian_Kembali_Details", TxtKdSupp.Text) = True Then Exit Sub
                If Ketemu("Retur_Penjualan_Details", TxtKdSupp.Text) = True Then Exit Sub
                If Ketemu("Saldo_Stock", TxtKdSupp.Text) = True Then Exit Sub
                If Ketemu("Transfer_Stock_Details", TxtKdSupp.Text) = True Then Exit Sub

                ' The delete is reached only when every table above returned False.
                Call Execute("Delete From suppliers where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_supplier = '" & SqlText(TxtKdSupp.Text) & "'", False)
            Finally
                CloseConn()
            End Try
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", _
                   Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' Reached after a completed delete or after a cancel, so both reload the list and go back
        ' to insert mode.
        Call Kosong()
        TxtKdSupp.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Refills the list with suppliers whose chosen column contains the search text anywhere, e.g.
    ''' Nama with "JAYA" matches "SINAR JAYA ABADI". The results stay sorted by name.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' A search needs both a column and a value; otherwise the current list is left unchanged.
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        OpenConn()
        LvSupp.Items.Clear()
        ' The combo text becomes the column name in the SQL as it stands, and only the search
        ' value passes through SqlText before it is wrapped in % wildcards.
        SQL = "select * from suppliers where kode_perusahaan = '" & KodePerusahaan & "' and " & _
              CmbKolom.Text & " like '%" & SqlText(TxtValue.Text) & "%' order by nama"
        Using rs As DataSet = General_Module.Binding(SQL, False)
            With rs.Tables("MyTable")
                For i As Integer = 0 To .Rows.Count - 1
                    Dim ListItem1 As ListViewItem = LvSupp.Items.Add(.Rows(i).Item("kode_supplier"))
                    ListItem1.SubItems.Add(.Rows(i).Item("Nama"))
                    ListItem1.SubItems.Add(.Rows(i).Item("Alamat"))
                    ListItem1.SubItems.Add(.Rows(i).Item("telepon"))
                    ListItem1.SubItems.Add(.Rows(i).Item("contact_person"))
                    ListItem1.SubItems.Add(.Rows(i).Item("Hp"))
                    ListItem1.SubItems.Add(Format((.Rows(i).Item("limit_kredit")), "N0"))
                    ListItem1.SubItems.Add(.Rows(i).Item("Nama_Bank"))
                    ListItem1.SubItems.Add(.Rows(i).Item("no_rek"))
                    ListItem1.SubItems.Add(.Rows(i).Item("nama_rek"))
                    ListItem1.SubItems.Add(.Rows(i).Item("lama_jatuh_tempo"))
                    ' Rows are rendered exactly as in Kosong so the column widths set on load
                    ' still fit.
                    ListItem1.SubItems.Add(General_Class.CekNULL(.Rows(i).Item("kode_account_Hutang")) & " - " & GetAccountName(KodePerusahaan, General_Class.CekNULL(.Rows(i).Item("kode_account_hutang"))))
                Next
            End With
        End Using
        CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box runs the same search as the button, by calling its handler
            ' directly.
            Call BtnCari_Click(TxtValue, e)
        End If
    End Sub

    ''' <summary>
    ''' Loads the focused row into the entry panel by copying its code and calling the Leave
    ''' handler, which does the lookup and sets the mode and buttons.
    ''' </summary>
    Private Sub LvSupp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvSupp.DoubleClick
        If LvSupp.Items.Count = 0 Then Exit Sub
        TxtKdSupp.Text = LvSupp.Items(LvSupp.FocusedItem.Index).Text
        TxtKdSupp_Leave(LvSupp, e)
    End Sub

    Private Sub TxtCP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCP.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHP.Focus()
        End If
    End Sub

    Private Sub TxtHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtLimit.Focus()
        End If
        ' Same filter as the phone box: digits, hyphen and backspace only.
        If (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(45) Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtLimit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtLimit.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtBank.Focus()
        End If
        ' The credit limit accepts digits and backspace only, with no hyphen, so a negative or
        ' decimal amount cannot be typed.
        If (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub CmbKA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKA.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub TxtNoRek_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoRek.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNamaRek.Focus()
        End If
        ' The account number accepts digits and backspace only.
        If (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtNamaRek_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNamaRek.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtLJT.Focus()
        End If
    End Sub

    Private Sub TxtBank_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBank.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNoRek.Focus()
        End If
    End Sub

    Private Sub TxtLJT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtLJT.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKA.Focus()
        End If
        ' The due term accepts digits and backspace only, which keeps Val from meeting typed
        ' letters when the value is saved.
        If (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

End Class
