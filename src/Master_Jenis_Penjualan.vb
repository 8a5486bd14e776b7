' Maintains the jenis_penjualan entries for the current KodePerusahaan on a form that lists,
' searches, adds, renames and deletes them. The BtnSimpan caption switches the form between insert
' and update mode. A lookup in TxtJenis_Leave finds an existing row, stores its value in OldMedia
' and enables delete. Saving or deleting uses OldMedia as the row key and then calls Kosong, which
' reloads the list and returns the form to insert mode.
Imports System.Data.SqlClient

Public Class Master_Jenis_Penjualan
    ''' <summary>
    ''' Set only by a successful lookup in TxtJenis_Leave, so update and delete act on the row found
    ''' by the last lookup.
    ''' </summary>
    Dim OldMedia As String

    Private Sub Master_Jenis_Penjualan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        TxtJenis.Focus()
    End Sub
    ''' <summary>
    ''' Reloads every entry for the company in sorted order, clears the inputs, switches back to
    ''' insert mode and disables delete, so each save or delete ends with a list that matches the
    ''' table.
    ''' </summary>
    Private Sub Kosong()
        Lv1.Columns(0).Width = 348
        OpenConn()
        Lv1.Items.Clear()
        Using dr As SqlDataReader = [Open]("Select jenis_penjualan From jenis_penjualan where kode_perusahaan = '" & KodePerusahaan & "' order by jenis_penjualan", False)
            Do While dr.Read
                Lv1.Items.Add(dr.Item("jenis_penjualan"))
            Loop
        End Using
        CloseConn()
        CmbKolom.Items.Clear()
        ' BtnCari_Click puts this text into the SQL as a column name, so it must match a real
        ' column.
        CmbKolom.Items.Add("Jenis_Penjualan")
        TxtJenis.Text = ""
        TxtValue.Text = ""
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        TxtJenis.Focus()
    End Sub

    Private Sub TxtJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJenis.KeyPress
        If e.KeyChar = CChar(ChrW(13)) Then
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub TxtJenis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJenis.Leave
        ' In update mode the lookup is skipped, so an edited value keeps OldMedia pointing at the
        ' original row instead of being looked up as a new key.
        If TxtJenis.Text.Trim.Length = 0 Then Exit Sub
        If BtnSimpan.Text.ToUpper = "&UPDATE" Then Exit Sub
        OpenConn()
        Dim dr As SqlDataReader
        ' Apostrophes are doubled, so O'NE becomes O''NE inside the SQL literal.
        dr = [Open]("Select Jenis_Penjualan From Jenis_Penjualan Where Kode_Perusahaan = '" & KodePerusahaan & "' and Jenis_Penjualan = '" & TxtJenis.Text.Replace("'", "''") & "'", False)
        Using dr
            If dr.Read Then

                TxtJenis.Text = dr.Item("Jenis_Penjualan")
                OldMedia = dr.Item("Jenis_Penjualan")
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

        If TxtJenis.Text.Trim.Length = 0 Then
            MessageBox.Show("Jenis penjualan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtJenis.Focus()
            Exit Sub
        End If
        OpenConn()
        ' The mode comes from the button caption, which only Kosong, TxtJenis_Leave and Lv1_DoubleClick set.
        If BtnSimpan.Text = "&Simpan" Then
            ' Values are trimmed and upper-cased first, so " abc " is stored as "ABC".
            Execute("Insert Into Jenis_Penjualan(Kode_Perusahaan,Jenis_penjualan) Values('" & KodePerusahaan & "','" & TxtJenis.Text.ToUpper.Trim.Replace("'", "''") & "')", False)
        Else
            ' The row is matched by OldMedia, not the edited text: with OldMedia "ABC" and the
            ' input "xyz", the row ABC is renamed to XYZ.
            Execute("Update Jenis_Penjualan Set Jenis_Penjualan = '" & TxtJenis.Text.ToUpper.Trim.Replace("'", "''") & "' where kode_perusahaan = '" & KodePerusahaan & "' and Jenis_Penjualan = '" & OldMedia.Replace("'", "''") & "'", False)
        End If
        CloseConn()
        Kosong()
        TxtJenis.Focus()
    End Sub
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim a As String
        a = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If a = vbYes Then
            OpenConn()
            Execute("Delete From Jenis_Penjualan where Kode_Perusahaan = '" & KodePerusahaan & "' and Jenis_Penjualan = '" & OldMedia.Replace("'", "''") & "'", False)
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' Kosong runs after either answer, so the form returns to insert mode even when the delete
        ' is cancelled.
        Kosong()
        TxtJenis.Focus()
    End Sub
    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = CChar(ChrW(13)) Then TxtValue.Focus()

    End Sub
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' A search needs both a column and a value; otherwise the list is left unchanged.
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        OpenConn()
        Lv1.Items.Clear()

        ' The value is wrapped in % on both sides, so "EC" matches "RECEH".
        Dim dr As SqlDataReader = [Open]("Select Jenis_Penjualan From Jenis_Penjualan where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' order by Jenis_Penjualan", False)
        Using dr
            Do While dr.Read
                Lv1.Items.Add(dr.Item("Jenis_Penjualan"))
            Loop
        End Using

        CloseConn()

    End Sub


    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress

        ' Enter in the value box runs the same search as the button.
        If e.KeyChar = CChar(ChrW(13)) Then BtnCari_Click(TxtValue, e)

    End Sub

    Private Sub Lv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lv1.DoubleClick
        If Lv1.Items.Count = 0 Then Exit Sub
        TxtJenis.Text = Lv1.Items(Lv1.FocusedItem.Index).Text
        ' The caption is reset to insert mode first; otherwise TxtJenis_Leave would exit at its
        ' update check and skip the lookup that refreshes OldMedia and enables delete.
        BtnSimpan.Text = "&Simpan"
        TxtJenis_Leave(Lv1, e)
    End Sub
End Class
