' Prints a stock-transfer invoice, copies a picked row from LBarang into the item entry fields,
' and loads or numbers a transfer when the user leaves the invoice-number box. On leave, an empty
' box gets a new number built from the date in Tgl1. Otherwise the saved header and its detail
' rows are read into the form and L1, and the buttons switch to update mode. Every query is
' filtered on KodePerusahaan and the text of TxtNoFaktur, and the shared SQL string is rebuilt
' before each use.
Imports System.Data.SqlClient

Partial Public Class Transfer_Stock1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a TOP 1 query for this company and invoice number first. The report is bound and
    ''' Print_Form is shown only when that query returns a row, so a missing invoice does nothing.
    ''' </summary>
    Private Sub Cetak_Faktur()
        Dim report As New Transfer_Stock_Faktur

        SQL = "select top 1 kode_perusahaan from transfer_stock where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"

        Using ds As DataSet = BindingTrans(SQL, False)
            If ds.Tables("MyTable").Rows.Count <> 0 Then
                With Print_Form
                    report.SetDataSource(ds)
                    report.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)

                    ' The selection formula repeats the filter of the existence query, with single
                    ' quotes doubled in the same way, so the report shows the record that was just
                    ' checked.
                    CRSF = "{Transfer_Stock.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Transfer_Stock.No_faktur} = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"
                    report.RecordSelectionFormula = CRSF

                    report.SummaryInfo.ReportTitle = ""

                    ' Without the EndsWith guard the suffix would be added again on every print
                    ' while Print_Form is reused. A title of "Print" becomes "Print | Faktur
                    ' Transfer Stock" once and then stays that way.
                    If Not .Text.EndsWith(" | Faktur Transfer Stock") Then .Text &= " | Faktur Transfer Stock"

                    .CrystalReportViewer1.ReportSource = report
                    .CrystalReportViewer1.DisplayGroupTree = False

                    .Refresh()
                    .Show()
                End With
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Copies the focused row into the entry fields by column: 0 name, 1 code, 2 stock, 4 selling
    ''' price, 5 purchase price, 6 purchase invoice, 7 purchase sequence, 8 purchase date. Column 3
    ''' is not read. This needs a focused item.
    ''' </summary>
    Private Sub LBarang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBarang.DoubleClick
        Dim Kd, NBrg, NFPembelian, StockQ As String
        Dim UrutPemb, HBeli, HJual, TglBeli As String

        NBrg = LBarang.FocusedItem.Text
        Kd = LBarang.FocusedItem.SubItems(1).Text
        StockQ = LBarang.FocusedItem.SubItems(2).Text
        HJual = LBarang.FocusedItem.SubItems(4).Text
        HBeli = LBarang.FocusedItem.SubItems(5).Text
        NFPembelian = LBarang.FocusedItem.SubItems(6).Text
        UrutPemb = LBarang.FocusedItem.SubItems(7).Text
        TglBeli = LBarang.FocusedItem.SubItems(8).Text

        TxtUrut.Text = UrutPemb

        TxtNamaBarang.Text = NBrg
        TxtKdBarang.Text = Kd
        ' The quantity starts at the full stock of the row, and the same value is kept in
        ' TxtStock.
        TxtJlh.Text = StockQ
        TxtHJual.Text = HJual
        ' The purchase price goes through ChangeDotToNothing and is then formatted with N0, which
        ' gives thousands separators and no decimals.
        TxtHBeli.Text = Format(ChangeDotToNothing(HBeli), "N0")
        TxtStock.Text = StockQ
        TxtNFP.Text = NFPembelian
        TxtTglBeli.Text = TglBeli
        LBarang.Visible = False
        TxtJlh.Focus()
    End Sub

    Private Sub LBarang_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBarang.KeyDown
        ' Enter does the same as a double-click. The KeyEventArgs is passed on as the event
        ' argument.
        If e.KeyCode = Keys.Enter Then LBarang_DoubleClick(LBarang, e)
    End Sub

    Private Sub TxtNoFaktur_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNoFaktur.KeyPress
        ' Enter only moves focus to CmbAsal. Leaving the box this way raises TxtNoFaktur_Leave,
        ' which does the lookup.
        If e.KeyChar = Chr(13) Then
            CmbAsal.Focus()
            Exit Sub
        End If
    End Sub

    Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        ' For an empty box, yyMMdd gives six digits and "TS" adds two, making the eight-character
        ' prefix that the Left(no_faktur,8) filter compares against. Get_Last_Number supplies the
        ' rest of the number.
        If TxtNoFaktur.Text.Trim.Length = 0 Then
            TxtNoFaktur.Text = Format(Tgl1.Value, "yyMMdd") & "TS" & General_Class.Get_Last_Number("Transfer_Stock", "no_faktur", 3, "Kode_perusahaan", KodePerusahaan, "And", "Left(no_faktur,8)", Format(Tgl1.Value, "yyMMdd") & "TS")
            Exit Sub
        End If

        ' V takes On_Transit from the first row only, because header columns repeat on every
        ' joined row.
        Dim V As String = ""
        OpenConn()
        ' The join returns one row per detail line. It matches details to Barang on every key
        ' column, so a detail line with no matching Barang row is left out.
        SQL = "SELECT dbo.Transfer_Stock.No_Faktur, dbo.Transfer_Stock.Tanggal, dbo.Transfer_Stock.Keterangan, "
        SQL &= "dbo.Transfer_Stock.Gudang_Asal, dbo.Transfer_Stock.Gudang_Transit, dbo.Transfer_Stock.Gudang_Tujuan, dbo.Transfer_Stock.On_Transit, "
        SQL &= "dbo.Transfer_Stock_Details.Gudang_Asal AS Kode_Stock_Owner, dbo.Transfer_Stock_Details.Kode_Jenis, "
        SQL &= "dbo.Transfer_Stock_Details.Kode_Merk, dbo.Transfer_Stock_Details.Kode_Kategori, "
        SQL &= "dbo.Transfer_Stock_Details.Kode_Barang, dbo.Transfer_Stock_Details.Kode_Modal, "
        SQL &= "dbo.Transfer_Stock_Details.Kode_Supplier, dbo.Barang.Satuan, "
        SQL &= "dbo.Transfer_Stock_Details.Jumlah, dbo.Transfer_Stock_Details.Harga_Beli, "
        SQL &= "dbo.Transfer_Stock_Details.Harga_Jual, dbo.Transfer_Stock_Details.Total, "
        SQL &= "dbo.Transfer_Stock_Details.NF_Pembelian, dbo.Transfer_Stock_Details.Urut_Pembelian, dbo.Transfer_Stock_Details.Tgl_Beli "
        SQL &= "FROM dbo.Transfer_Stock INNER JOIN "
        SQL &= "dbo.Transfer_Stock_Details ON dbo.Transfer_Stock.Kode_Perusahaan = dbo.Transfer_Stock_Details.Kode_Perusahaan AND "
        SQL &= "dbo.Transfer_Stock.No_Faktur = dbo.Transfer_Stock_Details.No_Faktur INNER JOIN "
        SQL &= "dbo.Barang ON dbo.Transfer_Stock_Details.Kode_Perusahaan = dbo.Barang.Kode_Perusahaan AND "
        SQL &= "dbo.Transfer_Stock_Details.Gudang_Asal = dbo.Barang.Kode_Stock_Owner And "
        SQL &= "dbo.Transfer_Stock_Details.Kode_Jenis = dbo.Barang.Kode_Jenis AND dbo.Transfer_Stock_Details.Kode_Merk = dbo.Barang.Kode_Merk AND "
        SQL &= "dbo.Transfer_Stock_Details.Kode_Kategori = dbo.Barang.Kode_Kategori And "
        SQL &= "dbo.Transfer_Stock_Details.Kode_Barang = dbo.Barang.Kode_Barang And dbo.Transfer_Stock_Details.Kode_Modal = dbo.Barang.Kode_Modal And "
        SQL &= "dbo.Transfer_Stock_Details.Kode_Supplier = dbo.Barang.Kode_Supplier "
        SQL &= "WHERE dbo.Transfer_Stock.Kode_Perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "dbo.Transfer_Stock.No_Faktur = '" & TxtNoFaktur.Text.Replace("'", "''") & "'"

        Using Rd As SqlDataReader = Open(SQL, False)
            With Rd
                ' The first row fills the header once and adds one item. The Do While loop then
                ' adds the remaining rows, so the two item-building blocks must stay identical.
                If .Read Then
                    L1.Items.Clear()
                    Tgl1.Value = .Item("tanggal")
                    TxtNoFaktur.Text = .Item("no_faktur")
                    CmbAsal.Text = .Item("gudang_asal")
                    CmbTransit.Text = .Item("gudang_transit")
                    CmbTujuan.Text = .Item("gudang_tujuan")
                    TxtKet.Text = .Item("keterangan")
                    V = .Item("on_transit")
                    ' For UserLevel "3", kode_modal is replaced with XXX in the item text and the
                    ' purchase price is shown as "0".
                    If UserLevel = "3" Then
                        ' The item text is the seven key parts joined with "|". The sub-items
                        ' follow in this order: kode_barang, jumlah, satuan, harga_jual,
                        ' harga_beli, nf_pembelian, urut_pembelian, tgl_beli.
                        Lv = L1.Items.Add(.Item("Kode_Stock_Owner") & "|" & .Item("kode_jenis") & "|" & .Item("kode_merk") & "|" & .Item("kode_kategori") & "|" & .Item("kode_barang") & "|XXX|" & .Item("kode_supplier"))
                    Else
                        Lv = L1.Items.Add(.Item("Kode_Stock_Owner") & "|" & .Item("kode_jenis") & "|" & .Item("kode_merk") & "|" & .Item("kode_kategori") & "|" & .Item("kode_barang") & "|" & .Item("kode_modal") & "|" & .Item("kode_supplier"))
                    End If

                    Lv.SubItems.Add(.Item("kode_barang"))
                    Lv.SubItems.Add(.Item("jumlah"))
                    Lv.SubItems.Add(.Item("satuan"))
                    Lv.SubItems.Add(Format(.Item("harga_jual"), "N0"))
                    If UserLevel = "3" Then
                        Lv.SubItems.Add("0")
                    Else
                        Lv.SubItems.Add(Format(.Item("harga_beli"), "N0"))
                    End If
                    Lv.SubItems.Add(.Item("nf_pembelian"))
                    Lv.SubItems.Add(.Item("urut_pembelian"))
                    Lv.SubItems.Add(Format(.Item("tgl_beli"), "yyyy-MM-dd HH:mm:ss"))

                    Do While .Read
                        If UserLevel = "3" Then
                            Lv = L1.Items.Add(.Item("Kode_Stock_Owner") & "|" & .Item("kode_jenis") & "|" & .Item("kode_merk") & "|" & .Item("kode_kategori") & "|" & .Item("kode_barang") & "|XXX|" & .Item("kode_supplier"))
                        Else
                            Lv = L1.Items.Add(.Item("Kode_Stock_Owner") & "|" & .Item("kode_jenis") & "|" & .Item("kode_merk") & "|" & .Item("kode_kategori") & "|" & .Item("kode_barang") & "|" & .Item("kode_modal") & "|" & .Item("kode_supplier"))
                        End If

                        Lv.SubItems.Add(.Item("kode_barang"))
                        Lv.SubItems.Add(.Item("jumlah"))
                        Lv.SubItems.Add(.Item("satuan"))
                        Lv.SubItems.Add(Format(.Item("harga_jual"), "N0"))
                        If UserLevel = "3" Then
                            Lv.SubItems.Add("0")
                        Else
                            Lv.SubItems.Add(Format(.Item("harga_beli"), "N0"))
                        End If
                        Lv.SubItems.Add(.Item("nf_pembelian"))
                        Lv.SubItems.Add(.Item("urut_pembelian"))
                        Lv.SubItems.Add(Format(.Item("tgl_beli"), "yyyy-MM-dd HH:mm:ss"))
                    Loop

                    ' HitungAll runs once after all rows are in L1. The save button then becomes
                    ' Update, and delete and print are enabled.
                    Call HitungAll()
                    BtnSimpan.Text = "&Update"
                    BtnHapus.Enabled = True
                    BtnCetak.Enabled = True

                    ' An On_Transit value of "T" means the transfer has been received. The form is
                    ' cleared with Kosong and the Sub exits early. CloseConn is called here
                    ' because the exit skips the CloseConn at the end, while Using still disposes
                    ' the reader.
                    If V = "T" Then
                        MessageBox.Show("Transfer stock sudah diterima . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call Kosong()
                        CmbAsal.Focus()
                        CloseConn()
                        Exit Sub
                    Else
                        TxtKdBarang.Focus()
                    End If
                Else
                    ' When no row is found, a warning is shown, Kosong runs, and focus goes to the
                    ' date.
                    MessageBox.Show("Nomor Faktur tidak ditemukan . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Call Kosong()
                    Tgl1.Focus()
                End If
            End With
        End Using
        ' Closes the connection opened by OpenConn in both the found-and-not-received path and the
        ' not-found path.
        CloseConn()
    End Sub
End Class
