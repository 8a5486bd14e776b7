Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class Master_Barang
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the form to a blank new-item entry and reloads the CmbSO, CmbJenis and CmbSupplier
    ''' lists. Many of these assignments fire the Pricing handlers. Each price, discount or tax
    ''' change runs Hitung. Each combo selection runs CekBarang, which returns at once while the key
    ''' fields are blank.
    ''' </summary>
    Private Sub Kosong()
        ' Setting SelectedIndex to -1 leaves CmbSO and CmbJenis with no selection. CmbMerk and
        ' CmbKat lose all their items, so BtnSimpan's checks on them fail until they have items
        ' again and one is chosen.
        CmbSO.SelectedIndex = -1
        CmbJenis.SelectedIndex = -1
        CmbMerk.Items.Clear()
        CmbKat.Items.Clear()
        TxtKdBrg.Text = ""
        TxtSatuan.Text = "PCS"
        ' Each of these zeroes fires TextChanged and so Hitung. With a zero price, every discount
        ' amount it writes is also 0.
        TxtHBeli1.Text = "0"
        TxtD1.Text = "0"
        TxtD2.Text = "0"
        TxtD3.Text = "0"
        TxtD4.Text = "0"
        TxtRp1.Text = "0"
        TxtRp2.Text = "0"
        TxtRp3.Text = "0"
        TxtRp4.Text = "0"
        TxtHBeli2.Text = "0"
        TxtHJual.Text = "0"
        TxtGaransi.Text = "0"
        TxtGrsBat.Text = "0"
        TxtHBeli3.Text = "0"
        ChkPPn.Checked = False
        TxtHBeli4.Text = "0"
        ' TxtKdModal is derived from TxtHBeli2, so this line must come after TxtHBeli2 is set to
        ' "0" above. Placed earlier, it would use whatever that box held before.
        TxtKdModal.Text = Dekripsi(EncryptKey, TxtHBeli2.Text)
        TxtBonus.Text = "-" : TxtModalNV.Text = "0"
        ChkAktif.Checked = True
        TglInput.Value = Now
        TglUpdate.Value = Now
        ' "&Simpan" with BtnHapus disabled marks insert mode. CekBarang switches the button to
        ' "&Update" when the key matches a stored item. The "&" makes the next letter the keyboard
        ' shortcut.
        BtnSimpan.Text = "&Simpan"
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False

        ' The list is emptied here. BtnSimpan refills it after a save by calling BtnCari_Click.
        LvBarang.Items.Clear()

        Call OpenConn()
        CmbSO.Items.Clear()
        ' Only the stock owner held in xKodeSO is queried, so every entry in the list is that one
        ' code.
        Using RS1 As SqlDataReader = Open("Select kode_stock_owner From stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & xKodeSO & "' order by kode_stock_owner", False)
            Do While RS1.Read
                CmbSO.Items.Add(RS1.Item("kode_stock_owner"))
            Loop
        End Using
        ' Selecting the first entry fires CmbSO_SelectedIndexChanged. Its CekBarang call returns
        ' early because CmbJenis and the item code were cleared above.
        If CmbSO.Items.Count > 0 Then CmbSO.SelectedIndex = 0

        CmbJenis.Items.Clear()
        ' Only kode_jenis rows with aktif = 'Y' are listed.
        Using RS1 As SqlDataReader = Open("Select kode_jenis From jenis_barang where kode_perusahaan = '" & KodePerusahaan & "' and aktif = 'Y' order by kode_jenis", False)
            Do While RS1.Read
                CmbJenis.Items.Add(RS1.Item("kode_jenis"))
            Loop
        End Using

        CmbSupplier.Items.Clear()
        Using RS1 As SqlDataReader = Open("Select kode_supplier,nama From suppliers where kode_perusahaan = '" & KodePerusahaan & "' order by kode_supplier", False)
            Do While RS1.Read
                ' Entries read "code | name". Every handler that needs the supplier code splits on
                ' "|" and trims the first part, so the code itself must not contain "|".
                CmbSupplier.Items.Add(RS1.Item("kode_supplier") & " | " & RS1.Item("nama"))
            Loop
        End Using
        Call CloseConn()
    End Sub

    Private Sub BtnKeluar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub BtnBersih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBersih.Click
        Call Kosong()
        CmbSO.Focus()
    End Sub

    Private Sub TxtKdBrg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdBrg.KeyPress
        ' Enter moves on to CmbSupplier. A single quote (Chr(39)) is swallowed, so a code typed
        ' here can hold no quote. Unlike the numeric boxes, all other keys, Enter included, are
        ' let through.
        If e.KeyChar = Chr(13) Then CmbSupplier.Focus()
        If e.KeyChar = Chr(39) Then e.KeyChar = Chr(0)
    End Sub

    Private Sub TxtNama_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then TxtSatuan.Focus()
    End Sub

    Private Sub TxtSatuan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtSatuan.KeyPress
        If e.KeyChar = Chr(13) Then TxtHJual.Focus()
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then CmbMerk.Focus()
    End Sub

    Private Sub CmbMerk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbMerk.KeyPress
        If e.KeyChar = Chr(13) Then CmbKat.Focus()
    End Sub

    ''' <summary>
    ''' Looks an item up by its full seven-part key and loads it into the form. Any blank part
    ''' returns with nothing changed, so callers can run it on every key change and it acts only
    ''' once the key is complete. A match loads the stored values and switches to update mode. No
    ''' match resets the descriptive fields for a new item and leaves the price and discount boxes
    ''' as typed.
    ''' </summary>
    Sub CekBarang(ByVal Stock_Owner As String, ByVal Jenis As String, ByVal Merk As String, ByVal Kategori As String, ByVal Kode_Barang As String, ByVal Kode_Modal As String, ByVal Kode_Supplier As String)
        If Stock_Owner.Trim.Length = 0 Then : Exit Sub : End If
        If Jenis.Trim.Length = 0 Then : Exit Sub : End If
        If Merk.Trim.Length = 0 Then : Exit Sub : End If
        If Kategori.Trim.Length = 0 Then : Exit Sub : End If
        If Kode_Barang.Trim.Length = 0 Then : Exit Sub : End If
        If Kode_Modal.Trim.Length = 0 Then : Exit Sub : End If
        If Kode_Supplier.Trim.Length = 0 Then : Exit Sub : End If

        ' Each key value passes through SqlText before it goes into the query text. KodePerusahaan
        ' is inserted as held.
        Call OpenConn()
        SQL = "Select nama,satuan,harga_jual,aktif,tgl_input,tgl_update,garansi,garansi_baterai,Harga_Beli_Awal,PPn,disc1,disc2,disc3,disc4,bonus,"
        SQL += "rp_disc1,rp_disc2,rp_disc3,rp_disc4,modal_non_value "
        SQL += "From barang Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(Stock_Owner) & "' and "
        SQL += "kode_jenis = '" & SqlText(Jenis) & "' and kode_merk = '" & SqlText(Merk) & "' and kode_kategori = '" & SqlText(Kategori) & _
            "' and kode_barang = '" & SqlText(Kode_Barang) & "' and kode_modal = '" & SqlText(Kode_Modal) & _
            "' and kode_supplier = '" & SqlText(Kode_Supplier) & "'"
        Using RS2 As SqlDataReader = Open(SQL, False)
            If RS2.Read Then
                ' Each price or discount assignment that changes the text fires TextChanged and so
                ' Hitung. Hitung rewrites all four rupiah boxes, the net prices and TxtHJual from
                ' the fields loaded so far. Each stored rupiah amount is written after its
                ' percentage, and the stored selling price after all the discounts. Later changes,
                ' such as ChkPPn below, fire Hitung again.
                TxtHBeli1.Text = ChangeDotToNothing(RS2.Item("Harga_Beli_Awal"))
                TxtD1.Text = ChangeCommaToDot(RS2.Item("disc1"))
                TxtRp1.Text = RS2.Item("rp_disc1")
                TxtD2.Text = ChangeCommaToDot(RS2.Item("disc2"))
                TxtRp2.Text = RS2.Item("rp_disc2")
                TxtD3.Text = ChangeCommaToDot(RS2.Item("disc3"))
                TxtRp3.Text = RS2.Item("rp_disc3")
                TxtD4.Text = ChangeCommaToDot(RS2.Item("disc4"))
                TxtRp4.Text = RS2.Item("rp_disc4")
                TxtSatuan.Text = RS2.Item("satuan")
                TxtHJual.Text = ChangeDotToNothing(RS2.Item("harga_jual"))
                If RS2.Item("aktif") = "Y" Then
                    ChkAktif.Checked = True
                Else
                    ChkAktif.Checked = False
                End If
                ' The tax column holds "0.11" or "0" as BtnSimpan writes it, so any value other
                ' than zero ticks the tax box. A change of the tick fires Hitung again.
                If RS2.Item("ppn") <> "0" Then
                    ChkPPn.Checked = True
                Else
                    ChkPPn.Checked = False
                End If
                TxtGaransi.Text = RS2.Item("garansi")
                TxtGrsBat.Text = General_Class.CekZERO(RS2.Item("garansi_baterai"))
                TxtBonus.Text = General_Class.CekNULL(RS2.Item("bonus")) : TxtModalNV.Text = General_Class.CekNULL(RS2.Item("modal_non_value"))
                TglInput.Value = RS2.Item("tgl_input")
                ' The update date may be null; today's date is shown in that case.
                If Not IsDBNull(RS2.Item("tgl_update")) Then
                    TglUpdate.Value = RS2.Item("tgl_update")
                Else
                    TglUpdate.Value = Now.Date
                End If
                ' Only level "1" users may change or delete a stored item. For others the record
                ' is shown with both buttons disabled.
                If UserLevel = "1" Then
                    BtnSimpan.Text = "&Update" : BtnSimpan.Enabled = True : BtnHapus.Enabled = True
                Else
                    BtnSimpan.Text = "&Update" : BtnSimpan.Enabled = False : BtnHapus.Enabled = False
                End If
            Else
                ' No stored item matches, so the defaults for a new one are shown and the button
                ' returns to insert mode.
                TxtSatuan.Text = "PCS"
                TxtHJual.Text = "0"
                ChkAktif.Checked = True : TxtGaransi.Text = "0"
                TxtGrsBat.Text = "0"
                TxtBonus.Text = "-" : TxtModalNV.Text = "0"
                BtnSimpan.Text = "&Simpan"
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        Call CloseConn()
    End Sub

    Public Sub TxtKdBrg_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKdBrg.Leave
        ' With no supplier chosen, Split returns one empty part. CekBarang then gets a blank
        ' supplier code and returns without a lookup.
        xSplit = CmbSupplier.Text.Split("|"c)
        Call CekBarang(CmbSO.Text, CmbJenis.Text, CmbMerk.Text, CmbKat.Text, TxtKdBrg.Text, TxtKdModal.Text, xSplit(0).Trim)
    End Sub

    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        ' The required fields are checked in screen order. The first failure shows its message,
        ' moves focus to that field and stops the save before any database work.
        If CmbSO.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode stock owner harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSO.Focus()
            Exit Sub
        End If
        If CmbJenis.SelectedIndex = -1 Then
            MessageBox.Show("Jenis barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbJenis.Focus()
            Exit Sub
        End If
        If CmbMerk.SelectedIndex = -1 Then
            MessageBox.Show("Merk barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbMerk.Focus()
            Exit Sub
        End If
        If CmbKat.SelectedIndex = -1 Then
            MessageBox.Show("Kategori barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbKat.Focus()
            Exit Sub
        End If
        If TxtKdBrg.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdBrg.Focus()
            Exit Sub
        End If
        If TxtHBeli1.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga beli harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHBeli1.Focus()
            Exit Sub
        End If
        If TxtKdModal.Text.Trim.Length = 0 Then
            MessageBox.Show("Kode modal harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKdModal.Focus()
            Exit Sub
        End If
        If CmbSupplier.SelectedIndex = -1 Then
            MessageBox.Show("Supplier barang harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSupplier.Focus()
            Exit Sub
        End If
        If TxtSatuan.Text.Trim.Length = 0 Then
            MessageBox.Show("Satuan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtSatuan.Focus()
            Exit Sub
        End If
        If TxtHJual.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga jual harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHJual.Focus()
            Exit Sub
        End If
        If TxtGaransi.Text.Trim.Length = 0 Then
            MessageBox.Show("Garansi harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtGaransi.Focus()
            Exit Sub
        End If
        If TxtGrsBat.Text.Trim.Length = 0 Then
            MessageBox.Show("Garansi baterai harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtGrsBat.Focus()
            Exit Sub
        End If
        If TxtModalNV.Text.Trim.Length = 0 Then
            MessageBox.Show("Modal non value harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtModalNV.Focus()
            Exit Sub
        End If
        ' Val reads only the leading number, so this compares the plain digit strings Hitung
        ' writes. For example, a selling price of 75000 against a net price of 80000 asks
        ' Grant_Oto for the below-cost permission. A refusal returns focus to the selling price.
        If Val(TxtHJual.Text) < Val(TxtHBeli2.Text) Then
            If Grant_Oto("INPUT HARGA JUAL DI BAWAH HARGA BELI", True) = False Then TxtHJual.Focus() : Exit Sub
        End If

        Call OpenConn()

        ' Mode becomes "U" when an item with the same seven-part key exists, and "S" otherwise.
        ' Oto keeps that row's otorisasi flag and stays empty for a new item.
        Dim Mode, Oto As String
        Mode = "" : Oto = ""
        xSplit = CmbSupplier.Text.Split("|"c)
        SQL = "Select kode_barang,otorisasi "
        SQL += "From barang Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(CmbSO.Text) & "' and "
        SQL += "kode_jenis = '" & SqlText(CmbJenis.Text) & "' and kode_merk = '" & SqlText(CmbMerk.Text) & "' and kode_kategori = '" & SqlText(CmbKat.Text) & _
            "' and kode_barang = '" & SqlText(TxtKdBrg.Text) & "' and kode_modal = '" & SqlText(TxtKdModal.Text) & _
            "' and kode_supplier = '" & SqlText(xSplit(0).Trim) & "'"
        Using RS As SqlDataReader = Open(SQL, False)
            If RS.Read Then
                Mode = "U" : Oto = RS.Item("otorisasi")
            Else
                Mode = "S"
            End If
        End Using
        If Mode = "U" Then
            ' Updating an existing item needs Grant_Oto permission. On refusal, the connection is
            ' closed before leaving.
            If Not Grant_Oto("UPDATE DATA MASTER BARANG", True) Then Call CloseConn : Exit Sub
            Call OpenConn()
        End If
        ' A row already flagged "Y" can be changed only by level "1" users. Every save writes
        ' otorisasi 'T', so saving clears the flag. A new item has an empty Oto and passes this
        ' check.
        If Oto = "Y" And UserLevel <> "1" Then
            MessageBox.Show("Otorisasi sudah dilakukan, update tidak dapat dilakukan.", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Call CloseConn()
            Exit Sub
        End If

        Dim Aktif, PPn As String
        Aktif = ""
        If ChkAktif.Checked Then : Aktif = "Y" : Else : Aktif = "T" : End If
        PPn = ""
        ' The rate is stored as the text "0.11" to match the 1.11 factor Hitung divides by.
        ' CekBarang treats any value but zero as taxed.
        If ChkPPn.Checked Then : PPn = "0.11" : Else : PPn = "0" : End If

        ' Both dates are set, but only the insert writes tgl_input. The update writes tgl_update
        ' alone, so an item keeps its first input date.
        TglInput.Value = Now : TglUpdate.Value = Now
        If Mode = "S" Then
            ' The column list and the value list must stay in the same order. nama receives the
            ' item code, stock starts at '0' and otorisasi at 'T'. harga_beli_bersih,
            ' harga_beli_ppn and harga_beli take TxtHBeli3, TxtHBeli4 and TxtHBeli2 as Hitung left
            ' them.
            SQL = "Insert Into barang(Kode_Perusahaan,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,Harga_Beli_Awal,ppn,disc1,Rp_Disc1,disc2,Rp_disc2,"
            SQL += "disc3,Rp_Disc3,disc4,Rp_Disc4,harga_beli_bersih,harga_beli_ppn,harga_beli,kode_modal,kode_supplier,nama,satuan,harga_jual,stock,aktif,"
            SQL += "tgl_input,tgl_update,garansi,garansi_baterai,otorisasi,bonus,modal_non_value)"
            SQL += "Values('" & KodePerusahaan & "','" & SqlText(CmbSO.Text.Trim.ToUpper) & "','" & SqlText(CmbJenis.Text.Trim.ToUpper) & "','" & SqlText(CmbMerk.Text.Trim.ToUpper) & "','"
            ' The rupiah discount amounts, which Hitung displays with N0 grouping, pass through
            ' ChangeDotToNothing before they are stored. The percentages go in as typed.
            SQL += SqlText(CmbKat.Text.Trim.ToUpper) & "','" & SqlText(TxtKdBrg.Text.Trim.ToUpper) & "','" & SqlText(TxtHBeli1.Text) & "','" & PPn & "','" & _
                SqlText(TxtD1.Text) & "','" & ChangeDotToNothing(SqlText(TxtRp1.Text)) & "','" & SqlText(TxtD2.Text) & "','" & ChangeDotToNothing(SqlText(TxtRp2.Text)) & "','"
            SQL += SqlText(TxtD3.Text) & "','" & ChangeDotToNothing(SqlText(TxtRp3.Text)) & "','" & SqlText(TxtD4.Text) & "','" & ChangeDotToNothing(SqlText(TxtRp4.Text)) & "','" & _
                SqlText(TxtHBeli3.Text) & "','" & SqlText(TxtHBeli4.Text) & "','" & SqlText(TxtHBeli2.Text) & "','" & _
                SqlText(TxtKdModal.Text.Trim.ToUpper) & "','" & SqlText(xSplit(0).Trim) & "','"
            SQL += SqlText(TxtKdBrg.Text.Trim.ToUpper) & "','" & SqlText(TxtSatuan.Text.Trim.ToUpper) & "','" & _
                SqlText(TxtHJual.Text) & "','0','" & Aktif & "','" & Format(TglInput.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(TglUpdate.Value, "yyyy-MM-dd HH:mm:ss") & "','"
            SQL += SqlText(TxtGaransi.Text) & "','" & SqlText(TxtGrsBat.Text) & _
                "','T','" & SqlText(TxtBonus.Text.Trim.ToUpper) & "','" & ChangeDotToNothing(SqlText(TxtModalNV.Text)) & "')"
            Execute(SQL, False)
        Else
            ' The update matches the row by the same seven-part key used for the Mode lookup, so
            ' key fields cannot be changed here. Changing any of them makes the save insert a new
            ' item instead.
            SQL = "Update barang Set nama = '" & SqlText(TxtKdBrg.Text.Trim.ToUpper) & "',satuan = '" & SqlText(TxtSatuan.Text.Trim.ToUpper) & "',"
            SQL += "harga_beli_awal = '" & SqlText(TxtHBeli1.Text) & "',ppn = '" & PPn & "',"
            SQL += "disc1 = '" & SqlText(TxtD1.Text) & "',rp_disc1 = '" & ChangeDotToNothing(SqlText(TxtRp1.Text)) & "',"
            SQL += "disc2 = '" & SqlText(TxtD2.Text) & "',rp_disc2 = '" & ChangeDotToNothing(SqlText(TxtRp2.Text)) & "',"
            SQL += "disc3 = '" & SqlText(TxtD3.Text) & "',rp_disc3 = '" & ChangeDotToNothing(SqlText(TxtRp3.Text)) & "',"
            SQL += "disc4 = '" & SqlText(TxtD4.Text) & "',rp_disc4 = '" & ChangeDotToNothing(SqlText(TxtRp4.Text)) & "',"
            SQL += "harga_beli_bersih = '" & SqlText(TxtHBeli3.Text) & "',harga_beli_ppn = '" & SqlText(TxtHBeli4.Text) & "',"
            SQL += "harga_beli = '" & SqlText(TxtHBeli2.Text) & "',harga_jual = '" & SqlText(TxtHJual.Text) & "',aktif = '" & Aktif & "',"
            SQL += "tgl_update = '" & Format(TglUpdate.Value, "yyyy-MM-dd HH:mm:ss") & "',"
            SQL += "garansi = '" & SqlText(TxtGaransi.Text) & "',garansi_baterai = '" & SqlText(TxtGrsBat.Text) & "',otorisasi = 'T',"
            SQL += "bonus = '" & SqlText(TxtBonus.Text.Trim.ToUpper) & "',modal_non_value = '" & ChangeDotToNothing(SqlText(TxtModalNV.Text)) & "' "
            SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(CmbSO.Text) & "' and "
            SQL += "kode_jenis = '" & SqlText(CmbJenis.Text) & "' and kode_merk = '" & SqlText(CmbMerk.Text) & "' and "
            SQL += "kode_kategori = '" & SqlText(CmbKat.Text) & "' and kode_barang = '" & SqlText(TxtKdBrg.Text) & "' and "
            SQL += "kode_modal = '" & SqlText(TxtKdModal.Text) & "' and kode_supplier = '" & SqlText(xSplit(0).Trim) & "'"
            Execute(SQL, False)
        End If
        Call CloseConn()
        ' Kosong clears the list and the form. BtnCari_Click then reloads the list with the
        ' current search filters; if neither filter is ticked, the list stays empty.
        Call Kosong()
        CmbSO.Focus()
        Call BtnCari_Click(Nothing, Nothing)
        ' Scrolls the reloaded list to its last row.
        LvBarang.EnsureVisible(LvBarang.Items.Count - 1)
    End Sub

    ''' <summary>
    ''' Reports whether any row in TableName uses the item given by a "|"-separated key of seven
    ''' parts. The parts are, in order, kode_stock_owner, kode_jenis, kode_merk, kode_kategori,
    ''' kode_barang, kode_modal and kode_supplier; fewer than seven parts makes the indexing fail. A
    ''' match shows a message that deletion is blocked and returns True. It calls neither OpenConn
    ''' nor CloseConn, leaving the connection to its caller, and it overwrites the shared xSplit and
    ''' SQL.
    ''' </summary>
    Function Ketemu(ByVal TableName As String, ByVal Fields As String) As Boolean
        xSplit = Fields.Trim.Split("|"c)
        SQL = "Select top 1 * from " & TableName & " "
        SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & SqlText(xSplit(0).Trim) & "' and "
        SQL += "kode_jenis = '" & SqlText(xSplit(1).Trim) & "' and kode_merk = '" & SqlText(xSplit(2).Trim) & "' and kode_kategori = '" & SqlText(xSplit(3).Trim) & _
            "' and kode_barang = '" & SqlText(xSplit(4).Trim) & "' and kode_modal = '" & SqlText(xSplit(5).Trim) & _
            "' and kode_supplier = '" & SqlText(xSplit(6).Trim) & "'"
        Using RS As SqlDataReader = Open(SQL, False)
            If RS.Read Then
                MessageBox.Show("Penghapusan tidak dapat dilakukan," & Chr(13) & "karena masih dipakai di : " & TableName, Judul, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Ketemu = True
            Else
                Ketemu = False
            End If
        End Using
    End Function

End Class
