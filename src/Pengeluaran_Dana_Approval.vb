''' <summary>
''' Lists the current company's fund disbursement records that have status '1' and no approval yet,
''' and lets the user approve the checked rows or reject the rows marked red, saving every change in
''' one transaction. Kosong loads the list and proposes the next authorization code. The Enter key
''' moves focus from the list to the date, then the code box, then the approve button. The context
''' menu only colors the focused row; BtnOto_Click reads those colors and check marks to pick each
''' row's update, then reloads the list.
''' </summary>
Public Class Pengeluaran_Dana_Approval
    Dim Lv As ListViewItem

    Private Sub Transaksi_Pengeluaran_Dana_Approval_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        Lv1.Focus()
    End Sub

    Private Sub Kosong()
        'Header Listview
        Lv1.Columns(0).Width = 110
        Lv1.Columns(1).Width = 80
        Lv1.Columns(2).Width = 80
        Lv1.Columns(3).Width = 350
        Lv1.Columns(4).Width = 200
        Lv1.Columns(5).Width = 110
        Lv1.Columns(6).Width = 200
        Lv1.Columns(7).Width = 200
        ' The date comes from the server, so the proposed code uses the server's month.
        TglOto.Value = GetServerDate()
        OpenConn()
        Lv1.Items.Clear()
        ' Accounts is joined twice to get the descriptions of both the debit account and the
        ' cash/bank account. Only rows still pending (status '1', approval null) are shown,
        ' ordered by date and then transaction code.
        SQL = "Select a.*,b.keterangan as ket_debit,c.keterangan as ket_kas_bank "
        SQL = SQL & "from pengeluaran_dana as a inner join accounts as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.acc_debit = b.kode_account "
        SQL = SQL & "inner join accounts as c on a.kode_perusahaan = c.kode_perusahaan and "
        SQL = SQL & "a.acc_kas_bank = c.kode_account "
        SQL = SQL & "where a.kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and status = '1' and approval is null "
        SQL = SQL & "order by a.tanggal,a.kode_transaksi"
        Using DR As SqlClient.SqlDataReader = Open(SQL, False)
            Do While DR.Read
                Lv = Lv1.Items.Add(DR("kode_transaksi"))
                Lv.SubItems.Add(Format(DR("tanggal"), "dd-MMM-yy"))
                Lv.SubItems.Add(General_Class.CekNULL(DR("kode_proyek")))
                Lv.SubItems.Add(DR("keterangan"))
                Lv.SubItems.Add(DR("rekening_tujuan"))
                Lv.SubItems.Add(Format(DR("jumlah"), "N2"))
                Lv.SubItems.Add(DR("acc_debit") & " | " & DR("ket_debit"))
                Lv.SubItems.Add(DR("acc_kas_bank") & " | " & DR("ket_kas_bank"))
            Loop
        End Using
        ' The prefix is six digits of yyyyMM plus OTO, nine characters in all, which is why the
        ' filter compares Left(kode_otorisasi,9) with that prefix.
        TxtKdOto.Text = Format(TglOto.Value, "yyyyMM") & "OTO" & General_Class.Get_Last_Number("pengeluaran_dana", "kode_otorisasi", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(kode_otorisasi,9)", Format(TglOto.Value, "yyyyMM") & "OTO")
        CloseConn()
    End Sub
    Private Sub Lv1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Lv1.KeyPress
        ' Chr(13) is the Enter key.
        If e.KeyChar = Chr(13) Then
            TglOto.Focus()
        End If
    End Sub

    Private Sub TglOto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglOto.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdOto.Focus()
        End If
    End Sub

    Private Sub TxtKdOto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdOto.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnOto.Focus()
        End If
    End Sub

    Private Sub BtnOto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOto.Click
        Dim Pesan As String
        Dim i As Integer

        If Lv1.Items.Count = 0 Then Exit Sub
        Pesan = MessageBox.Show("Anda yakin akan otorisasi . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Pesan = vbNo Then Exit Sub
        Try
            ' If the date was moved to another month, the code is rebuilt so its prefix matches
            ' the date. A code that already has the right prefix is kept even if it was edited by
            ' hand.
            If Not TxtKdOto.Text.StartsWith(Format(TglOto.Value, "yyyyMM") & "OTO") Then
                OpenConn()
                TxtKdOto.Text = Format(TglOto.Value, "yyyyMM") & "OTO" & General_Class.Get_Last_Number("pengeluaran_dana", "kode_otorisasi", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(kode_otorisasi,9)", Format(TglOto.Value, "yyyyMM") & "OTO")
                CloseConn()
            End If
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction
            For i = 0 To Lv1.Items.Count - 1
                ' Red is tested first, so a row that is both checked and red is rejected, not
                ' approved. Rows that are neither stay pending.
                If Lv1.Items(i).BackColor = Color.Red Then
                    ' Rejection records the user and sets status 5 but sets no authorization code
                    ' or date.
                    SQL = "Update Pengeluaran_Dana Set Approval = 'T',id_otorisasi = '" & Replace(UserID, "'", "''") & "',status = '5' "
                    SQL = SQL & "Where Kode_Perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and Kode_Transaksi = '" & Replace(Lv1.Items(i).Text, "'", "''") & "'"
                    ExecuteTrans(SQL, False, -1, "")
                ElseIf Lv1.Items(i).Checked = True Then
                    SQL = "Update Pengeluaran_Dana Set Approval = 'Y',Kode_Otorisasi = '" & Replace(TxtKdOto.Text, "'", "''") & "',"
                    SQL = SQL & "Tgl_Otorisasi = '" & Format(TglOto.Value, "yyyy-MM-dd HH:mm:ss") & "',"
                    SQL = SQL & "ID_Otorisasi = '" & Replace(UserID, "'", "''") & "',Status = '2' "
                    SQL = SQL & "Where Kode_Perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and Kode_Transaksi = '" & Replace(Lv1.Items(i).Text, "'", "''") & "'"
                    ExecuteTrans(SQL, False, -1, "")
                End If
            Next
            ' The commit runs only after every update succeeds. An exception in any row skips it
            ' and goes to the Catch.
            Cmd.Transaction.Commit()
            CloseTrans()
            ' Reloading drops the handled rows, since their approval is no longer null, and
            ' proposes a fresh code.
            Kosong()
            Lv1.Focus()
        Catch ex As Exception
            CloseTrans()
            ' The log keeps the last SQL text that was built, which is the statement that failed.
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub RejectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RejectToolStripMenuItem.Click
        If Lv1.Items.Count = 0 Then Exit Sub
        If Lv1.FocusedItem Is Nothing Then Exit Sub
        ' This only marks the row. Nothing is saved until BtnOto is clicked.
        Lv1.FocusedItem.BackColor = Color.Red
    End Sub

    Private Sub CancelRejectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelRejectToolStripMenuItem.Click
        If Lv1.Items.Count = 0 Then Exit Sub
        If Lv1.FocusedItem Is Nothing Then Exit Sub
        ' Warna keeps the default Color value, so the row loses its red mark and is no longer
        ' treated as rejected.
        Dim Warna As Color
        Lv1.FocusedItem.BackColor = Warna
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        ' Reloading discards all red marks and check marks made so far.
        Kosong()
        Lv1.Focus()
    End Sub
End Class
