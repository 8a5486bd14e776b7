' Maintains yearly opening balances per account for the current company, stored in the Saldo
' table, and searches existing balances through the VW_Accounts view. Kosong fills the account
' picker and resets the form to insert mode. Leaving the account or year field looks up an
' existing row and switches the save button to update mode if one is found. The save button's
' caption is the only record of that mode, so BtnSimpan_Click, BtnHapus_Click and the lookups must
' stay in agreement on the exact captions "&Simpan" and "&Update".
Imports System.Data.SqlClient
Public Class Manajemen_Saldo_Account
    ''' <summary>
    ''' Holds the row most recently added to Lv1; it is only used inside the search loop.
    ''' </summary>
    Private Lvw As ListViewItem

    Private Sub Manajemen_Saldo_Account_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Kosong()
        CmbKA.Focus()
    End Sub

    ''' <summary>
    ''' Resets the form to insert mode: it reloads the account list, clears the inputs and grid,
    ''' refills the search-column choices, sets the save caption back to "&amp;Simpan" and disables
    ''' delete.
    ''' </summary>
    Private Sub Kosong()
        Lv1.Columns(0).Width = 80
        Lv1.Columns(1).Width = 307
        Lv1.Columns(2).Width = 54
        Lv1.Columns(3).Width = 75

        Call OpenConn()
        CmbKA.Items.Clear()

        ' Leaves out accounts whose last three characters are "000". Each entry is stored as "code
        ' | description", which later handlers split on "|" to get the code back.
        SQL = "select kode_account,keterangan from accounts " & _
              "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & _
              "' and right(kode_account,3) <> '000' Order by kode_account"
        Using rd As SqlDataReader = Open(SQL, False)
            With rd
                Do While .Read
                    CmbKA.Items.Add(.Item("kode_account") & " | " & .Item("Keterangan"))
                Loop
            End With
        End Using
        TxtTahun.Text = ""
        TxtSaldo.Text = ""

        Lv1.Items.Clear()
        Call CloseConn()

        CmbKolom.Items.Clear()
        CmbKolom.Text = ""
        CmbKolom.Items.Add("Kode_Account")
        CmbKolom.Items.Add("Keterangan")
        CmbKolom.Items.Add("Tahun")
        CmbKolom.Items.Add("Saldo")

        TxtValue.Text = ""
        BtnSimpan.Text = "&Simpan"
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call Kosong()
        CmbKA.Focus()
    End Sub

    Private Sub CmbKA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKA.KeyPress
        If e.KeyChar = ChrW(13) Then
            TxtTahun.Focus()
        End If
    End Sub

    Private Sub CmbKA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbKA.Leave
        ' A lookup needs both keys, so nothing happens until the account and the year are both
        ' filled.
        If CmbKA.Text.Trim.Length = 0 Then Exit Sub
        If TxtTahun.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()
        xSplit = CmbKA.Text.Split("|")

        SQL = "Select saldo From Saldo " & _
              "Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & _
              "' and kode_account = '" & Replace(xSplit(0).Trim, "'", "''") & _
              "' and tahun = '" & Replace(TxtTahun.Text, "'", "''") & "'"
        Using rd As SqlDataReader = Open(SQL, False)
            With rd
                If .Read Then
                    ' The balance is read back as text with any comma turned into a point, so that
                    ' Val in BtnSimpan_Click can parse it. For example, "1500,5" becomes "1500.5".
                    TxtSaldo.Text = Replace(.Item("Saldo"), ",", ".")
                    ' A row exists for this company, account and year, so saving must update it
                    ' and deleting is allowed.
                    BtnSimpan.Text = "&Update"
                    BtnHapus.Enabled = True
                Else
                    TxtSaldo.Text = ""
                    BtnSimpan.Text = "&Simpan"
                    BtnHapus.Enabled = False
                End If
            End With
        End Using
        Call CloseConn()
    End Sub

    Private Sub TxtTahun_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTahun.KeyPress
        If e.KeyChar = ChrW(13) Then
            TxtSaldo.Focus()
        End If
        ' Only digits and backspace are kept. Enter has already moved focus and is then also
        ' discarded here.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = ChrW(8)) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same lookup as CmbKA_Leave, so the mode is set correctly whichever field the user
    ''' leaves last. Lv1_DoubleClick also calls it directly.
    ''' </summary>
    Private Sub TxtTahun_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTahun.Leave
        If CmbKA.Text.Trim.Length = 0 Then Exit Sub
        If TxtTahun.Text.Trim.Length = 0 Then Exit Sub

        Call OpenConn()
        xSplit = CmbKA.Text.Split("|")

        SQL = "Select saldo From Saldo " & _
              "Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & _
              "' and kode_account = '" & Replace(xSplit(0).Trim, "'", "''") & _
              "' and tahun = '" & Replace(TxtTahun.Text, "'", "''") & "'"
        Using rd As SqlDataReader = Open(SQL, False)
            With rd
                If .Read Then
                    TxtSaldo.Text = Replace(.Item("Saldo"), ",", ".")
                    BtnSimpan.Text = "&Update"
                    BtnHapus.Enabled = True
                Else
                    TxtSaldo.Text = ""
                    BtnSimpan.Text = "&Simpan"
                    BtnHapus.Enabled = False
                End If
            End With
        End Using
        Call CloseConn()
    End Sub

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim msg As String

        msg = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", "Accounting", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' The delete runs only on the Yes answer. Kosong runs afterwards in both branches, so the
        ' form returns to insert mode either way.
        If msg = vbYes Then
            xSplit = CmbKA.Text.Split("|")
            Call OpenConn()

            SQL = "Delete From Saldo " & _
                  "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & _
                  "' and kode_account = '" & Replace(xSplit(0).Trim, "'", "''") & _
                  "' and tahun = '" & Replace(TxtTahun.Text, "'", "''") & "'"
            Execute(SQL, False)

            Call CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Call Kosong()
        CmbKA.Focus()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If CmbKA.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode master account harus diisi . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbKA.Focus()
            Exit Sub
        End If
        If TxtTahun.Text.Trim.Length = 0 Then
            MessageBox.Show("Tahun saldo harus diisi . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtTahun.Focus()
            Exit Sub
        End If
        If TxtSaldo.Text.Trim.Length = 0 Then
            MessageBox.Show("Jumlah saldo harus diisi . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtSaldo.Focus()
            Exit Sub
        End If

        Call OpenConn()
        xSplit = CmbKA.Text.Split("|")
        ' The caption chooses between the statements: "&Simpan" inserts a new row, and any other
        ' caption updates the existing row for the same company, account and year.
        If BtnSimpan.Text = "&Simpan" Then
            ' Val reads the leading number with "." as the decimal point, and formatting with the
            ' invariant culture keeps that point in the SQL text. For example, "1500.5" is written
            ' as 1500.5, and "12-3" becomes 12.
            SQL = "Insert Into Saldo(Kode_Perusahaan,Kode_Account,Tahun,saldo) " & _
                  "Values('" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(xSplit(0).Trim, "'", "''") & "','" & Replace(TxtTahun.Text, "'", "''") & "'," & Val(TxtSaldo.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ")"
        Else
            SQL = "Update Saldo Set" & _
                  " Saldo = " & Val(TxtSaldo.Text).ToString(Globalization.CultureInfo.InvariantCulture) & _
                  " Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_account = '" & Replace(xSplit(0).Trim, "'", "''") & "' and tahun = '" & Replace(TxtTahun.Text, "'", "''") & "'"
        End If

        Execute(SQL, False)
        Call CloseConn()
        ' Saving resets the form, so the next entry starts in insert mode again.
        Call Kosong()
        CmbKA.Focus()
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        ' CmbKolom.Text is placed into the query as a column name. This check limits it to the
        ' four names added in Kosong.
        If Not CmbKolom.Items.Contains(CmbKolom.Text) Then Exit Sub

        Call OpenConn()
        Lv1.Items.Clear()
        ' The value is matched as a substring. For example, "kas" in Keterangan finds every
        ' description that contains "kas".
        SQL = "Select * From VW_Accounts " & _
              "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & CmbKolom.Text & _
              " like '%" & Replace(TxtValue.Text, "'", "''") & "%' order by kode_account"
        Using rd As SqlDataReader = Open(SQL, False)
            With rd
                Do While .Read
                    Lvw = Lv1.Items.Add(.Item("kode_account"))
                    Lvw.SubItems.Add(.Item("Keterangan"))
                    Lvw.SubItems.Add(.Item("Tahun"))
                    ' N0 shows the balance with no decimals and with grouping. For example, 1234.4
                    ' shows as "1,234" in a culture that groups with commas.
                    Lvw.SubItems.Add(Format(.Item("saldo"), "N0"))
                Loop
            End With
        End Using

        Call CloseConn()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = ChrW(13) Then TxtValue.Focus()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter in the value box runs the same search as the Cari button.
        If e.KeyChar = ChrW(13) Then BtnCari_Click(TxtValue, e)
    End Sub

    Private Sub Lv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lv1.DoubleClick
        If Lv1.Items.Count = 0 Then Exit Sub

        ' Finds the picker entry whose code part matches the clicked row's code. If none matches,
        ' the picker keeps its current selection.
        For i = 0 To CmbKA.Items.Count - 1
            xSplit = CmbKA.Items(i).Split("|")
            If xSplit(0).Trim = Lv1.FocusedItem.Text Then
                CmbKA.SelectedIndex = i
                Exit For
            End If
        Next

        ' The year comes from the third column, and calling TxtTahun_Leave then loads that balance
        ' and switches the form to update mode.
        TxtTahun.Text = Lv1.FocusedItem.SubItems(2).Text
        Call TxtTahun_Leave(Lv1, e)
    End Sub

    Private Sub TxtSaldo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtSaldo.KeyPress
        If e.KeyChar = ChrW(13) Then
            BtnSimpan.Focus()
        End If

        ' Allows digits, backspace, "." and "-", which is enough for Val to read a signed decimal.
        ' Enter is discarded after it has moved focus to the save button.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = ChrW(8) Or e.KeyChar = "." Or e.KeyChar = "-") Then
            e.KeyChar = ChrW(0)
        End If
    End Sub
End Class
