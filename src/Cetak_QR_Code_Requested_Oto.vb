''' <summary>
''' Lists QR_Request rows for the current company whose otorisasi_oleh is the current user, lets the
''' user check, reject or change the print count of each row, and writes those decisions back.
''' Kosong loads only pending rows (sudah_cetak and otorisasi both 'T'), while BtnCari_Click loads
''' every row in a date range and colours each by status. The context menu edits change only the
''' list's subitems. Nothing reaches the database until BtnOto_Click reads those subitems back by
''' column index, so the subitem order used by both loaders must stay in step with the indices used
''' there.
''' </summary>
Public Class Cetak_QR_Code_Requested_Oto
    ''' <summary>
    ''' Row being filled by the current read loop; it is reassigned for each record in Kosong and
    ''' BtnCari_Click.
    ''' </summary>
    Private Lv As ListViewItem

    Private Sub Cetak_QR_Code_Requested_Oto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        Lv2.Focus()
        ' Legend colours match the row colours set in BtnCari_Click: aqua for 'T', red for 'X',
        ' green for any other value.
        LblT.BackColor = Color.Aqua
        LblY.BackColor = Color.Green
        LblX.BackColor = Color.Red
        BtnOto.BackColor = Color.Green
    End Sub

    Private Sub Kosong()
        ' Resets column widths, the check-all box and both dates, then reloads only the rows still
        ' awaiting this user's decision. Column 12 gets width 0, which hides the urut value while
        ' keeping it in the row.
        Lv2.Columns(0).Width = 80
        Lv2.Columns(1).Width = 70
        Lv2.Columns(2).Width = 70
        Lv2.Columns(3).Width = 110
        Lv2.Columns(4).Width = 80
        Lv2.Columns(5).Width = 140
        Lv2.Columns(6).Width = 70
        Lv2.Columns(7).Width = 70
        Lv2.Columns(8).Width = 45
        Lv2.Columns(9).Width = 45
        Lv2.Columns(10).Width = 45
        Lv2.Columns(11).Width = 70
        Lv2.Columns(12).Width = 0
        Lv2.Columns(13).Width = 60
        Lv2.Columns(14).Width = 50
        Lv2.Columns(15).Width = 100
        Lv2.Columns(16).Width = 100
        Lv2.Columns(17).Width = 80

        ChkAll.Checked = False
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date

        Call OpenConn()
        Lv2.Items.Clear()
        ' Both values pass through SqlLiteral so that a quote inside them cannot end the string
        ' literal early.
        SQL = "Select * From QR_Request where kode_perusahaan = '" & SqlLiteral(KodePerusahaan) & "' and sudah_cetak = 'T' and otorisasi = 'T' and "
        SQL = SQL & "otorisasi_oleh = '" & SqlLiteral(UserID) & "' order by nomor"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            While DR.Read
                ' This subitem order fixes the indices used elsewhere: 8 is stock, 10 is
                ' jlh_cetak_qr, 13 is nomor, 14 is otorisasi and 17 is Sudah_Cetak.
                Lv = Lv2.Items.Add(Format(DR.Item("tanggal"), "dd/MMM/yy"))
                Lv.SubItems.Add(DR.Item("kode_stock_owner"))
                Lv.SubItems.Add(DR.Item("kode_jenis"))
                Lv.SubItems.Add(DR.Item("kode_merk"))
                Lv.SubItems.Add(DR.Item("kode_kategori"))
                Lv.SubItems.Add(DR.Item("kode_barang"))
                Lv.SubItems.Add(DR.Item("kode_modal"))
                Lv.SubItems.Add(DR.Item("kode_supplier"))
                Lv.SubItems.Add(DR.Item("stock"))
                Lv.SubItems.Add(DR.Item("jumlah"))
                Lv.SubItems.Add(DR.Item("jlh_cetak_qr"))
                Lv.SubItems.Add(Format(DR.Item("harga_jual"), "N0"))
                Lv.SubItems.Add(DR.Item("urut"))
                Lv.SubItems.Add(DR.Item("nomor"))
                Lv.SubItems.Add(DR.Item("otorisasi"))
                Lv.SubItems.Add(DR.Item("diminta_oleh"))
                Lv.SubItems.Add(DR.Item("otorisasi_oleh"))
                Lv.SubItems.Add(DR.Item("Sudah_Cetak"))
                ' Every row loaded here matched otorisasi = 'T', so every row is aqua.
                Lv.BackColor = Color.Aqua
            End While
        End Using
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Doubles each single quote, so a'b becomes a''b and the value can sit inside a quoted SQL
    ''' literal. Nothing yields an empty string.
    ''' </summary>
    Private Function SqlLiteral(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong()
        Lv2.Focus()
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' Enter moves focus from the first date to the second, and from there to the search
        ' button.
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari.Focus()
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' A reversed range resets both dates to today and stops before the list is cleared.
        If (Tgl1.Value > Tgl2.Value) Then
            MessageBox.Show("Periode pertama tidak boleh lebih dari periode kedua . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If

        Call OpenConn()
        Lv2.Items.Clear()
        SQL = "Select * From QR_Request where kode_perusahaan = '" & SqlLiteral(KodePerusahaan) & "' and "
        ' Dates are written as yyyy-MM-dd rather than in the display format, and BETWEEN includes
        ' both end dates.
        SQL = SQL & "tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' and "
        ' Unlike Kosong, this query has no sudah_cetak or otorisasi filter, so rows that are
        ' printed or already decided also appear.
        SQL = SQL & "otorisasi_oleh = '" & SqlLiteral(UserID) & "' "
        SQL = SQL & "order by nomor"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            While DR.Read
                Lv = Lv2.Items.Add(Format(DR.Item("tanggal"), "dd/MMM/yy"))
                Lv.SubItems.Add(DR.Item("kode_stock_owner"))
                Lv.SubItems.Add(DR.Item("kode_jenis"))
                Lv.SubItems.Add(DR.Item("kode_merk"))
                Lv.SubItems.Add(DR.Item("kode_kategori"))
                Lv.SubItems.Add(DR.Item("kode_barang"))
                Lv.SubItems.Add(DR.Item("kode_modal"))
                Lv.SubItems.Add(DR.Item("kode_supplier"))
                Lv.SubItems.Add(DR.Item("stock"))
                Lv.SubItems.Add(DR.Item("jumlah"))
                Lv.SubItems.Add(DR.Item("jlh_cetak_qr"))
                Lv.SubItems.Add(Format(DR.Item("harga_jual"), "N0"))
                Lv.SubItems.Add(DR.Item("urut"))
                Lv.SubItems.Add(DR.Item("nomor"))
                Lv.SubItems.Add(DR.Item("otorisasi"))
                Lv.SubItems.Add(DR.Item("diminta_oleh"))
                Lv.SubItems.Add(DR.Item("otorisasi_oleh"))
                Lv.SubItems.Add(DR.Item("Sudah_Cetak"))
                ' Each row is coloured by status: 'T' aqua, 'X' red, anything else green.
                If DR.Item("otorisasi") = "T" Then
                    Lv.BackColor = Color.Aqua
                ElseIf DR.Item("otorisasi") = "X" Then
                    Lv.BackColor = Color.Red
                Else
                    Lv.BackColor = Color.Green
                End If
            End While
        End Using
        Call CloseConn()
    End Sub

    Private Sub ChkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAll.CheckedChanged
        ' Copies the check-all state onto every row; an empty list does nothing.
        If Lv2.Items.Count = 0 Then Exit Sub
        For a As Integer = 0 To Lv2.Items.Count - 1
            If ChkAll.Checked = True Then
                Lv2.Items(a).Checked = True
            Else
                Lv2.Items(a).Checked = False
            End If
        Next
    End Sub

    Private Sub BtnOto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOto.Click
        If Lv2.Items.Count = 0 Then
            MessageBox.Show("Tidak ada data yang dapat diotorisasi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Lv2.Focus()
            Exit Sub
        End If

        ' The dialog result is held as a string and compared with vbNo.
        Dim A As String = MessageBox.Show("Anda yakin akan otorisasi data diatas?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If A = vbNo Then Exit Sub

        ' One server time stamps every row updated in this pass.
        Dim TglSkr As Date = GetServerDate()
        Call OpenConn()
        For i As Integer = 0 To Lv2.Items.Count - 1
            If Lv2.Items(i).Checked Then
                ' A checked row is approved only if it is not yet printed and its count reads
                ' above zero. For example, count "3" writes Otorisasi 'Y' and jlh_cetak_qr '3',
                ' while "0" is skipped.
                If Lv2.Items(i).SubItems(17).Text <> "Y" AndAlso Val(Lv2.Items(i).SubItems(10).Text) > 0 Then
                    SQL = "Update QR_Request Set Otorisasi = 'Y', tgl_oto = '" & Format(TglSkr, "yyyy-MM-dd HH:mm:ss") & "'," & _
                          "jlh_cetak_qr = '" & SqlLiteral(Lv2.Items(i).SubItems(10).Text) & "' "
                    SQL = SQL & "Where nomor = '" & SqlLiteral(Lv2.Items(i).SubItems(13).Text) & "'"
                    Execute(SQL, False)
                End If
            Else
                ' An unchecked row is written only when subitem 14 is 'X', whether set by the
                ' reject menu or loaded that way; it gets count 0. Other unchecked rows stay
                ' unchanged.
                If Lv2.Items(i).SubItems(14).Text = "X" Then
                    SQL = "Update QR_Request Set Otorisasi = 'X', tgl_oto = '" & Format(TglSkr, "yyyy-MM-dd HH:mm:ss") & "'," & _
                          "jlh_cetak_qr = '0' "
                    SQL = SQL & "Where nomor = '" & SqlLiteral(Lv2.Items(i).SubItems(13).Text) & "'"
                    Execute(SQL, False)
                End If
            End If


        Next
        Call CloseConn()
        ' Reloading through Kosong drops approved and rejected rows, because it lists only
        ' otorisasi 'T'.
        Call Kosong()
        Lv2.Focus()
    End Sub

    Private Sub UbahJumlahCetakQRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UbahJumlahCetakQRToolStripMenuItem.Click
        ' Acts on the focused row, which need not be one of the checked rows.
        If Lv2.Items.Count = 0 OrElse Lv2.FocusedItem Is Nothing Then Exit Sub
        If Lv2.FocusedItem.SubItems(17).Text = "Y" Then
            MessageBox.Show("Jumlah QR yang akan dicetak tidak dapat diubah," & Chr(13) & _
                            "QR Code sudah dicetak!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim A As String = InputBox("Masukkan jumlah QR yang akan dicetak.", "Ubah Jumlah Cetak")
        If A = "" Then Exit Sub
        If IsNumeric(A) = False Then
            MessageBox.Show("Jumlah harus angka . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' A is a string, and these comparisons convert it to a number. With stock 5, "6" is
        ' refused here, "0" is refused by the next check, and "3" is stored.
        If A > Val(Lv2.FocusedItem.SubItems(8).Text) Then
            MessageBox.Show("Jumlah cetak tidak boleh lebih dari stock!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If A <= 0 Then
            MessageBox.Show("Jumlah cetak tidak boleh <= 0 !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Only the list changes here; the database gets the new count when BtnOto_Click runs with
        ' this row checked.
        Lv2.FocusedItem.SubItems(10).Text = A
    End Sub

    Private Sub OtorisasiTolakToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtorisasiTolakToolStripMenuItem.Click
        If Lv2.Items.Count = 0 OrElse Lv2.FocusedItem Is Nothing Then Exit Sub
        If Lv2.FocusedItem.SubItems(17).Text = "Y" Then
            MessageBox.Show("Otorisasi tolak tidak dapat dilakukan," & Chr(13) & _
                            "QR Code sudah dicetak!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Marking the row 'X' and unchecking it sends it down the reject branch of BtnOto_Click.
        Lv2.FocusedItem.SubItems(14).Text = "X"
        Lv2.FocusedItem.BackColor = Color.Red
        Lv2.FocusedItem.Checked = False
    End Sub
End Class
