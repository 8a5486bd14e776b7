Imports System.Data.SqlClient

Public Class Service_Jam_Cepat_Selesai
    ''' <summary>
    ''' Scratch ListViewItem shared by every method that builds rows in LvService, LvKet or LCB; it
    ''' only holds the row most recently added, so nothing should rely on its value after the method
    ''' that set it ends.
    ''' </summary>
    Dim Lv As ListViewItem
    ''' <summary>
    ''' The form opens in the same reset state that BtnRefresh and a successful save or delete
    ''' produce, because all of them go through KOSONG.
    ''' </summary>
    Private Sub Service_Jam_Cepat_Selesai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call KOSONG()
        LvService.Focus()
    End Sub
    ''' <summary>
    ''' Resets the whole form and reloads its lookup data: the pending service list, the payment
    ''' groups, column widths, date defaults and button states. It opens its own connection and
    ''' closes it before the Grant_Oto check. Callers that already hold a connection, such as the
    ''' not-found branch of TxtNoFaktur_Leave, still close theirs afterwards.
    ''' </summary>
    Private Sub KOSONG()
        LvService.Columns(0).Width = 100
        LvService.Columns(1).Width = 90
        LvService.Columns(2).Width = 250
        LvService.Columns(3).Width = 100
        LvService.Columns(4).Width = 90
        LvService.Columns(5).Width = 320
        LvKet.Columns(0).Width = 370
        LvKet.Columns(1).Width = 110
        Call OpenConn()
        LvService.Items.Clear()
        ' Lists only services of jenis_service '1' that are still at step_ke '1' for the current
        ' company and stock owner. A save with ChkAmbil ticked moves a service to step_ke '2',
        ' which drops it from this list. BtnHapus puts it back at '1', so it shows here again.
        SQL = "Select a.no_faktur,a.tanggal,a.kode_kategori,a.kode_customer,b.nama,a.grand_total,a.kode_teknisi,a.keterangan "
        SQL = SQL & "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_kategori = b.kode_kategori and "
        SQL = SQL & "a.kode_customer = b.kode_customer "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.jenis_service = '1' and a.step_ke = '1' " & _
            "and a.kode_stock_owner = '" & xKodeSO & "'"
        SQL = SQL & "order by a.tanggal,a.no_faktur"
        Using RsX As SqlDataReader = Open(SQL, False)
            Do While RsX.Read
                ' LvService column 0 holds the bare no_faktur, because LvService_DoubleClick
                ' copies the item text straight into TxtNoFaktur for the lookup.
                Lv = LvService.Items.Add(RsX("no_faktur"))
                Lv.SubItems.Add(Format(RsX("tanggal"), "dd MMM yyyy"))
                Lv.SubItems.Add(RsX("nama") & " | " & RsX("kode_customer"))
                Lv.SubItems.Add(Format(RsX("grand_total"), "N0"))
                Lv.SubItems.Add(RsX("kode_teknisi"))
                Lv.SubItems.Add(RsX("keterangan"))
            Loop
        End Using
        TabControl1.SelectedTab = TabPage1
        ' The invoice date starts from the server's date rather than the workstation clock. The
        ' completion and pickup dates are copied from it at the end of this method.
        TglFaktur.Value = GetServerDate()
        ' Only UserLevel "1" may type an invoice number by hand. Every other level must pick it
        ' from LvService by double-click.
        If UserLevel = "1" Then
            TxtNoFaktur.ReadOnly = False
        Else
            TxtNoFaktur.ReadOnly = True
        End If
        LvKet.Items.Clear()
        TxtNoFaktur.Text = ""
        TxtKategori.Text = ""
        TxtKdCust.Text = ""
        TxtNamaCust.Text = ""
        TxtHP.Text = ""
        TxtTeknisi.Text = ""
        ' TxtNilai, TxtTBJ, TxtBayar and TxtTSisa reset to "0" rather than blank, because
        ' HitungAll does arithmetic on them as soon as TxtBayar's text changes.
        TxtNilai.Text = "0"
        TxtTBJ.Text = "0"
        TxtBayar.Text = "0"
        TxtTSisa.Text = "0"
        ' Payment groups fill CmbGCB here. The method list in CmbCB stays empty until a group is
        ' chosen, because CmbGCB_SelectedIndexChanged loads it.
        CmbGCB.Items.Clear()
        SQL = "Select kode_group from cara_bayar_group where kode_perusahaan = '" & KodePerusahaan & "' order by kode_group"
        Using RsX As SqlDataReader = Open(SQL, False)
            Do While RsX.Read
                CmbGCB.Items.Add(RsX("kode_group"))
            Loop
        End Using
        CmbCB.Items.Clear()
        TxtCBJlh.Text = "0"
        TxtCharge.Text = "0"
        TxtTotal.Text = "0"
        TxtNoTrace.Text = "-"
        LCB.Items.Clear()
        ' LCB column layout used everywhere below: 0 method, 1 amount (N0), 2 charge (N2), 3
        ' account, 4 charge percent, 5 group, 6 trace number. Columns 4 and 5 get width 0 so they
        ' stay hidden but keep the values that saving and LCB_DoubleClick read back.
        LCB.Columns(0).Width = 334
        LCB.Columns(1).Width = 126
        LCB.Columns(2).Width = 116
        LCB.Columns(3).Width = 102
        LCB.Columns(4).Width = 0
        LCB.Columns(5).Width = 0
        LCB.Columns(6).Width = 100
        Call CloseConn()
        ' Users without the Grant_Oto right for this action cannot change the completion and
        ' pickup dates. Those dates then stay at the invoice date or at the stored pickup date.
        If Not Grant_Oto("UBAH TANGGAL SELESAI DAN TANGGAL AMBIL", False) Then
            TglSelesai.Enabled = False
            TglAmbil.Enabled = False
        Else
            TglSelesai.Enabled = True
            TglAmbil.Enabled = True
        End If
        ' A blank form can only be saved. BtnHapus is switched on later by TxtNoFaktur_Leave, and
        ' only when a settlement already exists for the invoice.
        BtnSimpan.Enabled = True
        BtnHapus.Enabled = False
        TglSelesai.Value = TglFaktur.Value
        TglAmbil.Value = TglFaktur.Value
        ChkAmbil.Checked = False
    End Sub
    ''' <summary>
    ''' Double-clicking a pending service loads it the same way as leaving TxtNoFaktur after typing
    ''' a number, by calling that handler directly.
    ''' </summary>
    Private Sub LvService_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvService.DoubleClick
        If LvService.Items.Count = 0 Then Exit Sub
        TxtNoFaktur.Text = LvService.FocusedItem.Text
        Call TxtNoFaktur_Leave(Nothing, Nothing)
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Call KOSONG()
        LvService.Focus()
    End Sub
    ''' <summary>
    ''' Recomputes the two derived totals. TxtTSisa is TxtTBJ minus TxtBayar, and TxtTotal is the
    ''' sum of the amounts in LCB column 1. For example, lines of 300,000 and 200,000 give TxtTotal
    ''' 500,000. It is called after every change to TxtBayar or to the LCB rows.
    ''' </summary>
    Sub HitungAll()
        Dim Nilai As Double
        Dim TBayar As Double
        Nilai = 0
        TxtTSisa.Text = Format(ChangeDotToNothing(TxtTBJ.Text) - ChangeDotToNothing(TxtBayar.Text), "N0")
        TBayar = 0
        For I = 0 To LCB.Items.Count - 1
            TBayar = TBayar + ChangeDotToNothing(LCB.Items(I).SubItems(1).Text)
        Next
        TxtTotal.Text = Format(TBayar, "N0")
    End Sub
    ''' <summary>
    ''' Enter moves to the payment group. Any key other than a digit or Backspace, Enter included,
    ''' is replaced by ChrW(0) so the box never receives it.
    ''' </summary>
    Private Sub TxtTDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBayar.KeyPress
        If e.KeyChar = Chr(13) Then CmbGCB.Focus()
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or _
            (e.KeyChar = ChrW(Keys.Back))) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub TxtTDP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBayar.TextChanged
        Call HitungAll()
    End Sub

    ''' <summary>
    ''' Enter moves along the payment entry chain: group, method, trace number, amount.
    ''' </summary>
    Private Sub CmbGCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGCB.KeyPress
        If e.KeyChar = Chr(13) Then CmbCB.Focus()
    End Sub
    ''' <summary>
    ''' Reloads CmbCB with the methods of the chosen group, limited to those linked to the current
    ''' user in users_cara_bayar and with flag_klaim null.
    ''' </summary>
    Private Sub CmbGCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGCB.SelectedIndexChanged
        Call OpenConn()
        CmbCB.Items.Clear()
        SQL = "Select a.* "
        SQL = SQL & "from cara_bayar as a inner join users_cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & UserID & "' and "
        SQL = SQL & "a.kode_group = '" & CmbGCB.Text.Replace("'", "''") & "' and a.flag_klaim is null "
        SQL = SQL & "order by a.cara_bayar"
        Using RsX As SqlDataReader = Open(SQL, False)
            Do While RsX.Read
                ' Each method is stored as "cara_bayar | kode_account | charge" with the charge
                ' percent in N2. CmbCB_SelectedIndexChanged, TxtCBJlh_KeyPress,
                ' TxtCBJlh_TextChanged and LCB_DoubleClick all split on "|" and read parts 0, 1
                ' and 2 by position, so this order must not change.
                CmbCB.Items.Add(RsX("cara_bayar") & " | " & RsX("kode_account") & " | " & Format(RsX("charge"), "N2"))
            Loop
        End Using
        CmbCB.SelectedItem = -1
        ' A new group invalidates any charge computed for the previous method.
        TxtCharge.Text = "0"
        Call CloseConn()
    End Sub
    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(13) Then TxtNoTrace.Focus()
    End Sub
    ''' <summary>
    ''' Picking a method pre-fills the amount with what is still unpaid, TxtBayar minus TxtTotal.
    ''' For example, 500,000 due with 200,000 already entered gives 300,000.
    ''' </summary>
    Private Sub CmbCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCB.SelectedIndexChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub
        TxtCBJlh.Text = ChangeDotToNothing(TxtBayar.Text) - ChangeDotToNothing(TxtTotal.Text)
        TxtCharge.Text = "0"
        xSplit = CmbCB.Text.Split("|")
        ' Charge is the method's percent times the amount divided by 100, rounded to 2 decimals.
        ' For example, 2.50 percent of 300,000 gives 7,500.
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub
    ''' <summary>
    ''' On Enter, validates the pending payment line and appends it to LCB. The digit-only filter at
    ''' the end runs for every key, so Enter is also swallowed after being handled.
    ''' </summary>
    Private Sub TxtCBJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCBJlh.KeyPress
        Dim X As String
        Dim TotalBayar As Double
        If e.KeyChar = Chr(13) Then
            If TxtBayar.Text.Trim.Length = 0 Or Val(TxtBayar.Text) = 0 Then
                MessageBox.Show("Down payment harus diisi terlebih dahulu!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtBayar.Focus()
                Exit Sub
            ElseIf CmbGCB.SelectedIndex = -1 Then
                MessageBox.Show("Group cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbGCB.Focus()
                Exit Sub
            ElseIf CmbCB.SelectedIndex = -1 Then
                MessageBox.Show("Cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CmbCB.Focus()
                Exit Sub
            ElseIf TxtNoTrace.Text.Trim.Length = 0 Then
                MessageBox.Show("Nomor trace harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtNoTrace.Focus()
                Exit Sub
            ElseIf TxtCBJlh.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCBJlh.Focus()
                Exit Sub
            ElseIf TxtCharge.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah charge harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TxtCharge.Focus()
                Exit Sub
            Else
                TotalBayar = 0
                ' Rejects a method already in LCB by comparing the first segment of CmbCB text,
                ' case-insensitively, with each row's text. The same pass sums the existing
                ' amounts for the cap check below.
                For I = 0 To LCB.Items.Count - 1
                    xSplit = CmbCB.Text.Split("|")
                    If xSplit(0).Trim.ToUpper = LCB.Items(I).Text.ToUpper Then
                        MessageBox.Show("Cara bayar " & CmbCB.Text & " sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        CmbCB.Focus()
                        Exit Sub
                    End If
                    TotalBayar = TotalBayar + ChangeDotToNothing(LCB.Items(I).SubItems(1).Text)
                Next
                ' The new line may not push the entered total past TxtBayar. For example, 500,000
                ' due, 300,000 already entered and 250,000 typed gives 550,000, which is refused.
                If TotalBayar + ChangeDotToNothing(TxtCBJlh.Text) > ChangeDotToNothing(TxtBayar.Text) Then
                    MessageBox.Show("Total bayar tidak boleh lebih dari DP!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TxtCBJlh.Focus()
                    Exit Sub
                End If
                xSplit = CmbCB.Text.Split("|")
                ' The row follows the LCB column layout set in KOSONG. Column 4 keeps the raw
                ' percent text from the combo and column 5 keeps the group name, so
                ' LCB_DoubleClick can reselect both.
                Lv = LCB.Items.Add(xSplit(0).Trim)
                Lv.SubItems.Add(Format(Val(ChangeDotToNothing(TxtCBJlh.Text)), "N0"))
                Lv.SubItems.Add(Format(Val(ChangeCommaToDot(TxtCharge.Text)), "N2"))
                Lv.SubItems.Add(xSplit(1).Trim)
                Lv.SubItems.Add(xSplit(2).Trim)
                Lv.SubItems.Add(CmbGCB.Text)
                Lv.SubItems.Add(TxtNoTrace.Text.Trim.ToUpper)
                ' The inputs are cleared only after the row is added, so a rejected line keeps its
                ' values for correction.
                CmbGCB.SelectedIndex = -1
                CmbCB.SelectedIndex = -1
                TxtCBJlh.Text = "0"
                TxtCharge.Text = "0"
                TxtNoTrace.Text = ""
                Call HitungAll()
                X = MessageBox.Show("Input cara bayar lain ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If X = vbYes Then
                    CmbGCB.Focus()
                Else
                    TglSelesai.Focus()
                End If
            End If
        End If
        If Not ((e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or _
            (e.KeyChar = ChrW(Keys.Back))) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub
    
    ''' <summary>
    ''' Keeps the charge in step with the amount as it is typed, using the same percent formula as
    ''' CmbCB_SelectedIndexChanged. It does nothing while no method is chosen.
    ''' </summary>
    Private Sub TxtCBJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCBJlh.TextChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub
        xSplit = CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub

    ''' <summary>
    ''' Moves the focused LCB row back into the entry fields for editing and removes it from the
    ''' list.
    ''' </summary>
    Private Sub LCB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCB.DoubleClick
        Dim I As Integer
        If LCB.Items.Count = 0 Then Exit Sub
        ' The group must be selected first. Its SelectedIndexChanged rebuilds CmbCB, and the
        ' method search below only finds items in that rebuilt list.
        For I = 0 To CmbGCB.Items.Count - 1
            If CmbGCB.Items(I).ToString.ToUpper = LCB.FocusedItem.SubItems(5).Text.ToUpper Then
                CmbGCB.SelectedIndex = I
                Exit For
            End If
        Next
        For I = 0 To CmbCB.Items.Count - 1
            xSplit = CmbCB.Items(I).ToString.Split("|")
            If xSplit(0).Trim.ToUpper = LCB.FocusedItem.Text.ToUpper Then
                CmbCB.SelectedIndex = I
                Exit For
            End If
        Next
        ' These values are set after the method is selected on purpose. Selecting the method fires
        ' CmbCB_SelectedIndexChanged, which overwrites the amount and charge with the unpaid
        ' remainder. The amount change then recomputes the charge, so the stored charge is written
        ' last.
        TxtCBJlh.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(1).Text)
        TxtCharge.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(2).Text)
        TxtNoTrace.Text = LCB.FocusedItem.SubItems(6).Text
        ' The row is removed before HitungAll so that TxtTotal no longer counts the line being
        ' edited.
        LCB.FocusedItem.Remove()
        CmbCB.Focus()
        Call HitungAll()
    End Sub
    ''' <summary>
    ''' Saves completion, and with ChkAmbil ticked also pickup and payment, in one transaction. It
    ''' then prints receipts and resets the form.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        Dim X As String = ""
        Dim Cno As String = ""
        Dim T As DialogResult
        Dim Today As DateTime
        Dim J, I As Integer
        Dim TBayar As Double
        ' Taken together, these checks let a save go ahead only with an invoice number, at least
        ' one payment line and ChkAmbil ticked.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvService.Focus()
            Exit Sub
        ElseIf LCB.Items.Count = 0 Then
            MessageBox.Show("Cara bayar harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TabControl1.SelectedTab = TabPage2
            CmbGCB.Focus()
            Exit Sub
        ElseIf ChkAmbil.Checked = True And LCB.Items.Count = 0 Then
            MessageBox.Show("Pengambilan service harus disertai pembayaran!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbGCB.Focus()
            Exit Sub
        ElseIf ChkAmbil.Checked = False And LCB.Items.Count > 0 Then
            MessageBox.Show("Pembayaran service harus disertai pengambilan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ChkAmbil.Focus()
            Exit Sub
        End If
        TBayar = 0
        ' The payment lines must add up to exactly TxtBayar. For example, 500,000 due paid as
        ' 300,000 plus 150,000 is refused until the lines reach 500,000.
        If ChkAmbil.Checked = True Then
            For I = 0 To LCB.Items.Count - 1
                TBayar = TBayar + ChangeDotToNothing(LCB.Items(I).SubItems(1).Text)
            Next
            If TBayar <> ChangeDotToNothing(TxtBayar.Text) Then
                MessageBox.Show("Pembayaran tidak boleh beda dari total bayar!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TabControl1.SelectedTab = TabPage2
                CmbGCB.Focus()
                Exit Sub
            End If
        End If
        T = MessageBox.Show("Simpan data service jam?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If T = vbNo Then Exit Sub
        ' The server date becomes tgl_input on the settlement header. The user-chosen TglAmbil
        ' becomes the settlement and payment dates.
        Today = GetServerDate()
        X = ""
        Cno = ""
        Call OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        ' Step_Ke '2' marks the service as picked up, which removes it from the pending list in
        ' KOSONG.
        If ChkAmbil.Checked = True Then
            SQL = "Update Service_Jam Set Step_Ke = '2' "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
            Call ExecuteTrans(SQL, False, -1, "")
        End If
        ' tgl_selesai is always written. tgl_ambil is written only when ChkAmbil is ticked, and
        ' TxtNoFaktur_Leave later uses that field to re-tick ChkAmbil.
        SQL = "Update Service_Jam_Details set "
        SQL = SQL & "tgl_selesai = '" & Microsoft.VisualBasic.Format(TglSelesai.Value, "yyyy-MM-dd") & "',userid_tgl_selesai = '" & UserID & "' "
        If ChkAmbil.Checked = True Then
            SQL = SQL & ",tgl_ambil = '" & Microsoft.VisualBasic.Format(TglAmbil.Value, "yyyy-MM-dd") & "',userid_tgl_ambil = '" & UserID & "' "
        End If
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
        Call ExecuteTrans(SQL, False, -1, "")
        If LCB.Items.Count <> 0 Then
            ' The settlement number starts with the pickup date as yyMMdd plus "VS", which is 8
            ' characters. The same 8-character prefix is the Left(no_pelunasan,8) filter passed to
            ' Get_Last_Number2, so the numbering counts within that prefix.
            X = Format(TglAmbil.Value, "yyMMdd") & "VS" & General_Class.Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(TglAmbil.Value, "yyMMdd") & "VS")
            SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
            SQL = SQL & "values('" & KodePerusahaan & "','" & X & "','" & Format(TglAmbil.Value, "yyyy-MM-dd HH:mm:ss") _
                & "','SERVICE JAM CEPAT " & TxtNoFaktur.Text.ToUpper.Replace("'", "''") & "','" & UserID & "','" & Format(Today, "yyyy-MM-dd HH:mm:ss") & "')"
            Call ExecuteTrans(SQL, False, -1, "")
            ' One details row links the settlement to this invoice. It stores total from TxtTBJ
            ' and bayar from the summed payment lines. TxtNoFaktur_Leave and BtnHapus find the
            ' settlement by joining through this row's no_faktur_jual.
            SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
            SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
            SQL = SQL & "Values('" & KodePerusahaan & "','" & X & "','" & TxtNoFaktur.Text.Trim.ToUpper.Replace("'", "''") & "','"
            SQL = SQL & Format(TglFaktur.Value, "yyyy-MM-dd") & "','" & TxtKategori.Text.Replace("'", "''") & "','"
            SQL = SQL & TxtKdCust.Text.Trim.ToUpper.Replace("'", "''") & "','" & TxtNamaCust.Text.Trim.ToUpper.Replace("'", "''") & "','"
            SQL = SQL & ChangeDotToNothing(TxtTBJ.Text) & " ','0','0','0','0','" & TBayar & "','1','T')"
            Call ExecuteTrans(SQL, False, -1, "")
            ' One payment row is written per LCB line. Each row uses no_bayar '2' and reads
            ' percent, charge, account and trace from LCB columns 4, 2, 3 and 6.
            For J = 0 To LCB.Items.Count - 1
                SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner,no_trace)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & X & "','2','" & Format(TglAmbil.Value, "yyyy-MM-dd HH:mm:ss") & "','"
                SQL = SQL & LCB.Items(J).Text.Replace("'", "''") & "','" & ChangeDotToNothing(LCB.Items(J).SubItems(1).Text) & "','"
                SQL = SQL & ChangeCommaToDot(LCB.Items(J).SubItems(4).Text) & "','"
                SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(LCB.Items(J).SubItems(2).Text)) & "','"
                SQL = SQL & "BAYAR SERVICE CEPAT : " & TxtNoFaktur.Text.ToUpper.Replace("'", "''") & "','" & LCB.Items(J).SubItems(3).Text.Replace("'", "''")
                SQL = SQL & "','" & xKodeSO & "','" & LCB.Items(J).SubItems(6).Text.Trim.ToUpper.Replace("'", "''") & "')"
                Call ExecuteTrans(SQL, False, -1, "")
            Next
        End If
        ' Receipts are printed only after the commit. The two Cetak_Kwitansi calls differ only in
        ' their third argument.
        Cmd.Transaction.Commit()
        If ChkAmbil.Checked = True Then
            Call Cetak_Kwitansi(TxtNoFaktur.Text, False, False, "", False)
            Call Cetak_Kwitansi(TxtNoFaktur.Text, False, True, "", False)
        End If
        Call CloseTrans()
        Call KOSONG()
        LvService.Focus()
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then TabControl1.Focus()
    End Sub

    ''' <summary>
    ''' Loads an invoice into the form: header and customer, the detail row, its description lines
    ''' and any existing payments. Save and Delete are then enabled to match.
    ''' </summary>
    Private Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        Dim No_Pelunasan As String
        Dim UrutanDetails As String
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub
        Call OpenConn()
        SQL = "Select a.no_faktur,a.tanggal,a.kode_kategori,a.kode_customer,b.nama,b.hp,a.grand_total,a.kode_teknisi,a.keterangan "
        SQL = SQL & "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_kategori = b.kode_kategori and "
        SQL = SQL & "a.kode_customer = b.kode_customer "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & TxtNoFaktur.Text.Trim.Replace("'", "''") & "'"
        Using RsX As SqlDataReader = Open(SQL, False)
            If RsX.Read Then
                TglFaktur.Value = RsX("tanggal")
                TxtNoFaktur.Text = RsX("no_faktur")
                TxtKategori.Text = RsX("kode_kategori")
                TxtKdCust.Text = RsX("kode_customer")
                TxtNamaCust.Text = RsX("nama")
                TxtHP.Text = RsX("hp")
                TxtTeknisi.Text = RsX("kode_teknisi")
                TxtNilai.Text = Format(RsX("grand_total"), "N0")
                ' TxtBayar and TxtTBJ both take the invoice grand total, so TxtTSisa starts at 0
                ' and the payment lines must cover the full amount.
                TxtBayar.Text = Format(RsX("grand_total"), "N0")
                TxtTBJ.Text = Format(RsX("grand_total"), "N0")
                TxtTSisa.Text = Format(ChangeDotToNothing(TxtTBJ.Text) - ChangeDotToNothing(TxtBayar.Text), "N0")
                TabControl1.SelectedTab = TabPage2
                ' Jumping out of the Using block still disposes the reader before the detail
                ' queries open their own readers.
                GoTo C
            Else
                ' An unknown invoice number resets the whole form, including the typed number.
                Call KOSONG()
                LvService.Focus()
                Call CloseConn()
                Exit Sub
            End If
        End Using
C:
        Call OpenConn()
        ' ChkAmbil and TglAmbil are reset before the detail read, so an invoice without a stored
        ' tgl_ambil never keeps values from a previously loaded one.
        ChkAmbil.Checked = False
        TglAmbil.Value = Now.Date
        UrutanDetails = ""
        SQL = "Select tgl_ambil,urutan from service_jam_details "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Trim.Replace("'", "''") & "'"
        Using RsX As SqlDataReader = Open(SQL, False)
            If RsX.Read Then
                ' urutan from the detail row is the key for the description lines below. If there
                ' is no detail row, it stays "" and the description query uses that empty value.
                UrutanDetails = RsX("urutan")
                If Not IsDBNull(RsX("tgl_ambil")) Then
                    ChkAmbil.Checked = True
                    TglAmbil.Value = RsX("tgl_ambil")
                End If
            End If
        End Using
        LvKet.Items.Clear()
        SQL = "select keterangan,harga from service_jam_details_ket where kode_perusahaan = '" & KodePerusahaan & "' and urutan = '" & UrutanDetails & "'"
        Using RsX2 As SqlDataReader = Open(SQL, False)
            Do While RsX2.Read
                Lv = LvKet.Items.Add(RsX2("keterangan"))
                Lv.SubItems.Add(Format(RsX2("harga"), "N0"))
            Loop
        End Using
        No_Pelunasan = ""
        ' Only the first matching settlement is taken. When one exists, the invoice is treated as
        ' already paid: Save is disabled and Delete enabled.
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
        Using RsX1 As SqlDataReader = Open(SQL, False)
            If RsX1.Read Then
                No_Pelunasan = RsX1("no_pelunasan")
                BtnSimpan.Enabled = False
                BtnHapus.Enabled = True
            Else
                BtnSimpan.Enabled = True
                BtnHapus.Enabled = False
            End If
        End Using
        LCB.Items.Clear()
        ' Rebuilds LCB in the same column order used when lines are entered, taking kode_group
        ' from cara_bayar for hidden column 5. With no settlement, No_Pelunasan is "" and the
        ' query uses that empty value.
        SQL = "select a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,a.no_trace,b.kode_group "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & No_Pelunasan & "'"
        Using RsX3 As SqlDataReader = Open(SQL, False)
            Do While RsX3.Read
                Lv = LCB.Items.Add(RsX3("cara_bayar"))
                Lv.SubItems.Add(Format(RsX3("total"), "N0"))
                Lv.SubItems.Add(Format(RsX3("charge"), "N2"))
                Lv.SubItems.Add(RsX3("kode_account"))
                Lv.SubItems.Add(RsX3("persen_Charge"))
                Lv.SubItems.Add(RsX3("kode_group"))
                Lv.SubItems.Add(General_Class.CekNULL(RsX3("no_trace")))
            Loop
        End Using
        Call HitungAll()
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Reverses a save: it returns the service to step_ke '1', clears the completion and pickup
    ''' fields, and deletes the invoice's settlement if one is found.
    ''' </summary>
    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim X As String
        Dim T As DialogResult
        ' OtoID is cleared first so a value left from an earlier authorization cannot pass the
        ' check below. For UserLevel "3", the Otorisasi dialog is expected to fill it.
        OtoID = ""
        OtoNoFak = TxtNoFaktur.Text
        If UserLevel = "3" Then
            Otorisasi.ShowDialog()
            Otorisasi.TxtUserID.Focus()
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
        T = MessageBox.Show("Batalkan data service jam?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If T = vbNo Then Exit Sub
        Call OpenConn()
        X = ""
        ' The settlement number is looked up before the transaction starts, on a normal connection
        ' that is closed again.
        SQL = "Select top 1 a.no_pelunasan "
        SQL = SQL & "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
        Using RsX As SqlDataReader = Open(SQL, False)
            If RsX.Read Then
                X = RsX("no_pelunasan")
            End If
        End Using
        Call CloseConn()
        Call OpenConnTrans()
        Cmd.Transaction = Cn.BeginTransaction
        ' Step_Ke '1' puts the service back into the pending list that KOSONG loads.
        SQL = "Update Service_Jam Set Step_Ke = '1' "
        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
        Call ExecuteTrans(SQL, False, -1, "")
        SQL = "Update Service_Jam_Details Set tgl_selesai = NULL, userid_tgl_selesai = NULL, tgl_ambil = NULL, userid_tgl_ambil = NULL "
        SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
        Call ExecuteTrans(SQL, False, -1, "")
        If X <> "" Then
            ' Payment rows and the details row are deleted before the settlement header, so no
            ' child row outlives its header. All of these run only when a settlement number was
            ' found.
            SQL = "Delete from pelunasan_penjualan_bayar where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & X.Replace("'", "''") & "'"
            Call ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & X.Replace("'", "''") & "'"
            Call ExecuteTrans(SQL, False, -1, "")
            SQL = "Delete from pelunasan_penjualan where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & X.Replace("'", "''") & "'"
            Call ExecuteTrans(SQL, False, -1, "")
        End If
        Cmd.Transaction.Commit()
        Call CloseTrans()
        Call KOSONG()
        LvService.Focus()
    End Sub

    ''' <summary>
    ''' Enter continues the entry chain: completion date, pickup checkbox, pickup date, then the
    ''' Save button.
    ''' </summary>
    Private Sub TglSelesai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglSelesai.KeyPress
        If e.KeyChar = Chr(13) Then ChkAmbil.Focus()
    End Sub

    Private Sub ChkAmbil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkAmbil.KeyPress
        If e.KeyChar = Chr(13) Then TglAmbil.Focus()
    End Sub

    Private Sub TglAmbil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglAmbil.KeyPress
        If e.KeyChar = Chr(13) Then BtnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' After the trace number, Enter moves to the amount, whose Enter handler adds the line.
    ''' </summary>
    Private Sub TxtNoTrace_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoTrace.KeyPress
        If e.KeyChar = Chr(13) Then TxtCBJlh.Focus()
    End Sub

    Private Sub LCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LCB.SelectedIndexChanged

    End Sub

    Private Sub TxtNoFaktur_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.TextChanged

    End Sub
End Class
