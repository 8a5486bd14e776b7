Imports System.Data.SqlClient
Public Class Info_Stock
    ''' <summary>
    ''' Lv holds the row most recently added to either list. BtnSubmit_Click and BtnCari_Click each
    ''' overwrite it.
    ''' </summary>
    Dim Lv As ListViewItem

    Private Sub Info_Stock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The widths follow the column order that BtnCari_Click fills: stock owner, jenis, merk,
        ' kategori, barang, supplier, stock and harga_jual, which is eight columns in all.
        LvTampil.Columns(0).Width = 70
        LvTampil.Columns(1).Width = 88
        LvTampil.Columns(2).Width = 178
        LvTampil.Columns(3).Width = 100
        LvTampil.Columns(4).Width = 267
        LvTampil.Columns(5).Width = 109
        LvTampil.Columns(6).Width = 60
        LvTampil.Columns(7).Width = 114

        CmbParam.Items.Clear()
        CmbParam.Items.Add("Kode_Stock_Owner")
        CmbParam.Items.Add("Kode_Jenis")
        CmbParam.Items.Add("Kode_Merk")
        CmbParam.Items.Add("Kode_Kategori")
        CmbParam.Items.Add("Kode_Barang")
        CmbParam.Items.Add("Kode_Modal")
        CmbParam.Items.Add("Kode_Supplier")
        ' Index 4 preselects Kode_Barang as the search field.
        CmbParam.SelectedIndex = 4

        CmbStock.Items.Clear()
        CmbStock.Items.Add("Seluruh Data")
        CmbStock.Items.Add("Stock = 0")
        CmbStock.Items.Add("Stock > 0")
        ' Index 0 adds no stock filter in BtnCari_Click. Index 1 adds stock = 0, and index 2 adds
        ' stock > 0.
        CmbStock.SelectedIndex = 0

        TxtValue.Text = ""
        LvCari.Items.Clear()
        LvTampil.Items.Clear()
        TxtGJlh.Text = "0"
    End Sub

    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        ' Chr(13) is Enter, so keyboard entry moves from the field to the value and then to the
        ' submit button.
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then BtnSubmit.Focus()
        ' Chr(39) is the single quote, and turning it into Chr(0) drops the typed character.
        If e.KeyChar = Chr(39) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub BtnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSubmit.Click
        If TxtValue.Text.Trim.Length = 0 Then Exit Sub
        For i = 0 To LvCari.Items.Count - 1
            ' Each criterion is kept as a finished SQL fragment. For example, field Kode_Barang
            ' with value AB gives "Kode_Barang like '%AB%'". A duplicate is found by comparing
            ' this exact text.
            If CmbParam.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%'" = LvCari.Items(i).Text Then
                MessageBox.Show("Parameter dan value yang sama sudah anda masukkan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtValue.Focus()
                Exit Sub
            End If
        Next
        ' This item text is later joined unchanged into the WHERE clause.
        Lv = LvCari.Items.Add(CmbParam.Text & " like '%" & TxtValue.Text.Replace("'", "''") & "%'")
        CmbParam.Focus()
        TxtValue.Text = ""
    End Sub

    Private Sub HapusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HapusToolStripMenuItem.Click
        If LvCari.FocusedItem IsNot Nothing Then
            LvCari.FocusedItem.Remove()
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' With no criteria, no query runs and the earlier results stay on screen.
        If LvCari.Items.Count = 0 Then Exit Sub
        OpenConn()
        LvTampil.Items.Clear()
        Dim Total As Integer = 0

        ' Rows are limited to the current company, and each criterion is joined with "and", so a
        ' row must match all of them.
        SQL = "Select * from barang where kode_perusahaan = '" & KodePerusahaan & "' "
        For i = 0 To LvCari.Items.Count - 1
            SQL &= "and " & LvCari.Items(i).Text & " "
        Next

        If Me.CmbStock.SelectedIndex = 1 Then
            SQL &= "and stock = 0 "
        ElseIf Me.CmbStock.SelectedIndex = 2 Then
            SQL &= "and stock > 0 "
        End If

        SQL &= "order by kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_supplier"
        Using Sr As SqlDataReader = Open(SQL, False)
            Do While Sr.Read()
                Lv = LvTampil.Items.Add(Sr.Item("kode_stock_owner"))
                Lv.SubItems.Add(Sr.Item("kode_jenis"))
                Lv.SubItems.Add(Sr.Item("kode_merk"))
                Lv.SubItems.Add(Sr.Item("kode_kategori"))
                Lv.SubItems.Add(Sr.Item("kode_barang"))
                Lv.SubItems.Add(Sr.Item("kode_supplier"))
                Lv.SubItems.Add(Sr.Item("stock"))
                Lv.SubItems.Add(Format(Sr.Item("harga_jual"), "N0"))
                ' Total adds up the stock of every listed row. For example, stocks 3 and 5 show as
                ' 8. N0 formats with thousands separators and no decimals.
                Total += Sr.Item("stock")
            Loop
        End Using
        TxtGJlh.Text = Format(Total, "N0")
        CloseConn()
    End Sub

    Private Sub LvCari_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvCari.DoubleClick
        ' Double-clicking a criterion removes it, just as the Hapus menu item does.
        LvCari.FocusedItem.Remove()
    End Sub

End Class
