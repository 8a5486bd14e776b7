' Rebuilds the accounting journal of paid sales invoices inside one database transaction, and
' loads the account codes that journal uses. The form's Load handler runs first and fills the
' shared account-code variables from the company's interfacing row. The button handler then reads
' paid invoices and reuses or creates each invoice's journal header. It writes payment debits, a
' sales credit, a cost-of-goods debit and an inventory credit. Statements are built as text, with
' values passed through SqlText, and the run commits once at the end; an unbalanced journal rolls
' back everything written so far.
Imports System.Data.SqlClient

Public Class Update_Data

    Private Sub BtnJual_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnJual.Click
        ' Disabling the button stops a second click during Application.DoEvents from starting a
        ' nested run; the Finally block re-enables it on every exit path, including the early Exit
        ' Sub.
        BtnJual.Enabled = False
        Try
            Dim xVoucher As String = ""
            Dim iCek As Integer
            Dim i As Integer

            OpenConnTrans()
            ' The transaction is attached to the shared Cmd, so work sent through Cmd joins it
            ' until the single Commit after the loop.
            Cmd.Transaction = Cn.BeginTransaction

            ' Only settled invoices (flag_lunas 'Y') of the current company are selected, further
            ' narrowed to one fixed invoice number and processed in date order.
            SQL = "Select * from penjualan where kode_perusahaan = '" & KodePerusahaan & "' and flag_lunas = 'Y' "
            SQL += "and no_faktur = '202309DP0013' "
            SQL += "order by tanggal"

            Using YY As DataSet = BindingTrans(SQL)
                With YY.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    Bar1.Minimum = 0
                    ' Maximum equals the row count and Value rises by one per invoice, so the bar
                    ' reaches full on the last row without overflowing.
                    Bar1.Maximum = .Rows.Count
                    Bar1.Value = 0

                    For iCek = 0 To .Rows.Count - 1 Step 1
                        Bar1.Value += 1
                        ' DoEvents lets the form repaint the progress bar while this long loop
                        ' runs on the UI thread.
                        Application.DoEvents()

                            SQL = "select kode_voucher from jurnal where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL += "ref_no = '" & SqlText(.Rows(iCek)("no_faktur")) & "'"
                            Using rsCek As DataSet = BindingTrans(SQL)
                                If rsCek.Tables("MyTable").Rows.Count <> 0 Then
                                    ' When a header already exists, only the first matching
                                    ' voucher is used; its detail lines are deleted so they can be
                                    ' rebuilt, while the header row itself is kept.
                                    SQL = "Delete From Detail_Jurnal where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL += "kode_voucher = '" & SqlText(rsCek.Tables("MyTable").Rows(0)("kode_Voucher")) & "'"
                                    ExecuteTrans(SQL)

                                    xVoucher = rsCek.Tables("MyTable").Rows(0)("kode_Voucher")
                                Else
                                    MessageBox.Show("Kode Voucher tidak ditemukan " & .Rows(iCek)("no_faktur") & " !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ' A new voucher number is requested for the invoice's
                                    ' year-and-month period, formatted as yyyyMM, under the JE01
                                    ' series; the header is then inserted with the invoice number
                                    ' as Ref_No.
                                    xVoucher = GetLastNumber2(Format(.Rows(iCek)("tanggal"), "yyyyMM"), "JE01", KodePerusahaan)

                                    xProyek = "DEMPO"
                                    SQL = "Insert Into Jurnal (kode_perusahaan,kode_voucher,tanggal,keterangan,userid,Ref_No,kode_proyek)"
                                    SQL += "Values('" & KodePerusahaan & "','" & SqlText(xVoucher) & "','" & Format(.Rows(iCek)("tanggal"), "yyyy-MM-dd HH:mm:ss") & "','"
                                    SQL += "PENJUALAN : " & SqlText(.Rows(iCek)("no_faktur")) & "','" & SqlText(UserID) & "','" & SqlText(.Rows(iCek)("no_faktur")) & "','" & SqlText(xProyek) & "')"
                                    ExecuteTrans(SQL)
                                End If
                            End Using

                            SQL = "Select no_pelunasan from pelunasan_penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL += "no_faktur_jual = '" & SqlText(.Rows(iCek)("no_faktur")) & "'"
                            Using rsCek As DataSet = BindingTrans(SQL)
                                ' Payment debits and the sales credit are written only when the
                                ' invoice has a settlement record, and only its first settlement
                                ' is read.
                                If rsCek.Tables("MyTable").Rows.Count <> 0 Then
                                    SQL = "select a.cara_bayar,a.total,b.kode_account "
                                    SQL += "from pelunasan_penjualan_bayar as a inner join cara_bayar as b "
                                    SQL += "on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
                                    SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL += "a.no_pelunasan = '" & SqlText(rsCek.Tables("MyTable").Rows(0)("no_pelunasan")) & "'"
                                    Using rsdetil2 As DataSet = BindingTrans(SQL)
                                        If rsdetil2.Tables("MyTable").Rows.Count <> 0 Then
                                            ' One debit line is written per payment method, using
                                            ' that method's mapped account. For example, cash 600
                                            ' and transfer 400 give two debits totalling 1000.
                                            For i = 0 To rsdetil2.Tables("MyTable").Rows.Count - 1 Step 1
                                                SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                                SQL += "Values ('" & KodePerusahaan & "','" & SqlText(xVoucher) & "','" & SqlText(rsdetil2.Tables("MyTable").Rows(i)("kode_account")) & "','"
                                                SQL += SqlText(rsdetil2.Tables("MyTable").Rows(i)("cara_bayar")) & " : " & SqlText(.Rows(iCek)("no_faktur"))
                                                SQL += "','" & ChangeCommaToDot(rsdetil2.Tables("MyTable").Rows(i)("total")) & "',0,1)"
                                                ExecuteTrans(SQL)
                                            Next
                                        End If
                                    End Using

                                    'kredit penjualan
                                    SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                                    ' The credit uses the invoice's gtotal on the sales account.
                                    ' With gtotal 1000 it matches the two debits above.
                                    SQL += "Values ('" & KodePerusahaan & "','" & SqlText(xVoucher) & "','" & SqlText(KPenjualan) & "','"
                                    SQL += "PENJUALAN : " & SqlText(.Rows(iCek)("no_faktur"))
                                    SQL += "',0,'" & ChangeCommaToDot(.Rows(iCek)("gtotal")) & "',1)"
                                    ExecuteTrans(SQL)
                                End If
                            End Using

                            'HPP
                            Dim hpp As Double = 0
                            ' ISNULL keeps the sum at 0 when the invoice has no detail rows, and
                            ' an aggregate always yields one row. For example, 2 units bought at
                            ' 350 and 1 at 100 give 800.
                            SQL = "Select ISNULL(SUM(harga_beli * jumlah),0) as HPP from penjualan_details where kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL += "no_faktur = '" & SqlText(.Rows(iCek)("no_faktur")) & "'"
                            Using rsdetil2 As DataSet = BindingTrans(SQL)
                                If rsdetil2.Tables("MyTable").Rows.Count <> 0 Then
                                    hpp = hpp + rsdetil2.Tables("MyTable").Rows(0)("hpp")
                                End If
                            End Using

                            ' The cost-of-goods debit and the inventory credit below always carry
                            ' the same hpp amount, so this pair adds equal totals to both sides,
                            ' even when hpp is 0.
                            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                            SQL += "Values ('" & KodePerusahaan & "','" & SqlText(xVoucher) & "','" & SqlText(KHPP) & "','"
                            SQL += "HPP : " & SqlText(.Rows(iCek)("no_faktur"))
                            SQL += "','" & ChangeCommaToDot(hpp) & "',0,1)"
                            ExecuteTrans(SQL)

                            SQL = "Insert Into Detail_Jurnal (Kode_Perusahaan,kode_voucher,kode_account,keterangan,debit,kredit,pagenumber)"
                            SQL += "Values ('" & KodePerusahaan & "','" & SqlText(xVoucher) & "','" & SqlText(KPersediaan) & "','"
                            SQL += "PERSEDIAAN : " & SqlText(.Rows(iCek)("no_faktur"))
                            SQL += "',0,'" & ChangeCommaToDot(hpp) & "',1)"
                            ExecuteTrans(SQL)

                            ' The check runs after all of the invoice's lines are written. Because
                            ' Commit happens only after the loop, a failure here also discards
                            ' every invoice handled earlier in this run.
                            If TidakBalance(.Rows(iCek)("no_faktur")) Then
                                Cmd.Transaction.Rollback()
                                ' A second hosting transaction is rolled back too when CmdHosting
                                ' has been set.
                                If Not CmdHosting Is Nothing Then
                                    CmdHosting.Transaction.Rollback()
                                End If

                                MessageBox.Show("TRANSAKSI DIBATALKAN karena Jurnal untuk" & vbCr & "faktur " & .Rows(iCek)("no_faktur") & " TIDAK BALANCE." & vbCr & vbCr & "MOHON FOTO TAMPILAN FORM INI DAN KIRIM KE PROGRAMMER." & vbCr & "SEGERA HUBUNGI PROGRAMMER . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                                WriteLog("[!!!] " & sender.ToString() & " Nomor Faktur : " & .Rows(iCek)("no_faktur") & " TIDAK BALANCE")
                                CloseTrans()
                                Exit Sub
                            End If

                    Next
                End If
            End With
            End Using

            ' Reached only when every invoice passed the balance check, or when no rows matched.
            Cmd.Transaction.Commit()
            CloseTrans()
            MessageBox.Show("Proses selesai!!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Bar1.Value = 0

        Catch ex As Exception
            ' Any exception closes the transaction without committing. The log keeps the last SQL
            ' text, which identifies the statement that failed.
            CloseTrans()
            WriteLog("[!!!] " & sender.ToString() & " " & ex.Message & " | " & SQL)
            MessageBox.Show(ex.Message)
        Finally
            BtnJual.Enabled = True
        End Try
    End Sub

    Private Shared Function SqlText(ByVal value As Object) As String
        ' Doubling each apostrophe keeps a value inside its quoted SQL literal; for example, ab'c
        ' becomes ab''c. Nothing and DBNull convert to an empty string.
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub Update_Data_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenConn()

        ' Account codes come from the company's interfacing row. BtnJual_Click later uses
        ' KPenjualan, KHPP and KPersediaan from here, so it depends on this handler having run.
        Using rs As SqlDataReader = Open("Select * from interfacing where kode_perusahaan = '" & KodePerusahaan & "'")
            If rs.Read Then
                KPersediaan = General_Class.CekNULL(rs("Persediaan"))
                KPPNMasukan = General_Class.CekNULL(rs("ppn_masukan"))
                KReturPembelian = General_Class.CekNULL(rs("retur_pembelian"))
                KDiskonPembelian = General_Class.CekNULL(rs("diskon_pembelian"))
                KChargeEDC = General_Class.CekNULL(rs("charge_edc"))
                KPendapatanLain = General_Class.CekNULL(rs("pendapatan_lain"))
                KPenjualan = General_Class.CekNULL(rs("penjualan"))
                KPenjualanDO = General_Class.CekNULL(rs("penjualan_do"))
                KReturPenjualan = General_Class.CekNULL(rs("retur_penjualan"))
                KDiskonPenjualan = General_Class.CekNULL(rs("diskon_penjualan"))
                KCustomerUmum = General_Class.CekNULL(rs("customer_umum"))
                KHPP = General_Class.CekNULL(rs("hpp"))
            Else
                ' Without an interfacing row, every code is cleared rather than left from an
                ' earlier load. The journal lines then get empty account codes.
                KPersediaan = ""
                KPPNMasukan = ""
                KReturPembelian = ""
                KDiskonPembelian = ""
                KChargeEDC = ""
                KPendapatanLain = ""
                KPenjualan = ""
                KPenjualanDO = ""
                KReturPenjualan = ""
                KDiskonPenjualan = ""
                KCustomerUmum = ""
                KHPP = ""
            End If
        End Using
        ' This handler opens and closes its own connection, separate from the transactional one
        ' the button opens.
        CloseConn()
    End Sub
End Class
