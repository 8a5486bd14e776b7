Partial Class Retur_Penjualan
    Inherits System.Windows.Forms.Form

End Class
