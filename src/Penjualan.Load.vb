' Places LCustomer at (117, 82) and LBarang at (17, 59) on load, calls Kosong, and focuses
' TxtNamaCust, which also regains focus each time the form is activated.
Partial Public Class Penjualan
    Inherits System.Windows.Forms.Form

    Private Sub Penjualan_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        TxtNamaCust.Focus()
    End Sub

    Private Sub Penjualan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        x.X = 117
        x.Y = 82
        LCustomer.Location = x
        x.X = 17
        x.Y = 59
        LBarang.Location = x
        Call Kosong()
        TxtNamaCust.Focus()
    End Sub
End Class
