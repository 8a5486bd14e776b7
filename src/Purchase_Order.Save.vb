Imports System.Data.SqlClient

Partial Public Class Purchase_Order
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the header and item list, asks for confirmation and checks the supplier's credit
    ''' limit. It then inserts a new order or rewrites an existing one inside one transaction,
    ''' prints it and resets the form.
    ''' </summary>
    Private Sub BtnSimpan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSimpan.Click

        Dim Opsi, Terbilang, SC As String

        ' The order number, a supplier and at least one listed line are required, and each failed
        ' check returns focus to the box to fix.
        If Me.TxtNoFaktur.Text.Trim.Length = 0 Then
            MessageBox.Show("No faktur harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.TxtNoFaktur.Focus()
            Exit Sub
        End If

        If Me.TxtKdSupplier.Text.Trim.Length = 0 Then
            MessageBox.Show("Supplier harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.TxtKdSupplier.Focus()
            Exit Sub
        End If

        If Me.LvItems.Items.Count = 0 Then
            MessageBox.Show("Item yang dibeli belum diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.TxtKdBarang.Focus()
            Exit Sub
        End If

        ' Only a No answer stops the save here.
        SC = MessageBox.Show("Anda yakin akan simpan . . ? ?", Judul, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If SC = vbNo Then Exit Sub

        Opsi = ""
        Terbilang = ""

        If Me.ChkPPn.Checked = True Then Opsi = "Y" Else Opsi = "T"
        ' The grand total, rounded to whole units, is turned into words for the terbilang column
        ' of the header.
        Terbilang = General_Class.SayRupiah(Math.Round(ChangeDotToNothing(Me.TxtGrandTotal.Text), 0), True)

        Call OpenConn()
        ' The credit check sums gtotal over the supplier's rows in purchase, not purchase_order,
        ' and joins the supplier for its limit. A supplier with no purchase rows returns no row,
        ' so the check is skipped.
        SQL = "Select sum(a.gtotal) as total,b.limit_kredit "
        SQL += "from purchase as a inner join suppliers as b on a.kode_perusahaan = b.kode_perusahaan and a.kode_supplier = b.kode_supplier "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.kode_supplier = '" & Me.TxtKdSupplier.Text & "' "
        SQL += "group by b.limit_kredit"
        Using Dr As SqlDataReader = Open(SQL, False)
            If Dr.Read Then
                ' Example: earlier purchases of 40,000,000 plus this order's 12,000,000 make
                ' 52,000,000, and with a limit of 50,000,000 the save stops here before any write.
                If Dr.Item("total") + ChangeDotToNothing(Me.TxtGrandTotal.Text) > Dr.Item("limit_kredit") Then
                    MessageBox.Show("Hutang melebihi limit kredit supplier . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Exiting here closes the reader and the connection first, since the later
                    ' CloseConn is not reached.
                    Dr.Close()
                    Call CloseConn()
                    Exit Sub
                End If
            End If
        End Using

        ' The button caption tells a new order from an edit. For a new order the number is
        ' regenerated at save time from the order date, so it can differ from the one shown if
        ' another order took that number meanwhile.
        If Me.BtnSimpan.Text = "&Simpan" Then
            Me.TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "PO" & General_Class.Get_Last_Number("purchase_order", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(TglFaktur.Value, "yyMMdd") & "PO")
            KodeVoucher = GetLastNumber(Format(TglFaktur.Value, "yyyyMM"), "JE01", KodePerusahaan)
        Else
            ' Editing an existing order needs the update permission, and a refusal returns without
            ' writing.
            If Grant_Oto("UPDATE DATA PURCHASE ORDER", True) = False Then Exit Sub
        End If

        ' Closes the connection used for the credit check and numbering before the transactional
        ' connection opens.
        Call CloseConn()

        Try
            ' Totals are recomputed from the listed lines so the PPN and grand total boxes written
            ' below match LvItems.
            Call HitungAll()

            Call OpenConnTrans()
            ' The transaction is begun on the shared connection and attached to the shared
            ' command, and the commit below makes the header and detail writes permanent together.
            cmd.Transaction = cn.BeginTransaction

            If Me.BtnSimpan.Text = "&Simpan" Then

                ' A new header starts with the first approval flag 'T', an empty approver id and a
                ' NULL approval date, and its input and update times are both set to now.
                SQL = "Insert Into Purchase_Order (Kode_perusahaan,no_faktur,Tanggal,kode_supplier,userid,terbilang,PPN,Gtotal,tgl_input,tgl_update,"
                SQL += "otorisasi1,ID_Otorisasi1,Tgl_Otorisasi1)"
                SQL += "values('" & KodePerusahaan & "','" & Me.TxtNoFaktur.Text.ToUpper & "','" & Format(TglFaktur.Value, "yyyy-MM-dd") & "','" & TxtKdSupplier.Text.ToUpper & "','"
                SQL += UserID & "','" & Terbilang & "','" & ChangeDotToNothing(Me.TxtPPn.Text) & "','"
                SQL += ChangeDotToNothing(Me.TxtGrandTotal.Text) & "','" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "','" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "','"
                SQL += "T','',NULL)"
                Call ExecuteTrans(SQL, False, -1, "")

                ' Writes one detail row per listed line. Subitem indexes follow the order ASK adds
                ' them: 7 buy price, 8 sell price, 9 quantity, 10 line total, 11 to 18 alternate
                ' percentage and amount for each tier, and 19 the fixed discount.
                For i As Integer = 0 To Me.LvItems.Items.Count - 1
                    SQL = "Insert into Purchase_Order_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                    SQL += "kode_supplier,kode_barang,jumlah,harga,persen_diskon1,persen_diskon2,persen_diskon3,persen_diskon4,"
                    SQL += "Nilai_Diskon1,Nilai_Diskon2,Nilai_Diskon3,Nilai_Diskon4,diskon_nominal,total,sisa,harga_jual)"
                    SQL += "Values('" & KodePerusahaan & "','" & Me.TxtNoFaktur.Text.ToUpper & "','" & Me.LvItems.Items(i).SubItems(1).Text.ToUpper & "','"
                    SQL += Me.LvItems.Items(i).SubItems(2).Text.ToUpper & "','" & Me.LvItems.Items(i).SubItems(3).Text.ToUpper & "','"
                    SQL += Me.LvItems.Items(i).SubItems(4).Text.ToUpper & "','" & Me.LvItems.Items(i).SubItems(5).Text.ToUpper & "','"
                    SQL += Me.LvItems.Items(i).SubItems(6).Text.ToUpper & "','" & Me.LvItems.Items(i).Text.ToUpper & "'," & ChangeDotToNothing(Me.LvItems.Items(i).SubItems(9).Text) & ","
                    SQL += ChangeDotToNothing(Me.LvItems.Items(i).SubItems(7).Text) & ","
                    ' Percentages pass through ChangeCommaToDot, while discount amounts, the fixed
                    ' discount, totals and prices pass through ChangeDotToNothing.
                    SQL += ChangeCommaToDot(Me.LvItems.Items(i).SubItems(11).Text) & "," & ChangeCommaToDot(Me.LvItems.Items(i).SubItems(13).Text) & ","
                    SQL += ChangeCommaToDot(Me.LvItems.Items(i).SubItems(15).Text) & "," & ChangeCommaToDot(Me.LvItems.Items(i).SubItems(17).Text) & ","
                    SQL += ChangeDotToNothing(Me.LvItems.Items(i).SubItems(12).Text) & "," & ChangeDotToNothing(Me.LvItems.Items(i).SubItems(14).Text) & ","
                    SQL += ChangeDotToNothing(Me.LvItems.Items(i).SubItems(16).Text) & "," & ChangeDotToNothing(Me.LvItems.Items(i).SubItems(18).Text) & ","
                    SQL += ChangeDotToNothing(Me.LvItems.Items(i).SubItems(19).Text) & "," & ChangeDotToNothing(Me.LvItems.Items(i).SubItems(10).Text) & ","
                    ' The quantity is written twice, as jumlah and as sisa, so a fresh line starts
                    ' with its whole quantity remaining: a quantity of 12 stores 12 in both.
                    SQL += ChangeDotToNothing(Me.LvItems.Items(i).SubItems(9).Text) & "," & ChangeDotToNothing(Me.LvItems.Items(i).SubItems(8).Text) & ")"
                    Call ExecuteTrans(SQL, False, -1, "")
                Next
            Else
                ' An order already referenced by a purchase through no_faktur_po cannot be edited,
                ' and the save stops before any update.
                SQL = "select no_faktur_po from purchase where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur_po = '" & Me.TxtNoFaktur.Text & "'"
                Using Dr As SqlDataReader = OpenTrans(SQL, False)
                    If Dr.Read Then
                        MessageBox.Show("Nomor faktur PO sudah jadi pembelian," & vbCr & "update tidak dapat dilakukan!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Dr.Close()
                        Call CloseConn()
                        Exit Sub
                    End If
                End Using

                SQL = "Update Purchase_Order SET tanggal = '" & Format(TglFaktur.Value, "yyyy-MM-dd") & "',"
                SQL += "kode_supplier = '" & TxtKdSupplier.Text.ToUpper & "',userid = '" & UserID & "',"
                SQL += "Terbilang = '" & Terbilang & "',ppn = '" & ChangeDotToNothing(Me.TxtPPn.Text) & "',"
                SQL += "gtotal = '" & ChangeDotToNothing(Me.TxtGrandTotal.Text) & "',tgl_update = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' "
                SQL += "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & TxtNoFaktur.Text & "'"
                Call ExecuteTrans(SQL, False, -1, "")

                ' All detail rows are deleted and rewritten from the list, so lines removed from
                ' LvItems disappear and the details match the header.
                Call ExecuteTrans("delete from Purchase_Order_Details where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & Me.TxtNoFaktur.Text.ToUpper & "'", False, -1, "")

                ' Uses the same column mapping as the insert branch.
                For i As Integer = 0 To Me.LvItems.Items.Count - 1
                    SQL = "Insert into Purchase_Order_Details (kode_perusahaan,no_faktur,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_modal,"
                    SQL += "kode_supplier,kode_barang,jumlah,harga,persen_diskon1,persen_diskon2,persen_diskon3,persen_diskon4,"
                    SQL += "Nilai_Diskon1,Nilai_Diskon2,Nilai_Diskon3,Nilai_Diskon4,diskon_nominal,total,sisa,harga_jual)"
                    SQL += "Values('" & KodePerusahaan & "','" & Me.TxtNoFaktur.Text.ToUpper & "','" & Me.LvItems.Items(i).SubItems(1).Text.ToUpper & "','"
                    SQL += Me.LvItems.Items(i).SubItems(2).Text.ToUpper & "','" & Me.LvItems.Items(i).SubItems(3).Text.ToUpper & "','"
                    SQL += Me.LvItems.Items(i).SubItems(4).Text.ToUpper & "','" & Me.LvItems.Items(i).SubItems(5).Text.ToUpper & "','"
                    SQL += Me.LvItems.Items(i).SubItems(6).Text.ToUpper & "','" & Me.LvItems.Items(i).Text.ToUpper & "'," & ChangeDotToNothing(Me.LvItems.Items(i).SubItems(9).Text) & ","
                    SQL += ChangeDotToNothing(Me.LvItems.Items(i).SubItems(7).Text) & ","
                    SQL += ChangeCommaToDot(Me.LvItems.Items(i).SubItems(11).Text) & "," & ChangeCommaToDot(Me.LvItems.Items(i).SubItems(13).Text) & ","
                    SQL += ChangeCommaToDot(Me.LvItems.Items(i).SubItems(15).Text) & "," & ChangeCommaToDot(Me.LvItems.Items(i).SubItems(17).Text) & ","
                    SQL += ChangeDotToNothing(Me.LvItems.Items(i).SubItems(12).Text) & "," & ChangeDotToNothing(Me.LvItems.Items(i).SubItems(14).Text) & ","
                    SQL += ChangeDotToNothing(Me.LvItems.Items(i).SubItems(16).Text) & "," & ChangeDotToNothing(Me.LvItems.Items(i).SubItems(18).Text) & ","
                    SQL += ChangeDotToNothing(Me.LvItems.Items(i).SubItems(19).Text) & "," & ChangeDotToNothing(Me.LvItems.Items(i).SubItems(10).Text) & ","
                    SQL += ChangeDotToNothing(Me.LvItems.Items(i).SubItems(9).Text) & "," & ChangeDotToNothing(Me.LvItems.Items(i).SubItems(8).Text) & ")"
                    Call ExecuteTrans(SQL, False, -1, "")
                Next
            End If

            ' Printing runs after the commit but before CloseTrans, because Cetak_Faktur reads the
            ' saved header through BindingTrans.
            cmd.Transaction.Commit()
            Call Cetak_Faktur()
            Call CloseTrans()
        Catch ex As Exception
            ' Any failure closes the transactional connection, logs the sender and message, and
            ' shows the message without rethrowing.
            Call CloseTrans()
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message)
            MessageBox.Show(ex.Message)
        End Try
        ' The form is reset after both a successful save and a caught error, discarding the
        ' entered lines. The early exit for an order already turned into a purchase skips this.
        Call Kosong()
        Me.TxtKdSupplier.Focus()
        ' Focus moves to the preview window opened by Cetak_Faktur.
        Print_Form.Focus()
    End Sub

    ''' <summary>
    ''' Shows the saved order in the preview window when its header row can be read back.
    ''' </summary>
    Private Sub Cetak_Faktur()
        SQL = "select top 1 no_faktur from Purchase_Order where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL += "no_faktur = '" & Me.TxtNoFaktur.Text & "'"
        Using Ds As DataSet = BindingTrans(SQL, False)
            ' If no row is found for this number, no preview opens.
            If Ds.Tables("MyTable").Rows.Count <> 0 Then
                Dim CR As New Purchase_Order_Faktur
                With Print_Form
                    CR.SetDataSource(Ds)
                    CR.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    ' The selection formula limits the report to this company and order number.
                    CRSF = "{Purchase_Order.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Purchase_Order.No_faktur} = '" & TxtNoFaktur.Text & "'"
                    CR.RecordSelectionFormula = CRSF
                    CR.SummaryInfo.ReportTitle = ""
                    ' The caption suffix is added only once, however many orders are shown in the
                    ' same preview window.
                    If Not .Text.EndsWith(" | Faktur Purchase Order") Then .Text = .Text & " | Faktur Purchase Order"
                    .CrystalReportViewer1.ReportSource = CR
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Enter on the VAT box moves to the save button.
    ''' </summary>
    Private Sub ChkPPn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ChkPPn.KeyPress
        If e.KeyChar = Chr(13) Then Me.BtnSimpan.Focus()
    End Sub

    ''' <summary>
    ''' Enter on the order number moves to item entry.
    ''' </summary>
    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        If e.KeyChar = Chr(13) Then Me.TxtKdBarang.Focus()
    End Sub

End Class
