' Deletes a master goods record from the barang table and handles the keyboard and selection
' events around that form. A delete first passes a Grant_Oto permission check and a Yes/No prompt.
' It then runs a chain of usage checks, each keyed by the same pipe-joined seven-part string, and
' issues the DELETE only if every check returns False. The form-level fields SQL and xSplit are
' shared and overwritten by many handlers, so each handler re-splits CmbSupplier.Text right before
' reading xSplit(0). Choosing a jenis reloads the merk list and choosing a merk reloads the
' kategori list; both then call CekBarang and GetSupplierDisc with the current field values.
Imports System.Data.SqlClient

Partial Public Class Master_Barang
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a '...' SQL literal; for example D'A
    ''' becomes D''A.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    ''' <summary>
    ''' Fields must hold at least seven pipe-separated parts in this order: the value for column
    ''' FieldTS, then jenis, merk, kategori, barang, modal and supplier codes; fewer parts throws
    ''' IndexOutOfRangeException. TableName and FieldTS are inserted as-is, so callers pass fixed
    ''' table and column names. Returns True, after showing a message, when at least one row for the
    ''' current company matches.
    ''' </summary>
    Public Function Ketemu1(ByVal TableName As String, ByVal FieldTS As String, ByVal Fields As String) As Boolean
        Dim RSS As SqlDataReader
        Dim xFields As String = Fields.Trim

        ' xSplit is a shared field, so this replaces whatever a caller had split into it before.
        xSplit = xFields.Split("|"c)

        SQL = "Select top 1 * from " & TableName & " "
        ' Each part is trimmed here, so " SO1 " in the key matches SO1 in the table.
        SQL = SQL & "where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and " & FieldTS & " = '" & SqlText(xSplit(0).Trim) & "' and "

        SQL = SQL & "kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and kode_merk = '" & SqlText(xSplit(2).Trim) & "' and kode_kategori = '" _
                & SqlText(xSplit(3).Trim) & "' and "

        SQL = SQL & "kode_barang = '" & SqlText(xSplit(4).Trim) & "' and kode_modal = '" & SqlText(xSplit(5).Trim) & "' and kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"

        RSS = Open(SQL, False)

        ' Using disposes the reader even on the early Return True, so no open reader is left
        ' behind.
        Using RSS
            If RSS.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & vbCr &
                                 "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            End If
        End Using
        Return False
    End Function

    ''' <summary>
    ''' A delete is blocked as soon as any detail or stock table still references the same seven
    ''' codes.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' Exits before any prompt or database work when Grant_Oto returns False.
        If Grant_Oto("HAPUS DATA MASTER BARANG", True) = False Then Exit Sub

        Dim Jawab As String
        ' The DialogResult is stored in a String and compared with vbYes through implicit
        ' conversion; both Yes values are 6.
        Jawab = MessageBox.Show("Anda yakin data ini akan dihapus . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jawab = vbYes Then

            ' Every Exit Sub below skips CloseConn, Kosong and the focus reset, so the entered
            ' values stay on screen after a blocked delete.
            OpenConn()

            ' Keeps only the text before the first pipe, so an entry like "S01 | X" gives S01.
            Dim KdSupp As String = CmbSupplier.Text.Split("|"c)(0).Trim

            ' Checks run in this order and the first True stops the handler, so later tables are
            ' not queried. Combo texts go in untrimmed here, and Ketemu1 trims each part.
            If Ketemu("Adjustment_Details", CmbSO.Text & "|" & CmbJenis.Text & "|" & CmbMerk.Text & "|" & _
            CmbKat.Text & "|" & TxtKdBrg.Text & "|" & TxtKdModal.Text & "|" & KdSupp) Then Exit Sub
            If Ketemu("Penjualan_Details", CmbSO.Text & "|" & CmbJenis.Text & "|" & CmbMerk.Text & "|" & _
            CmbKat.Text & "|" & TxtKdBrg.Text & "|" & TxtKdModal.Text & "|" & KdSupp) Then Exit Sub
            If Ketemu("Purchase_Details", CmbSO.Text & "|" & CmbJenis.Text & "|" & CmbMerk.Text & "|" & _
            CmbKat.Text & "|" & TxtKdBrg.Text & "|" & TxtKdModal.Text & "|" & KdSupp) Then Exit Sub
            If Ketemu("Purchase_Order_Details", CmbSO.Text & "|" & CmbJenis.Text & "|" & CmbMerk.Text & "|" & _
            CmbKat.Text & "|" & TxtKdBrg.Text & "|" & TxtKdModal.Text & "|" & KdSupp) Then Exit Sub
            If Ketemu("Retur_Pembelian_Details", CmbSO.Text & "|" & CmbJenis.Text & "|" & CmbMerk.Text & "|" & _
            CmbKat.Text & "|" & TxtKdBrg.Text & "|" & TxtKdModal.Text & "|" & KdSupp) Then Exit Sub
            If Ketemu("Retur_Pembelian_Kembali_Details", CmbSO.Text & "|" & CmbJenis.Text & "|" & CmbMerk.Text & "|" & _
            CmbKat.Text & "|" & TxtKdBrg.Text & "|" & TxtKdModal.Text & "|" & KdSupp) Then Exit Sub
            If Ketemu("Retur_Penjualan_Details", CmbSO.Text & "|" & CmbJenis.Text & "|" & CmbMerk.Text & "|" & _
            CmbKat.Text & "|" & TxtKdBrg.Text & "|" & TxtKdModal.Text & "|" & KdSupp) Then Exit Sub
            If Ketemu("Saldo_Stock", CmbSO.Text & "|" & CmbJenis.Text & "|" & CmbMerk.Text & "|" & _
            CmbKat.Text & "|" & TxtKdBrg.Text & "|" & TxtKdModal.Text & "|" & KdSupp) Then Exit Sub

            ' Transfer_Stock_Details is checked three times, comparing the stock-owner code with
            ' Gudang_Asal, then Gudang_Transit, then Gudang_Tujuan. A match in any one of the
            ' three columns blocks the delete.
            If Ketemu1("Transfer_Stock_Details", "Gudang_Asal", CmbSO.Text & "|" & CmbJenis.Text & "|" & CmbMerk.Text & "|" & _
            CmbKat.Text & "|" & TxtKdBrg.Text & "|" & TxtKdModal.Text & "|" & KdSupp) Then Exit Sub

            If Ketemu1("Transfer_Stock_Details", "Gudang_Transit", CmbSO.Text & "|" & CmbJenis.Text & "|" & CmbMerk.Text & "|" & _
            CmbKat.Text & "|" & TxtKdBrg.Text & "|" & TxtKdModal.Text & "|" & KdSupp) Then Exit Sub

            If Ketemu1("Transfer_Stock_Details", "Gudang_Tujuan", CmbSO.Text & "|" & CmbJenis.Text & "|" & CmbMerk.Text & "|" & _
            CmbKat.Text & "|" & TxtKdBrg.Text & "|" & TxtKdModal.Text & "|" & KdSupp) Then Exit Sub

            ' Re-split because Ketemu1 left the seven-part key in xSplit.
            xSplit = CmbSupplier.Text.Split("|"c)

            ' Matches the same codes as the checks plus the company. Only the supplier code is
            ' trimmed, so the other values must equal the stored ones exactly.
            SQL = "Delete From barang where Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' and kode_stock_owner = '" & SqlText(CmbSO.Text) & "' and "

            SQL = SQL & "kode_jenis = '" & SqlText(CmbJenis.Text) & "' and kode_merk = '" & SqlText(CmbMerk.Text) & "' and kode_kategori = '" _
                     & SqlText(CmbKat.Text) & "' and "

            SQL = SQL & "kode_barang = '" & SqlText(TxtKdBrg.Text) & "' and kode_modal = '" & SqlText(TxtKdModal.Text) & "' and kode_supplier = '" _
                     & SqlText(xSplit(0).Trim) & "'"

            ' The result of Execute is not read, so a delete that matches zero rows passes without
            ' a message.
            Execute(SQL, False)

            CloseConn()
        Else
            MessageBox.Show("Penghapusan dibatalkan . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Runs after both a confirmed delete and a cancel, but not after any early exit above.
        Kosong()
        CmbSO.Focus()
    End Sub

    Private Sub CmbKolom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter runs the search by calling BtnCari_Click directly, with TxtValue as sender.
    ''' </summary>
    Private Sub TxtValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari_Click(TxtValue, e)
        End If
    End Sub

    ''' <summary>
    ''' Loads the focused list row into the edit fields. The row layout is: 0 stock owner, 1 jenis,
    ''' 2 merk, 3 kategori, 4 kode barang, 7 purchase price, 9/11/13/15 the TxtD1–TxtD4 values, 19
    ''' kode modal, 20 supplier code.
    ''' </summary>
    Private Sub LvBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvBarang.DoubleClick
        If LvBarang.Items.Count = 0 Then Exit Sub

        Dim i As Integer, x As Integer, j As Integer, k As Integer, n As Integer

        ' The comparison is case-insensitive and trims the row text but not the combo item. When
        ' nothing matches, the combo keeps its previous selection.
        For i = 0 To CmbSO.Items.Count - 1
            If LvBarang.FocusedItem.Text.Trim.ToUpper = CmbSO.Items(i).ToString.ToUpper Then
                CmbSO.SelectedIndex = i
                Exit For
            End If
        Next i

        ' Setting CmbJenis.SelectedIndex fires its SelectedIndexChanged, which clears and reloads
        ' CmbMerk and clears CmbKat. That is why merk and kategori are matched only after jenis.
        For x = 0 To CmbJenis.Items.Count - 1
            If LvBarang.FocusedItem.SubItems(1).Text.Trim.ToUpper = CmbJenis.Items(x).ToString.ToUpper Then
                CmbJenis.SelectedIndex = x
                Exit For
            End If
        Next x

        For j = 0 To CmbMerk.Items.Count - 1
            If LvBarang.FocusedItem.SubItems(2).Text.Trim.ToUpper = CmbMerk.Items(j).ToString.ToUpper Then
                CmbMerk.SelectedIndex = j
                Exit For
            End If
        Next j

        For k = 0 To CmbKat.Items.Count - 1
            If LvBarang.FocusedItem.SubItems(3).Text.Trim.ToUpper = CmbKat.Items(k).ToString.ToUpper Then
                CmbKat.SelectedIndex = k
                Exit For
            End If
        Next k

        ' Supplier entries are compared on their first pipe part only.
        For n = 0 To CmbSupplier.Items.Count - 1
            Dim Supp As String = CmbSupplier.Items(n).ToString
            xSplit = Supp.Split("|"c)
            If LvBarang.FocusedItem.SubItems(20).Text.Trim.ToUpper = xSplit(0).Trim.ToUpper Then
                CmbSupplier.SelectedIndex = n
                Exit For
            End If
        Next n

        TxtKdBrg.Text = LvBarang.FocusedItem.SubItems(4).Text
        TxtHBeli1.Text = ChangeDotToNothing(LvBarang.FocusedItem.SubItems(7).Text)
        ' Assigned directly from the row; editing TxtHBeli2 later recomputes it through
        ' TextChanged.
        TxtKdModal.Text = LvBarang.FocusedItem.SubItems(19).Text
        TxtD1.Text = ChangeCommaToDot(LvBarang.FocusedItem.SubItems(9).Text)
        TxtD2.Text = ChangeCommaToDot(LvBarang.FocusedItem.SubItems(11).Text)
        TxtD3.Text = ChangeCommaToDot(LvBarang.FocusedItem.SubItems(13).Text)
        TxtD4.Text = ChangeCommaToDot(LvBarang.FocusedItem.SubItems(15).Text)

        ' Re-split from the selected text, because the loop leaves xSplit holding the last entry
        ' it compared.
        xSplit = CmbSupplier.Text.Split("|"c)

        CekBarang(CmbSO.Text, CmbJenis.Text, CmbMerk.Text, CmbKat.Text, TxtKdBrg.Text, TxtKdModal.Text, xSplit(0).Trim)
    End Sub

    ''' <summary>
    ''' Handles TxtHBeli2. Enter moves focus to TxtSatuan, and then the filter runs. And binds
    ''' tighter than Or, so only digits 0–9 and backspace pass; "5" is kept, while "." and the Enter
    ''' key itself are replaced by Chr(0) and dropped.
    ''' </summary>
    Private Sub TxtHBeli_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHBeli2.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtSatuan.Focus()
        End If
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same digit-only filter, with Enter moving focus to TxtGaransi.
    ''' </summary>
    Private Sub TxtHJual_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJual.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtGaransi.Focus()
        End If
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenis.Focus()
        End If
    End Sub

    Private Sub CmbKat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKat.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdBrg.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reloads merks for the company and chosen jenis in kode_merk order. CmbKat is cleared because
    ''' kategori depends on merk.
    ''' </summary>
    Private Sub CmbJenis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJenis.SelectedIndexChanged
        Dim i As SqlDataReader

        OpenConn()

        CmbMerk.Items.Clear()
        SQL = "Select kode_merk From merk_barang where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and kode_jenis = '" _
                 & SqlText(CmbJenis.Text) & "' order by kode_merk"
        i = Open(SQL, False)
        ' The reader is disposed before CloseConn runs.
        Using i
            Do While i.Read
                CmbMerk.Items.Add(i.Item("kode_merk"))
            Loop
        End Using

        CloseConn()

        CmbKat.Items.Clear()

        xSplit = CmbSupplier.Text.Split("|"c)

        ' GetSupplierDisc below reads the supplier code from the xSplit filled just before this
        ' call.
        CekBarang(CmbSO.Text, CmbJenis.Text, CmbMerk.Text, CmbKat.Text, TxtKdBrg.Text, TxtKdModal.Text, xSplit(0).Trim)

        GetSupplierDisc(xSplit(0).Trim, CmbJenis.Text, CmbMerk.Text)
    End Sub

    ''' <summary>
    ''' Reloads kategoris matching both the chosen jenis and merk.
    ''' </summary>
    Private Sub CmbMerk_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbMerk.SelectedIndexChanged
        Dim i As SqlDataReader

        OpenConn()
        CmbKat.Items.Clear()
        SQL = "Select kode_kategori From kategori_barang where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and " & _
        "kode_jenis = '" & SqlText(CmbJenis.Text) & "' and kode_merk = '" & SqlText(CmbMerk.Text) & "' " & _
               "order by kode_kategori"
        i = Open(SQL, False)
        Using i
            Do While i.Read
                CmbKat.Items.Add(i.Item("kode_kategori"))
            Loop
        End Using
        CloseConn()

        xSplit = CmbSupplier.Text.Split("|"c)

        CekBarang(CmbSO.Text, CmbJenis.Text, CmbMerk.Text, CmbKat.Text, TxtKdBrg.Text, TxtKdModal.Text, xSplit(0).Trim)

        GetSupplierDisc(xSplit(0).Trim, CmbJenis.Text, CmbMerk.Text)
    End Sub

    ''' <summary>
    ''' By the time focus leaves, TextChanged has already refreshed TxtKdModal, so CekBarang sees
    ''' the value derived from the typed price.
    ''' </summary>
    Private Sub TxtHBeli_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHBeli2.Leave
        xSplit = CmbSupplier.Text.Split("|"c)

        CekBarang(CmbSO.Text, CmbJenis.Text, CmbMerk.Text, CmbKat.Text, TxtKdBrg.Text, TxtKdModal.Text, xSplit(0).Trim)
    End Sub

    ''' <summary>
    ''' Fires on every edit, so TxtKdModal always follows TxtHBeli2 as Dekripsi's output for
    ''' EncryptKey and the price after ChangeDotToNothing.
    ''' </summary>
    Private Sub TxtHBeli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHBeli2.TextChanged
        TxtKdModal.Text = Dekripsi(EncryptKey, ChangeDotToNothing(TxtHBeli2.Text))
    End Sub

    ''' <summary>
    ''' Enter moves focus from supplier to TxtD1.
    ''' </summary>
    Private Sub CmbSupplier_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSupplier.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtD1.Focus()
        End If
    End Sub

    Private Sub ChkAktif_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkAktif.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtBonus.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Together with the handlers below, Enter moves focus in a fixed chain: ChkTgl, Tgl1, Tgl2,
    ''' ChkKolom, CmbKolom, TxtValue, then the search.
    ''' </summary>
    Private Sub ChkTgl_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl1.Focus()
        End If
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkKolom.Focus()
        End If
    End Sub

    Private Sub ChkKolom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkKolom.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbKolom.Focus()
        End If
    End Sub
End Class
