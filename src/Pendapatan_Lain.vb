''' <summary>
''' Sets up an entry form for other-income invoices. Kosong resets it by sizing the three list view
''' columns, taking the invoice date from the server and building the next invoice number. It also
''' clears the customer fields, sets the total to "0" and refills the customer-category and
''' technician combo boxes for the current company. The form's Load handler and the refresh button
''' both call Kosong and then focus the customer code box.
''' </summary>
Public Class Pendapatan_Lain

    Private Sub Kosong()
        LvBarang.Columns(0).Width = 71
        LvBarang.Columns(1).Width = 82
        LvBarang.Columns(2).Width = 97
        LvBarang.Columns(3).Width = 92
        LvBarang.Columns(4).Width = 155
        LvBarang.Columns(5).Width = 79
        LvBarang.Columns(6).Width = 85
        LvBarang.Columns(7).Width = 62
        LvBarang.Columns(8).Width = 81
        LvPLL.Columns(0).Width = 71
        LvPLL.Columns(1).Width = 82
        LvPLL.Columns(2).Width = 97
        LvPLL.Columns(3).Width = 92
        LvPLL.Columns(4).Width = 155
        LvPLL.Columns(5).Width = 79
        LvPLL.Columns(6).Width = 85
        LvPLL.Columns(7).Width = 62
        LvPLL.Columns(8).Width = 81
        LvPLL.Columns(9).Width = 40
        LvPLL.Columns(10).Width = 66
        LvPLL.Columns(11).Width = 96
        LvCust.Columns(0).Width = 90
        LvCust.Columns(1).Width = 92
        LvCust.Columns(2).Width = 254
        LvCust.Columns(3).Width = 426
        ' The date must be set before the invoice number is built, because the number's prefix
        ' uses this date's year and month.
        TglFaktur.Value = GetServerDate()
        ' The prefix is "PL", then xKodeSO, then the yyMM of the date. Get_Last_Number gets the
        ' value to append by checking existing no_faktur values of this company whose first 8
        ' characters equal that prefix.
        TxtNoFaktur.Text = "PL" & xKodeSO & Format(Me.TglFaktur.Value, "yyMM") & _
                           General_Class.Get_Last_Number("Pendapatan_Lain", "no_faktur", 4, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", "PL" & xKodeSO & Format(Me.TglFaktur.Value, "yyMM"))
        ' One connection serves both readers below and is closed only after the second one.
        OpenConn()
        CmbKCust.Items.Clear()
        SQL = "Select kode_kategori from kategori_customer where kode_perusahaan = '" & KodePerusahaan & "' order by kode_kategori"
        Using Rs As SqlClient.SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                CmbKCust.Items.Add(Rs!kode_kategori)
            Loop
        End Using
        ' The first entry is selected only if there is one, since setting SelectedIndex to 0 on an
        ' empty list would throw.
        If CmbKCust.Items.Count <> 0 Then CmbKCust.SelectedIndex = 0

        TxtKdCust.Text = ""
        TxtNama.Text = ""
        TxtAlamat.Text = ""
        TxtKet.Text = ""
        TxtTotal.Text = "0"
        CmbTeknisi.Items.Clear()
        SQL = "Select kode_teknisi from teknisi where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & xKodeSO & "' order by kode_teknisi"
        Using Rs As SqlClient.SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                CmbTeknisi.Items.Add(Rs!kode_teknisi)
            Loop
        End Using
        If CmbTeknisi.Items.Count <> 0 Then CmbTeknisi.SelectedIndex = 0
        CloseConn()
    End Sub

    Private Sub Pendapatan_Lain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The list views are placed before Kosong runs.
        LvCust.Location = New Point(13, 85)
        LvBarang.Location = New Point(20, 258)
        Kosong()
        TxtKdCust.Focus()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong()
        TxtKdCust.Focus()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

End Class
