' Handles the payment lines, SPK printing and cancelling, invoice numbering and Enter-key field
' navigation of the watch service form. Each payment-method entry in CmbCB is text split on "|":
' the first field is the method name, the second is stored with the line, and the third is the
' charge percentage. Confirmed payments go into LCB and every change calls HitungAll. SPK printing
' reads the row's kirim flag to pick the report title, shows the report, increments Cetak_SPK and
' refreshes the list through BtnCari_Click.
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class Service_Jam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter validates the entry and adds it to LCB. Whatever happens there, the last line of the
    ''' method discards every key except digits and backspace, Enter included.
    ''' </summary>
    Private Sub TxtCBJlh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCBJlh.KeyPress
        If e.KeyChar = Chr(13) Then
            ' A payment can only be added after a non-empty, non-zero DP is entered.
            If TxtTDP.Text.Trim.Length = 0 Or Val(TxtTDP.Text) = 0 Then
                MessageBox.Show("Down payment harus diisi terlebih dahulu!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtTDP.Focus()
                Exit Sub
            End If

            If CmbGCB.SelectedIndex = -1 Then
                MessageBox.Show("Group cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbGCB.Focus()
                Exit Sub
            End If

            If CmbCB.SelectedIndex = -1 Then
                MessageBox.Show("Cara bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                CmbCB.Focus()
                Exit Sub
            End If

            If TxtCBJlh.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah bayar harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtCBJlh.Focus()
                Exit Sub
            End If

            If TxtCharge.Text.Trim.Length = 0 Then
                MessageBox.Show("Jumlah charge harus diisi terlebih dahulu . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtCharge.Focus()
                Exit Sub
            End If

            'CEK TDP
            Dim xTot As Double = 0
            ' This loop does two jobs. It rejects a method already in LCB by comparing only the
            ' first "|" field, ignoring case. It also sums the amounts already listed, stripping
            ' the dots that the N0 format puts into column 1.
            For i As Integer = 0 To LCB.Items.Count - 1
                xSplit = CmbCB.Text.Split("|")
                If xSplit(0).Trim.ToUpper = LCB.Items(i).Text.ToUpper Then
                    MessageBox.Show("Cara bayar " & CmbCB.Text & " sudah anda masukkan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    CmbCB.Focus()
                    Exit Sub
                End If
                xTot = xTot + ChangeDotToNothing(LCB.Items(i).SubItems(1).Text)
            Next
            ' Example: lines of 500.000 and 300.000 plus a new 300.000 give 1.100.000 against a DP
            ' of 1.000.000, so the entry is rejected.
            If xTot + ChangeDotToNothing(TxtCBJlh.Text) > ChangeDotToNothing(TxtTDP.Text) Then
                MessageBox.Show("Total bayar tidak boleh lebih dari DP!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TxtCBJlh.Focus()
                Exit Sub
            End If

            xSplit = CmbCB.Text.Split("|")
            ' Column layout is 0 method name, 1 amount (N0), 2 charge (N2), 3 second field, 4
            ' percentage field, 5 group text. LCB_DoubleClick reads columns 1, 2 and 5 by these
            ' positions.
            Lv = LCB.Items.Add(xSplit(0).Trim)
            Lv.SubItems.Add(Format(Val(ChangeDotToNothing(TxtCBJlh.Text)), "N0"))
            ' The charge text may use a decimal comma, so it is converted to a dot before Val.
            Lv.SubItems.Add(Format(Val(ChangeCommaToDot(TxtCharge.Text)), "N2"))
            Lv.SubItems.Add(xSplit(1).Trim)
            Lv.SubItems.Add(xSplit(2).Trim)
            Lv.SubItems.Add(CmbGCB.Text)
            ' After the combos are cleared, the handlers fired by resetting the fields return at
            ' their empty-CmbCB guard, so the amount and charge stay at "0".
            CmbGCB.SelectedIndex = -1
            CmbCB.SelectedIndex = -1
            TxtCBJlh.Text = "0"
            TxtCharge.Text = "0"

            HitungAll()

            'INPUT LAGI
            Dim xInput As String = MessageBox.Show("Input cara bayar lain ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If xInput = vbYes Then
                CmbGCB.Focus()
            Else
                BtnSimpan.Focus()
            End If
        End If

        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = vbBack) Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' Edits a payment line by loading it back into the inputs and removing it. It is re-added only
    ''' through Enter in TxtCBJlh.
    ''' </summary>
    Private Sub LCB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LCB.DoubleClick
        If LCB.Items.Count = 0 Then Exit Sub
        For i As Integer = 0 To CmbGCB.Items.Count - 1
            ' The group is matched by the text stored in column 5.
            If CmbGCB.Items(i).ToString.ToUpper = LCB.FocusedItem.SubItems(5).Text.ToUpper Then
                CmbGCB.SelectedIndex = i
                Exit For
            End If
        Next

        For i As Integer = 0 To CmbCB.Items.Count - 1
            xSplit = CmbCB.Items(i).ToString.Split("|")
            ' The method is matched on the first "|" field only, the same key used for the
            ' duplicate check.
            If xSplit(0).Trim.ToUpper = LCB.FocusedItem.Text.ToUpper Then
                CmbCB.SelectedIndex = i
                Exit For
            End If
        Next
        ' Setting CmbCB.SelectedIndex above fires CmbCB_SelectedIndexChanged, which writes a
        ' default amount and charge. These two lines come after it so the stored values replace
        ' those defaults.
        TxtCBJlh.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(1).Text)
        TxtCharge.Text = ChangeDotToNothing(LCB.FocusedItem.SubItems(2).Text)
        LCB.FocusedItem.Remove()
        CmbCB.Focus()
        HitungAll()
    End Sub

    Private Sub CmbCB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCB.KeyPress
        If e.KeyChar = Chr(13) Then
            TxtCBJlh.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The charge is the percentage in the third field times the amount over 100, rounded to 2
    ''' places. Example: 2 with 1.500.000 gives 2 × 1500000 / 100 = 30000.
    ''' </summary>
    Private Sub TxtCBJlh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCBJlh.TextChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub
        xSplit = CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub

    Private Sub CmbCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCB.SelectedIndexChanged
        If CmbCB.Text.Trim.Length = 0 Then Exit Sub

        ' The amount defaults to TxtTDP minus TxtTotal with dots stripped. Writing it fires
        ' TxtCBJlh_TextChanged, and the next lines then recompute the same charge.
        TxtCBJlh.Text = ChangeDotToNothing(TxtTDP.Text) - ChangeDotToNothing(TxtTotal.Text)
        TxtCharge.Text = "0"
        xSplit = CmbCB.Text.Split("|")
        TxtCharge.Text = Math.Round(ChangeDotToComma(xSplit(2).Trim) * ChangeDotToNothing(TxtCBJlh.Text) / 100, 2)
    End Sub

    ''' <summary>
    ''' Enter calls ASK only when Grant_Oto allows the item-adding action. Non-digit keys are then
    ''' discarded.
    ''' </summary>
    Private Sub TxtDiskonBarang_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDiskonBarang.KeyPress
        If e.KeyChar = Chr(13) Then
            If Not Grant_Oto("TAMBAH DATA SERVICE JAM BARANG", True) Then Exit Sub
            ASK()
        End If

        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = vbBack) Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' Every edit of the discount recalculates the totals.
    ''' </summary>
    Private Sub TxtDiskonBarang_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDiskonBarang.TextChanged
        HitungAll()
    End Sub

    ''' <summary>
    ''' Enter reuses the double-click handler, so keyboard and mouse selection follow the same path.
    ''' </summary>
    Private Sub LJasaCari_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LJasaCari.KeyDown
        If e.KeyCode = Keys.Enter Then LJasaCari_DoubleClick(LJasaCari, e)
    End Sub

    ''' <summary>
    ''' When column 6 of the focused row is above zero, reprinting needs Grant_Oto approval before
    ''' the confirmation prompt.
    ''' </summary>
    Private Sub CetakSPKToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CetakSPKToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub
        If LService.FocusedItem.SubItems(6).Text > 0 Then
            If Not Grant_Oto("CETAK ULANG SPK SERVICE JAM", True) Then Exit Sub
        End If

        Dim xAsk As String = MessageBox.Show("Anda yakin akan mencetak SPK?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If xAsk = vbNo Then Exit Sub
        Cetak_SPK(LService.FocusedItem.Text)
    End Sub

    ''' <summary>
    ''' The dataset holds only the kirim flag, which chooses the report title ("Y" gives the claim
    ''' title). The record selection formula limits the report to this company and invoice. The
    ''' Cetak_SPK update and list refresh run even when the query returns no row.
    ''' </summary>
    Private Sub Cetak_SPK(ByVal No_Faktur As String)
        Dim CR As New Service_Jam_Nota_Service
        Dim PFM As Print_Form1
        Dim FL_Name As String
        OpenConn()
        SQL = "select top 1 kirim from service_jam where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and "
        SQL = SQL & "no_faktur = '" & Replace(No_Faktur, "'", "''") & "'"
        Using myDs As DataSet = BindingTrans(SQL, False)
            If myDs.Tables("MyTable").Rows.Count <> 0 Then
                FL_Name = ""
                If General_Class.CekNULL(myDs.Tables("MyTable").Rows(0).Item("kirim")) = "Y" Then
                    FL_Name = "Surat Persetujuan Klaim Service"
                Else
                    FL_Name = "Surat Persetujuan Service"
                End If

                PFM = Print_Form1
                CR.SetDataSource(myDs)
                CR.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                ' Unlike the SQL above, KodePerusahaan goes into the Crystal formula without quote
                ' doubling; only the invoice number passes through SqlText.
                CRSF = "{Service_Jam.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Service_Jam.No_faktur} = '" & SqlText(No_Faktur) & "'"
                CR.RecordSelectionFormula = CRSF
                CR.SummaryInfo.ReportTitle = FL_Name
                ' The suffix is appended only once, so repeated prints do not stack it in the
                ' viewer's caption.
                If Not PFM.Text.EndsWith(" | Faktur Service Jam") Then PFM.Text = PFM.Text & " | Faktur Service Jam"
                PFM.CrystalReportViewer1.ReportSource = CR
                PFM.CrystalReportViewer1.DisplayGroupTree = False
                PFM.Refresh()
                PFM.Show()
                PFM = Nothing
            End If
        End Using

        ' ISNULL makes the first print turn a null counter into 1. The printing user is recorded,
        ' and the refresh runs before the connection is closed.
        Execute("Update Service_Jam Set Cetak_SPK = ISNULL(Cetak_SPK,0) + 1,UserID_SPK = '" & Replace(UserID, "'", "''") & "' " & _
                "Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(No_Faktur, "'", "''") & "'", False)
        BtnCari_Click(Nothing, Nothing)
        CloseConn()
    End Sub

    ''' <summary>
    ''' Cancelling follows the same authorisation rule as reprinting: Grant_Oto is needed when
    ''' column 6 is above zero. It then sets Batal to 'Y' and reloads the list.
    ''' </summary>
    Private Sub BatalSPKToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalSPKToolStripMenuItem.Click
        If LService.Items.Count = 0 Then Exit Sub
        If LService.FocusedItem.SubItems(6).Text > 0 Then
            If Not Grant_Oto("BATAL SPK SERVICE JAM", True) Then Exit Sub
        End If

        Dim xAsk As String = MessageBox.Show("Anda yakin akan batal SPK?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If xAsk = vbNo Then Exit Sub
        OpenConn()
        Execute("Update Service_Jam Set Batal = 'Y' Where kode_perusahaan = '" & Replace(KodePerusahaan, "'", "''") & "' and no_faktur = '" & Replace(LService.FocusedItem.Text, "'", "''") & "'", False)
        BtnCari_Click(Nothing, Nothing)
        CloseConn()
    End Sub

    ''' <summary>
    ''' Kosong(True) clears the form first. Input mode disables LService and generates a fresh
    ''' invoice number, and leaving it blanks the number.
    ''' </summary>
    Private Sub ChkInput_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkInput.CheckedChanged
        Kosong(True)
        If ChkInput.Checked Then
            LService.Enabled = False
            ' The number is "SV", xInitial, the yyMMdd date, then Get_Last_Number's result. The
            ' lookup compares Left(no_faktur,10) with that prefix, so it only matches when the
            ' prefix is ten characters long.
            TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & General_Class.Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
            ChkCustBaru.Focus()
        Else
            LService.Enabled = True
            TxtNoFaktur.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' A new customer gets typed-in details, so the code field locks and the detail fields open. An
    ''' existing customer works the other way round.
    ''' </summary>
    Private Sub ChkCustBaru_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkCustBaru.CheckedChanged
        If ChkCustBaru.Checked = True Then
            TxtKdCust.ReadOnly = True
            TxtAcc.ReadOnly = False
            TxtAlamat.ReadOnly = False
            TxtKota.ReadOnly = False
            TglLahir.Enabled = True
            TxtHP.ReadOnly = False
        Else
            TxtKdCust.ReadOnly = False
            TxtAcc.ReadOnly = True
            TxtAlamat.ReadOnly = True
            TxtKota.ReadOnly = True
            TglLahir.Enabled = False
            TxtHP.ReadOnly = True
        End If
    End Sub

    Private Sub ChkCustBaru_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkCustBaru.KeyPress
        If e.KeyChar = Chr(13) Then CmbKCust.Focus()
    End Sub

    ''' <summary>
    ''' Enter skips the customer code when it is read-only, that is, for a new customer.
    ''' </summary>
    Private Sub CmbKCust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbKCust.KeyPress
        If e.KeyChar = Chr(13) Then
            If Not TxtKdCust.ReadOnly Then
                TxtKdCust.Focus()
            Else
                TxtNamaCust.Focus()
            End If
        End If
    End Sub

    Private Sub TxtAlamat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAlamat.KeyPress
        If e.KeyChar = Chr(13) Then TxtKota.Focus()
    End Sub

    Private Sub TxtKota_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKota.KeyPress
        If e.KeyChar = Chr(13) Then TglLahir.Focus()
    End Sub

    Private Sub TglLahir_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglLahir.KeyPress
        If e.KeyChar = Chr(13) Then ChkTglLahir.Focus()
    End Sub

    Private Sub ChkTglLahir_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkTglLahir.KeyPress
        If e.KeyChar = Chr(13) Then TxtHP.Focus()
    End Sub

    ''' <summary>
    ''' Enter ends the customer section by switching to TabPage1. Only digits and backspace are kept
    ''' in the phone number.
    ''' </summary>
    Private Sub TxtHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHP.KeyPress
        If e.KeyChar = Chr(13) Then
            TabControl1.SelectedTab = TabPage1
            CmbJenis.Focus()
        End If

        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = vbBack) Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' Index 0 unlocks the free-text brand field. Any other choice locks it and clears it.
    ''' </summary>
    Private Sub CmbMerk_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbMerk.SelectedIndexChanged
        If CmbMerk.SelectedIndex = 0 Then
            TxtMerkLain.ReadOnly = False
        Else
            TxtMerkLain.ReadOnly = True
            TxtMerkLain.Text = ""
        End If
    End Sub

    Private Sub TxtMerkLain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMerkLain.KeyPress
        If e.KeyChar = Chr(13) Then TxtKdBarang.Focus()
    End Sub

    Private Sub CmbJenisTali_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenisTali.KeyPress
        If e.KeyChar = Chr(13) Then TxtWarnaTali.Focus()
    End Sub

    ''' <summary>
    ''' The number is rebuilt on every date change, whether or not ChkInput is checked, so it always
    ''' follows the chosen date.
    ''' </summary>
    Private Sub TglFaktur_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TglFaktur.ValueChanged
        TxtNoFaktur.Text = "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd") & General_Class.Get_Last_Number("service_jam", "no_faktur", 2, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,10)", "SV" & xInitial & Format(TglFaktur.Value, "yyMMdd"))
    End Sub

End Class
