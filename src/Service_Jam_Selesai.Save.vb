Imports System.IO
Imports System.Data.SqlClient

Partial Public Class Service_Jam_Selesai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FileSize, rawData and fs are form-level scratch state for the photo upload loop in
    ''' BtnSimpan_Click, refilled for each photo file before it is inserted.
    ''' </summary>
    Dim FileSize As UInt32
    Dim rawData() As Byte
    Dim fs As FileStream

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents CmbGCB As System.Windows.Forms.ComboBox
    Friend WithEvents TxtCharge As System.Windows.Forms.TextBox
    Friend WithEvents CmbCB As System.Windows.Forms.ComboBox
    Friend WithEvents TxtCBJlh As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Validates the form, then in one transaction it updates the service record, uploads new
    ''' photos and, when the watch is collected with payments entered, writes the settlement, its
    ''' payment rows and a balanced journal. After commit it deletes local photo files, prints, and
    ''' resets the form.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("Nomor faktur harus diisi!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LService.Focus() : Exit Sub
        End If

        ' Finished or collected must be ticked, and collected is allowed only together with
        ' finished, so the valid combinations are finished only, or finished plus collected.
        If ChkSelesai.Checked = False And ChkAmbil.Checked = False Then
            MessageBox.Show("Data service harus selesai atau diambil!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ChkSelesai.Focus() : Exit Sub
        End If

        If ChkAmbil.Checked = True And ChkSelesai.Checked = False Then
            MessageBox.Show("Data service harus diset selesai baru diambil!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ChkSelesai.Focus() : Exit Sub
        End If

        Dim AmbilSJ As String
        Dim SelesaiSJ As String
        Dim Cr As String = ""
        Dim Lunas = False

        Dim i, n As Integer
        ' Builds one character per payment row, "1" for rows whose flag column (subitem 6) is "2",
        ' so that a single InStr can tell whether any entered payment exists; for example flags
        ' "2","0","2" give "101" and InStr returns 1, which is treated as True.
        For i = 0 To LCB.Items.Count - 1
            If LCB.Items(i).SubItems(6).Text = "2" Then
                Cr = Cr & "1"
            Else
                Cr = Cr & "0"
            End If
        Next
        If InStr(Cr, "1", CompareMethod.Text) Then
            Lunas = True
        End If

        ' A zero remaining balance (TxtTSisa) cancels the settlement, so nothing is written to the
        ' payment tables even if payment rows exist.
        If ChangeDotToNothing(TxtTSisa.Text) = 0 Then
            Lunas = False
        End If

        If ChkAmbil.Checked = True Then
            ' Collection requires TxtTBJ minus TxtTotal to be exactly zero; this is the same
            ' difference CmbCB_SelectedIndexChanged uses to prefill the payment amount.
            If ChangeDotToNothing(TxtTBJ.Text) - ChangeDotToNothing(TxtTotal.Text) <> 0 Then
                MessageBox.Show("Pembayaran harus selesai!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbGCB.Focus() : Exit Sub
            End If
        End If

        ' Payments without a pickup date are refused because the settlement block below runs only
        ' when ChkAmbil is ticked.
        If Lunas = True And ChkAmbil.Checked = False Then
            MessageBox.Show("Pembayaran harus disertai dengan tanggal ambil!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ChkAmbil.Focus() : Exit Sub
        End If

        Dim pesan As DialogResult

        pesan = MessageBox.Show("Update data service jam?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If pesan = Windows.Forms.DialogResult.No Then Exit Sub

        ' The server date is taken before the transaction opens and becomes tgl_input of the
        ' settlement header.
        Dim Tgl As Date = GetServerDate()

        OpenConnTrans()
        Dim Tersimpan As Boolean = False
        Try
            Cmd.Transaction = Cn.BeginTransaction
            ' Dates are embedded as quoted yyyy-MM-dd literals, or replaced by the bare keyword
            ' NULL when the box is unticked, so the same concatenation works for both.
            SelesaiSJ = "'" & Format(TglSelesai.Value, "yyyy-MM-dd") & "'"
            AmbilSJ = "'" & Format(TglAmbil.Value, "yyyy-MM-dd") & "'"
            If ChkSelesai.Checked = False Then
                SelesaiSJ = "NULL"
            End If
            If ChkAmbil.Checked = False Then
                AmbilSJ = "NULL"
            End If
            ' tgl_selesai and its user are always written, but tgl_ambil is added only when
            ' collected, so saving without the pickup box leaves any stored pickup date untouched.
            SQL = "Update Service_Jam Set tgl_selesai = " & SelesaiSJ & _
                  ",userid_tgl_selesai = '" & UserID & "' "
            If ChkAmbil.Checked = True Then
                SQL = SQL & ",tgl_ambil = " & AmbilSJ & _
                      ",userid_tgl_ambil = '" & UserID & "' "
            End If
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur"
            ' All statements share the one Cmd object, so parameters persist between ExecuteTrans
            ' calls; SetParam replaces an existing parameter's value instead of adding a duplicate
            ' name.
            SetParam("@no_faktur", TxtNoFaktur.Text)
            SetParam("@no_faktur_upper", TxtNoFaktur.Text.Trim.ToUpper)
            ExecuteTrans(SQL, False, -1, "")

            ' Each photo list entry names both a file in the startup folder and the photo number:
            ' text "X 3" splits on the space into xSplit(1) = "3" and is read from "X 3.jpg".
            For i = 0 To LvFoto.Items.Count - 1
                xSplit = LvFoto.Items(i).Text.Split(" ")

                SQL = "Select * From Service_Jam_Foto "
                SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = @no_faktur and "
                SQL = SQL & "no_urut_foto = '" & xSplit(1).Trim & "'"
                SetParam("@no_faktur", TxtNoFaktur.Text)
                SetParam("@no_faktur_upper", TxtNoFaktur.Text.Trim.ToUpper)
                Using DataS As DataSet = BindingTrans(SQL, False)
                    With DataS.Tables("MyTable")
                        ' A photo is inserted only when no row exists for this invoice and
                        ' sequence number, so photos saved earlier are not duplicated.
                        If .Rows.Count = 0 Then
                            fs = New FileStream(Application.StartupPath & "\" & LvFoto.Items(i).Text & ".jpg", FileMode.Open, FileAccess.Read)
                            FileSize = fs.Length
                            ' The buffer is sized to the exact file length and the whole file is
                            ' read in one call before the stream is closed.
                            ReDim rawData(CInt(FileSize) - 1)
                            fs.Read(rawData, 0, FileSize)
                            fs.Close()

                            SQL = "Insert Into Service_Jam_Foto(kode_perusahaan,no_faktur,no_urut_foto,foto) "
                            SQL = SQL & "Values('" & KodePerusahaan & "',@no_faktur_upper," & xSplit(1).Trim & _
                                  ",@foto" & xSplit(1).Trim & ")"

                            ' The image parameter name carries the photo number (for example
                            ' @foto3), so each photo insert on the shared command refers to its
                            ' own parameter.
                            Cmd.Parameters.Add("@foto" & xSplit(1).Trim, SqlDbType.Image).Value = rawData

                            ExecuteTrans(SQL, False, -1, "")
                        End If
                    End With
                End Using
            Next

            ' A settlement (pelunasan) with its details, payment rows and journal is created only
            ' when the service is collected and at least one payment row is present.
            If ChkAmbil.Checked = True And Lunas = True Then
                Dim NoPelunasan As String
                Dim NoVoucher As String

                NoPelunasan = ""
                NoVoucher = ""

                ' The settlement number is the pickup date as yyMMdd plus "VS", an 8-character
                ' prefix that matches the Left(no_pelunasan,8) filter, followed by the next
                ' sequence from Get_Last_Number2 for that prefix and company.
                NoPelunasan = Format(TglAmbil.Value, "yyMMdd") & "VS" & General_Class.Get_Last_Number2("pelunasan_penjualan", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(TglAmbil.Value, "yyMMdd") & "VS")
                SQL = "Insert Into Pelunasan_Penjualan (kode_perusahaan,no_pelunasan,tanggal,keterangan,user_validasi,tgl_input)"
                SQL = SQL & "values('" & KodePerusahaan & "','" & NoPelunasan & "','"
                SQL = SQL & Format(TglAmbil.Value, "yyyy-MM-dd HH:mm:ss") & "',@keterangan_pelunasan,'" & UserID & "','"
                SQL = SQL & Format(Tgl, "yyyy-MM-dd HH:mm:ss") & "')"
                SetParam("@keterangan_pelunasan", "SERVICE JAM " & TxtNoFaktur.Text.ToUpper)
                ExecuteTrans(SQL, False, -1, "")

                ' One detail row links the settlement to this invoice, with both total and bayar
                ' set to the remaining balance, all discounts zero, urutan "2" and flag_ppn "T".
                SQL = "Insert Into Pelunasan_Penjualan_Details(Kode_Perusahaan,no_pelunasan,no_faktur_jual,tgl_faktur_jual,"
                SQL = SQL & "kode_kategori,kode_customer,nama,total,pdiskon,ndiskon,disc_nominal,sisa,bayar,urutan,flag_ppn)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & NoPelunasan & "',@no_faktur_upper,'"
                SQL = SQL & Format(TglFaktur.Value, "yyyy-MM-dd") & "',@kode_kategori,"
                SQL = SQL & "@kode_customer,@nama,'"
                SQL = SQL & ChangeDotToNothing(TxtTSisa.Text) & " " & "','" & "0" & "','" & "0" & "','" & "0" & "','0','"
                SQL = SQL & ChangeDotToNothing(TxtTSisa.Text) & "','" & "2" & "','" & "T" & "')"
                SetParam("@no_faktur_upper", TxtNoFaktur.Text.Trim.ToUpper)
                SetParam("@kode_kategori", CmbKCust.Text)
                SetParam("@kode_customer", TxtKdCust.Text.Trim.ToUpper)
                SetParam("@nama", TxtNamaCust.Text.Trim.ToUpper)
                ExecuteTrans(SQL, False, -1, "")

                ' Each payment row flagged "2" becomes a payment record: column 0 is the method, 1
                ' the amount with thousands dots stripped, 4 the charge percent and 2 the charge
                ' amount (both converted to dot decimals), and 3 the account.
                For n = 0 To LCB.Items.Count - 1
                    If LCB.Items(n).SubItems(6).Text = "2" Then
                        SQL = "Insert Into pelunasan_Penjualan_Bayar (kode_perusahaan,no_pelunasan,no_bayar,tanggal,"
                        SQL = SQL & "cara_bayar,total,persen_charge,charge,keterangan,kode_account,kode_stock_owner)"
                        SQL = SQL & "Values('" & KodePerusahaan & "','" & NoPelunasan & "','" & "2" & "','"
                        SQL = SQL & Format(TglAmbil.Value, "yyyy-MM-dd HH:mm:ss") & "','"
                        SQL = SQL & LCB.Items(n).Text & "','" & ChangeDotToNothing(LCB.Items(n).SubItems(1).Text) & "','"
                        SQL = SQL & ChangeCommaToDot(LCB.Items(n).SubItems(4).Text) & "','"
                        SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(LCB.Items(n).SubItems(2).Text)) & "',"
                        SQL = SQL & "@keterangan_bayar,'" & LCB.Items(n).SubItems(3).Text & "','" & xKodeSO & "')"
                        SetParam("@keterangan_bayar", "AMBIL SERVICE" & " : " & TxtNoFaktur.Text.ToUpper)
                        ExecuteTrans(SQL, False, -1, "")
                    End If
                Next

                ' The voucher number comes from GetLastNumber for the pickup month (yyyyMM) and
                ' series "JE01", and is used as the header and every detail row of the journal.
                NoVoucher = GetLastNumber(Format(TglAmbil.Value, "yyyyMM"), "JE01", KodePerusahaan)
                SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                SQL = SQL & "Values('" & KodePerusahaan & "','" & NoVoucher & "','"
                SQL = SQL & Format(TglAmbil.Value, "yyyy-MM-dd HH:mm:ss") & "',@keterangan_jurnal,'"
                SQL = SQL & UserID & "',@no_faktur_upper,'" & xProyek & "')"
                SetParam("@keterangan_jurnal", "SERVICE JAM : " & TxtNoFaktur.Text.Trim.ToUpper)
                SetParam("@no_faktur_upper", TxtNoFaktur.Text.Trim.ToUpper)
                ExecuteTrans(SQL, False, -1, "")

                Dim TotalD As Double = 0
                Dim TeksB As String = "PELUNASAN"

                ' Each payment account is debited for its amount while TotalD sums them; for
                ' example, payments of 100000 and 50000 give two debits and TotalD = 150000.
                For n = 0 To LCB.Items.Count - 1
                    If LCB.Items(n).SubItems(6).Text = "2" Then
                        SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                        SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "','" & LCB.Items(n).SubItems(3).Text & "',"
                        SQL = SQL & "@keterangan_detail,'"
                        SQL = SQL & ChangeDotToNothing(LCB.Items(n).SubItems(1).Text) & "',0,1,'Y')"
                        SetParam("@keterangan_detail", TeksB & " " & LCB.Items(n).Text & " : " & TxtNoFaktur.Text.Trim.ToUpper)
                        ExecuteTrans(SQL, False, -1, "")
                        TotalD = TotalD + ChangeDotToNothing(LCB.Items(n).SubItems(1).Text)
                    End If
                Next

                ' The receivable account in TxtAcc is credited once for TotalD, which balances the
                ' debits above; with no payment rows no credit line is written.
                If TotalD <> 0 Then
                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber,flag_bayar)"
                    SQL = SQL & "Values ('" & KodePerusahaan & "','" & NoVoucher & "',@kode_account,"
                    SQL = SQL & "@keterangan_piutang,0,'"
                    SQL = SQL & TotalD & "',1,'Y')"
                    SetParam("@kode_account", TxtAcc.Text)
                    SetParam("@keterangan_piutang", "PIUTANG : " & TxtNamaCust.Text.Trim.ToUpper & " | " & TxtNoFaktur.Text)
                    ExecuteTrans(SQL, False, -1, "")
                End If
            End If
            ' Commit happens before file deletion and printing; Tersimpan is set right after, so
            ' an exception from printing is still reported but does not try to roll back a
            ' committed transaction.
            Cmd.Transaction.Commit()
            Tersimpan = True

            ' Deletes every .jpg in the startup folder through a hidden cmd process that is not
            ' waited on, including the photo files just stored in the database.
            Dim cmdhps As String = "Del """ & Application.StartupPath & "\*.jpg"""
            Shell("cmd.exe /c " & cmdhps, AppWinStyle.Hide, False, -1)

            ' Only a collection prints the invoice and both warranty cards.
            If ChkAmbil.Checked = True Then
                Cetak_Faktur()
                Cetak_Kartu_Garansi_Mesin()
                Cetak_Kartu_Garansi_Baterai()
            End If

            CloseTrans()
        Catch ex As Exception
            ' Rollback is attempted only while the transaction is still open and uncommitted; the
            ' handler then exits, so the form keeps its entries for another try.
            If Not Tersimpan AndAlso Cmd.Transaction IsNot Nothing AndAlso Cmd.Transaction.Connection IsNot Nothing Then Cmd.Transaction.Rollback()
            CloseTrans()
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        ' After a successful save the form is cleared and the search is rerun to refresh the
        ' service list.
        Kosong()
        LService.Focus()
        BtnCari_Click(Nothing, Nothing)
        My.Forms.Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Removing a same-named parameter first lets one command be reused for many statements with
    ''' changing values.
    ''' </summary>
    Private Sub SetParam(ByVal name As String, ByVal value As Object)
        If Cmd.Parameters.Contains(name) Then Cmd.Parameters.RemoveAt(name)
        Cmd.Parameters.AddWithValue(name, value)
    End Sub

    ''' <summary>
    ''' An unticked finish date is disabled and reset to today, so a later tick starts from the
    ''' current date.
    ''' </summary>
    Private Sub ChkSelesai_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelesai.CheckedChanged
        If ChkSelesai.Checked = True Then
            TglSelesai.Enabled = True
        Else
            TglSelesai.Enabled = False
            TglSelesai.Value = Now.Date
        End If
    End Sub

    ''' <summary>
    ''' Ticking pickup switches to the payment tab, since collection needs the payment to be
    ''' complete.
    ''' </summary>
    Private Sub ChkAmbil_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAmbil.CheckedChanged
        If ChkAmbil.Checked = True Then
            TglAmbil.Enabled = True
            TabControl1.SelectedTab = TabPage6
        Else
            TglAmbil.Enabled = False
            TglAmbil.Value = Now.Date
        End If
    End Sub

    ''' <summary>
    ''' Enter moves through the form: to the finish date if enabled, otherwise on to the pickup box.
    ''' </summary>
    Private Sub ChkSelesai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkSelesai.KeyPress
        If e.KeyChar = Chr(13) Then
            If TglSelesai.Enabled = True Then
                TglSelesai.Focus()
            Else
                ChkAmbil.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter goes to the pickup date when enabled, otherwise straight to the save button.
    ''' </summary>
    Private Sub ChkAmbil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkAmbil.KeyPress
        If e.KeyChar = Chr(13) Then
            If TglAmbil.Enabled = True Then
                TglAmbil.Focus()
            Else
                BtnSimpan.Focus()
            End If
        End If
    End Sub

    Private Sub CmbGCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGCB.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbCB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a payment row moves it back into the input fields for editing: the row is
    ''' removed and totals are recalculated.
    ''' </summary>
    Private Sub LCB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCB.DoubleClick
        If LCB.Items.Count = 0 Then Exit Sub

        Dim i, n As Integer

        ' The group is selected first because its change handler reloads CmbCB and resets the
        ' charge; the method can only be matched after that reload.
        For i = 0 To CmbGCB.Items.Count - 1
            If CmbGCB.Items(i).ToString.ToUpper = LCB.FocusedItem.SubItems(5).Text.ToUpper Then
                CmbGCB.SelectedIndex = i
                Exit For
            End If
        Next

        For n = 0 To CmbCB.Items.Count - 1
            xSplit = Me.CmbCB.Items(n).ToString.Split("|")
            If xSplit(0).Trim.ToUpper = LCB.FocusedItem.Text.ToUpper Then
                CmbCB.SelectedIndex = n
                Exit For
            End If
        Next

        ' Amount and charge are set after the method selection, overriding the prefill and charge
        ' recalculation that the CmbCB and TxtCBJlh change handlers perform.
        TxtCBJlh.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(1).Text)
        TxtCharge.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(2).Text)
        LCB.FocusedItem.Remove()
        CmbCB.Focus()

        HitungAll()
    End Sub

    ''' <summary>
    ''' Reloads the payment methods of the chosen group that the current user may use; each item is
    ''' "method | account | charge", and other handlers split on "|" to read index 0, 1 and 2.
    ''' </summary>
    Private Sub CmbGCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGCB.SelectedIndexChanged
        OpenConn()

        CmbCB.Items.Clear()
        SQL = "Select a.* "
        SQL = SQL & "from cara_bayar as a inner join users_cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.cara_bayar = b.cara_bayar "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.userid = '" & UserID & "' and "
        SQL = SQL & "a.kode_group = '" & CmbGCB.Text & "' "
        SQL = SQL & "order by a.cara_bayar"
        Using Dr As SqlDataReader = Open(SQL, False)
            Do While Dr.Read
                CmbCB.Items.Add(Dr("cara_bayar") & " | " & Dr("kode_account") & " | " & Format(Dr("charge"), "N2"))
            Loop
        End Using
        CmbCB.SelectedItem = -1
        TxtCharge.Text = "0"

        CloseConn()
    End Sub

    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtCBJlh.Focus()
        End If
    End Sub

    ''' <summary>
    ''' On Enter, validates the inputs and appends a payment row; every key other than a digit or
    ''' backspace, Enter included, is then suppressed.
    ''' </summary>
    Private Sub TxtCBJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCBJlh.KeyPress
        If e.KeyChar = Chr(13) Then
            If CmbGCB.SelectedIndex = -1 Then
                MessageBox.Show("Group cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbGCB.Focus() : Exit Sub
            End If
            If CmbCB.SelectedIndex = -1 Then
                MessageBox.Show("Cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbCB.Focus() : Exit Sub
            End If
            If TxtCBJlh.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtCBJlh.Focus() : Exit Sub
            End If
            If TxtCharge.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah charge harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtCharge.Focus() : Exit Sub
            End If

            Dim Ulang As String

            Dim TotalBayar As Double = 0
            Dim i As Integer
            ' The duplicate check compares only rows flagged "2", but the running total includes
            ' every row's amount.
            For i = 0 To LCB.Items.Count - 1
                If LCB.Items(i).SubItems(6).Text = "2" Then
                    xSplit = Me.CmbCB.Text.Split("|")
                    If xSplit(0).Trim.ToUpper = LCB.Items(i).Text.ToUpper Then
                        MessageBox.Show("Cara bayar " & CmbCB.Text & " sudah anda masukkan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        CmbCB.Focus() : Exit Sub
                    End If
                End If
                TotalBayar = TotalBayar + ChangeDotToNothing(LCB.Items(i).SubItems(1).Text)
            Next

            ' Rejects overpayment: with TxtTBJ 500000 and 300000 already entered, a new 250000
            ' gives 550000 and is refused.
            If TotalBayar + ChangeDotToNothing(TxtCBJlh.Text) > ChangeDotToNothing(TxtTBJ.Text) Then
                MessageBox.Show("Total bayar tidak boleh lebih dari total barang dan jasa!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtCBJlh.Focus() : Exit Sub
            End If

            xSplit = Me.CmbCB.Text.Split("|")

            ' Row columns are 0 method, 1 amount (N0), 2 charge (N2), 3 account, 4 charge percent,
            ' 5 group, and 6 the flag "2" that the save and check code look for.
            Lv = LCB.Items.Add(xSplit(0).Trim)
            Lv.SubItems.Add(Format(ChangeDotToNothing(TxtCBJlh.Text), "N0"))
            Lv.SubItems.Add(Format(Val(ChangeCommaToDot(TxtCharge.Text)), "N2"))
            Lv.SubItems.Add(xSplit(1).Trim)
            Lv.SubItems.Add(xSplit(2).Trim)
            Lv.SubItems.Add(CmbGCB.Text)
            Lv.SubItems.Add("2")

            ' Inputs are reset for the next payment; clearing the method first keeps the change
            ' handlers from recomputing the charge.
            CmbGCB.SelectedIndex = -1
            CmbCB.SelectedIndex = -1
            TxtCBJlh.Text = "0"
            TxtCharge.Text = "0"

            HitungAll()

            Ulang = MessageBox.Show("Input cara bayar lain?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Ulang = vbYes Then
                CmbGCB.Focus()
            Else
                BtnSimpan.Focus()
            End If
        End If

        If Not (e.KeyChar >= "0"c And e.KeyChar <= "9"c Or e.KeyChar = Chr(8)) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the charge as percent times amount over 100, rounded to 2 decimals; for example
    ''' 2.5 percent on 200000 gives 5000.
    ''' </summary>
    Private Sub TxtCBJlh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCBJlh.TextChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub

        xSplit = Me.CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(CDbl(ChangeDotToComma(xSplit(2).Trim)) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub

    ''' <summary>
    ''' Choosing a method prefills the amount with the outstanding difference TxtTBJ minus TxtTotal
    ''' and computes its charge, using the percent in the item's third part.
    ''' </summary>
    Private Sub CmbCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCB.SelectedIndexChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub
        TxtCBJlh.Text = ChangeDotToNothing(TxtTBJ.Text) - ChangeDotToNothing(TxtTotal.Text)
        TxtCharge.Text = "0"
        xSplit = Me.CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(CDbl(ChangeDotToComma(xSplit(2).Trim)) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub

    ''' <summary>
    ''' Reprinting needs the "CETAK ULANG FAKTUR SERVICE JAM" permission; the form is cleared after
    ''' printing.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        If Grant_Oto("CETAK ULANG FAKTUR SERVICE JAM", True) = False Then
            Exit Sub
        End If

        Cetak_Faktur()
        Kosong()
        LService.Focus()
        My.Forms.Print_Form.Focus()
    End Sub

End Class
