Imports System.Data.SqlClient
''' <summary>
''' Maintains the jenis_barang rows of the current KodePerusahaan from one form, which has a list
''' view of the rows, an entry panel for a single code and a search by column. Leaving the code box,
''' or double-clicking a list row, looks the code up and sets BtnSimpan's caption to &amp;Simpan
''' (insert) or &amp;Update (update), and BtnSimpan_Click branches on that caption. Deleting first
''' asks Ketemu to probe a series of dependent tables and refuses if any still holds the code.
''' Database work sits between OpenConn and CloseConn, and Kosong reloads the list and resets the
''' panel after a save, a completed delete or a cancelled delete.
''' </summary>
Public Class Master_Jenis_Barang

    Private Sub Master_Barang_Kategori_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Kosong does the whole setup: column widths, list contents, combo items and input
        ' defaults, all before focus goes to the code box.
        Kosong()
        TxtKdJenis.Focus()
    End Sub

    Private Sub Kosong()

        ' Eight widths match the eight values added per row below: the code as item text plus
        ' seven sub-items.
        LvJenis.Columns(0).Width = 75
        LvJenis.Columns(1).Width = 100
        LvJenis.Columns(2).Width = 65
        LvJenis.Columns(3).Width = 60
        LvJenis.Columns(4).Width = 75
        LvJenis.Columns(5).Width = 80
        LvJenis.Columns(6).Width = 60
        LvJenis.Columns(7).Width = 100


        OpenConn()
        LvJenis.Items.Clear()
        ' Rows are filtered by company and sorted by code. Only jenis_lain goes through CekNULL;
        ' the other columns are added as read.
        Using rs As SqlDataReader = Open("Select * From jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' order by kode_jenis")
            Do While rs.Read
                With LvJenis.Items.Add(rs("kode_jenis"))
                    .SubItems.Add(rs("Keterangan"))
                    .SubItems.Add(rs("Flag_Value"))
                    .SubItems.Add(rs("qty_jual"))
                    .subitems.add(CekNULL(rs("jenis_lain")))
                    .SubItems.Add(rs("set_checkbox"))
                    .SubItems.Add(rs("aktif"))
                    .SubItems.Add(rs("tampil_mobile"))
                End With
            Loop
        End Using

        CmbJenis.Items.Clear()
        ' The blank first entry lets the other-type field be left empty. The rest of the list is
        ' every code of this company, including the one being edited.
        CmbJenis.Items.add("")
        Using rs As SqlDataReader = Open("Select kode_jenis From jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' order by kode_jenis")
            Do While rs.Read
                CmbJenis.Items.Add(rs("kode_jenis"))
            Loop
        End Using


        ' One close serves both readers; each Using disposes its reader before the next query
        ' opens.
        CloseConn()

        CmbValue.Items.Clear()
        CmbValue.Items.Add("Value")
        CmbValue.Items.Add("Non Value")
        ' New-entry defaults are qty 0, active on, checkbox and mobile off. CmbValue is left
        ' unselected, which BtnSimpan_Click saves as "T".
        TxtQty.Text = "0"
        Chk1.Checked = False
        ChkAktif.Checked = True
        ChkMobile.Checked = False

        CmbKolom.Items.Clear()
        ' These strings are placed verbatim as the column name in BtnCari_Click's WHERE clause, so
        ' each must match a jenis_barang column.
        CmbKolom.Items.Add("kode_jenis")
        CmbKolom.Items.Add("Keterangan")
        CmbKolom.Items.Add("Flag_Value")
        CmbKolom.Items.Add("Qty_Jual")
        CmbKolom.Items.Add("Jenis_Lain")
        CmbKolom.Items.Add("Set_Checkbox")
        CmbKolom.Items.Add("Aktif")
        CmbKolom.Items.Add("Tampil_Mobile")

        TxtKdJenis.Text = ""
        TxtKet.Text = ""
        TxtValue.Text = ""

        ' The caption is the insert/update flag read by BtnSimpan_Click. Delete stays disabled
        ' until TxtKdJenis_Leave loads an existing code.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        TxtKdJenis.Focus()
    End Sub

    Private Sub TxtKdJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdJenis.KeyPress
        ' Enter moves focus along a chain: code, description, value, qty, other type, checkbox,
        ' active, mobile, then the save button.
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If


        ' A hyphen is swallowed by replacing it with Chr(0); every other key passes through.
        If e.KeyChar = "-" And e.KeyChar <> Chr(8) Then
            e.KeyChar = Chr(0)
        End If

    End Sub

    Private Sub TxtKdJenis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdJenis.Leave
        ' An empty code leaves the panel unchanged and runs no query.
        If TxtKdJenis.Text.Trim.Length = 0 Then Exit Sub

        OpenConn()
        ' Quotes are doubled so that a code containing an apostrophe still matches as a literal.
        Using rs As SqlDataReader = Open("Select * From jenis_barang Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & TxtKdJenis.Text.Replace("'", "''") & "'")
            If rs.Read Then
                TxtKdJenis.Text = rs("kode_jenis")
                TxtKet.Text = rs("keterangan")
                ' Stored flags decode as "Y" → first option or checked, and any other value → "Non
                ' Value" or unchecked, mirroring the encoding in BtnSimpan_Click.
                If rs("flag_value") = "Y" Then
                    CmbValue.SelectedIndex = 0
                Else
                    CmbValue.SelectedIndex = 1
                End If
                TxtQty.Text = rs("qty_jual")
                CmbJenis.Text = rs("jenis_lain")
                If rs("set_checkbox") = "Y" Then
                    Chk1.Checked = True
                Else
                    Chk1.Checked = False
                End If
                If rs("aktif") = "Y" Then
                    ChkAktif.Checked = True
                Else
                    ChkAktif.Checked = False
                End If
                If rs("tampil_mobile") = "Y" Then
                    ChkMobile.Checked = True
                Else
                    ChkMobile.Checked = False
                End If
                ' Only UserLevel "1" may change or delete an existing code. Other levels see the
                ' record read-only, and the &Update caption keeps saving out of insert mode.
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
                ' Unknown code: the typed code is kept, the other fields return to new-entry
                ' defaults, and the form switches to insert mode.
                TxtQty.Text = "0"
                CmbJenis.SelectedIndex = -1
                Chk1.Checked = False
                ChkAktif.Checked = True
                ChkMobile.Checked = False
                TxtKet.Text = ""
                CmbValue.SelectedIndex = -1
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Dim Val, Chk, Akt, Mob As String

        ' Fields are checked in order, and the first empty one shows a message, takes focus and
        ' stops the save.
        If TxtKdJenis.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode jenis harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdJenis.Focus()
            Exit Sub
        ElseIf TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKet.Focus()
            Exit Sub
        ElseIf TxtQty.Text.Trim.Length = 0 Then
            MessageBox.Show("Qty jual harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtQty.Focus()
            Exit Sub
        End If

        ' Example: choosing "Non Value" gives index 1 → "T"; leaving the combo unselected gives -1
        ' → also "T"; only "Value" gives "Y".
        If CmbValue.SelectedIndex = 0 Then Val = "Y" Else Val = "T"
        If Chk1.Checked Then Chk = "Y" Else Chk = "T"
        If ChkAktif.Checked Then Akt = "Y" Else Akt = "T"
        If ChkMobile.Checked Then Mob = "Y" Else Mob = "T"
        OpenConn()
        ' Insert trims and uppercases code and description, so " ab1 " is stored as "AB1". Update
        ' matches on the code text exactly as typed, and qty and other type are saved as their
        ' displayed text.
        If BtnSimpan.Text = "&Simpan" Then
            Execute("Insert Into jenis_barang(Kode_Perusahaan,kode_jenis,keterangan,flag_value,qty_jual,jenis_lain,set_checkbox,aktif,tampil_mobile) Values('" & KodePerusahaan & "','" & TxtKdJenis.Text.Trim.ToUpper.Replace("'", "''") & "','" & TxtKet.Text.Trim.ToUpper.Replace("'", "''") & "','" & Val & "','" & TxtQty.Text.Replace("'", "''") & "','" & CmbJenis.Text.Replace("'", "''") & "','" & Chk & "','" & Akt & "','" & Mob & "')")
        Else
            Execute("Update jenis_barang Set keterangan = '" & TxtKet.Text.Trim.ToUpper.Replace("'", "''") & "',flag_value = '" & Val & "',qty_jual = '" & TxtQty.Text.Replace("'", "''") & "',jenis_lain = '" & CmbJenis.Text.Replace("'", "''") & "',set_checkbox = '" & Chk & "',aktif = '" & Akt & "',tampil_mobile = '" & Mob & "' where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & TxtKdJenis.Text.Replace("'", "''") & "'")
        End If
        CloseConn()
        ' The reload shows the change in the list and returns the panel to insert mode.
        Kosong()
        TxtKdJenis.Focus()
    End Sub

    ''' <summary>
    ''' Needs a connection already opened by the caller, and builds its query in the shared SQL
    ''' variable. It checks TableName for a row with this company and code, so the table must have
    ''' kode_perusahaan and kode_jenis columns. On a hit it names the blocking table and returns
    ''' True; otherwise it returns False.
    ''' </summary>
    Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        SQL = "Select top 1 * from " & TableName & " "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & Fields.Replace("'", "''") & "'"
        Using rs As SqlDataReader = Open(SQL)
            If rs.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & vbCr & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Ketemu = True
                Return True
            End If
        End Using
        Ketemu = False
    End Function

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim ans As String
        ans = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ans = vbYes Then
            OpenConn()

            ' Checks stop at the first table that still uses the code. A blocked path closes the
            ' connection and leaves without calling Kosong, so the loaded record stays on screen;
            ' the delete runs only when all twelve tables are clear.
            If Ketemu("Merk_Barang", TxtKdJenis.Text) Then CloseConn() : Exit Sub
            If Ketemu("Kategori_Barang", TxtKdJenis.Text) Then CloseConn() : Exit Sub
            If Ketemu("Barang", TxtKdJenis.Text) Then CloseConn() : Exit Sub
            If Ketemu("Adjustment_Details", TxtKdJenis.Text) Then CloseConn() : Exit Sub
            If Ketemu("Penjualan_Details", TxtKdJenis.Text) Then CloseConn() : Exit Sub
            If Ketemu("Purchase_Details", TxtKdJenis.Text) Then CloseConn() : Exit Sub
            If Ketemu("Purchase_Order_Details", TxtKdJenis.Text) Then CloseConn() : Exit Sub
            If Ketemu("Retur_Pembelian_Details", TxtKdJenis.Text) Then CloseConn() : Exit Sub
            If Ketemu("Retur_Pembelian_Kembali_Details", TxtKdJenis.Text) Then CloseConn() : Exit Sub
            If Ketemu("Retur_Penjualan_Details", TxtKdJenis.Text) Then CloseConn() : Exit Sub
            If Ketemu("Saldo_Stock", TxtKdJenis.Text) Then CloseConn() : Exit Sub
            If Ketemu("Transfer_Stock_Details", TxtKdJenis.Text) Then CloseConn() : Exit Sub

            Execute("Delete From jenis_barang where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & TxtKdJenis.Text.Replace("'", "''") & "'")
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' Reached after a completed or cancelled delete, and resets the list and panel.
        Kosong()
        TxtKdJenis.Focus()
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbValue.Focus()
        End If
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' Both a column and a search value are required; otherwise the list is left as it is.
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        OpenConn()
        LvJenis.Items.Clear()
        ' The match is on a substring: searching Keterangan for "AB" finds "XAB1". The list then
        ' holds only matches until Kosong reloads it.
        Using rs As SqlDataReader = Open("Select * From jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' order by kode_jenis")
            Do While rs.Read
                With LvJenis.Items.Add(rs("kode_jenis"))
                    .SubItems.Add(rs("keterangan"))
                    .SubItems.Add(rs("flag_value"))
                    .SubItems.Add(rs("qty_jual"))
                    .SubItems.Add(CekNULL(rs("jenis_lain")))
                    .SubItems.Add(rs("set_checkbox"))
                    .SubItems.Add(rs("aktif"))
                    .SubItems.Add(rs("tampil_mobile"))
                End With
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter in the value box runs the search as if BtnCari had been clicked.
        If e.KeyChar = Chr(13) Then BtnCari_Click(TxtValue, e)
    End Sub

    Private Sub LvJenis_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvJenis.DoubleClick
        If LvJenis.Items.Count = 0 Then Exit Sub
        ' The item text is the code column, and the Leave handler is reused to load that record
        ' and set the buttons.
        TxtKdJenis.Text = LvJenis.Items(LvJenis.FocusedItem.Index).Text
        TxtKdJenis_Leave(LvJenis, e)
    End Sub

    Private Sub CmbValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbValue.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtQty.Focus()
        End If
    End Sub

    Private Sub TxtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtQty.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenis.Focus()
        End If
        ' Only digits 0–9 and backspace get through. Enter moves focus first and is then also
        ' replaced with Chr(0), like any other rejected key.
        If e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8) Then Exit Sub
        e.KeyChar = Chr(0)
    End Sub

    Private Sub Chk1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Chk1.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkAktif.Focus()
        End If
    End Sub

    Private Sub ChkAktif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkAktif.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkMobile.Focus()
        End If
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            Chk1.Focus()
        End If
    End Sub

    Private Sub ChkMobile_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkMobile.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Last link of the Enter chain: focus lands on the save button.
            BtnSimpan.Focus()
        End If
    End Sub

End Class
