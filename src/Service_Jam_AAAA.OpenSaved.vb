' Loads a saved watch-service invoice into the form when its number field is left, then handles
' customer lookup by phone and cancellation of the invoice. The load reads the header joined to
' its customer, then fills three lists from the detail, photo and payment tables, and finally
' calls HitungAll. Every query is scoped by KodePerusahaan and built in the shared SQL field. The
' phone handlers offer matching customers only while the existing-customer option is chosen.
' Cancelling marks the header row rather than deleting it, and the load query then skips that row.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_AAAA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless a matching invoice exists. If none is found, the controls keep their
    ''' current values.
    ''' </summary>
    Private Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub
        Dim fBaru As Boolean = True
        Dim NoPel As String
        Dim fAda As Boolean = False

        OpenConn()
        SQL = "Select a.*,b.nama,b.kode_account_piutang,b.hp "
        SQL = SQL & "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_kategori = b.kode_kategori and a.kode_customer = b.kode_customer "
        ' Doubling single quotes keeps a number that contains an apostrophe inside the literal.
        ' Rows with batal set, as written by BtnHapus, are excluded, so a cancelled number loads
        ' nothing.
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "' and batal is NULL"
        Using RsTemp = Open(SQL, False)
            If RsTemp.Read Then
                fAda = True
                ' The stored jenis_service value is used directly as a list index, so it must fall
                ' within CmbJT's item range.
                CmbJT.SelectedIndex = RsTemp.Item("jenis_service")
                TglFaktur.Value = RsTemp.Item("tanggal")
                TxtNoFaktur.Text = RsTemp.Item("no_faktur")
                CmbKCust.Text = RsTemp.Item("kode_kategori")
                TxtKdCust.Text = RsTemp.Item("kode_customer")
                TxtNamaCust.Text = RsTemp.Item("nama")
                TxtHP.Text = RsTemp.Item("hp")
                TxtAcc.Text = RsTemp.Item("kode_account_piutang")
                CmbTeknisi.Text = RsTemp.Item("kode_teknisi")
                TxtKet.Text = RsTemp.Item("keterangan")
                TxtTBJ.Text = CekZERO(RsTemp.Item("grand_total"))
                TxtTDP.Text = CekZERO(RsTemp.Item("dp"))
                If IsDBNull(RsTemp.Item("dp")) Then
                    fBaru = True
                Else
                    fBaru = False
                End If
                ' A null dp means no down payment has been recorded yet. The save button then
                ' reads Simpan and delete and print stay disabled. Once dp is set, the button
                ' reads Update and both are enabled.
                If IsDBNull(RsTemp.Item("dp")) Then
                    BtnSimpan.Text = "&Simpan"
                    BtnHapus.Enabled = False
                    BtnCetak.Enabled = False
                Else 'udah di update DP
                    BtnSimpan.Text = "&Update"
                    BtnHapus.Enabled = True
                    BtnCetak.Enabled = True
                End If
            End If
        End Using
        ' The connection opened before the header query is closed before leaving early.
        If Not fAda Then
            CloseConn()
            Exit Sub
        End If
        LCustomer.Visible = False
        OpenConn()
        LvJam.Items.Clear()
        SQL = "select * from service_jam_details where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
        Using adp = Open(SQL, False)
            While adp.Read
                Lv = LvJam.Items.Add(adp.Item("kode_jenis"))
                Lv.SubItems.Add(adp.Item("kode_merk"))
                Lv.SubItems.Add(adp.Item("kode_barang"))
                Lv.SubItems.Add(adp.Item("warna_dial"))
                Lv.SubItems.Add(adp.Item("jenis_tali"))
                Lv.SubItems.Add(adp.Item("warna_tali"))
                Lv.SubItems.Add(adp.Item("kondisi"))
                Lv.SubItems.Add(adp.Item("permintaan"))
            End While
        End Using

        OpenConn()
        LvFoto.Items.Clear()
        SQL = "select no_faktur,no_urut_foto from service_jam_foto "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "' "
        Using RsF = Open(SQL, False)
            While RsF.Read
                Lv = LvFoto.Items.Add(RsF.Item("no_faktur") & " " & RsF.Item("no_urut_foto"))
            End While
        End Using

        OpenConn()
        NoPel = ""
        ' Only one settlement number is taken. If the invoice has no settlement, NoPel stays empty
        ' and the payment list is filled from that empty key.
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
        Using Rs = Open(SQL, False)
            If Rs.Read Then
                NoPel = Rs.Item("no_pelunasan")
            End If
        End Using

        LCB.Items.Clear()
        SQL = "select a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,b.kode_group "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & NoPel.Replace("'", "''") & "'"
        Using RsCB = Open(SQL, False)
            While RsCB.Read
                Lv = LCB.Items.Add(RsCB.Item("cara_bayar"))
                ' Total is shown with no decimals and charge with two. For example, 1234567.89
                ' shows as 1,234,568 and 2.5 as 2.50 under an en-US culture.
                Lv.SubItems.Add(Format(RsCB.Item("total"), "N0"))
                Lv.SubItems.Add(Format(RsCB.Item("charge"), "N2"))
                Lv.SubItems.Add(RsCB.Item("kode_account"))
                Lv.SubItems.Add(RsCB.Item("persen_Charge"))
                Lv.SubItems.Add(RsCB.Item("kode_group"))
            End While
        End Using
        CloseConn()

        ' Runs after all lists are filled, so its calculations see the loaded rows.
        HitungAll()
    End Sub

    Private Sub TxtHP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtHP.KeyDown
        ' The Down arrow moves focus from the phone box into the customer suggestion list.
        If e.KeyCode = Keys.Down Then LCustomer.Focus()
    End Sub

    Private Sub TxtHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbTeknisi.Focus()
        End If
        ' Enter moves on to the technician combo, and apostrophes are dropped as they are typed.
        If e.KeyChar = "'" Then e.KeyChar = Chr(0)
    End Sub


    Private Sub TxtHP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHP.Leave
        ' Phone lookup applies only in existing-customer mode. With the new option chosen, or
        ' neither option, the phone is left as typed.
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked Then Exit Sub
        If TxtHP.Text.Trim.Length = 0 Then
            TxtHP.Text = ""
            LCustomer.Visible = False
        End If
        ' Passes TxtHP as sender so the customer-code leave logic also runs from the phone field.
        TxtKdCust_Leave(TxtHP, e)
    End Sub

    Private Sub TxtHP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHP.TextChanged
        If RBNew.Checked = False And RBOld.Checked = False Then Exit Sub
        If RBNew.Checked Then Exit Sub
        If TxtHP.Text.Trim.Length = 0 Then
            LCustomer.Visible = False
            Exit Sub
        End If
        LCustomer.Visible = True
        OpenConn()
        LCustomer.Items.Clear()
        ' Prefix match: typing 0812 lists up to 30 customers whose hp starts with 0812 and whose
        ' blacklist is 'T', ordered by name.
        SQL = "select top 30 * from customers where kode_perusahaan = '" & KodePerusahaan & "' and hp like '" & TxtHP.Text.Replace("'", "''") & "%' and blacklist = 'T' order by nama"
        Using adp = Open(SQL, False)
            While adp.Read
                Lv = LCustomer.Items.Add(adp.Item("kode_customer"))
                Lv.SubItems.Add(adp.Item("nama"))
                Lv.SubItems.Add(adp.Item("HP"))
            End While
        End Using
        CloseConn()
    End Sub

    Private Sub BtnHapus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim ANS As String
        Dim Tgl As Date

        ' Stops before the confirmation prompt if Grant_Oto returns False.
        If Grant_Oto("HAPUS DATA SERVICE JAM", True) = False Then Exit Sub

        ANS = MessageBox.Show("Anda yakin akan hapus data ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ANS = vbNo Then Exit Sub
        ' The cancellation date comes from GetServerDate and is stored as yyyy-MM-dd.
        Tgl = GetServerDate()

        Try
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            ' Soft delete: the row stays but is flagged Batal = 'Y' with the user and date, so
            ' later loads of this number find nothing.
            SQL = "Update Service_Jam Set Batal = 'Y',userid_batal = '" & UserID & "',tanggal_batal = '" & Format(Tgl, "yyyy-MM-dd") & "' "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL, False, -1, "")

            Cmd.Transaction.Commit()
            CloseTrans()
            ' Runs only after the commit, then returns focus to CmbJT.
            KoSoNg()
            CmbJT.Focus()
        Catch ex As Exception
            ' The error is logged together with the SQL text that was being run, then shown to the
            ' user.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
