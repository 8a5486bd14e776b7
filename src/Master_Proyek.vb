Imports System.Data.SqlClient

''' <summary>
''' Keeps the list of project codes in the Proyek table for the current company, KodePerusahaan, and
''' lets the user list, search, add, rename and delete them. The caption of BtnSimpan also records
''' the form's mode. "&amp;Simpan" means a new code will be inserted, and "&amp;Update" means an
''' existing code was found and OldProyek holds its stored value. TxtProyek_Leave sets that mode by
''' looking up the typed code. Kosong switches back to insert mode and reloads the list after every
''' save or delete. Double-clicking a list row sends that code through the same lookup.
''' </summary>
Public Class Master_Proyek
    ''' <summary>
    ''' Holds the code as read from the database by the last successful lookup. Update and delete
    ''' use it as the WHERE key, so changing TxtProyek renames that row rather than matching on the
    ''' edited text.
    ''' </summary>
    Dim OldProyek As String

    Private Sub Master_Proyek_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        TxtProyek.Focus()
    End Sub

    ''' <summary>
    ''' Puts the form back into insert mode: it reloads every code for the company in code order,
    ''' offers Kode_Proyek as the only search column, clears both text boxes and disables delete.
    ''' </summary>
    Private Sub Kosong()
        LvProyek.Columns(0).Width = 348
        OpenConn()
        LvProyek.Items.Clear()
        ' The Using block closes the reader before CloseConn runs.
        Using rsLvProyek As SqlDataReader = Open("Select * From Proyek where kode_perusahaan = '" & KodePerusahaan & "' order by Kode_Proyek", False)
            While rsLvProyek.Read
                LvProyek.Items.Add(rsLvProyek("Kode_Proyek"))
            End While
        End Using
        CloseConn()
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_Proyek")
        TxtProyek.Text = ""
        TxtValue.Text = ""
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnKosong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKosong.Click
        Kosong()
        TxtProyek.Focus()
    End Sub

    Private Sub TxtProyek_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtProyek.KeyPress
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()
    End Sub

    Private Sub TxtProyek_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtProyek.Leave
        If TxtProyek.Text.Trim.Length = 0 Then Exit Sub
        ' In update mode the lookup is skipped, so editing the text to a new name keeps OldProyek
        ' on the stored row.
        If BtnSimpan.Text.ToUpper = "&UPDATE" Then Exit Sub
        OpenConn()
        Using rsProyek As SqlDataReader = Open("Select * From Proyek Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_proyek = '" & TxtProyek.Text.Replace("'", "''") & "'", False)
            If rsProyek.Read Then
                ' Replaces the typed text with the spelling stored in the database.
                TxtProyek.Text = rsProyek("kode_proyek")
                OldProyek = rsProyek("kode_proyek")
                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
            Else
                BtnSimpan.Text = "&Simpan"
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtProyek.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode proyek harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtProyek.Focus()
            Exit Sub
        End If
        OpenConn()
        ' The mode is chosen by an exact comparison with the caption. For example, typing an
        ' unknown "abc" keeps Simpan and inserts "ABC". Finding "ABC" and then editing it to "xyz"
        ' updates the row whose code is 'ABC' to "XYZ".
        If BtnSimpan.Text = "&Simpan" Then
            Execute("Insert Into Proyek(Kode_Perusahaan,Kode_Proyek) Values('" & KodePerusahaan & "','" & TxtProyek.Text.ToUpper.Trim.Replace("'", "''") & "')", False)
        Else
            Execute("Update Proyek Set Kode_Proyek = '" & TxtProyek.Text.ToUpper.Trim.Replace("'", "''") & "' where kode_perusahaan = '" & KodePerusahaan & "' and Kode_Proyek = '" & OldProyek.Replace("'", "''") & "'", False)
        End If
        CloseConn()
        Kosong()
        TxtProyek.Focus()
    End Sub

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Konfirmasi As String
        Konfirmasi = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Konfirmasi = vbYes Then
            OpenConn()
            Execute("Delete From Proyek where Kode_Perusahaan = '" & KodePerusahaan & "' and Kode_Proyek = '" & OldProyek.Replace("'", "''") & "'", False)
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' The form resets whether or not the delete was confirmed, so cancelling also leaves
        ' update mode.
        Kosong()
        TxtProyek.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then TxtValue.Focus()
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' A search needs both a column and a value. It matches the value anywhere in the column
        ' through LIKE '%value%'.
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        Dim LV As ListViewItem
        OpenConn()
        LvProyek.Items.Clear()
        Using rsProyek As SqlDataReader = Open("Select * From Proyek where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' order by Kode_Proyek", False)
            While rsProyek.Read
                LV = LvProyek.Items.Add(rsProyek("Kode_Proyek"))
            End While
        End Using
        CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Pressing Enter in the value box runs the same search as the Cari button.
        If e.KeyChar = Chr(13) Then BtnCari_Click(TxtValue, e)
    End Sub

    Private Sub LvProyek_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvProyek.DoubleClick
        If LvProyek.Items.Count = 0 Then Exit Sub

        TxtProyek.Text = LvProyek.Items(LvProyek.FocusedItem.Index).Text
        ' Setting the caption back to Simpan stops the Leave handler from skipping its lookup. The
        ' lookup then reads the row again and switches the form to Update.
        BtnSimpan.Text = "&Simpan"
        TxtProyek_Leave(LvProyek, e)
    End Sub

End Class
