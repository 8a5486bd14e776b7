' Lets the user choose which accounts belong to each of seven report sections for the current
' company, where each section is its own table (LR_Penjualan, LR_Pembelian, LR_HPP, LR_Biaya,
' LR_Pendapatan, LR_Biaya_Lain, LR_Pajak). Each section has a ListView showing its saved codes
' with account descriptions and a combo box of codes to add. Kosong loads everything: it calls
' IsiCombo for the combos, then fills the project combo and all seven ListViews. Adding a code
' inserts a row and double-clicking a row deletes it after confirmation. Both actions re-read that
' section's table and then call IsiCombo again, so the combos reflect the database.
Imports System.Data.SqlClient

Partial Public Class Laba_Rugi
    Inherits System.Windows.Forms.Form

    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader

    ''' <summary>
    ''' Kosong refills this list with one "code - description" string per account of the company,
    ''' clearing it first so a refresh does not append duplicates.
    ''' </summary>
    Dim NewArrayList As New ArrayList
    Dim Pisah() As String
    Dim Proyek As String
    Dim xLR1 As String
    Dim xLR2 As String
    Dim xLR3 As String
    Dim KodeAwal As String
    Dim Code As String
    Dim Desc As String
    Dim Saldo, SaldoAkhir As Double
    Dim Penj_Bersih, Pembelian, HPP, LRKotor, LRUsaha, Pend_Lain, Biaya_Lain, Pajak, LR As Double

    ''' <summary>
    ''' Runs each time the form becomes active, not only on first load, so the project combo regains
    ''' focus whenever the user returns to the form.
    ''' </summary>
    Private Sub Laba_Rugi_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        CmbProyek.Focus()
    End Sub

    ''' <summary>
    ''' Both date pickers start at today's date without a time part, and neither radio button is
    ''' selected, so the user must choose one before anything depends on them.
    ''' </summary>
    Private Sub Laba_Rugi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        RBRekap.Checked = False
        RBDetail.Checked = False
        Kosong()
        CmbProyek.Focus()
    End Sub
    ''' <summary>
    ''' Rebuilds the whole form from the database. It is called on load and by the refresh button,
    ''' so every list and combo is cleared before it is refilled.
    ''' </summary>
    Private Sub Kosong()
        LvPenjualan.Columns(0).Width = 120
        LvPenjualan.Columns(1).Width = 300
        LvPembelian.Columns(0).Width = 120
        LvPembelian.Columns(1).Width = 300
        LvHPP.Columns(0).Width = 120
        LvHPP.Columns(1).Width = 300
        LvBiaya.Columns(0).Width = 120
        LvBiaya.Columns(1).Width = 300
        LvPendapatan.Columns(0).Width = 120
        LvPendapatan.Columns(1).Width = 300
        LvBiayaLain.Columns(0).Width = 120
        LvBiayaLain.Columns(1).Width = 300
        LvBiayaPajak.Columns(0).Width = 120
        LvBiayaPajak.Columns(1).Width = 300

        ' IsiCombo opens and closes its own connection, so it runs before this method opens the
        ' connection used by the queries below.
        IsiCombo()
        OpenConn()
        CmbProyek.Items.Clear()
        ' The combined entry is added before the project codes, so it is always at index 0 and
        ' becomes the default selection below.
        CmbProyek.Items.Add("Gabungan Proyek")
        Using MyDrProy As SqlClient.SqlDataReader = Open("select kode_proyek from proyek where kode_perusahaan = '" & KodePerusahaan & "' order by kode_proyek", False)
            While MyDrProy.Read
                CmbProyek.Items.Add(MyDrProy.Item("kode_Proyek"))
            End While
        End Using
        ' Selecting index 0 works even when the company has no projects, because the combined
        ' entry is always present.
        CmbProyek.SelectedIndex = 0

        ' The list is cleared first so that repeated calls to Kosong do not accumulate entries.
        NewArrayList.Clear()
        Using MyDr As SqlClient.SqlDataReader = Open("Select Kode_Account,Keterangan from accounts where kode_perusahaan = '" & KodePerusahaan & "'", False)
            While MyDr.Read
                NewArrayList.Add(MyDr.Item("kode_account") & " - " & MyDr.Item("keterangan"))
            End While
        End Using

        LvPenjualan.Items.Clear()
        LvPembelian.Items.Clear()
        LvHPP.Items.Clear()
        LvBiaya.Items.Clear()
        LvPendapatan.Items.Clear()
        LvBiayaLain.Items.Clear()
        LvBiayaPajak.Items.Clear()

        Dim MyList As ListViewItem

        ' Each section is read through a join with accounts, so a saved code with no matching
        ' account row for the company is not listed. Rows come sorted by code. Each Using block
        ' disposes its reader before the next query starts, so only one reader is open at a time.
        Using MyDr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Penjualan as a inner join accounts as b on " & _
                                                     "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & _
                                                     "' order by a.kode_account", False)
            While MyDr.Read
                MyList = LvPenjualan.Items.Add(MyDr.Item("kode_account"))
                MyList.SubItems.Add(MyDr.Item("keterangan"))
            End While
        End Using

        Using MyDr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Pembelian as a inner join accounts as b on " & _
                                           "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & _
                                           "' order by a.kode_account", False)
            While MyDr.Read
                MyList = LvPembelian.Items.Add(MyDr.Item("kode_account"))
                MyList.SubItems.Add(MyDr.Item("keterangan"))
            End While
        End Using

        Using MyDr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_HPP as a inner join accounts as b on " & _
                                             "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & _
                                             "' order by a.kode_account", False)
            While MyDr.Read
                MyList = LvHPP.Items.Add(MyDr.Item("kode_account"))
                MyList.SubItems.Add(MyDr.Item("keterangan"))
            End While
        End Using

        Using MyDr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Biaya as a inner join accounts as b on " & _
                                             "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & _
                                             "' order by a.kode_account", False)
            While MyDr.Read
                MyList = LvBiaya.Items.Add(MyDr.Item("kode_account"))
                MyList.SubItems.Add(MyDr.Item("keterangan"))
            End While
        End Using

        Using MyDr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Pendapatan as a inner join accounts as b on " & _
                                             "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & _
                                             "' order by a.kode_account", False)
            While MyDr.Read
                MyList = LvPendapatan.Items.Add(MyDr.Item("kode_account"))
                MyList.SubItems.Add(MyDr.Item("keterangan"))
            End While
        End Using

        Using MyDr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Biaya_Lain as a inner join accounts as b on " & _
                                            "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & _
                                            "' order by a.kode_account", False)
            While MyDr.Read
                MyList = LvBiayaLain.Items.Add(MyDr.Item("kode_account"))
                MyList.SubItems.Add(MyDr.Item("keterangan"))
            End While
        End Using

        Using MyDr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Pajak as a inner join accounts as b on " & _
                                           "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & _
                                           "' order by a.kode_account", False)
            While MyDr.Read
                MyList = LvBiayaPajak.Items.Add(MyDr.Item("kode_account"))
                MyList.SubItems.Add(MyDr.Item("keterangan"))
            End While
        End Using

        ' One CloseConn balances the OpenConn above, which covers all eight queries.
        CloseConn()
        TabControl1.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Fills all seven section combos with the same rows from vw_sisa_account, clearing each one
    ''' first so that refills after an insert or delete replace the items rather than add to them.
    ''' </summary>
    Public Sub IsiCombo()
        CmbPenjualan.Items.Clear()
        CmbPembelian.Items.Clear()
        CmbHPP.Items.Clear()
        CmbBiaya.Items.Clear()
        CmbPendapatan.Items.Clear()
        CmbBiayaLain.Items.Clear()
        CmbBiayaPajak.Items.Clear()
        OpenConn()
        SQL = "select * from vw_sisa_account where kode_perusahaan = '" & KodePerusahaan & "'"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            While DR.Read
                ' The " | " separator matters: the add handlers split the combo text on "|" and
                ' trim the first part to recover the code. For example, "4100 | Sales" gives
                ' "4100".
                CmbPenjualan.Items.Add(DR.Item("kode_account") & " | " & DR.Item("keterangan"))
                CmbPembelian.Items.Add(DR.Item("kode_account") & " | " & DR.Item("keterangan"))
                CmbHPP.Items.Add(DR.Item("kode_account") & " | " & DR.Item("keterangan"))
                CmbBiaya.Items.Add(DR.Item("kode_account") & " | " & DR.Item("keterangan"))
                CmbPendapatan.Items.Add(DR.Item("kode_account") & " | " & DR.Item("keterangan"))
                CmbBiayaLain.Items.Add(DR.Item("kode_account") & " | " & DR.Item("keterangan"))
                CmbBiayaPajak.Items.Add(DR.Item("kode_account") & " | " & DR.Item("keterangan"))
            End While
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Prepares a string for use inside a single-quoted SQL literal. Nothing becomes an empty
    ''' string, and each apostrophe is doubled, so "A'B" becomes "A''B". It is applied to the values
    ''' in the insert and delete statements.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        If value Is Nothing Then
            Return String.Empty
        End If
        Return value.Replace("'", "''")
    End Function

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reloads everything through Kosong. It then moves to the first tab and focuses the first
    ''' section's combo, ready for the next entry.
    ''' </summary>
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong()
        TabControl1.SelectedIndex = 0
        CmbPenjualan.Focus()
    End Sub

    ''' <summary>
    ''' Adds the selected account to the first section. With no selection the user is warned and
    ''' nothing is written.
    ''' </summary>
    Private Sub BtnPenjualan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPenjualan.Click
        If CmbPenjualan.SelectedIndex = -1 Then
            MessageBox.Show("Kode account harus diisi terlebih dahulu . . ! !", "Perhatian")
            CmbPenjualan.Focus()
            Exit Sub
        End If

        Dim ar As String
        ar = CmbPenjualan.Text
        Dim str As String()
        Dim y As Integer
        ' Element 0 of the split is the code part of "code | description". Any whitespace around
        ' it is removed with Trim before the code is compared or inserted.
        str = ar.Split("|")

        ' Rejects a code already in the list by comparing trimmed text against every ListView
        ' item. On a match the user is warned, the selection is cleared, and no insert is made.
        For y = 0 To LvPenjualan.Items.Count - 1
            If str(0).Trim = Trim(LvPenjualan.Items(y).Text) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbPenjualan.SelectedIndex = -1
                CmbPenjualan.Focus()
                Exit Sub
            End If
        Next

        OpenConn()
        ' The row stores only the company and the account code. The description shown in the list
        ' comes from the join with accounts when the list is re-read.
        Execute("Insert Into LR_Penjualan (kode_perusahaan,kode_account) values('" & SqlLiteral(KodePerusahaan) & "','" & SqlLiteral(str(0).Trim) & "')", False)

        ' The list is rebuilt from the table rather than by adding one item, so it stays sorted by
        ' code and shows only rows the join returns.
        LvPenjualan.Items.Clear()
        Dim MyList As ListViewItem
        Using MyDr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Penjualan as a inner join accounts as b on " & _
                                                     "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & _
                                                     "' order by a.kode_account", False)
            While MyDr.Read
                MyList = LvPenjualan.Items.Add(MyDr.Item("kode_account"))
                MyList.SubItems.Add(MyDr.Item("keterangan"))
            End While
        End Using
        CloseConn()
        ' Runs after CloseConn because IsiCombo opens its own connection. Refilling the combos
        ' lets the view reflect the row just inserted.
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Deletes the focused row of the first section after a Yes/No prompt. An empty list exits
    ''' before any connection is opened.
    ''' </summary>
    Private Sub LvPenjualan_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvPenjualan.DoubleClick
        If LvPenjualan.Items.Count = 0 Then
            Exit Sub
        End If
        OpenConn()
        Dim Mymsg As String

        ' The prompt shows the focused item's code and its description subitem. The same focused
        ' item supplies the code to delete below.
        Mymsg = MessageBox.Show("Hapus " & LvPenjualan.FocusedItem.Text & " | " & LvPenjualan.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' The delete runs only when the answer equals vbYes. On No, the code below still clears
        ' the combo selection and re-reads the list, but no row is removed.
        If Mymsg = vbYes Then
            ' The delete matches both company and code, so the same code saved for another company
            ' is not affected.
            Execute("Delete from LR_Penjualan Where kode_perusahaan = '" & SqlLiteral(KodePerusahaan) & "' and kode_account = '" & SqlLiteral(LvPenjualan.FocusedItem.Text) & "'", False)
        End If
        CmbPenjualan.SelectedIndex = -1

        ' The list is reloaded from the table whether or not a row was deleted, so it always shows
        ' the stored state.
        LvPenjualan.Items.Clear()
        Dim MyList As ListViewItem
        Using MyDr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Penjualan as a inner join accounts as b on " & _
                                                     "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & _
                                                     "' order by a.kode_account", False)
            While MyDr.Read
                MyList = LvPenjualan.Items.Add(MyDr.Item("kode_account"))
                MyList.SubItems.Add(MyDr.Item("keterangan"))
            End While
        End Using
        CloseConn()
        ' Refilled after the connection is closed, like the add handler, so the combos reflect any
        ' deletion.
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Same flow as the first section's add handler, applied to the LR_Pembelian table, its
    ''' ListView and its combo: check for a selection, extract the code from before "|", reject
    ''' duplicates, insert, reload and refill the combos.
    ''' </summary>
    Private Sub BtnPembelian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPembelian.Click
        If CmbPembelian.SelectedIndex = -1 Then
            MessageBox.Show("Kode account harus diisi terlebih dahulu . . ! !", "Perhatian")
            CmbPembelian.Focus()
            Exit Sub
        End If

        Dim ar As String
        ar = CmbPembelian.Text
        Dim str As String()
        Dim y As Integer
        str = ar.Split("|")

        ' The duplicate check compares only codes that are already shown in this section's
        ' ListView, not codes saved in other sections.
        For y = 0 To LvPembelian.Items.Count - 1
            If str(0).Trim = Trim(LvPembelian.Items(y).Text) Then
                MessageBox.Show("Kode account sudah anda masukkan . . ", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbPembelian.SelectedIndex = -1
                CmbPembelian.Focus()
                Exit Sub
            End If
        Next

        OpenConn()
        ' The company and the trimmed code both go through SqlLiteral, so an apostrophe in either
        ' is doubled inside the quoted values.
        Execute("Insert Into LR_Pembelian (kode_perusahaan,kode_account) values('" & SqlLiteral(KodePerusahaan) & "','" & SqlLiteral(str(0).Trim) & "')", False)

        LvPembelian.Items.Clear()
        Dim MyList As ListViewItem
        Using MyDr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Pembelian as a inner join accounts as b on " & _
                                                     "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & _
                                                     "' order by a.kode_account", False)
            While MyDr.Read
                MyList = LvPembelian.Items.Add(MyDr.Item("kode_account"))
                MyList.SubItems.Add(MyDr.Item("keterangan"))
            End While
        End Using
        CloseConn()
        IsiCombo()
    End Sub

    ''' <summary>
    ''' Mirrors the first section's double-click delete for LR_Pembelian. An empty list exits at
    ''' once, and the focused item supplies both the prompt text and the code to delete.
    ''' </summary>
    Private Sub LvPembelian_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvPembelian.DoubleClick
        If LvPembelian.Items.Count = 0 Then
            Exit Sub
        End If
        OpenConn()
        Dim Mymsg As String

        Mymsg = MessageBox.Show("Hapus " & LvPembelian.FocusedItem.Text & " | " & LvPembelian.FocusedItem.SubItems(1).Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Only a Yes answer deletes. Clearing the combo selection and reloading the list happen in
        ' either case.
        If Mymsg = vbYes Then
            Execute("Delete from LR_Pembelian Where kode_perusahaan = '" & SqlLiteral(KodePerusahaan) & "' and kode_account = '" & SqlLiteral(LvPembelian.FocusedItem.Text) & "'", False)
        End If
        CmbPembelian.SelectedIndex = -1

        LvPembelian.Items.Clear()
        Dim MyList As ListViewItem
        Using MyDr As SqlClient.SqlDataReader = Open("Select a.kode_account,b.keterangan from LR_Pembelian as a inner join accounts as b on " & _
                                                     "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account where a.kode_perusahaan = '" & KodePerusahaan & _
                                                     "' order by a.kode_account", False)
            While MyDr.Read
                MyList = LvPembelian.Items.Add(MyDr.Item("kode_account"))
                MyList.SubItems.Add(MyDr.Item("keterangan"))
            End While
        End Using
        CloseConn()
        ' The combos are refilled after the connection closes, the same order used by every other
        ' handler that changes a section.
        IsiCombo()
    End Sub

End Class
