' Prepares the form on load by moving LBarang, calling Kosong, then giving Tgl1 the focus.
Partial Public Class Transfer_Stock1
    Inherits System.Windows.Forms.Form

    Private Sub Transfer_Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Loc As New System.Drawing.Point(11, 63)
        LBarang.Location = Loc
        Call Kosong()
        ' Focus is set last, after Kosong has run, so input starts in Tgl1.
        Tgl1.Focus()
    End Sub

End Class
