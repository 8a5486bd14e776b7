Imports System.Data.SqlClient
''' <summary>
''' Maintains the four-level discount rows (disc1 to disc4) that the suppliers_diskon table holds
''' for each supplier, item type and brand of the current company, KodePerusahaan. Kosong loads the
''' supplier and type combos and fills Lv1 with every row. Choosing a type reloads the brand combo.
''' Leaving any of the three key combos looks up the matching row: if it exists, its discounts are
''' loaded, the save button caption becomes "&amp;Update" and delete is enabled; otherwise the
''' fields reset to "0" in "&amp;Simpan" mode. BtnSimpan reads that caption to choose between INSERT
''' and UPDATE. Save, delete and refresh all end in Kosong, and every query shares the SQL and
''' xSplit fields and runs between OpenConn and CloseConn.
''' </summary>
Public Class Master_Suppliers_Diskon

    ''' <summary>
    ''' On load, the form is filled and reset in one step by calling the same routine that Refresh,
    ''' save and delete use.
    ''' </summary>
    Private Sub Master_Users_Stock_Owner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        CmbSupp.Focus()
    End Sub
    ''' <summary>
    ''' Resets the form to its initial state: combos, discount fields, the full list, the search
    ''' options and insert mode.
    ''' </summary>
    Private Sub Kosong()
        ' Column order in Lv1 is supplier, type, brand, discounts; Lv1_DoubleClick reads
        ' SubItems(1) and SubItems(2) by this position.
        Lv1.Columns(0).Width = 180
        Lv1.Columns(1).Width = 70
        Lv1.Columns(2).Width = 100
        Lv1.Columns(3).Width = 140

        ' One connection serves all three readers below, and each Using closes its reader before
        ' the next Open runs.
        Call OpenConn()

        '-- Supplier
        CmbSupp.Items.Clear()
        ' Items are stored as "code | name"; every lookup and write recovers the code by splitting
        ' on "|" and trimming, so this format must stay in step with those handlers and with the
        ' list's first column.
        Using RdSUPP As SqlDataReader = Open("Select kode_supplier,nama From suppliers where kode_perusahaan = '" & KodePerusahaan & "' order by kode_supplier", False)
            Do While RdSUPP.Read
                CmbSupp.Items.Add(RdSUPP.Item("kode_supplier") & " | " & RdSUPP.Item("nama"))
            Loop
        End Using

        '-- Jenis
        CmbJenis.Items.Clear()
        Using RdJenis As SqlDataReader = Open("Select kode_jenis From jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' order by kode_jenis", False)
            Do While RdJenis.Read
                CmbJenis.Items.Add(RdJenis.Item("Kode_Jenis"))
            Loop
        End Using

        '-- Merk
        CmbMerk.Items.Clear()

        ' Starting the discounts at "0" means that saving without typing anything stores zeros
        ' rather than empty strings.
        TxtD1.Text = "0"
        TxtD2.Text = "0"
        TxtD3.Text = "0"
        TxtD4.Text = "0"

        '-- Listview
        Lv1.Items.Clear()

        ' The inner join on company and supplier code hides any discount row whose supplier no
        ' longer exists in suppliers.
        SQL = "Select a.*,b.nama "
        SQL = SQL & "From suppliers_diskon as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_supplier = b.kode_supplier "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' "
        SQL = SQL & "order by a.kode_supplier,a.kode_jenis,a.kode_merk"

        Dim Lv As ListViewItem
        Using RdLV As SqlDataReader = Open(SQL, False)
            Do While RdLV.Read
                Lv = Lv1.Items.Add(RdLV!kode_supplier & " | " & RdLV!nama)
                Lv.SubItems.Add(RdLV!kode_jenis)
                Lv.SubItems.Add(RdLV!kode_merk)

                ' The four discounts share one column, each formatted "N2" and joined by "|"; for
                ' example, 12.5, 0, 0 and 5 show as "12.50|0.00|0.00|5.00".
                Lv.SubItems.Add(Format(RdLV!disc1, "N2") & "|" & _
                                Format(RdLV!disc2, "N2") & "|" & _
                                Format(RdLV!disc3, "N2") & "|" & _
                                Format(RdLV!disc4, "N2"))

            Loop
        End Using

        Call CloseConn()

        '-- Parameter
        CmbParam.Items.Clear()
        ' These entries are real column names of suppliers_diskon, because BtnCari_Click inserts
        ' the chosen text after "a." in its WHERE clause.
        CmbParam.Items.Add("Kode_Supplier")
        CmbParam.Items.Add("Kode_Jenis")
        CmbParam.Items.Add("Kode_Merk")

        TxtValue.Text = ""

        ' The "&Simpan" caption puts BtnSimpan_Click in insert mode, and delete stays off until a
        ' lookup finds an existing row.
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False

    End Sub
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        CmbSupp.Focus()
    End Sub
    Private Sub CmbUser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSupp.KeyPress
        ' Enter moves focus along the entry chain: supplier, type, brand, then D1 to D4, then the
        ' save button.
        If e.KeyChar = "" & Chr(13) & "" Then
            CmbJenis.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Runs the lookup only when all three key combos hold a selected item, so typed text that
    ''' matches no item never triggers a query. The same body is repeated in CmbJenis_Leave and
    ''' CmbMerk_Leave, so whichever combo is left last performs the lookup.
    ''' </summary>
    Private Sub CmbSupp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbSupp.Leave
        If CmbSupp.SelectedIndex = -1 Then Exit Sub
        If CmbJenis.SelectedIndex = -1 Then Exit Sub
        If CmbMerk.SelectedIndex = -1 Then Exit Sub

        Dim RdHUTANG As SqlDataReader
        Call OpenConn()

        Dim X As String = CmbSupp.Text
        ' Splitting "SUP1 | Name" on "|" gives "SUP1 " and " Name", and the Trim below leaves
        ' "SUP1" as the supplier code.
        xSplit = X.Split("|")

        SQL = "Select a.*,b.nama "
        SQL = SQL & "From suppliers_diskon as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_supplier = b.kode_supplier "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.kode_supplier = '" & xSplit(0).Trim.Replace("'", "''") & "' and a.kode_jenis = '" & CmbJenis.Text.Replace("'", "''") & "' and a.kode_merk = '" & CmbMerk.Text.Replace("'", "''") & "'"

        RdHUTANG = Open(SQL, False)
        Using RdHUTANG
            ' At most one row is read. Finding it switches the form to update mode, and not
            ' finding it switches back to insert mode with zeroed discounts.
            If RdHUTANG.Read Then
                ' Each stored discount is passed through ChangeCommaToDot before being shown.
                TxtD1.Text = ChangeCommaToDot(RdHUTANG!disc1)
                TxtD2.Text = ChangeCommaToDot(RdHUTANG!disc2)
                TxtD3.Text = ChangeCommaToDot(RdHUTANG!disc3)
                TxtD4.Text = ChangeCommaToDot(RdHUTANG!disc4)

                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
            Else
                TxtD1.Text = "0"
                TxtD2.Text = "0"
                TxtD3.Text = "0"
                TxtD4.Text = "0"

                BtnSimpan.Text = "&Simpan"
                BtnHapus.Enabled = False
            End If
        End Using

        Call CloseConn()
    End Sub
    ''' <summary>
    ''' Same lookup as CmbSupp_Leave, run when focus leaves the type combo.
    ''' </summary>
    Private Sub CmbJenis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbJenis.Leave
        If CmbSupp.SelectedIndex = -1 Then Exit Sub
        If CmbJenis.SelectedIndex = -1 Then Exit Sub
        If CmbMerk.SelectedIndex = -1 Then Exit Sub

        Dim RdHUTANG As SqlDataReader

        Call OpenConn()

        Dim X As String = CmbSupp.Text
        xSplit = X.Split("|")

        SQL = "Select a.*,b.nama "
        SQL = SQL & "From suppliers_diskon as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_supplier = b.kode_supplier "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.kode_supplier = '" & xSplit(0).Trim.Replace("'", "''") & "' and a.kode_jenis = '" & CmbJenis.Text.Replace("'", "''") & "' and a.kode_merk = '" & CmbMerk.Text.Replace("'", "''") & "'"

        RdHUTANG = Open(SQL, False)
        Using RdHUTANG
            If RdHUTANG.Read Then
                TxtD1.Text = ChangeCommaToDot(RdHUTANG!disc1)
                TxtD2.Text = ChangeCommaToDot(RdHUTANG!disc2)
                TxtD3.Text = ChangeCommaToDot(RdHUTANG!disc3)
                TxtD4.Text = ChangeCommaToDot(RdHUTANG!disc4)

                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
            Else
                TxtD1.Text = "0"
                TxtD2.Text = "0"
                TxtD3.Text = "0"
                TxtD4.Text = "0"

                BtnSimpan.Text = "&Simpan"
                BtnHapus.Enabled = False
            End If
        End Using

        Call CloseConn()
    End Sub
    ''' <summary>
    ''' Same lookup as CmbSupp_Leave, run when focus leaves the brand combo, which is usually the
    ''' last key filled before the discounts.
    ''' </summary>
    Private Sub CmbMerk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbMerk.Leave
        If CmbSupp.SelectedIndex = -1 Then Exit Sub
        If CmbJenis.SelectedIndex = -1 Then Exit Sub
        If CmbMerk.SelectedIndex = -1 Then Exit Sub

        Dim RdHUTANG As SqlDataReader

        Call OpenConn()

        Dim X As String = CmbSupp.Text
        xSplit = X.Split("|")

        SQL = "Select a.*,b.nama "
        SQL = SQL & "From suppliers_diskon as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_supplier = b.kode_supplier "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.kode_supplier = '" & xSplit(0).Trim.Replace("'", "''") & "' and a.kode_jenis = '" & CmbJenis.Text.Replace("'", "''") & "' and a.kode_merk = '" & CmbMerk.Text.Replace("'", "''") & "'"

        RdHUTANG = Open(SQL, False)
        Using RdHUTANG
            If RdHUTANG.Read Then
                TxtD1.Text = ChangeCommaToDot(RdHUTANG!disc1)
                TxtD2.Text = ChangeCommaToDot(RdHUTANG!disc2)
                TxtD3.Text = ChangeCommaToDot(RdHUTANG!disc3)
                TxtD4.Text = ChangeCommaToDot(RdHUTANG!disc4)

                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
            Else
                TxtD1.Text = "0"
                TxtD2.Text = "0"
                TxtD3.Text = "0"
                TxtD4.Text = "0"

                BtnSimpan.Text = "&Simpan"
                BtnHapus.Enabled = False
            End If
        End Using

        Call CloseConn()
    End Sub
    ''' <summary>
    ''' Checks that all three keys are selected, then writes the row. The caption set by the last
    ''' lookup or by Kosong decides between insert and update.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If CmbSupp.SelectedIndex = -1 Then
            MessageBox.Show("User ID harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSupp.Focus()
            Exit Sub
        End If

        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Cara bayar harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If

        If CmbMerk.SelectedIndex = -1 Then
            MessageBox.Show("Cara bayar harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbMerk.Focus()
            Exit Sub
        End If

        Call OpenConn()

        Dim X As String = CmbSupp.Text
        xSplit = X.Split("|")

        ' If the caption was never switched by a lookup, this INSERT runs even when the row
        ' already exists; what happens then depends on the table's keys.
        If BtnSimpan.Text = "&Simpan" Then
            SQL = "Insert Into suppliers_diskon(Kode_Perusahaan,kode_supplier,kode_jenis,kode_merk,disc1,disc2,disc3,disc4) "
            ' The discount text is sent as quoted string literals, and the database converts it to
            ' the column type.
            SQL = SQL & "Values('" & KodePerusahaan & "','" & xSplit(0).Trim.Replace("'", "''") & "','" & CmbJenis.Text.Replace("'", "''") & "','" & CmbMerk.Text.Replace("'", "''") & "','" & TxtD1.Text.Replace("'", "''") & "','" & TxtD2.Text.Replace("'", "''") & "','" & TxtD3.Text.Replace("'", "''") & "','" & TxtD4.Text.Replace("'", "''") & "')"
        Else
            ' The update changes only the four discounts; the company, supplier, type and brand in
            ' the WHERE clause identify the row.
            SQL = "Update suppliers_diskon set disc1 = '" & TxtD1.Text.Replace("'", "''") & "',disc2 = '" & TxtD2.Text.Replace("'", "''") & "',disc3 = '" & TxtD3.Text.Replace("'", "''") & "',"
            SQL = SQL & "disc4 = '" & TxtD4.Text.Replace("'", "''") & "' "
            SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_supplier = '" & xSplit(0).Trim.Replace("'", "''") & "' and "
            SQL = SQL & "kode_jenis = '" & CmbJenis.Text.Replace("'", "''") & "' and kode_merk = '" & CmbMerk.Text.Replace("'", "''") & "'"
        End If

        Call Execute(SQL, False)

        Call CloseConn()
        ' Kosong reloads the list so the saved values appear, and it returns the form to insert
        ' mode.
        Call Kosong()
        CmbSupp.Focus()

    End Sub

    ''' <summary>
    ''' Deletes the row identified by the three combos only after the user confirms. Kosong runs
    ''' whether or not the delete happened.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim X As String = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If X = vbYes Then
            Call OpenConn()

            ' Delete is enabled only after a lookup finds a row, so the combos normally still hold
            ' that row's keys.
            xSplit = CmbSupp.Text.Split("|")
            SQL = "Delete From suppliers_diskon "
            SQL = SQL & "where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_supplier = '" & xSplit(0).Trim.Replace("'", "''") & "' and "
            SQL = SQL & "kode_jenis = '" & CmbJenis.Text.Replace("'", "''") & "' and kode_merk = '" & CmbMerk.Text.Replace("'", "''") & "'"
            Call Execute(SQL, False)
            Call CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Call Kosong()
        CmbSupp.Focus()

    End Sub
    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = "" & Chr(13) & "" Then
            TxtValue.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Filters Lv1 with a LIKE '%value%' match on the column chosen in CmbParam. It does nothing
    ''' unless both the column and the value are filled in.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbParam.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()

        'Lv
        Lv1.Items.Clear()

        SQL = "Select a.*,b.nama "
        SQL = SQL & "From suppliers_diskon as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_supplier = b.kode_supplier "
        ' CmbParam.Text becomes part of the column name, while only the search value has its
        ' quotes doubled.
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a." & CmbParam.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
        SQL = SQL & "order by a.kode_supplier,a.kode_jenis,a.kode_merk"

        Dim Lv As ListViewItem
        Using RdLV As SqlDataReader = Open(SQL, False)
            Do While RdLV.Read
                Lv = Lv1.Items.Add(RdLV!kode_supplier & " | " & RdLV!nama)
                Lv.SubItems.Add(RdLV!kode_jenis)
                Lv.SubItems.Add(RdLV!kode_merk)

                ' Uses the same discount formatting as Kosong so that searched and full lists look
                ' the same.
                Lv.SubItems.Add(Format(RdLV!disc1, "N2") & "|" & _
                                Format(RdLV!disc2, "N2") & "|" & _
                                Format(RdLV!disc3, "N2") & "|" & _
                                Format(RdLV!disc4, "N2"))
            Loop
        End Using

        Call CloseConn()

    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = "" & Chr(13) & "" Then
            ' Enter in the search box runs the search directly instead of moving focus.
            BtnCari_Click(TxtValue, e)
        End If
    End Sub
    ''' <summary>
    ''' Loads the focused row back into the key combos and runs the lookup so that its discounts and
    ''' update mode are restored.
    ''' </summary>
    Private Sub Lv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lv1.DoubleClick
        If Lv1.Items.Count = 0 Then Exit Sub
        CmbSupp.Text = Lv1.FocusedItem.Text
        ' Setting the type text can fire SelectedIndexChanged, which reloads the brand items, so
        ' the brand must be set after the type for its text to match an item.
        CmbJenis.Text = Lv1.FocusedItem.SubItems(1).Text
        CmbMerk.Text = Lv1.FocusedItem.SubItems(2).Text
        ' Calls the lookup directly because setting the combo text programmatically does not raise
        ' Leave.
        CmbSupp_Leave(Lv1, e)

    End Sub

    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = "" & Chr(13) & "" Then
            CmbMerk.Focus()
        End If
    End Sub
    Private Sub CmbMerk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbMerk.KeyPress
        If e.KeyChar = "" & Chr(13) & "" Then
            TxtD1.Focus()
        End If
    End Sub
    Private Sub TxtD1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtD1.KeyPress
        If e.KeyChar = "" & Chr(13) & "" Then
            TxtD2.Focus()
        End If

        ' And binds tighter than Or, so this allows a digit between "0" and "9", Backspace or ".";
        ' any other key is replaced so the textbox does not insert it, including the Enter that
        ' was just used to move focus.
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = ControlChars.Back Or e.KeyChar = ".") Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtD2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtD2.KeyPress
        If e.KeyChar = "" & Chr(13) & "" Then
            TxtD3.Focus()
        End If
        ' Same digit, Backspace and dot filter as TxtD1.
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = ControlChars.Back Or e.KeyChar = ".") Then
            e.KeyChar = ""
        End If
    End Sub
    Private Sub TxtD3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtD3.KeyPress
        If e.KeyChar = "" & Chr(13) & "" Then
            TxtD4.Focus()
        End If
        ' Same digit, Backspace and dot filter as TxtD1.
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = ControlChars.Back Or e.KeyChar = ".") Then
            e.KeyChar = ""
        End If
    End Sub
    Private Sub TxtD4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtD4.KeyPress
        If e.KeyChar = "" & Chr(13) & "" Then
            BtnSimpan.Focus()
        End If
        ' Same digit, Backspace and dot filter as TxtD1; Enter here moves focus to the save
        ' button.
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = ControlChars.Back Or e.KeyChar = ".") Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtD1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD1.Leave
        ' Putting "0" back into an emptied field keeps the INSERT and UPDATE from writing an empty
        ' discount.
        If TxtD1.Text = "" Then TxtD1.Text = "0"
    End Sub
    Private Sub TxtD2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD2.Leave
        If TxtD2.Text = "" Then TxtD2.Text = "0"
    End Sub
    Private Sub TxtD3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD3.Leave
        If TxtD3.Text = "" Then TxtD3.Text = "0"
    End Sub
    Private Sub TxtD4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD4.Leave
        If TxtD4.Text = "" Then TxtD4.Text = "0"
    End Sub

    ''' <summary>
    ''' Reloads the brand list for the chosen type, which drops any brand chosen earlier, so a brand
    ''' has to be picked again after the type changes.
    ''' </summary>
    Private Sub CmbJenis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJenis.SelectedIndexChanged
        Call OpenConn()
        CmbMerk.Items.Clear()
        ' The brands are filtered by company and by the type text, with quotes in the type
        ' doubled.
        Using RdMERK As SqlDataReader = Open("Select kode_merk From merk_barang where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & CmbJenis.Text.Replace("'", "''") & "' order by kode_merk", False)
            Do While RdMERK.Read
                CmbMerk.Items.Add(RdMERK.Item("kode_merk"))
            Loop
        End Using
        Call CloseConn()
    End Sub
End Class
