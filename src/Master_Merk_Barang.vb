' Maintains the brand table merk_barang for the current company, where each row is keyed by
' kode_jenis plus kode_merk and carries a keterangan. Kosong reloads the jenis combo and the brand
' list and puts the form back into insert mode. Leaving the code box or double-clicking a list row
' looks the pair up and switches the save button between insert and update. The save handler picks
' INSERT or UPDATE from that button's caption. Delete first checks a series of dependent tables
' through Ketemu and stops at the first one that still references the pair.
Imports System.Data.SqlClient
Public Class Master_Merk_Barang

    ''' <summary>
    ''' Runs every time the form becomes active, not only on first show, so focus returns to the
    ''' jenis combo after switching windows.
    ''' </summary>
    Private Sub Master_Merk_Barang_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        CmbJenis.Focus()
    End Sub

#Region "Procedure"
    Private Sub Master_Merk_Barang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Column widths are set by index, so the designer must define at least three columns in
        ' the order jenis, merk, keterangan.
        LvMerk.Columns(0).Width = 100
        LvMerk.Columns(1).Width = 120
        LvMerk.Columns(2).Width = 250
        LvMerk.View = View.Details

        Call Kosong()
        CmbJenis.Focus()
    End Sub
    ''' <summary>
    ''' One open connection serves both readers, and CloseConn runs only after both Using blocks
    ''' have released them. Only jenis rows with aktif = 'Y' reach the combo, but every brand of the
    ''' company is listed whatever its jenis status.
    ''' </summary>
    Private Sub Kosong()
        OpenConn()

        CmbJenis.Items.Clear()
        Using dbKatB As SqlClient.SqlDataReader = Open("Select * From jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' and aktif = 'Y' order by kode_jenis", False)
            While dbKatB.Read
                CmbJenis.Items.Add(dbKatB.Item("kode_jenis"))
            End While
        End Using

        LvMerk.Items.Clear()
        Using Mrk As SqlClient.SqlDataReader = Open("Select * From merk_barang where kode_perusahaan = '" & KodePerusahaan & "' order by kode_merk", False)
            While Mrk.Read
                Dim SItem As ListViewItem
                SItem = LvMerk.Items.Add(Mrk.Item("kode_jenis"))
                SItem.SubItems.Add(Mrk.Item("kode_merk"))
                SItem.SubItems.Add(Mrk.Item("Keterangan"))
            End While
        End Using

        CloseConn()
        ' The search column combo holds literal column names, which BtnCari_Click places straight
        ' into its WHERE clause.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_Jenis")
        CmbKolom.Items.Add("Kode_Merk")
        CmbKolom.Items.Add("Keterangan")
        TxtKdMerk.Text = ""
        TxtKet.Text = ""
        TxtValue.Text = ""

        CmbJenis.Focus()
        ' The caption "&Simpan" marks insert mode; BtnSimpan_Click tests this exact text, so
        ' changing it here also means changing that comparison.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value stays inside its SQL literal, e.g. O'NEIL becomes
    ''' O''NEIL.
    ''' </summary>
    Private Function Aman(ByVal Nilai As String) As String
        Return Replace(Nilai, "'", "''")
    End Function

#End Region

#Region "Button"
    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Call Kosong()
        CmbJenis.Focus()
    End Sub
#End Region

#Region "TextBox"
    Private Sub TxtKdMerk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdMerk.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then
            TxtKet.Focus()
        End If
        ' The condition works out to "key is '-' and not backspace", so only the hyphen is
        ' swallowed by turning it into Chr(0). Every other key, backspace included, gets through.
        If Not (Not e.KeyChar = "-" Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub
    ''' <summary>
    ''' Looks up the jenis and code pair. A match loads the keterangan and switches to update mode,
    ''' and a miss clears the keterangan and stays in insert mode. It is also called directly from
    ''' the list double-click.
    ''' </summary>
    Private Sub TxtKdMerk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdMerk.Leave
        If TxtKdMerk.Text.Trim.Length = 0 Then
            Exit Sub
        End If

        OpenConn()
        Using dbRead As SqlClient.SqlDataReader = Open("Select * From merk_barang Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & Aman(CmbJenis.Text) & "' and kode_merk = '" & Aman(TxtKdMerk.Text) & "'", False)
            With dbRead
                If .Read = True Then
                    TxtKdMerk.Text = dbRead.Item("kode_merk")
                    TxtKet.Text = dbRead.Item("keterangan")

                    ' Only UserLevel "1" may update or delete. Other users see the existing record
                    ' with both buttons disabled.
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

                    BtnSimpan.Text = "&Simpan"
                    BtnSimpan.Enabled = True
                    BtnHapus.Enabled = False
                End If
            End With
        End Using
        CloseConn()
    End Sub

#End Region

#Region "Button_2"
    ''' <summary>
    ''' The checks run in field order and each failure focuses the offending control. The insert or
    ''' update is run only once all three fields are filled.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click

        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If
        If TxtKdMerk.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode jenis harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdMerk.Focus()
            Exit Sub
        End If
        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKet.Focus()
            Exit Sub

        End If

        OpenConn()
        ' Insert stores trimmed, upper-cased key values. Update changes only keterangan and finds
        ' the row by the key fields exactly as typed.
        If BtnSimpan.Text = "&Simpan" Then
            Execute("Insert Into merk_barang(Kode_Perusahaan,kode_jenis,kode_merk,keterangan) Values('" & KodePerusahaan & "','" & Aman(CmbJenis.Text.Trim.ToUpper) & "','" & Aman(TxtKdMerk.Text.Trim.ToUpper) & "','" & Aman(TxtKet.Text.ToUpper) & "')", False)
        Else
            Execute("Update merk_barang Set keterangan = '" & Aman(TxtKet.Text.ToUpper) & "' where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & Aman(CmbJenis.Text.Trim) & "' and kode_merk = '" & Aman(TxtKdMerk.Text) & "'", False)
        End If
        CloseConn()

        ' Reloading afterwards refreshes the list and drops back to insert mode.
        Call Kosong()
        CmbJenis.Focus()
    End Sub

    ''' <summary>
    ''' Fields must be "jenis|merk". Only the first two parts after Split are used, and a string
    ''' with no "|" leaves xSplit(1) out of range. It assigns the shared xSplit and SQL variables
    ''' and reports a table name to the user when at least one row there matches.
    ''' </summary>
    Public Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        Dim GetField As String = Fields.Trim
        xSplit = GetField.Split("|")
        SQL = "Select top 1 * from " & TableName & " "
        SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & Aman(xSplit(0).Trim) & "' and kode_merk = '" & Aman(xSplit(1).Trim) & "'"
        ' TOP 1 is enough because only the existence of a referencing row matters.
        Using CariKd As SqlDataReader = Open(SQL, False)
            With CariKd
                If .Read = True Then
                    MessageBox.Show("Penghapusan tidak dapat dilakukan," & ControlChars.Cr & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return True
                Else
                    Return False
                End If
            End With
        End Using
    End Function

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim _Pilihan As String
        _Pilihan = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' MessageBox.Show returns a DialogResult, which is stored in a String here and compared
        ' back against DialogResult.Yes.
        If _Pilihan = DialogResult.Yes Then
            OpenConn()
            ' The tables are checked in a fixed order. The first one still using the pair shows
            ' its own message, and the handler returns at once, so the delete is skipped and the
            ' form keeps its fields.
            If Ketemu("Kategori_Barang", CmbJenis.Text & "|" & TxtKdMerk.Text) Then
                Exit Sub
            End If
            If Ketemu("Barang", CmbJenis.Text & "|" & TxtKdMerk.Text) Then
                Exit Sub
            End If
            If Ketemu("Adjustment_Details", CmbJenis.Text & "|" & TxtKdMerk.Text) Then
                Exit Sub
            End If
            If Ketemu("Penjualan_Details", CmbJenis.Text & "|" & TxtKdMerk.Text) Then
                Exit Sub
            End If
            If Ketemu("Purchase_Details", CmbJenis.Text & "|" & TxtKdMerk.Text) Then
                Exit Sub
            End If
            If Ketemu("Purchase_Order_Details", CmbJenis.Text & "|" & TxtKdMerk.Text) Then
                Exit Sub
            End If
            If Ketemu("Retur_Pembelian_Details", CmbJenis.Text & "|" & TxtKdMerk.Text) Then
                Exit Sub
            End If
            If Ketemu("Retur_Pembelian_Kembali_Details", CmbJenis.Text & "|" & TxtKdMerk.Text) Then
                Exit Sub
            End If
            If Ketemu("Retur_Penjualan_Details", CmbJenis.Text & "|" & TxtKdMerk.Text) Then
                Exit Sub
            End If
            If Ketemu("Saldo_Stock", CmbJenis.Text & "|" & TxtKdMerk.Text) Then
                Exit Sub
            End If
            If Ketemu("Transfer_Stock_Details", CmbJenis.Text & "|" & TxtKdMerk.Text) Then
                Exit Sub
            End If

            ' This delete is reached only when none of the eleven tables returned a row.
            Execute("Delete From merk_barang where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_jenis = '" & Aman(CmbJenis.Text) & "' and kode_merk = '" & Aman(TxtKdMerk.Text) & "'", False)
            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' Runs after both a completed delete and a cancelled one, so the form is cleared either
        ' way.
        Call Kosong()
        CmbJenis.Focus()
    End Sub
#End Region

#Region "KeyPress_Enter"
    ''' <summary>
    ''' The Enter chain runs CmbJenis to TxtKdMerk to TxtKet to BtnSimpan. A second Enter on the
    ''' focused button then triggers the save.
    ''' </summary>
    Private Sub TxtKet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKet.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then
            TxtValue.Focus()
        End If
    End Sub
#End Region

#Region "Button_3"
    ''' <summary>
    ''' Both the column and the value are required. The value is wrapped in % for a contains match,
    ''' so searching "AS" on Kode_Merk lists every code holding "AS" anywhere.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbKolom.Text.Trim.Length = 0 Then
            Exit Sub
        End If
        If TxtValue.Text.Trim.Length = 0 Then
            Exit Sub
        End If

        OpenConn()

        LvMerk.Items.Clear()
        Using Mrk As SqlClient.SqlDataReader = Open("Select * From merk_barang where kode_perusahaan = '" & KodePerusahaan & "' and " & CmbKolom.Text & " like '%" & Aman(TxtValue.Text) & "%' order by kode_merk", False)
            While Mrk.Read
                Dim SItem As ListViewItem
                SItem = LvMerk.Items.Add(Mrk.Item("kode_jenis"))
                SItem.SubItems.Add(Mrk.Item("kode_merk"))
                SItem.SubItems.Add(Mrk.Item("keterangan"))
            End While
        End Using

        CloseConn()
    End Sub

#End Region

#Region "KeyPress_Cari"

    ''' <summary>
    ''' Enter in the value box runs the same search as the button.
    ''' </summary>
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then
            BtnCari_Click(TxtValue, e)
        End If
    End Sub
#End Region

#Region "DoubleClick_LvCustomer"
    ''' <summary>
    ''' This selects the combo entry whose text equals the row's jenis. If no entry matches, the
    ''' previous selection stays. It then copies the brand code and reuses the leave handler to load
    ''' the record and set the buttons.
    ''' </summary>
    Private Sub LvMerks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvMerk.DoubleClick
        If LvMerk.Items.Count = 0 Then
            Exit Sub
        End If

        For intCnt As Integer = 0 To CmbJenis.Items.Count - 1
            If LvMerk.FocusedItem.Text = CmbJenis.Items(intCnt).ToString Then
                CmbJenis.SelectedIndex = intCnt
                Exit For
            End If
        Next

        TxtKdMerk.Text = LvMerk.FocusedItem.SubItems(1).Text
        TxtKdMerk_Leave(LvMerk, e)
    End Sub
#End Region

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then
            TxtKdMerk.Focus()
        End If
    End Sub
End Class
