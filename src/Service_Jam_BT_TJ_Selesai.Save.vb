Imports System.Data.SqlClient
Imports System.IO
Partial Public Class Service_Jam_BT_TJ_Selesai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter moves through the payment inputs in order: group, method, trace, amount.
    ''' </summary>
    Private Sub CmbGCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGCB.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbCB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Picking a group lists only that group's payment methods that are granted to the current user
    ''' in users_cara_bayar and have an empty flag_klaim. Each entry reads "method | account |
    ''' charge" with the charge shown as N2. The handlers below split the text on "|" and rely on
    ''' this order.
    ''' </summary>
    Private Sub CmbGCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbGCB.SelectedIndexChanged
        OpenConn()

        CmbCB.Items.Clear()
        SQL = "Select a.* "
        SQL = SQL + "from cara_bayar as a inner join users_cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL + "a.cara_bayar = b.cara_bayar "
        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & UserID & "' and "
        SQL = SQL + "a.kode_group = '" & CmbGCB.Text & "' and a.flag_klaim is null "
        SQL = SQL + "order by a.cara_bayar"
        Using Dr As SqlDataReader = Open(SQL, False)
            Do While Dr.Read
                CmbCB.Items.Add(Dr!cara_bayar & " | " & Dr!kode_account & " | " & Format(Dr!charge, "N2"))
            Loop
        End Using

        ' After the method list is reloaded, the charge is reset so it never shows a figure from
        ' the previous group.
        CmbCB.SelectedItem = -1

        TxtCharge.Text = "0"
        CloseConn()
    End Sub

    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtNoTrace.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Picking a method proposes the still-unpaid amount, which is the amount to pay minus the
    ''' payments already entered. The charge is percent times amount / 100, rounded to 2 decimals;
    ''' e.g. 2.5 on 200,000 gives 5000.
    ''' </summary>
    Private Sub CmbCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCB.SelectedIndexChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub
        TxtCBJlh.Text = ChangeDotToNothing(TxtBayar.Text) - ChangeDotToNothing(TxtTotal.Text)
        TxtCharge.Text = "0"
        xSplit = CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub

    ''' <summary>
    ''' On Enter the inputs are checked in a fixed order: amount to pay, group, method, trace,
    ''' amount, charge. The first check that fails shows a warning, focuses its field and stops, and
    ''' only then is a payment row added.
    ''' </summary>
    Private Sub TxtCBJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCBJlh.KeyPress
        If e.KeyChar = Chr(13) Then
            If TxtBayar.Text.Trim.Length = 0 Or Val(TxtBayar.Text) = 0 Then
                MessageBox.Show("Down payment harus diisi terlebih dahulu!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtBayar.Focus()
                Exit Sub
            End If

            If CmbGCB.SelectedIndex = -1 Then
                MessageBox.Show("Group cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbGCB.Focus()
                Exit Sub
            End If

            If CmbCB.SelectedIndex = -1 Then
                MessageBox.Show("Cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbCB.Focus()
                Exit Sub
            End If

            If TxtNoTrace.Text.Trim.Length = 0 Then
                MessageBox.Show("Nomor Trace harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtNoTrace.Focus()
                Exit Sub
            End If

            If TxtCBJlh.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCBJlh.Focus()
                Exit Sub
            End If

            If TxtCharge.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah charge harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCharge.Focus()
                Exit Sub
            End If

            ' The loop refuses a method already in LCB, comparing names case-insensitively, and
            ' sums the amounts of the rows already entered.
            Dim Siapa As String, JmlBayar As Double = 0
            For i = 0 To LCB.Items.Count - 1
                xSplit = CmbCB.Text.Split("|")
                If xSplit(0).Trim.ToUpper = LCB.Items(i).Text.ToUpper Then
                    MessageBox.Show("Cara bayar " & CmbCB.Text & " sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CmbCB.Focus()
                    Exit Sub
                End If
                JmlBayar = JmlBayar + ChangeDotToNothing(LCB.Items(i).SubItems(1).Text)
            Next

            ' Payments may not exceed the amount to pay. For example, with 150,000 to pay and
            ' 100,000 already entered, a new 60,000 is refused but 50,000 is accepted.
            If (JmlBayar + ChangeDotToNothing(TxtCBJlh.Text)) > ChangeDotToNothing(TxtBayar.Text) Then
                MessageBox.Show("Total bayar tidak boleh lebih dari DP!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCBJlh.Focus()
                Exit Sub
            End If

            xSplit = CmbCB.Text.Split("|")
            ' The row holds the method, then the amount (N0), charge (N2), account, percent, group
            ' and the upper-cased trace. BtnSimpan_Click reads sub-items 1, 2, 3, 4 and 6, and
            ' LCB_DoubleClick reads 1, 2, 5 and 6.
            Lv = LCB.Items.Add(xSplit(0).Trim)
            Lv.SubItems.Add(Format(Val(ChangeDotToNothing(TxtCBJlh.Text)), "N0"))
            Lv.SubItems.Add(Format(Val(ChangeCommaToDot(TxtCharge.Text)), "N2"))
            Lv.SubItems.Add(xSplit(1).Trim)
            Lv.SubItems.Add(xSplit(2).Trim)
            Lv.SubItems.Add(CmbGCB.Text)
            Lv.SubItems.Add(TxtNoTrace.Text.Trim.ToUpper)

            CmbGCB.SelectedIndex = -1
            CmbCB.SelectedIndex = -1
            TxtCBJlh.Text = "0"
            TxtCharge.Text = "0"
            TxtNoTrace.Text = "-"
            Call HitungAll()
            ' Yes returns to the group box for another method. No switches to TabPage5 and focuses
            ' Start.
            Siapa = MessageBox.Show("Input cara bayar lain ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Siapa = vbYes Then
                CmbGCB.Focus()
            Else
                TabControl1.SelectedTab = TabPage5
                BtnStart.Focus()
            End If
        End If
        ' After any Enter handling, every key except the digits 0-9 and Backspace is cancelled by
        ' replacing it with Chr(0), so only digits reach the box.
        If Not ((e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57)) Or e.KeyChar = Chr(8)) Then e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' This keeps the charge in step with the typed amount, using the same formula as
    ''' CmbCB_SelectedIndexChanged.
    ''' </summary>
    Private Sub TxtCBJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCBJlh.TextChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub
        xSplit = CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call KoSoNg()
        LvService.Focus()
    End Sub

    ''' <summary>
    ''' After validation, one transaction marks the invoice finished, and picked up if checked. When
    ''' LCB has rows it also records a settlement with one payment row each, and it stores photos
    ''' not yet saved. Receipts print only after the commit, then the form is reset.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvService.Focus()
            Exit Sub
        End If

        If ChkAmbil.Checked = True And LCB.Items.Count = 0 Then
            MessageBox.Show("Cara bayar harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TabControl1.SelectedTab = TabPage2
            CmbGCB.Focus()
            Exit Sub
        End If

        If CmbHilang.SelectedIndex = -1 Then
            MessageBox.Show("Nota hilang harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbHilang.Focus()
            Exit Sub
        End If

        If ChkAmbil.Checked = True And LCB.Items.Count = 0 Then
            MessageBox.Show("Pengambilan service harus disertai pembayaran!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbGCB.Focus()
            Exit Sub
        End If

        ' Together with the check above, this lets a save go through only if pickup is checked
        ' with payments present, or unchecked with none.
        If ChkAmbil.Checked = False And LCB.Items.Count > 0 Then
            MessageBox.Show("Pembayaran service harus disertai pengambilan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ChkAmbil.Focus()
            Exit Sub
        End If

        ' Any choice other than the blank first entry requires the name of the person receiving
        ' the service.
        If CmbHilang.SelectedIndex > 0 Then
            If TxtPenerima.Text.Trim.Length = 0 Then
                MessageBox.Show("Nama penerima harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtPenerima.Focus()
                Exit Sub
            End If
        End If

        Dim TbTunai As Double = 0

        ' With pickup, the payments must equal the amount to pay exactly. For example, 150,000 to
        ' pay against rows of 100,000 and 40,000 is refused.
        If ChkAmbil.Checked = True Then
            For i = 0 To LCB.Items.Count - 1
                TbTunai = TbTunai + ChangeDotToNothing(LCB.Items(i).SubItems(1).Text)
            Next

            If TbTunai <> ChangeDotToNothing(TxtBayar.Text) Then
                MessageBox.Show("Pembayaran tidak boleh beda dari total bayar!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TabControl1.SelectedTab = TabPage2
                CmbGCB.Focus()
                Exit Sub
            End If
        End If

        Dim Jwb As DialogResult = MessageBox.Show("Simpan data service jam?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jwb = DialogResult.No Then Exit Sub

        ' The server time is fetched before the transaction starts and is stored as the
        ' settlement's input time.
        Dim GetDate As Date = GetServerDate()

        Dim Urut As String = ""
        Dim SoNg As String = ""

        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        Dim xSimpan As String

        ' SetParam updates a parameter that already exists on the shared command instead of adding
        ' a duplicate, so names reused across the statements below keep one value.
        SetParam("@no_faktur", TxtNoFaktur.Text)

        If ChkAmbil.Checked = True Then
            SetParam("@penerima", TxtPenerima.Text.Trim.ToUpper)
            ' Pickup moves step_ke to '2', which removes the invoice from KoSoNg's list. It also
            ' stores the CmbHilang index as nota_hilang, along with the upper-cased receiver.
            SQL = "Update Service_Jam Set Step_Ke = '2',nota_hilang = '" & CmbHilang.SelectedIndex & "',penerima = @penerima "
            SQL = SQL + "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            ExecuteTrans(SQL, False, -1, "")
        End If

        ' The finish date and user are written to every detail row of the invoice. The pickup date
        ' and user are added only when pickup is checked.
        SQL = "Update Service_Jam_Details set "
        SQL = SQL + "tgl_selesai = '" & Format(TglSelesai.Value, "yyyy-MM-dd") & "',userid_tgl_selesai = '" & UserID & "' "
        If ChkAmbil.Checked = True Then
            SQL = SQL + ",tgl_ambil = '" & Format(TglAmbil.Value, "yyyy-MM-dd") & "',userid_tgl_ambil = '" & UserID & "' "
        End If
        SQL = SQL + "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
        ExecuteTrans(SQL, False, -1, "")

        SetParam("@no_faktur_jual", TxtNoFaktur.Text.Trim.ToUpper)

        If LCB.Items.Count <> 0 Then
            ' The settlement number is the pickup date as yyMMdd, then "VS", then a running number
            ' from General_Class.Get_Last_Number2, counted among numbers whose first 8 characters
            ' match that prefix.
            Urut = Format(TglAmbil.Value, "yyMMdd") & "VS" & _
            General_Class.Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(TglAmbil.Value, "yyMMdd") & "VS")

            SetParam("@keterangan", "SERVICE JAM BT/TJ " & TxtNoFaktur.Text.ToUpper)
            SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
            SQL = SQL + "values('" & KodePerusahaan & "','" & Urut & "','"
            SQL = SQL + Format(TglAmbil.Value, "yyyy-MM-dd HH:mm:ss") & "',@keterangan,'" & UserID & "','"
            SQL = SQL + Format(GetDate, "yyyy-MM-dd HH:mm:ss") & "')"
            ExecuteTrans(SQL, False, -1, "")

            SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
            SQL = SQL + "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
            SetParam("@kode_kategori", TxtKategori.Text)
            SetParam("@kode_customer", TxtKdCust.Text.Trim.ToUpper)
            SetParam("@nama", TxtNamaCust.Text.Trim.ToUpper)
            SQL = SQL + "Values('" & KodePerusahaan & "','" & Urut & "',@no_faktur_jual,'"
            SQL = SQL + Format(TglFaktur.Value, "yyyy-MM-dd") & "',@kode_kategori,"
            SQL = SQL + "@kode_customer,@nama,'"
            ' The total comes from TxtTBJ and the paid amount from TbTunai. The discount fields
            ' and sisa are '0', urutan is '1' and flag_ppn is 'T'.
            SQL = SQL + CStr(ChangeDotToNothing(TxtTBJ.Text)) & " ','0','0','0','0','"
            SQL = SQL + CStr(TbTunai) & "','1','T')"
            ExecuteTrans(SQL, False, -1, "")

            SetParam("@keterangan_bayar", "BAYAR SERVICE BT TJ : " & TxtNoFaktur.Text.ToUpper)
            For i = 0 To LCB.Items.Count - 1
                'INSERT PELUNASAN_PEMBAYARAN
                SetParam("@cara_bayar" & i, LCB.Items(i).Text)
                SetParam("@kode_account" & i, LCB.Items(i).SubItems(3).Text)
                SetParam("@no_trace" & i, LCB.Items(i).SubItems(6).Text)
                SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                SQL = SQL + "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner,no_trace)"
                SQL = SQL + "Values('" & KodePerusahaan & "','" & Urut & "','2','"
                SQL = SQL + Format(TglAmbil.Value, "yyyy-MM-dd HH:mm:ss") & "',"
                SQL = SQL + "@cara_bayar" & i & ",'" & ChangeDotToNothing(LCB.Items(i).SubItems(1).Text) & "','"
                SQL = SQL + ChangeCommaToDot(LCB.Items(i).SubItems(4).Text) & "','"
                SQL = SQL + ChangeCommaToDot(ChangeDotToNothing1(LCB.Items(i).SubItems(2).Text)) & "',"
                SQL = SQL + "@keterangan_bayar,@kode_account" & i & ",'"
                SQL = SQL + xKodeSO & "',@no_trace" & i & ")"

                ExecuteTrans(SQL, False, -1, "")
            Next
        End If

        If LvFoto.Items.Count <> 0 Then
            Try
                For i = 0 To LvFoto.Items.Count - 1
                    ' Element 1 of the split is the photo sequence, used both to check for an
                    ' existing row and to name the @foto parameter.
                    xSplit = LvFoto.Items(i).Text.Split(" ")

                    SQL = "Select * From Service_Jam_Foto "
                    SQL = SQL + "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text & "' and "
                    SQL = SQL + "no_urut_foto = '" & xSplit(1).Trim & "'"
                    Using Ds As DataSet = BindingTrans(SQL, False)
                        With Ds.Tables("MyTable")
                            ' Only photos without a stored row for this invoice and sequence are
                            ' inserted. The matching .jpg in the startup folder is read whole into
                            ' a byte array and passed as an Image parameter.
                            If .Rows.Count = 0 Then
                                'masukin foto
                                'cara baca foto dari file
                                fs = New FileStream(Application.StartupPath & "\" & LvFoto.Items(i).Text & ".jpg", IO.FileMode.Open, IO.FileAccess.Read)
                                FileSize = fs.Length
                                rawData = New Byte(CInt(FileSize) - 1) {}
                                fs.Read(rawData, 0, FileSize)
                                fs.Close()

                                SQL = "Insert Into Service_Jam_Foto(kode_perusahaan,no_faktur,no_urut_foto,foto) "
                                SQL = SQL + "Values('" & KodePerusahaan & "',@no_faktur_jual," & xSplit(1).Trim & ",@foto" + xSplit(1).Trim + ")"
                                Cmd.Parameters.Add("@foto" + xSplit(1).Trim, SqlDbType.Image).Value = rawData
                                ExecuteTrans(SQL, False, -1, "")
                            End If
                        End With
                    End Using
                Next
                ' After the loop, every .jpg file in the startup folder is deleted through a
                ' hidden cmd process. Shell is called with Wait set to False, so it does not wait
                ' for the delete to finish.
                xSimpan = "Del """ & Application.StartupPath & "\*.jpg"""
                Shell("cmd.exe /c " & xSimpan, AppWinStyle.Hide, False, -1)
            Catch ex As Exception
                ' An error while storing photos rolls back the whole transaction, including the
                ' service and settlement changes made above. The message is shown and the form is
                ' left as it was.
                Cmd.Transaction.Rollback()
                Call CloseTrans()
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
        End If

        Cmd.Transaction.Commit()
        Call CloseTrans()

        If ChkAmbil.Checked = True Then
            ' With pickup, Cetak_Kwitansi runs twice, differing only in its third argument,
            ' followed by the battery warranty card.
            Cetak_Kwitansi(TxtNoFaktur.Text, False, False, "BTTJ", False)
            Cetak_Kwitansi(TxtNoFaktur.Text, False, True, "BTTJ", False)
            Cetak_Kartu_Garansi_Baterai(TxtNoFaktur.Text)
        End If
        ' A statement is printed for any nota_hilang choice above the blank entry, with the index
        ' passed as text.
        If CmbHilang.SelectedIndex > 0 Then
            Cetak_Surat_Penyataan(TxtNoFaktur.Text, CStr(CmbHilang.SelectedIndex))
        End If
        Call KoSoNg()
        LvService.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves from the finish date to the pickup date, then to Save.
    ''' </summary>
    Private Sub TglSelesai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglSelesai.KeyPress
        If e.KeyChar = Chr(13) Then
            TglAmbil.Focus()
        End If
    End Sub

    Private Sub TglAmbil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglAmbil.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Deleting undoes a completion. Level "3" users need an authorization through the Otorisasi
    ''' dialog, which must set OtoID; OtoNoFak passes it the invoice. Other levels act under their
    ''' own UserID.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        OtoID = ""
        OtoNoFak = TxtNoFaktur.Text
        If UserLevel = "3" Then
            My.Forms.Otorisasi.ShowDialog()
            My.Forms.Otorisasi.TxtUserID.Focus()
            If OtoID.Trim = "" Then
                MessageBox.Show("User ID tidak punya akses hapus data service!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else
            OtoID = UserID
        End If

        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvService.Focus()
            Exit Sub
        End If
        Dim NoPel As String
        Dim Jwb As DialogResult = MessageBox.Show("Batalkan data service jam?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Jwb = DialogResult.No Then Exit Sub

        ' The settlement number is looked up on a plain connection before the transaction opens.
        OpenConn()
        NoPel = ""
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL + "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL + "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL + "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & TxtNoFaktur.Text & "'"

        Using Dr As SqlDataReader = Open(SQL, False)
            If Dr.Read Then
                NoPel = Dr!no_pelunasan
            End If
        End Using
        CloseConn()

        OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction

        SetParam("@no_faktur", TxtNoFaktur.Text)

        ' step_ke goes back to '1' and the finish and pickup fields are cleared, so the invoice
        ' reappears in KoSoNg's list.
        SQL = "Update Service_Jam Set Step_Ke = '1' "
        SQL = SQL + "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
        ExecuteTrans(SQL, False, -1, "")

        SQL = "Update Service_Jam_Details "
        SQL = SQL + "Set tgl_selesai = NULL,userid_tgl_selesai = NULL,tgl_ambil = NULL,userid_tgl_ambil = NULL "
        SQL = SQL + "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
        ExecuteTrans(SQL, False, -1, "")

        ' The settlement is removed child rows first: payments, then details, then the header.
        If NoPel <> "" Then
            SetParam("@no_pelunasan", NoPel)
            SQL = "Delete from pelunasan_penjualan_bayar where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = @no_pelunasan"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = @no_pelunasan"
            ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = @no_pelunasan"
            ExecuteTrans(SQL, False, -1, "")
        End If

        Cmd.Transaction.Commit()
        Call CloseTrans()
        Call KoSoNg()
        LvService.Focus()
    End Sub

    Private Sub CmbHilang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbHilang.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtPenerima.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A double-clicked payment row is moved back into the inputs for editing. Its group is
    ''' selected first so that CmbCB is reloaded with that group's methods before the method is
    ''' searched.
    ''' </summary>
    Private Sub LCB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCB.DoubleClick
        If LCB.Items.Count = 0 Then Exit Sub
        For i = 0 To CmbGCB.Items.Count - 1
            If CmbGCB.Items(i).ToString.ToUpper = LCB.FocusedItem.SubItems(5).Text.ToUpper Then
                CmbGCB.SelectedIndex = i
                Exit For
            End If
        Next

        For i = 0 To CmbCB.Items.Count - 1
            xSplit = CmbCB.Items(i).ToString.Split("|")
            If xSplit(0).Trim.ToUpper = LCB.FocusedItem.Text.ToUpper Then
                CmbCB.SelectedIndex = i
                Exit For
            End If
        Next
        ' The row's values are written after the method is selected because
        ' CmbCB_SelectedIndexChanged overwrites the amount and charge. The row is then removed and
        ' the totals are recomputed.
        TxtCBJlh.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(1).Text)
        TxtCharge.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(2).Text)
        TxtNoTrace.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(6).Text)
        LCB.FocusedItem.Remove()
        CmbCB.Focus()
        Call HitungAll()
    End Sub

    Private Sub TxtNoTrace_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoTrace.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtCBJlh.Focus()
        End If
    End Sub

    ''' <summary>
    ''' SetParam sets the value of an existing parameter on the shared command, or adds the
    ''' parameter when it is missing.
    ''' </summary>
    Private Sub SetParam(ByVal name As String, ByVal value As Object)
        If Cmd.Parameters.Contains(name) Then
            Cmd.Parameters(name).Value = value
        Else
            Cmd.Parameters.AddWithValue(name, value)
        End If
    End Sub
End Class
