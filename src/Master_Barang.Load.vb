' Sets up the item master form when it loads. It sizes the list view's columns and fills CmbKolom
' with column names. It then resets the date and column filter controls, calls Kosong and puts
' focus on CmbSO.
Partial Public Class Master_Barang
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the form's Load event, before the form is first shown, so these settings are in
    ''' place when the user first sees it.
    ''' </summary>
    Private Sub Master_Barang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Widths are in pixels for indexes 0 to 30, so LvBarang must already hold at least 31
        ' columns; with fewer, Columns.Item throws ArgumentOutOfRangeException.
        LvBarang.Columns.Item(0).Width = 70
        LvBarang.Columns.Item(1).Width = 90
        LvBarang.Columns.Item(2).Width = 100
        LvBarang.Columns.Item(3).Width = 140
        LvBarang.Columns.Item(4).Width = 200
        LvBarang.Columns.Item(5).Width = 80
        LvBarang.Columns.Item(6).Width = 70
        LvBarang.Columns.Item(7).Width = 70
        LvBarang.Columns.Item(8).Width = 50
        LvBarang.Columns.Item(9).Width = 50
        LvBarang.Columns.Item(10).Width = 80
        LvBarang.Columns.Item(11).Width = 50
        LvBarang.Columns.Item(12).Width = 80
        LvBarang.Columns.Item(13).Width = 50
        LvBarang.Columns.Item(14).Width = 80
        LvBarang.Columns.Item(15).Width = 50
        LvBarang.Columns.Item(16).Width = 80
        LvBarang.Columns.Item(17).Width = 80
        LvBarang.Columns.Item(18).Width = 70
        LvBarang.Columns.Item(19).Width = 80
        LvBarang.Columns.Item(20).Width = 100
        LvBarang.Columns.Item(21).Width = 120
        LvBarang.Columns.Item(22).Width = 50
        LvBarang.Columns.Item(23).Width = 50
        LvBarang.Columns.Item(24).Width = 60
        LvBarang.Columns.Item(25).Width = 150
        LvBarang.Columns.Item(26).Width = 150
        LvBarang.Columns.Item(27).Width = 60
        LvBarang.Columns.Item(28).Width = 100
        LvBarang.Columns.Item(29).Width = 200
        LvBarang.Columns.Item(30).Width = 80

        ' Clearing first leaves exactly these 29 names, even if items were added earlier.
        CmbKolom.Items.Clear()
        CmbKolom.Items.Add("Kode_Stock_Owner")
        CmbKolom.Items.Add("Kode_Jenis")
        CmbKolom.Items.Add("Kode_Merk")
        CmbKolom.Items.Add("Kode_Kategori")
        CmbKolom.Items.Add("Kode_Barang")
        CmbKolom.Items.Add("Harga_Beli")
        CmbKolom.Items.Add("Harga_Jual")
        CmbKolom.Items.Add("Harga_Beli_Awal")
        CmbKolom.Items.Add("PPn")
        CmbKolom.Items.Add("Disc1")
        CmbKolom.Items.Add("Rp_Disc1")
        CmbKolom.Items.Add("Disc2")
        CmbKolom.Items.Add("Rp_Disc2")
        CmbKolom.Items.Add("Disc3")
        CmbKolom.Items.Add("Rp_Disc3")
        CmbKolom.Items.Add("Disc4")
        CmbKolom.Items.Add("Rp_Disc4")
        CmbKolom.Items.Add("Harga_Beli_Bersih")
        CmbKolom.Items.Add("Harga_Beli_PPn")
        CmbKolom.Items.Add("Kode_Modal")
        CmbKolom.Items.Add("Kode_Supplier")
        CmbKolom.Items.Add("Nama")
        CmbKolom.Items.Add("Satuan")
        CmbKolom.Items.Add("Stock")
        CmbKolom.Items.Add("Aktif")
        CmbKolom.Items.Add("Garansi")
        CmbKolom.Items.Add("Garansi_Baterai")
        CmbKolom.Items.Add("Bonus")
        CmbKolom.Items.Add("Modal_Non_Value")

        ' Both pickers start at the current date and time, so the default range is a single moment
        ' today.
        ChkTgl.Checked = True
        Tgl1.Value = Now
        Tgl2.Value = Now
        ChkKolom.Checked = False
        ' An index of -1 leaves no column selected, which matches the unchecked ChkKolom and the
        ' empty TxtValue.
        CmbKolom.SelectedIndex = -1
        TxtValue.Text = ""
        ' Kosong is called after every filter default is set, and focus moves last so nothing
        ' after it shifts it.
        Kosong()
        CmbSO.Focus()
    End Sub
End Class
