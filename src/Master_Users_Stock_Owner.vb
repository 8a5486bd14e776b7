Imports System.Data.SqlClient
''' <summary>
''' Form that keeps the pairs of user ID and stock owner code for the current KodePerusahaan. It
''' lists the pairs, adds a new pair, deletes the pair shown in the two combos, and filters the list
''' by one column.
''' </summary>
Public Class Master_Users_Stock_Owner

    ''' <summary>
    ''' Kosong runs before the focus call so that CmbUser already holds its items when it gets
    ''' focus.
    ''' </summary>
    Private Sub Master_Users_Stock_Owner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        CmbUser.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the form from the database. It fills both combos and the full pair list inside one
    ''' OpenConn/CloseConn pair, and each Using disposes its reader before the next Open. It also
    ''' clears the search value and disables BtnHapus.
    ''' </summary>
    Private Sub Kosong()
        ' Column 0 shows the user ID and column 1 the stock owner code, in the same order as the
        ' subitems added below.
        ListView1.Columns(0).Width = 104
        ListView1.Columns(1).Width = 318
        Call OpenConn()
        CmbUser.Items.Clear()
        ' Only rows for KodePerusahaan are read, sorted so the combo lists appear in order.
        Using Rs As SqlDataReader = Open("Select * From Users where kode_perusahaan = '" & KodePerusahaan & "' order by userid", False)
            While Rs.Read
                CmbUser.Items.Add(Rs.Item("userid"))
            End While
        End Using
        CmbSO.Items.Clear()
        Using R As SqlDataReader = Open("Select * From Stock_Owner where kode_perusahaan = '" & KodePerusahaan & "' order by Kode_Stock_Owner", False)
            While R.Read
                CmbSO.Items.Add(R.Item("Kode_Stock_Owner"))
            End While
        End Using
        ListView1.Items.Clear()
        SQL = "Select * From users_stock_owner "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' "
        SQL = SQL & "order by userid,kode_stock_Owner"
        Using Rs As SqlDataReader = Open(SQL, False)
            While Rs.Read
                ' Items.Add returns the new row, so the With block attaches the stock owner code
                ' as column 1, which ListView1_DoubleClick reads back.
                With ListView1.Items.Add(Rs.Item("userid"))
                    .SubItems.Add(Rs.Item("kode_stock_owner"))
                End With
            End While
        End Using
        CloseConn()
        ' These entries are column names that BtnCari_Click places directly into its WHERE clause,
        ' so each must match a column of users_stock_owner.
        CmbParam.Items.Clear()
        CmbParam.Items.Add("UserID")
        CmbParam.Items.Add("Kode_Stock_Owner")
        TxtValue.Text = ""
        ' The button stays off until CmbUser_Leave or CmbSO_Leave finds the displayed pair in the
        ' table.
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Refresh also drops any search filter, because Kosong reloads the unfiltered list.
    ''' </summary>
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong()
        CmbUser.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves focus from CmbUser to CmbSO, and CmbCB_KeyPress then moves it on to BtnSimpan.
    ''' </summary>
    Private Sub CmbUser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbUser.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbSO.Focus()
        End If
    End Sub

    ''' <summary>
    ''' If either combo has no selected item, the handler exits and leaves BtnHapus unchanged.
    ''' Otherwise it enables delete only when this exact pair exists for the company.
    ''' </summary>
    Private Sub CmbUser_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbUser.Leave
        If CmbUser.SelectedIndex = -1 Then Exit Sub
        If CmbSO.SelectedIndex = -1 Then Exit Sub
        OpenConn()
        SQL = "Select * From users_stock_owner "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        ' Single quotes are doubled so a value such as O'NEIL becomes 'O''NEIL' and stays inside
        ' the SQL string literal.
        SQL = SQL & "userid = '" & CmbUser.Text.Replace("'", "''") & "' and kode_stock_owner = '" & CmbSO.Text.Replace("'", "''") & "' "
        Using Rs As SqlDataReader = Open(SQL, False)
            If Rs.Read Then
                BtnHapus.Enabled = True
            Else
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Runs the same check as CmbUser_Leave, so leaving either combo updates BtnHapus.
    ''' </summary>
    Private Sub CmbSO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbSO.Leave
        If CmbUser.SelectedIndex = -1 Then Exit Sub
        If CmbSO.SelectedIndex = -1 Then Exit Sub
        OpenConn()
        SQL = "Select * From users_stock_owner "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "userid = '" & CmbUser.Text.Replace("'", "''") & "' and kode_stock_owner = '" & CmbSO.Text.Replace("'", "''") & "' "
        Using Rs As SqlDataReader = Open(SQL, False)
            If Rs.Read Then
                BtnHapus.Enabled = True
            Else
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Both combos must have a selection, the pair must not already exist, and only then is the row
    ''' inserted and the form reloaded.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If CmbUser.SelectedIndex = -1 Then
            MessageBox.Show("User ID harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbUser.Focus()
            Exit Sub
        End If
        If CmbSO.SelectedIndex = -1 Then
            MessageBox.Show("Cara bayar harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbSO.Focus()
            Exit Sub
        End If
        OpenConn()
        SQL = "Select * from users_stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "userid = '" & CmbUser.Text.Replace("'", "''") & "' and kode_stock_owner = '" & CmbSO.Text.Replace("'", "''") & "'"
        ' When the pair exists, the connection is closed here because Exit Sub skips the later
        ' CloseConn. Using still disposes the reader on exit.
        Using Rs As SqlDataReader = Open(SQL, False)
            If Rs.Read Then
                MessageBox.Show("User ID dan stock owner sudah ada, input id dan stock owner lain . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbUser.Focus()
                CloseConn()
                Exit Sub
            End If
        End Using
        ' The user ID is stored in upper case, and the insert runs only after the reader above has
        ' been disposed.
        Execute("Insert Into users_stock_owner(Kode_Perusahaan,userid,kode_stock_owner) Values('" & KodePerusahaan & "','" & CmbUser.Text.ToUpper.Replace("'", "''") & "','" & CmbSO.Text.Replace("'", "''") & "')", False)
        CloseConn()
        Call Kosong()
        CmbUser.Focus()
    End Sub

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Tanya As String
        ' Only a Yes answer deletes the pair shown in the combos. Any other answer shows a message
        ' instead, and Kosong runs in both cases.
        Tanya = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Tanya = vbYes Then
            OpenConn()
            Execute("Delete From users_stock_owner where Kode_Perusahaan = '" & KodePerusahaan & "' and userid = '" & CmbUser.Text.Replace("'", "''") & "' and kode_stock_owner = '" & CmbSO.Text.Replace("'", "''") & "'", False)
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Call Kosong()
        CmbUser.Focus()
    End Sub

    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' Both the column and the value must be non-blank, otherwise the current list is kept.
        If CmbParam.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        ListView1.Items.Clear()
        SQL = "Select * From users_stock_owner "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        ' Builds a contains-match on the chosen column. Choosing UserID with value AD gives
        ' "UserID like '%AD%'", which matches ADMIN and BADU.
        SQL = SQL & CmbParam.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
        SQL = SQL & "order by userid,kode_Stock_owner"
        Using Rs As SqlDataReader = Open(SQL, False)
            While Rs.Read
                With ListView1.Items.Add(Rs.Item("userid"))
                    .SubItems.Add(Rs.Item("kode_stock_Owner"))
                End With
            End While
        End Using
        CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box starts the search without clicking BtnCari.
            BtnCari_Click(TxtValue, e)
        End If
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' This guard stops the handler when the list is empty, before FocusedItem is read.
        If ListView1.Items.Count = 0 Then Exit Sub
        CmbUser.Text = ListView1.FocusedItem.Text
        CmbSO.Text = ListView1.FocusedItem.SubItems(1).Text
        ' Copies the focused row into both combos and then reruns the existence check, so BtnHapus
        ' turns on for a listed pair.
        CmbUser_Leave(ListView1, e)
    End Sub

    ''' <summary>
    ''' Enter in CmbSO moves focus to the save button.
    ''' </summary>
    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub
End Class
