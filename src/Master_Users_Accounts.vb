' Maintains the users_accounts links between user IDs and account codes for the current
' KodePerusahaan. It lists those links in LvUA and lets the operator add, delete and search them.
' Kosong reloads both pickers and the whole list; load, refresh, save and delete all end by
' calling it, so the list matches the table after every change. The two Leave handlers, also
' reached by double-clicking a row, enable BtnHapus only when the chosen pair is already stored.
' Account entries are shown as "code | description", and every handler that checks or writes the
' table splits that text on "|" to get the code back.
Imports System.Data.SqlClient

Public Class Master_Users_Accounts

    ''' <summary>
    ''' The form opens with freshly loaded pickers and list before focus goes to the user picker.
    ''' </summary>
    Private Sub Master_Users_Accounts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        CmbUser.Focus()
    End Sub


    ''' <summary>
    ''' Sets column widths, refills CmbUser with the company's user IDs and CmbKA with its accounts,
    ''' reloads every stored pair into LvUA and clears the search inputs. BtnHapus stays disabled
    ''' until a Leave check finds the chosen pair stored.
    ''' </summary>
    Private Sub Kosong()
        LvUA.Columns(0).Width = 104
        LvUA.Columns(1).Width = 318

        OpenConn()
        CmbUser.Items.Clear()
        Using rs_user As SqlDataReader = Open("Select userid From Users where kode_perusahaan = '" & KodePerusahaan & "' order by userid", False)
            Do While rs_user.Read
                CmbUser.Items.Add(rs_user("userid"))
            Loop
        End Using
        CmbKA.Items.Clear()
        ' Codes ending in "000" are left out of the picker: 1-1000 is excluded, while 1-1010 is
        ' listed.
        Using rs_account As SqlDataReader = Open("Select kode_account,keterangan From Accounts where kode_perusahaan = '" & KodePerusahaan & "' and not right(kode_account,3) = '000' order by Kode_Account", False)
            Do While rs_account.Read
                ' Code 1101 with description X becomes "1101 | X". The handlers below recover
                ' "1101" by splitting on "|" and trimming.
                CmbKA.Items.Add(rs_account("kode_account") & " | " & rs_account("keterangan"))
            Loop
        End Using

        LvUA.Items.Clear()
        SQL = "Select a.userid,a.kode_account,b.keterangan "
        SQL = SQL & "From users_accounts as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' "
        SQL = SQL & "order by a.userid,a.kode_account"
        Using rs_detail As SqlDataReader = Open(SQL, False)
            Do While rs_detail.Read
                ' Rows use the same "code | description" text, so a double-click can copy a row
                ' straight back into CmbKA.
                With LvUA.Items.Add(rs_detail("userid"))
                    .SubItems.Add(rs_detail("kode_account") & " | " & rs_detail("keterangan"))
                End With
            Loop
        End Using
        CloseConn()

        ' CmbParam offers these two column names because BtnCari puts its text directly after "a."
        ' in the query.
        CmbParam.Items.Clear()
        CmbParam.Items.Add("UserID")
        CmbParam.Items.Add("Kode_Account")

        TxtValue.Text = ""
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        CmbUser.Focus()
    End Sub

    ''' <summary>
    ''' Pressing Enter steps from the user picker to the account picker, and from there to the save
    ''' button.
    ''' </summary>
    Private Sub CmbUser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbUser.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKA.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enables BtnHapus only if the current user/account pair is already in users_accounts. Nothing
    ''' is queried until both pickers have a selection.
    ''' </summary>
    Private Sub CmbUser_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbUser.Leave
        If CmbUser.SelectedIndex = -1 Then Exit Sub
        If CmbKA.SelectedIndex = -1 Then Exit Sub

        OpenConn()
        xSplit = CmbKA.Text.Split("|")
        SQL = "Select userid From users_accounts "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "userid = '" & SqlText(CmbUser.Text) & "' and kode_account = '" & SqlText(xSplit(0).Trim) & "' "
        SQL = SQL & "order by userid,kode_account"
        Using cek_rs As SqlDataReader = Open(SQL, False)
            If cek_rs.Read Then
                BtnHapus.Enabled = True
            Else
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Runs the same check as CmbUser_Leave, so the delete button follows whichever picker lost
    ''' focus last.
    ''' </summary>
    Private Sub CmbCB_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbKA.Leave
        If CmbUser.SelectedIndex = -1 Then Exit Sub
        If CmbKA.SelectedIndex = -1 Then Exit Sub

        OpenConn()
        xSplit = CmbKA.Text.Split("|")
        SQL = "Select userid From users_accounts "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "userid = '" & SqlText(CmbUser.Text) & "' and kode_account = '" & SqlText(xSplit(0).Trim) & "' "
        SQL = SQL & "order by userid,kode_account"
        Using cek_rs As SqlDataReader = Open(SQL, False)
            If cek_rs.Read Then
                BtnHapus.Enabled = True
            Else
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' A save needs both pickers to have a selection. It refuses a pair that is already stored,
    ''' then inserts the new one and reloads through Kosong.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If CmbUser.SelectedIndex = -1 Then
            MessageBox.Show("User ID harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbUser.Focus()
            Exit Sub
        End If
        If CmbKA.SelectedIndex = -1 Then
            MessageBox.Show("Kode account harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbKA.Focus()
            Exit Sub
        End If

        OpenConn()
        xSplit = CmbKA.Text.Split("|")
        SQL = "Select userid from users_accounts where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "userid = '" & SqlText(CmbUser.Text) & "' and kode_account = '" & SqlText(xSplit(0).Trim.ToUpper) & "'"
        Using rs As SqlDataReader = Open(SQL, False)
            If rs.Read Then
                MessageBox.Show("User ID dan cara bayar sudah ada, input id dan cara bayar lain . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbUser.Focus()
                ' On a duplicate, the reader and the connection are closed before the early exit.
                rs.Close()
                CloseConn()
                Exit Sub
            End If
        End Using

        ' SqlText doubles any quotes in the user ID and the code, and both values are upper-cased
        ' before they are stored.
        Execute("Insert Into users_accounts(Kode_Perusahaan,userid,kode_account) Values('" & KodePerusahaan & "','" & SqlText(CmbUser.Text.ToUpper) & "','" & SqlText(xSplit(0).Trim.ToUpper) & "')", False)
        CloseConn()
        Call Kosong()
        CmbUser.Focus()
    End Sub

    ''' <summary>
    ''' Deletes the pair currently in the pickers after a Yes answer; a No answer only shows a
    ''' message. Either way Kosong reloads the list and disables BtnHapus again.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim sResp As String
        sResp = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If sResp = vbYes Then
            OpenConn()
            xSplit = CmbKA.Text.Split("|")
            Execute("Delete From users_accounts where Kode_Perusahaan = '" & KodePerusahaan & "' and userid = '" & SqlText(CmbUser.Text) & "' and kode_account = '" & SqlText(xSplit(0).Trim) & "'", False)
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Call Kosong()
        CmbUser.Focus()
    End Sub

    ''' <summary>
    ''' Enter in the column picker moves focus to the value box, where a further Enter starts the
    ''' search.
    ''' </summary>
    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Filters LvUA with a LIKE match on the chosen column. For example, UserID with the value AD
    ''' keeps every user ID containing AD. If either input is blank, the current list is left
    ''' unchanged.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbParam.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        OpenConn()
        LvUA.Items.Clear()
        SQL = "Select a.userid,a.kode_account,b.keterangan "
        SQL = SQL & "From users_accounts as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        ' The value is wrapped in % wildcards, and its quotes are doubled so it stays inside the
        ' literal.
        SQL = SQL & "a." & CmbParam.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
        SQL = SQL & "order by userid,kode_account"
        Using rs_detail As SqlDataReader = Open(SQL, False)
            Do While rs_detail.Read
                With LvUA.Items.Add(rs_detail("userid"))
                    .SubItems.Add(rs_detail("kode_account") & " | " & rs_detail("keterangan"))
                End With
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box runs the search directly, without a button click.
            BtnCari_Click(TxtValue, e)
        End If
    End Sub

    ''' <summary>
    ''' Copies the focused row into the pickers, then runs the existence check so BtnHapus can
    ''' follow that row. The check still exits early unless both pickers resolve to a selected
    ''' entry.
    ''' </summary>
    Private Sub LvUA_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvUA.DoubleClick
        If LvUA.Items.Count = 0 Then Exit Sub
        CmbUser.Text = LvUA.FocusedItem.Text
        CmbKA.Text = LvUA.FocusedItem.SubItems(1).Text
        CmbUser_Leave(LvUA, e)
    End Sub

    Private Sub CmbKA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKA.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal; for example, ab'c
    ''' becomes ab''c. The value must not be Nothing, because calling Replace on it would throw.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

End Class
