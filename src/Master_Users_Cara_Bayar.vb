' A form for maintaining users_cara_bayar rows, which pair a userid with a cara_bayar for the
' current KodePerusahaan. Kosong fills both combo boxes from the Users and Cara_Bayar tables and
' resets the form. The two Leave handlers check whether the chosen pair already exists and enable
' BtnHapus only if it does. BtnSimpan inserts a new pair and BtnHapus deletes the chosen one, and
' each then calls Kosong again. BtnCari fills ListView1 with a LIKE search, and double-clicking a
' row loads that row back into the combo boxes.
Imports System.Data.SqlClient
Public Class Master_Users_Cara_Bayar

    Private Sub Master_Barang_Kategori_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        CmbUser.Focus()
    End Sub

    ''' <summary>
    ''' Resets the form to its starting state. BtnHapus stays disabled until a Leave check finds an
    ''' existing pair. Kosong opens the shared connection itself and closes it again before
    ''' returning, so callers must not expect it to still be open afterwards.
    ''' </summary>
    Private Sub Kosong()
        ListView1.Columns(0).Width = 104
        ListView1.Columns(1).Width = 318
        Call OpenConn()
        CmbUser.Items.Clear()
        Using Rs As SqlDataReader = Open("Select * From Users where kode_perusahaan = '" & KodePerusahaan & "' order by userid", False)
            Do While Rs.Read
                CmbUser.Items.Add(Rs.Item("userid"))
            Loop
        End Using
        CmbCB.Items.Clear()
        Using Rs As SqlDataReader = Open("Select * From Cara_Bayar where kode_perusahaan = '" & KodePerusahaan & "' order by Cara_Bayar", False)
            Do While Rs.Read
                ' Each item is built as "cara_bayar | kode_account | account name", for example "X
                ' | 1101 | name". Later handlers call Split("|") on this text and trim part 0 to
                ' get "X" back, so the cara_bayar value must stay first in this format.
                CmbCB.Items.Add(Rs.Item("cara_bayar") & " | " & Rs.Item("kode_account") & " | " & GetAccountName(KodePerusahaan, CStr(Rs.Item("kode_account"))))
            Loop
        End Using
        ListView1.Items.Clear()
        Call CloseConn()
        CmbParam.Items.Clear()
        CmbParam.Items.Add("UserID")
        CmbParam.Items.Add("Cara_Bayar")
        TxtValue.Text = ""
        BtnHapus.Enabled = False
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        CmbUser.Focus()
    End Sub

    ''' <summary>
    ''' Pressing Enter moves focus from CmbUser to CmbCB and then to BtnSimpan, so the whole entry
    ''' can be done from the keyboard.
    ''' </summary>
    Private Sub CmbUser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbUser.KeyPress
        If e.KeyChar = Chr(13) Then CmbCB.Focus()
    End Sub

    ''' <summary>
    ''' Returns early when either combo box has no selected index, and in that case BtnHapus keeps
    ''' whatever state it had before. Otherwise the query joins on company and cara_bayar, so a
    ''' stored pair whose cara_bayar is missing from Cara_Bayar is not found and BtnHapus stays
    ''' disabled. ListView1_DoubleClick also calls this method.
    ''' </summary>
    Private Sub CmbUser_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbUser.Leave

        If CmbUser.SelectedIndex = -1 Then Exit Sub
        If CmbCB.SelectedIndex = -1 Then Exit Sub
        Call OpenConn()
        xSplit = CmbCB.Text.Split("|")
        SQL = "Select users_cara_bayar.*,cara_bayar.kode_account "
        SQL = SQL & "From users_cara_bayar inner join cara_bayar on users_cara_bayar.kode_perusahaan = cara_bayar.kode_perusahaan and "
        SQL = SQL & "users_cara_bayar.cara_bayar = cara_bayar.cara_bayar "
        SQL = SQL & "where users_cara_bayar.kode_perusahaan = '" & KodePerusahaan & "' and "
        ' Single quotes in the user text and in the split cara_bayar part are doubled before they
        ' go into the SQL literal.
        SQL = SQL & "users_cara_bayar.userid = '" & CmbUser.Text.Replace("'", "''") & "' and users_cara_bayar.cara_bayar = '" & xSplit(0).Trim.Replace("'", "''") & "' "
        SQL = SQL & "order by users_cara_bayar.userid,users_cara_bayar.Cara_bayar"
        Using Rs As SqlDataReader = Open(SQL, False)
            If Rs.Read Then
                BtnHapus.Enabled = True
            Else
                BtnHapus.Enabled = False
            End If
        End Using
        Call CloseConn()
    End Sub
 
    ''' <summary>
    ''' Runs the same check as CmbUser_Leave, so leaving either combo box updates the state of
    ''' BtnHapus.
    ''' </summary>
    Private Sub CmbCB_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCB.Leave
        If CmbUser.SelectedIndex = -1 Then Exit Sub
        If CmbCB.SelectedIndex = -1 Then Exit Sub
        Call OpenConn()
        xSplit = CmbCB.Text.Split("|")
        SQL = "Select users_cara_bayar.*,cara_bayar.kode_account "
        SQL = SQL & "From users_cara_bayar inner join cara_bayar on users_cara_bayar.kode_perusahaan = cara_bayar.kode_perusahaan and "
        SQL = SQL & "users_cara_bayar.cara_bayar = cara_bayar.cara_bayar "
        SQL = SQL & "where users_cara_bayar.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "users_cara_bayar.userid = '" & CmbUser.Text.Replace("'", "''") & "' and users_cara_bayar.cara_bayar = '" & xSplit(0).Trim.Replace("'", "''") & "' "
        SQL = SQL & "order by users_cara_bayar.userid,users_cara_bayar.Cara_bayar"
        Using Rs As SqlDataReader = Open(SQL, False)
            If Rs.Read Then
                BtnHapus.Enabled = True
            Else
                BtnHapus.Enabled = False
            End If
        End Using
        Call CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click

        If CmbUser.SelectedIndex = -1 Then
            MessageBox.Show("User ID harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbUser.Focus()
            Exit Sub
        End If

        If CmbCB.SelectedIndex = -1 Then
            MessageBox.Show("Cara bayar harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbCB.Focus()
            Exit Sub
        End If

        Call OpenConn()
        xSplit = CmbCB.Text.Split("|")
        SQL = "Select * from users_cara_bayar where kode_perusahaan = '" & KodePerusahaan & "' and "
        ' Only the cara_bayar part is uppercased in this duplicate check, while the insert below
        ' uppercases both the userid and the cara_bayar.
        SQL = SQL & "userid = '" & CmbUser.Text.Replace("'", "''") & "' and cara_bayar = '" & xSplit(0).Trim.ToUpper.Replace("'", "''") & "'"
        Using Rs As SqlDataReader = Open(SQL, False)
            If Rs.Read Then
                ' Exit Sub leaves before the CloseConn call further down, so the reader and the
                ' connection are closed here first.
                Rs.Close()
                Call CloseConn()
                MessageBox.Show("User ID dan cara bayar sudah ada, input id dan cara bayar lain . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbUser.Focus()
                Exit Sub
            End If
        End Using

        Execute("Insert Into users_cara_bayar(Kode_Perusahaan,userid,cara_bayar) Values('" & KodePerusahaan & "','" & CmbUser.Text.ToUpper.Replace("'", "''") & "','" & xSplit(0).Trim.ToUpper.Replace("'", "''") & "')", False)
        Call CloseConn()
        ' Kosong clears and reloads the form, so the saved pair no longer shows as selected.
        Call Kosong()
        CmbUser.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim a As String
        ' MessageBox.Show returns a DialogResult, and here it is stored as a String. The value 6
        ' is DialogResult.Yes, so only a Yes answer runs the delete. Kosong runs after both
        ' answers.
        a = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If a = 6 Then
            Call OpenConn()
            xSplit = CmbCB.Text.Split("|")
            ' The delete matches on company, userid and the trimmed cara_bayar part, so at most
            ' the rows for that one pair are removed.
            Execute("Delete From users_cara_bayar where Kode_Perusahaan = '" & KodePerusahaan & "' and userid = '" & CmbUser.Text.Replace("'", "''") & "' and cara_bayar = '" & xSplit(0).Trim.Replace("'", "''") & "'", False)
            Call CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Call Kosong()
        CmbUser.Focus()
    End Sub

    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then TxtValue.Focus()
    End Sub

    ''' <summary>
    ''' The search does nothing unless both CmbParam and TxtValue contain text. CmbParam.Text is
    ''' used as the column name, which Kosong limits to UserID or Cara_Bayar. The value is matched
    ''' as a substring: UserID with "AD" matches every userid that contains "AD".
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbParam.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        Call OpenConn()
        ListView1.Items.Clear()
        SQL = "Select users_cara_bayar.*,cara_bayar.kode_account "
        SQL = SQL & "From users_cara_bayar inner join cara_bayar on users_cara_bayar.kode_perusahaan = cara_bayar.kode_perusahaan and "
        SQL = SQL & "users_cara_bayar.cara_bayar = cara_bayar.cara_bayar "
        SQL = SQL & "where users_cara_bayar.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "users_cara_bayar." & CmbParam.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
        SQL = SQL & "order by users_cara_bayar.userid,users_cara_bayar.Cara_bayar"
        Using Rs As SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                Dim Item As ListViewItem = ListView1.Items.Add(Rs.Item("userid"))
                Item.SubItems.Add(Rs.Item("cara_bayar") & " | " & Rs.Item("kode_account") & " | " & GetAccountName(KodePerusahaan, CStr(Rs.Item("kode_account"))))
            Loop
        End Using
        Call CloseConn()
    End Sub

    Private Sub TextBox7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Pressing Enter in TxtValue runs the search directly by calling the BtnCari handler.
        If e.KeyChar = Chr(13) Then Button5_Click(TxtValue, e)
    End Sub

    ''' <summary>
    ''' Copies the focused row into the combo boxes. SubItems(1) holds the same "cara_bayar |
    ''' kode_account | name" text that CmbCB items use. CmbUser_Leave then runs the existence check,
    ''' which only goes ahead if both combo boxes end up with a selected index.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.Items.Count = 0 Then Exit Sub
        CmbUser.Text = ListView1.FocusedItem.Text
        CmbCB.Text = ListView1.FocusedItem.SubItems(1).Text
        Call CmbUser_Leave(ListView1, e)
    End Sub

    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()
    End Sub

    Private Sub CmbUser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbUser.SelectedIndexChanged

    End Sub
End Class
