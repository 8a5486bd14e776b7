Imports System.Data.SqlClient

''' <summary>
''' Printing on the PDF queue that ./run sets up (stubs/printer/setup.sh): a job prints through the
''' program's own routine and the PDF that lands in the queue's folder holds what it printed.
''' </summary>
Public Class PrintingTests

    ''' <summary>
    ''' Cetak QR Code: a lot found by its item code goes to the print list with its stock as the
    ''' label count; printing gives one label per piece (QR, branch|type, brand|category, item,
    ''' serial) and counts the print on the lot.
    ''' </summary>
    <Fact>
    Public Sub QrLabelsOfALotPrintOnePerPieceAndCountThePrint()
        Dim Item As String = "QR" & DateTime.Now.ToString("HHmmssfff")
        Dim Screen As Cetak_QR_Code = OpenScreen(Of Cetak_QR_Code)()
        ExecuteSql("insert into purchase_details (kode_perusahaan, no_faktur, kode_stock_owner, kode_jenis, kode_merk, kode_kategori, kode_barang, kode_modal, kode_supplier, jumlah, harga, harga_jual, sisa, tgl_beli, counter) " &
                "values (@p, 'PB-QR', 'PST', 'JAM', 'CASIO', 'PRIA', @item, 'KM', 'SUP', 2, 100000, 150000, 2, getdate(), 0)",
                New SqlParameter("@p", KodePerusahaan), New SqlParameter("@item", Item))
        Dim Urut As String = CStr(Scalar("select urut from purchase_details where kode_barang = '" & Item & "'"))

        Screen.TxtValue.Text = Item
        Screen.BtnCari.PerformClick()
        Screen.BtnTambah.PerformClick()
        Assert.Equal(1, Screen.Lv2.Items.Count)
        Dim Before As String() = PdfFiles()
        Dim Messages As List(Of String) = Dialogs(Sub() Screen.BtnPrint.PerformClick())

        Assert.Equal(New String() {"Anda yakin akan cetak QR Code?"}, Messages.ToArray())
        Dim Text As String = PrintedText(Before, Item)
        Assert.Equal(2, Occurrences(Text, "PST|JAM"))
        Assert.Equal(2, Occurrences(Text, "CASIO|PRIA"))
        Assert.Equal(2, Occurrences(Text, Item))
        Assert.Equal(2, Occurrences(Text, Urut))
        Assert.Equal(1, CInt(Scalar("select counter from purchase_details where urut = " & Urut)))
        Assert.Equal(0, Screen.Lv2.Items.Count)
        Screen.Close()
    End Sub
End Class
