Imports System.Data.SqlClient
''' <summary>
''' Records a monthly budget amount per account for the current company and lists the company's
''' saved budgets. On load the month list is filled and Kosong loads the accounts and resets the
''' fields. Pressing Enter moves focus through account, month, year, amount and the save button.
''' Saving checks each field, then deletes and inserts the row for that company, account, month and
''' year. It then reloads L1 with every budget of the company joined to its account description and
''' calls Kosong again. Each database step sits between OpenConn and CloseConn.
''' </summary>
Public Class Master_Accounts_Budget

    Private Sub Master_Accounts_Budget_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CmbBulan.Items.Clear()
        ' Each month item starts with its two-digit number before " | ", e.g. "03 | Maret" gives
        ' "03".
        CmbBulan.Items.Add("01 | Januari")
        CmbBulan.Items.Add("02 | Februari")
        CmbBulan.Items.Add("03 | Maret")
        CmbBulan.Items.Add("04 | April")
        CmbBulan.Items.Add("05 | Mei")
        CmbBulan.Items.Add("06 | Juni")
        CmbBulan.Items.Add("07 | Juli")
        CmbBulan.Items.Add("08 | Agustus")
        CmbBulan.Items.Add("09 | September")
        CmbBulan.Items.Add("10 | Oktober")
        CmbBulan.Items.Add("11 | November")
        CmbBulan.Items.Add("12 | Desember")
        Call Kosong()
        CmbAccount.Focus()
    End Sub

    ''' <summary>
    ''' Resets the entry fields and reloads this company's accounts from the database on every call,
    ''' both at load and on refresh.
    ''' </summary>
    Private Sub Kosong()

        ' These widths are for the account, month, year and budget columns, matching the four
        ' values each row added on save puts into L1.
        L1.Columns(0).Width = 320
        L1.Columns(1).Width = 60
        L1.Columns(2).Width = 60
        L1.Columns(3).Width = 110

        Call OpenConn()
        CmbAccount.Items.Clear()
        ' Single quotes in the company code are doubled so the string literal stays intact.
        Using RD As SqlDataReader = Open("select kode_account,keterangan from accounts where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by kode_account", False)
            Do While RD.Read
                ' Items read "code | description", and the save splits at "|" to get the code
                ' back, e.g. "1101 | Kas" gives "1101".
                CmbAccount.Items.Add(RD.Item("kode_account") & " | " & RD.Item("keterangan"))
            Loop
        End Using
        Call CloseConn()

        ' Leaves no month selected after each reset.
        CmbBulan.SelectedIndex = -1
        ' The year defaults to the current four-digit year and the amount to zero, so neither is
        ' kept from the previous entry.
        TxtTahun.Text = Format(Now.Date, "yyyy")
        TxtBudget.Text = "0"
    End Sub

    Private Sub CmbAccount_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbAccount.KeyPress
        ' Enter moves on to the month list. Other keys are left to the combo box.
        If e.KeyChar = ChrW(Keys.Enter) Then
            CmbBulan.Focus()
        End If
    End Sub

    Private Sub CmbBulan_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbBulan.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            TxtTahun.Focus()
        End If
    End Sub

    Private Sub TxtTahun_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTahun.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            TxtBudget.Focus()
        End If
        ' Enter is not a digit or backspace, so after focus moves it is also blanked here and
        ' never typed. Only 0-9 and backspace get through.
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or (e.KeyChar = Chr(8))) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtBudget_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBudget.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            BtnSimpan.Focus()
        End If
        ' Same filter as the year: Enter is blanked after moving focus, leaving a digits-only
        ' amount of at most 12 characters.
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or (e.KeyChar = Chr(8))) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        CmbAccount.Focus()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' The checks run in field order and stop at the first empty field, focusing it so the user
        ' can fill it in.
        If CmbAccount.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode account harus diisi . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbAccount.Focus()
            Exit Sub
        End If
        If CmbBulan.Text.Trim.Length = 0 Then
            MessageBox.Show("Bulan budget harus diisi . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbBulan.Focus()
            Exit Sub
        End If
        If TxtTahun.Text.Trim.Length = 0 Then
            MessageBox.Show("Tahun budget harus diisi . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtTahun.Focus()
            Exit Sub
        End If
        If TxtBudget.Text.Trim.Length = 0 Then
            MessageBox.Show("Jumlah budget harus diisi . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtBudget.Focus()
            Exit Sub
        End If

        Call OpenConn()
        ' A second save for the same account, month and year replaces the budget saved before.
        Cmd.CommandText = "Delete From Accounts_Budget Where kode_perusahaan = @kode_perusahaan and kode_account = @kode_account and bulan = @bulan and tahun = @tahun; " & _
                          "Insert Into Accounts_Budget(Kode_Perusahaan,Kode_Account,Bulan,Tahun,Budget) Values(@kode_perusahaan,@kode_account,@bulan,@tahun,@budget)"
        Cmd.Parameters.AddWithValue("@kode_perusahaan", KodePerusahaan)
        ' Only the text before the first "|" is kept, trimmed. Text with no "|" is sent whole.
        Cmd.Parameters.AddWithValue("@kode_account", CmbAccount.Text.Split("|")(0).Trim)
        ' Left takes the first two characters, which is the month number for any item from the
        ' list.
        Cmd.Parameters.AddWithValue("@bulan", Microsoft.VisualBasic.Left(CmbBulan.Text, 2))
        Cmd.Parameters.AddWithValue("@tahun", TxtTahun.Text)
        ' Val reads the leading digits as a number, e.g. "150000" gives 150000. The key filter
        ' keeps the text to digits only.
        Cmd.Parameters.AddWithValue("@budget", Val(TxtBudget.Text))
        Cmd.ExecuteNonQuery()

        ' L1 is rebuilt with all of the company's budgets, not just the one saved.
        L1.Items.Clear()
        ' This query reuses Cmd, whose @kode_perusahaan value is still attached and filters the
        ' rows. The inner join leaves out budgets whose account has no match in accounts.
        Cmd.CommandText = "Select b.kode_account,a.keterangan,b.bulan,b.tahun,b.budget From Accounts_Budget b Inner Join Accounts a On a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account Where b.kode_perusahaan = @kode_perusahaan Order by b.tahun,b.bulan,b.kode_account"
        Using RD As SqlDataReader = Cmd.ExecuteReader
            Do While RD.Read
                With L1.Items.Add(RD.Item("kode_account") & " | " & RD.Item("keterangan"))
                    .SubItems.Add(RD.Item("bulan"))
                    .SubItems.Add(RD.Item("tahun"))
                    ' N0 shows the amount without decimals and with group separators, e.g. 1500000
                    ' as 1,500,000 under a culture that groups with commas.
                    .SubItems.Add(Format(RD.Item("budget"), "N0"))
                End With
            Loop
        End Using
        Call CloseConn()
        ' Kosong reloads the accounts and resets the fields for the next entry, while L1 keeps the
        ' listing just built.
        Call Kosong()
        CmbAccount.Focus()
    End Sub
End Class
