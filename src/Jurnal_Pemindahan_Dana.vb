Imports System.Data.SqlClient

Public Class Jurnal_Pemindahan_Dana
    ''' <summary>
    ''' Shared row holder. BtnCari and BtnCariKP assign each new ListView row to it and then add
    ''' sub-items. BtnCariKP also resets it to Nothing for each payment row, which is how it decides
    ''' between starting a new row and appending invoice numbers to the current one.
    ''' </summary>
    Dim Lv As ListViewItem

    ''' <summary>
    ''' Makes a value fit inside a quoted SQL string literal by doubling each single quote, so
    ''' O'Brien becomes O''Brien. Nothing and DBNull both become an empty string, so a missing value
    ''' ends up as '' in the statement rather than raising an error.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return Replace(CStr(Value), "'", "''")
    End Function

    ''' <summary>
    ''' Starts the form in new-entry mode and puts focus on the first control of the Enter-key
    ''' chain.
    ''' </summary>
    Private Sub Jurnal_Pemindahan_Dana_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Kosong()
        ChkPeriode.Focus()
    End Sub

    ''' <summary>
    ''' Resets the form to a fresh new-entry state. It sets column widths and dates, reloads the
    ''' three combo lists for KodePerusahaan, clears the list and totals, issues a new transfer code
    ''' and enables saving but not cancelling. Save, update, cancel and refresh all end by calling
    ''' it.
    ''' </summary>
    Private Sub Kosong()
        ' Lv1 has 11 columns, indexed 0 to 10, and other methods read them by index. Index 3 is
        ' "account | name", 5 is gross total, 6 is percent, 7 is charge, 8 is net, 9 is voucher
        ' and 10 is urut. Any change to the column layout must be matched in those readers.
        Lv1.Columns(0).Width = 105
        Lv1.Columns(1).Width = 90
        Lv1.Columns(2).Width = 80
        Lv1.Columns(3).Width = 205
        Lv1.Columns(4).Width = 120
        Lv1.Columns(5).Width = 90
        Lv1.Columns(6).Width = 65
        Lv1.Columns(7).Width = 75
        Lv1.Columns(8).Width = 90
        Lv1.Columns(9).Width = 120
        Lv1.Columns(10).Width = 60

        ChkPeriode.Checked = True
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        TglStatus.Value = Now.Date
        TglPindah.Value = GetServerDate()

        ' A single connection serves all three lookups and is closed only after the account list
        ' is filled.
        Call OpenConn()

        CmbSO.Items.Clear()
        SQL = "select kode_stock_owner from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' order by kode_stock_owner"
        Using RsCb As SqlDataReader = Open(SQL, False)
            Do While RsCb.Read
                ' Items are the raw kode_stock_owner values. BtnCari puts CmbSO.Text straight into
                ' its filter, and the journal text uses it as well.
                CmbSO.Items.Add(RsCb!kode_stock_owner)
            Loop
        End Using

        CmbGCB.Items.Clear()
        SQL = "select kode_group from cara_bayar_group where kode_perusahaan = '" & KodePerusahaan & "' order by kode_group"
        Using RsB As SqlDataReader = Open(SQL, False)
            Do While RsB.Read
                CmbGCB.Items.Add(RsB!kode_group)
            Loop
        End Using

        Lv1.Items.Clear()
        ChkAll.Checked = False

        ' Totals restart at the literal "0". BtnSimpan tests TxtGC with Val, while BtnUpdate
        ' compares its text with "0".
        TxtGT.Text = "0"
        TxtGC.Text = "0"
        TxtST.Text = "0"

        ' The transfer code is yyMMdd plus "PB" plus a number from Get_Last_Number. The prefix is
        ' 6 digits plus 2 letters, which is why the lookup compares Left(kode_pindah,8) with the
        ' same 8-character prefix. Numbering therefore runs separately for each transfer date.
        TxtKdPindah.Text = Format(TglPindah.Value, "yyMMdd") & "PB" & Get_Last_Number("pelunasan_penjualan_bayar", "kode_pindah", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(kode_pindah,8)", Format(TglPindah.Value, "yyMMdd") & "PB")

        CmbAcc.Items.Clear()
        ' Each account item is stored as "kode_account | inisial | keterangan". After Split("|"),
        ' index 0 is the account code, 1 the inisial and 2 the description. BtnSimpan reads 0 and
        ' 2, BtnUpdate reads 0 and 1, and BtnCariKP matches on 0.
        SQL = "Select a.*,b.keterangan "
        SQL = SQL & "From bank_masuk as a inner join accounts as b on "
        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account "
        SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' "
        SQL = SQL & "order by a.inisial"
        Using RsD As SqlDataReader = Open(SQL, False)
            Do While RsD.Read
                CmbAcc.Items.Add(RsD!kode_account & " | " & RsD!inisial & " | " & RsD!keterangan)
            Loop
        End Using
        Call CloseConn()

        ' These two flags define the mode. BtnCariKP reverses them for an existing transfer, and
        ' TglPindah_ValueChanged reads BtnSimpan.Enabled to decide whether to rebuild the code.
        BtnBatal.Enabled = False
        BtnSimpan.Enabled = True
    End Sub

    ''' <summary>
    ''' Enter (Chr(13)) moves focus along a fixed chain: ChkPeriode, Tgl1, Tgl2, CmbSO, CmbGCB, then
    ''' BtnCari. The handlers below continue the chain.
    ''' </summary>
    Private Sub ChkPeriode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkPeriode.KeyPress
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
            CmbSO.Focus()
        End If
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbGCB.Focus()
        End If
    End Sub

    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbGCB.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCari.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The second half of the Enter chain runs Lv1, ChkAll, TglPindah, TxtKdPindah, CmbAcc, then
    ''' BtnSimpan.
    ''' </summary>
    Private Sub Lv1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Lv1.KeyPress
        If e.KeyChar = Chr(13) Then
            ChkAll.Focus()
        End If
    End Sub

    Private Sub ChkAll_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkAll.KeyPress
        If e.KeyChar = Chr(13) Then
            TglPindah.Focus()
        End If
    End Sub

    Private Sub TglPindah_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglPindah.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtKdPindah.Focus()
        End If
    End Sub

    Private Sub TxtKdPindah_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKdPindah.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbAcc.Focus()
        End If
    End Sub

    Private Sub CmbAcc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbAcc.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Lists payment lines that have not been moved yet for the chosen stock owner, payment-method
    ''' group and date range. It computes each line's charge and net amount. Both combos must be
    ''' selected before any query runs.
    ''' </summary>
    Private Sub BtnCari_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCari.Click
        If CmbSO.SelectedIndex = -1 Then
            MessageBox.Show("Cabang harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSO.Focus()
            Exit Sub
        ElseIf CmbGCB.SelectedIndex = -1 Then
            MessageBox.Show("Cara bayar harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbGCB.Focus()
            Exit Sub
        End If

        Call OpenConn()
        Lv1.Items.Clear()

        Dim xCharge As Double = 0

        SQL = "Select a.no_pelunasan,b.tanggal,b.cara_bayar,b.total,b.persen_charge,b.charge,b.kode_account,isnull(b.kode_voucher,'') as kode_voucher,b.urut "
        SQL = SQL & "From Pelunasan_Penjualan as a inner join pelunasan_penjualan_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "inner join cara_bayar as c on b.kode_perusahaan = c.kode_perusahaan and b.cara_bayar = c.cara_bayar "
        SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        ' BETWEEN is inclusive. Using 00:00:00 on Tgl1 and 23:59:59 on Tgl2 takes in the whole of
        ' both days, so equal dates select one full day.
        SQL = SQL & "b.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
        ' Only lines with kode_pindah IS NULL qualify. A line set to an empty string by the keluar
        ' menu item does not match and is not listed.
        SQL = SQL & "b.kode_stock_owner = '" & SqlText(CmbSO.Text) & "' and b.kode_pindah IS NULL and "
        ' The join to cara_bayar is what lets the filter use the payment method's group rather
        ' than the method itself.
        SQL = SQL & "c.kode_group = '" & SqlText(CmbGCB.Text) & "'"
        Using RsCari As DataSet = Binding(SQL, False)
            With RsCari.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    ' For each payment line, a second query gathers the invoice numbers that paid
                    ' more than zero. They are joined with trailing spaces, so invoices A and B
                    ' give the row text "A B ".
                    For X As Integer = 0 To .Rows.Count - 1
                        SQL = "Select a.no_faktur_jual,a.bayar "
                        Dim NoFaktur As String = ""
                        SQL = SQL & "from pelunasan_penjualan_details as a "
                        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & SqlText(.Rows(X)("no_pelunasan")) & "' and "
                        SQL = SQL & "a.bayar > 0"
                        Using RsF As DataSet = Binding(SQL, False)
                            If RsF.Tables("MyTable").Rows.Count <> 0 Then
                                For Y As Integer = 0 To RsF.Tables("MyTable").Rows.Count - 1
                                    NoFaktur = NoFaktur & RsF.Tables("MyTable").Rows(Y)("no_faktur_jual") & " "
                                Next
                            End If
                        End Using
                        xCharge = 0
                        ' If no detail has bayar > 0, the row is still added, with empty text in
                        ' column 0.
                        Lv = Lv1.Items.Add(NoFaktur)
                        Lv.SubItems.Add(.Rows(X)("no_pelunasan"))
                        Lv.SubItems.Add(Format(.Rows(X)("tanggal"), "yyyy-MM-dd"))
                        ' Column 3 holds "code | name". The save and update methods split it on
                        ' "|" and credit index 0 as the source account for that line.
                        Lv.SubItems.Add(.Rows(X)("kode_account") & " | " & GetAccountName1(KodePerusahaan, .Rows(X)("kode_account")))
                        Lv.SubItems.Add(.Rows(X)("cara_bayar"))
                        Lv.SubItems.Add(Format(.Rows(X)("total"), "N2"))
                        Lv.SubItems.Add(Format(.Rows(X)("persen_charge"), "N2"))
                        ' The charge is recomputed from the percent, not read from the stored
                        ' charge column. It is rounded to 2 decimals away from zero. Example:
                        ' total 1,234.50 at 1.5% gives 18.5175, which rounds to 18.52, so the net
                        ' column shows 1,215.98.
                        xCharge = Math.Round((.Rows(X)("total") * .Rows(X)("persen_charge")) / 100, 2, MidpointRounding.AwayFromZero)
                        Lv.SubItems.Add(Format(xCharge, "N2"))
                        Lv.SubItems.Add(Format(.Rows(X)("total") - xCharge, "N2"))
                        Lv.SubItems.Add(.Rows(X)("kode_voucher"))
                        ' urut is the key that save, cancel, charge edit and keluar all use to
                        ' find this payment line in the database.
                        Lv.SubItems.Add(.Rows(X)("urut"))
                    Next
                Else
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End With
        End Using
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Copies ChkAll's state to every row. Each change raises Lv1_ItemChecked, so the totals are
    ''' recomputed once per row. An empty list returns at once.
    ''' </summary>
    Private Sub ChkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkAll.CheckedChanged
        If Lv1.Items.Count = 0 Then
            Exit Sub
        End If

        For x As Integer = 0 To Lv1.Items.Count - 1
            If ChkAll.Checked = True Then
                Lv1.Items(x).Checked = True
            Else
                Lv1.Items(x).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds all three totals from scratch over every checked row, so the result does not depend
    ''' on which item changed. It turns the N2 text back into numbers through ChangeDotToNothing1
    ''' and then ChangeCommaToDot1. Example: checked rows of 1,000/20/980 and 500/10/490 give ST
    ''' 1,500, GC 30 and GT 1,470.
    ''' </summary>
    Private Sub Lv1_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles Lv1.ItemChecked
        Dim xCharge As Double
        Dim xSubTotal As Double = 0
        Dim xGrandTotal As Double = 0

        ' Both branches run the same loop. The changed item already carries its new state when the
        ' event fires, so each loop counts it correctly.
        If e.Item.Checked = True Then
            For x As Integer = 0 To Lv1.Items.Count - 1
                If Lv1.Items(x).Checked = True Then
                    xGrandTotal = xGrandTotal + ChangeCommaToDot1(ChangeDotToNothing1(Lv1.Items(x).SubItems(8).Text))
                    xCharge = xCharge + ChangeCommaToDot1(ChangeDotToNothing1(Lv1.Items(x).SubItems(7).Text))
                    xSubTotal = xSubTotal + ChangeCommaToDot1(ChangeDotToNothing1(Lv1.Items(x).SubItems(5).Text))
                End If
            Next
            TxtST.Text = Format(xSubTotal, "N2")
            TxtGC.Text = Format(xCharge, "N2")
            TxtGT.Text = Format(xGrandTotal, "N2")
        Else
            For x As Integer = 0 To Lv1.Items.Count - 1
                If Lv1.Items(x).Checked = True Then
                    xGrandTotal = xGrandTotal + ChangeCommaToDot1(ChangeDotToNothing1(Lv1.Items(x).SubItems(8).Text))
                    xCharge = xCharge + ChangeCommaToDot1(ChangeDotToNothing1(Lv1.Items(x).SubItems(7).Text))
                    xSubTotal = xSubTotal + ChangeCommaToDot1(ChangeDotToNothing1(Lv1.Items(x).SubItems(5).Text))
                End If
            Next
            TxtST.Text = Format(xSubTotal, "N2")
            TxtGC.Text = Format(xCharge, "N2")
            TxtGT.Text = Format(xGrandTotal, "N2")
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the transfer code when the date changes, but only in new-entry mode. BtnCariKP
    ''' disables BtnSimpan before setting the date, which keeps the loaded code intact.
    ''' </summary>
    Private Sub TglPindah_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TglPindah.ValueChanged
        If BtnSimpan.Enabled = False Then
            Exit Sub
        End If
        Call OpenConn()
        TxtKdPindah.Text = Format(TglPindah.Value, "yyMMdd") & "PB" & Get_Last_Number("pelunasan_penjualan_bayar", "kode_pindah", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(kode_pindah,8)", Format(TglPindah.Value, "yyMMdd") & "PB")
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Posts a new transfer journal in several steps. It validates the input and asks for
    ''' confirmation. It then takes a fresh code and voucher number outside the transaction. Inside
    ''' one transaction it writes the header, a debit of the net total, a debit of the total charge,
    ''' and for each checked row a payment-line update plus a credit of the gross total. It commits
    ''' only if TidakBalance reports false.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click
        If CmbAcc.SelectedIndex = -1 Then
            MessageBox.Show("Kode account tujuan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbAcc.Focus()
            Exit Sub
        End If

        Dim xCheck As String = ""
        Dim LastNumber As String
        Dim Answer As String

        ' Builds one "1" or "0" per row. The InStr test then just asks whether at least one row is
        ' checked.
        For i As Integer = 0 To Lv1.Items.Count - 1
            If Lv1.Items(i).Checked = True Then
                xCheck = xCheck & "1"
            Else
                xCheck = xCheck & "0"
            End If
        Next

        If InStr(xCheck, "1", CompareMethod.Text) = 0 Then
            MessageBox.Show("Data item yang dipindah jurnal belum dicetang ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Lv1.Focus()
            Exit Sub
        End If

        ' Only a No answer stops here. Any other result goes on to save.
        Answer = MessageBox.Show("Anda yakin akan simpan jurnal ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = vbNo Then
            Exit Sub
        End If

        Call OpenConn()
        ' The code is rebuilt just before saving, replacing whatever TxtKdPindah held. This picks
        ' up numbers issued since the form was loaded or the date last changed.
        TxtKdPindah.Text = Format(TglPindah.Value, "yyMMdd") & "PB" & Get_Last_Number("pelunasan_penjualan_bayar", "kode_pindah", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(kode_pindah,8)", Format(TglPindah.Value, "yyMMdd") & "PB")

        ' xSplit is a shared array. Here index 0 is the destination account code and index 2 its
        ' description.
        xSplit = CmbAcc.Text.Split("|")
        LastNumber = GetLastNumber(Format(TglPindah.Value, "yyyyMM"), "JE01", KodePerusahaan)

        ' The numbering connection is closed before OpenConnTrans opens the transactional one, so
        ' the code and voucher numbers are read outside the transaction.
        Call CloseConn()

        Try
            Call OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            'TABEL JURNAL
            SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,ref_no,kode_proyek)"
            ' The header's ref_no is the transfer code; BtnUpdate later finds the voucher by that
            ' value. Its keterangan combines the code, stock owner, group and destination
            ' description, for example "PB code|SO|group->description".
            SQL = SQL & "values('" & KodePerusahaan & "','" & LastNumber & "','" & Format(TglPindah.Value, "yyyy-MM-dd") & "','"
            SQL = SQL & "PB " & SqlText(TxtKdPindah.Text) & "|" & SqlText(CmbSO.Text) & "|" & SqlText(CmbGCB.Text) & "->" & SqlText(xSplit(2).Trim) & "','"
            SQL = SQL & SqlText(UserID) & "','" & SqlText(TxtKdPindah.Text) & "','" & SqlText(xKodeSO) & "')"
            ExecuteTrans(SQL, False, -1, "")

            'DETAIL_JURNAL LAWAN CABANG
            Dim ICheck As String = ""
            ' Collects the texts of the checked rows, separated by spaces, as the description of
            ' the destination-account line.
            For i As Integer = 0 To Lv1.Items.Count - 1
                If Lv1.Items(i).Checked = True Then
                    ICheck = ICheck & Lv1.Items(i).Text & " "
                End If
            Next

            ' Debits the destination account with TxtGT, the sum of net amounts; kredit is 0. This
            ' line and the charge line together equal the gross credits, for example 1,470 + 30 =
            ' 1,500.
            SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "values('" & KodePerusahaan & "','" & SqlText(LastNumber) & "','" & SqlText(xSplit(0).Trim) & "','"
            SQL = SQL & "PB " & SqlText(ICheck) & "','"
            SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(TxtGT.Text)) & "','0','1')"
            ExecuteTrans(SQL, False, -1, "")

            'DETAIL_JURNAL CHARGE EDC
            If Val(TxtGC.Text) <> 0 Then
                SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL = SQL & "values('" & KodePerusahaan & "','" & SqlText(LastNumber) & "','" & SqlText(KChargeEDC) & "','"
                SQL = SQL & "PB CHARGE EDC " & SqlText(TxtKdPindah.Text) & "|" & SqlText(CmbSO.Text) & "','"
                SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(TxtGC.Text)) & "','0','1')"
                ExecuteTrans(SQL, False, -1, "")
            End If


            'DETAIL_JURNAL LAWAN FAKTUR
            For i As Integer = 0 To Lv1.Items.Count - 1
                If Lv1.Items(i).Checked = True Then
                    'SIMPAN KODE PINDAH UNTUK UPDATE
                    xSplit = CmbAcc.Text.Split("|")
                    SQL = "Update Pelunasan_penjualan_bayar "
                    SQL = SQL & "set kode_pindah = '" & SqlText(TxtKdPindah.Text) & "', kode_voucher = '" & SqlText(LastNumber) & "', "
                    SQL = SQL & "tgl_pindah = '" & Format(TglPindah.Value, "yyyy-MM-dd") & "', ka_tujuan = '" & SqlText(xSplit(0).Trim) & "' "
                    ' Marks the payment line as moved, matched by urut. Its kode_pindah,
                    ' kode_voucher, tgl_pindah and ka_tujuan link it to this journal, and this is
                    ' what BtnCariKP and BtnBatal later rely on.
                    SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and urut = '" & SqlText(Lv1.Items(i).SubItems(10).Text) & "'"
                    ExecuteTrans(SQL, False, -1, "")

                    xSplit = Lv1.Items(i).SubItems(3).Text.Split("|")
                    ' Credits the row's source account with its gross total from column 5, the
                    ' same amount counted in TxtST. The description records the invoice, total,
                    ' percent and charge.
                    SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "values('" & KodePerusahaan & "','" & SqlText(LastNumber) & "','" & SqlText(xSplit(0).Trim) & "','"
                    SQL = SQL & "PB FAKTUR " & SqlText(Lv1.Items(i).Text) & " | " & SqlText(Lv1.Items(i).SubItems(5).Text) & " | "
                    SQL = SQL & SqlText(Lv1.Items(i).SubItems(6).Text) & "% | " & SqlText(Lv1.Items(i).SubItems(7).Text) & "','0','"
                    SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(Lv1.Items(i).SubItems(5).Text)) & "','1')"
                    ExecuteTrans(SQL, False, -1, "")
                End If
            Next

            ' When TidakBalance reports true for the transfer code, both open transactions are
            ' rolled back and the event is logged. The form is not reset, so the screen still
            ' shows the rejected entry.
            If TidakBalance(TxtKdPindah.Text) Then
                Cmd.Transaction.Rollback()
                If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & Chr(13) & "faktur " & TxtKdPindah.Text & " TIDAK BALANCE." & Chr(13) & Chr(13) & "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & Chr(13) & "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdPindah.Text & " TIDAK BALANCE")
                Call CloseTrans()
                Exit Sub
            End If

            ' After the commit, Kosong clears the list and issues the next transfer code, ready
            ' for a new entry.
            Cmd.Transaction.Commit()
            Call CloseTrans()
            Kosong()
            ChkPeriode.Focus()
        Catch ex As Exception
            Call CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads an existing transfer by its code. It restores the stock owner, group and destination
    ''' account from the first row, rebuilds the list with stored charges, checks every row and
    ''' switches to edit/cancel mode. An empty code returns before any query runs.
    ''' </summary>
    Private Sub BtnCariKP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCariKP.Click
        If TxtKdPindah.Text.Trim.Length = 0 Then Exit Sub
        Call OpenConn()

        Dim sT As Double = 0

        xSplit = CmbGCB.Text.Split("|")
        Lv1.Items.Clear()

        SQL = "Select a.no_pelunasan,b.tanggal,b.cara_bayar,b.total,b.persen_charge,b.charge,b.kode_account,b.kode_stock_owner,isnull(b.kode_voucher,'') as kode_voucher,"
        SQL = SQL & "b.tgl_pindah,b.ka_tujuan,b.urut,c.kode_group "
        SQL = SQL & "From Pelunasan_Penjualan as a inner join pelunasan_penjualan_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "inner join cara_bayar as c on b.kode_perusahaan = c.kode_perusahaan and b.cara_bayar = c.cara_bayar "
        SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        ' Selection uses only the transfer code, not the date or combo filters, so every payment
        ' line carrying that code is returned.
        SQL = SQL & "b.kode_pindah = '" & Replace(TxtKdPindah.Text, "'", "''") & "' "

        Using RsData As DataSet = Binding(SQL, False)
            With RsData.Tables("MyTable")
                If .Rows.Count > 0 Then
                    ' Stock owner, group, destination account and date are all taken from the
                    ' first returned row.
                    CmbSO.Text = .Rows(0)("kode_stock_owner")
                    CmbGCB.Text = .Rows(0)("kode_group")
                    For X As Integer = 0 To CmbAcc.Items.Count - 1
                        xSplit = CmbAcc.Items.Item(X).ToString.Split("|")
                        ' Finds the account item whose code part equals ka_tujuan. If none
                        ' matches, CmbAcc keeps its previous selection.
                        If xSplit(0).Trim = CekNULL(.Rows(0)("ka_tujuan")) Then
                            CmbAcc.SelectedIndex = X
                            Exit For
                        End If
                    Next

                    ' For each payment line the details are read without the bayar > 0 filter. Lv
                    ' is reset to Nothing so that the first qualifying invoice starts a new row.
                    For X As Integer = 0 To .Rows.Count - 1
                        SQL = "Select no_faktur_jual "
                        SQL = SQL & "from pelunasan_penjualan_details "
                        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlText(.Rows(X)("no_pelunasan")) & "'"
                        Using RsDetail As DataSet = Binding(SQL, False)
                            Lv = Nothing
                            If RsDetail.Tables("MyTable").Rows.Count <> 0 Then
                                For Y As Integer = 0 To RsDetail.Tables("MyTable").Rows.Count - 1
                                    ' Mid is 1-based, so this skips invoice numbers whose 7th and
                                    ' 8th characters are "RJ". If every detail is skipped, the
                                    ' payment line gets no row at all.
                                    If Mid(RsDetail.Tables("MyTable").Rows(Y)("no_faktur_jual"), 7, 2) <> "RJ" Then
                                        ' Later qualifying invoices are appended to the row
                                        ' already created, so details X and Y give the row text "X
                                        ' Y". Continue For skips building a second row.
                                        If Lv IsNot Nothing Then
                                            Lv.Text = Lv.Text & " " & RsDetail.Tables("MyTable").Rows(Y)("no_faktur_jual")
                                            Continue For
                                        End If
                                        sT = 0
                                        Lv = Lv1.Items.Add(RsDetail.Tables("MyTable").Rows(Y)("no_faktur_jual"))

                                        Lv.SubItems.Add(.Rows(X)("no_pelunasan"))
                                        Lv.SubItems.Add(Format(.Rows(X)("tanggal"), "yyyy-MM-dd"))
                                        Lv.SubItems.Add(.Rows(X)("kode_account") & " | " & GetAccountName1(KodePerusahaan, .Rows(X)("kode_account")))
                                        Lv.SubItems.Add(.Rows(X)("cara_bayar"))
                                        Lv.SubItems.Add(Format(.Rows(X)("total"), "N2"))
                                        Lv.SubItems.Add(Format(.Rows(X)("persen_charge"), "N2"))
                                        ' Unlike BtnCari, this shows the stored charge and stored
                                        ' total minus charge rather than recomputing them from the
                                        ' percent.
                                        Lv.SubItems.Add(Format(.Rows(X)("charge"), "N2"))
                                        Lv.SubItems.Add(Format(.Rows(X)("total") - .Rows(X)("charge"), "N2"))
                                        Lv.SubItems.Add(.Rows(X)("kode_voucher"))
                                        Lv.SubItems.Add(.Rows(X)("urut"))
                                        ' Each check raises Lv1_ItemChecked. The explicit pass
                                        ' below computes the totals once more after all rows are
                                        ' in place.
                                        Lv.Checked = True
                                    End If
                                Next
                            End If
                        End Using
                    Next

                    Dim xCharge As Double = 0
                    Dim xSubTotal As Double = 0
                    Dim xGrandTotal As Double = 0
                    For x As Integer = 0 To Lv1.Items.Count - 1
                        If Lv1.Items(x).Checked = True Then
                            xGrandTotal = xGrandTotal + ChangeCommaToDot1(ChangeDotToNothing1(Lv1.Items(x).SubItems(8).Text))
                            xCharge = xCharge + ChangeCommaToDot1(ChangeDotToNothing1(Lv1.Items(x).SubItems(7).Text))
                            xSubTotal = xSubTotal + ChangeCommaToDot1(ChangeDotToNothing1(Lv1.Items(x).SubItems(5).Text))
                        End If
                    Next
                    TxtST.Text = Format(xSubTotal, "N2")
                    TxtGC.Text = Format(xCharge, "N2")
                    TxtGT.Text = Format(xGrandTotal, "N2")
                    ' The flags are switched before the date is set on the next line, so
                    ' TglPindah_ValueChanged sees BtnSimpan disabled and leaves the loaded code
                    ' unchanged.
                    BtnBatal.Enabled = True
                    BtnSimpan.Enabled = False
                    TglPindah.Value = .Rows(0)("tgl_pindah")
                Else
                    MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End With
        End Using
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Reverses a transfer loaded by BtnCariKP, the only path that enables this button. It clears
    ''' the four transfer fields on every listed row, checked or not, then deletes the journal
    ''' header and lines for the voucher in row 0. All rows share that voucher because they were
    ''' loaded by one transfer code.
    ''' </summary>
    Private Sub BtnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBatal.Click
        Dim Answer As String

        Answer = MessageBox.Show("Anda yakin akan hapus jurnal ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = vbNo Then
            Exit Sub
        End If

        Try
            Call OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction
            'UPDATE EMPTY PELUNASAN
            For i As Integer = 0 To Lv1.Items.Count - 1
                SQL = "Update Pelunasan_Penjualan_Bayar "
                SQL = SQL & "Set Kode_Pindah = NULL, Kode_Voucher = NULL, Tgl_Pindah = NULL, KA_Tujuan = NULL "
                SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' AND Urut = '" & SqlText(Lv1.Items(i).SubItems(10).Text) & "'"
                ExecuteTrans(SQL, False, -1, "")
            Next

            'DELETE DATA JURNAL
            SQL = "Delete From Jurnal Where Kode_Perusahaan = '" & KodePerusahaan & "' AND Kode_Voucher = '" & SqlText(Lv1.Items(0).SubItems(9).Text) & "'"
            ExecuteTrans(SQL, False, -1, "")

            'DELETE DATA DETAIL JURNAL
            SQL = "Delete From Detail_Jurnal Where Kode_Perusahaan = '" & KodePerusahaan & "' AND Kode_Voucher = '" & SqlText(Lv1.Items(0).SubItems(9).Text) & "'"
            ExecuteTrans(SQL, False, -1, "")

            Cmd.Transaction.Commit()
            Call CloseTrans()
            Kosong()
            ChkPeriode.Focus()
        Catch ex As Exception
            Call CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Discards everything on screen and reloads the lookups and a new code.
    ''' </summary>
    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Kosong()
        ChkPeriode.Focus()
    End Sub

    ''' <summary>
    ''' Changes the charge percent of the focused row after Grant_Oto approves. It writes the new
    ''' percent and charge straight to the database by urut, outside any transaction, and then
    ''' updates columns 6 to 8 of the row. A row must have focus.
    ''' </summary>
    Private Sub EditPersenChargeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditPersenChargeToolStripMenuItem.Click
        If Lv1.Items.Count = 0 Then Exit Sub

        'OTORISASI
        If Not Grant_Oto("EDIT PERSEN CHARGE", True) Then
            Exit Sub
        End If

        Dim PersenCharge As String = InputBox("Masukkan persen charge . . ", "Edit Persen Charge")
        ' InputBox returns an empty string on cancel, so cancelling and entering nothing both stop
        ' here.
        If PersenCharge.Trim.Length = 0 Then Exit Sub

        Dim c As Double
        For z = 0 To PersenCharge.ToString.Length - 1
            ' Each character must be a digit 0 to 9 or a period. "2.5" passes, while "2,5", "-1"
            ' and "2%" are rejected.
            If Not ((Chr(Asc(PersenCharge.Substring(z, 1))) >= Chr(48) And Chr(Asc(PersenCharge.Substring(z, 1))) <= Chr(57)) Or Chr(Asc(PersenCharge.Substring(z, 1))) = Chr(46)) Then
                MessageBox.Show("Yang diinput harus angka . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Next

        c = ChangeDotToNothing(Lv1.FocusedItem.SubItems(5).Text)
        ' The charge is rounded to a whole number. Example: total 1,234 at 1.5 gives 18.51, stored
        ' as 19, and the net column becomes 1,215.
        Dim b As Double = Math.Round(c * ChangeDotToComma(PersenCharge) / 100, 0)

        Call OpenConn()

        SQL = "Update Pelunasan_penjualan_bayar set persen_charge = '" & ChangeCommaToDot(Format(Val(PersenCharge), "N2")) & "',charge = '" & b & "' "
        SQL = SQL & "where urut = '" & SqlText(Lv1.FocusedItem.SubItems(10).Text) & "'"
        Execute(SQL, False)

        Call CloseConn()

        ' Only the focused row changes here. The total boxes keep their values until the next
        ' check change recomputes them.
        Lv1.FocusedItem.SubItems(6).Text = ChangeCommaToDot(Format(Val(PersenCharge), "N2"))
        Lv1.FocusedItem.SubItems(7).Text = Format(b, "N2")
        Lv1.FocusedItem.SubItems(8).Text = Format((c - b), "N2")
        MessageBox.Show("Edit data persen charge berhasil!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Fills the per-user report table with every payment line not yet moved, regardless of the
    ''' form's filters, and then opens the report. Rows left by an earlier run for the same company
    ''' and user are deleted first, so each print starts empty.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        Call OpenConn()

        Dim i As Integer
        Dim noP As String
        Dim tot As Double
        Dim charge As Double
        Dim xc As Integer

        Execute("Delete From Laporan_Daftar_Piutang_EDC where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'", False)

        SQL = "Select * from pelunasan_penjualan_bayar "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_pindah is null"
        Using RsA As DataSet = Binding(SQL, False)
            With RsA.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    For i = 0 To .Rows.Count - 1
                        noP = .Rows(i)("no_pelunasan")
                        tot = .Rows(i)("total")
                        SQL = "select * from pelunasan_penjualan_details "
                        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlText(.Rows(i)("no_pelunasan")) & "'"
                        Using RsP As DataSet = Binding(SQL, False)
                            If RsP.Tables("MyTable").Rows.Count <> 0 Then
                                ' A payment with one invoice gives a single report row carrying
                                ' the payment's stored percent, charge and total.
                                If RsP.Tables("MyTable").Rows.Count = 1 Then
                                    SQL = "Insert into Laporan_Daftar_Piutang_EDC (kode_perusahaan,no_pelunasan,no_faktur,tgl_faktur,tgl_bayar,nama,cara_bayar,persen_charge,charge,total,total_bayar,userid)"
                                    SQL = SQL & "values('" & KodePerusahaan & "','" & SqlText(.Rows(i)("no_pelunasan")) & "','" & SqlText(RsP.Tables("MyTable").Rows(0)("no_faktur_jual")) & "','"
                                    SQL = SQL & Format(RsP.Tables("MyTable").Rows(0)("tgl_faktur_jual"), "yyyy-MM-dd") & "','" & Format(.Rows(i)("tanggal"), "yyyy-MM-dd") & "','"
                                    SQL = SQL & SqlText(RsP.Tables("MyTable").Rows(0)("nama")) & "','" & SqlText(.Rows(i)("cara_bayar")) & "','"
                                    SQL = SQL & ChangeCommaToDot(CStr(.Rows(i)("persen_charge"))) & "','" & ChangeCommaToDot(CStr(.Rows(i)("charge"))) & "','" & ChangeCommaToDot(CStr(.Rows(i)("total"))) & "','"
                                    SQL = SQL & ChangeCommaToDot(CStr(.Rows(i)("total"))) & "','" & UserID & "')"
                                    Execute(SQL, False)
                                ElseIf RsP.Tables("MyTable").Rows.Count > 1 Then
                                    charge = 0
                                    For xc = 0 To RsP.Tables("MyTable").Rows.Count - 1
                                        charge = Math.Round((RsP.Tables("MyTable").Rows(xc)("total") * .Rows(i)("persen_charge")) / 100, 0, MidpointRounding.AwayFromZero)

                                        SQL = "Insert into Laporan_Daftar_Piutang_EDC (kode_perusahaan,no_pelunasan,no_faktur,tgl_faktur,tgl_bayar,nama,cara_bayar,persen_charge,charge,total,total_bayar,userid)"
                                        SQL = SQL & "values('" & KodePerusahaan & "','" & SqlText(.Rows(i)("no_pelunasan")) & "','" & SqlText(RsP.Tables("MyTable").Rows(xc)("no_faktur_jual")) & "','"
                                        SQL = SQL & Format(RsP.Tables("MyTable").Rows(xc)("tgl_faktur_jual"), "yyyy-MM-dd") & "','" & Format(.Rows(i)("tanggal"), "yyyy-MM-dd") & "','"
                                        SQL = SQL & SqlText(RsP.Tables("MyTable").Rows(xc)("nama")) & "','" & SqlText(.Rows(i)("cara_bayar")) & "','"
                                        SQL = SQL & ChangeCommaToDot(CStr(.Rows(i)("persen_charge"))) & "','" & ChangeCommaToDot(CStr(.Rows(i)("charge"))) & "','" & RsP.Tables("MyTable").Rows(xc)("total") - charge & "','"
                                        SQL = SQL & ChangeCommaToDot(CStr(.Rows(i)("total"))) & "','" & UserID & "')"
                                        Execute(SQL, False)
                                    Next
                                End If
                            End If
                        End Using
                    Next i
                End If
            End With
        End Using

        ' top 1 only checks that something was written. The report selects its records through the
        ' CRSF formula, limited to this company and user.
        SQL = "select top 1 * from Laporan_Daftar_Piutang_EDC "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
        CRSF = "{Laporan_Daftar_Piutang_EDC.kode_perusahaan} = '" & KodePerusahaan & "' and {Laporan_Daftar_Piutang_EDC.userid} = '" & UserID & "'"

        Using Rs As DataSet = Binding(SQL, False)
            If Rs.Tables("MyTable").Rows.Count <> 0 Then
                Dim PrintLaporan As New Jurnal_Pemindahan_Dana_Rpt
                With Print_Form
                    PrintLaporan.SetDataSource(Rs)
                    PrintLaporan.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    PrintLaporan.SummaryInfo.ReportTitle = "Laporan Transaksi Belum Pindah Buku " & NamaPerusahaan
                    PrintLaporan.RecordSelectionFormula = CRSF
                    .Text = "Daftar Pelunasan Belum Pindah Buku"
                    .CrystalReportViewer1.ReportSource = PrintLaporan
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            Else
                MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Turns a possibly-null database value into a Date. DBNull maps to 1900-01-01 00:00:00, so a
    ''' missing date compares as earlier than any status date. Other values go through CDate, and a
    ''' conversion error is shown to the user.
    ''' </summary>
    Function CekNULLDate(ByVal xNullString As Object) As Date
        Try
            If IsDBNull(xNullString) Then
                CekNULLDate = CDate("1900-01-01 00:00:00")
            Else
                CekNULLDate = CDate(xNullString)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            CekNULLDate = CDate("")
        End Try
    End Function

    ''' <summary>
    ''' Builds the same report as it stood at the end of TglStatus. It includes payment lines dated
    ''' on or before that day that either had no move date or were moved after that day.
    ''' </summary>
    Private Sub BtnCetak1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak1.Click
        Call OpenConn()

        Dim i As Integer
        Dim noP As String
        Dim tot As Double
        Dim charge As Double
        Dim xc As Integer

        Execute("Delete From Laporan_Daftar_Piutang_EDC where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'", False)

        SQL = "Select * from pelunasan_penjualan_bayar "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "tanggal <= '" & Format(TglStatus.Value, "yyyy-MM-dd 23:59:59") & "' "
        SQL = SQL & "order by tanggal"
        Using RsA As DataSet = Binding(SQL, False)
            With RsA.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    For i = 0 To .Rows.Count - 1
                        noP = .Rows(i)("no_pelunasan")
                        tot = .Rows(i)("total")
                        SQL = "select * from pelunasan_penjualan_details "
                        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & SqlText(.Rows(i)("no_pelunasan")) & "'"
                        Using RsP As DataSet = Binding(SQL, False)
                            If RsP.Tables("MyTable").Rows.Count <> 0 Then
                                If RsP.Tables("MyTable").Rows.Count = 1 Then
                                    ' The string comparison works because "yyyy-MM-dd HH:mm:ss"
                                    ' sorts in time order. Or evaluates both sides, which is why
                                    ' CekNULLDate must handle the DBNull case; its 1900 value
                                    ' never passes the second test.
                                    If IsDBNull(.Rows(i)("tgl_pindah")) Or Format(CekNULLDate(RsA.Tables("MyTable").Rows(i)("tgl_pindah")), "yyyy-MM-dd HH:mm:ss") > Format(TglStatus.Value, "yyyy-MM-dd 23:59:59") Then
                                        SQL = "Insert into Laporan_Daftar_Piutang_EDC (kode_perusahaan,no_pelunasan,no_faktur,tgl_faktur,tgl_bayar,nama,cara_bayar,persen_charge,charge,total,total_bayar,userid)"
                                        SQL = SQL & "values('" & KodePerusahaan & "','" & SqlText(.Rows(i)("no_pelunasan")) & "','" & SqlText(RsP.Tables("MyTable").Rows(0)("no_faktur_jual")) & "','"
                                        SQL = SQL & Format(RsP.Tables("MyTable").Rows(0)("tgl_faktur_jual"), "yyyy-MM-dd") & "','" & Format(.Rows(i)("tanggal"), "yyyy-MM-dd") & "','"
                                        SQL = SQL & SqlText(RsP.Tables("MyTable").Rows(0)("nama")) & "','" & SqlText(.Rows(i)("cara_bayar")) & "','"
                                        SQL = SQL & ChangeCommaToDot(CStr(.Rows(i)("persen_charge"))) & "','" & ChangeCommaToDot(CStr(.Rows(i)("charge"))) & "','" & ChangeCommaToDot(CStr(.Rows(i)("total"))) & "','"
                                        SQL = SQL & ChangeCommaToDot(CStr(.Rows(i)("total"))) & "','" & UserID & "')"
                                        Execute(SQL, False)
                                    End If
                                ElseIf RsP.Tables("MyTable").Rows.Count > 1 Then
                                    ' The multi-invoice case applies the same test and then splits
                                    ' the rows per invoice exactly as in BtnCetak.
                                    If IsDBNull(.Rows(i)("tgl_pindah")) Or Format(CekNULLDate(RsA.Tables("MyTable").Rows(i)("tgl_pindah")), "yyyy-MM-dd HH:mm:ss") > Format(TglStatus.Value, "yyyy-MM-dd 23:59:59") Then
                                        charge = 0
                                        For xc = 0 To RsP.Tables("MyTable").Rows.Count - 1
                                            charge = Math.Round((RsP.Tables("MyTable").Rows(xc)("total") * .Rows(i)("persen_charge")) / 100, 0, MidpointRounding.AwayFromZero)

                                            SQL = "Insert into Laporan_Daftar_Piutang_EDC (kode_perusahaan,no_pelunasan,no_faktur,tgl_faktur,tgl_bayar,nama,cara_bayar,persen_charge,charge,total,total_bayar,userid)"
                                            SQL = SQL & "values('" & KodePerusahaan & "','" & SqlText(.Rows(i)("no_pelunasan")) & "','" & SqlText(RsP.Tables("MyTable").Rows(xc)("no_faktur_jual")) & "','"
                                            SQL = SQL & Format(RsP.Tables("MyTable").Rows(xc)("tgl_faktur_jual"), "yyyy-MM-dd") & "','" & Format(.Rows(i)("tanggal"), "yyyy-MM-dd") & "','"
                                            SQL = SQL & SqlText(RsP.Tables("MyTable").Rows(xc)("nama")) & "','" & SqlText(.Rows(i)("cara_bayar")) & "','"
                                            SQL = SQL & ChangeCommaToDot(CStr(.Rows(i)("persen_charge"))) & "','" & ChangeCommaToDot(CStr(.Rows(i)("charge"))) & "','" & RsP.Tables("MyTable").Rows(xc)("total") - charge & "','"
                                            SQL = SQL & ChangeCommaToDot(CStr(.Rows(i)("total"))) & "','" & UserID & "')"
                                            Execute(SQL, False)
                                        Next
                                    End If
                                End If
                            End If
                        End Using
                    Next i
                End If

            End With
        End Using

        SQL = "select top 1 * from Laporan_Daftar_Piutang_EDC "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
        CRSF = "{Laporan_Daftar_Piutang_EDC.kode_perusahaan} = '" & KodePerusahaan & "' and {Laporan_Daftar_Piutang_EDC.userid} = '" & UserID & "'"

        Using Rs As DataSet = Binding(SQL, False)
            If Rs.Tables("MyTable").Rows.Count <> 0 Then
                Dim PrintLaporan As New Jurnal_Pemindahan_Dana_Rpt
                With Print_Form
                    PrintLaporan.SetDataSource(Rs)
                    PrintLaporan.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    ' The title carries the status date so printouts for different cut-off days
                    ' can be told apart.
                    PrintLaporan.SummaryInfo.ReportTitle = "Laporan Transaksi Belum Pindah Buku Per " & Format(TglStatus.Value, "dd MMM yyyy") & " " & NamaPerusahaan
                    PrintLaporan.RecordSelectionFormula = CRSF
                    .Text = "Daftar Pelunasan Belum Pindah Buku"
                    .CrystalReportViewer1.ReportSource = PrintLaporan
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            Else
                MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Rebuilds the journal lines for a loaded transfer after Grant_Oto approves. It finds the
    ''' voucher by ref_no, deletes all of its detail lines and writes new debit, charge and credit
    ''' lines from the checked rows. The header and the payment lines' transfer fields are left as
    ''' they are.
    ''' </summary>
    Private Sub BtnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpdate.Click
        If Not Grant_Oto("UPDATE DATA JURNAL PEMINDAHAN DANA", True) Then
            Exit Sub
        End If

        If CmbAcc.SelectedIndex = -1 Then
            MessageBox.Show("Kode account tujuan harus diisi . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbAcc.Focus()
            Exit Sub
        End If

        Dim xCheck As String = ""
        Dim Answer As String
        Dim KodeVoucher As String

        For i As Integer = 0 To Lv1.Items.Count - 1
            If Lv1.Items(i).Checked = True Then
                xCheck = xCheck & "1"
            Else
                xCheck = xCheck & "0"
            End If
        Next

        If InStr(xCheck, "1", CompareMethod.Text) = 0 Then
            MessageBox.Show("Data item yang dipindah jurnal belum dicetang ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Lv1.Focus()
            Exit Sub
        End If

        Answer = MessageBox.Show("Anda yakin akan simpan jurnal ini?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = vbNo Then
            Exit Sub
        End If

        Call OpenConn()
        xSplit = CmbAcc.Text.Split("|")
        KodeVoucher = ""
        ' Looks up the voucher whose header ref_no equals the transfer code. If none exists, a new
        ' number is taken from GetLastNumber using the destination account's inisial, index 1 of
        ' the split.
        SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & Replace(TxtKdPindah.Text, "'", "''") & "'"
        Using RsCek As SqlDataReader = Open(SQL, False)
            If RsCek.Read Then
                KodeVoucher = RsCek!kode_voucher
            Else
                KodeVoucher = GetLastNumber(Format(TglPindah.Value, "yyyyMM"), xSplit(1).Trim, KodePerusahaan)
            End If
        End Using
        Call CloseConn()

        Try
            Call OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction

            ' All existing detail lines for the voucher are removed first, so unchecked rows
            ' simply drop out of the journal.
            SQL = "Delete from detail_jurnal where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & SqlText(KodeVoucher) & "'"
            ExecuteTrans(SQL, False, -1, "")

            'DETAIL_JURNAL LAWAN CABANG
            Dim ICheck As String = ""
            For i As Integer = 0 To Lv1.Items.Count - 1
                If Lv1.Items(i).Checked = True Then
                    ICheck = ICheck & Lv1.Items(i).Text & " "
                End If
            Next

            SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
            SQL = SQL & "values('" & KodePerusahaan & "','" & SqlText(KodeVoucher) & "','" & SqlText(xSplit(0).Trim) & "','"
            SQL = SQL & "PB " & SqlText(ICheck) & "','"
            SQL = SQL & ChangeCommaToDot(ChangeDotToNothing1(TxtGT.Text)) & "','0','1')"
            ExecuteTrans(SQL, False, -1, "")

            'DETAIL_JURNAL CHARGE EDC
            If TxtGC.Text <> "0" Then
                SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                SQL = SQL & "values('" & KodePerusahaan & "','" & SqlText(KodeVoucher) & "','" & SqlText(KChargeEDC) & "','"
                SQL = SQL & "PB CHARGE EDC " & SqlText(TxtKdPindah.Text) & "|" & SqlText(CmbSO.Text) & "','"
                SQL = SQL & ChangeDotToNothing(TxtGC.Text) & "','0','1')"
                ExecuteTrans(SQL, False, -1, "")
            End If


            'DETAIL_JURNAL LAWAN FAKTUR
            For i As Integer = 0 To Lv1.Items.Count - 1
                If Lv1.Items(i).Checked = True Then
                    xSplit = CmbAcc.Text.Split("|")

                    xSplit = Lv1.Items(i).SubItems(3).Text.Split("|")
                    SQL = "Insert Into Detail_Jurnal (kode_perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                    SQL = SQL & "values('" & KodePerusahaan & "','" & SqlText(KodeVoucher) & "','" & SqlText(xSplit(0).Trim) & "','"
                    SQL = SQL & "PB FAKTUR " & SqlText(Lv1.Items(i).Text) & " | " & SqlText(Lv1.Items(i).SubItems(5).Text) & " | "
                    SQL = SQL & SqlText(Lv1.Items(i).SubItems(6).Text) & "% | " & SqlText(Lv1.Items(i).SubItems(7).Text) & "','0','"
                    SQL = SQL & ChangeDotToNothing(Lv1.Items(i).SubItems(5).Text) & "','1')"
                    ExecuteTrans(SQL, False, -1, "")
                End If
            Next

            ' The balance check and its handling match BtnSimpan. When TidakBalance reports true,
            ' the deletion and the new lines are both rolled back.
            If TidakBalance(TxtKdPindah.Text) Then
                Cmd.Transaction.Rollback()
                If Not CmdHosting Is Nothing Then CmdHosting.Transaction.Rollback()
                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & Chr(13) & "faktur " & TxtKdPindah.Text & " TIDAK BALANCE." & Chr(13) & Chr(13) & "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & Chr(13) & "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & TxtKdPindah.Text & " TIDAK BALANCE")
                Call CloseTrans()
                Exit Sub
            End If

            Cmd.Transaction.Commit()
            Call CloseTrans()
            Kosong()
            ChkPeriode.Focus()
        Catch ex As Exception
            Call CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the focused row out of its transfer after Grant_Oto approves and the user confirms.
    ''' The payment line's kode_pindah is set to an empty string by urut, and the row is removed
    ''' from the list. No journal line is changed here.
    ''' </summary>
    Private Sub UpdateKeluarDariPindahDanaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateKeluarDariPindahDanaToolStripMenuItem.Click
        If Lv1.Items.Count = 0 Then Exit Sub

        'OTORISASI
        If Not Grant_Oto("UPDATE KELUAR DARI PINDAH DANA", True) Then
            Exit Sub
        End If

        Dim Answer As String
        Answer = MessageBox.Show("Update keluar dari pindah dana faktur : " & Lv1.FocusedItem.Text & "?", "Keluar dari pindah dana", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = vbNo Then
            Exit Sub
        End If

        Call OpenConn()

        ' An empty string is not NULL, so this line no longer matches the IS NULL filters in
        ' BtnCari and BtnCetak, nor any transfer code search in BtnCariKP.
        SQL = "Update Pelunasan_penjualan_bayar set kode_pindah = '' where urut = '" & SqlText(Lv1.FocusedItem.SubItems(10).Text) & "'"
        Execute(SQL, False)
        Call CloseConn()

        Lv1.FocusedItem.Remove()
        MessageBox.Show("Keluar pindah dana berhasil!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
End Class
