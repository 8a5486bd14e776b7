' Loads a saved return document into the form and prints it through a Crystal report. When the
' number box loses focus, an empty box gets a new number. A filled box makes the form read the
' header-detail-supplier join for the current company and fill the header controls and two list
' views. It then sets the button states from the loaded flags and the user level. The header's
' flag_ppn and flag_pakai values are kept in form fields. Cetak_Faktur prints whatever number is
' in TxtNoFaktur, so it relies on that box holding a saved number.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Partial Public Class Retur_Pembelian
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from flag_ppn and flag_pakai of the last loaded record. Only the exact value "Y" ticks
    ''' the PPN box or locks delete and print.
    ''' </summary>
    Dim FlagPPN, FlagPakai As String

    ''' <summary>
    ''' Shows the report only if a row exists for this company and number, so an unsaved number does
    ''' nothing. The dataset holds only kode_perusahaan; the record selection formula limits the
    ''' report to the same company and number.
    ''' </summary>
    Private Sub Cetak_Faktur()
        Dim FrmPrint As Print_Form

        SQL = "select kode_perusahaan from retur_pembelian where kode_perusahaan = '" & KodePerusahaan & "' and "
        ' Single quotes are doubled so a number like AB'1 becomes AB''1 inside the SQL literal.
        SQL = SQL & "no_retur_beli = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"

        Using DSX As DataSet = BindingTrans(SQL, False)
            If Not DSX.Tables("MyTable").Rows.Count() = 0 Then

                Dim Rpt = New Retur_Pembelian_Invoice
                FrmPrint = My.Forms.Print_Form
                Rpt.SetDataSource(DSX)
                Rpt.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                CRSF = "{Retur_Pembelian.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Retur_Pembelian.No_Retur_Beli} = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
                Rpt.RecordSelectionFormula = CRSF
                Rpt.SummaryInfo.ReportTitle = ""
                If Not FrmPrint.Text.EndsWith(" | Faktur Retur Pembelian") Then FrmPrint.Text = FrmPrint.Text & " | Faktur Retur Pembelian"
                FrmPrint.CrystalReportViewer1.ReportSource = Rpt
                FrmPrint.CrystalReportViewer1.DisplayGroupTree = False
                FrmPrint.Refresh()
                FrmPrint.Show()
                ' Clears only the local reference; the shown form stays open.
                FrmPrint = Nothing
            End If
        End Using
    End Sub

    ''' <summary>
    ''' An empty box gets a new number: the date as yyMMdd plus "RB" makes an 8-character prefix.
    ''' That prefix is passed with Left(no_retur_beli,8), so the number lookup is limited to that
    ''' day's numbers. A non-empty box loads that saved document instead.
    ''' </summary>
    Public Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        Dim Read As SqlClient.SqlDataReader

        If TxtNoFaktur.Text.Trim.Length = 0 Then
            TxtNoFaktur.Text = Format(TglFaktur.Value, "yyMMdd") & "RB" & General_Class.Get_Last_Number("retur_pembelian", "no_retur_beli", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_retur_beli,8)", Format(TglFaktur.Value, "yyMMdd") & "RB")
        Else
            OpenConn()

            ' The join returns one row per detail line with the header columns repeated. That is
            ' why the header controls are filled from the first row only.
            SQL = "SELECT Retur_Pembelian.*, Retur_Pembelian_Details.*, "
            SQL += "Suppliers.Nama AS NamaSupp "
            SQL += "FROM Retur_Pembelian INNER JOIN Retur_Pembelian_Details ON Retur_Pembelian.Kode_Perusahaan = Retur_Pembelian_Details.Kode_Perusahaan AND "
            SQL += "Retur_Pembelian.No_Retur_Beli = Retur_Pembelian_Details.No_Retur_Beli "
            SQL += "INNER JOIN Suppliers ON Retur_Pembelian.Kode_Perusahaan = Suppliers.Kode_Perusahaan AND "
            SQL += "Retur_Pembelian.Kode_Supplier = Suppliers.Kode_Supplier "
            SQL += "WHERE Retur_Pembelian.Kode_Perusahaan = '" & KodePerusahaan & "' and Retur_Pembelian.No_Retur_Beli = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"

            Read = Open(SQL, False)
            Try
                If Read.Read Then

                    'Header
                    TglFaktur.Value = Read.Item("tanggal")
                    TxtNoFaktur.Text = Read.Item("no_retur_beli")
                    TxtKdSupplier.Text = Read.Item("kode_supplier")
                    TxtNamaSupplier.Text = Read.Item("namasupp")
                    FlagPPN = Read.Item("flag_ppn")
                    FlagPakai = Read.Item("flag_pakai")
                    TxtKet.Text = Read.Item("keterangan")
                    TxtNoFak.Text = General_Class.CekNULL(Read.Item("no_faktur_beli"))
                    ' jenis_retur is 1-based while the combo index is 0-based, so a stored 2
                    ' selects index 1.
                    CmbJenis.SelectedIndex = Read.Item("jenis_retur") - 1

                    'Detail
                    LvItems.Items.Clear()

                    Dim LvX As ListViewItem = LvItems.Items.Add(Read.Item("kode_barang"))
                    LvX.SubItems.Add(Read.Item("kode_stock_owner"))
                    LvX.SubItems.Add(Read.Item("kode_jenis"))
                    LvX.SubItems.Add(Read.Item("kode_merk"))
                    LvX.SubItems.Add(Read.Item("kode_kategori"))
                    LvX.SubItems.Add(Read.Item("kode_modal"))
                    LvX.SubItems.Add(Read.Item("kode_supplier"))
                    LvX.SubItems.Add(Format(Read.Item("harga"), "N0"))
                    LvX.SubItems.Add(Format(Read.Item("jumlah"), "N0"))
                    LvX.SubItems.Add(Format(Read.Item("total"), "N0"))
                    LvX.SubItems.Add(Read.Item("persen_diskon1"))
                    LvX.SubItems.Add(Format(Read.Item("Nilai_diskon1"), "N0"))
                    LvX.SubItems.Add(Read.Item("persen_diskon2"))
                    LvX.SubItems.Add(Format(Read.Item("Nilai_diskon2"), "N0"))
                    LvX.SubItems.Add(Read.Item("persen_diskon3"))
                    LvX.SubItems.Add(Format(Read.Item("Nilai_diskon3"), "N0"))
                    LvX.SubItems.Add(Read.Item("persen_diskon4"))
                    LvX.SubItems.Add(Format(Read.Item("Nilai_diskon4"), "N0"))
                    LvX.SubItems.Add(Format(Read.Item("Diskon_nominal"), "N0"))
                    LvX.SubItems.Add(Read.Item("NF_Pembelian"))

                    ' LDummy gets a second row per detail with stock owner first, kode_barang
                    ' seventh and jumlah unformatted. Its column order differs from LvItems.
                    LDummy.Items.Clear()

                    Dim Lvy As ListViewItem = LDummy.Items.Add(Read.Item("kode_stock_owner"))
                    Lvy.SubItems.Add(Read.Item("kode_jenis"))
                    Lvy.SubItems.Add(Read.Item("kode_merk"))
                    Lvy.SubItems.Add(Read.Item("kode_kategori"))
                    Lvy.SubItems.Add(Read.Item("kode_modal"))
                    Lvy.SubItems.Add(Read.Item("kode_supplier"))
                    Lvy.SubItems.Add(Read.Item("kode_barang"))
                    Lvy.SubItems.Add(Read.Item("jumlah"))
                    Lvy.SubItems.Add(Read.Item("NF_Pembelian"))

                    While Read.Read
                        LvX = LvItems.Items.Add(Read.Item("kode_barang"))
                        LvX.SubItems.Add(Read.Item("kode_stock_owner"))
                        LvX.SubItems.Add(Read.Item("kode_jenis"))
                        LvX.SubItems.Add(Read.Item("kode_merk"))
                        LvX.SubItems.Add(Read.Item("kode_kategori"))
                        LvX.SubItems.Add(Read.Item("kode_modal"))
                        LvX.SubItems.Add(Read.Item("kode_supplier"))
                        LvX.SubItems.Add(Format(Read.Item("harga"), "N0"))
                        LvX.SubItems.Add(Format(Read.Item("jumlah"), "N0"))
                        LvX.SubItems.Add(Format(Read.Item("total"), "N0"))
                        LvX.SubItems.Add(Read.Item("persen_diskon1"))
                        LvX.SubItems.Add(Format(Read.Item("Nilai_diskon1"), "N0"))
                        LvX.SubItems.Add(Read.Item("persen_diskon2"))
                        LvX.SubItems.Add(Format(Read.Item("Nilai_diskon2"), "N0"))
                        LvX.SubItems.Add(Read.Item("persen_diskon3"))
                        LvX.SubItems.Add(Format(Read.Item("Nilai_diskon3"), "N0"))
                        LvX.SubItems.Add(Read.Item("persen_diskon4"))
                        LvX.SubItems.Add(Format(Read.Item("Nilai_diskon4"), "N0"))
                        LvX.SubItems.Add(Format(Read.Item("Diskon_nominal"), "N0"))
                        LvX.SubItems.Add(Read.Item("NF_Pembelian"))



                        Lvy = LDummy.Items.Add(Read.Item("kode_stock_owner"))
                        Lvy.SubItems.Add(Read.Item("kode_jenis"))
                        Lvy.SubItems.Add(Read.Item("kode_merk"))
                        Lvy.SubItems.Add(Read.Item("kode_kategori"))
                        Lvy.SubItems.Add(Read.Item("kode_modal"))
                        Lvy.SubItems.Add(Read.Item("kode_supplier"))
                        Lvy.SubItems.Add(Read.Item("kode_barang"))
                        Lvy.SubItems.Add(Read.Item("jumlah"))
                        Lvy.SubItems.Add(Read.Item("nf_pembelian"))
                    End While

                    ' The lookup lists are hidden so a loaded record isn't overlaid by an open
                    ' search list.
                    LSupplier.Visible = False
                    LBarang.Visible = False
                    If FlagPPN = "Y" Then
                        ChkPPn.Checked = True
                    Else
                        ChkPPn.Checked = False
                    End If
                    ' Called after the rows and the PPN checkbox are set, so it works on the
                    ' loaded state.
                    HitungALL()

                    ' The save button's label now shows that an existing record is loaded.
                    BtnSimpan.Text = "&Update"
                    BtnHapus.Enabled = True
                    BtnCetak.Enabled = True

                    ' A "Y" flag_pakai disables delete and print for every user. Otherwise levels
                    ' "2" and "3" also lose them, and other levels keep both enabled.
                    If FlagPakai = "Y" Then
                        BtnHapus.Enabled = False
                        BtnCetak.Enabled = False
                    Else
                        BtnHapus.Enabled = True
                        BtnCetak.Enabled = True
                        If UserLevel = "2" Then
                            BtnHapus.Enabled = False
                            BtnCetak.Enabled = False
                        ElseIf UserLevel = "3" Then
                            BtnHapus.Enabled = False
                            BtnCetak.Enabled = False
                        End If
                    End If

                End If
            Finally
                ' Runs even if reading a field throws, so the reader is released before CloseConn.
                If Read IsNot Nothing Then
                    Read.Dispose()
                End If
            End Try

            CloseConn()
            ' Runs whether or not a row was found. It passes the same event args to the supplier
            ' handler, then moves focus to the item code box.
            TxtKdSupplier_Leave(TxtKdSupplier, e)
            TxtKdBarang.Focus()

        End If
    End Sub

End Class
