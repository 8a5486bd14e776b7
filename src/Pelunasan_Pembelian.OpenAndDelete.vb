' Handles the open, print and delete side of a purchase-payment form, one voucher per number
' within the current company. Leaving the number box either generates a fresh number or loads a
' saved voucher into the invoice and payment lists. Delete undoes the voucher inside one
' transaction: it reopens the settled invoices or returns, removes the voucher rows and its
' journal, and unlinks the payment plan. Print builds a Crystal report of the payment plan for a
' plan code and shows it in the shared Print_Form. Most steps share the module-level SQL string,
' the connection helpers and the current-company value KodePerusahaan.
Imports System.Data.SqlClient
Partial Public Class Pelunasan_Pembelian
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the payment-plan report for KodePP, or does nothing when the plan has no row for the
    ''' current company. The selection formula limits the report to the same company and plan code
    ''' used in the existence check.
    ''' </summary>
    Private Sub Cetak(ByVal KodePP As String)
        SQL = "select top 1 kode_perusahaan from pelunasan_pembelian_rencana where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "kode_pp = '" & KodePP.Replace("'", "''") & "'"
        Using objDs As DataSet = BindingTrans(SQL)
            ' An empty result ends the method before any report or viewer is touched, so the print
            ' form keeps showing whatever it showed before.
            If objDs.Tables("MyTable").Rows.Count = 0 Then Exit Sub
            Dim Report As New Rencana_Pelunasan_Pembelian_Rpt
            With Print_Form
                Report.SetDataSource(objDs)
                Report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                CRSF = "{pelunasan_pembelian_rencana.Kode_Perusahaan} = '" & KodePerusahaan & "' and " & _
                "{pelunasan_pembelian_rencana.Kode_PP} = '" & KodePP.Replace("'", "''") & "'"
                Report.RecordSelectionFormula = CRSF
                Report.SummaryInfo.ReportTitle = ""

                ' Fills the report's "Terbilang" parameter from the total-debt box, after its text
                ' goes through ChangeDotToNothing and General_Class.SayRupiah, so the printed
                ' amount-in-words follows what is on screen rather than the database.
                Dim crParameterFieldDefinitions As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions = Report.DataDefinition.ParameterFields
                Dim crParameterFieldDefinition As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition = crParameterFieldDefinitions("Terbilang")
                Dim crParameterValues As CrystalDecisions.[Shared].ParameterValues = crParameterFieldDefinition.CurrentValues
                Dim Terbilang As New CrystalDecisions.[Shared].ParameterDiscreteValue
                Terbilang.Value = General_Class.SayRupiah(CStr(ChangeDotToNothing(TxtTHutang.Text)), True)
                crParameterValues.Add(Terbilang)
                crParameterFieldDefinition.ApplyCurrentValues(crParameterValues)

                ' The suffix is appended only when absent, so printing repeatedly from the same
                ' Print_Form does not stack the title text.
                If Not .Text.EndsWith(" | Rencana Pelunasan Hutang") Then .Text &= " | Rencana Pelunasan Hutang"
                .CrystalReportViewer1.ReportSource = Report
                .CrystalReportViewer1.DisplayGroupTree = False
                .Refresh()
                .Show()
            End With
        End Using
    End Sub

    ''' <summary>
    ''' An empty box gets a new number; any other text is treated as an existing voucher number and
    ''' loaded.
    ''' </summary>
    Public Sub TxtNoVal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoVal.Leave
        If TxtNoVal.Text.Trim.Length = 0 Then
            ' The prefix is six date digits plus "VB", eight characters in all, which matches the
            ' Left(no_pelunasan,8) filter passed to Get_Last_Number, so the next number is looked
            ' up among vouchers of the same day and company.
            TxtNoVal.Text = Format(TglVal.Value, "yyMMdd") & "VB" & _
            General_Class.Get_Last_Number("pelunasan_pembelian", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(TglVal.Value, "yyMMdd") & "VB")
            Exit Sub
        End If
        OpenConn()
        Dim Dr1 As SqlDataReader
        Dim Dr2 As SqlDataReader
        ' The join repeats the header columns on every detail row, so the header fields are read
        ' once from the first row and each row adds one invoice line.
        SQL = "Select a.no_pelunasan,a.tanggal as tglvalid,a.keterangan,a.kode_pp,c.kode_account_hutang,b.* "
        SQL &= "From Pelunasan_Pembelian as a inner join pelunasan_pembelian_details as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan and a.no_pelunasan = b.no_pelunasan "
        SQL &= "inner join suppliers as c on b.kode_perusahaan = c.kode_perusahaan and "
        SQL &= "b.kode_supplier = c.kode_supplier "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
        Dr1 = Open(SQL)
        Try
            If Dr1.Read Then
                ' Setting the date fires TglVal_ValueChanged, which overwrites TxtNoVal with a
                ' newly generated number; assigning no_pelunasan two lines later restores the
                ' loaded number, and the payment query below depends on that order.
                TglVal.Value = Dr1.Item("tglvalid")
                TxtKeterangan.Text = Dr1.Item("keterangan")
                TxtNoVal.Text = Dr1.Item("no_pelunasan")
                TxtKodePP.Text = Dr1.Item("kode_pp")
                LFaktur.Items.Clear()
                ' The button caption and the enabled delete and print buttons mark the form as
                ' editing a saved voucher.
                BtnSimpan.Text = "&Update"
                BtnHapus.Enabled = True
                BtnCetak.Enabled = True
                Lv = LFaktur.Items.Add(Dr1.Item("no_faktur_beli"))
                Lv.SubItems.Add(Format(Dr1.Item("tgl_faktur_beli"), "yyyy-MM-dd"))
                ' Supplier name, supplier code and payable account are packed into one column
                ' separated by " | "; CekNULL wraps the account because the account column can be
                ' null.
                Lv.SubItems.Add(Dr1.Item("nama") & " | " & Dr1.Item("kode_supplier") & " | " & General_Class.CekNULL(Dr1.Item("kode_account_hutang")))
                Lv.SubItems.Add(Format(Dr1.Item("total"), "N0"))
                Lv.SubItems.Add(Format(Dr1.Item("pdiskon"), "N0"))
                Lv.SubItems.Add(Format(Dr1.Item("ndiskon"), "N0"))
                Lv.SubItems.Add(Format(Dr1.Item("disc_nominal"), "N0"))
                Lv.SubItems.Add(Format(Dr1.Item("sisa"), "N0"))
                Lv.SubItems.Add(Format(Dr1.Item("bayar"), "N0"))
                Lv.SubItems.Add(Dr1.Item("flag_ppn"))
                Do While Dr1.Read
                    Lv = LFaktur.Items.Add(Dr1.Item("no_faktur_beli"))
                    Lv.SubItems.Add(Format(Dr1.Item("tgl_faktur_beli"), "yyyy-MM-dd"))
                    Lv.SubItems.Add(Dr1.Item("nama") & " | " & Dr1.Item("kode_supplier") & " | " & General_Class.CekNULL(Dr1.Item("kode_account_hutang")))
                    Lv.SubItems.Add(Format(Dr1.Item("total"), "N0"))
                    Lv.SubItems.Add(Format(Dr1.Item("pdiskon"), "N0"))
                    Lv.SubItems.Add(Format(Dr1.Item("ndiskon"), "N0"))
                    Lv.SubItems.Add(Format(Dr1.Item("disc_nominal"), "N0"))
                    Lv.SubItems.Add(Format(Dr1.Item("sisa"), "N0"))
                    Lv.SubItems.Add(Format(Dr1.Item("bayar"), "N0"))
                    Lv.SubItems.Add(Dr1.Item("flag_ppn"))
                Loop
            Else
                ' On a missing number the form is cleared and the connection closed here, because
                ' the exit skips the CloseConn at the end; the Finally block still disposes the
                ' reader.
                MessageBox.Show("No pelunasan tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Kosong()
                TxtKeterangan.Focus()
                CloseConn()
                Exit Sub
            End If
        Finally
            If Dr1 Is Nothing = False Then Dr1.Dispose()
        End Try
        ' Payment rows are joined to cara_bayar to pull the account for each payment method, shown
        ' as "method | account" in the first column.
        SQL = "Select b.*,c.kode_account "
        SQL &= "From pelunasan_Pembelian as a inner join pelunasan_pembelian_bayar as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan and a.no_pelunasan = b.no_pelunasan "
        SQL &= "inner join cara_bayar as c on b.kode_perusahaan = c.kode_perusahaan and "
        SQL &= "b.cara_Bayar = c.cara_bayar "
        SQL = SQL & "where b.kode_perusahaan = '" & KodePerusahaan & "' and b.no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
        Dr2 = Open(SQL)
        Try
            LPembayaran.Items.Clear()
            If Dr2.Read Then
                Lv = LPembayaran.Items.Add(Dr2.Item("cara_Bayar") & " | " & Dr2.Item("kode_account"))
                Lv.SubItems.Add(Format(Dr2.Item("tanggal"), "yyyy-MM-dd"))
                Lv.SubItems.Add(Format(Dr2.Item("total"), "N0"))
                Lv.SubItems.Add(Dr2.Item("keterangan"))
                Do While Dr2.Read
                    Lv = LPembayaran.Items.Add(Dr2.Item("cara_Bayar") & " | " & Dr2.Item("kode_account"))
                    Lv.SubItems.Add(Format(Dr2.Item("tanggal"), "yyyy-MM-dd"))
                    Lv.SubItems.Add(Format(Dr2.Item("total"), "N0"))
                    Lv.SubItems.Add(Dr2.Item("keterangan"))
                Loop
            End If
        Finally
            If Dr2 Is Nothing = False Then Dr2.Dispose()
        End Try
        CloseConn()
        ' Totals are recalculated only after both lists are filled.
        Call HitungAll()
    End Sub

    ''' <summary>
    ''' Any date change regenerates the voucher number with the same eight-character prefix rule
    ''' used when the number box is left empty.
    ''' </summary>
    Private Sub TglVal_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TglVal.ValueChanged
        TxtNoVal.Text = Format(TglVal.Value, "yyMMdd") & "VB" & _
        General_Class.Get_Last_Number("pelunasan_pembelian", "no_pelunasan", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_pelunasan,8)", Format(TglVal.Value, "yyMMdd") & "VB")
    End Sub

    Private Sub BtnHapus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHapus.Click
        Dim Reply As String
        Reply = MessageBox.Show("Anda yakin akan hapus data pelunasan ini . . ! !", _
        Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Reply = vbNo Then
            Exit Sub
        End If
        OpenConn()
        Dim Dr As SqlDataReader
        ' The server date is read with its own connection, which is closed before the transaction
        ' connection is opened.
        Dim TglServer As Date = Now.Date
        Dr = Open("select getdate() as tglserver")
        Try
            If Dr.Read Then
                TglServer = Dr.Item("tglserver")
            End If
        Finally
            If Dr Is Nothing = False Then Dr.Dispose()
        End Try
        CloseConn()
        Try
            OpenConnTrans()

            ' Every statement from here to the commit runs through the Trans helpers on Cmd's
            ' transaction; on any exception the catch calls CloseTrans and the commit is not
            ' reached.
            Cmd.Transaction = Cn.BeginTransaction
            SQL = "Select * From pelunasan_Pembelian_Details "
            SQL = SQL & "Where Kode_perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            ' Details are read before they are deleted because their invoice numbers are needed to
            ' reopen the documents the voucher had settled.
            Using objDs As DataSet = BindingTrans(SQL)
                Dim MyTable As DataTable = objDs.Tables("MyTable")
                If MyTable.Rows.Count <> 0 Then
                    For Baris As Integer = 0 To MyTable.Rows.Count - 1
                        ' Characters 7 and 8 of the document number decide its kind: "PI" there
                        ' resets a purchase's lunas flag to 'T', any other pair resets a purchase
                        ' return's flag_pakai to 'T'.
                        If Mid(MyTable.Rows(Baris).Item("no_faktur_beli"), 7, 2) = "PI" Then
                            SQL = "Update Purchase set lunas = 'T' where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "no_faktur = '" & MyTable.Rows(Baris).Item("no_faktur_beli") & "'"
                            ExecuteTrans(SQL)
                        Else
                            SQL = "Update Retur_Pembelian set flag_pakai = 'T' where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "no_retur_beli = '" & MyTable.Rows(Baris).Item("no_faktur_beli") & "'"
                            ExecuteTrans(SQL)
                        End If
                    Next
                End If
            End Using
            ' Details and payments are deleted before the header row they reference.
            SQL = "Delete From pelunasan_Pembelian_Details "
            SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL)
            SQL = "Delete From pelunasan_Pembelian_Bayar "
            SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL)
            SQL = "Delete From pelunasan_Pembelian "
            SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and no_pelunasan = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            ExecuteTrans(SQL)

            ' The journal is found through ref_no equal to the voucher number; only the first
            ' matching row sets KodeVoucher.
            SQL = "Select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and ref_no = '" & TxtNoVal.Text.Replace("'", "''") & "'"
            Dim Dr2 As SqlDataReader
            Dr2 = OpenTrans(SQL)
            Try
                If Dr2.Read Then
                    KodeVoucher = Dr2.Item("kode_voucher")
                End If
            Finally
                If Dr2 Is Nothing = False Then Dr2.Dispose()
            End Try
            ' Journal lines are deleted before the journal header, both by voucher code.
            SQL = "Delete From Detail_Jurnal "
            SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'"
            ExecuteTrans(SQL)
            SQL = "Delete From Jurnal "
            SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'"
            ExecuteTrans(SQL)

            ' Plan rows that pointed at the deleted journal voucher get an empty voucher code, so
            ' they no longer point at it.
            SQL = "Update pelunasan_pembelian_rencana "
            SQL &= "Set kode_voucher = '' "
            SQL = SQL & "Where kode_perusahaan = '" & KodePerusahaan & "' and kode_voucher = '" & KodeVoucher & "'"
            ExecuteTrans(SQL)

            Cmd.Transaction.Commit()
        Catch ex As Exception
            CloseTrans()
            WriteLog("[!!!] " + sender.ToString() + " " + ex.Message)
            MessageBox.Show(ex.Message)
        End Try
        ' The form is cleared whether the delete committed or failed.
        Kosong()
        TxtKeterangan.Focus()
    End Sub

    ''' <summary>
    ''' Moves the double-clicked payment back into the entry controls and removes it from the list,
    ''' so it can be edited and added again; totals are recalculated without it.
    ''' </summary>
    Private Sub LPembayaran_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LPembayaran.DoubleClick
        If LPembayaran.Items.Count = 0 Then Exit Sub
        CmbCB.Text = LPembayaran.FocusedItem.Text
        TglBayar.Value = LPembayaran.FocusedItem.SubItems.Item(1).Text
        ' The amount was shown with N0 grouping, so it goes through ChangeDotToNothing before
        ' returning to the entry box.
        TxtJumlah.Text = ChangeDotToNothing(LPembayaran.FocusedItem.SubItems(2).Text.ToUpper)
        TxtKet.Text = LPembayaran.FocusedItem.SubItems.Item(3).Text
        LPembayaran.FocusedItem.Remove()
        Call HitungAll()
        CmbCB.Focus()
    End Sub

    Private Sub TxtKeterangan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKeterangan.KeyPress
        ' Enter moves focus along the entry chain: description, then plan code, then invoice
        ' number.
        If e.KeyChar = ChrW(Keys.Return) Then
            TxtKodePP.Focus()
        End If
    End Sub

    Private Sub TxtKodePP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKodePP.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            TxtNoFaktur.Focus()
        End If
    End Sub
End Class
