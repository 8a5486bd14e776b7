' Lets the user assign the current company's accounts (KodePerusahaan) to the Kas_Masuk,
' Kas_Keluar, Bank_Masuk and Bank_Keluar tables, each with a four-character initial, and to the
' ka_piutang table without one. Each table has a matching pair of controls: a ComboBox of accounts
' not yet in it and a ListView of the rows already in it. Load and Button3 call OpenConn, fill
' everything through Kosong, then call CloseConn. Each add handler (Button5 to Button8, Button1)
' and each remove handler (ListView double-click) follows the same order: open the connection,
' change the table with Execute, then query again so the dropdown and list match the table.
Imports System.Data.SqlClient

Public Class Setting_Account
    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal; for example a'b
    ''' becomes a''b. Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Runs on every activation, not only the first, so returning to the form always shows the
    ''' first tab with ComboBox1 focused.
    ''' </summary>
    Private Sub Settings_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        TabControl1.SelectedIndex = 0
        ComboBox1.Focus()
    End Sub

    ''' <summary>
    ''' Builds the columns once, fills the five dropdowns with unassigned accounts, then calls
    ''' Kosong for the lists. OpenConn runs first because both this method and Kosong read through
    ''' Open, and CloseConn runs last.
    ''' </summary>
    Private Sub Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenConn()
        ' Column 0 holds the text "XXX.YYY | keterangan" and column 1 the initial. The add and
        ' delete handlers read SubItems(1) as the initial, so the column order matters.
        ListView1.Columns.Add("Kode Account", 350, HorizontalAlignment.Left)
        ListView1.Columns.Add("Inisial", 150, HorizontalAlignment.Center)
        ListView1.View = View.Details

        ListView2.Columns.Add("Kode Account", 350, HorizontalAlignment.Left)
        ListView2.Columns.Add("Inisial", 150, HorizontalAlignment.Center)
        ListView2.View = View.Details

        ListView3.Columns.Add("Kode Account", 350, HorizontalAlignment.Left)
        ListView3.Columns.Add("Inisial", 150, HorizontalAlignment.Center)
        ListView3.View = View.Details

        ListView4.Columns.Add("Kode Account", 350, HorizontalAlignment.Left)
        ListView4.Columns.Add("Inisial", 150, HorizontalAlignment.Center)
        ListView4.View = View.Details

        ' ListView5 gets no columns added here. Its two existing columns are only resized, with
        ' the account text first and the keterangan second.
        ListView5.Columns(0).Width = 150
        ListView5.Columns(1).Width = 350
        ListView5.View = View.Details

        ' Clearing first keeps the items from being added a second time if this code runs again.
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        ComboBox3.Items.Clear()
        ComboBox4.Items.Clear()
        ComboBox5.Items.Clear()

        ' The left outer join with the "is null" test keeps only accounts that have no Kas_Masuk
        ' row for this company. The right(...,3) <> '000' filter drops codes ending in 000. For
        ' example, 110000 is excluded and 110001 can appear.
        SQL = "Select a.kode_account,a.keterangan from Accounts as a left outer join Kas_Masuk as b on a.kode_perusahaan = b.kode_perusahaan "
        SQL = SQL & "and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and right(a.kode_account,3) <> '000' "
        SQL = SQL & "and b.kode_account is null "
        SQL = SQL & "order by a.kode_account"

        ' Each item reads "kode_account | keterangan". The add handlers split this text on "|" to
        ' get the code back, so the separator must stay as it is.
        Using DR As SqlDataReader = Open(SQL)
            With DR
                Do While .Read
                    ComboBox1.Items.Add(.Item("kode_account") & " | " & .Item("keterangan"))
                Loop
            End With
        End Using

        ' Same filter as above, but against Kas_Keluar, for ComboBox2.
        SQL = "Select a.kode_account,a.keterangan from accounts as a left outer join Kas_Keluar as b on a.kode_perusahaan = b.kode_perusahaan "
        SQL = SQL & "and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and right(a.kode_account,3) <> '000' "
        SQL = SQL & "and b.kode_account is null "
        SQL = SQL & "order by a.kode_account"

        Using DR As SqlDataReader = Open(SQL)
            With DR
                Do While .Read
                    ComboBox2.Items.Add(.Item("kode_account") & " | " & .Item("keterangan"))
                Loop
            End With
        End Using

        ' Same filter against Bank_Masuk, for ComboBox3.
        SQL = "Select a.kode_account,a.keterangan from Accounts as a left outer join Bank_Masuk as b on a.kode_perusahaan = b.kode_perusahaan "
        SQL = SQL & "and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and right(a.kode_account,3) <> '000' "
        SQL = SQL & "and b.kode_account is null "
        SQL = SQL & "order by a.kode_account"

        Using DR As SqlDataReader = Open(SQL)
            With DR
                Do While .Read
                    ComboBox3.Items.Add(.Item("kode_account") & " | " & .Item("keterangan"))
                Loop
            End With
        End Using

        ' Same filter against Bank_Keluar, for ComboBox4.
        SQL = "Select a.kode_account,a.keterangan from accounts as a left outer join Bank_Keluar as b on a.kode_perusahaan = b.kode_perusahaan "
        SQL = SQL & "and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and right(a.kode_account,3) <> '000' "
        SQL = SQL & "and b.kode_account is null "
        SQL = SQL & "order by a.kode_account"

        Using DR As SqlDataReader = Open(SQL)
            With DR
                Do While .Read
                    ComboBox4.Items.Add(.Item("Kode_account") & " | " & .Item("keterangan"))
                Loop
            End With
        End Using

        ' Same filter against ka_piutang, for ComboBox5.
        SQL = "Select a.kode_account,a.keterangan from Accounts as a left outer join ka_piutang as b on a.kode_perusahaan = b.kode_perusahaan "
        SQL = SQL & "and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and right(a.kode_account,3) <> '000' "
        SQL = SQL & "and b.kode_account is null "
        SQL = SQL & "order by a.kode_account"

        Using DR As SqlDataReader = Open(SQL)
            With DR
                Do While .Read
                    ComboBox5.Items.Add(.Item("kode_account") & " | " & .Item("keterangan"))
                Loop
            End With
        End Using
        ' Kosong runs its own queries, so it has to come before CloseConn.
        Kosong()
        TabControl1.SelectedIndex = 0
        ComboBox1.Focus()
        CloseConn()
    End Sub

    ''' <summary>
    ''' Resets the selections of the first four dropdowns and reloads all five lists and the four
    ''' initial text boxes from the database. It does not open or close the connection, so callers
    ''' must wrap it in OpenConn and CloseConn.
    ''' </summary>
    Private Sub Kosong()
        ' Read-only display of the current company as "code | name".
        TextBox1.Text = KodePerusahaan & " | " & NamaPerusahaan
        ComboBox1.SelectedIndex = -1
        ComboBox2.SelectedIndex = -1
        ComboBox3.SelectedIndex = -1
        ComboBox4.SelectedIndex = -1
        ListView1.Items.Clear()
        ListView2.Items.Clear()
        ListView3.Items.Clear()
        ListView4.Items.Clear()
        ListView5.Items.Clear()

        ' The inner join keeps only Kas_Masuk rows whose account still exists in accounts for the
        ' same company. Rows come sorted by initial, then by code.
        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Kas_Masuk as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    ' The code is shown as its first three and last three characters joined by a
                    ' dot; for example, 110001 becomes "110.001 | keterangan".
                    Dim lstx As ListViewItem = ListView1.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using

        ' Same load for Kas_Keluar into ListView2.
        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Kas_Keluar as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    Dim lstx As ListViewItem = ListView2.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using

        ' Same load for Bank_Masuk into ListView3.
        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Bank_Masuk as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    Dim lstx As ListViewItem = ListView3.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using

        ' Same load for Bank_Keluar into ListView4.
        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Bank_Keluar as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    Dim lstx As ListViewItem = ListView4.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using

        ' ka_piutang has no initial column here, so the list is sorted by code only and its second
        ' column shows keterangan.
        Using DR As SqlDataReader = Open("select a.kode_account,b.Keterangan from ka_piutang as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.kode_account")
            With DR
                Do While .Read
                    ' Same XXX.YYY formatting, but without the " | keterangan" suffix, because the
                    ' description goes in the subitem instead.
                    Dim lstx As ListViewItem = ListView5.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3))
                    lstx.SubItems.Add(.Item("keterangan"))
                Loop
            End With
        End Using

        ' Each initial box is prefilled with what GetLastInitial returns for its journal type and
        ' company.
        TextBox2.Text = GetLastInitial(JenisJurnal.Kas_Masuk, KodePerusahaan)
        TextBox3.Text = GetLastInitial(JenisJurnal.Kas_Keluar, KodePerusahaan)
        TextBox4.Text = GetLastInitial(JenisJurnal.Bank_Masuk, KodePerusahaan)
        TextBox5.Text = GetLastInitial(JenisJurnal.Bank_Keluar, KodePerusahaan)
    End Sub

    ''' <summary>
    ''' Reloads the lists and initial boxes without rebuilding the dropdowns, inside its own
    ''' open/close pair.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        OpenConn()
        Kosong()
        TabControl1.SelectedIndex = 0
        ComboBox1.Focus()
        CloseConn()
    End Sub

    ''' <summary>
    ''' Chr(13) is the Enter key; pressing it moves focus to Button5, the Kas_Masuk add button.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        If e.KeyChar = Chr(13) Then Button5.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves to Button6, the Kas_Keluar add button.
    ''' </summary>
    Private Sub ComboBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox2.KeyPress
        If e.KeyChar = Chr(13) Then Button6.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves to Button7, the Bank_Masuk add button.
    ''' </summary>
    Private Sub ComboBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox3.KeyPress
        If e.KeyChar = Chr(13) Then Button7.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves to Button8, the Bank_Keluar add button.
    ''' </summary>
    Private Sub ComboBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox4.KeyPress
        If e.KeyChar = Chr(13) Then Button8.Focus()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter in the Kas_Masuk initial box also leads to Button5.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = Chr(13) Then Button5.Focus()
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If e.KeyChar = Chr(13) Then Button6.Focus()
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If e.KeyChar = Chr(13) Then Button7.Focus()
    End Sub

    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If e.KeyChar = Chr(13) Then Button8.Focus()
    End Sub

    ''' <summary>
    ''' Adds the chosen account to Kas_Masuk. It validates the selection and the initial, checks
    ''' ListView1 for duplicates, inserts, then reloads ListView1 and resets the inputs.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        OpenConn()
        Dim strx() As String
        Dim i As Integer
        Dim StrCekX() As String

        ' A selection is required, because the code is later taken from the selected item's text.
        If ComboBox1.SelectedIndex = -1 Then
            MessageBox.Show("Kode account kas masuk harus diisi terlebih dahulu . . ! !", "Perhatian")
            ComboBox1.Focus()
            Exit Sub
        End If

        ' The trimmed initial must be exactly four characters; for example, "KM1 " trims to three
        ' characters and is rejected.
        If TextBox2.Text.Trim.Length <> 4 Then
            MessageBox.Show("Inisial harus 4 digit . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TextBox2.Focus()
            Exit Sub
        End If

        ' "110001 | Kas" splits into "110001 " and " Kas", so strx(0).Trim is the account code.
        strx = ComboBox1.Text.Split(CChar("|"))
        ' Each list row is split the same way, and its first part is compared with the chosen
        ' code.
        For i = 0 To ListView1.Items.Count - 1
            StrCekX = ListView1.Items(i).Text.Split(CChar("|"))
            If strx(0).Trim = StrCekX(0).Trim Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ComboBox1.SelectedIndex = -1
                ComboBox1.Focus()
                Exit Sub
            End If
        Next

        Dim j As Integer
        ' Initials are compared case-insensitively, so "km01" matches an existing "KM01".
        For j = 0 To ListView1.Items.Count - 1
            If TextBox2.Text.ToUpper = ListView1.Items(j).SubItems(1).Text.ToUpper Then
                MessageBox.Show("Inisial sudah pernah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBox2.Text = ""
                TextBox2.Focus()
                Exit Sub
            End If
        Next

        ' Before the insert, the box is overwritten with GetLastInitial's value, so the stored
        ' initial is that value uppercased rather than the text checked above.
        TextBox2.Text = GetLastInitial(JenisJurnal.Kas_Masuk, KodePerusahaan)
        ' The account part goes through Ganti, while company and initial go through SqlText.
        Execute("Insert Into Kas_Masuk (kode_perusahaan,kode_account,inisial) values('" & SqlText(KodePerusahaan) & "','" & Ganti(CType(strx(0).Trim, String)) & "','" & SqlText(TextBox2.Text.ToUpper) & "')")
        ' The assigned account is removed from the dropdown so it cannot be picked again. This
        ' must run before SelectedIndex is reset, because RemoveAt uses the current index.
        ComboBox1.Items.RemoveAt(ComboBox1.SelectedIndex)
        ComboBox1.SelectedIndex = -1
        ' The list is cleared and reloaded from the table instead of edited in place, so it shows
        ' the stored rows in initial-then-code order.
        ListView1.Items.Clear()
        TextBox2.Text = ""

        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Kas_Masuk as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    Dim lstx As ListViewItem = ListView1.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using
        ' The box is refilled after the reload so the next entry starts from GetLastInitial's
        ' current value.
        TextBox2.Text = GetLastInitial(JenisJurnal.Kas_Masuk, KodePerusahaan)
        ComboBox1.Focus()
        CloseConn()
    End Sub

    ''' <summary>
    ''' Kas_Keluar version of the add flow, using ComboBox2, TextBox3 and ListView2.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        OpenConn()
        Dim strx() As String
        Dim i As Integer
        Dim StrCekX() As String

        If ComboBox2.SelectedIndex = -1 Then
            MessageBox.Show("Kode account kas keluar harus diisi terlebih dahulu . . ! !", "Perhatian")
            ComboBox2.Focus()
            Exit Sub
        End If

        If TextBox3.Text.Trim.Length <> 4 Then
            MessageBox.Show("Inisial harus 4 digit . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TextBox3.Focus()
            Exit Sub
        End If

        ' The code comes from ComboBox2's "kode | keterangan" text and is checked against
        ' ListView2's rows.
        strx = ComboBox2.Text.Split(CChar("|"))
        For i = 0 To ListView2.Items.Count - 1
            StrCekX = ListView2.Items(i).Text.Split(CChar("|"))
            If strx(0).Trim = StrCekX(0).Trim Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ComboBox2.SelectedIndex = -1
                ComboBox2.Focus()
                Exit Sub
            End If
        Next

        Dim j As Integer
        For j = 0 To ListView2.Items.Count - 1
            If TextBox3.Text.ToUpper = ListView2.Items(j).SubItems(1).Text.ToUpper Then
                MessageBox.Show("Inisial sudah pernah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBox3.Text = ""
                TextBox3.Focus()
                Exit Sub
            End If
        Next

        ' As with Kas_Masuk, the inserted initial comes from GetLastInitial for Kas_Keluar.
        TextBox3.Text = GetLastInitial(JenisJurnal.Kas_Keluar, KodePerusahaan)
        Execute("Insert Into Kas_Keluar (kode_perusahaan,kode_account,inisial) values('" & SqlText(KodePerusahaan) & "','" & Ganti(CType(strx(0).Trim, String)) & "','" & SqlText(TextBox3.Text.ToUpper) & "')")
        ' Drops the now-assigned account from ComboBox2 while its index is still valid.
        ComboBox2.Items.RemoveAt(ComboBox2.SelectedIndex)
        ComboBox2.SelectedIndex = -1
        ListView2.Items.Clear()
        TextBox3.Text = ""

        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Kas_Keluar as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    Dim lstx As ListViewItem = ListView2.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using

        TextBox3.Text = GetLastInitial(JenisJurnal.Kas_Keluar, KodePerusahaan)
        ComboBox2.Focus()
        CloseConn()
    End Sub

    ''' <summary>
    ''' Bank_Masuk version of the add flow, using ComboBox3, TextBox4 and ListView3.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        OpenConn()
        Dim strx() As String
        Dim i As Integer
        Dim StrCekX() As String

        If ComboBox3.SelectedIndex = -1 Then
            MessageBox.Show("Kode account bank masuk harus diisi terlebih dahulu . . ! !", "Perhatian")
            ComboBox3.Focus()
            Exit Sub
        End If

        If TextBox4.Text.Trim.Length <> 4 Then
            MessageBox.Show("Inisial harus 4 digit . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TextBox4.Focus()
            Exit Sub
        End If

        ' The code comes from ComboBox3's text and is checked against ListView3's rows.
        strx = ComboBox3.Text.Split(CChar("|"))
        For i = 0 To ListView3.Items.Count - 1
            StrCekX = ListView3.Items(i).Text.Split(CChar("|"))
            If strx(0).Trim = StrCekX(0).Trim Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ComboBox3.SelectedIndex = -1
                ComboBox3.Focus()
                Exit Sub
            End If
        Next

        Dim j As Integer
        For j = 0 To ListView3.Items.Count - 1
            If TextBox4.Text.ToUpper = ListView3.Items(j).SubItems(1).Text.ToUpper Then
                MessageBox.Show("Inisial sudah pernah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBox4.Text = ""
                TextBox4.Focus()
                Exit Sub
            End If
        Next

        ' The inserted initial comes from GetLastInitial for Bank_Masuk.
        TextBox4.Text = GetLastInitial(JenisJurnal.Bank_Masuk, KodePerusahaan)
        Execute("Insert Into Bank_Masuk (kode_perusahaan,kode_account,inisial) values('" & SqlText(KodePerusahaan) & "','" & Ganti(CType(strx(0).Trim, String)) & "','" & SqlText(TextBox4.Text.ToUpper) & "')")
        ComboBox3.Items.RemoveAt(ComboBox3.SelectedIndex)
        ComboBox3.SelectedIndex = -1
        ListView3.Items.Clear()
        TextBox4.Text = ""

        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Bank_Masuk as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    Dim lstx As ListViewItem = ListView3.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using
        TextBox4.Text = GetLastInitial(JenisJurnal.Bank_Masuk, KodePerusahaan)
        ComboBox3.Focus()
        CloseConn()
    End Sub

    ''' <summary>
    ''' Bank_Keluar version of the add flow, using ComboBox4, TextBox5 and ListView4.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        OpenConn()
        Dim strx() As String
        Dim i As Integer
        Dim StrCekX() As String

        If ComboBox4.SelectedIndex = -1 Then
            MessageBox.Show("Kode account bank keluar harus diisi terlebih dahulu . . ! !", "Perhatian")
            ComboBox4.Focus()
            Exit Sub
        End If

        If TextBox5.Text.Trim.Length <> 4 Then
            MessageBox.Show("Inisial harus 4 digit . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TextBox5.Focus()
            Exit Sub
        End If

        ' The code comes from ComboBox4's text and is checked against ListView4's rows.
        strx = ComboBox4.Text.Split(CChar("|"))
        For i = 0 To ListView4.Items.Count - 1
            StrCekX = ListView4.Items(i).Text.Split(CChar("|"))
            If strx(0).Trim = StrCekX(0).Trim Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ComboBox4.SelectedIndex = -1
                ComboBox4.Focus()
                Exit Sub
            End If
        Next

        Dim j As Integer
        For j = 0 To ListView4.Items.Count - 1
            If TextBox5.Text.ToUpper = ListView4.Items(j).SubItems(1).Text.ToUpper Then
                MessageBox.Show("Inisial sudah pernah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBox5.Text = ""
                TextBox5.Focus()
                Exit Sub
            End If
        Next

        ' The inserted initial comes from GetLastInitial for Bank_Keluar.
        TextBox5.Text = GetLastInitial(JenisJurnal.Bank_Keluar, KodePerusahaan)
        Execute("Insert Into Bank_Keluar (kode_perusahaan,kode_account,inisial) values('" & SqlText(KodePerusahaan) & "','" & Ganti(CType(strx(0).Trim, String)) & "','" & SqlText(TextBox5.Text.ToUpper) & "')")
        ComboBox4.Items.RemoveAt(ComboBox4.SelectedIndex)
        ComboBox4.SelectedIndex = -1
        ListView4.Items.Clear()
        TextBox5.Text = ""

        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Bank_Keluar as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    Dim lstx As ListViewItem = ListView4.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using
        TextBox5.Text = GetLastInitial(JenisJurnal.Bank_Keluar, KodePerusahaan)
        ComboBox4.Focus()
        CloseConn()
    End Sub


    ''' <summary>
    ''' Asks whether to delete the focused Kas_Masuk row and refuses if any journal entry uses its
    ''' initial. It then rebuilds ComboBox1 and ListView1 whatever the answer was.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        OpenConn()
        Dim strx As String

        ' With an empty list there is no FocusedItem to read, so the handler leaves early.
        If ListView1.Items.Count = 0 Then Exit Sub

        ' MessageBox.Show returns a DialogResult; CStr turns it into its numeric text.
        strx = CStr(MessageBox.Show("Anda yakin akan menghapus kode account " & ListView1.FocusedItem.Text & " | " & ListView1.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question))

        ' DialogResult.Yes has the value 6, so only a Yes answer goes on to the usage check and
        ' the delete.
        If strx = 6 Then
            Dim drw As SqlDataReader
            ' The row counts as in use if any jurnal row's kode_voucher starts with the same four
            ' characters as the row's initial.
            drw = Open("Select top 1 * from jurnal where left(kode_voucher,4) = '" & SqlText(ListView1.FocusedItem.SubItems(1).Text) & "'")
            Using drw
                If drw.Read = True Then
                    MessageBox.Show("Penghapusan tidak dapat dilakukan karena kode account masih digunakan di jurnal", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' The reader is closed before Kosong opens its own readers. Kosong then
                    ' reloads every list and initial box before the handler exits.
                    drw.Close()
                    Kosong()
                    ComboBox1.Focus()
                    Exit Sub
                End If
            End Using
            ' The key is the row's displayed text (XXX.YYY | keterangan) passed through Ganti, Str
            ' and Trim.
            Execute("Delete from Kas_Masuk Where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and kode_account = '" & Trim(Str(Ganti(ListView1.FocusedItem.Text))) & "'")
        End If

        ' ComboBox1 is rebuilt with the same unassigned-account query used on load, so a deleted
        ' account shows up again.
        SQL = "Select a.kode_account,a.keterangan from accounts as a left outer join Kas_Masuk as b on a.kode_perusahaan = b.kode_perusahaan "
        SQL = SQL & "and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and right(a.kode_account,3) <> '000' "
        SQL = SQL & "and b.kode_account is null "
        SQL = SQL & "order by a.kode_account"
        ComboBox1.Items.Clear()
        Using drX As SqlDataReader = Open(SQL)
            Do While drX.Read
                ComboBox1.Items.Add(drX.Item("Kode_account") & " | " & drX.Item("keterangan"))
            Loop
        End Using
        ' Leaves the dropdown with no selection after the rebuild.
        ComboBox1.SelectedIndex = -1

        ' The list is cleared and reloaded so a deleted row disappears.
        ListView1.Items.Clear()

        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Kas_Masuk as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    Dim lstx As ListViewItem = ListView1.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using
        ' The initial box is refreshed to GetLastInitial's value after the list changes.
        TextBox2.Text = GetLastInitial(JenisJurnal.Kas_Masuk, KodePerusahaan)
        ComboBox1.Focus()

        CloseConn()
    End Sub

    ''' <summary>
    ''' Kas_Keluar version of the delete flow for ListView2, including the jurnal check on the row's
    ''' initial.
    ''' </summary>
    Private Sub ListView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        OpenConn()
        Dim strx As String

        If ListView2.Items.Count = 0 Then Exit Sub

        strx = CStr(MessageBox.Show("Anda yakin akan menghapus kode account " & ListView2.FocusedItem.Text & " | " & ListView2.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question))

        If strx = 6 Then
            Dim drw As SqlDataReader
            ' The block applies when a kode_voucher starts with this Kas_Keluar row's initial.
            drw = Open("Select top 1 * from jurnal where left(kode_voucher,4) = '" & SqlText(ListView2.FocusedItem.SubItems(1).Text) & "'")
            Using drw
                If drw.Read = True Then
                    MessageBox.Show("Penghapusan tidak dapat dilakukan karena kode account masih digunakan di jurnal", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    drw.Close()
                    Kosong()
                    ComboBox1.Focus()
                    Exit Sub
                End If
            End Using
            ' Deletes from Kas_Keluar using the focused row's text passed through Ganti, Str and
            ' Trim.
            Execute("Delete from Kas_Keluar Where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and kode_account = '" & Trim(Str(Ganti(ListView2.FocusedItem.Text))) & "'")
        End If

        ' ComboBox2 is rebuilt from the Kas_Keluar unassigned-account query.
        SQL = "Select a.kode_account,a.keterangan from accounts as a left outer join Kas_Keluar as b on a.kode_perusahaan = b.kode_perusahaan "
        SQL = SQL & "and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and right(a.kode_account,3) <> '000' "
        SQL = SQL & "and b.kode_account is null "
        SQL = SQL & "order by a.kode_account"
        ComboBox2.Items.Clear()
        Using drX As SqlDataReader = Open(SQL)
            Do While drX.Read
                ComboBox2.Items.Add(drX.Item("Kode_account") & " | " & drX.Item("keterangan"))
            Loop
        End Using
        ComboBox2.SelectedIndex = -1

        ListView2.Items.Clear()

        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Kas_Keluar as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    Dim lstx As ListViewItem = ListView2.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using
        TextBox3.Text = GetLastInitial(JenisJurnal.Kas_Keluar, KodePerusahaan)
        ComboBox2.Focus()

        CloseConn()
    End Sub

    ''' <summary>
    ''' Bank_Masuk version of the delete flow for ListView3.
    ''' </summary>
    Private Sub ListView3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView3.DoubleClick
        OpenConn()
        Dim strx As String

        If ListView3.Items.Count = 0 Then Exit Sub

        strx = CStr(MessageBox.Show("Anda yakin akan menghapus kode account " & ListView3.FocusedItem.Text & " | " & ListView3.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question))

        If strx = 6 Then
            Dim drw As SqlDataReader
            ' The usage check compares against ListView3's focused initial.
            drw = Open("Select top 1 * from jurnal where left(kode_voucher,4) = '" & SqlText(ListView3.FocusedItem.SubItems(1).Text) & "'")
            Using drw
                If drw.Read = True Then
                    MessageBox.Show("Penghapusan tidak dapat dilakukan karena kode account masih digunakan di jurnal", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    drw.Close()
                    Kosong()
                    ComboBox1.Focus()
                    Exit Sub
                End If
            End Using
            ' Deletes from Bank_Masuk for the focused row.
            Execute("Delete from Bank_Masuk Where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and kode_account = '" & Trim(Str(Ganti(ListView3.FocusedItem.Text))) & "'")
        End If

        ' ComboBox3 is rebuilt from the Bank_Masuk unassigned-account query.
        SQL = "Select a.kode_account,a.keterangan from accounts as a left outer join Bank_Masuk as b on a.kode_perusahaan = b.kode_perusahaan "
        SQL = SQL & "and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and right(a.kode_account,3) <> '000' "
        SQL = SQL & "and b.kode_account is null "
        SQL = SQL & "order by a.kode_account"
        ComboBox3.Items.Clear()
        Using drX As SqlDataReader = Open(SQL)
            Do While drX.Read
                ComboBox3.Items.Add(drX.Item("Kode_account") & " | " & drX.Item("keterangan"))
            Loop
        End Using
        ComboBox3.SelectedIndex = -1

        ListView3.Items.Clear()

        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Bank_Masuk as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    Dim lstx As ListViewItem = ListView3.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using
        TextBox4.Text = GetLastInitial(JenisJurnal.Bank_Masuk, KodePerusahaan)
        ComboBox3.Focus()

        CloseConn()
    End Sub

    ''' <summary>
    ''' Bank_Keluar version of the delete flow for ListView4.
    ''' </summary>
    Private Sub ListView4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView4.DoubleClick
        OpenConn()
        Dim strx As String

        If ListView4.Items.Count = 0 Then Exit Sub

        strx = CStr(MessageBox.Show("Anda yakin akan menghapus kode account " & ListView4.FocusedItem.Text & " | " & ListView4.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question))

        If strx = 6 Then
            Dim drw As SqlDataReader
            ' The usage check compares against ListView4's focused initial.
            drw = Open("Select top 1 * from jurnal where left(kode_voucher,4) = '" & SqlText(ListView4.FocusedItem.SubItems(1).Text) & "'")
            Using drw
                If drw.Read = True Then
                    MessageBox.Show("Penghapusan tidak dapat dilakukan karena kode account masih digunakan di jurnal", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    drw.Close()
                    Kosong()
                    ComboBox1.Focus()
                    Exit Sub
                End If
            End Using
            ' Deletes from Bank_Keluar for the focused row.
            Execute("Delete from Bank_Keluar Where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and kode_account = '" & Trim(Str(Ganti(ListView4.FocusedItem.Text))) & "'")
        End If

        ' ComboBox4 is rebuilt from the Bank_Keluar unassigned-account query.
        SQL = "Select a.kode_account,a.keterangan from Accounts as a left outer join Bank_Keluar as b on a.kode_perusahaan = b.kode_perusahaan "
        SQL = SQL & "and a.kode_account = b.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and right(a.kode_account,3) <> '000' "
        SQL = SQL & "and b.kode_account is null "
        SQL = SQL & "order by a.kode_account"
        ComboBox4.Items.Clear()
        Using drX As SqlDataReader = Open(SQL)
            Do While drX.Read
                ComboBox4.Items.Add(drX.Item("Kode_account") & " | " & drX.Item("keterangan"))
            Loop
        End Using
        ComboBox4.SelectedIndex = -1
        ListView4.Items.Clear()

        Using DR As SqlDataReader = Open("select a.kode_account,a.inisial,b.Keterangan from Bank_Keluar as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.inisial,a.kode_account")
            With DR
                Do While .Read
                    Dim lstx As ListViewItem = ListView4.Items.Add(Strings.Left(CStr(.Item("kode_account")), 3) & "." & Strings.Right(CStr(.Item("kode_account")), 3) & " | " & .Item("keterangan"))
                    lstx.SubItems.Add(.Item("Inisial"))
                Loop
            End With
        End Using
        TextBox5.Text = GetLastInitial(JenisJurnal.Bank_Keluar, KodePerusahaan)
        ComboBox4.Focus()

        CloseConn()
    End Sub

    ''' <summary>
    ''' Adds the chosen account to KA_Piutang. There is no initial and no jurnal lookup, only the
    ''' selection check and the duplicate check against ListView5.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenConn()
        Dim strx() As String
        Dim i As Integer
        Dim StrCekX() As String
        Dim drx As SqlDataReader

        If ComboBox5.SelectedIndex = -1 Then
            MessageBox.Show("Kode account piutang harus diisi terlebih dahulu . . ! !", "Perhatian")
            ComboBox5.Focus()
            Exit Sub
        End If

        ' ComboBox5's text "kode | keterangan" splits so that the first part is the code.
        strx = ComboBox5.Text.Split(CChar("|"))
        For i = 0 To ListView5.Items.Count - 1
            StrCekX = ListView5.Items(i).Text.Split(CChar("|"))
            ' Unlike the other four tabs, both sides pass through Ganti before comparing. The list
            ' shows XXX.YYY while the dropdown shows the raw code.
            If Ganti(strx(0).Trim) = Ganti(StrCekX(0).Trim) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ComboBox5.SelectedIndex = -1
                ComboBox5.Focus()
                Exit Sub
            End If
        Next

        ' The insert stores only company and account.
        Execute("Insert Into KA_Piutang (kode_perusahaan,kode_account) values('" & SqlText(KodePerusahaan) & "','" & Ganti(CType(strx(0).Trim, String)) & "')")
        ' Here ComboBox5's items are left as they are; only the selection is cleared and the list
        ' is reloaded.
        ComboBox5.SelectedIndex = -1
        ListView5.Items.Clear()

        ' Reloads ListView5 with the same join and XXX.YYY formatting that Kosong uses.
        drx = Open("select a.kode_account,b.Keterangan from KA_Piutang as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.kode_account")
        Using drx
            Do While drx.Read
                Dim lstx As ListViewItem = ListView5.Items.Add(Strings.Left(CStr(drx.Item("kode_account")), 3) & "." & Strings.Right(CStr(drx.Item("kode_account")), 3))
                lstx.SubItems.Add(drx.Item("keterangan"))
            Loop
        End Using
        ComboBox5.Focus()
        CloseConn()
    End Sub

    ''' <summary>
    ''' Enter in ComboBox5 moves focus to Button1, the ka_piutang add button.
    ''' </summary>
    Private Sub ComboBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox5.KeyPress
        If e.KeyChar = Chr(13) Then Button1.Focus()
    End Sub

    ''' <summary>
    ''' Removes the focused KA_Piutang row after confirmation and reloads ListView5. There is no
    ''' jurnal check for this table.
    ''' </summary>
    Private Sub ListView5_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.DoubleClick
        OpenConn()
        Dim strx As String
        Dim drx As SqlDataReader

        ' Leaves early on an empty list, since FocusedItem would be missing.
        If ListView5.Items.Count = 0 Then Exit Sub

        strx = CStr(MessageBox.Show("Anda yakin akan menghapus kode account " & ListView5.FocusedItem.Text & " | " & ListView5.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question))

        ' Only DialogResult.Yes (6) runs the delete; on No, the list is still reloaded.
        If strx = 6 Then
            Execute("Delete from KA_Piutang Where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and kode_account = '" & Trim(Str(Ganti(ListView5.FocusedItem.Text))) & "'")
        End If

        ' ComboBox5 is not rebuilt here, so a removed account reappears in it only when the form
        ' loads again.
        ComboBox5.SelectedIndex = -1
        ListView5.Items.Clear()

        drx = Open("select a.kode_account,b.Keterangan from KA_Piutang as a inner join accounts as b on a.kode_account = b.kode_account and a.kode_perusahaan = b.kode_perusahaan where a.kode_perusahaan = '" & SqlText(KodePerusahaan) & "' order by a.kode_account")
        Using drx
            Do While drx.Read
                Dim lstx As ListViewItem = ListView5.Items.Add(Strings.Left(CStr(drx.Item("kode_account")), 3) & "." & Strings.Right(CStr(drx.Item("kode_account")), 3))
                lstx.SubItems.Add(drx.Item("keterangan"))
            Loop
        End Using
        ComboBox5.Focus()
        CloseConn()
    End Sub
End Class
