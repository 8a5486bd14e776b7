' Handles events on the stock adjustment form: it builds the adjustment code from the chosen date,
' limits the price boxes to digits with Enter moving focus onward, reprints an adjustment invoice,
' and writes the buying price back into the pipe-separated item record held in TxtNama1.
Partial Public Class Adjustment_Stock
    Inherits System.Windows.Forms.Form

    Private Sub TglAdjust_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TglAdjust.ValueChanged
        ' Code is the yyMMdd date, then "ADJ", then a 3-digit number from Get_Last_Number, which
        ' counts only this company's codes whose first 9 characters equal that same prefix.
        TxtKdAdjust.Text = Format(TglAdjust.Value, "yyMMdd") & "ADJ" & General_Class.Get_Last_Number("adjustment", "kode_adjustment", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(kode_adjustment,9)", Format(TglAdjust.Value, "yyMMdd") & "ADJ")
    End Sub

    Private Sub TxtHBeli1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHBeli1.KeyPress
        If e.KeyChar = Chr(13) Then
            Me.TxtHJual1.Focus()
        End If


        ' Only digits and backspace (ChrW(8)) pass, so Enter is also blanked after focus moves.
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = ChrW(8)) Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtHJual1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJual1.KeyPress
        If e.KeyChar = Chr(13) Then
            Me.TxtJlh1.Focus()
        End If

        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = ChrW(8)) Then
            e.KeyChar = ""
        End If
    End Sub


    Private Sub BtnCetak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        ' Reprinting requires this permission and stops here without it.
        If Not Grant_Oto("CETAK ULANG FAKTUR ADJUSTMENT STOCK", True) Then Exit Sub

        OpenConnTrans()

        ' The print runs between OpenConnTrans and CloseTrans.
        Cetak_Faktur(Me.TxtKdAdjust.Text)

        CloseTrans()

        Kosong()

        Me.TxtKet.Focus()
        Print_Form.Focus()
    End Sub

    Private Sub TxtHBeli1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHBeli1.Leave
        If Me.TxtHBeli1.Text.Trim.Length = 0 Then Exit Sub

        If Me.TxtNama1.Text.Trim.Length = 0 Then Exit Sub

        ' TxtNama1 must hold at least seven pipe-separated fields; field 5 is replaced with
        ' Dekripsi of the price with its dots removed.
        xSplit = Me.TxtNama1.Text.Split("|"c)

        Me.TxtNama1.Text = xSplit(0).Trim & "|" & xSplit(1).Trim & "|" & xSplit(2).Trim _
        & "|" & xSplit(3).Trim & "|" & xSplit(4).Trim & "|" & Dekripsi(EncryptKey, ChangeDotToNothing(Me.TxtHBeli1.Text)) & _
        "|" & xSplit(6).Trim
    End Sub

    Private Sub TxtKdAdjust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdAdjust.TextChanged

    End Sub
End Class
