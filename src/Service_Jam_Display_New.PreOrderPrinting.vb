' Context-menu handlers on the service list reprint documents for the focused invoice or open its
' photo dialog. The documents are the SPK job order, the cancellation slip and the pre-order goods
' receipt. Each handler exits when the list is empty and takes the focused item's text as the
' invoice number. Column 8 holds the service type, which gates the SPK reprint and the photo
' dialog. The SPK reprint checks permission, any required authorization and a reprint limit before
' recording the reprint and printing.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_Display_New
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        If LService.Items.Count = 0 Then Exit Sub
        ' Fast-service invoices have no SPK, so this exits before any permission check or dialog.
        If LService.FocusedItem.SubItems(8).Text.Trim.ToUpper = "SERVICE CEPAT" Then
            MessageBox.Show("Nomor faktur " & LService.FocusedItem.Text & " service cepat, tidak ada SPK!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Not Grant_Oto("CETAK ULANG SPK SERVICE JAM", True) Then Exit Sub
        ' OtoID is cleared first, so an empty value after the Otorisasi dialog means no one
        ' authorized the reprint.
        OtoID = ""
        OtoNoFak = LService.FocusedItem.Text
        ' Level 3 users must get another user's authorization through the dialog; other levels
        ' authorize as themselves.
        If UserLevel = "3" Then
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()

            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses untuk cetak ulang!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            OtoID = UserID
        End If

        ' Level 1 has no limit; for other levels, a count of 2 earlier reprints blocks a third.
        If UserLevel <> "1" Then
            If CekCetakUlang(LService.FocusedItem.Text) >= 2 Then
                MessageBox.Show("Cetak ulang hanya bisa 2 kali!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If


        ' The DialogResult is held as a String and converted back for the comparison, so only No
        ' cancels.
        Dim Jwb As String = MessageBox.Show("Cetak ulang SPK service?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jwb = DialogResult.No Then Exit Sub

        ' The reprint is recorded before the SPK is printed.
        Call UpdateCetakUlang()
        Cetak_SPK_CR(LService.FocusedItem.Text, "Y")
        LService.Focus()
    End Sub

    '#####################################################################
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        If LService.Items.Count = 0 Then Exit Sub
        Dim Jwb As String = MessageBox.Show("Cetak ulang pembatalan service?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jwb = DialogResult.No Then Exit Sub

        Cetak_Batal_Service(LService.FocusedItem.Text)
        LService.Focus()
    End Sub

    '#####################################################################
    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        If LService.Items.Count = 0 Then Exit Sub
        Dim Jwb As String = MessageBox.Show("Cetak tanda terima barang konsumen (PO)?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jwb = DialogResult.No Then Exit Sub

        Cetak_Tanda_Terima_PreOrder(LService.FocusedItem.Text, "Y")
        LService.Focus()
    End Sub

    '#####################################################################
    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        If LService.Items.Count = 0 Then Exit Sub


        ' Photos are managed only for general-service invoices.
        If LService.FocusedItem.SubItems(8).Text.Trim.ToUpper <> "SERVICE UMUM" Then
            MessageBox.Show("Nomor faktur " & LService.FocusedItem.Text & " bukan service umum!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim Rs As SqlDataReader
        With Service_Jam_Display_New_Foto_Dialog
            .TxtNoFaktur.Text = LService.FocusedItem.Text
            OpenConn()
            .LvFoto.Items.Clear()
            SQL = "select no_faktur,no_urut_foto from service_jam_foto "
            ' Single quotes are doubled so the company code and invoice number stay inside their
            ' SQL string literals.
            SQL = SQL & "where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(LService.FocusedItem.Text, "'", "''") & "'"
            Rs = Open(SQL, False)

            Using Rs
                Do While Rs.Read()
                    ' Each entry is the invoice number, a space, then the photo sequence number.
                    .LvFoto.Items.Add(Rs("no_faktur") & " " & Rs("no_urut_foto"))
                Loop
            End Using
            CloseConn()

            ' The save button becomes Update because the dialog opens on an existing invoice's
            ' photos.
            .BtnSimpan.Text = "&Update"
            .ShowDialog()
        End With

        LService.Focus()
    End Sub

End Class
