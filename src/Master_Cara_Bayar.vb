Imports System.Data.SqlClient
''' <summary>
''' Maintains the company's payment-method records. Each record links a payment method to an
''' account, a charge and a group, and this form loads, edits, saves, deletes and searches them.
''' </summary>
Public Class Master_Cara_Bayar
    Private Sub Master_Barang_Kategori_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        TxtCB.Focus()
    End Sub
    ''' <summary>
    ''' Resets the whole form. It reloads the account and group combo lists and the full record list
    ''' from the database, then clears the inputs and puts the Save button back into insert mode.
    ''' Load, Clear, Save and Delete all end by calling it.
    ''' </summary>
    Private Sub Kosong()
        With LvCB
            .Columns(0).Width = 180
            .Columns(1).Width = 200
            .Columns(2).Width = 65
            .Columns(3).Width = 80
        End With

        OpenConn()
        CmbKA.Items.Clear()
        ' Accounts whose code ends in "000" are left out of the list. Each entry is shown as "code
        ' | description", which the save code later splits on "|" to get the code back.
        Using RK As SqlDataReader = Open("Select kode_account,keterangan From accounts where kode_perusahaan = '" & KodePerusahaan & "' and right(kode_account,3) <> '000' order by kode_account", False)
            Do While RK.Read
                With CmbKA
                    .Items.Add(RK("kode_account") & " | " & RK("keterangan"))
                End With
            Loop
        End Using
        CmbGroup.Items.Clear()

        Using RS As SqlDataReader = Open("Select kode_group From cara_bayar_group where kode_perusahaan = '" & KodePerusahaan & "' order by kode_group", False)
            Do While RS.Read
                CmbGroup.Items.Add(RS("kode_group"))
            Loop
        End Using

        LvCB.Items.Clear()
        SQL = "Select cara_bayar.*,accounts.keterangan "
        SQL &= "From cara_bayar inner join accounts on cara_bayar.kode_perusahaan = accounts.kode_perusahaan and "
        SQL &= "cara_bayar.kode_account = accounts.kode_account "
        SQL &= "where cara_bayar.kode_perusahaan = '" & KodePerusahaan & "' order by cara_bayar.cara_bayar"

        Using RT As SqlDataReader = Open(SQL, False)
            Do While RT.Read

                With LvCB.Items.Add(RT("cara_bayar"))
                    .SubItems.Add(RT("Kode_Account") & " | " & RT("keterangan"))
                    ' The "N2" format shows the charge with two decimals, so a stored 2.5 appears
                    ' as 2.50.
                    .SubItems.Add(Format(RT("charge"), "N2"))
                    .SubItems.Add(RT("kode_group"))
                End With
            Loop
        End Using
        ' The readers are all closed by their Using blocks before the shared connection is closed
        ' here.
        CloseConn()
        ' These entries are inserted straight into the search query as cara_bayar column names, so
        ' each must match a real column.
        With CmbKolom
            .Items.Clear()
            .Items.Add("Cara_Bayar")
            .Items.Add("Kode_Account")
            .Items.Add("Charge")
            .Items.Add("Kode_Group")
        End With

        TxtCB.Text = ""
        TxtValue.Text = ""
        TxtCharge.Text = "0"
        TxtCB.Focus()

        ' The Save button's caption doubles as the mode flag that BtnSimpan_Click tests: "&Simpan"
        ' means insert, and any other caption means update.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Kosong()
        TxtCB.Focus()
    End Sub

    Private Sub TxtCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCB.KeyPress
        ' Pressing Enter walks the focus chain TxtCB, CmbKA, TxtCharge, CmbGroup, BtnSimpan. The
        ' next handlers continue the chain.
        If e.KeyChar = Chr(13) Then CmbKA.Focus()
        ' The hyphen is swallowed by replacing it with a null character.
        If e.KeyChar = "-" And Not e.KeyChar = Chr(8) Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' Looks up the typed payment method within the current company. If it is found, the editors
    ''' are filled and the form switches to update mode. If not, the other fields are cleared and
    ''' the form stays in insert mode. Leaving the box blank skips the lookup.
    ''' </summary>
    Private Sub TxtCB_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCB.Leave
        If TxtCB.Text.Trim.Length = 0 Then Exit Sub
        Dim DR As SqlDataReader

        OpenConn()

        xSplit = CmbKA.Text.Split("|")

        SQL = "Select cara_bayar.*,accounts.keterangan "
        SQL &= "From cara_bayar inner join accounts on cara_bayar.kode_perusahaan = accounts.kode_perusahaan and "
        SQL &= "cara_bayar.kode_account = accounts.kode_account "
        SQL &= "Where cara_bayar.Kode_Perusahaan = '" & KodePerusahaan & "' and cara_bayar.cara_bayar = '" & TxtCB.Text.Trim.Replace("'", "''") & "'"
        DR = Open(SQL, False)
        Using DR
            If DR.Read Then
                TxtCB.Text = DR("cara_bayar")
                CmbKA.Text = DR("Kode_account") & " | " & DR("keterangan")
                TxtCharge.Text = DR("charge")
                CmbGroup.Text = DR("kode_group")
                ' Users at level "3" can view an existing record but can neither update nor delete
                ' it.
                If UserLevel <> "3" Then
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = True
                    BtnHapus.Enabled = True
                Else
                    BtnSimpan.Text = "&Update"
                    BtnSimpan.Enabled = False
                    BtnHapus.Enabled = False
                End If
            Else
                CmbKA.SelectedIndex = -1
                TxtCharge.Text = "0"
                CmbGroup.SelectedIndex = -1
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        CloseConn()
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtCB.Text.Trim.Length = 0 Then
            MessageBox.Show("Cara bayar harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtCB.Focus()
            Exit Sub
        End If

        ' The account must be picked from the list. Text typed into the combo without selecting an
        ' item still counts as empty.
        If CmbKA.SelectedIndex = -1 Then
            MessageBox.Show("Account harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbKA.Focus()
            Exit Sub
        End If

        If TxtCharge.Text.Trim.Length = 0 Then
            MessageBox.Show("Charge harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtCharge.Focus()
            Exit Sub
        End If

        If CmbGroup.SelectedIndex = -1 Then
            MessageBox.Show("Group harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbGroup.Focus()
            Exit Sub
        End If

        OpenConn()
        ' The account code is the part before "|". For example, "1101 | Kas" gives "1101" once
        ' trimmed.
        xSplit = CmbKA.Text.Split("|")
        ' Only on insert are the payment-method name and account code upper-cased. The update
        ' matches the record by the text exactly as typed.
        If BtnSimpan.Text = "&Simpan" Then
            SQL = "Insert Into cara_bayar(Kode_Perusahaan,cara_bayar,kode_account,charge,kode_group) "
            SQL &= "Values('" & KodePerusahaan & "','" & TxtCB.Text.ToUpper.Replace("'", "''") & "','" & xSplit(0).Trim.ToUpper.Replace("'", "''") & "','"
            ' The charge goes through ChangeCommaToDot and is written as a quoted string literal.
            SQL &= ChangeCommaToDot(TxtCharge.Text).Replace("'", "''") & "','" & CmbGroup.Text.Replace("'", "''") & "')"
        Else
            SQL = "Update cara_bayar Set kode_account = '" & xSplit(0).Trim.ToUpper.Replace("'", "''") & "',charge = '" & ChangeCommaToDot(TxtCharge.Text).Replace("'", "''") & "', "
            SQL &= "kode_group = '" & CmbGroup.Text.Replace("'", "''") & "' "
            SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and cara_bayar = '" & TxtCB.Text.Replace("'", "''") & "'"
        End If
        Execute(SQL, False)
        CloseConn()
        Kosong()
        TxtCB.Focus()
    End Sub

    ''' <summary>
    ''' Returns True, and tells the user why, when the given table still has a row for this company
    ''' with the given payment method. The caller must have opened the connection already. TableName
    ''' is concatenated into the query unescaped, so callers pass fixed table names.
    ''' </summary>
    Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        Dim DR As SqlDataReader
        SQL = "Select top 1 * from " & TableName & " "
        SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and cara_bayar = '" & Fields.Replace("'", "''") & "'"
        DR = Open(SQL, False)
        Using DR
            If DR.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & Chr(13) & "karena masih dipakai di : " & TableName, _
                 Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            Else : Return False
            End If
        End Using
    End Function

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim IsiPesan As String
        ' The Yes/No answer is stored in a String and then compared with vbYes.
        IsiPesan = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If IsiPesan = vbYes Then
            OpenConn()
            ' Deletion is blocked if either settlement-payment table still uses the method. These
            ' early exits close the connection and skip the Kosong reset, so the form keeps its
            ' current contents.
            If Ketemu("Pelunasan_Penjualan_Bayar", TxtCB.Text) = True Then CloseConn() : Exit Sub
            If Ketemu("Pelunasan_Pembelian_Bayar", TxtCB.Text) = True Then CloseConn() : Exit Sub
            Execute("Delete From cara_bayar where Kode_Perusahaan = '" & KodePerusahaan & "' and cara_bayar = '" & TxtCB.Text.Replace("'", "''") & "'", False)
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' This reset runs after a completed delete and also after the user cancels.
        Kosong()
        TxtCB.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then TxtValue.Focus()

    End Sub

    ''' <summary>
    ''' Does a contains-match on the column chosen in CmbKolom. For example, Charge with value "2"
    ''' matches any row whose charge text contains "2". Nothing happens unless both the column and
    ''' the value are filled. Results replace the list but keep the same layout as Kosong.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbKolom.Text.Trim.Length = 0 Then Exit Sub
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub

        OpenConn()

        LvCB.Items.Clear()
        SQL = "Select cara_bayar.*,accounts.keterangan "
        SQL &= "From cara_bayar inner join accounts on cara_bayar.kode_perusahaan = accounts.kode_perusahaan and "
        SQL &= "cara_bayar.kode_account = accounts.kode_account "
        SQL &= "where cara_bayar.kode_perusahaan = '" & KodePerusahaan & "' and cara_bayar." & CmbKolom.Text & " like '%" & _
                TxtValue.Text.Replace("'", "''") & "%' " & _
                        "order by cara_bayar.cara_bayar"
        Using RT As SqlDataReader = Open(SQL, False)
            Do While RT.Read
                With LvCB.Items.Add(RT("cara_bayar"))
                    .SubItems.Add(RT("kode_account") & " | " & RT("keterangan"))
                    .SubItems.Add(Format(RT("charge"), "N2"))
                    .SubItems.Add(RT("kode_group"))
                End With
            Loop
        End Using

        CloseConn()
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        ' Enter in the search value runs the search directly, passing the textbox as sender.
        If e.KeyChar = Chr(13) Then BtnCari_Click(TxtValue, e)
    End Sub

    ''' <summary>
    ''' Loads the focused list row into the editor. It copies the row's key into TxtCB and reuses
    ''' the Leave lookup to fill the other fields and set the buttons.
    ''' </summary>
    Private Sub LvCB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvCB.DoubleClick
        If LvCB.Items.Count = 0 Then Exit Sub
        TxtCB.Text = LvCB.FocusedItem.Text
        TxtCB_Leave(LvCB, e)
    End Sub

    Private Sub CmbKA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKA.KeyPress
        If e.KeyChar = Chr(13) Then TxtCharge.Focus()
    End Sub

    Private Sub TxtCharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCharge.KeyPress
        ' Focus moves first. The Enter key itself then fails the filter below and is swallowed.
        If e.KeyChar = Chr(13) Then CmbGroup.Focus()
        ' Only digits, the dot and backspace get through. Every other key, a comma included, is
        ' swallowed.
        If Not ((e.KeyChar >= "0" And e.KeyChar <= "9") Or e.KeyChar = Chr(8) Or e.KeyChar = ".") Then e.KeyChar = Chr(0)
    End Sub

    Private Sub CmbGroup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGroup.KeyPress
        ' Enter on the group ends the chain on the Save button.
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()
    End Sub
End Class
