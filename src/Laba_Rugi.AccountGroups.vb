' Lets the user keep five account lists for the Laba_Rugi form, each in its own table (LR_HPP,
' LR_Biaya, LR_Pendapatan, LR_Biaya_Lain, LR_Pajak) and keyed by KodePerusahaan plus kode_account.
' Each list has a combo box to pick an account and a ListView that shows the saved rows. A button
' click inserts the picked code, and a double-click on a list deletes the focused row after a
' Yes/No prompt. Both paths run in the same order: OpenConn, change the table, clear the ListView,
' re-read the rows joined with accounts to get keterangan, CloseConn, then IsiCombo.
Imports System.Data.sqlClient

Partial Public Class Laba_Rugi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each combo box pairs with the ListView of the same suffix, such as CmbHPP with LvHPP.
    ''' WithEvents lets the Handles clauses below attach the DoubleClick handlers to the lists.
    ''' </summary>
    Friend WithEvents CmbHPP As System.Windows.Forms.ComboBox
    Friend WithEvents LvBiaya As System.Windows.Forms.ListView
    Friend WithEvents CmbBiaya As System.Windows.Forms.ComboBox
    Friend WithEvents LvPendapatan As System.Windows.Forms.ListView
    Friend WithEvents CmbPendapatan As System.Windows.Forms.ComboBox
    Friend WithEvents LvBiayaLain As System.Windows.Forms.ListView
    Friend WithEvents LvBiayaPajak As System.Windows.Forms.ListView
    Friend WithEvents CmbBiayaPajak As System.Windows.Forms.ComboBox
    Friend WithEvents CmbBiayaLain As System.Windows.Forms.ComboBox
    Friend WithEvents LvHPP As System.Windows.Forms.ListView

    ''' <summary>
    ''' Adds the code picked in CmbHPP to LR_HPP for the current company, then rebuilds LvHPP from
    ''' the database. Nothing is written when no item is selected or when the code is already in the
    ''' list.
    ''' </summary>
    Private Sub BtnHPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHPP.Click
        If CmbHPP.SelectedIndex = -1 Then
            MessageBox.Show("Kode account harus diisi terlebih dahulu . . ! !", "Perhatian")
            CmbHPP.Focus()
            Exit Sub
        End If

        ' The combo text is split on "|" and its first part is taken as the code, so "4100 |
        ' Sales" gives ss(0).Trim = "4100". If the text has no "|", ss(0) is the whole text.
        Dim ss() As String = CmbHPP.Text.Split("|")

        ' The duplicate check looks at the ListView items, not the table, so it depends on the
        ' list matching LR_HPP. On a match the selection is cleared and the handler exits without
        ' touching the database.
        For a As Integer = 0 To LvHPP.Items.Count - 1
            If ss(0).Trim = Trim(LvHPP.Items(a).Text) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbHPP.SelectedIndex = -1
                CmbHPP.Focus()
                Exit Sub
            End If
        Next

        OpenConn()
        ' Single quotes are doubled before they go into the literals, so a value such as A'B
        ' becomes 'A''B' in the statement.
        Execute("Insert Into LR_HPP (kode_perusahaan,kode_account) values('" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(ss(0).Trim, "'", "''") & "')", False)
        ' The list must be cleared first because the reader appends rows one at a time. Without
        ' the clear, each reload would repeat every entry.
        LvHPP.Items.Clear()
        ' The inner join leaves out any LR_HPP row whose code has no accounts row for the same
        ' company, so such a code never shows in the list. Ordering by kode_account keeps the list
        ' sorted by code.
        Using dr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_HPP as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
            Do While dr.Read
                ' The item text holds the code and SubItems(1) holds keterangan. The delete prompt
                ' reads SubItems(1), and the duplicate check compares against the item text.
                With CType(LvHPP.Items.Add(dr.Item("kode_account")), ListViewItem)
                    .SubItems.Add(dr.Item("keterangan"))
                End With
            Loop
        End Using
        CloseConn()
        ' IsiCombo is called only after the connection is closed, once per completed insert.
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Deletes the focused LvHPP row after a Yes/No prompt. The combo selection is cleared and the
    ''' list is rebuilt whichever answer the user gives.
    ''' </summary>
    Private Sub LvHPP_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvHPP.DoubleClick
        ' Returns early on an empty list, because the code below reads FocusedItem.
        If LvHPP.Items.Count = 0 Then Exit Sub

        Dim ss As String

        ' The connection is opened before the prompt and stays open while the user decides. It is
        ' closed only after the reload.
        OpenConn()
        ss = MessageBox.Show("Hapus " & LvHPP.FocusedItem.Text & " | " & LvHPP.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ss = DialogResult.Yes Then
            ' The delete matches both kode_perusahaan and kode_account, so the same code saved for
            ' another company is left alone.
            Execute("Delete from LR_HPP Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_account = '" & Replace(LvHPP.FocusedItem.Text, "'", "''") & "'", False)
        End If
        CmbHPP.SelectedIndex = -1
        LvHPP.Items.Clear()
        Using dr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_HPP as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
            Do While dr.Read
                With CType(LvHPP.Items.Add(dr.Item("kode_account")), ListViewItem)
                    .SubItems.Add(dr.Item("keterangan"))
                End With
            Loop
        End Using
        CloseConn()
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Same flow as BtnHPP_Click, working on LR_Biaya with the CmbBiaya and LvBiaya pair.
    ''' </summary>
    Private Sub BtnBiaya_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBiaya.Click
        If CmbBiaya.SelectedIndex = -1 Then
            MessageBox.Show("Kode account harus diisi terlebih dahulu . . ! !", "Perhatian")
            CmbBiaya.Focus()
            Exit Sub
        End If

        Dim ss() As String = CmbBiaya.Text.Split("|")

        For a As Integer = 0 To LvBiaya.Items.Count - 1
            ' Both sides are trimmed before comparing, so " 5100" and "5100 " count as the same
            ' code.
            If ss(0).Trim = Trim(LvBiaya.Items(a).Text) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbBiaya.SelectedIndex = -1
                CmbBiaya.Focus()
                Exit Sub
            End If
        Next

        OpenConn()
        ' This insert runs only after the empty-selection and duplicate checks above have passed.
        Execute("Insert Into LR_Biaya (kode_perusahaan,kode_account) values('" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(ss(0).Trim, "'", "''") & "')", False)
        LvBiaya.Items.Clear()
        Using dr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Biaya as a inner join Accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.Kode_Account where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
            Do While dr.Read
                With CType(LvBiaya.Items.Add(dr.Item("kode_account")), ListViewItem)
                    .SubItems.Add(dr.Item("keterangan"))
                End With
            Loop
        End Using
        CloseConn()
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Same flow as LvHPP_DoubleClick, working on LR_Biaya. The list is rebuilt even when the
    ''' answer is No.
    ''' </summary>
    Private Sub LvBiaya_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvBiaya.DoubleClick
        If LvBiaya.Items.Count = 0 Then Exit Sub

        Dim ss As String

        OpenConn()
        ss = MessageBox.Show("Hapus " & LvBiaya.FocusedItem.Text & " | " & LvBiaya.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ss = DialogResult.Yes Then
            Execute("Delete from LR_Biaya Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_account = '" & Replace(LvBiaya.FocusedItem.Text, "'", "''") & "'", False)
        End If
        CmbBiaya.SelectedIndex = -1
        LvBiaya.Items.Clear()
        Using dr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Biaya as a inner join Accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.Kode_Account where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
            Do While dr.Read
                With CType(LvBiaya.Items.Add(dr.Item("kode_account")), ListViewItem)
                    .SubItems.Add(dr.Item("keterangan"))
                End With
            Loop
        End Using
        CloseConn()
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Same flow as BtnHPP_Click, working on LR_Pendapatan with CmbPendapatan and LvPendapatan.
    ''' </summary>
    Private Sub BtnPendapatan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPendapatan.Click
        If CmbPendapatan.SelectedIndex = -1 Then
            MessageBox.Show("Kode account harus diisi terlebih dahulu . . ! !", "Perhatian")
            CmbPendapatan.Focus()
            Exit Sub
        End If

        Dim ss() As String = CmbPendapatan.Text.Split("|")

        For a As Integer = 0 To LvPendapatan.Items.Count - 1
            If ss(0).Trim = Trim(LvPendapatan.Items(a).Text) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbPendapatan.SelectedIndex = -1
                CmbPendapatan.Focus()
                Exit Sub
            End If
        Next

        OpenConn()
        ' The inserted row holds only the company and account code. The description is fetched
        ' later through the join with Accounts.
        Execute("Insert Into LR_Pendapatan (kode_perusahaan,kode_account) values('" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(ss(0).Trim, "'", "''") & "')", False)
        LvPendapatan.Items.Clear()
        Using dr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Pendapatan as a inner join Accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.Kode_Account where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
            Do While dr.Read
                With CType(LvPendapatan.Items.Add(dr.Item("kode_account")), ListViewItem)
                    .SubItems.Add(dr.Item("keterangan"))
                End With
            Loop
        End Using
        CloseConn()
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Deletes the focused LvPendapatan row from LR_Pendapatan after confirmation, then clears the
    ''' combo and rebuilds the list.
    ''' </summary>
    Private Sub LvPendapatan_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvPendapatan.DoubleClick
        If LvPendapatan.Items.Count = 0 Then Exit Sub

        Dim ss As String

        OpenConn()
        ' This prompt separates code and description with " - " instead of " | ". It only changes
        ' what the user sees.
        ss = MessageBox.Show("Hapus " & LvPendapatan.FocusedItem.Text & " - " & LvPendapatan.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ss = DialogResult.Yes Then
            Execute("Delete from LR_Pendapatan Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_account = '" & Replace(LvPendapatan.FocusedItem.Text, "'", "''") & "'", False)
        End If
        CmbPendapatan.SelectedIndex = -1
        LvPendapatan.Items.Clear()
        Using dr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Pendapatan as a inner join Accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.Kode_Account where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
            Do While dr.Read
                With CType(LvPendapatan.Items.Add(dr.Item("kode_account")), ListViewItem)
                    .SubItems.Add(dr.Item("keterangan"))
                End With
            Loop
        End Using
        CloseConn()
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Same flow as BtnHPP_Click, working on LR_Biaya_Lain with CmbBiayaLain and LvBiayaLain.
    ''' </summary>
    Private Sub BtnBiayaLain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBiayaLain.Click
        If CmbBiayaLain.SelectedIndex = -1 Then
            MessageBox.Show("Kode account harus diisi terlebih dahulu . . ! !", "Perhatian")
            CmbBiayaLain.Focus()
            Exit Sub
        End If

        Dim ss() As String = CmbBiayaLain.Text.Split("|")

        For a As Integer = 0 To LvBiayaLain.Items.Count - 1
            If ss(0).Trim = Trim(LvBiayaLain.Items(a).Text) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbBiayaLain.SelectedIndex = -1
                CmbBiayaLain.Focus()
                Exit Sub
            End If
        Next

        OpenConn()
        ' The company code comes from KodePerusahaan, so every LR_Biaya_Lain row belongs to the
        ' company that was current when it was added.
        Execute("Insert Into LR_Biaya_Lain (kode_perusahaan,kode_account) values('" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(ss(0).Trim, "'", "''") & "')", False)
        LvBiayaLain.Items.Clear()
        Using dr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Biaya_Lain as a inner join Accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.Kode_Account where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
            Do While dr.Read
                With CType(LvBiayaLain.Items.Add(dr.Item("kode_account")), ListViewItem)
                    .SubItems.Add(dr.Item("keterangan"))
                End With
            Loop
        End Using
        CloseConn()
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Deletes the focused LvBiayaLain row from LR_Biaya_Lain after confirmation, then clears the
    ''' combo and rebuilds the list.
    ''' </summary>
    Private Sub LvBiayaLain_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvBiayaLain.DoubleClick
        If LvBiayaLain.Items.Count = 0 Then Exit Sub

        Dim ss As String

        OpenConn()
        ss = MessageBox.Show("Hapus " & LvBiayaLain.FocusedItem.Text & " | " & LvBiayaLain.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ss = DialogResult.Yes Then
            Execute("Delete from LR_Biaya_Lain Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_account = '" & Replace(LvBiayaLain.FocusedItem.Text, "'", "''") & "'", False)
        End If
        CmbBiayaLain.SelectedIndex = -1
        LvBiayaLain.Items.Clear()
        ' The query text is stored in SQL before Open, replacing whatever SQL held before. The
        ' rows read are the same as in the inline query in BtnBiayaLain_Click.
        SQL = "Select a.kode_account,b.keterangan from LR_Biaya_Lain as a inner join Accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.Kode_Account where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account"
        Using dr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While dr.Read
                With CType(LvBiayaLain.Items.Add(dr.Item("kode_account")), ListViewItem)
                    .SubItems.Add(dr.Item("keterangan"))
                End With
            Loop
        End Using
        CloseConn()
        ' IsiCombo runs even when the delete was declined, right after the rebuilt list.
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Same flow as BtnHPP_Click for the BiayaPajak controls. The table these controls use is
    ''' LR_Pajak, not a table named after the controls.
    ''' </summary>
    Private Sub BtnBiayaPajak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBiayaPajak.Click
        If CmbBiayaPajak.SelectedIndex = -1 Then
            MessageBox.Show("Kode account harus diisi terlebih dahulu . . ! !", "Perhatian")
            CmbBiayaPajak.Focus()
            Exit Sub
        End If

        Dim ss() As String = CmbBiayaPajak.Text.Split("|")

        For a As Integer = 0 To LvBiayaPajak.Items.Count - 1
            If ss(0).Trim = Trim(LvBiayaPajak.Items(a).Text) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbBiayaPajak.SelectedIndex = -1
                CmbBiayaPajak.Focus()
                Exit Sub
            End If
        Next

        OpenConn()
        ' The code written here is ss(0).Trim, the same value the duplicate check above compared
        ' against.
        Execute("Insert Into LR_Pajak (kode_perusahaan,kode_account) values('" & Replace(KodePerusahaan, "'", "''") & "','" & Replace(ss(0).Trim, "'", "''") & "')", False)
        LvBiayaPajak.Items.Clear()
        Using dr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Pajak as a inner join Accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.Kode_Account where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account", False)
            Do While dr.Read
                With CType(LvBiayaPajak.Items.Add(dr.Item("kode_account")), ListViewItem)
                    .SubItems.Add(dr.Item("keterangan"))
                End With
            Loop
        End Using
        CloseConn()
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Deletes the focused LvBiayaPajak row from LR_Pajak after confirmation. As in the other
    ''' handlers, the combo is cleared and the list rebuilt whichever answer is given.
    ''' </summary>
    Private Sub LvBiayaPajak_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvBiayaPajak.DoubleClick
        If LvBiayaPajak.Items.Count = 0 Then Exit Sub

        Dim ss As String

        OpenConn()
        ' The prompt uses " - " between code and description, the same as the LvPendapatan prompt.
        ss = MessageBox.Show("Hapus " & LvBiayaPajak.FocusedItem.Text & " - " & LvBiayaPajak.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ss = DialogResult.Yes Then
            Execute("Delete from LR_Pajak Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and kode_account = '" & Replace(LvBiayaPajak.FocusedItem.Text, "'", "''") & "'", False)
        End If
        CmbBiayaPajak.SelectedIndex = -1
        LvBiayaPajak.Items.Clear()
        ' As in LvBiayaLain_DoubleClick, the query is placed in SQL before Open, overwriting its
        ' earlier value. The select returns the same columns as the inline version in
        ' BtnBiayaPajak_Click.
        SQL = "Select a.kode_account,b.keterangan from LR_Pajak as a inner join Accounts as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.Kode_Account where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' order by a.kode_account"
        Using dr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While dr.Read
                With CType(LvBiayaPajak.Items.Add(dr.Item("kode_account")), ListViewItem)
                    .SubItems.Add(dr.Item("keterangan"))
                End With
            Loop
        End Using
        CloseConn()
        ' IsiCombo runs last, after CloseConn, as it does in every other handler here.
        IsiCombo()
    End Sub

End Class
