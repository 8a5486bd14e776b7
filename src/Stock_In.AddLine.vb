' Validates the entry fields and appends a stock-in line to LvItems. ASK requires a supplier code,
' an item code and a nonzero quantity, and rejects a row that matches an existing one. It then
' adds the row, reruns HitungAll, clears the entry fields and asks whether to enter another item.
' ChkPPn's change handler also reruns HitungAll.
Partial Public Class Stock_In
    Inherits System.Windows.Forms.Form

    Private Sub ASK()
        If TxtKdSupplier.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode supplier harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdSupplier.Focus()
            Exit Sub
        End If
        If TxtKdBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdBarang.Focus()
            Exit Sub
        End If
        ' Val gives 0 for empty or non-numeric text, so "abc" is rejected the same way as "0".
        If TxtJlh.Text.Trim.Length = 0 Or Val(TxtJlh.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtJlh.Focus()
            Exit Sub
        End If
        ' A row counts as a duplicate only if all seven columns match after trimming, ignoring
        ' case; a difference in any one column allows the row.
        For i As Integer = 0 To LvItems.Items.Count - 1
            If TxtKdBarang.Text.Trim.ToUpper = LvItems.Items(i).Text.Trim.ToUpper And TxtSO.Text.Trim.ToUpper = LvItems.Items(i).SubItems(1).Text.Trim.ToUpper And TxtJenis.Text.Trim.ToUpper = LvItems.Items(i).SubItems(2).Text.Trim.ToUpper And TxtMerk.Text.Trim.ToUpper = LvItems.Items(i).SubItems(3).Text.Trim.ToUpper And TxtKat.Text.Trim.ToUpper = LvItems.Items(i).SubItems(4).Text.Trim.ToUpper And TxtKdModal.Text.Trim.ToUpper = LvItems.Items(i).SubItems(5).Text.Trim.ToUpper And TxtKdSup.Text.Trim.ToUpper = LvItems.Items(i).SubItems(6).Text.Trim.ToUpper Then
                MessageBox.Show("Kode barang sudah anda masukkan . . ! !", Judul)
                TxtKdBarang.Focus()
                Exit Sub
            End If
        Next
        ' The item code is upper-cased but not trimmed here, unlike the other columns.
        With LvItems.Items.Add(TxtKdBarang.Text.ToUpper)
            .SubItems.Add(TxtSO.Text.Trim.ToUpper)
            .SubItems.Add(TxtJenis.Text.Trim.ToUpper)
            .SubItems.Add(TxtMerk.Text.Trim.ToUpper)
            .SubItems.Add(TxtKat.Text.Trim.ToUpper)
            .SubItems.Add(TxtKdModal.Text.Trim.ToUpper)
            .SubItems.Add(TxtKdSup.Text.Trim.ToUpper)
            .SubItems.Add(TxtHBeli.Text)
            .SubItems.Add(TxtHJual.Text)
            ' The quantity is shown with thousands grouping and no decimals, so "1500" appears as
            ' "1,500" in a culture that uses a comma separator.
            .SubItems.Add(Format(Val(TxtJlh.Text), "N0"))
            .SubItems.Add(TxtTotal.Text)
        End With
        HitungAll()
        TxtKdBarang.Text = ""
        TxtSO.Text = ""
        TxtJenis.Text = ""
        TxtMerk.Text = ""
        TxtKat.Text = ""
        TxtKdModal.Text = ""
        TxtKdSup.Text = ""
        ' The numeric fields are reset to "0" rather than empty, so a later add without a new
        ' quantity fails the check at the top.
        TxtStock.Text = "0"
        TxtHBeli.Text = "0"
        TxtHJual.Text = "0"
        TxtJlh.Text = "0"
        TxtTotal.Text = "0"
        Dim msg As String = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If msg = vbYes Then
            TxtKdBarang.Focus()
        Else
            BtnSimpan.Focus()
        End If
    End Sub

    Private Sub ChkPPn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HitungAll()
    End Sub
End Class
