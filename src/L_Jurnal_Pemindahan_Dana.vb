Imports System.Data.SqlClient
Public Class L_Jurnal_Pemindahan_Dana
    ''' <summary>
    ''' Runs every time the form becomes active, so the cursor always returns to the start date,
    ''' which is the first field of the Enter-key chain.
    ''' </summary>
    Private Sub L_Jurnal_Pemindahan_Dana_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Tgl1.Focus()
    End Sub

    ''' <summary>
    ''' Resets the filters and fills the pick lists from the database. OpenConn and CloseConn wrap
    ''' both readers, so both lists load on the same open connection.
    ''' </summary>
    Private Sub L_Jurnal_Pemindahan_Dana_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Both dates default to today, giving a one-day range until the user changes them.
        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date

        CmbTgl.Items.Clear()
        CmbTgl.Items.Add("Tanggal Bayar")
        CmbTgl.Items.Add("Tanggal Pindah Buku")
        ' Index 1 (Tanggal Pindah Buku) is the default. BtnCetak filters on b.Tanggal only for
        ' index 0 and on b.Tgl_Pindah for anything else.
        CmbTgl.SelectedIndex = 1

        Call OpenConn()

        CmbSO.Items.Clear()
        ' Loads the stock owners of the current company, in code order.
        Using RecSO As SqlDataReader = Open("select kode_stock_owner from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' " & _
                                                    "order by kode_stock_owner", False)
            Do While RecSO.Read
                CmbSO.Items.Add(RecSO("kode_stock_owner"))
            Loop
        End Using
        ' Preselects xKodeSO when it matches an item. With no match, SelectedIndex stays -1 and
        ' BtnCetak applies no stock owner filter.
        CmbSO.Text = xKodeSO

        CmbAcc.Items.Clear()
        ' GABUNGAN must stay at index 0, because BtnCetak adds the ka_tujuan filter only when
        ' SelectedIndex is greater than 0.
        CmbAcc.Items.Add("GABUNGAN")
        SQL = "Select a.*,b.keterangan "
        SQL = SQL & "From bank_masuk as a inner join accounts as b on "
        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.kode_account = b.kode_account "
        SQL = SQL & "Where a.kode_perusahaan = '" & KodePerusahaan & "' "
        SQL = SQL & "order by a.inisial"
        Using RecAcc As SqlDataReader = Open(SQL, False)
            Do While RecAcc.Read
                ' Each item is "kode | inisial | keterangan". BtnCetak splits on "|" and trims the
                ' first part, so "110-01 | K1 | Kas" filters on "110-01". The account code must
                ' therefore not contain "|".
                CmbAcc.Items.Add(RecAcc("kode_account") & " | " & RecAcc("inisial") & " | " & RecAcc("keterangan"))
            Loop
        End Using
        CmbAcc.SelectedIndex = 0

        Call CloseConn()

        CmbJL.Items.Clear()
        CmbJL.Items.Add("Per Kode Pindah")
        CmbJL.Items.Add("Per Cara Bayar")
        CmbJL.Items.Add("Keluar Pindah Dana")
        ' Index 0 prints L_Jurnal_Pemindahan_Dana_Rpt and indexes 1 and 2 print the _CB layout.
        ' Index 2 also switches the query to rows with an empty kode_pindah.
        CmbJL.SelectedIndex = 1

    End Sub

    ''' <summary>
    ''' Enter moves through Tgl1, Tgl2, CmbTgl, CmbSO, CmbAcc, CmbJL and then BtnCetak. Each handler
    ''' below passes focus one step on.
    ''' </summary>
    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbTgl.Focus()
        End If
    End Sub


    Private Sub CmbSupplier_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbAcc.Focus()
        End If
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbAcc.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJL.Focus()
        End If
    End Sub


    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds this user's rows in Laporan_Jurnal_Pemindahan_Dana from the settlement tables, then
    ''' shows them through Print_Form. Every insert and the final check share the one connection
    ''' opened below.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        Dim Param As String
        Dim i, j, k As Integer

        ' Equal dates are allowed. Only a reversed range is rejected, and it returns before any
        ' connection is opened.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode pertama tidak boleh lebih dari periode kedua . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If

        Param = ""
        If CmbTgl.SelectedIndex = 0 Then
            Param = "b.Tanggal"
        Else
            Param = "b.Tgl_Pindah"
        End If

        Call OpenConn()

        ' Rows are keyed by UserID. Clearing them first keeps a previous run from mixing into this
        ' report, and leaves other users' rows untouched.
        SQL = "Delete From Laporan_Jurnal_Pemindahan_Dana Where UserID = '" & UserID & "'"
        Call Execute(SQL, False)

        SQL = "Select a.no_pelunasan,a.tanggal,a.keterangan,a.user_validasi,b.cara_bayar "
        SQL = SQL & "From Pelunasan_Penjualan as a inner join pelunasan_penjualan_bayar as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_pelunasan = b.no_pelunasan "
        SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
        ' The two timestamps stretch the range to whole days, from midnight of Tgl1 to 23:59:59 of
        ' Tgl2, so times on the last day are included.
        SQL = SQL & Param & " Between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
        SQL = SQL & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
        ' Index 2 keeps payments that have no kode_pindah yet. Indexes 0 and 1 keep only payments
        ' that already have one.
        If CmbJL.SelectedIndex = 2 Then
            SQL = SQL & "and b.kode_pindah = '' "
        Else
            SQL = SQL & "and b.kode_pindah <> '' "
        End If
        ' Filters by owner only when an item is actually selected; typed text that matches no item
        ' leaves the index at -1.
        If CmbSO.SelectedIndex >= 0 Then
            SQL = SQL & "and b.kode_stock_owner = '" & CmbSO.Text.Replace("'", "''") & "'"
        End If
        If CmbAcc.SelectedIndex > 0 Then
            xSplit = CmbAcc.Text.Split("|")
            SQL = SQL & "AND b.ka_tujuan = '" & xSplit(0).Trim.Replace("'", "''") & "' "
            CRSF = CRSF & "AND {laporan_jurnal_pemindahan_dana.ka_tujuan} = '" & xSplit(0).Trim & "' "
        End If


        ' Binding returns its rows in a table named "MyTable". The join gives one master row per
        ' settlement and payment row, so a settlement can appear more than once.
        Using RecMaster As DataSet = Binding(SQL, False)
            With RecMaster.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    For i = 0 To .Rows.Count - 1

                        SQL = "Select a.* "
                        SQL = SQL & "From pelunasan_penjualan_details as a left outer join penjualan as b on "
                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur_jual = b.no_faktur "
                        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                        ' Lists the invoices settled by the current settlement.
                        SQL = SQL & "a.no_pelunasan = '" & .Rows(i).Item("no_pelunasan").ToString.Replace("'", "''") & "' "

                        Using RecDetail As DataSet = Binding(SQL, False)
                            If RecDetail.Tables("MyTable").Rows.Count <> 0 Then
                                For j = 0 To RecDetail.Tables("MyTable").Rows.Count - 1


                                    ' Runs again for every detail row j. It matches only
                                    ' no_pelunasan and cara_bayar, without the date, owner,
                                    ' kode_pindah or account filters, so every payment row with
                                    ' that method is inserted.
                                    SQL = "Select * From pelunasan_Penjualan_bayar Where kode_perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL & "no_pelunasan = '" & .Rows(i).Item("no_pelunasan").ToString.Replace("'", "''") & "'"
                                    SQL = SQL & "and Cara_Bayar = '" & .Rows(i).Item("cara_bayar").ToString.Replace("'", "''") & "'"

                                    Using RecBayar As DataSet = Binding(SQL, False)
                                        If RecBayar.Tables("MyTable").Rows.Count > 0 Then
                                            ' Rows inserted per master row equal detail rows times
                                            ' payment rows. For example, 2 invoices and 1 cheque
                                            ' row give 2 inserts.
                                            For k = 0 To RecBayar.Tables("MyTable").Rows.Count - 1    'bayar pakai cek lebih dari 1
                                                SQL = "Insert into Laporan_Jurnal_Pemindahan_Dana(kode_perusahaan,no_pelunasan,no_faktur_jual,"
                                                SQL = SQL & "tanggal,keterangan,cara_bayar,total,persen_charge,charge,uservalidasi,userid,customer,tgl_bayar,"
                                                SQL = SQL & "kode_pindah,tgl_pindah,kode_voucher,ka_tujuan)"
                                                SQL = SQL & "values('" & KodePerusahaan & "','" & RecMaster.Tables("MyTable").Rows(i).Item("no_pelunasan").ToString.Replace("'", "''") & "','"
                                                SQL = SQL & RecDetail.Tables("MyTable").Rows(j).Item("no_faktur_jual").ToString.Replace("'", "''") & "','"
                                                SQL = SQL & Format(RecDetail.Tables("MyTable").Rows(j).Item("tgl_faktur_jual"), "yyyy-MM-dd") & "','"
                                                SQL = SQL & RecMaster.Tables("MyTable").Rows(i).Item("keterangan").ToString.Replace("'", "''") & "','"
                                                SQL = SQL & RecBayar.Tables("MyTable").Rows(k).Item("cara_bayar").ToString.Replace("'", "''") & "','"

                                                ' With several invoices, each row takes that
                                                ' invoice's own bayar amount, for example 300 and
                                                ' 200. With a single invoice it takes the payment
                                                ' row's total instead.
                                                If RecDetail.Tables("MyTable").Rows.Count > 1 Then
                                                    SQL = SQL & ChangeCommaToDot(RecDetail.Tables("MyTable").Rows(j).Item("bayar")) & "','"
                                                Else
                                                    SQL = SQL & ChangeCommaToDot(RecBayar.Tables("MyTable").Rows(k).Item("total")) & "','"
                                                End If

                                                ' Numeric values pass through ChangeCommaToDot and
                                                ' are written inside quotes like the text fields.
                                                SQL = SQL & ChangeCommaToDot(RecBayar.Tables("MyTable").Rows(k).Item("persen_charge")) & "','"
                                                SQL = SQL & ChangeCommaToDot(RecBayar.Tables("MyTable").Rows(k).Item("charge")) & "','"
                                                ' Writing UserID here is what lets the delete above
                                                ' and the report's selection formula find these
                                                ' rows.
                                                SQL = SQL & RecMaster.Tables("MyTable").Rows(i).Item("user_validasi").ToString.Replace("'", "''") & "','" & UserID & "','"
                                                SQL = SQL & RecDetail.Tables("MyTable").Rows(j).Item("nama").ToString.Replace("'", "''") & "','"


                                                ' tgl_bayar comes from the payment row's tanggal,
                                                ' not from the settlement header.
                                                SQL = SQL & Format(RecBayar.Tables("MyTable").Rows(k).Item("tanggal"), "yyyy-MM-dd") & "','"
                                                ' This piece closes with "'," and leaves the next
                                                ' quote open, because tgl_pindah may be an unquoted
                                                ' NULL. Both branches below end by opening
                                                ' kode_voucher's quote.
                                                SQL = SQL & General_Class.CekNULL(RecBayar.Tables("MyTable").Rows(k).Item("kode_pindah")).ToString.Replace("'", "''") & "',"
                                                If IsDBNull(RecBayar.Tables("MyTable").Rows(k).Item("tgl_pindah")) Then
                                                    SQL = SQL & "NULL,'"
                                                Else
                                                    SQL = SQL & "'" & Format(RecBayar.Tables("MyTable").Rows(k).Item("tgl_pindah"), "yyyy-MM-dd") & "','"
                                                End If
                                                SQL = SQL & General_Class.CekNULL(RecBayar.Tables("MyTable").Rows(k).Item("kode_voucher")).ToString.Replace("'", "''") & "','"
                                                SQL = SQL & General_Class.CekNULL(RecBayar.Tables("MyTable").Rows(k).Item("ka_tujuan")).ToString.Replace("'", "''") & "')"
                                                Call Execute(SQL, False)
                                            Next
                                        End If
                                    End Using
                                Next
                            End If
                        End Using

                    Next
                End If
            End With
        End Using

        ' Checks whether any row was written for this company and user before building the report.
        SQL = "Select kode_perusahaan From Laporan_Jurnal_Pemindahan_Dana Where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
        Using RecCek As DataSet = Binding(SQL, False)
            If RecCek.Tables("MyTable").Rows.Count <> 0 Then
                'cek krn query sebelumnya tdk mnampilkan data krn beda bank bukti berbeda nya , pada lap di group per bank bukti.
                Dim rptDoc

                rptDoc = New System.Object

                ' The layout follows CmbJL: index 0 uses the per-kode-pindah report, and every
                ' other index uses the _CB report.
                If CmbJL.SelectedIndex = 0 Then
                    rptDoc = New L_Jurnal_Pemindahan_Dana_Rpt
                Else
                    rptDoc = New L_Jurnal_Pemindahan_Dana_Rpt_CB
                End If

                With Print_Form
                    rptDoc.SetDataSource(RecCek)
                    'konfigurasi agar tdk harus login di dalam cyrstal report
                    rptDoc.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    ' Limits the report to the current company and user, matching the keys written
                    ' by the inserts.
                    rptDoc.RecordSelectionFormula = "{Laporan_Jurnal_Pemindahan_Dana.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Laporan_Jurnal_Pemindahan_Dana.UserID} = '" & UserID & "'"

                    'menampilkan parameter dari q crystal report
                    rptDoc.SummaryInfo.ReportTitle = "SO : " & CmbSO.Text & " | " & CmbTgl.Text & " : " & Format(Tgl1.Value, "dd-MM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MM-yyyy") & " | Acc : " & CmbAcc.Text

                    ' Print_Form is reused between runs, so the suffix is added only if the title
                    ' does not already end with it.
                    If Not .Text.EndsWith(" | Laporan Jurnal Pemindahan Dana") Then .Text = .Text & " | Laporan Jurnal Pemindahan Dana"
                    .CrystalReportViewer1.ReportSource = rptDoc
                    .CrystalReportViewer1.DisplayGroupTree = False
                    .Refresh()
                    .Show()
                End With
            Else
                ' Shown when the inserts produced no rows for this user.
                MessageBox.Show("Data tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Using

        ' Reached on both branches. The early exit for a bad date range happens before OpenConn,
        ' so it needs no close.
        Call CloseConn()
    End Sub

    ''' <summary>
    ''' Enter on the report type moves focus to the print button, which ends the key chain.
    ''' </summary>
    Private Sub CmbJL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJL.KeyPress
        If e.KeyChar = Chr(13) Then
            BtnCetak.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the date type moves focus to the stock owner list.
    ''' </summary>
    Private Sub CmbTgl_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbTgl.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbSO.Focus()
        End If
    End Sub
End Class
