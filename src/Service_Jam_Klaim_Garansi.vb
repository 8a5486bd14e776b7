' Lets the user search service_jam invoices for rows that have a non-null tgl_ambil detail and a
' non-null tgl_garansi item, then drill down and load one item into the claim fields. Control
' moves in stages. BtnCari_Click fills LvService. Clicking an invoice fills LvDetails, and
' clicking a detail line fills LvDetailsBarang. Clicking an item checks its warranty date, then
' copies the focused rows of all three lists into the text boxes and loads the related lists. Each
' stage reads the FocusedItem of the earlier lists, and it reads columns by the index the previous
' handler wrote them at. Each stage with queries runs them between OpenConn and CloseConn.
Partial Public Class Service_Jam_Klaim_Garansi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the column expressions picked by CmbParam.SelectedIndex. BtnCari_Click pastes the
    ''' entry straight into the WHERE clause, so its order must match the combo's items.
    ''' </summary>
    Private ArrParam As ArrayList
    ''' <summary>
    ''' Scratch row shared by every handler. Each handler reassigns it for each reader row, so it
    ''' carries no meaning from one event to the next.
    ''' </summary>
    Private Lv As ListViewItem

    Friend WithEvents CmbParam As System.Windows.Forms.ComboBox
    Friend WithEvents TxtValue As System.Windows.Forms.TextBox
    Friend WithEvents LvService As System.Windows.Forms.ListView
    Friend WithEvents BtnCari As System.Windows.Forms.Button
    Friend WithEvents ChkLain As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTgl As System.Windows.Forms.CheckBox
    Friend WithEvents Tgl1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Tgl2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtCustomer As System.Windows.Forms.TextBox
    Friend WithEvents TxtTgl As System.Windows.Forms.TextBox
    Friend WithEvents TxtNoFaktur As System.Windows.Forms.TextBox
    Friend WithEvents TxtPermintaan As System.Windows.Forms.TextBox
    Friend WithEvents TxtKondisi As System.Windows.Forms.TextBox
    Friend WithEvents TxtTeknisi As System.Windows.Forms.TextBox
    Friend WithEvents LvBarang As System.Windows.Forms.ListView
    Friend WithEvents TxtJlhBarang As System.Windows.Forms.TextBox
    Friend WithEvents BtnSimpan As System.Windows.Forms.Button
    Friend WithEvents TglKlaim As System.Windows.Forms.DateTimePicker
    Friend WithEvents LBarang As System.Windows.Forms.ListView
    Friend WithEvents BtnHapus As System.Windows.Forms.Button
    Friend WithEvents LvDetails As System.Windows.Forms.ListView
    Friend WithEvents TxtJnsService As System.Windows.Forms.TextBox
    Friend WithEvents TxtDP As System.Windows.Forms.TextBox
    Friend WithEvents TxtGT As System.Windows.Forms.TextBox
    Friend WithEvents TxtKdBarang As System.Windows.Forms.TextBox
    Friend WithEvents TxtMerk As System.Windows.Forms.TextBox
    Friend WithEvents TxtJenis As System.Windows.Forms.TextBox
    Friend WithEvents TxtCabang As System.Windows.Forms.TextBox
    Friend WithEvents TxtWarnaTali As System.Windows.Forms.TextBox
    Friend WithEvents TxtJnsTali As System.Windows.Forms.TextBox
    Friend WithEvents TxtWarnaDial As System.Windows.Forms.TextBox
    Friend WithEvents TxtNoUrut As System.Windows.Forms.TextBox
    Friend WithEvents LvKet As System.Windows.Forms.ListView
    Friend WithEvents TxtKet As System.Windows.Forms.TextBox
    Friend WithEvents LvBrg As System.Windows.Forms.ListView
    Friend WithEvents LvKlaim As System.Windows.Forms.ListView
    Friend WithEvents LvKlaimDetails As System.Windows.Forms.ListView
    Friend WithEvents LvDetailsBarang As System.Windows.Forms.ListView
    Friend WithEvents TglGaransi As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtSeri As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Enter here moves focus to the value box, and Enter there moves it to the search button,
    ''' giving a keyboard path of combo, value, search.
    ''' </summary>
    Private Sub CmbParam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbParam.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtValue.Focus()
        End If
    End Sub

    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari.Focus()
        End If
    End Sub

    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        ' At least one search mode must be checked. A parameter and a non-blank value are demanded
        ' only when ChkLain is on. When both modes are checked, both filters are ANDed.
        If ChkTgl.Checked = False And ChkLain.Checked = False Then
            MessageBox.Show("Pilih salah satu model pencarian!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ChkTgl.Focus()
            Exit Sub
        Else
            If ChkLain.Checked = True Then
                If CmbParam.SelectedIndex = -1 Then
                    MessageBox.Show("Parameter pencarian harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbParam.Focus()
                    Exit Sub
                ElseIf TxtValue.Text.Trim.Length = 0 Then
                    MessageBox.Show("Value pencarian harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtValue.Focus()
                    Exit Sub
                End If
            End If
        End If

        Kosong(False)
        OpenConn()

        ' Holds the last invoice number added. The joins return one row per matching item, so an
        ' invoice with two detail lines of three items each yields six rows. The check below turns
        ' those six rows into one list entry.
        Dim NoFaktur As String = ""
        LvService.Items.Clear()
        SQL = "select a.*,b.nama "
        SQL += "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_customer = b.kode_customer "
        SQL += "inner join service_jam_details as c on a.kode_perusahaan = c.kode_perusahaan and a.no_faktur = c.no_faktur "
        SQL += "inner join service_jam_barang as d on c.kode_perusahaan = d.kode_perusahaan and c.no_faktur = d.no_faktur and c.urutan = d.urutan "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        ' An invoice qualifies if any of its detail lines has a tgl_ambil with an item that has a
        ' tgl_garansi, and if its batal is null.
        SQL += "not c.tgl_ambil is null and not d.tgl_garansi is null and a.batal is null "
        If ChkTgl.Checked = True Then
            ' BETWEEN includes both formatted dates. If Tgl1 is later than Tgl2, no rows match.
            SQL &= "and a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' "
        End If
        If ChkLain.Checked = True Then
            ' Apostrophes in the value are doubled, and the % on both sides lets the value match
            ' anywhere within the chosen column.
            SQL &= "and " & ArrParam(CmbParam.SelectedIndex) & " like '%" & TxtValue.Text.Replace("'", "''") & "%' "
        End If
        ' Rows of one invoice share the same tanggal and no_faktur, so this ordering keeps them
        ' adjacent. That is what lets the NoFaktur comparison add each invoice only once.
        SQL += "order by a.tanggal desc,a.no_faktur"
        Using dr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While dr.Read
                If NoFaktur <> dr.Item("no_faktur") Then
                    ' Column layout is read back by index in LvDetailsBarang_Click: 0 invoice, 1
                    ' date, 2 name | customer | category, 3 technician, 4 keterangan, 5 grand
                    ' total, 6 dp, 7 service type.
                    Lv = LvService.Items.Add(dr.Item("no_faktur"))
                    Lv.SubItems.Add(Format(dr.Item("tanggal"), "yyyy-MM-dd"))
                    Lv.SubItems.Add(dr.Item("nama") & " | " & dr.Item("kode_customer") & " | " & dr.Item("kode_kategori"))
                    Lv.SubItems.Add(dr.Item("kode_teknisi"))
                    Lv.SubItems.Add(General_Class.CekNULL(dr.Item("keterangan")))
                    ' N0 gives group separators and no decimals, such as 1500000 shown as
                    ' 1,500,000 under an en-US culture. These formatted strings are copied into
                    ' TxtGT and TxtDP as they are.
                    Lv.SubItems.Add(Format(dr.Item("grand_total"), "N0"))
                    Lv.SubItems.Add(Format(dr.Item("dp"), "N0"))
                    ' A jenis_service other than 1, 2 or 3 adds no eighth column, which leaves the
                    ' row one subitem short.
                    Select Case dr.Item("jenis_service")
                        Case "1"
                            Lv.SubItems.Add("Service Cepat")
                        Case "2"
                            Lv.SubItems.Add("Service BT/TJ")
                        Case "3"
                            Lv.SubItems.Add("Service Umum")
                    End Select
                    NoFaktur = dr.Item("no_faktur")
                End If
            Loop
        End Using

        CloseConn()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong(True)
        ChkTgl.Focus()
    End Sub

    Private Sub LvService_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvService.Click
        ' Without rows there is no focused invoice to read.
        If LvService.Items.Count = 0 Then
            Exit Sub
        End If
        OpenConn()

        LvDetails.Items.Clear()
        LvDetailsBarang.Items.Clear()
        ' Loads every detail line of the focused invoice, including lines without tgl_ambil.
        ' Column 9 keeps urutan, which LvDetails_Click uses to find the line's items.
        SQL = "select * from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & LvService.FocusedItem.Text.Replace("'", "''") & "'"
        Using dr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While dr.Read
                Lv = LvDetails.Items.Add(dr.Item("kode_stock_owner"))
                Lv.SubItems.Add(dr.Item("kode_jenis"))
                Lv.SubItems.Add(dr.Item("kode_merk"))
                Lv.SubItems.Add(dr.Item("kode_barang"))
                Lv.SubItems.Add(dr.Item("warna_dial"))
                Lv.SubItems.Add(dr.Item("jenis_tali"))
                Lv.SubItems.Add(dr.Item("warna_tali"))
                Lv.SubItems.Add(dr.Item("kondisi"))
                Lv.SubItems.Add(dr.Item("permintaan"))
                Lv.SubItems.Add(dr.Item("urutan"))
                ' Null dates become empty strings, so every row keeps the same twelve columns.
                If IsDBNull(dr.Item("tgl_selesai")) = True Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(dr.Item("tgl_selesai"), "yyyy-MM-dd"))
                End If
                If IsDBNull(dr.Item("tgl_ambil")) = True Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(dr.Item("tgl_ambil"), "yyyy-MM-dd"))
                End If
            Loop
        End Using

        CloseConn()
    End Sub

    Private Sub LvDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvDetails.Click
        If LvDetails.Items.Count = 0 Then
            Exit Sub
        End If
        OpenConn()

        LvDetailsBarang.Items.Clear()
        ' Items are keyed by the invoice number plus urutan. That means the invoice clicked
        ' earlier must still be the focused item in LvService.
        SQL = "select * from service_jam_barang where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & LvService.FocusedItem.Text.Replace("'", "''") & "' and "
        SQL &= "urutan = '" & LvDetails.FocusedItem.SubItems(9).Text.Replace("'", "''") & "'"
        Using dr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While dr.Read
                Lv = LvDetailsBarang.Items.Add(dr.Item("kode_stock_owner"))
                Lv.SubItems.Add(dr.Item("kode_jenis"))
                Lv.SubItems.Add(dr.Item("kode_merk"))
                Lv.SubItems.Add(dr.Item("kode_kategori"))
                Lv.SubItems.Add(dr.Item("kode_barang"))
                Lv.SubItems.Add(Format(dr.Item("jumlah"), "N0"))
                Lv.SubItems.Add(Format(dr.Item("harga"), "N0"))
                Lv.SubItems.Add(Format(dr.Item("diskon_nominal"), "N0"))
                ' The line total is jumlah × harga minus diskon_nominal, so 2 × 150,000 − 20,000 =
                ' 280,000. The discount is applied once per line, not per unit.
                Lv.SubItems.Add(Format((dr.Item("jumlah") * dr.Item("harga")) - dr.Item("diskon_nominal"), "N0"))
                Lv.SubItems.Add(dr.Item("lama_garansi"))
                ' Column 10 holds the warranty date as yyyy-MM-dd, or an empty string.
                ' LvDetailsBarang_Click parses it with CDate.
                If IsDBNull(dr.Item("tgl_garansi")) = True Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(dr.Item("tgl_garansi"), "yyyy-MM-dd"))
                End If
            Loop
        End Using

        CloseConn()
    End Sub

    Private Sub LvDetailsBarang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvDetailsBarang.Click
        If LvDetailsBarang.Items.Count = 0 Then
            Exit Sub
        End If
        Dim Tgl As Date = GetServerDate()
        ' The server date is used, not the local clock. The comparison is strict, so the warranty
        ' still counts on its last day unless the server date carries a time of day. A null
        ' tgl_garansi shows as an empty string and is treated as having no warranty.
        If LvDetailsBarang.FocusedItem.SubItems(10).Text.Length = 0 OrElse Tgl > CDate(LvDetailsBarang.FocusedItem.SubItems(10).Text) Then
            MessageBox.Show("Garansi sudah lewat!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        OpenConn()

        ' Header fields come from the LvService columns written in BtnCari_Click. Note that the
        ' service type sits at index 7 and the note at index 4.
        TxtNoFaktur.Text = LvService.FocusedItem.Text
        TxtTgl.Text = LvService.FocusedItem.SubItems(1).Text
        TxtCustomer.Text = LvService.FocusedItem.SubItems(2).Text
        TxtTeknisi.Text = LvService.FocusedItem.SubItems(3).Text
        TxtJnsService.Text = LvService.FocusedItem.SubItems(7).Text
        TxtGT.Text = LvService.FocusedItem.SubItems(5).Text
        TxtDP.Text = LvService.FocusedItem.SubItems(6).Text
        TxtKet.Text = LvService.FocusedItem.SubItems(4).Text

        ' Detail fields come from LvDetails columns 0 to 9, in the order LvService_Click wrote
        ' them.
        TxtCabang.Text = LvDetails.FocusedItem.Text
        TxtJenis.Text = LvDetails.FocusedItem.SubItems(1).Text
        TxtMerk.Text = LvDetails.FocusedItem.SubItems(2).Text
        TxtKdBarang.Text = LvDetails.FocusedItem.SubItems(3).Text
        TxtWarnaDial.Text = LvDetails.FocusedItem.SubItems(4).Text
        TxtJnsTali.Text = LvDetails.FocusedItem.SubItems(5).Text
        TxtWarnaTali.Text = LvDetails.FocusedItem.SubItems(6).Text
        TxtKondisi.Text = LvDetails.FocusedItem.SubItems(7).Text
        TxtPermintaan.Text = LvDetails.FocusedItem.SubItems(8).Text
        TxtNoUrut.Text = LvDetails.FocusedItem.SubItems(9).Text

        ' This CDate parse is reached only after the check above has ruled out an empty column 10.
        ' TxtSeri takes column 4, which is kode_barang.
        TglGaransi.Value = CDate(LvDetailsBarang.FocusedItem.SubItems(10).Text)
        TxtSeri.Text = LvDetailsBarang.FocusedItem.SubItems(4).Text

        LvKet.Items.Clear()
        ' Notes are filtered by invoice only, so they cover all detail lines, not just the
        ' selected one.
        SQL = "Select keterangan,harga from service_jam_details_ket where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & LvService.FocusedItem.Text.Replace("'", "''") & "'"
        Using dr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While dr.Read
                Lv = LvKet.Items.Add(dr.Item("keterangan"))
                Lv.SubItems.Add(Format(dr.Item("harga"), "N0"))
            Loop
        End Using

        LvBrg.Items.Clear()
        ' Loads every item of the invoice across all its detail lines. Unlike LvDetails_Click,
        ' there is no urutan filter here.
        SQL = "Select * from service_jam_barang where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & LvService.FocusedItem.Text.Replace("'", "''") & "'"
        Using dr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While dr.Read
                Lv = LvBrg.Items.Add(dr.Item("kode_stock_owner"))
                Lv.SubItems.Add(dr.Item("kode_jenis"))
                Lv.SubItems.Add(dr.Item("kode_merk"))
                Lv.SubItems.Add(dr.Item("kode_kategori"))
                Lv.SubItems.Add(dr.Item("kode_barang"))
                Lv.SubItems.Add(Format(dr.Item("jumlah"), "N0"))
                Lv.SubItems.Add(Format(dr.Item("harga"), "N0"))
                Lv.SubItems.Add(Format((dr.Item("jumlah") * dr.Item("harga")) - dr.Item("diskon_nominal"), "N0"))
            Loop
        End Using

        LvKlaim.Items.Clear()
        ' Lists earlier claims for this invoice whose batal is null.
        SQL = "Select no_klaim_garansi,tanggal,kondisi,permintaan from service_jam_klaim_garansi "
        SQL &= "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & LvService.FocusedItem.Text.Replace("'", "''") & "' and batal is null"
        Using dr As SqlClient.SqlDataReader = Open(SQL, False)
            Do While dr.Read
                Lv = LvKlaim.Items.Add(dr.Item("no_klaim_garansi"))
                Lv.SubItems.Add(Format(dr.Item("tanggal"), "yyyy-MM-dd"))
                Lv.SubItems.Add(General_Class.CekNULL(dr.Item("kondisi")))
                Lv.SubItems.Add(General_Class.CekNULL(dr.Item("permintaan")))
            Loop
        End Using

        ' Clearing the claim lists and enabling only BtnSimpan puts the form into new-claim entry.
        ' TglKlaim uses the local clock, while the warranty check uses the server date.
        LvKlaimDetails.Items.Clear()
        LvBarang.Items.Clear()

        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
        TglKlaim.Value = Now.Date

        CloseConn()
    End Sub

    Private Sub TxtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKodeBarang.KeyDown
        ' The Down arrow jumps from the code box into the LBarang list.
        If e.KeyCode = Keys.Down Then
            LBarang.Focus()
        End If
    End Sub

    Private Sub TxtKodeBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKodeBarang.KeyPress
        ' Enter moves focus to the quantity box and hides LBarang.
        If e.KeyChar = Chr(13) Then
            TxtJlhBarang.Focus()
            LBarang.Visible = False
        End If
        ' A typed single quote, Chr(39), is replaced with Chr(0) so that it is not entered as a
        ' quote.
        If e.KeyChar = Chr(39) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

End Class
