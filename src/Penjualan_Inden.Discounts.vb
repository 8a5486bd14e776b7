' Handles keys and recalculation for the discount box of the indent sales form. Pressing Enter
' rejects an empty or zero discount and otherwise calls ASK. Only digits and backspace reach the
' box, and every text change reruns HitungAll.
Partial Public Class Penjualan_Inden
    Inherits System.Windows.Forms.Form

    Private Sub CmbJPenj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()
    End Sub

    Private Sub TxtDiscN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDiscN.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Val returns 0 for text that does not start with a number, so such text is refused
            ' like "0".
            If TxtDiscN.Text.Trim.Length = 0 Or Val(TxtDiscN.Text) = 0 Then
                MessageBox.Show("Diskon tidak boleh nol . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtDiscN.Focus()
            Else
                Call ASK()
            End If
        End If
        ' Enter is not a digit, so it is also blanked here after being handled above.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtDiscN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDiscN.TextChanged
        ' This runs on every edit, including when the box is cleared.
        Call HitungAll()
    End Sub

End Class
