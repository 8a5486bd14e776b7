' Maintains the account list of the company in KodePerusahaan: it shows every account in L1, loads
' one account by code for editing, and inserts, updates, deletes or searches rows in the Accounts
' table. Each database step uses the shared Cmd, Dr and SQL. The order is OpenConn, then the
' command, then CloseDr and CloseConn. Kosong reloads the list and returns the form to insert
' mode. TxtKode_Leave switches it to update mode when the code already exists. BtnSimpan_Click
' reads that mode back from the button caption.
Imports System.Data.SqlClient
Public Class Master_Accounts
    Dim Pisah1() As String
    Dim Pisah2() As String
    Private Sub Detail_Account_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        TxtKode.Focus()
    End Sub
    ''' <summary>
    ''' Resets the whole form. It sets the column widths, reloads every account of the current
    ''' company ordered by code, refills both combos and clears the inputs. It then sets the save
    ''' button to the "&amp;Simpan" caption, which BtnSimpan_Click treats as insert mode.
    ''' </summary>
    Private Sub Kosong()
     L1.Columns(0).Width = 84
        L1.Columns(1).Width = 349
        L1.Columns(2).Width = 60
        OpenConn()
    L1.Items.Clear()
    Cmd.CommandText = "Select kode_account,keterangan,posisi From Accounts where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by Kode_Account"
        Dr = Cmd.ExecuteReader
        Do While Dr.Read
            ' Column 0 holds the code, and the sub-items follow in the order of the header widths:
            ' description, then position.
            With L1.Items.Add(Dr.Item("kode_account"))
                .SubItems.Add(Dr.Item("Keterangan"))
                .SubItems.Add(Dr.Item("posisi"))
            End With
        Loop
        CloseDr()
        Cmd = Nothing
        CloseConn()
        CmbKolom.Items.Clear()
    CmbKolom.Text = ""
        CmbKolom.Items.Add("Kode_Account")
        CmbKolom.Items.Add("Keterangan")
        CmbKolom.Items.Add("Posisi")
        CmbPosisi.Items.Clear()
        CmbPosisi.Text = ""
        ' The item order matters. Index 0 stands for stored "D" and index 1 for anything else,
        ' both when loading in TxtKode_Leave and when saving the first letter of the text.
        CmbPosisi.Items.Add("Debit")
        CmbPosisi.Items.Add("Kredit")
        TxtKode.Text = ""
        TxtKet.Text = ""
        TxtValue.Text = ""
        TxtValue.Text = ""
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong()
        TxtKode.Focus()
    End Sub

    Private Sub TxtKode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKode.KeyPress
        ' Enter moves focus to the next field, which gives a keyboard-only data entry path: code,
        ' description, position, save.
        If e.KeyChar = Chr(13) Then
            TxtKet.Focus()
        End If

        ' Only digits and backspace pass through. Any other key has its KeyChar overwritten,
        ' including Enter after it has moved focus.
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8)) Then
            e.KeyChar = ""
        End If

    End Sub

    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbPosisi.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Runs when leaving the code box and also from L1_DoubleClick. It decides the form mode from
    ''' whether the code already exists for this company.
    ''' </summary>
    Private Sub TxtKode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKode.Leave
        If TxtKode.Text.Trim.Length = 0 Then Exit Sub

        OpenConn()
    Cmd.CommandText = "Select keterangan,posisi From Accounts Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_account = '" & Replace(TxtKode.Text, "'", "''") & "'"
        Dr = Cmd.ExecuteReader
        If Dr.Read Then
            TxtKet.Text = Dr.Item("keterangan")
            ' Stored positions are single letters. "D" selects Debit; any other value, such as
            ' "K", selects Kredit.
            If Dr.Item("posisi") = "D" Then
                CmbPosisi.SelectedIndex = 0
            Else
                CmbPosisi.SelectedIndex = 1
            End If

            ' Only UserLevel "1" may change an existing account. Other levels see the data with
            ' both buttons disabled.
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
            TxtKet.Text = ""
            CmbPosisi.SelectedIndex = -1
            BtnSimpan.Text = "&Simpan"
            BtnSimpan.Enabled = True
            BtnHapus.Enabled = False
        End If
        CloseDr()
        Cmd = Nothing
        CloseConn()
    End Sub

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Konfirmasi As String
        Konfirmasi = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", "Accounting", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' The Yes/No result is compared with vbYes after being stored as a string.
        If Konfirmasi = vbYes Then
            ' Deletion is refused while any Detail_jurnal row still uses this code for the
            ' company. The Using block disposes the reader even on the early Exit Sub.
            Using Dr As SqlDataReader = General.Open("Select top 1 * from Detail_jurnal where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_account = '" & Replace(TxtKode.Text, "'", "''") & "'")
                If Dr.Read Then
                    MessageBox.Show("Penghapusan tidak dapat dilakukan, karena masih dipakai di data detail jurnal", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Kosong()
                    TxtKode.Focus()
                    Exit Sub
                End If
            End Using
            OpenConn()
           Cmd.CommandText = "Delete From Accounts where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_account = '" & Replace(TxtKode.Text, "'", "''") & "'"
            Cmd.ExecuteNonQuery()
            Cmd = Nothing
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Kosong()
        TxtKode.Focus()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' All three fields must be filled before any database work starts. The first empty one
        ' gets the focus.
        If TxtKode.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode Account harus diisi . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKode.Focus()
            Exit Sub

        End If

        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan account harus diisi . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKet.Focus()
            Exit Sub
        End If

        If CmbPosisi.SelectedIndex = -1 Then
            MessageBox.Show("Posisi account harus diisi . . ! !", "Accounting", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbPosisi.Focus()
            Exit Sub
        End If
        OpenConn()
        ' The caption carries the mode. "&Simpan" inserts a new row with saldo '0'. Any other
        ' caption updates the description and position of the existing row.
        If BtnSimpan.Text = "&Simpan" Then
            ' The description is stored in upper case. The position is the first letter of the
            ' combo text, so "Debit" becomes "D" and "Kredit" becomes "K".
            Cmd.CommandText = "Insert Into Accounts(Kode_Perusahaan,Kode_Account,Keterangan,Posisi,saldo) Values('" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(TxtKode.Text, "'", "''") & "','" & Replace(TxtKet.Text.ToUpper, "'", "''") & "','" & Replace(Microsoft.VisualBasic.Left(CmbPosisi.Text, 1), "'", "''") & "','0')"
        Else
            Cmd.CommandText = "Update Accounts Set Keterangan = '" & Replace(TxtKet.Text.ToUpper, "'", "''") & "',posisi = '" & Replace(Microsoft.VisualBasic.Left(CmbPosisi.Text, 1), "'", "''") & "' Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_account = '" & Replace(TxtKode.Text, "'", "''") & "'"
        End If
        Cmd.ExecuteNonQuery()
        CloseConn()
        Kosong()
        TxtKode.Focus()
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' A search needs both a column and a value. Otherwise the click does nothing and the list
        ' stays as it is.
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        SQL = "Select kode_account,keterangan,posisi From Accounts "
        ' The selected combo text is placed directly as the column name, and the value is matched
        ' anywhere in it. For example, Keterangan with "KAS" matches "KAS KECIL".
        SQL &= "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and " & CmbKolom.Text & " like '%" & Replace(TxtValue.Text, "'", "''") & "%' "
        SQL &= "order by kode_account"
        L1.Items.Clear()
        Cmd.CommandText = SQL
        Dr = Cmd.ExecuteReader
        Do While Dr.Read
            With L1.Items.Add(Dr.Item("kode_account"))
                .SubItems.Add(Dr.Item("Keterangan"))
                .SubItems.Add(Dr.Item("posisi"))
            End With
        Loop
        CloseDr()
        Cmd = Nothing
        CloseConn()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the value box runs the same search as the button.
            BtnCari_Click(TxtValue, e)
        End If
    End Sub

    Private Sub L1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles L1.DoubleClick
        ' The count check keeps an empty list from starting a lookup.
        If L1.Items.Count = 0 Then Exit Sub
        TxtKode.Text = L1.FocusedItem.Text
        ' Calls the leave handler directly, so the clicked account loads and the buttons follow
        ' the same UserLevel rules as a typed code.
        TxtKode_Leave(L1, e)
    End Sub

    Private Sub CmbPosisi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbPosisi.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub
End Class
