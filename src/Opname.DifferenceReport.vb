Option Compare Text
Option Explicit On

Imports System.Data.SqlClient
Partial Public Class Opname
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills Opname_Pembanding for this company and user with each filtered barang item whose stock
    ''' as of Tgl2 differs from the quantity counted in vw_Opname between Tgl1 and Tgl2, then shows
    ''' those rows in the Opname_Pembanding report.
    ''' </summary>
    Private Sub BtnCBandingS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCBandingS.Click
        ' Proses blocks a second run while one is going, since the loop below calls
        ' Application.DoEvents and a click can be handled mid-loop.
        If Proses Then Exit Sub
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Tanggal 1 tidak boleh lebih dari tanggal 2 . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If
        Proses = True
        Try
        OpenConn()
        ' Only this user's earlier rows for the company are removed, so the report shows this
        ' run's results and other users' rows stay.
        Execute("Delete From Opname_Pembanding where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'", False)
        SQL = "select * from barang where kode_perusahaan = '" & KodePerusahaan & "' "
        ' Index 0 adds no stock owner filter, and the same holds for CmbJenis.
        If CmbSO.SelectedIndex > 0 Then
            SQL = SQL & "and kode_stock_owner = '" & Replace(CmbSO.Text, "'", "''") & "'"
        End If
        If CmbJenis.SelectedIndex > 0 Then
            SQL = SQL & "and kode_jenis = '" & Replace(CmbJenis.Text, "'", "''") & "'"
        End If

        Dim Pertama As Boolean
        Dim i As Integer
        Dim SsIn, StrKet2, StrKet As String

        Pertama = True
        ' SsIn gets one character per brand, 1 for checked and 0 for not. With X unchecked and Y
        ' checked, SsIn = "01" and StrKet = "('Y')".
        StrKet2 = "["
        StrKet = "("
        SsIn = ""
        If Not LvMerk.Items.Count = 0 Then
            For i = 0 To LvMerk.Items.Count - 1
                If LvMerk.Items(i).Checked = True Then
                    SsIn = SsIn & "1"
                    If Pertama = True Then
                        StrKet2 = StrKet2 & "'" & LvMerk.Items(i).Text & "'"
                        StrKet = StrKet & "'" & Replace(LvMerk.Items(i).Text, "'", "''") & "'"
                        Pertama = False
                    Else
                        StrKet2 = StrKet2 & ",'" & LvMerk.Items(i).Text & "'"
                        StrKet = StrKet & ",'" & Replace(LvMerk.Items(i).Text, "'", "''") & "'"
                    End If
                Else
                    SsIn = SsIn & "0"
                End If
            Next
            StrKet2 = StrKet2 & "]"
            StrKet = StrKet & ")"
            ' InStr gives 0 when no brand is checked, so no IN clause is added and every brand is
            ' taken.
            If InStr(SsIn, "1") Then
                SQL = SQL & "and kode_merk in " & StrKet
            End If

        End If



        Dim Hasil As DataSet
        Dim str As String = ""
        Hasil = Binding(SQL, False)
        Using Hasil
            With Hasil.Tables("MyTable")
                ' A nonzero row count is read as True; with no items the loop is skipped and the
                ' report check below finds nothing.
                If .Rows.Count Then
                    PBar.Minimum = 0
                    PBar.Maximum = .Rows.Count
                    PBar.Value = 0
                    For i = 0 To .Rows.Count - 1
                        ' This repaints the bar and label during the long loop.
                        Application.DoEvents()
                        PBar.Value += 1
                        LblPBar.Text = "Proses : " & i & " of " & .Rows.Count & vbCr & _
                        .Rows(i).Item("kode_stock_owner") & "|" & _
                        .Rows(i).Item("kode_jenis") & "|" & _
                        .Rows(i).Item("kode_merk") & "|" & _
                        .Rows(i).Item("kode_kategori") & "|" & _
                        .Rows(i).Item("kode_barang") & "|" & _
                        .Rows(i).Item("kode_modal") & "|" & _
                        .Rows(i).Item("kode_supplier")

                        ' The result is a pipe-separated string for the item as of Tgl2; only its
                        ' first field is used, as the stock figure compared below and stored in
                        ' the stock column.
                        str = Stock_Item_Per_Tanggal(.Rows(i).Item("kode_stock_owner"), _
                            .Rows(i).Item("kode_jenis"), _
                            .Rows(i).Item("kode_merk"), _
                            .Rows(i).Item("kode_kategori"), _
                            .Rows(i).Item("kode_barang"), _
                            .Rows(i).Item("kode_modal"), _
                            .Rows(i).Item("kode_supplier"), _
                             Format(Tgl2.Value, "yyyy-MM-dd"), False)
                        xSplit = str.Trim.Split("|")

                        ' Tanggal defaults to Tgl2, so an item with stock but no count in the
                        ' range still gets a date in its inserted row.
                        Dim IsiJumlah As Integer = 0
                        Dim Tanggal As String = Format(Tgl2.Value, "yyyy-MM-dd")
                        Dim Hasil2 As DataSet
                        ' SQL is overwritten here, which is fine because the barang query has
                        ' already been run.
                        SQL = "select tanggal,sum(jumlah) as Jumlah from vw_Opname where kode_perusahaan = '" & KodePerusahaan & "' and "
                        SQL = SQL & "tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd") & "' and "
                        SQL = SQL & "kode_stock_owner = '" & SqlText(.Rows(i).Item("kode_stock_owner")) & "' and kode_jenis = '" & SqlText(.Rows(i).Item("kode_jenis")) & "' and "
                        SQL = SQL & "kode_merk = '" & SqlText(.Rows(i).Item("kode_merk")) & "' and kode_kategori = '" & SqlText(.Rows(i).Item("kode_kategori")) & "' and "
                        SQL = SQL & "kode_barang = '" & SqlText(.Rows(i).Item("kode_barang")) & "' and kode_modal = '" & SqlText(.Rows(i).Item("kode_modal")) & "' and "
                        SQL = SQL & "kode_supplier = '" & SqlText(.Rows(i).Item("kode_supplier")) & "' "
                        ' One row per count date comes back and the loop below adds them up.
                        ' Counts of 3 and 2 on two dates give IsiJumlah = 5, and Tanggal takes the
                        ' first returned row's date.
                        SQL = SQL & "group by tanggal"
                        Hasil2 = Binding(SQL, False)
                        Using Hasil2
                            ' This inner With takes over .Rows until End With. After it, .Rows
                            ' means the barang rows again, as the insert below needs.
                            With Hasil2.Tables("MyTable")
                                If .Rows.Count Then
                                    Tanggal = Format(.Rows(0).Item("tanggal"), "yyyy-MM-dd")
                                    For ii = 0 To .Rows.Count - 1
                                        IsiJumlah = IsiJumlah + .Rows(ii).Item("jumlah")
                                    Next
                                End If
                            End With
                        End Using
                        ' Items with zero stock and zero count are skipped. Otherwise a row is
                        ' written only when they differ: stock 10 and count 8 give a row with
                        ' jumlah 8 and stock 10, while stock 8 and count 8 give none.
                        If CDbl(xSplit(0).Trim) <> 0 Or IsiJumlah <> 0 Then
                            If IsiJumlah <> CDbl(xSplit(0).Trim) Then
                                SQL = "Insert Into Opname_Pembanding (kode_perusahaan,tanggal,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,"
                                SQL = SQL & "kode_barang,kode_modal,kode_supplier,jumlah,stock,harga_beli,userid)"
                                SQL = SQL & "Values('" & KodePerusahaan & "','" & Tanggal & "','"
                                SQL = SQL & SqlText(.Rows(i).Item("kode_stock_owner")) & "','" & SqlText(.Rows(i).Item("kode_jenis")) & "','"
                                SQL = SQL & SqlText(.Rows(i).Item("kode_merk")) & "','" & SqlText(.Rows(i).Item("kode_kategori")) & "','"
                                SQL = SQL & SqlText(.Rows(i).Item("kode_barang")) & "','" & SqlText(.Rows(i).Item("kode_modal")) & "','"
                                SQL = SQL & SqlText(.Rows(i).Item("kode_supplier")) & "','" & IsiJumlah & "','"
                                SQL = SQL & xSplit(0).Trim & "','" & SqlText(.Rows(i).Item("harga_beli")) & "','" & UserID & "')"
                                Execute(SQL, False)
                            End If
                        End If

                    Next
                    ' The bar and label are cleared once every item is processed.
                    PBar.Value = 0
                    LblPBar.Text = ""
                End If
            End With
        End Using
        ' Top 1 only tests whether this run wrote anything; the report itself selects rows through
        ' CRSF.
        SQL = "select top 1 * from opname_pembanding where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'"
        Hasil = Binding(SQL, False)
        Using Hasil
            With Hasil.Tables("MyTable")
                If .Rows.Count Then
                    Dim LRep As New Opname_Pembanding
                    With Print_Form
                        LRep.SetDataSource(Hasil)
                        LRep.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                        ' Like the delete above, this limits the report to the current company and
                        ' user.
                        CRSF = "{Opname_Pembanding.Kode_Perusahaan} = '" & KodePerusahaan & "' and "
                        CRSF = CRSF & "{Opname_Pembanding.UserID} = '" & UserID & "'"

                        LRep.RecordSelectionFormula = CRSF
                        LRep.SummaryInfo.ReportTitle = "Laporan Selisih Opname Pembanding" & vbCr & "Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")
                        .Text = "Laporan Opname Periode : " & Format(Tgl1.Value, "dd-MMM-yyyy") & " s/d " & Format(Tgl2.Value, "dd-MMM-yyyy")
                        .CrystalReportViewer1.ReportSource = LRep
                        .CrystalReportViewer1.DisplayGroupTree = False
                        .Refresh()
                        .Show()
                    End With
                Else
                    MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End With
        End Using
        ' Only Proses is reset in Finally; CloseConn runs just when no exception was raised before
        ' it.
        CloseConn()
        Finally
            ' This clears the flag on success or failure, so the button works again after an
            ' error.
            Proses = False
        End Try
    End Sub

End Class
