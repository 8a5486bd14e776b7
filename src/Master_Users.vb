''' <summary>
''' A Windows form for maintaining login users per company in the users table, covering add, edit,
''' delete and search. Kosong reloads the company list, the user list, the account list and the
''' fixed choices, then puts the form in insert mode. Leaving the company or user ID box, or
''' double-clicking a list row, looks up an existing user and switches the save button to update
''' mode. The save button's caption ("&amp;Simpan" or "&amp;Update") is the only mode flag, and
''' Pisah, LevelUser and the shared xSplit carry the split combo texts between steps. Pressing Enter
''' in a field moves focus along a fixed chain of fields.
''' </summary>
Public Class Master_Users
    ''' <summary>
    ''' Holds the company combo text split on "-". Element 0, trimmed, is the company code used in
    ''' every users query on this form; Ketemu reads it, so it must be set before Ketemu is called.
    ''' </summary>
    Dim Pisah() As String
    ''' <summary>
    ''' Holds the user level combo text split on "-". For "2 - Supervisor", element 0 is "2 ", which
    ''' is trimmed to the stored level "2".
    ''' </summary>
    Dim LevelUser() As String
    Dim GetPriv As String

    ''' <summary>
    ''' Runs a full reset on open so the lists are filled before the user can type.
    ''' </summary>
    Private Sub Users_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Kosong()
        CmbPerusahaan.Focus()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so quoted input stays inside its SQL string literal: O'Brien
    ''' becomes O''Brien. The company code and combo-derived values are concatenated without passing
    ''' through it.
    ''' </summary>
    Private Function AmanSQL(ByVal Nilai As String) As String
        Return Nilai.Replace("'", "''")
    End Function

    Private Sub Kosong()
        ' The widths are positional and must follow the column order that the SubItems are added
        ' in below: company, user ID, name, level, account, computer ID, authorization.
        LvUser.Columns(0).Width = 70
        LvUser.Columns(1).Width = 80
        LvUser.Columns(2).Width = 150
        LvUser.Columns(3).Width = 70
        LvUser.Columns(4).Width = 200
        LvUser.Columns(5).Width = 150
        LvUser.Columns(6).Width = 80
        ' One connection serves all three readers. Each reader sits in a Using block and is closed
        ' before the next query runs, and the connection is closed once all three are done.
        OpenConn()
        CmbPerusahaan.Items.Clear()
        CmbPerusahaan.SelectedIndex = -1
        Using DR As SqlClient.SqlDataReader = Open("Select * from perusahaan order by kode_perusahaan", False)
            Do While DR.Read
                ' Each company item is built as "code - name". Every later lookup splits it on "-"
                ' and keeps the part before the first hyphen as the code, so "PT01 - Alpha" yields
                ' "PT01".
                CmbPerusahaan.Items.Add(DR("kode_perusahaan") & " - " & DR("Nama"))
            Loop
        End Using
        LvUser.Items.Clear()
        Using DR As SqlClient.SqlDataReader = Open("Select a.*,b.Nama as NamaPerusahaan from users as a inner join perusahaan as b on a.kode_perusahaan = b.kode_perusahaan order by a.kode_perusahaan,a.Userid", False)
            Do While DR.Read
                With LvUser.Items.Add(DR("kode_perusahaan"))
                    .SubItems.Add(DR("Userid"))
                    .SubItems.Add(DR("username"))
                    .SubItems.Add(DR("userlevel"))
                    ' The account column shows the code and then the name from GetAccountName,
                    ' joined by " | ". A NULL account code goes through CekNULL before it is shown
                    ' or looked up.
                    .SubItems.Add(General_Class.CekNULL(DR("kode_account")) & " | " & GetAccountName(General_Class.CekNULL(DR("kode_perusahaan")), General_Class.CekNULL(DR("kode_account"))))
                    .SubItems.Add(General_Class.CekNULL(DR("Computer_ID")))
                    .SubItems.Add(DR("hak_otorisasi"))
                End With
            Loop
        End Using

        CmbAccount.Items.Clear()
        ' Accounts are read for KodePerusahaan, which is not the company picked in CmbPerusahaan.
        ' Codes whose last three characters are "000" are left out, so "101000" is skipped and
        ' "101001" is listed.
        SQL = "Select kode_account,keterangan from accounts where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "right(kode_account,3) <> '000' order by kode_account"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                ' Each account item is "code | description". Saving and lookup split on "|" and
                ' compare element 0, trimmed, against kode_account.
                CmbAccount.Items.Add(DR("kode_account") & " | " & DR("keterangan"))
            Loop
        End Using
        CmbAccount.SelectedIndex = -1
        CloseConn()
        CmbKolom.Items.Clear()
        CmbKolom.SelectedIndex = -1
        ' These texts are pasted into the search query as a column of alias a, so each one must be
        ' the name of a column in users.
        CmbKolom.Items.Add("Kode_Perusahaan")
        CmbKolom.Items.Add("UserID")
        CmbKolom.Items.Add("UserName")
        CmbKolom.Items.Add("Computer_ID")
        CmbKolom.Items.Add("Hak_Otorisasi")
        CmbUserLevel.Items.Clear()
        CmbUserLevel.SelectedIndex = -1
        ' The order matters: a stored level of "1", "2" or anything else selects index 0, 1 or 2
        ' in the lookup. The digit before the hyphen is the value written to userlevel.
        CmbUserLevel.Items.Add("1 - Administrator")
        CmbUserLevel.Items.Add("2 - Supervisor")
        CmbUserLevel.Items.Add("3 - Operator")
        TxtUserID.Text = ""
        TxtUserName.Text = ""
        TxtPass.Text = ""
        TxtPassMobile.Text = ""
        TxtValue.Text = ""
        TxtCompID.Text = ""
        ChkUpdate.Checked = False
        ChkOto.Checked = False
        ' BtnSimpan_Click compares against this exact caption, including the ampersand, to choose
        ' between insert and update.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub


    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()

    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        CmbPerusahaan.Focus()

    End Sub

    Private Sub CmbPerusahaan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbPerusahaan.KeyPress
        ' Chr(13) is Enter. The chain runs from company to user ID, name, password, mobile
        ' password, level, account, computer ID, the update box, the authorization box and then
        ' Save.
        If e.KeyChar = Chr(13) Then TxtUserID.Focus()

    End Sub

    Private Sub TxtUserID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtUserID.KeyPress
        If e.KeyChar = Chr(13) Then TxtUserName.Focus()
        ' Setting KeyChar to Chr(0) discards the keystroke, so a hyphen never reaches the user ID
        ' box.
        If e.KeyChar = "-" And Not e.KeyChar = Chr(8) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtUserName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtUserName.KeyPress
        If e.KeyChar = Chr(13) Then TxtPass.Focus()

    End Sub

    Private Sub TxtPass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPass.KeyPress
        If e.KeyChar = Chr(13) Then TxtPassMobile.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then TxtValue.Focus()

    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter in the value box runs the search directly, with no need to click the button.
        If e.KeyChar = Chr(13) Then BtnCari_Click(TxtValue, e)

    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' The checks run top to bottom. The first empty field shows a warning, takes focus and
        ' stops the save before any connection is opened.
        If CmbPerusahaan.Text.Trim.Length = 0 Then
            MessageBox.Show("Perusahaan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbPerusahaan.Focus()
            Exit Sub
        End If
        If TxtUserID.Text.Trim.Length = 0 Then
            MessageBox.Show("User ID harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtUserID.Focus()
            Exit Sub
        End If
        If TxtUserName.Text.Trim.Length = 0 Then
            MessageBox.Show("User name harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtUserName.Focus()
            Exit Sub
        End If
        ' A password is required only for a new user, or when ChkUpdate is ticked on an existing
        ' one. The plain update branch leaves the Pass column untouched, so the stored hash
        ' survives a blank box.
        If TxtPass.Text.Trim.Length = 0 And (BtnSimpan.Text = "&Simpan" Or ChkUpdate.Checked) Then
            MessageBox.Show("Password harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtPass.Focus()
            Exit Sub
        End If
        If TxtPassMobile.Text.Trim.Length = 0 Then
            MessageBox.Show("Password mobile harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtPassMobile.Focus()
            Exit Sub
        End If
        If CmbUserLevel.Text.Trim.Length = 0 Then
            MessageBox.Show("Level user harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbUserLevel.Focus()
            Exit Sub
        End If

        If CmbAccount.Text.Trim.Length = 0 Then
            MessageBox.Show("Account user harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbAccount.Focus()
            Exit Sub
        End If

        Pisah = CmbPerusahaan.Text.Split("-")
        LevelUser = CmbUserLevel.Text.Split("-")
        ' xSplit is not declared in this class; it is shared state that the lookup loops also
        ' overwrite. Element 0 is the account code.
        xSplit = CmbAccount.Text.Split("|")

        ' Authorization is stored as a single character: "Y" when ticked and "T" otherwise. The
        ' lookup treats anything but "Y" as unticked.
        Dim Otorisasi As String = ""
        If ChkOto.Checked = True Then
            Otorisasi = "Y"
        Else
            Otorisasi = "T"
        End If

        OpenConn()

        If BtnSimpan.Text = "&Simpan" Then
            ' The insert uppercases the company code, user ID, user name and computer ID. The
            ' password is hashed by the server with hashbytes('MD5', ...), and the mobile password
            ' is stored as typed.
            Execute("Insert Into Users(kode_perusahaan,userid,username,pass,userlevel,kode_account,computer_id,hak_otorisasi,pass_mobile) " & _
                    "Values('" & Pisah(0).Trim.ToUpper & "','" & AmanSQL(TxtUserID.Text.ToUpper) & "','" & AmanSQL(TxtUserName.Text.ToUpper) & "'," & _
                    "hashbytes('MD5', '" & AmanSQL(TxtPass.Text) & "') ,'" & LevelUser(0).Trim & "','" & xSplit(0).Trim & "','" & _
                    AmanSQL(TxtCompID.Text.Trim.ToUpper) & "','" & Otorisasi & "','" & AmanSQL(TxtPassMobile.Text) & "')", True)

        Else
            ' ChkUpdate decides whether the password is rewritten. When it is ticked, the same
            ' columns are set as in the other branch plus Pass.
            If ChkUpdate.Checked = True Then
                SQL = "Update Users Set Username = '" & AmanSQL(TxtUserName.Text.ToUpper) & "',Pass = hashbytes('MD5', '" & AmanSQL(TxtPass.Text) & "')," & _
                    "userlevel = '" & LevelUser(0).Trim & "',"

                SQL = SQL & "kode_account = '" & xSplit(0).Trim & "',Computer_ID = '" & AmanSQL(TxtCompID.Text.Trim.ToUpper) & "'," & _
                    "hak_otorisasi = '" & Otorisasi & "',"

                SQL = SQL & "pass_mobile = '" & AmanSQL(TxtPassMobile.Text) & "' "
                ' The row is matched by company code and by the user ID text as it stands in the
                ' box. Neither is uppercased here.
                SQL = SQL & "Where kode_perusahaan = '" & Pisah(0).Trim & "' and Userid = '" & AmanSQL(TxtUserID.Text) & "'"
            Else
                SQL = "Update Users Set Username = '" & AmanSQL(TxtUserName.Text.ToUpper) & "',userlevel = '" & LevelUser(0).Trim & "'," & _
                        "kode_account = '" & xSplit(0).Trim & "', "

                SQL = SQL & "Computer_ID = '" & AmanSQL(TxtCompID.Text.Trim.ToUpper) & "',hak_otorisasi = '" & Otorisasi & _
                    "',pass_mobile = '" & AmanSQL(TxtPassMobile.Text) & "' "
                SQL = SQL & "Where kode_perusahaan = '" & Pisah(0).Trim & "' and Userid = '" & AmanSQL(TxtUserID.Text) & "'"
            End If
            Execute(SQL, True)
        End If

        ' If the user just saved is the one logged in, the session globals UserLevel and AccUserID
        ' are refreshed, so the new level and account apply without logging in again. The company
        ' comparison is exact, while the user ID comparison ignores case.
        If KodePerusahaan = Pisah(0).Trim And UserID.ToUpper = TxtUserID.Text.ToUpper Then
            UserLevel = LevelUser(0).Trim
            AccUserID = xSplit(0).Trim
        End If

        ' The connection is closed before Kosong because Kosong opens and closes its own.
        CloseConn()
        Kosong()
        CmbPerusahaan.Focus()

    End Sub

    ''' <summary>
    ''' This matches TxtUserID_Leave line for line. Whichever of the two boxes is left last, with
    ''' both filled, loads the record.
    ''' </summary>
    Private Sub CmbPerusahaan_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbPerusahaan.Leave
        If CmbPerusahaan.Text.Trim.Length = 0 Then Exit Sub
        If TxtUserID.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        Pisah = CmbPerusahaan.Text.Split("-")
        Using DR As SqlClient.SqlDataReader = Open("select * from users where kode_perusahaan = '" & Pisah(0).Trim & "' and userid = '" & AmanSQL(TxtUserID.Text) & "'", False)
            If DR.Read Then
                TxtUserName.Text = DR("username")
                ' The password box is always cleared because the table keeps only a hash. The
                ' mobile password is read back as stored.
                TxtPass.Text = ""
                TxtPassMobile.Text = DR("pass_mobile")
                If DR("userlevel") = "1" Then
                    CmbUserLevel.SelectedIndex = 0
                ElseIf DR("userlevel") = "2" Then
                    CmbUserLevel.SelectedIndex = 1
                Else
                    CmbUserLevel.SelectedIndex = 2
                End If
                ' Finds the account item whose code before "|" equals the user's kode_account. If
                ' none matches, the account selection is left as it was.
                For I = 0 To (CmbAccount.Items.Count) - 1
                    xSplit = CmbAccount.Items(I).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(DR("kode_account")) Then
                        CmbAccount.SelectedIndex = I
                        Exit For
                    End If
                Next
                TxtCompID.Text = General_Class.CekNULL(DR("computer_id"))
                If DR("hak_otorisasi") = "Y" Then
                    ChkOto.Checked = True
                Else
                    ChkOto.Checked = False
                End If
                ' UserLevel belongs to the logged-in user. Only level "1" may save or delete an
                ' existing user; other levels see the record with both buttons disabled.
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
                ' No matching user means a new one. The fields are cleared and the form returns to
                ' insert mode, but the account selection is kept.
                TxtUserName.Text = ""
                TxtPass.Text = ""
                CmbUserLevel.SelectedIndex = -1
                TxtCompID.Text = ""
                TxtPassMobile.Text = ""
                ChkOto.Checked = False
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' LvUser_DoubleClick also calls this directly after filling the company and user ID.
    ''' </summary>
    Private Sub TxtUserID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUserID.Leave
        If CmbPerusahaan.Text.Trim.Length = 0 Then Exit Sub
        If TxtUserID.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        Pisah = CmbPerusahaan.Text.Split("-")
        Using DR As SqlClient.SqlDataReader = Open("select * from users where kode_perusahaan = '" & Pisah(0).Trim & "' and userid = '" & AmanSQL(TxtUserID.Text) & "'", False)
            If DR.Read Then
                TxtUserName.Text = DR("username")
                TxtPass.Text = ""
                TxtPassMobile.Text = DR("pass_mobile")
                If DR("userlevel") = "1" Then
                    CmbUserLevel.SelectedIndex = 0
                ElseIf DR("userlevel") = "2" Then
                    CmbUserLevel.SelectedIndex = 1
                Else
                    CmbUserLevel.SelectedIndex = 2
                End If
                For I = 0 To (CmbAccount.Items.Count) - 1
                    xSplit = CmbAccount.Items(I).ToString.Split("|")
                    If xSplit(0).Trim = General_Class.CekNULL(DR("kode_account")) Then
                        CmbAccount.SelectedIndex = I
                        Exit For
                    End If
                Next
                TxtCompID.Text = General_Class.CekNULL(DR("computer_id"))
                If DR("hak_otorisasi") = "Y" Then
                    ChkOto.Checked = True
                Else
                    ChkOto.Checked = False
                End If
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
                TxtUserName.Text = ""
                TxtPass.Text = ""
                CmbUserLevel.SelectedIndex = -1
                TxtCompID.Text = ""
                TxtPassMobile.Text = ""
                ChkOto.Checked = False
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()

    End Sub

    ''' <summary>
    ''' Reports whether TableName has at least one row for the company in Pisah(0) and the given
    ''' user ID. On a hit it also shows which table still uses the user. The caller must have opened
    ''' the connection and set Pisah.
    ''' </summary>
    Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        SQL = "Select top 1 * from " & TableName & " "
        SQL = SQL & "where kode_perusahaan = '" & Pisah(0).Trim & "' and userid = '" & AmanSQL(Fields) & "'"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            If DR.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & Chr(13) & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Ketemu = True
            Else
                Ketemu = False
            End If
        End Using
    End Function


    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' The dialog's Yes result has the numeric value 6, which is what the test below checks.
        Dim Pesan As String = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If Pesan = 6 Then
            Pisah = CmbPerusahaan.Text.Split("-")
            OpenConn()
            ' The six dependent tables are checked in order, and the first one that still
            ' references the user stops the delete. The connection is closed and the form reset
            ' before Exit Sub, because those lines are skipped.
            If Ketemu("Users_Cara_Bayar", TxtUserID.Text) = True Then CloseConn() : Kosong() : CmbPerusahaan.Focus() : Exit Sub
            If Ketemu("Users_Settings", TxtUserID.Text) = True Then CloseConn() : Kosong() : CmbPerusahaan.Focus() : Exit Sub
            If Ketemu("Users_Stock_Owner", TxtUserID.Text) = True Then CloseConn() : Kosong() : CmbPerusahaan.Focus() : Exit Sub
            If Ketemu("UsersMenu", TxtUserID.Text) = True Then CloseConn() : Kosong() : CmbPerusahaan.Focus() : Exit Sub
            If Ketemu("Users_Accounts", TxtUserID.Text) = True Then CloseConn() : Kosong() : CmbPerusahaan.Focus() : Exit Sub
            If Ketemu("UsersMenu_Laporan", TxtUserID.Text) = True Then CloseConn() : Kosong() : CmbPerusahaan.Focus() : Exit Sub
            ' The user row is deleted only after none of the six tables reference it.
            Execute("Delete From Users where kode_perusahaan = '" & Pisah(0).Trim & "' and userid = '" & AmanSQL(TxtUserID.Text) & "'", False)
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Both the completed delete and the cancelled one end with a full reset to insert mode.
        Kosong()
        CmbPerusahaan.Focus()

    End Sub

    ''' <summary>
    ''' Searching needs both a column and a value, and otherwise does nothing.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        Dim nData As ListViewItem
        LvUser.Items.Clear()
        ' The % on both sides makes this a contains match: the value "AD" finds both "ADMIN" and
        ' "BADU". The results replace the list without touching the rest of the form.
        Using DR As SqlClient.SqlDataReader = Open("Select a.*,b.Nama as NamaPerusahaan from users as a inner join perusahaan as b on a.kode_perusahaan = b.kode_perusahaan" & _
            " where a." & CmbKolom.Text & " like '%" & AmanSQL(TxtValue.Text) & "%'" & " order by a.kode_perusahaan,a.Userid", False)
            Do While DR.Read
                nData = LvUser.Items.Add(DR("kode_perusahaan"))
                nData.SubItems.Add(DR("Userid"))
                nData.SubItems.Add(DR("username"))
                nData.SubItems.Add(DR("userlevel"))
                nData.SubItems.Add(General_Class.CekNULL(DR("kode_account")) & " | " & GetAccountName(General_Class.CekNULL(DR("kode_perusahaan")), General_Class.CekNULL(DR("kode_account"))))
                nData.SubItems.Add(General_Class.CekNULL(DR("Computer_ID")))
                nData.SubItems.Add(DR("hak_otorisasi"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub LvUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvUser.DoubleClick
        ' Stops at once when the list has no rows.
        If LvUser.Items.Count = 0 Then Exit Sub
        Dim FP As String
        Dim xSplit() As String
        FP = LvUser.FocusedItem.Text
        ' The first list column holds the company code, so splitting on "-" and keeping element 0
        ' lines it up with the combo's "code - name" items.
        xSplit = FP.Split("-")
        For I = 0 To (CmbPerusahaan.Items.Count) - 1
            ' Pisah is overwritten on each pass. When the loop ends it holds the matching company,
            ' or the last item if none matched.
            Pisah = CmbPerusahaan.Items(I).Split("-")
            If Trim(Pisah(0)) = xSplit(0).Trim Then
                CmbPerusahaan.SelectedIndex = I
                Exit For
            End If
        Next
        ' SubItems(1) is the user ID, following the column order used when the list is filled.
        TxtUserID.Text = LvUser.Items(LvUser.FocusedItem.Index).SubItems(1).Text
        ' Calling the Leave handler loads the record and sets the button mode without moving
        ' focus.
        TxtUserID_Leave(LvUser, e)
    End Sub

    Private Sub CmbUserLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbUserLevel.KeyPress
        If e.KeyChar = Chr(13) Then CmbAccount.Focus()

    End Sub

    ''' <summary>
    ''' Enter here moves on to the authorization box and then Save, which completes the focus chain.
    ''' </summary>
    Private Sub ChkUpdate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkUpdate.KeyPress
        If e.KeyChar = Chr(13) Then ChkOto.Focus()

    End Sub

    Private Sub CmbAccount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbAccount.KeyPress
        If e.KeyChar = Chr(13) Then TxtCompID.Focus()

    End Sub

    Private Sub TxtCompID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCompID.KeyPress
        If e.KeyChar = Chr(13) Then ChkUpdate.Focus()

    End Sub

    Private Sub ChkOto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkOto.KeyPress
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()

    End Sub

    ''' <summary>
    ''' Enter after the mobile password goes to the level combo, the step between the password
    ''' fields and the account choice.
    ''' </summary>
    Private Sub TxtPassMobile_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPassMobile.KeyPress
        If e.KeyChar = Chr(13) Then CmbUserLevel.Focus()

    End Sub
End Class
