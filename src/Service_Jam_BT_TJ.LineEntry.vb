' Drives line-item entry and service-note lookup on this form. Double-clicking a row in LJual
' moves its values back into the edit boxes and deletes the row, so editing a line means removing
' it and adding it again. ASK1 validates the edit boxes and checks the net price against
' harga_beli from the barang table. It then appends a row to LJual, recalculates through HitungAll
' and resets the boxes. The TxtKet box feeds a filtered suggestion list (LvKet) and an exact
' lookup when focus leaves it. BtnTampil and BtnRef list service_bttj_header rows for xKodeSO, and
' every query sits between OpenConn and CloseConn.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_BT_TJ
    Inherits System.Windows.Forms.Form

    Friend WithEvents CmbId As System.Windows.Forms.ComboBox
    Friend WithEvents TglGaransi As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' The visibility of GroupBox2 is the state BtnTampil_Click toggles on, so it decides whether
    ''' the next click opens or closes the header list.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LvDetail As System.Windows.Forms.ListView
    Friend WithEvents LvHeader As System.Windows.Forms.ListView
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Subitem indexes 0 to 9 must match the order in which ASK1 adds subitems. The row is removed
    ''' so that ASK1 does not add a duplicate when the edited line is saved, and HitungAll then
    ''' recalculates the totals without it.
    ''' </summary>
    Private Sub LJual_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LJual.DoubleClick
        If LJual.Items.Count = 0 Then Exit Sub

        TxtNamaBarang.Text = LJual.FocusedItem.Text
        TxtKodeBarang.Text = LJual.FocusedItem.SubItems(1).Text
        TxtHJualBarang.Text = LJual.FocusedItem.SubItems(2).Text
        ' Quantity, discount and total are stored in the list in display format, so
        ' ChangeDotToNothing is applied before they go back into editable boxes.
        TxtJlhBarang.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(3).Text)
        TxtDiskonBarang.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(4).Text)
        TxtTotalBarang.Text = ChangeDotToNothing(LJual.FocusedItem.SubItems(5).Text)
        ' Subitem 6 fills both TxtUrut and TxtScanBarang.
        TxtUrut.Text = LJual.FocusedItem.SubItems(6).Text
        TxtScanBarang.Text = LJual.FocusedItem.SubItems(6).Text
        CmbId.Text = LJual.FocusedItem.SubItems(7).Text
        CmbGaransi.Text = LJual.FocusedItem.SubItems(8).Text
        TglGaransi.Value = LJual.FocusedItem.SubItems(9).Text
        LJual.FocusedItem.Remove()

        LBarang.Visible = False
        TxtKdBarang.Focus()

        HitungAll()
    End Sub
    ''' <summary>
    ''' Runs only after Grant_Oto grants the add permission. Each failed check shows a message,
    ''' moves focus to the offending control and stops before anything is added.
    ''' </summary>
    Private Sub ASK1()
        If Grant_Oto("TAMBAH DATA SERVICE JAM BARANG", True) = False Then Exit Sub

        Dim xKd As String = TxtNamaBarang.Text
        ' The item name must hold at least seven "|"-separated parts. Part 1 drives the warranty
        ' rule, and parts 0 to 4 and 6 feed the purchase-price query.
        xSplit = xKd.Split("|")

        If TxtNamaBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKdBarang.Focus()
            Exit Sub
        End If

        If TxtKodeBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKodeBarang.Focus()
            Exit Sub
        End If

        If TxtHJualBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga jual harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtHJualBarang.Focus()
            Exit Sub
        End If

        ' Val returns 0 both for "0" and for text that does not start with a digit, so either case
        ' is rejected as a missing quantity.
        If TxtJlhBarang.Text.Trim.Length = 0 Or Val(TxtJlhBarang.Text) = 0 Then
            MessageBox.Show("Jumlah harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtJlhBarang.Focus()
            Exit Sub
        End If

        If TxtDiskonBarang.Text.Trim.Length = 0 Then
            MessageBox.Show("Diskon nominal harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtDiskonBarang.Focus()
            Exit Sub
        End If

        If CmbGaransi.SelectedIndex = -1 Then
            MessageBox.Show("Garansi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbGaransi.Focus()
            Exit Sub
        End If

        If CmbId.SelectedIndex = -1 Then
            MessageBox.Show("Identitas barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CmbId.Focus()
            Exit Sub
        End If

        ' When part 1 is "BT", the warranty must be exactly "24". For any other item, "24" is
        ' rejected and every other selection passes.
        If xSplit(1).Trim.ToUpper = "BT" Then
            If CmbGaransi.Text <> "24" Then
                MessageBox.Show("Garansi baterai harus 24 bulan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbGaransi.Focus()
                Exit Sub
            End If
        Else
            If CmbGaransi.Text = "24" Then
                MessageBox.Show("Garansi selain baterai harus 0 bulan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbGaransi.Focus()
                Exit Sub
            End If
        End If

        ' The existing subtotal plus this line's total may not exceed TxtTotal. For example,
        ' 200,000 plus 150,000 against a total of 300,000 is refused.
        If FormatHitung(TxtSTBarang.Text) + FormatHitung(TxtTotalBarang.Text) > FormatHitung(TxtTotal.Text) Then
            MessageBox.Show("Harga barang tidak boleh lebih dari total!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        OpenConn()

        ' Part 5 of the "|"-split GetGalo2 result supplies the kode_modal filter of the price
        ' query.
        Dim VGalo As String = GetGalo2(TxtUrut.Text)
        Dim GSplit As String() = VGalo.Split("|")

        Dim get_harga_beli As Boolean = False

        ' The price minus the discount must be at least 30,000. For example, 35,000 minus 10,000
        ' gives 25,000, which is rejected.
        If FormatHitung(TxtHJualBarang.Text) - FormatHitung(TxtDiskonBarang.Text) < 30000 Then
            MessageBox.Show("Harga jual setelah diskon tidak boleh kurang dari Rp 30.000!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        xKd = TxtNamaBarang.Text
        xSplit = xKd.Split("|")

        ' Matches every key column of the item, and single quotes in each value are doubled before
        ' concatenation.
        SQL = "select harga_beli from barang where kode_perusahaan = '" + KodePerusahaan + "' and "
        SQL = SQL + "kode_stock_owner = '" + xSplit(0).Trim.Replace("'", "''") + "' and "
        SQL = SQL + "kode_jenis = '" + xSplit(1).Trim.Replace("'", "''") + "' and "
        SQL = SQL + "kode_merk = '" + xSplit(2).Trim.Replace("'", "''") + "' and "
        SQL = SQL + "kode_kategori = '" + xSplit(3).Trim.Replace("'", "''") + "' and "
        SQL = SQL + "kode_barang = '" + xSplit(4).Trim.Replace("'", "''") + "' and "
        SQL = SQL + "kode_modal = '" + GSplit(5).Trim.Replace("'", "''") + "' and "
        SQL = SQL + "kode_supplier = '" + xSplit(6).Trim.Replace("'", "''") + "'"

        ' Only the first row is read. If no row matches, the below-cost check is skipped. When the
        ' net price is below harga_beli, the flag is set, and after the reader closes a second
        ' permission, "JUAL DIBAWAH HARGA MODAL", is required.
        Using rs As SqlDataReader = Open(SQL, False)
            If rs.Read Then
                If FormatHitung(TxtHJualBarang.Text) - FormatHitung(TxtDiskonBarang.Text) < rs.Item("harga_beli") Then
                    MessageBox.Show("Harga yang anda input di bawah modal!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    get_harga_beli = True
                End If
            End If
        End Using

        If get_harga_beli = True Then
            If Grant_Oto("JUAL DIBAWAH HARGA MODAL", True) = False Then Exit Sub
        End If

        CloseConn()

        ' This column order is what LJual_DoubleClick reads back. The price, quantity and discount
        ' are reformatted as N0, while the total, sequence, id, warranty and date are stored as
        ' entered.
        Lv = LJual.Items.Add(TxtNamaBarang.Text)
        Lv.SubItems.Add(TxtKodeBarang.Text.Trim.ToUpper)
        Lv.SubItems.Add(Format(ChangeDotToNothing(TxtHJualBarang.Text), "N0"))
        Lv.SubItems.Add(Format(ChangeDotToNothing(TxtJlhBarang.Text), "N0"))
        Lv.SubItems.Add(Format(ChangeDotToNothing(TxtDiskonBarang.Text), "N0"))
        Lv.SubItems.Add(TxtTotalBarang.Text)
        Lv.SubItems.Add(TxtUrut.Text)
        Lv.SubItems.Add(CmbId.Text.Trim.ToUpper)
        Lv.SubItems.Add(CmbGaransi.Text)
        Lv.SubItems.Add(Format(TglGaransi.Value, "yyyy-MM-dd"))

        ' Totals are recalculated with the new row included before the edit boxes are reset.
        HitungAll()

        TxtKodeBarang.Text = ""
        TxtNamaBarang.Text = ""
        TxtStockBarang.Text = "0"
        TxtScanBarang.Text = ""
        TxtHJualBarang.Text = "0"
        TxtJlhBarang.Text = "0"
        TxtDiskonBarang.Text = "0"
        TxtTotalBarang.Text = "0"
        TxtUrut.Text = ""
        CmbId.SelectedIndex = -1
        CmbGaransi.SelectedIndex = -1
        TglGaransi.Value = Now.Date

        ' Yes returns the cursor to the item code for another line. No switches to TabPage3 and
        ' focuses BtnStart.
        Dim Y As String = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Y = vbYes Then
            TxtKodeBarang.Focus()
        Else
            TabControl1.SelectedTab = TabPage3
            BtnStart.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter in LBarang reuses the double-click selection logic.
    ''' </summary>
    Private Sub LBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang.KeyDown
        If e.KeyCode = Keys.Enter Then
            LBarang_DoubleClick(LBarang, e)
        End If
    End Sub

    ''' <summary>
    ''' Enter submits through ASK. Any key other than 0 to 9 or backspace is suppressed, and that
    ''' includes Enter itself after ASK has run.
    ''' </summary>
    Private Sub TxtBiayaService_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBiayaService.KeyPress
        If e.KeyChar = Chr(13) Then ASK()

        If (e.KeyChar < Chr(48) Or e.KeyChar > Chr(57)) And e.KeyChar <> Chr(8) Then
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Skips the lookup when the box is empty, or when focus has moved into LvKet, so that a pick
    ''' from the list is handled by LvKet_DoubleClick instead. An exact match replaces the text with
    ''' the stored description and fills the price. Otherwise both boxes are cleared and focus
    ''' returns here.
    ''' </summary>
    Private Sub TxtKet_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKet.Leave
        If TxtKet.Text.Trim.Length = 0 Then Exit Sub
        If LvKet.Focused = True Then Exit Sub

        OpenConn()
        ' This exact lookup does not filter on flag_bt_tj, so a description missing from the
        ' suggestion list can still be accepted on leave.
        SQL = "select keterangan,harga from keterangan_service where kode_perusahaan = '" + KodePerusahaan + "' and keterangan = '" + TxtKet.Text.Replace("'", "''") + "'"

        Using rs As SqlDataReader = Open(SQL, False)
            If rs.Read Then
                TxtKet.Text = rs.Item("keterangan")
                TxtBiayaService.Text = Format(rs.Item("harga"), "N0")

                BtnSimpan.Focus()
            Else
                MessageBox.Show("Keterangan tidak ditemukan . . ! !", Judul)

                TxtKet.Text = ""
                TxtBiayaService.Text = ""

                TxtKet.Focus()
            End If
            LvKet.Visible = False
        End Using

        CloseConn()
    End Sub
    ''' <summary>
    ''' Re-queries on every change. It shows only rows with flag_bt_tj = 'Y' whose description
    ''' contains the typed text anywhere, sorted by description. Emptying the box hides the list
    ''' without querying.
    ''' </summary>
    Private Sub TxtKet_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKet.TextChanged
        If TxtKet.Text.Trim.Length = 0 Then
            LvKet.Visible = False
            Exit Sub
        End If

        LvKet.Visible = True

        OpenConn()
        Dim Lvi As New ListViewItem
        LvKet.Items.Clear()

        SQL = "select keterangan,harga from keterangan_service "
        SQL = SQL + "where kode_perusahaan = '" + KodePerusahaan + "' and flag_bt_tj = 'Y' and keterangan like '%" + TxtKet.Text.Replace("'", "''") + "%' order by keterangan"

        Using dr As SqlDataReader = Open(SQL, False)
            Do While dr.Read
                Lvi = LvKet.Items.Add(dr.Item("keterangan"))
                Lvi.SubItems.Add(Format(dr.Item("harga"), "N0"))
            Loop
        End Using

        CloseConn()
    End Sub
    ''' <summary>
    ''' The price column is stored in N0 format, so ChangeDotToNothing runs before the price is
    ''' placed in TxtBiayaService. The form then jumps to TabPage1 and CmbJenis.
    ''' </summary>
    Private Sub LvKet_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvKet.DoubleClick
        If LvKet.FocusedItem Is Nothing Then Exit Sub
        Dim Ket As String = LvKet.FocusedItem.Text
        Dim Harga As String = ChangeDotToNothing(LvKet.FocusedItem.SubItems(1).Text)

        TxtKet.Text = Ket
        TxtBiayaService.Text = Harga

        LvKet.Visible = False
        TabControl1.SelectedTab = TabPage1
        CmbJenis.Focus()
    End Sub
    Private Sub LvKet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LvKet.KeyDown
        If e.KeyCode = Keys.Enter Then
            LvKet_DoubleClick(LvKet, e)
        End If
    End Sub
    ''' <summary>
    ''' Enter on the identity combo submits the line, so the keyboard path runs price, then
    ''' quantity, then warranty, then identity, then save.
    ''' </summary>
    Private Sub CmbId_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbId.KeyPress
        If e.KeyChar = Chr(13) Then ASK1()
    End Sub
    Private Sub CmbGaransi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGaransi.KeyPress
        If e.KeyChar = Chr(13) Then CmbId.Focus()
    End Sub
    ''' <summary>
    ''' The warranty date is the server date plus the selected number of months. For example, "24"
    ''' gives the server date plus 24 months, and text Val reads as 0 leaves the server date
    ''' unchanged.
    ''' </summary>
    Private Sub CmbGaransi_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbGaransi.SelectedIndexChanged
        Dim n As DateTime = GetServerDate()
        TglGaransi.Value = n.AddMonths(CInt(Val(CmbGaransi.Text)))
    End Sub
    ''' <summary>
    ''' Enter moves to the quantity box, and non-digit keys other than backspace are suppressed.
    ''' </summary>
    Private Sub TxtHJualBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHJualBarang.KeyPress
        If e.KeyChar = Chr(13) Then TxtJlhBarang.Focus()

        If (e.KeyChar < Chr(48) Or e.KeyChar > Chr(57)) And e.KeyChar <> Chr(8) Then
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' When the panel is open, a click hides it and calls KoSoNg1 and Switching(True). When it is
    ''' closed, a click shows it, clears the picture and both lists, and loads headers for xKodeSO
    ''' with flag_pakai = 'T' and no batal value.
    ''' </summary>
    Private Sub BtnTampil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTampil.Click
        If GroupBox2.Visible = True Then
            GroupBox2.Visible = False
            KoSoNg1()
            Switching(True)
        Else
            GroupBox2.Visible = True
            Pic1.Image = Nothing
            LvHeader.Items.Clear()
            LvDetail.Items.Clear()

            OpenConn()

            SQL = "Select id,no_faktur,tanggal,jenis_customer,isnull(kode_customer,'') as kode_customer,nama_customer,hp_customer,"
            SQL = SQL + "kode_teknisi,kode_service,total_biaya from service_bttj_header "
            SQL = SQL + "Where kode_so = '" + xKodeSO + "' and flag_pakai = 'T' and batal is null"

            Using rs As SqlDataReader = Open(SQL, False)
                Do While rs.Read
                    ' The id is the item text and kode_customer is the last subitem. The isnull in
                    ' the query turns a null kode_customer into an empty string, so DBNull never
                    ' reaches SubItems.Add.
                    Lv = LvHeader.Items.Add(rs.Item("id"))
                    Lv.SubItems.Add(rs.Item("no_faktur"))
                    Lv.SubItems.Add(Format(rs.Item("tanggal"), "yyyy-MM-dd HH:mm:ss"))
                    Lv.SubItems.Add(rs.Item("jenis_customer"))
                    Lv.SubItems.Add(rs.Item("nama_customer"))
                    Lv.SubItems.Add(rs.Item("hp_customer"))
                    Lv.SubItems.Add(rs.Item("kode_teknisi"))
                    Lv.SubItems.Add(rs.Item("kode_service"))
                    Lv.SubItems.Add(Format(rs.Item("total_biaya"), "N0"))
                    Lv.SubItems.Add(rs.Item("kode_customer"))
                Loop
            End Using
            CloseConn()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the same header list without changing the panel's visibility, and also clears the
    ''' detail list and the picture.
    ''' </summary>
    Private Sub BtnRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRef.Click
        LvHeader.Items.Clear()
        LvDetail.Items.Clear()
        Pic1.Image = Nothing

        OpenConn()

        SQL = "Select id,no_faktur,tanggal,jenis_customer,isnull(kode_customer,'') as kode_customer,nama_customer,hp_customer,"
        SQL = SQL + "kode_teknisi,kode_service,total_biaya from service_bttj_header "
        SQL = SQL + "Where kode_so = '" + xKodeSO + "' and flag_pakai = 'T' and batal is null"

        Using rs As SqlDataReader = Open(SQL, False)
            Do While rs.Read
                Lv = LvHeader.Items.Add(rs.Item("id"))
                Lv.SubItems.Add(rs.Item("no_faktur"))
                Lv.SubItems.Add(Format(rs.Item("tanggal"), "yyyy-MM-dd HH:mm:ss"))
                Lv.SubItems.Add(rs.Item("jenis_customer"))
                Lv.SubItems.Add(rs.Item("nama_customer"))
                Lv.SubItems.Add(rs.Item("hp_customer"))
                Lv.SubItems.Add(rs.Item("kode_teknisi"))
                Lv.SubItems.Add(rs.Item("kode_service"))
                Lv.SubItems.Add(Format(rs.Item("total_biaya"), "N0"))
                Lv.SubItems.Add(rs.Item("kode_customer"))
            Loop
        End Using

        CloseConn()
    End Sub
End Class
