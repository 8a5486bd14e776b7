' Backs a watch-service order form: it suggests service descriptions with prices, builds the
' order's line list, and lists open general-service orders that can be pulled into the form or
' cancelled. Typing in TxtKet fills the LvKet suggestions, and picking one fills TxtKet and
' TxtHarga. Enter in TxtHarga runs ASK_Ket, which validates the pair and adds it to LKetBesar
' before HitungAll recalculates. Clicking a row in LvHeader loads its photo and detail lines into
' LvDetail, and double-clicking copies that row and LvDetail into the editing controls. Each
' database step runs between OpenConn and CloseConn and builds its query text in the shared SQL
' field.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_Ditinggal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a query on every text change, so the suggestion list always reflects the current text.
    ''' </summary>
    Private Sub TxtKet_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKet.TextChanged
        Dim Lv As ListViewItem
        Dim Rs As SqlDataReader
        ' Whitespace-only text hides the suggestions and skips the query.
        If TxtKet.Text.Trim.Length = 0 Then
            LvKet.Visible = False
            Exit Sub
        Else
            LvKet.Visible = True
        End If
        OpenConn()
        Lv = New ListViewItem
        LvKet.Items.Clear()
        SQL = "select keterangan,harga from keterangan_service "
        ' Single quotes in the typed text are doubled so the value stays inside its SQL string
        ' literal. The pattern matches the text anywhere within keterangan, limited to the current
        ' KodePerusahaan.
        SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and keterangan like '%" & Replace(TxtKet.Text, "'", "''") & "%' order by keterangan"
        Rs = Open(SQL, False)
        Using Rs
            Do While Rs.Read
                Lv = LvKet.Items.Add(Rs("keterangan"))
                ' The price is stored with thousands grouping (N0), so LvKet_DoubleClick passes it
                ' through ChangeDotToNothing before it goes back into the price box.
                Lv.SubItems.Add(Format(Rs("harga"), "N0"))
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' FocusedItem is the row the user activated. The description goes to TxtKet, which raises
    ''' TxtKet_TextChanged again; that handler shows LvKet, so the Visible = False below must come
    ''' after the text is set.
    ''' </summary>
    Private Sub LvKet_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvKet.DoubleClick
        Dim Harga As String
        Dim Kode As String
        Kode = LvKet.FocusedItem.Text
        Harga = ChangeDotToNothing(LvKet.FocusedItem.SubItems(1).Text)

        TxtKet.Text = Kode
        TxtHarga.Text = Harga
        LvKet.Visible = False
        TxtHarga.Focus()
    End Sub

    Private Sub LvKet_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LvKet.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on a suggestion is handled the same way as a double-click.
            LvKet_DoubleClick(LvKet, e)
        End If
    End Sub

    Private Sub TxtHarga_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHarga.KeyPress
        ' Chr(13) is the Enter key, which submits the description and price as one line.
        If e.KeyChar = Chr(13) Then
            ASK_Ket()
        End If
    End Sub

    ''' <summary>
    ''' Validates the description/price pair and appends it to LKetBesar. It exits early on an empty
    ''' field, a duplicate description or a price below the configured minimum.
    ''' </summary>
    Private Sub ASK_Ket()
        Dim i As Integer
        Dim Lv As ListViewItem
        Dim R As String
        Dim Rs As SqlDataReader

        If TxtKet.Text.Trim.Length = 0 Then
            MessageBox.Show("Keterangan harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtKet.Focus()
            Exit Sub
        End If
        If TxtHarga.Text.Trim.Length = 0 Then
            MessageBox.Show("Harga harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtHarga.Focus()
            Exit Sub
        End If

        OpenConn()
        For i = 0 To LKetBesar.Items.Count - 1
            ' Stored lines are uppercased and trimmed when added, so the new text is normalised
            ' the same way before comparing. This makes "strap " and "STRAP" duplicates.
            If TxtKet.Text.Trim.ToUpper = LKetBesar.Items(i).Text Then
                MessageBox.Show("Keterangan sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtKet.Focus()
                CloseConn()
                Exit Sub
            End If
        Next

        ' Only an exact description match is looked up. A custom description with no row in
        ' keterangan_service has no minimum, and any price passes.
        SQL = "Select harga_minimum from keterangan_service where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "keterangan = '" & Replace(TxtKet.Text, "'", "''") & "'"
        Rs = Open(SQL, False)
        Using Rs
            If Rs.Read Then
                ' Val reads the leading number of the text, for example "150000" gives 150000. If
                ' harga_minimum is 200000, the line is rejected and focus returns to the price.
                If Val(TxtHarga.Text) < Rs("harga_minimum") Then
                    MessageBox.Show("Biaya service tidak boleh kurang dari harga minimum!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtHarga.Focus()
                    CloseConn()
                    Exit Sub
                End If
            End If
        End Using
        CloseConn()

        Lv = LKetBesar.Items.Add(TxtKet.Text.Trim.ToUpper)
        ' The price is stored in N0 format, for example 150000 shows with grouping separators.
        ' Code that reads it back passes it through ChangeDotToNothing first.
        Lv.SubItems.Add(Format(Val(TxtHarga.Text.Trim.ToUpper), "N0"))
        ' Totals are recalculated after every change to LKetBesar.
        HitungAll()
        TxtKet.Text = ""
        TxtHarga.Text = ""
        ' Yes keeps the user entering lines. No moves on to the down-payment field.
        R = MessageBox.Show("Input data item lain . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If R = vbYes Then
            TxtKet.Focus()
        Else
            TxtDP.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a line pulls it out for editing: its text returns to the inputs, and the
    ''' line is removed until it is submitted again.
    ''' </summary>
    Private Sub LKetBesar_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LKetBesar.DoubleClick
        If LKetBesar.Items.Count = 0 Then Exit Sub
        TxtKet.Text = LKetBesar.FocusedItem.Text
        TxtHarga.Text = ChangeDotToNothing(LKetBesar.FocusedItem.SubItems(1).Text)
        ' The line is removed before HitungAll, so the totals leave it out while it is being
        ' edited.
        LKetBesar.FocusedItem.Remove()
        LvKet.Visible = False
        TxtKet.Focus()
        HitungAll()
    End Sub

    Private Sub TglEstimasi_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglEstimasi.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter on the estimate date moves back to the first tab and starts again at CmbJenis.
            TabControl1.SelectedTab = TabPage1
            CmbJenis.Focus()
        End If

    End Sub

    Private Sub TglEstimasi_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglEstimasi.ValueChanged
        ' Only the date part of Now is compared, so today is accepted and only earlier days are
        ' reset to today.
        If TglEstimasi.Value < Now.Date Then
            MessageBox.Show("Tanggal estimasi selesai tidak boleh kurang" & Chr(13) & "dari tanggal hari ini!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TglEstimasi.Value = Now.Date
        End If
    End Sub

    ''' <summary>
    ''' Toggles the open-orders panel. Hiding it resets the form through KoSoNg1 and
    ''' Switching(True). Showing it reloads the list.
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
            SQL += "kode_teknisi, kode_jenis, kode_merk, kode_barang, "
            SQL += "warna_dial,jenis_tali,warna_tali,kondisi,permintaan "
            SQL += "from service_umum_header "
            ' Only rows for the current xKodeSO, with flag_pakai 'T' and not cancelled, are
            ' listed. Cancelling sets batal, so cancelled orders drop out of the list.
            SQL = SQL & "Where kode_stock_owner = '" & xKodeSO & "' and flag_pakai = 'T' and batal is null"

            Using Rs As SqlDataReader = Open(SQL, False)
                Do While Rs.Read
                    Lv = LvHeader.Items.Add(Rs("id"))
                    Lv.SubItems.Add(Rs("no_faktur"))
                    ' The LvHeader subitem positions (id=0 through kode_customer=15) are read by
                    ' index in LvHeader_DoubleClick. Adding or reordering a column here shifts
                    ' those indexes.
                    Lv.SubItems.Add(Format(Rs("tanggal"), "yyyy-MM-dd HH:mm:ss"))
                    Lv.SubItems.Add(Rs("jenis_customer"))
                    Lv.SubItems.Add(Rs("nama_customer"))
                    Lv.SubItems.Add(Rs("hp_customer"))
                    Lv.SubItems.Add(Rs("kode_teknisi"))
                    Lv.SubItems.Add(Rs("kode_jenis"))
                    Lv.SubItems.Add(Rs("kode_merk"))
                    Lv.SubItems.Add(Rs("kode_barang"))
                    Lv.SubItems.Add(Rs("warna_dial"))
                    Lv.SubItems.Add(Rs("jenis_tali"))
                    Lv.SubItems.Add(Rs("warna_tali"))
                    Lv.SubItems.Add(Rs("kondisi"))
                    Lv.SubItems.Add(Rs("permintaan"))
                    ' kode_customer is added last even though it is selected earlier. The isnull
                    ' in the query turns a missing code into an empty string.
                    Lv.SubItems.Add(Rs("kode_customer"))

                Loop
            End Using
            CloseConn()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the same list as BtnTampil_Click without changing the panel's visibility.
    ''' </summary>
    Private Sub BtnRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRef.Click
        LvHeader.Items.Clear()
        LvDetail.Items.Clear()
        Pic1.Image = Nothing
        OpenConn()
        SQL = "Select id,no_faktur,tanggal,jenis_customer,isnull(kode_customer,'') as kode_customer,nama_customer,hp_customer,"
        SQL += "kode_teknisi, kode_jenis, kode_merk, kode_barang, "
        SQL += "warna_dial,jenis_tali,warna_tali,kondisi,permintaan "
        SQL += "from service_umum_header "
        SQL = SQL & "Where kode_stock_owner = '" & xKodeSO & "' and flag_pakai = 'T' and batal is null"

        Using Rs As SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                Lv = LvHeader.Items.Add(Rs("id"))
                Lv.SubItems.Add(Rs("no_faktur"))
                Lv.SubItems.Add(Format(Rs("tanggal"), "yyyy-MM-dd HH:mm:ss"))
                Lv.SubItems.Add(Rs("jenis_customer"))
                Lv.SubItems.Add(Rs("nama_customer"))
                Lv.SubItems.Add(Rs("hp_customer"))
                Lv.SubItems.Add(Rs("kode_teknisi"))
                Lv.SubItems.Add(Rs("kode_jenis"))
                Lv.SubItems.Add(Rs("kode_merk"))
                Lv.SubItems.Add(Rs("kode_barang"))
                Lv.SubItems.Add(Rs("warna_dial"))
                Lv.SubItems.Add(Rs("jenis_tali"))
                Lv.SubItems.Add(Rs("warna_tali"))
                Lv.SubItems.Add(Rs("kondisi"))
                Lv.SubItems.Add(Rs("permintaan"))
                Lv.SubItems.Add(Rs("kode_customer"))
            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' A click fills LvDetail and Pic1 for the selected order. LvHeader_DoubleClick relies on this
    ''' having run for the same row first.
    ''' </summary>
    Private Sub LvHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvHeader.Click
        If LvHeader.Items.Count = 0 Then Exit Sub
        LvDetail.Items.Clear()
        OpenConn()
        Dim FotoBase64String1 As String
        Dim IdHeader As String = LvHeader.SelectedItems(0).Text

        FotoBase64String1 = ""
        Try
            OpenConn()
            Dim SqlFoto As String = "SELECT foto FROM service_umum_header WHERE id = '" & Replace(IdHeader, "'", "''") & "'"
            Using Rs As SqlDataReader = Open(SqlFoto, False)
                If Rs.Read Then
                    ' The photo column holds Base64 text. A NULL value or a failed query leaves
                    ' the string empty, and the picture is then cleared.
                    If IsDBNull(Rs("foto")) = False Then
                        FotoBase64String1 = Rs("foto").ToString
                    End If
                End If
            End Using
        Catch ex As Exception

        End Try

        'Untuk menampilkan gambar di picture box Pic1
        If FotoBase64String1 <> "" Then
            Try
                ' Bad Base64 or image data falls into the Catch, which clears the picture. The
                ' MemoryStream is left open because Image.FromStream needs its stream for as long
                ' as the image is in use.
                Dim imageBytes As Byte() = Convert.FromBase64String(FotoBase64String1)
                Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream(imageBytes)
                Pic1.Image = Image.FromStream(ms)
                Pic1.SizeMode = PictureBoxSizeMode.Zoom
            Catch ex As Exception
                Pic1.Image = Nothing
            End Try
        Else
            Pic1.Image = Nothing
        End If

        SQL = "Select keterangan,harga from service_umum_detail "
        ' Detail lines are keyed by the header id, which is the text of the first column.
        SQL = SQL & "Where id_header = '" & Replace(LvHeader.FocusedItem.Text, "'", "''") & "'"
        Using Rs As SqlDataReader = Open(SQL, False)
            Do While Rs.Read
                Lv = LvDetail.Items.Add(Rs("keterangan"))
                Lv.SubItems.Add(Format(Rs("harga"), "N0"))

            Loop
        End Using
        CloseConn()
    End Sub

    ''' <summary>
    ''' Copies the focused order into the editing controls and hides the list. Switching(False) then
    ''' puts the form into the state for an existing order.
    ''' </summary>
    Private Sub LvHeader_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvHeader.DoubleClick
        If LvHeader.Items.Count = 0 Then Exit Sub
        Dim i As Integer
        LblID.Text = LvHeader.FocusedItem.Text
        LblNoFak.Text = LvHeader.FocusedItem.SubItems(1).Text
        ' Column 3 holds jenis_customer. Only "LAMA" (in any case, with spaces trimmed) selects
        ' RBOld, and any other value selects RBNew.
        If LvHeader.FocusedItem.SubItems(3).Text.Trim.ToUpper = "LAMA" Then
            RBOld.Checked = True
        Else
            RBNew.Checked = True
        End If
        CmbKCust.Text = "UMUM"
        TxtNamaCust.Text = LvHeader.FocusedItem.SubItems(4).Text.Trim.ToUpper
        TxtHP.Text = LvHeader.FocusedItem.SubItems(5).Text
        TxtKdCust.Text = LvHeader.FocusedItem.SubItems(15).Text
        ' Clearing the selection first stops a previous pick from staying selected when the text
        ' does not match an item.
        CmbTeknisi.SelectedIndex = -1
        CmbTeknisi.Text = LvHeader.FocusedItem.SubItems(6).Text.Trim.ToUpper


        ' Columns 7–14 become the single row of LvJam, in the same order as the header query.
        LvJam.Items.Clear()
        Lv = LvJam.Items.Add(LvHeader.FocusedItem.SubItems(7).Text.Trim.ToUpper)
        Lv.SubItems.Add(LvHeader.FocusedItem.SubItems(8).Text.Trim.ToUpper)
        Lv.SubItems.Add(LvHeader.FocusedItem.SubItems(9).Text.Trim.ToUpper)
        Lv.SubItems.Add(LvHeader.FocusedItem.SubItems(10).Text.Trim.ToUpper)
        Lv.SubItems.Add(LvHeader.FocusedItem.SubItems(11).Text.Trim.ToUpper)
        Lv.SubItems.Add(LvHeader.FocusedItem.SubItems(12).Text.Trim.ToUpper)
        Lv.SubItems.Add(LvHeader.FocusedItem.SubItems(13).Text.Trim.ToUpper)
        Lv.SubItems.Add(LvHeader.FocusedItem.SubItems(14).Text.Trim.ToUpper)

        LKetBesar.Items.Clear()
        ' The detail lines come from LvDetail, which was filled by the preceding click. Their
        ' prices are already in N0 format and are copied unchanged.
        For i = 0 To LvDetail.Items.Count - 1
            Lv = LKetBesar.Items.Add(LvDetail.Items(i).Text.Trim.ToUpper)
            Lv.SubItems.Add(LvDetail.Items(i).SubItems(1).Text)
        Next

        HitungAll()
        GroupBox2.Visible = False
        LCustomer.Visible = False
        Switching(False)
    End Sub

    Private Sub TglFaktur_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglFaktur.ValueChanged
        ' Builds "SV" & xInitial & yyMMdd followed by a number from Get_Last_Number, and reruns on
        ' every date change. The lookup filters on Left(no_faktur,10), which equals the prefix
        ' only when xInitial is two characters long.
        TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & General_Class.Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
    End Sub

    Private Sub HapusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HapusToolStripMenuItem.Click
        If LvHeader.Items.Count = 0 Then Exit Sub
        Dim R As String
        R = MessageBox.Show("Anda yakin akan batalkan data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Any answer other than Yes leaves the order untouched.
        If R = vbNo Then Exit Sub

        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        ' Cancelling is a soft delete: the row stays in the table with batal = 'Y'. The list
        ' queries filter it out through "batal is null".
        SQL = "Update service_umum_header set batal = 'Y' where id = '" & Replace(LvHeader.FocusedItem.Text, "'", "''") & "'"
        ExecuteTrans(SQL, False, -1, "")
        Cmd.Transaction.Commit()
        ' The list row is removed only after the commit, so a failed update throws before the
        ' screen changes.
        LvHeader.FocusedItem.Remove()
        LvDetail.Items.Clear()
        Pic1.Image = Nothing
        CloseTrans()
    End Sub

End Class
