''' <summary>
''' Lists purchase orders that still have unreceived quantity, lets a user authorize, un-authorize
''' or reject them, and turns the checked lines of an authorized order into a purchase invoice.
''' BtnTampil_Click fills LvPO, and clicking a row fills LvDetail with that order's lines, whose
''' hidden last column keeps each line's urut key. HitungAll recalculates each line's cascading
''' discounts and net total, then sums the checked lines into subtotal, 11% PPN and grand total, and
''' LvDetail_ItemChecked refreshes those sums as boxes change. BtnUpdate_Click validates the form,
''' then in one transaction writes the invoice header and lines, lowers the order's remaining
''' quantity, raises stock and posts a journal, and then prints through Cetak_Faktur. The
''' authorization menu actions each rewrite the order's otorisasi1 flag and then reload the list by
''' calling BtnTampil_Click directly.
''' </summary>
Public Class Purchase_Order_Otorisasi
    ''' <summary>
    ''' Row being built by the current reader loop. BtnTampil_Click and LvPO_Click both reuse it, so
    ''' it only holds the last row either of them added.
    ''' </summary>
    Dim Lv As ListViewItem
    ''' <summary>
    ''' Journal voucher number fetched inside the BtnUpdate_Click transaction and used for the
    ''' Jurnal header and all of its Detail_Jurnal lines.
    ''' </summary>
    Dim KodeVoucher As String
    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal, for example AB'C
    ''' becomes AB''C. An empty string comes back empty.
    ''' </summary>
    Private Function Teks(ByVal Nilai As String) As String
        Return Nilai.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Resets the form to its starting state. It runs on load and again after a successful invoice
    ''' save, so anything left from the previous order is cleared.
    ''' </summary>
    Private Sub Kosong()
        With LvPO
            .Columns(0).Width = 114
            .Columns(1).Width = 92
            .Columns(2).Width = 232
            .Columns(3).Width = 83
            .Columns(4).Width = 72
            .Columns(5).Width = 89
            .Columns(6).Width = 81
            .Columns(7).Width = 140
            .Columns(8).Width = 140
            .Columns(9).Width = 140
        End With
        ' Column order here matches the order LvPO_Click adds sub-items: 0-6 are the item key
        ' parts, 7 ordered, 8 received, 9 remaining, 10 price, 11 net total, 12-19 discount
        ' percent and amount pairs, 20 nominal discount, 21 urut.
        With LvDetail
            .Columns(0).Width = 70
            .Columns(1).Width = 71
            .Columns(2).Width = 120
            .Columns(3).Width = 82
            .Columns(4).Width = 70
            .Columns(5).Width = 70
            .Columns(6).Width = 140
            .Columns(7).Width = 40
            .Columns(8).Width = 50
            .Columns(9).Width = 40
            .Columns(10).Width = 68
            .Columns(11).Width = 90
            .Columns(12).Width = 60
            .Columns(13).Width = 80
            .Columns(14).Width = 60
            .Columns(15).Width = 80
            .Columns(16).Width = 60
            .Columns(17).Width = 80
            .Columns(18).Width = 60
            .Columns(19).Width = 80
            .Columns(20).Width = 90
            ' Width 0 hides urut, the key that BtnUpdate_Click uses to find the order detail row
            ' when it copies and decrements it.
            .Columns(21).Width = 0
        End With
        ' Turning the date filter off also disables both pickers, the same rule
        ' ChkTgl_CheckedChanged keeps.
        ChkTgl.Checked = False
        Tgl1.Enabled = False
        Tgl2.Enabled = False
        ' If this changes the box, ChkPPN_CheckedChanged runs HitungAll.
        ChkPPN.Checked = True
        LvPO.Items.Clear()
        LvDetail.Items.Clear()
        TglInv.Value = Now.Date
        TglJT.Value = Now.Date
        TglTerima.Value = Now.Date
        ' Zero defaults keep the required-field checks in BtnUpdate_Click satisfied until the user
        ' types other amounts.
        TxtSubTotal.Text = "0"
        TxtPPN.Text = "0"
        TxtGTotal.Text = "0"
        ChkOngkir.Checked = False
        TxtOngkir.Text = "0"
        TxtBPromo.Text = "0"
        TxtBOp.Text = "0"
        TxtBBunga.Text = "0"
    End Sub
    ''' <summary>
    ''' Fills the due-day choices before Kosong resets the grids, so CmbJT_SelectedIndexChanged can
    ''' later add 1 to 90 days to the order date.
    ''' </summary>
    Private Sub Purchase_Order_Otorisasi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CmbJT.Items.Clear()
        For Angka As Integer = 1 To 90
            CmbJT.Items.Add(Angka)
        Next
        Kosong()
        ChkTgl.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves focus along ChkTgl, Tgl1, Tgl2, BtnTampil, so the filter can be run from the
    ''' keyboard.
    ''' </summary>
    Private Sub ChkTgl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl1.Focus()
        End If
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnTampil.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Loads orders for the current company that are not rejected and still have remaining quantity
    ''' across their lines.
    ''' </summary>
    Private Sub BtnTampil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTampil.Click
        SQL = "Select a.no_faktur,a.tanggal,b.nama,a.kode_supplier,a.userid,a.ppn,a.gtotal,a.id_otorisasi1,a.tgl_otorisasi1,a.tgl_input,a.tgl_update,a.otorisasi1,"
        SQL += "sum(c.sisa) as sisa "
        SQL += "From Purchase_Order as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_supplier = b.kode_supplier "
        SQL += "inner join Purchase_Order_Details as c on a.kode_perusahaan = c.kode_perusahaan and a.no_faktur = c.no_faktur "
        ' Orders flagged X by TolakOtorisasi are left out here, so a rejected order disappears
        ' from the list.
        SQL += "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and otorisasi1 <> 'X' "
        ' The date range applies only while ChkTgl is checked. Both ends are inclusive because
        ' BETWEEN is used.
        If ChkTgl.Checked Then
            SQL = SQL & "and a.Tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "'"
        End If
        SQL += "Group by a.no_faktur,a.tanggal,b.nama,a.kode_supplier,a.userid,a.ppn,a.gtotal,a.id_otorisasi1,a.tgl_otorisasi1,a.tgl_input,a.tgl_update,a.otorisasi1 "
        ' Orders whose detail lines sum to zero remaining are fully received and are filtered out
        ' after grouping.
        SQL += "Having Sum(c.sisa) <> 0"

        ' Both grids are emptied so a stale detail list can't be posted against a different order.
        LvPO.Items.Clear()
        LvDetail.Items.Clear()

        OpenConn()
        Using Rs As SqlClient.SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                Lv = LvPO.Items.Add(Rs("no_faktur"))
                Lv.SubItems.Add(Format(Rs("tanggal"), "yyyy-MM-dd"))
                ' Supplier name and code share one column split by a pipe. BtnUpdate_Click splits
                ' on that pipe and takes the second piece as the supplier code.
                Lv.SubItems.Add(Rs("nama") & " | " & Rs("kode_supplier"))
                Lv.SubItems.Add(Rs("userid"))
                Lv.SubItems.Add(Format(Rs("ppn"), "N0"))
                Lv.SubItems.Add(Format(Rs("gtotal"), "N0"))
                ' Column 6 holds the authorizing user. BtnUpdate_Click refuses to invoice a row
                ' whose column 6 is empty.
                Lv.SubItems.Add(General_Class.CekNULL(Rs("id_otorisasi1")))
                If IsDBNull(Rs("tgl_otorisasi1")) Then
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add(Format(Rs("tgl_otorisasi1"), "yyyy-MM-dd HH:mm:ss"))
                End If
                Lv.SubItems.Add(Format(Rs("tgl_input"), "yyyy-MM-dd HH:mm:ss"))
                Lv.SubItems.Add(Format(Rs("tgl_update"), "yyyy-MM-dd HH:mm:ss"))
                ' Orders flagged T, that is not authorized or cancelled, show coral, and every
                ' other status shows light green.
                If General_Class.CekNULL(Rs("otorisasi1")) = "T" Then
                    Lv.BackColor = Color.Coral
                Else
                    Lv.BackColor = Color.LightGreen
                End If
            Loop
        End Using
        GroupBox2.Text = "Detail Purchase Order"
        CloseConn()
    End Sub

    ''' <summary>
    ''' Checking each row fires LvDetail_ItemChecked once per row, so the totals are recomputed on
    ''' every change.
    ''' </summary>
    Private Sub BtnChkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChkAll.Click
        If LvDetail.Items.Count = 0 Then Exit Sub
        For i As Integer = 0 To LvDetail.Items.Count - 1
            LvDetail.Items(i).Checked = True
        Next
    End Sub

    Private Sub BtnUChkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUChkAll.Click
        If LvDetail.Items.Count = 0 Then Exit Sub
        For i As Integer = 0 To LvDetail.Items.Count - 1
            LvDetail.Items(i).Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Shows the lines of the focused order. It reads FocusedItem, so it relies on the click having
    ''' focused a row.
    ''' </summary>
    Private Sub LvPO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvPO.Click
        If LvPO.Items.Count = 0 Then Exit Sub
        Dim Cek As Boolean = False
        OpenConn()

        LvDetail.Items.Clear()
        ' The four discount percent and amount pairs come from the barang master joined on the
        ' full item key, not from the order line.
        SQL = "select a.*,b.disc1,b.rp_disc1,b.disc2,b.rp_disc2,b.disc3,b.rp_disc3,b.disc4,b.rp_disc4 "
        SQL += "from purchase_order_details as a inner join barang as b on "
        SQL += "a.kode_perusahaan = b.kode_perusahaan and a.kode_stock_owner = b.kode_stock_owner and "
        SQL += "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
        SQL += "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & Teks(LvPO.FocusedItem.Text) & "' "
        ' Lines are ordered by urut so the grid follows entry order.
        SQL += "order by urut"
        Using Rs As SqlClient.SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                Lv = LvDetail.Items.Add(Rs("kode_stock_owner"))
                Lv.SubItems.Add(Rs("kode_jenis"))
                Lv.SubItems.Add(Rs("kode_merk"))
                Lv.SubItems.Add(Rs("kode_kategori"))
                Lv.SubItems.Add(Rs("kode_modal"))
                Lv.SubItems.Add(Rs("kode_supplier"))
                Lv.SubItems.Add(Rs("kode_barang"))
                Lv.SubItems.Add(Format(Rs("jumlah"), "N0")) 'Pesanan
                ' Received quantity is derived: for example, 10 ordered with 4 remaining shows 6
                ' received.
                Lv.SubItems.Add(Format(Rs("jumlah") - Rs("sisa"), "N0")) 'masuk
                Lv.SubItems.Add(Format(Rs("sisa"), "N0")) 'sisa
                Lv.SubItems.Add(Format(Rs("harga"), "N0"))
                Lv.SubItems.Add(Format(Rs("total"), "N0"))
                Lv.SubItems.Add(Format(Rs("disc1"), "N2"))
                Lv.SubItems.Add(Format(Rs("rp_disc1"), "N0"))
                Lv.SubItems.Add(Format(Rs("disc2"), "N2"))
                Lv.SubItems.Add(Format(Rs("rp_disc2"), "N0"))
                Lv.SubItems.Add(Format(Rs("disc3"), "N2"))
                Lv.SubItems.Add(Format(Rs("rp_disc3"), "N0"))
                Lv.SubItems.Add(Format(Rs("disc4"), "N2"))
                Lv.SubItems.Add(Format(Rs("rp_disc4"), "N0"))
                Lv.SubItems.Add(Format(Rs("diskon_nominal"), "N0"))
                ' Last sub-item is urut, kept in the hidden column 21.
                Lv.SubItems.Add(Rs("urut"))
                ' Lines with remaining quantity show green, and fully received lines show coral.
                If Rs("sisa") <> 0 Then
                    Lv.BackColor = Color.LightGreen
                Else
                    Lv.BackColor = Color.Coral
                End If
            Loop
        End Using

        GroupBox2.Text = "Detail Purchase Order " & LvPO.FocusedItem.Text
        ' Column 4 is the order's PPN amount. Zero turns PPN off, and a change to the box triggers
        ' HitungAll through ChkPPN_CheckedChanged, which also fills column 11 and the totals.
        If LvPO.FocusedItem.SubItems(4).Text = 0 Then
            ChkPPN.Checked = False
        Else
            ChkPPN.Checked = True
        End If
        CloseConn()
    End Sub

    Private Sub ChkTgl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkTgl.CheckedChanged
        If ChkTgl.Checked = True Then
            Tgl1.Enabled = True
            Tgl2.Enabled = True
        Else
            Tgl1.Enabled = False
            Tgl2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Converts the checked lines of the focused, authorized order into a purchase invoice. All
    ''' checks run before any database write.
    ''' </summary>
    Private Sub BtnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpdate.Click
        Dim Otori_Rp_Up As String
        Dim otori As String = ""
        Dim kode_account As String
        Dim Nomor_faktur As String
        Dim dTgl_sekarang As Date
        Dim Terbilang As String
        Dim PPN As String
        Dim userid_PO As String
        Dim pesan As String

        ' The four cost boxes must not be blank. Their Leave and KeyPress handlers keep them
        ' numeric and default them to 0.
        If TxtOngkir.Text.Trim.Length = 0 Then
            MessageBox.Show("Ongkir harus diisi minimal nol . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtOngkir.Focus()
            Exit Sub
        End If
        If TxtBPromo.Text.Trim.Length = 0 Then
            MessageBox.Show("Biaya promosi harus diisi minimal nol . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtBPromo.Focus()
            Exit Sub
        End If
        If TxtBOp.Text.Trim.Length = 0 Then
            MessageBox.Show("Biaya operasional harus diisi minimal nol . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtBOp.Focus()
            Exit Sub
        End If
        If TxtBBunga.Text.Trim.Length = 0 Then
            MessageBox.Show("Biaya bunga harus diisi minimal nol . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtBBunga.Focus()
            Exit Sub
        End If

        If LvPO.Items.Count = 0 Then
            MessageBox.Show("Data PO belum otorisasi belum ditampilkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            BtnTampil.Focus()
            Exit Sub
        End If
        If LvDetail.Items.Count = 0 Then
            MessageBox.Show("Detail Data PO belum otorisasi belum ditampilkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvPO.Focus()
            Exit Sub
        End If

        ' Column 6 is empty when the order was never authorized or when Batal or Tolak wrote an
        ' empty ID, and such orders can't be invoiced.
        If LvPO.FocusedItem.SubItems(6).Text = "" Then
            MessageBox.Show("Purchase order belum diotorisasi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvPO.Focus()
            Exit Sub
        End If

        If Not Grant_Oto("SIMPAN PURCHASE INVOICE", True) Then Exit Sub
        ' Builds one character per detail row, 1 for checked and 0 for unchecked. For example,
        ' three rows with only the second checked give 010, and a mask with no 1 stops the save.
        For i As Integer = 0 To LvDetail.Items.Count - 1
            If LvDetail.Items(i).Checked Then
                otori = otori & "1"
            Else
                otori = otori & "0"
            End If
        Next
        If InStr(otori, "1", CompareMethod.Text) = 0 Then
            MessageBox.Show("Data item yang diupdate belum dicetang . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvDetail.Focus()
            Exit Sub
        End If
        If TxtNoInv.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor invoice supplier harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtNoInv.Focus()
            Exit Sub
        End If

        OpenConn()
        ' AMBIL KODE ACCOUNT HUTANG
        kode_account = ""
        ' Second piece after splitting on the pipe is the supplier code. The supplier's payable
        ' account is required for the credit line of the journal.
        xSplit = LvPO.FocusedItem.SubItems(2).Text.Split("|")
        Using Rs As SqlClient.SqlDataReader = Open("select kode_account_hutang from suppliers where kode_perusahaan = '" & KodePerusahaan & "' and kode_supplier = '" & Teks(xSplit(1).Trim) & "'", False)
            If Rs.Read Then
                kode_account = Rs("kode_account_hutang")
            End If
        End Using

        ' The order's original creator is carried into the invoice header as userid_PO, separately
        ' from the current user.
        userid_PO = ""
        SQL = "Select userid from purchase_order where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Teks(LvPO.FocusedItem.Text) & "'"
        Using Rs As SqlClient.SqlDataReader = Open(SQL, False)
            If Rs.Read Then
                userid_PO = Rs("userid")
            End If
        End Using
        CloseConn()
        ' Checked after the connection is closed, so an early exit here leaves no connection open.
        If kode_account = "" Then
            MessageBox.Show("Kode account hutang masih kosong . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        pesan = MessageBox.Show("Anda yakin akan update ke pembelian . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If pesan = vbNo Then Exit Sub

        ' Server time is used for the invoice number, the header date and the journal date, so all
        ' three agree.
        dTgl_sekarang = GetServerDate()
        ' Amount in words comes from the order's grand total in LvPO column 5, not from the
        ' recalculated TxtGTotal.
        Terbilang = General_Class.SayRupiah(ChangeDotToNothing(LvPO.FocusedItem.SubItems(5).Text), True)

        ' Invoice number is the date as yyMMdd plus PI, eight characters in all, which matches
        ' Left(no_faktur,8), followed by a sequence from Get_Last_Number.
        Nomor_faktur = Format(dTgl_sekarang, "yyMMdd") & "PI" & General_Class.Get_Last_Number("purchase", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(dTgl_sekarang, "yyMMdd") & "PI")

        xSplit = LvPO.FocusedItem.SubItems(2).Text.Split("|")

        ' Flags are stored as Y or T, the same letters the order table uses.
        PPN = ""
        If ChkPPN.Checked Then
            PPN = "Y"
        Else
            PPN = "T"
        End If

        Otori_Rp_Up = ""
        If ChkOngkir.Checked Then
            Otori_Rp_Up = "Y"
        Else
            Otori_Rp_Up = "T"
        End If

        Try
            ' Runs before the transaction starts so TxtSubTotal, TxtPPN and TxtGTotal match the
            ' current grid when they are written to the header and journal.
            HitungAll()
            OpenConnTrans()
            ' Every ExecuteTrans below runs on this transaction, and nothing is committed until
            ' all inserts and updates have succeeded.
            Cmd.Transaction = Cn.BeginTransaction

            SQL = "Insert Into Purchase (kode_perusahaan,no_faktur,tanggal,kode_supplier,userid,terbilang,flag_ppn,ppn,gtotal,no_faktur_po,lunas,tgl_jt,"
            SQL += "no_invoice_supplier,Tgl_Invoice_Supplier,Tgl_Terima_Barang,Ongkir,Flag_Ongkir,Biaya_Promosi,Biaya_Operasional,Biaya_Bunga,userid_PO)"
            SQL += "Values('" & KodePerusahaan & "','" & Nomor_faktur & "','" & Format(dTgl_sekarang, "yyyy-MM-dd HH:mm:ss") & "','" & Teks(xSplit(1).Trim) & "',"
            SQL += "'" & UserID & "','" & Teks(Terbilang) & "','" & PPN & "','" & ChangeDotToNothing(TxtPPN.Text) & "','" & ChangeDotToNothing(TxtGTotal.Text) & "',"
            SQL += "'" & Teks(LvPO.FocusedItem.Text) & "','T','" & Format(TglJT.Value, "yyyy-MM-dd") & "','" & TxtNoInv.Text.Trim.ToUpper.Replace("'", "''") & "',"
            SQL += "'" & Format(TglInv.Value, "yyyy-MM-dd") & "','" & Format(TglTerima.Value, "yyyy-MM-dd") & "','" & ChangeDotToNothing(TxtOngkir.Text) & "','" & Otori_Rp_Up & "',"
            SQL += "'" & ChangeDotToNothing(TxtBPromo.Text) & "','" & ChangeDotToNothing(TxtBOp.Text) & "','" & ChangeDotToNothing(TxtBBunga.Text) & "','" & Teks(userid_PO) & "')"
            ExecuteTrans(SQL, False, -1, "")

            For i As Integer = 0 To LvDetail.Items.Count - 1
                ' Only checked lines with a nonzero column 9 are posted. Column 9 is the remaining
                ' quantity, or the amount set through UbahJumlah.
                If LvDetail.Items(i).Checked = True AndAlso ChangeDotToNothing(LvDetail.Items(i).SubItems(9).Text) <> 0 Then
                    SQL = "Insert Into Purchase_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,kode_supplier,"
                    SQL += "kode_barang,jumlah,harga,persen_diskon1,nilai_diskon1,persen_diskon2,nilai_diskon2,persen_diskon3,nilai_diskon3,persen_diskon4,nilai_diskon4,"
                    SQL += "diskon_nominal,total,harga_jual,sisa,tgl_beli)"
                    ' Copies price, discounts, total and selling price from the order detail row
                    ' found by urut. Only jumlah and sisa take the quantity from column 9, and
                    ' tgl_beli takes the server time.
                    SQL += "Select kode_perusahaan,'" & Nomor_faktur & "',kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,kode_supplier,"
                    SQL += "kode_barang," & ChangeDotToNothing(LvDetail.Items(i).SubItems(9).Text) & ",harga,persen_diskon1,nilai_diskon1,persen_diskon2,nilai_diskon2,persen_diskon3,nilai_diskon3,persen_diskon4,nilai_diskon4,"
                    SQL += "diskon_nominal,total,harga_jual," & ChangeDotToNothing(LvDetail.Items(i).SubItems(9).Text) & ",'"
                    SQL += Format(dTgl_sekarang, "yyyy-MM-dd HH:mm:ss") & "' "
                    SQL += "from Purchase_Order_Details "
                    SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and urut = '" & Teks(LvDetail.Items(i).SubItems(21).Text) & "'"
                    ExecuteTrans(SQL, False, -1, "")

                    ' Lowers the order line's remaining quantity by the amount invoiced. For
                    ' example, 10 remaining with 4 posted leaves 6, so the order reappears in
                    ' BtnTampil_Click until the sum is zero.
                    SQL = "Update Purchase_Order_Details Set Sisa = Sisa - " & ChangeDotToNothing(LvDetail.Items(i).SubItems(9).Text) & " "
                    SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and urut = '" & Teks(LvDetail.Items(i).SubItems(21).Text) & "'"
                    ExecuteTrans(SQL, False, -1, "")

                    ' Stock rises by the same quantity. The item is matched on all seven key
                    ' columns read back from the grid.
                    SQL = "Update Barang set stock = stock + " & ChangeDotToNothing(LvDetail.Items(i).SubItems(9).Text) & " "
                    SQL += "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL += "kode_stock_owner = '" & Teks(LvDetail.Items(i).Text) & "' and "
                    SQL += "kode_jenis = '" & Teks(LvDetail.Items(i).SubItems(1).Text) & "' and "
                    SQL += "kode_merk = '" & Teks(LvDetail.Items(i).SubItems(2).Text) & "' and "
                    SQL += "kode_kategori = '" & Teks(LvDetail.Items(i).SubItems(3).Text) & "' and "
                    SQL += "kode_modal = '" & Teks(LvDetail.Items(i).SubItems(4).Text) & "' and "
                    SQL += "kode_supplier = '" & Teks(LvDetail.Items(i).SubItems(5).Text) & "' and "
                    SQL += "kode_barang = '" & Teks(LvDetail.Items(i).SubItems(6).Text) & "'"
                    ExecuteTrans(SQL, False, -1, "")
                End If
            Next

            ' JURNAL
            KodeVoucher = GetLastNumber(Format(dTgl_sekarang, "yyyyMM"), "JE01", KodePerusahaan)
            ' Journal header is tied to the invoice by Ref_No. KodeVoucher is numbered per year
            ' and month under JE01.
            SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & KodeVoucher & "','"
            SQL = SQL & Format(dTgl_sekarang, "yyyy-MM-dd HH:mm:ss") & "','"
            SQL = SQL & "PEMBELIAN : " & Nomor_faktur & "','" & UserID & "','" & Nomor_faktur & "','" & xProyek & "')"
            ExecuteTrans(SQL, False, -1, "")

            ' Debit inventory with the subtotal. For example, a subtotal of 8,500 is debited here.
            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPersediaan & "','"
            SQL = SQL & "PERSEDIAAN : " & Nomor_faktur & "','" & ChangeDotToNothing(TxtSubTotal.Text) & "',0,1)"
            ExecuteTrans(SQL, False, -1, "")

            ' The PPN debit line is skipped when the tax is zero, so untaxed invoices have only
            ' two detail lines.
            If ChangeDotToNothing(TxtPPN.Text) <> 0 Then
                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & KPPNMasukan & "','"
                SQL = SQL & "PPN MASUKAN : " & Nomor_faktur & "','" & ChangeDotToNothing(TxtPPN.Text) & "',0,1)"
                ExecuteTrans(SQL, False, -1, "")
            End If

            ' Credit payables with the grand total. With an 8,500 subtotal and 935 PPN, this
            ' credit is 9,435, which equals the two debits.
            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "Values ('" & KodePerusahaan & "','" & KodeVoucher & "','" & Teks(kode_account) & "','"
            SQL = SQL & "HUTANG DAGANG : " & Nomor_faktur & "',0,'" & ChangeDotToNothing(TxtGTotal.Text) & "',1)"
            ExecuteTrans(SQL, False, -1, "")
            ' Commit comes before printing, so the report query can find the new Purchase row.
            Cmd.Transaction.Commit()

            ' Prints before CloseTrans, while the transactional connection is still open for
            ' BindingTrans.
            Cetak_Faktur(Nomor_faktur)

            CloseTrans()
            Kosong()
            ChkTgl.Focus()
            My.Forms.Print_Form.Focus()

        Catch ex As Exception
            ' Any failure in HitungAll, the inserts or the print lands here. The error is logged
            ' with the sender, shown to the user, and the form is left as it was.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the Purchase_Invoice report for one invoice number in the shared print form. If no
    ''' matching Purchase row is found, nothing is shown.
    ''' </summary>
    Private Sub Cetak_Faktur(ByVal Nomor_Faktur As String)
        Dim rpt As Purchase_Invoice

        SQL = "select top 1 no_faktur from Purchase where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & Nomor_Faktur & "'"
        Using ds As DataSet = BindingTrans(SQL, False)

            ' Exits without building a report when the invoice row isn't there.
            If ds.Tables("MyTable").Rows.Count = 0 Then
                Exit Sub
            End If
            rpt = New Purchase_Invoice
            Dim crParameterDiscreteValue As CrystalDecisions.Shared.ParameterDiscreteValue
            Dim crParameterFieldDefinitions As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
            Dim crParameterFieldDefinition As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
            Dim crParameterValues As CrystalDecisions.Shared.ParameterValues
            With My.Forms.Print_Form
                rpt.SetDataSource(ds)
                rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                ' Selection formula limits the report to this company and invoice number.
                CRSF = "{Purchase.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Purchase.No_faktur} = '" & Nomor_Faktur & "'"
                rpt.RecordSelectionFormula = CRSF

                crParameterFieldDefinitions = rpt.DataDefinition.ParameterFields

                ' Report parameter userid receives the current user.
                crParameterFieldDefinition = crParameterFieldDefinitions.Item("userid")
                crParameterValues = crParameterFieldDefinition.CurrentValues

                crParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                crParameterDiscreteValue.Value = UserID
                crParameterValues.Add(crParameterDiscreteValue)
                crParameterFieldDefinition.ApplyCurrentValues(crParameterValues)
                rpt.SummaryInfo.ReportTitle = ""
                ' Suffix is appended only once, so repeated prints don't keep lengthening the
                ' caption.
                If Not .Text.EndsWith(" | Purchase Invoice") Then .Text = .Text & " | Purchase Invoice"
                .CrystalReportViewer1.ReportSource = rpt
                .CrystalReportViewer1.DisplayGroupTree = False
                .Refresh()
                .Show()
            End With
        End Using
    End Sub
    ''' <summary>
    ''' Recalculates every detail line from quantity (column 9) and price (column 10), applying four
    ''' percentage discounts in sequence and then the nominal discount. Totals cover only the
    ''' checked lines.
    ''' </summary>
    Private Sub HitungAll()
        '----------------HITUNG TOTAL NILAI PER BARANG-----------------------
        Dim gt As Double = 0
        Dim Total_item_all As Double
        Dim Total_disc1 As Double
        Dim Total_disc2 As Double
        Dim Total_disc3 As Double
        Dim Total_disc4 As Double

        Total_disc1 = 0
        Total_disc2 = 0
        Total_disc3 = 0
        Total_disc4 = 0

        For i As Integer = 0 To LvDetail.Items.Count - 1

            ' Worked example: quantity 10 times price 1,000 gives a gross of 10,000.
            gt = (ChangeDotToNothing(LvDetail.Items(i).SubItems(9).Text) * ChangeDotToNothing(LvDetail.Items(i).SubItems(10).Text))
            ' Each discount is a percent of the amount left after the previous one. At 10% the
            ' first gives 1,000, leaving 9,000.
            Total_disc1 = Math.Round((ChangeDotToNothing(gt) / 100) * ChangeDotToComma(LvDetail.Items(i).SubItems(12).Text), 2)
            LvDetail.Items(i).SubItems(13).Text = Format(Total_disc1, "N0")

            gt = gt - Total_disc1

            ' At 5%, the second discount is taken from 9,000, giving 450 and leaving 8,550. A
            ' third and fourth at 0% leave it unchanged.
            Total_disc2 = Math.Round((ChangeDotToNothing(gt) / 100) * ChangeDotToComma(LvDetail.Items(i).SubItems(14).Text), 2)
            LvDetail.Items(i).SubItems(15).Text = Format(Total_disc2, "N0")

            gt = gt - Total_disc2

            Total_disc3 = Math.Round((ChangeDotToNothing(gt) / 100) * ChangeDotToComma(LvDetail.Items(i).SubItems(16).Text), 2)
            LvDetail.Items(i).SubItems(17).Text = Format(Total_disc3, "N0")

            gt = gt - Total_disc3

            Total_disc4 = Math.Round((ChangeDotToNothing(gt) / 100) * ChangeDotToComma(LvDetail.Items(i).SubItems(18).Text), 2)
            LvDetail.Items(i).SubItems(19).Text = Format(Total_disc4, "N0")

            gt = gt - Total_disc4
            ' Nominal discount from column 20 is subtracted last. For example, 50 takes 8,550 to
            ' 8,500.
            gt -= Val(LvDetail.Items(i).SubItems(20).Text)
            ' Net is rounded to whole units with halves going away from zero, then shown in column
            ' 11, which the totals and journal read.
            gt = Math.Round(gt, 0, MidpointRounding.AwayFromZero)

            LvDetail.Items(i).SubItems(11).Text = Format(gt, "N0")
        Next
        Total_item_all = 0
        ' Unchecked lines still get their column 11 recalculated but are left out of the sum.
        For i As Integer = 0 To LvDetail.Items.Count - 1
            If LvDetail.Items(i).Checked Then
                Total_item_all += ChangeDotToNothing(LvDetail.Items(i).SubItems(11).Text)
            End If
        Next
        TxtSubTotal.Text = Format(Total_item_all, "N0")
        If ChkPPN.Checked Then
            ' PPN is 11% of the subtotal, rounded. For example, 8,500 gives 935 and a grand total
            ' of 9,435.
            TxtPPN.Text = Format((Math.Round((Total_item_all * 0.11))), "N0")
        Else
            TxtPPN.Text = "0"
        End If
        TxtGTotal.Text = Format((Total_item_all + ChangeDotToNothing(TxtPPN.Text)), "N0")
    End Sub

    ''' <summary>
    ''' Re-sums column 11 over the checked rows whenever a box changes. Both branches compute the
    ''' same figures, and neither recalculates the per-line values that HitungAll sets.
    ''' </summary>
    Private Sub LvDetail_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles LvDetail.ItemChecked
        Dim Total_item_all As Double
        Dim Total_item_all2 As Double
        If e.Item.Checked Then
            Total_item_all = 0
            For i As Integer = 0 To LvDetail.Items.Count - 1
                If LvDetail.Items(i).Checked Then
                    Total_item_all += ChangeDotToNothing(LvDetail.Items(i).SubItems(11).Text)
                End If
            Next
            TxtSubTotal.Text = Format(Total_item_all, "N0")
            If ChkPPN.Checked Then
                TxtPPN.Text = Format((Math.Round((Total_item_all * 0.11))), "N0")
            Else
                TxtPPN.Text = "0"
            End If
            TxtGTotal.Text = Format((Total_item_all + ChangeDotToNothing(TxtPPN.Text)), "N0")
        Else
            Total_item_all2 = 0
            For i As Integer = 0 To LvDetail.Items.Count - 1
                If LvDetail.Items(i).Checked Then
                    Total_item_all2 += ChangeDotToNothing(LvDetail.Items(i).SubItems(11).Text)
                End If
            Next
            TxtSubTotal.Text = Format(Total_item_all2, "N0")
            If ChkPPN.Checked Then
                TxtPPN.Text = Format((Math.Round((Total_item_all2 * 0.11))), "N0")
            Else
                TxtPPN.Text = "0"
            End If
            TxtGTotal.Text = Format((Total_item_all2 + ChangeDotToNothing(TxtPPN.Text)), "N0")
        End If
    End Sub

    ''' <summary>
    ''' Lets the user set the quantity to invoice for the focused line, which BtnUpdate_Click then
    ''' posts and subtracts from sisa.
    ''' </summary>
    Private Sub UbahJumlahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UbahJumlahToolStripMenuItem.Click
        Dim XInput As String

        If LvDetail.Items.Count = 0 Then Exit Sub

        XInput = InputBox("Masukkan sisa yang akan masuk ke pembelian . .", "Perhatian", LvDetail.FocusedItem.SubItems(8).Text)

        ' Cancel or an empty answer leaves the line unchanged, and non-numeric text is rejected.
        If XInput = "" Then Exit Sub
        If Not IsNumeric(XInput) Then
            MessageBox.Show("Jumlah harus angka . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Entered value goes into column 9 and HitungAll refreshes that line's discounts, net
        ' total and the totals.
        LvDetail.FocusedItem.SubItems(9).Text = Format(Val(XInput), "N0")
        HitungAll()
    End Sub

    ''' <summary>
    ''' Adding or removing PPN changes only the tax and grand total, but the full recalculation
    ''' keeps all figures consistent.
    ''' </summary>
    Private Sub ChkPPN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPPN.CheckedChanged
        HitungAll()
    End Sub

    ''' <summary>
    ''' Overrides the focused line's price in column 10 for the displayed calculation, then
    ''' recalculates.
    ''' </summary>
    Private Sub UbahHargaBeliToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UbahHargaBeliToolStripMenuItem.Click
        Dim XInput As String

        If LvDetail.Items.Count = 0 Then Exit Sub

        XInput = InputBox("Masukkan harga beli . .", "Perhatian", LvDetail.FocusedItem.SubItems(10).Text)

        If XInput = "" Then Exit Sub
        If Not IsNumeric(XInput) Then
            MessageBox.Show("Harga beli harus angka . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        LvDetail.FocusedItem.SubItems(10).Text = Format(Val(XInput), "N0")
        HitungAll()
    End Sub

    ''' <summary>
    ''' Marks the focused order as authorized with the current user and server time, then reloads
    ''' the list.
    ''' </summary>
    Private Sub OtorisasiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtorisasiToolStripMenuItem.Click
        Dim dTgl_sekarang As Date
        Dim pesan As String
        If Not Grant_Oto("Otorisasi Purchase Order", True) Then Exit Sub

        pesan = MessageBox.Show("Anda yakin akan otorisasi faktur " & LvPO.FocusedItem.Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If pesan = vbNo Then Exit Sub

        dTgl_sekarang = GetServerDate()
        OpenConn()
        ' Setting a nonempty ID here is what lets BtnUpdate_Click proceed for this order.
        SQL = "Update Purchase_Order Set Otorisasi1 = 'Y',ID_Otorisasi1 = '" & UserID & "',Tgl_Otorisasi1 = '" & Format(dTgl_sekarang, "yyyy-MM-dd HH:mm:ss") & "' "
        SQL += "Where Kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Teks(LvPO.FocusedItem.Text) & "'"
        Execute(SQL, False)
        CloseConn()

        ' Direct call with Nothing arguments refreshes LvPO and clears LvDetail.
        BtnTampil_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Reverts the focused order to T and clears its authorizer and time, so it shows coral and
    ''' can't be invoiced until it is authorized again.
    ''' </summary>
    Private Sub BatalkanOtorisasiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalkanOtorisasiToolStripMenuItem.Click
        Dim pesan As String
        If Not Grant_Oto("Batalkan Otorisasi Purchase Order", True) Then Exit Sub

        pesan = MessageBox.Show("Anda yakin akan batalkan otorisasi faktur " & LvPO.FocusedItem.Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If pesan = vbNo Then Exit Sub

        OpenConn()
        SQL = "Update Purchase_Order Set Otorisasi1 = 'T',ID_Otorisasi1 = '',Tgl_Otorisasi1 = NULL "
        SQL += "Where Kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Teks(LvPO.FocusedItem.Text) & "'"
        Execute(SQL, False)
        CloseConn()

        BtnTampil_Click(Nothing, Nothing)
    End Sub

    Private Sub TxtNoInv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoInv.KeyPress
        If e.KeyChar = Chr(13) Then
            TglInv.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Marks the focused order as X, which the BtnTampil_Click filter excludes, so the order leaves
    ''' the list after the reload.
    ''' </summary>
    Private Sub TolakOtorisasiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TolakOtorisasiToolStripMenuItem.Click
        Dim pesan As String
        If Not Grant_Oto("Tolak Purchase Order", True) Then Exit Sub

        pesan = MessageBox.Show("Anda yakin akan menolak otorisasi faktur " & LvPO.FocusedItem.Text & " . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If pesan = vbNo Then Exit Sub

        OpenConn()
        SQL = "Update Purchase_Order Set Otorisasi1 = 'X',ID_Otorisasi1 = '',Tgl_Otorisasi1 = NULL "
        SQL += "Where Kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Teks(LvPO.FocusedItem.Text) & "'"
        Execute(SQL, False)
        CloseConn()

        BtnTampil_Click(Nothing, Nothing)
    End Sub

    Private Sub TglJT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglJT.KeyPress
        If e.KeyChar = Chr(13) Then
            TglTerima.Focus()
        End If
    End Sub
    Private Sub TglInv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglInv.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJT.Focus()
        End If
    End Sub

    Private Sub TglTerima_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglTerima.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtOngkir.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to the promotion cost box. After that check, every key other than a digit or
    ''' backspace, Enter included, is replaced so it doesn't reach the box.
    ''' </summary>
    Private Sub TxtOngkir_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtOngkir.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtBPromo.Focus()
        End If
        If (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8)) Then
        Else
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box blank restores 0, which satisfies the required-field check in
    ''' BtnUpdate_Click.
    ''' </summary>
    Private Sub TxtOngkir_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOngkir.Leave
        If TxtOngkir.Text.Trim.Length = 0 Then
            TxtOngkir.Text = "0"
        End If
    End Sub

    Private Sub TxtBPromo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBPromo.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtBOp.Focus()
        End If
        If (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8)) Then
        Else
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtBOp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBOp.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtBBunga.Focus()
        End If
        If (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8)) Then
        Else
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TxtBBunga_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBBunga.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnUpdate.Focus()
        End If
        If (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8)) Then
        Else
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Enter moves from the due-day list to the receipt date, skipping TglJT, which
    ''' CmbJT_SelectedIndexChanged fills in.
    ''' </summary>
    Private Sub CmbJT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJT.KeyPress
        If e.KeyChar = Chr(13) Then
            TglTerima.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Due date is the order date plus the chosen number of days. For example, choosing 30 for an
    ''' order dated on day D sets TglJT to D plus 30.
    ''' </summary>
    Private Sub CmbJT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJT.SelectedIndexChanged
        If LvPO.FocusedItem Is Nothing Then Exit Sub
        ' Nothing is calculated without a focused order that has a date in column 1.
        If LvPO.FocusedItem.SubItems(1).Text = "" Then Exit Sub
        Dim Tgl As Date
        Tgl = CDate(LvPO.FocusedItem.SubItems(1).Text)
        ' Column 1 holds the order date as yyyy-MM-dd, set by BtnTampil_Click, and CmbJT.Text is
        ' the chosen day count from 1 to 90.
        TglJT.Value = Tgl.AddDays(CmbJT.Text)
    End Sub
End Class
