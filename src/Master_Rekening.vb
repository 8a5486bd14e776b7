' Maintains the bank account records (number, name, bank) of the current company code in the
' rekening table. Kosong reloads the list and resets the fields to insert mode. Leaving the number
' box looks the record up and sets BtnSimpan's caption, and BtnSimpan_Click reads that caption to
' choose between INSERT and UPDATE. Each database step sits between OpenConn and CloseConn. Search
' filters the list on a chosen column with a LIKE pattern, and double-clicking a row loads it
' through the same lookup as typing its number.
Imports System.Data.OleDb
Imports System.Data.sqlClient

Public Class Master_Rekening

    Private Sub Master_Rekening_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' These widths are for the three columns Kosong fills: account number, name and bank.
        LvRek.Columns(0).Width = 180
        LvRek.Columns(1).Width = 200
        LvRek.Columns(2).Width = 170

        Kosong()
        TxtNoRek.Focus()
    End Sub
    Private Sub Kosong()
        Call OpenConn()
        LvRek.Items.Clear()

        ' Rows are sorted by bank, then name, then number. Using closes the reader before
        ' CloseConn runs.
        Using RsCek As SqlDataReader = Open("Select * From Rekening where kode_perusahaan = '" & KodePerusahaan & "' order by bank,nama_rekening,no_rekening", False)

            While RsCek.Read
                Dim MyItem As ListViewItem = LvRek.Items.Add(RsCek.Item("no_rekening"))
                MyItem.SubItems.Add(RsCek.Item("Nama_rekening"))
                MyItem.SubItems.Add(RsCek.Item("bank"))
            End While
        End Using
        Call CloseConn()
        ' These entries are put straight into BtnCari_Click's WHERE clause as column names, so
        ' they must match rekening's columns.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("No_Rekening")
        CmbKolom.Items.Add("Nama_Rekening")
        CmbKolom.Items.Add("Bank")

        TxtNoRek.Text = ""
        TxtNama.Text = ""
        TxtBank.Text = ""
        TxtValue.Text = ""
        ' The caption "&Simpan" is the insert-mode marker that BtnSimpan_Click tests. Delete stays
        ' disabled until a stored record is loaded.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False

    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        TxtNoRek.Focus()
    End Sub

    Private Sub TxtNoRek_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoRek.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNama.Focus()
        End If
        ' Only the digits Chr(48) to Chr(57) and backspace Chr(8) pass. Every other key, Enter
        ' included, has its KeyChar overwritten after the focus has moved.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If
    End Sub
    Private Sub TxtNama_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNama.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtBank.Focus()
        End If
    End Sub
    Private Sub TxtBank_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBank.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub TxtNoRek_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoRek.Leave
        ' A blank number skips the lookup and leaves the current mode as it was.
        If TxtNoRek.Text.Trim.Length = 0 Then Exit Sub
        Call OpenConn()
        ' Quotes are doubled, so typed text 12'3 becomes the literal '12''3'.
        Using rsCek As SqlDataReader = Open("Select * From rekening Where Kode_Perusahaan = '" & KodePerusahaan & "' and no_rekening = '" & TxtNoRek.Text.Replace("'", "''") & "'", False)

            ' A match switches the form to update mode and enables delete. With no match the typed
            ' number is kept, and the name and bank are cleared for a new insert.
            If rsCek.Read Then
                TxtNoRek.Text = rsCek.Item("no_rekening")
                TxtNama.Text = rsCek.Item("Nama_rekening")
                TxtBank.Text = rsCek.Item("bank")
                BtnSimpan.Text = "&Update"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = True
            Else
                TxtNama.Text = ""
                TxtBank.Text = ""
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        Call CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' The checks run in order: number, then name, then bank. The first empty field shows a
        ' message, takes the focus and stops the save before any database call.
        If TxtNoRek.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode rekening harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNoRek.Focus()
            Exit Sub
        End If

        If TxtNama.Text.Trim.Length = 0 Then
            MessageBox.Show("Nama rekening harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtNama.Focus()
            Exit Sub
        End If


        If TxtBank.Text.Trim.Length = 0 Then
            MessageBox.Show("Bank rekening harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtBank.Focus()
            Exit Sub
        End If

        Call OpenConn()
        ' The mode comes from the caption set by Kosong or TxtNoRek_Leave, so changing either
        ' caption string breaks this comparison.
        If BtnSimpan.Text = "&Simpan" Then
            ' The number is trimmed and uppercased, while the name and bank are uppercased but not
            ' trimmed.
            Call Execute("Insert Into rekening(Kode_Perusahaan,no_rekening,nama_rekening,bank) " & _
                               "Values('" & KodePerusahaan & _
                               "','" & TxtNoRek.Text.Trim.ToUpper.Replace("'", "''") & _
                               "','" & TxtNama.Text.ToUpper.Replace("'", "''") & _
                               "','" & TxtBank.Text.ToUpper.Replace("'", "''") & "')", False)
        Else
            ' The row is matched by the number as typed, without Trim or ToUpper, and only the
            ' name and bank change.
            Call Execute("Update rekening Set nama_rekening = '" & TxtNama.Text.ToUpper.Replace("'", "''") & _
                         "',bank = '" & TxtBank.Text.ToUpper.Replace("'", "''") & _
                         "' where kode_perusahaan = '" & KodePerusahaan & "' and no_rekening = '" & TxtNoRek.Text.Replace("'", "''") & "'", False)
        End If
        Call CloseConn()

        ' Reloading the list shows the saved row and returns the form to insert mode.
        Kosong()
        TxtNoRek.Focus()

    End Sub
    ''' <summary>
    ''' Returns True and names the table in a message if TableName holds any row of this company
    ''' with no_rekening equal to Fields. The query goes into the shared SQL variable, and unlike
    ''' the other methods here it opens no connection itself.
    ''' </summary>
    Public Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        SQL = "Select top 1 * from " & TableName & " "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_rekening = '" & Fields.Replace("'", "''") & "'"
        Using Rs As SqlDataReader = Open(SQL, False)
            If Rs.Read = True Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & Chr(13) & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Ketemu = True
                Exit Function
            End If
            Ketemu = False
        End Using
    End Function


    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click

        ' Y holds the DialogResult converted to a string. The comparison succeeds because Yes has
        ' the value 6 in both enums.
        Dim Y As String = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Y = MsgBoxResult.Yes Then
            Call OpenConn()
            Call Execute("Delete From rekening where Kode_Perusahaan = '" & KodePerusahaan & "' and no_rekening = '" & TxtNoRek.Text.Replace("'", "''") & "'", False)
            Call CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' The reset runs after both a delete and a cancel, so the form returns to insert mode
        ' either way.
        Kosong()
        TxtNoRek.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' A column and a value are both required; without them the current list is left untouched.
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()
        LvRek.Items.Clear()
        ' The value is wrapped in %, so ANK matches a bank named BANK X. The combo text is the
        ' column being filtered.
        Using RsSrc As SqlDataReader = Open("Select * From rekening where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' order by bank,nama_rekening,no_rekening", False)

            While RsSrc.Read
                With LvRek
                    Dim MyItem As ListViewItem = .Items.Add(RsSrc.Item("no_rekening"))
                    MyItem.SubItems.Add(RsSrc.Item("Nama_rekening"))
                    MyItem.SubItems.Add(RsSrc.Item("bank"))
                End With
            End While
        End Using
        Call CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Pressing Enter in the value box runs the same search as the button.
            BtnCari_Click(TxtValue, e)
        End If
    End Sub

    Private Sub LvSales_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvRek.DoubleClick
        If LvRek.Items.Count = 0 Then Exit Sub
        ' The first column of a row holds the account number. Passing it through TxtNoRek_Leave
        ' fills the fields and sets the mode exactly as typing the number would.
        TxtNoRek.Text = LvRek.FocusedItem.Text
        Call TxtNoRek_Leave(LvRek, e)
    End Sub

End Class
