' Maintains the customer categories of the current company (code, description, initials) in
' kategori_customer, with a list view showing all rows filtered by KodePerusahaan. Typing or
' double-clicking a code loads that row and sets the save button's caption. BtnSimpan_Click reads
' that caption to decide between insert and update. Save, delete and clear all finish by calling
' Kosong, which reloads the list and resets the form to insert mode. Every database step sits
' between OpenConn and CloseConn.
Imports System.Data.SqlClient
Public Class Master_Kategori_Customer

    ''' <summary>
    ''' The three widths match the three columns Kosong fills per row: code, description and
    ''' initials.
    ''' </summary>
    Private Sub Master__Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LvKat.Columns(0).Width = 170
        LvKat.Columns(1).Width = 170
        LvKat.Columns(2).Width = 60
        LvKat.View = View.Details
        Kosong()
        TxtKdKat.Focus()
    End Sub

    ''' <summary>
    ''' Reloads every category of the company ordered by code, resets the search combo and input
    ''' fields, and puts the buttons back in insert mode with Simpan enabled and Hapus disabled.
    ''' </summary>
    Private Sub Kosong()
        OpenConn()
        LvKat.Items.Clear()
        Using DR As SqlClient.SqlDataReader = Open("Select kode_kategori,keterangan,inisial From kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' order by kode_kategori", False)
            Do While DR.Read
                With LvKat.Items.Add(DR.Item("kode_kategori"))
                    .SubItems.Add(DR.Item("keterangan"))
                    .SubItems.Add(DR.Item("inisial"))
                End With
            Loop
        End Using
        CloseConn()

        'Membersihkan kode_kategori
        CmbKolom.Items.Clear()
        ' These texts are pasted as column names into the WHERE clause of BtnCari_Click, so each
        ' must match a real column of kategori_customer.
        CmbKolom.Items.Add("Kode_Kategori")
        CmbKolom.Items.Add("Keterangan")
        CmbKolom.Items.Add("Inisial")
        TxtKdKat.Text = ""
        TxtKet.Text = ""
        TxtValue.Text = ""
        TxtInisial.Text = ""
        ' BtnSimpan_Click compares against this exact caption, ampersand included, so changing it
        ' here means changing it there too.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        TxtKdKat.Focus()
    End Sub

    Private Sub TxtKdKat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdKat.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then TxtKet.Focus()
    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then TxtInisial.Focus()
    End Sub

    ''' <summary>
    ''' An empty code returns without touching the fields or the button mode.
    ''' </summary>
    Private Sub TxtKdKat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdKat.Leave
        If TxtKdKat.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        Using DR As SqlClient.SqlDataReader = Open("Select kode_kategori,keterangan,inisial From kategori_customer Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_kategori = '" & TxtKdKat.Text.Replace("'", "''") & "'", False)
            ' When the code exists, the row fills the fields and the button switches to Update.
            ' Only UserLevel "1" may then save or delete, while other levels see the data with
            ' both buttons disabled.
            If DR.Read Then
                TxtKdKat.Text = DR.Item("kode_kategori")
                TxtKet.Text = DR.Item("keterangan")
                TxtInisial.Text = DR.Item("inisial")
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
                ' When the code is unknown, the typed code is kept, the other fields are cleared
                ' and the form goes to insert mode.
                TxtKet.Text = ""
                TxtInisial.Text = ""
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click

        ' The checks run in order (code, description, initials), and the first empty one takes
        ' focus and stops the save.
        If TxtKdKat.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode kategori harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdKat.Focus()
            Exit Sub
        End If

        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKet.Focus()
            Exit Sub
        End If

        If TxtInisial.Text.Trim.Length = 0 Then
            MessageBox.Show("Inisial harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtInisial.Focus()
            Exit Sub
        End If

        OpenConn()
        ' The caption set by Kosong or TxtKdKat_Leave picks the statement. An insert stores the
        ' code trimmed and upper-cased, while an update finds the row by the code as typed.
        ' Description and initials are upper-cased in both cases, so "retail" is saved as
        ' "RETAIL".
        If BtnSimpan.Text = "&Simpan" Then
            Execute("Insert Into kategori_customer(Kode_Perusahaan,kode_kategori,keterangan,inisial)" _
            & " Values('" & KodePerusahaan & "','" & TxtKdKat.Text.Trim.ToUpper.Replace("'", "''") & "','" & TxtKet.Text.ToUpper.Replace("'", "''") _
            & "','" & TxtInisial.Text.ToUpper.Replace("'", "''") & "')", False)
        Else
            Execute("Update kategori_customer Set keterangan = '" & TxtKet.Text.ToUpper.Replace("'", "''") _
            & "',inisial = '" & TxtInisial.Text.ToUpper.Replace("'", "''") & "' where kode_perusahaan = '" & KodePerusahaan & "' and kode_kategori = '" & TxtKdKat.Text.Replace("'", "''") _
            & "'", False)
        End If
        CloseConn()

        Kosong()
        TxtKdKat.Focus()

    End Sub

    ''' <summary>
    ''' Returns True and shows a notice when TableName has any row of this company whose
    ''' kode_kategori equals Fields. It opens no connection itself and relies on the caller's
    ''' OpenConn, and it overwrites the shared SQL variable.
    ''' </summary>
    Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        SQL = "Select top 1 * from " & TableName & " "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_kategori = '" & Fields.Replace("'", "''") & "'"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            If DR.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & vbCr & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Ketemu = True
            Else
                Ketemu = False
            End If
        End Using
    End Function

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Pesan As String
        Pesan = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' The delete runs only after a Yes answer and only when no Customers row still uses this
        ' code. In every case Kosong reloads the list afterwards.
        If Pesan = vbYes Then
            OpenConn()
            If Not Ketemu("Customers", TxtKdKat.Text) Then
                Execute("Delete From kategori_customer where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_kategori = '" & TxtKdKat.Text.Replace("'", "''") & "'", False)
            End If
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Kosong()
        TxtKdKat.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then TxtValue.Focus()
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' A search needs both a column and a value.
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        LvKat.Items.Clear()
        ' The value is matched as a substring, so column Keterangan with value "ret" finds
        ' "RETAIL". Single quotes in the value are doubled.
        Using DR As SqlClient.SqlDataReader = Open("Select kode_kategori,keterangan,inisial From kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' order by Kode_kategori", False)
            Do While DR.Read
                With LvKat.Items.Add(DR.Item("kode_kategori"))
                    .SubItems.Add(DR.Item("keterangan"))
                    .SubItems.Add(DR.Item("inisial"))
                End With
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter in the value box runs the same search as clicking Cari.
        If e.KeyChar = Chr(Keys.Enter) Then BtnCari_Click(TxtValue, e)
    End Sub

    Private Sub LvKat_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvKat.DoubleClick
        ' Only an empty list is checked here. The focused item's code is then loaded through
        ' TxtKdKat_Leave, which fills the fields and sets the button mode exactly as typing the
        ' code would.
        If LvKat.Items.Count = 0 Then Exit Sub
        TxtKdKat.Text = LvKat.FocusedItem.Text
        TxtKdKat_Leave(LvKat, e)
    End Sub

    Private Sub TxtInisial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtInisial.KeyPress
        ' Enter steps from code to description to initials and then to the save button.
        If e.KeyChar = Chr(Keys.Enter) Then BtnSimpan.Focus()
    End Sub
End Class
