Partial Class Penjualan_Inden
    Inherits System.Windows.Forms.Form

End Class
