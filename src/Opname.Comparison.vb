' Fills a per-user comparison table, Opname_Pembanding, and shows it in a report inside
' Print_Form, in one of two ways. BtnCBanding_Click reads items from barang, filtered by the
' stock-owner and type combos and the checked brands. For each item it sums opname quantities over
' the date range and gets stock as of the end date. BtnCetak_Click copies the rows of a single
' opname code and pairs each with its stock on that row's own date. Both handlers delete the
' user's earlier rows first, and both use the Proses flag so that clicks during a run are ignored.
Imports System.Data.OleDb
Partial Public Class Opname
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while either report handler is running. The loops call Application.DoEvents, so a
    ''' second click can arrive mid-run; both handlers exit at once when this is set, and their
    ''' Finally blocks clear it.
    ''' </summary>
    Private Proses As Boolean = False

    ''' <summary>
    ''' Builds the comparison between the period's counted quantities and the book stock at the end
    ''' date, then shows the report. Validation runs before Proses is set, so those early exits
    ''' leave the flag untouched.
    ''' </summary>
    Private Sub BtnCBanding_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCBanding.Click
        If Proses Then Exit Sub
        ' A start date after the end date is rejected, and both pickers are reset to today rather
        ' than swapped.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Tanggal 1 tidak boleh lebih dari tanggal 2 . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If

        ' Cntrl stays True until the first checked brand is written, so only later brands get a
        ' leading comma. With brands A, B and C where A and C are checked, xCek becomes "101" and
        ' xMerk1 becomes "('A','C')".
        Dim Cntrl As Boolean = True
        Dim xMerk As String = "[", xMerk1 As String = "("
        Dim xIdx As Integer, xCek As String = ""
        Dim xVal As String = ""
        ' With an empty brand list the block is skipped: xCek stays empty, the none-checked
        ' warning never fires, and no brand filter is added later.
        If LvMerk.Items.Count <> 0 Then
            For xIdx = 0 To LvMerk.Items.Count - 1
                If LvMerk.Items(xIdx).Checked = True Then
                    xCek = xCek & "1"
                    If Cntrl = True Then
                        xMerk = xMerk & "'" & LvMerk.Items(xIdx).Text & "'"
                        xMerk1 = xMerk1 & "'" & SqlStr(LvMerk.Items(xIdx).Text) & "'"
                        Cntrl = False
                    Else
                        xMerk = xMerk & ",'" & LvMerk.Items(xIdx).Text & "'"
                        xMerk1 = xMerk1 & ",'" & SqlStr(LvMerk.Items(xIdx).Text) & "'"
                    End If
                Else
                    xCek = xCek & "0"
                End If
            Next

            xMerk = xMerk & "]"
            xMerk1 = xMerk1 & ")"

                ' InStr returns 0 when xCek has no "1", and Nothing compared with an Integer means
                ' 0. So "000" shows the warning, while "010" passes.
                If InStr(xCek, "1", CompareMethod.Text) = Nothing Then
                    MessageBox.Show("Anda belum centang satupun merk yang akan dicetak!", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    LvMerk.Focus()
                    Exit Sub
                End If
        End If

        Proses = True
        Try
        OpenConn()
        ' Removes only this company's rows for the current user, so the report shows only this run
        ' and other users' comparison rows stay intact.
        Execute("Delete From Opname_Pembanding where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'", False)

        SQL = "select * from barang where kode_perusahaan = '" & KodePerusahaan & "' "

        ' Index 0 of each combo adds no filter; any other selection restricts by the displayed
        ' text with quotes doubled.
        If CmbSO.SelectedIndex > 0 Then
            SQL = SQL & "and kode_stock_owner = '" & Replace(CmbSO.Text, "'", "''") & "'"
        End If

        If CmbJenis.SelectedIndex > 0 Then
            SQL = SQL & "and kode_jenis = '" & Replace(CmbJenis.Text, "'", "''") & "'"
        End If

        ' The brand IN-list is added only when at least one brand is checked, and the list can
        ' only be non-empty in that case.
        If InStr(xCek, "1", CompareMethod.Text) Then
            SQL = SQL & "and kode_merk in " & xMerk1
        End If
        xVal = ""
        Using ds As DataSet = Binding(SQL, False)
            With ds.Tables("MyTable")
                If .Rows.Count Then
                    PBar.Minimum = 0
                    ' The maximum equals the row count and the bar steps once per row, so it is
                    ' full after the last item.
                    PBar.Maximum = .Rows.Count
                    PBar.Value = 0
                    For Idx = 0 To .Rows.Count - 1
                        ' Lets the form repaint the bar and label during the long loop. This is
                        ' also what lets clicks re-enter, hence Proses.
                        Application.DoEvents()
                        PBar.Value += 1
                        ' Idx is zero-based, so the first item shows as "0 of N". The rest of the
                        ' label is the item's seven key fields joined by "|".
                        LblPBar.Text = "Proses : " & Idx & " of " & .Rows.Count & vbCr & .Rows(Idx).Item("kode_stock_owner") & "|" & _
                            .Rows(Idx).Item("kode_jenis") & "|" & .Rows(Idx).Item("kode_merk") & "|" & .Rows(Idx).Item("kode_kategori") & "|" & _
                            .Rows(Idx).Item("kode_barang") & "|" & .Rows(Idx).Item("kode_modal") & "|" & .Rows(Idx).Item("kode_supplier")
                        ' Stock is taken as of the end date. Formatting and then CDate drops the
                        ' time of day from the picker value. The result is a "|"-separated string,
                        ' and only its first field is used below.
                        xVal = Stock_Item_Per_Tanggal(.Rows(Idx).Item("kode_stock_owner"), .Rows(Idx).Item("kode_jenis"), .Rows(Idx).Item("kode_merk"), .Rows(Idx).Item("kode_kategori"), .Rows(Idx).Item("kode_barang"), .Rows(Idx).Item("kode_modal"), .Rows(Idx).Item("kode_supplier"), CDate(Format(Tgl2.Value, "yyyy-MM-dd")), False)
                        xSplit = xVal.Trim.Split("|")

                        Dim xJumlah As Integer = 0
                        ' xTgl falls back to the end date when the item has no opname rows in the
                        ' range; otherwise it is replaced by the date of the first group returned.
                        Dim xTgl As String = Format(Tgl2.Value, "yyyy-MM-dd")
                        ' The query returns one summed row per date for this item within the
                        ' range, and the loop below adds those rows into a single period total.
                        SQL = "select tanggal,sum(jumlah) as Jumlah from vw_Opname where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' and "
                        SQL = SQL & "kode_stock_owner = '" & SqlStr(.Rows(Idx).Item("kode_stock_owner")) & "' and kode_jenis = '" & SqlStr(.Rows(Idx).Item("kode_jenis")) & "' and "
                        SQL = SQL & "kode_merk = '" & SqlStr(.Rows(Idx).Item("kode_merk")) & "' and kode_kategori = '" & SqlStr(.Rows(Idx).Item("kode_kategori")) & "' and "
                        SQL = SQL & "kode_barang = '" & SqlStr(.Rows(Idx).Item("kode_barang")) & "' and kode_modal = '" & SqlStr(.Rows(Idx).Item("kode_modal")) & "' and "
                        SQL = SQL & "kode_supplier = '" & SqlStr(.Rows(Idx).Item("kode_supplier")) & "' "
                        SQL = SQL & "group by tanggal"

                        Using ds1 As DataSet = Binding(SQL, False)
                            With ds1.Tables("MyTable")
                                If .Rows.Count Then
                                    xTgl = Format(.Rows(0).Item("tanggal"), "yyyy-MM-dd")
                                    For Idx1 = 0 To .Rows.Count - 1
                                        ' Dates with totals 3 and 5 give xJumlah = 8.
                                        xJumlah += .Rows(Idx1).Item("jumlah")
                                    Next
                                End If
                            End With
                        End Using

                        ' A row is written when either the stock field or the counted total is
                        ' non-zero. The stock text is compared with 0 numerically by VB
                        ' conversion. Stock "0" with total 0 is skipped; stock "0" with total 4 is
                        ' inserted.
                        If (xSplit(0).Trim = 0) = False Or xJumlah = 0 = False Then
                            SQL = "Insert Into Opname_Pembanding (kode_perusahaan,tanggal,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                            SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,stock,harga_beli,userid)"
                            SQL = SQL & "Values('" & KodePerusahaan & "','" & xTgl & "','"
                            SQL = SQL & SqlStr(.Rows(Idx).Item("kode_stock_owner")) & "','" & SqlStr(.Rows(Idx).Item("kode_jenis")) & "','"
                            SQL = SQL & SqlStr(.Rows(Idx).Item("kode_merk")) & "','" & SqlStr(.Rows(Idx).Item("kode_kategori")) & "','"
                            SQL = SQL & SqlStr(.Rows(Idx).Item("kode_barang")) & "','" & SqlStr(.Rows(Idx).Item("kode_modal")) & "','"
                            ' The numeric total and stock are written as quoted literals, like the
                            ' key columns.
                            SQL = SQL & SqlStr(.Rows(Idx).Item("kode_supplier")) & "','" & xJumlah & "','" & SqlStr(xSplit(0).Trim) & "','"
                            SQL = SQL & SqlStr(.Rows(Idx).Item("harga_beli")) & "','" & UserID & "')"
                            Execute(SQL, False)
                        End If
                    Next
                    ' Resets the bar and clears the label after the last item, so the next run
                    ' starts from empty.
                    PBar.Value = 0
                    LblPBar.Text = ""
                End If
            End With
        End Using


        ' Fetches one row only, to learn whether this run inserted anything. The report then
        ' limits itself to this company and user through the selection formula.
        SQL = "select top 1 * from opname_pembanding where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
        Using ds As DataSet = Binding(SQL, False)
            With ds.Tables("MyTable")
                If .Rows.Count Then
                    Dim x As New Opname_Pembanding
                    Dim xForm = Print_Form

                    x.SetDataSource(ds)
                    x.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    ' The selection formula uses the same company and user keys as the delete and
                    ' inserts, so concurrent users never see each other's rows.
                    CRSF = "{Opname_Pembanding.Kode_Perusahaan} = '" & KodePerusahaan & "' and "
                    CRSF = CRSF & "{Opname_Pembanding.UserID} = '" & UserID & "'"

                    x.RecordSelectionFormula = CRSF
                    ' The title carries the period in dd-MMM-yyyy form on a second line.
                    x.SummaryInfo.ReportTitle = "Laporan Gabungan Opname Pembanding" & vbCr & "Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")

                    With xForm
                        .Text = "Laporan Opname Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")
                        .CrystalReportViewer1.ReportSource = x
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()
                    End With
                Else
                    MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End With
        End Using
        ' Reached only when no exception occurs; the Finally block then clears Proses either way.
        CloseConn()
        Finally
            Proses = False
        End Try
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value fits inside a quoted SQL literal. Nothing and DBNull
    ''' become empty strings.
    ''' Numbers are written with a decimal point, whatever the culture.
    ''' </summary>
    Private Function SqlStr(ByVal Value As Object) As String
        Return Replace(Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture), "'", "''")
    End Function

    ''' <summary>
    ''' Pressing Enter (Chr(13)) moves focus along the inputs in this order: stock owner, type,
    ''' brand list, start date, end date, then BtnCRekap.
    ''' </summary>
    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbJenis.Focus()
        End If
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then
            LvMerk.Focus()
        End If
    End Sub

    Private Sub LvMerk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LvMerk.KeyPress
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
            BtnCRekap.Focus()
        End If
    End Sub

    Private Sub CmbJenis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbJenis.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Mirrors the check box onto every brand item, checking all or clearing all. An empty list is
    ''' left alone.
    ''' </summary>
    Private Sub ChkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkAll.CheckedChanged
        If LvMerk.Items.Count = 0 Then Exit Sub
        For Idx = 0 To LvMerk.Items.Count - 1
            If ChkAll.Checked = True Then
                LvMerk.Items(Idx).Checked = True
            Else
                LvMerk.Items(Idx).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Prints the comparison for one opname code. It uses the same Proses guard, date check and
    ''' per-user delete as BtnCBanding_Click, but takes its rows and quantities from vw_Opname1.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        If Proses Then Exit Sub
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Tanggal 1 tidak boleh lebih dari tanggal 2 . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If

        Proses = True
        Try
        OpenConn()
        Execute("Delete From Opname_Pembanding where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'", False)

        ' Selects the company's rows for the opname code typed in TxtKdOp, with single quotes
        ' doubled.
        SQL = "select * from vw_Opname1 where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "kode_opname = '" & Replace(TxtKdOp.Text, "'", "''") & "'"

        Dim xVal As String = ""
        Using ds As DataSet = Binding(SQL, False)
            With ds.Tables("MyTable")
                If .Rows.Count Then
                    PBar1.Minimum = 0
                    PBar1.Maximum = .Rows.Count
                    PBar1.Value = 0
                    For Idx = 0 To .Rows.Count - 1
                        Application.DoEvents()
                        PBar1.Value += 1

                        ' Unlike the period comparison, each row's stock is looked up at that
                        ' row's own tanggal rather than at the end date.
                        xVal = Stock_Item_Per_Tanggal(.Rows(Idx).Item("kode_stock_owner"), .Rows(Idx).Item("kode_jenis"), .Rows(Idx).Item("kode_merk"), .Rows(Idx).Item("kode_kategori"), .Rows(Idx).Item("kode_barang"), .Rows(Idx).Item("kode_modal"), .Rows(Idx).Item("kode_supplier"), CDate(Format(.Rows(Idx).Item("tanggal"), "yyyy-MM-dd")), False)
                        xSplit = xVal.Trim.Split("|")

                        ' Every source row is inserted with its own jumlah from the view. No zero
                        ' check is made here, so zero-quantity rows also appear in the report.
                        SQL = "Insert Into Opname_Pembanding (kode_perusahaan,tanggal,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                        SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,stock,harga_beli,userid)"
                        SQL = SQL & "Values('" & KodePerusahaan & "','" & Format(.Rows(Idx).Item("tanggal"), "yyyy-MM-dd") & "','"
                        SQL = SQL & SqlStr(.Rows(Idx).Item("kode_stock_owner")) & "','" & SqlStr(.Rows(Idx).Item("kode_jenis")) & "','"
                        SQL = SQL & SqlStr(.Rows(Idx).Item("kode_merk")) & "','" & SqlStr(.Rows(Idx).Item("kode_kategori")) & "','"
                        SQL = SQL & SqlStr(.Rows(Idx).Item("kode_barang")) & "','" & SqlStr(.Rows(Idx).Item("kode_modal")) & "','"
                        SQL = SQL & SqlStr(.Rows(Idx).Item("kode_supplier")) & "','" & SqlStr(.Rows(Idx).Item("jumlah")) & "','" & SqlStr(xSplit(0).Trim) & "','"
                        SQL = SQL & SqlStr(.Rows(Idx).Item("harga_beli")) & "','" & UserID & "')"
                        Execute(SQL, False)
                    Next
                    PBar1.Value = 0
                End If
            End With
        End Using

        ' Loads all of this user's comparison rows rather than a single row, and they become the
        ' report's data source.
        SQL = "select * from opname_pembanding where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
        Using ds As DataSet = Binding(SQL, False)
            With ds.Tables("MyTable")
                If .Rows.Count Then
                    Dim x As New Opname_Pembanding
                    Dim xForm = Print_Form

                    x.SetDataSource(ds)
                    x.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    CRSF = "{Opname_Pembanding.Kode_Perusahaan} = '" & KodePerusahaan & "' and "
                    CRSF = CRSF & "{Opname_Pembanding.UserID} = '" & UserID & "'"

                    x.RecordSelectionFormula = CRSF
                    ' The report title shows the opname code trimmed and upper-cased, while the
                    ' window caption below still shows the date pickers' period.
                    x.SummaryInfo.ReportTitle = "Kode Opname : " & TxtKdOp.Text.Trim.ToUpper

                    With xForm
                        .Text = "Laporan Opname Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")
                        .CrystalReportViewer1.ReportSource = x
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()
                    End With
                Else
                    MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End With
        End Using
        CloseConn()
        Finally
            Proses = False
        End Try
    End Sub
End Class
