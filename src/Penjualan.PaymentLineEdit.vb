' Loads a payment line from the LCB list back into the input controls for editing, and moves focus
' forward when Enter is pressed. Double-clicking an entry selects the matching group and payment
' items, refills the amount and charge fields, then removes the entry.
Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

    Private Sub LCB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCB.DoubleClick
        If LCB.Items.Count = 0 Then Exit Sub
        For i = 0 To CmbGCB.Items.Count - 1
            ' The match ignores case; if no item matches, the current selection stays.
            If CmbGCB.Items.Item(i).ToString.ToUpper = LCB.FocusedItem.SubItems(5).Text.ToUpper Then CmbGCB.SelectedIndex = i : Exit For
        Next
        For j = 0 To CmbCB.Items.Count - 1
            ' Only the text before the first "|" is compared with the entry's text.
            xSplit = CmbCB.Items.Item(j).ToString.Split("|")
            If xSplit(0).Trim.ToUpper = LCB.FocusedItem.Text.ToUpper Then CmbCB.SelectedIndex = j : Exit For
        Next
        TxtCBJlh.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(1).Text)
        TxtCharge.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(2).Text)
        ' The earlier lines read FocusedItem, so it is removed last.
        LCB.FocusedItem.Remove()
        CmbCB.Focus()
    End Sub

    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then TxtCBJlh.Focus()
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then TxtKdBarang.Focus()
    End Sub
End Class
