Partial Class Retur_Pembelian
    Inherits System.Windows.Forms.Form

End Class
