' Wires Enter-key navigation for the Laba_Rugi form, so a user can move through the inputs without
' the mouse. Each KeyPress handler checks for a carriage return and moves focus to a fixed next
' control. Each combo box passes focus to its matching button. TabControl1 and CmbProyek both lead
' into Tgl1, Tgl1 leads to Tgl2, Tgl2 leads to RBRekap, and either radio button leads to BtnCetak.
' The handlers share no state, so this focus chain is the only ordering they impose.
Partial Public Class Laba_Rugi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents on these fields is what lets the Handles clauses below attach to their events.
    ''' </summary>
    Friend WithEvents BtnBiaya As System.Windows.Forms.Button
    Friend WithEvents BtnHPP As System.Windows.Forms.Button
    Friend WithEvents BtnPembelian As System.Windows.Forms.Button
    Friend WithEvents BtnPendapatan As System.Windows.Forms.Button
    Friend WithEvents BtnBiayaLain As System.Windows.Forms.Button
    Friend WithEvents BtnBiayaPajak As System.Windows.Forms.Button
    Friend WithEvents RBRekap As System.Windows.Forms.RadioButton
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents Tgl2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Tgl1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents BtnPenjualan As System.Windows.Forms.Button

    Private Sub TabControl1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TabControl1.KeyPress
        ' Chr(13) is the carriage return sent by Enter; e.Handled is never set, so other keys and
        ' the Enter key itself still get their normal processing.
        If e.KeyChar = Chr(13) Then
            ' Enter here skips straight to the start date, the same target CmbProyek uses.
            Tgl1.Focus()
        End If
    End Sub
    Private Sub CmbPenjualan_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbPenjualan.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter on a combo hands focus to the button paired with it, the pattern the following
            ' combo handlers repeat.
            BtnPenjualan.Focus()
        End If
    End Sub

    Private Sub CmbPembelian_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbPembelian.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnPembelian.Focus()
        End If
    End Sub

    Private Sub CmbHPP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbHPP.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnHPP.Focus()
        End If
    End Sub
    Private Sub CmbBiaya_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbBiaya.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnBiaya.Focus()
        End If
    End Sub
    Private Sub CmbPendapatan_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbPendapatan.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnPendapatan.Focus()
        End If
    End Sub
    Private Sub CmbBiayaLain_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbBiayaLain.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnBiayaLain.Focus()
        End If
    End Sub
    Private Sub Tgl1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Moving from the start date to the end date keeps the range entered in order.
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            ' After the end date, focus reaches the RBRekap option before BtnCetak.
            RBRekap.Focus()
        End If
    End Sub

    Private Sub CmbProyek_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbProyek.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Choosing a project leads into the date range, converging with the tab control path.
            Tgl1.Focus()
        End If
    End Sub
    Private Sub RBRekap_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RBRekap.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCetak.Focus()
        End If
    End Sub
    Private Sub RBDetail_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RBDetail.KeyPress
        If e.KeyChar = Chr(13) Then
            ' RBDetail ends at BtnCetak just like RBRekap, so either option finishes the chain
            ' there.
            BtnCetak.Focus()
        End If
    End Sub
    Private Sub CmbBiayaPajak_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbBiayaPajak.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnBiayaPajak.Focus()
        End If
    End Sub
End Class
