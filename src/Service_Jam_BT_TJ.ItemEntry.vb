' Cancels a service invoice and handles entry of item lines into it. Cancelling checks who may
' delete, asks for confirmation and a reason, and refuses if a sales settlement already cites the
' invoice. It then returns each item's quantity to its purchase lot and to item stock, and marks
' the rows cancelled, all in one transaction before printing and clearing. Items are picked from a
' prefix search list or by scanning a lot number. Both paths build the same pipe-joined string
' into the shared xSplit array, and the quantity and discount boxes call HitungAll to recompute
' the line total and subtotals.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_BT_TJ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by LBarang_DoubleClick from the item type: index 1 for BT, index 0 for every other type.
    ''' </summary>
    Friend WithEvents CmbGaransi As System.Windows.Forms.ComboBox

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        ' The check after the dialog reads OtoID, so it is cleared first; a value left from an
        ' earlier call would otherwise pass that check.
        OtoID = ""
        OtoNoFak = TxtNoFaktur.Text

        ' Level "3" users need someone else to authorize through the Otorisasi dialog; every other
        ' level authorizes with its own UserID.
        If UserLevel = "3" Then
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()

            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses hapus data service!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        Else
            OtoID = UserID
        End If

        Dim Reply, Alasan, NoPelunasan As String
        ' The dialog result is kept as its number in a string and converted back for the
        ' comparison; any result other than No goes on.
        Reply = CInt(MessageBox.Show("Anda yakin akan hapus data ini?", "Perhatian", MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Question))
        If CDbl(Reply) = Windows.Forms.DialogResult.No Then Exit Sub

        Alasan = InputBox("Masukkan alasan pembatalan.", "Pembatalan Service")
        ' Input longer than 100 characters is cut to 100; shorter input, including the empty text
        ' returned when the box is cancelled, passes unchanged and does not stop the cancellation.
        Alasan = Microsoft.VisualBasic.Left(Alasan, 100)

        Dim iReset, B As Integer
        Dim xJumlah As Double
        Dim ambil2 As Boolean
        Dim xC, simpan As Double
        Dim TanggalSkrg As Date
        ' The cancellation time comes from the server clock, not the client's.
        TanggalSkrg = GetServerDate()

        NoPelunasan = ""
        '-----dari pelunasan penjualan-----
        OpenConn()
        ' This runs on a plain connection before the transaction opens; finding any settlement
        ' with no_bayar '2' that lists this invoice blocks the cancellation.
        SQL = "Select top 1 a.no_pelunasan "
        SQL += "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" + KodePerusahaan + "' and b.no_faktur_jual = '" + TxtNoFaktur.Text.Replace("'", "''") + "' and a.no_bayar = '2'"
        Using RJ As SqlDataReader = Open(SQL, False)
            If RJ.Read Then
                NoPelunasan = RJ("no_pelunasan")
            End If
        End Using
        CloseConn()
        If NoPelunasan <> "" Then
            MessageBox.Show("Faktur ini sudah ada pelunasan no " & NoPelunasan & ", tidak bisa dihapus!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            OpenConnTrans()

            ' Every update below shares this transaction, and nothing is committed unless each
            ' statement succeeds up to Commit.
            Cmd.Transaction = Cn.BeginTransaction

            SQL = "select * from Service_Jam_Barang where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            Using DS As DataSet = BindingTrans(SQL, False)
                With DS.Tables("MyTable")
                    For iReset = 0 To .Rows.Count - 1

                        ' xJumlah is the quantity still to be returned to purchase lots for this
                        ' item row; the lot loop reduces it.
                        xJumlah = .Rows(iReset).Item("jumlah")
                        ambil2 = False
                        xC = 0

                        'mengembalikan HR PembelianUrut
                        SQL = "Select jumlah As JlhBeli,Sisa,urut "
                        SQL = SQL & "from purchase_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "urut = '" & .Rows(iReset).Item("urut_pembelian") & "'"
                        Using dx As DataSet = BindingTrans(SQL, False)
                            With dx.Tables("MyTable")
                                If .Rows.Count <> 0 Then
                                    For B = 0 To .Rows.Count - 1
                                        ' Used = jlhbeli - sisa. If used is below what remains,
                                        ' the lot is refilled to jlhbeli and the rest moves to the
                                        ' next row. Otherwise sisa grows by the remainder and the
                                        ' loop stops. Example: jlhbeli 10, sisa 7, xJumlah 2 gives
                                        ' used 3 ≥ 2, so sisa becomes 9. With xJumlah 5, sisa
                                        ' becomes 10 and 2 carries on.
                                        If (.Rows(B).Item("jlhbeli") - .Rows(B).Item("sisa")) < xJumlah Then
                                            simpan = .Rows(B).Item("jlhbeli")
                                            xJumlah = xJumlah - (.Rows(B).Item("jlhbeli") - .Rows(B).Item("sisa"))
                                            ambil2 = True
                                        Else
                                            simpan = .Rows(B).Item("sisa") + xJumlah
                                            ambil2 = False
                                        End If
                                        SQL = "Update purchase_details set sisa = " & simpan & " where "
                                        SQL = SQL & "urut = '" & .Rows(B).Item("urut") & "'"
                                        ExecuteTrans(SQL, False, -1, "")

                                        ' ambil2 stays True only while a quantity remains after
                                        ' filling a lot.
                                        If ambil2 = False Then Exit For
                                    Next
                                End If
                            End With
                        End Using

                        'mengembalikan Jumlah stock
                        SQL = "Update Barang set stock = stock + " & DS.Tables("MyTable").Rows(iReset).Item("jumlah") & " "
                        ' The stock row is matched on all seven key columns. Stock is raised by
                        ' the item row's full original jumlah, not by xJumlah as reduced in the
                        ' lot loop.
                        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "kode_stock_owner = '" & DS.Tables("MyTable").Rows(iReset).Item("kode_stock_owner") & "' and "
                        SQL = SQL & "kode_jenis = '" & DS.Tables("MyTable").Rows(iReset).Item("kode_jenis") & "' and "
                        SQL = SQL & "kode_merk = '" & DS.Tables("MyTable").Rows(iReset).Item("kode_merk") & "' and "
                        SQL = SQL & "kode_kategori = '" & DS.Tables("MyTable").Rows(iReset).Item("kode_kategori") & "' and "
                        SQL = SQL & "kode_barang = '" & DS.Tables("MyTable").Rows(iReset).Item("kode_barang") & "' and "
                        SQL = SQL & "kode_modal = '" & DS.Tables("MyTable").Rows(iReset).Item("kode_modal") & "' and "
                        SQL = SQL & "kode_supplier = '" & DS.Tables("MyTable").Rows(iReset).Item("kode_supplier") & "'"
                        ExecuteTrans(SQL, False, -1, "")

                    Next
                End With
            End Using

            ' Rows are flagged Batal = 'Y' instead of deleted, so the item rows and the header
            ' stay readable.
            SQL = "Update Service_Jam_Barang Set Batal = 'Y' "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' userid_batal records the logged-in UserID; OtoID is not written here.
            SQL = "Update Service_Jam Set Batal = 'Y',userid_batal = '" & UserID & "',tanggal_batal = '" & Format(TanggalSkrg, "yyyy-MM-dd HH:mm:ss") & "'," _
                & "alasan_batal = '" & Alasan.Replace("'", "''") & "' "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            ' The commit comes before printing. An exception in Cetak_Batal_Service or KoSoNg
            ' still reaches the Catch, which shows the error although the cancellation is already
            ' saved.
            Cmd.Transaction.Commit()
            CloseTrans()
            '----- sampe sini posting sdh selsai...., print & baru kosongkan layar ----
            Cetak_Batal_Service(TxtNoFaktur.Text)

            KoSoNg()
            RBOld.Focus()

        Catch ex As Exception
            CloseTrans()
            ' The log holds the last SQL text built, so the failing statement can be identified.
            WriteLog("[!!!] " + sender.ToString + " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub TxtTotal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTotal.KeyPress
        ' Enter moves focus on, then, not being a digit, is suppressed like every key except 0-9
        ' and Backspace.
        If e.KeyChar = Chr(13) Then TxtKodeBarang.Focus()
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = ControlChars.Back) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Enter looks up one purchase lot whose urut equals the scanned text.
    ''' </summary>
    Private Sub TxtScanBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtScanBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            Dim HasilSR As String = ""

            OpenConn()
            SQL = "Select a.*,a.harga_jual as HJ "
            SQL = SQL + "from purchase_details as a inner join barang as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL + "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and "
            SQL = SQL + "a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
            SQL = SQL + "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and "
            SQL = SQL + "a.kode_supplier = b.kode_supplier "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.urut = '" & TxtScanBarang.Text.Replace("'", "''") & "'"
            Using rs As SqlDataReader = Open(SQL, False)
                If rs.Read Then
                    ' The field order is fixed: 0 owner, 1 jenis, 2 merk, 3 kategori, 4 barang, 5
                    ' literal XXX in place of kode_modal, 6 supplier, 7 sisa, 8 price, 9
                    ' no_faktur. LBarang_DoubleClick builds the same layout, so xSplit indexes
                    ' mean the same on both paths.
                    HasilSR = rs("kode_stock_owner") & "|" & rs("kode_jenis") & "|" & _
                             rs("kode_merk") & "|" & rs("kode_kategori") & "|" & _
                             rs("kode_barang") & "|XXX|" & _
                             rs("kode_supplier") & "|" & _
                             rs("sisa") & "|" & _
                             rs("hj") & "|" & _
                             rs("no_faktur")

                    xSplit = HasilSR.Trim.Split("|"c)
                    TxtNamaBarang.Text = HasilSR
                    TxtKodeBarang.Text = xSplit(4).Trim
                    TxtStockBarang.Text = xSplit(7).Trim
                    TxtHJualBarang.Text = Format(ChangeDotToNothing(xSplit(8).Trim), "N0")
                    TxtUrut.Text = TxtScanBarang.Text
                    LBarang.Visible = False

                    ' A lot that belongs to a stock owner other than xKodeSO is rejected, and
                    ' every field filled above is reset.
                    If xKodeSO <> rs("kode_stock_owner") Then
                        MessageBox.Show("Barang ini bukan di cabang " & xKodeSO & "!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        rs.Close()
                        CloseConn()
                        TxtNamaBarang.Text = ""
                        TxtKodeBarang.Text = ""
                        TxtStockBarang.Text = "0"
                        TxtHJualBarang.Text = "0"
                        TxtUrut.Text = ""
                        TxtScanBarang.Text = ""
                        Exit Sub
                    Else
                        TxtHJualBarang.Focus()
                    End If
                Else
                    MessageBox.Show("Kode tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtScanBarang.Text = ""
                    TxtScanBarang.Focus()
                End If
            End Using
            CloseConn()
        End If
        ' The scan box accepts only digits and Backspace; Enter was handled above and is then
        ' suppressed.
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = ControlChars.Back) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtKodeBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKodeBarang.KeyDown
        If e.KeyCode = Keys.Down Then LBarang.Focus()
    End Sub

    Private Sub TxtKodeBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKodeBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtHJualBarang.Focus()
            LBarang.Visible = False
        End If
        ' Apostrophes are blocked as typed; the search query also doubles any that get in.
        If e.KeyChar = "'"c Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Each change of text runs a new prefix search, so the list follows typing; empty text only
    ''' hides the list.
    ''' </summary>
    Private Sub TxtKodeBarang_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtKodeBarang.TextChanged
        If TxtKodeBarang.Text.Trim.Length = 0 Then
            LBarang.Visible = False
            Exit Sub
        Else
            LBarang.Visible = True

            OpenConn()
            LBarang.Items.Clear()
            ' Returns at most 30 lots for the current stock owner whose item is active and whose
            ' lot sisa is not 0, limited to BT, TALI JAM, or SPR in the Anti Gores category.
            SQL = "select top 30 a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier,"
            SQL += "a.stock,a.harga_jual,b.harga_jual as HJ,isnull(b.no_faktur,'') as no_faktur,b.sisa,b.urut "
            SQL += "from barang as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL += "a.kode_stock_owner = b.kode_stock_owner and "
            SQL += "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
            SQL += "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and "
            SQL += "a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & xKodeSO & "' and "
            SQL += "(a.kode_jenis in ('BT','TALI JAM') or (a.kode_jenis = 'SPR' and a.kode_kategori = 'Anti Gores')) and "
            SQL = SQL & "a.kode_barang like '" & TxtKodeBarang.Text.Replace("'", "''") & "%' and a.aktif = 'Y' and b.sisa <> 0 "
            SQL += "order by a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier"
            Using DR As SqlDataReader = Open(SQL, False)
                Do While DR.Read
                    ' The columns are 0 owner, 1 jenis, 2 merk, 3 kategori, 4 barang, 5 "X", 6
                    ' supplier, 7 quantity, 8 price, 9 no_faktur, 10 urut; LBarang_DoubleClick
                    ' reads them by these indexes.
                    Lv = LBarang.Items.Add(DR("kode_stock_owner"))
                    Lv.SubItems.Add(DR("kode_jenis"))
                    Lv.SubItems.Add(DR("kode_merk"))
                    Lv.SubItems.Add(DR("kode_kategori"))
                    Lv.SubItems.Add(DR("kode_barang"))
                    Lv.SubItems.Add("X")
                    Lv.SubItems.Add(DR("kode_supplier"))
                    ' Quantity falls back to item stock when the lot sisa is null, and price falls
                    ' back to the item's harga_jual when the lot price is null.
                    If IsDBNull(DR("sisa")) Then
                        Lv.SubItems.Add(Format(DR("stock"), "N0"))
                    Else
                        Lv.SubItems.Add(Format(DR("sisa"), "N0"))
                    End If
                    If IsDBNull(DR("HJ")) Then
                        Lv.SubItems.Add(Format(DR("harga_jual"), "N0"))
                    Else
                        Lv.SubItems.Add(Format(DR("HJ"), "N0"))
                    End If
                    Lv.SubItems.Add(DR("no_faktur"))
                    Lv.SubItems.Add(DR("urut"))
                Loop
            End Using
            CloseConn()
        End If
    End Sub

    Private Sub LBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang.DoubleClick
        Dim HasilSR As String
        ' A double-click with no focused row does nothing.
        If LBarang.FocusedItem Is Nothing Then Exit Sub
        ' Column 5 is skipped and XXX is put at position 5, matching the string built by the scan
        ' path.
        HasilSR = LBarang.FocusedItem.Text + "|" + LBarang.FocusedItem.SubItems(1).Text + "|" + _
                  LBarang.FocusedItem.SubItems(2).Text + "|" + LBarang.FocusedItem.SubItems(3).Text + "|" + _
                  LBarang.FocusedItem.SubItems(4).Text + "|XXX|" + LBarang.FocusedItem.SubItems(6).Text + "|" + _
                  LBarang.FocusedItem.SubItems(7).Text + "|" + LBarang.FocusedItem.SubItems(8).Text + "|" + _
                  LBarang.FocusedItem.SubItems(9).Text

        xSplit = HasilSR.Trim.Split("|"c)
        TxtNamaBarang.Text = HasilSR
        TxtStockBarang.Text = xSplit(7).Trim
        ' Unlike the scan path, the price is not reformatted with N0 here.
        TxtHJualBarang.Text = ChangeDotToNothing(xSplit(8).Trim)
        ' urut comes straight from column 10; it is not part of HasilSR.
        TxtUrut.Text = LBarang.FocusedItem.SubItems(10).Text
        ' Setting this text raises TextChanged, which searches again and shows LBarang; hiding the
        ' list at the end must therefore come after this line.
        TxtKodeBarang.Text = LBarang.FocusedItem.SubItems(4).Text

        If xSplit(1).Trim.ToUpper = "BT" Then
            CmbGaransi.SelectedIndex = 1
        Else
            CmbGaransi.SelectedIndex = 0
        End If
        ' Only a TALI JAM price may be edited; for any other type the price box is read-only and
        ' focus jumps to the quantity.
        If xSplit(1).Trim.ToUpper = "TALI JAM" Then
            TxtHJualBarang.ReadOnly = False
            TxtHJualBarang.Focus()
        Else
            TxtHJualBarang.ReadOnly = True
            TxtJlhBarang.Focus()
        End If

        LBarang.Visible = False
    End Sub

    Private Sub TxtJlhBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtJlhBarang.KeyPress
        If e.KeyChar = Chr(13) Then TxtDiskonBarang.Focus()
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = ControlChars.Back) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtJlhBarang_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlhBarang.Leave
        ' Empty text becomes "0", which through TextChanged also reruns HitungAll.
        If TxtJlhBarang.Text.Trim.Length = 0 Then
            TxtJlhBarang.Text = "0"
            Exit Sub
        Else
            OpenConn()
            ' The typed quantity is checked against the lot's current sisa; if TxtUrut matches no
            ' lot, no check is made.
            SQL = "Select sisa from purchase_details where urut = '" & TxtUrut.Text.Replace("'", "''") & "'"
            Using rd As SqlDataReader = Open(SQL, False)
                If rd.Read Then
                    ' Example: sisa 3 and a typed 5 shows the warning and resets the quantity to
                    ' 0.
                    If ChangeDotToNothing(TxtJlhBarang.Text) > rd("sisa") Then
                        MessageBox.Show("Stock barang tidak mencukupi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        TxtJlhBarang.Text = "0"
                        TxtJlhBarang.Focus()
                    End If
                End If
            End Using
            CloseConn()
        End If
    End Sub

    Private Sub TxtJlhBarang_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtJlhBarang.TextChanged
        ' Recalculates on every keystroke, so totals follow the quantity as it is typed.
        HitungAll()
    End Sub

    ''' <summary>
    ''' Line total = price × quantity − discount, rounded half away from zero: 12,500 × 3 − 1,000 =
    ''' 36,500.
    ''' </summary>
    Sub HitungAll()
        Dim TotalBarangSub As Double = 0
        Dim loop1 As Integer
        Dim hasil As Double
        TotalBarangSub = ChangeDotToNothing(TxtHJualBarang.Text) * ChangeDotToNothing(TxtJlhBarang.Text) - ChangeDotToNothing(TxtDiskonBarang.Text)
        TotalBarangSub = Math.Round(TotalBarangSub, 0, MidpointRounding.AwayFromZero)
        TxtTotalBarang.Text = Format(TotalBarangSub, "N0")

        'isi semua yg ada di listview jual total stock barang & jasa
        hasil = 0
        ' The goods subtotal sums column 5 of the rows already in LJual; the line being edited is
        ' not included until it is added there.
        For loop1 = 0 To LJual.Items.Count - 1
            hasil = hasil + ChangeDotToNothing(LJual.Items(loop1).SubItems(5).Text)
        Next
        TxtSTBarang.Text = Format(hasil, "N0")
        ' Service subtotal = invoice total − goods subtotal: 150,000 − 86,500 = 63,500.
        TxtSTJasa.Text = Format(ChangeDotToNothing(TxtTotal.Text) - hasil, "N0")
    End Sub

    Private Sub TxtDiskonBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDiskonBarang.KeyPress
        ' Enter moves on to the warranty choice; only digits and Backspace are kept.
        If e.KeyChar = Chr(13) Then CmbGaransi.Focus()
        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = ControlChars.Back) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtDiskonBarang_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDiskonBarang.TextChanged
        ' Recalculates on every discount change, as with quantity.
        HitungAll()
    End Sub

End Class
