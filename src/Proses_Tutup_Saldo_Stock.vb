Imports System.Data.SqlClient
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
''' <summary>
''' Form that closes one monthly stock period for one stock owner. For every item of that owner it
''' takes the previous period's closing quantity and applies the period's purchases, returns, sales,
''' adjustments, incoming stock and transit transfers. It then writes the result and the rounded
''' buying price into Saldo_Stock under a year-plus-month period key. The load handler fills the
''' choices, the KeyPress handlers chain Enter-key focus between the inputs, and BtnProses_Click
''' does all of the database work.
''' </summary>
Public Class Proses_Tutup_Saldo_Stock

    ''' <summary>
    ''' Closes the form; BtnProses_Click disables this button while a run is in progress, so the
    ''' form cannot be closed from here mid-run.
    ''' </summary>
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prepares the inputs: the stock owner list comes from the database, and the month and year
    ''' default to today. The connection is opened only for the owner query and closed again,
    ''' because BtnProses_Click opens its own.
    ''' </summary>
    Private Sub Proses_Tutup_Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        OpenConn()

        '~~> isi combo stock owner
        CmbSO.Items.Clear()
        ' Each entry is stored as "code | jenis", for example "SO1 | TRANSIT". BtnProses_Click
        ' later splits the selected text on "|" to get the owner code and whether it is a transit
        ' owner, so this format must not change.
        Using RSX As SqlDataReader = Open("select kode_stock_owner,jenis from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' order by kode_stock_owner", False)
            Do While RSX.Read
                CmbSO.Items.Add(RSX.Item("kode_stock_owner") & " | " & RSX.Item("jenis"))
            Loop
        End Using
        ' Preselects the first owner when at least one exists; with no owners the combo stays at
        ' -1 and BtnProses_Click refuses to run.
        If CmbSO.Items.Count > 0 Then CmbSO.SelectedIndex = 0

        ' Closed here because the connection is only needed while reading the owner list.
        CloseConn()

        '~~> isi combo bulan tahun
        CmbBulan.Items.Clear()
        ' Month names are added in calendar order so that SelectedIndex + 1 is the month number
        ' used for GetPeriod, GetBulanMinSatu and the Periode key.
        CmbBulan.Items.Add("Januari")
        CmbBulan.Items.Add("Februari")
        CmbBulan.Items.Add("Maret")
        CmbBulan.Items.Add("April")
        CmbBulan.Items.Add("Mei")
        CmbBulan.Items.Add("Juni")
        CmbBulan.Items.Add("Juli")
        CmbBulan.Items.Add("Agustus")
        CmbBulan.Items.Add("September")
        CmbBulan.Items.Add("Oktober")
        CmbBulan.Items.Add("November")
        CmbBulan.Items.Add("Desember")
        ' Format "MM" gives a two-digit month, for example "03", which CInt turns into 3;
        ' subtracting 1 turns it into the zero-based combo index, here 2 for Maret.
        CmbBulan.SelectedIndex = CInt(Format(Now.Date, "MM")) - 1

        ' Defaults to the current four-digit year, which passes the 4-character check in
        ' BtnProses_Click.
        TxtTahun.Text = Format(Now.Date, "yyyy")

        ' The label is reused during processing for "n of total" progress text, so it starts
        ' empty.
        LblInfo.Text = ""

        CmbBulan.Focus()
    End Sub

    ''' <summary>
    ''' Enter (character 13) moves focus from month to year, continuing the owner → month → year →
    ''' button chain.
    ''' </summary>
    Private Sub CmbBulan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbBulan.KeyPress
        If e.KeyChar = Chr(13) Then TxtTahun.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves on to the Proses button. All other keys except digits and backspace are
    ''' discarded, so the year can normally be typed only as digits.
    ''' </summary>
    Private Sub TxtTahun_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTahun.KeyPress
        If e.KeyChar = Chr(13) Then BtnProses.Focus()

        ' In VB And binds tighter than Or, so this reads as (digit "0"–"9") Or backspace. Any
        ' other key, Enter included, fails the test.
        If Not (e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8)) Then
            ' Setting the key character to Chr(0) cancels the keystroke, so the rejected character
            ' never reaches the text box; Enter has already moved focus by this point.
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Runs the closing for the selected owner and period. It validates the inputs, asks for
    ''' confirmation, loads the owner's items, computes each item's closing quantity from the
    ''' previous balance plus signed movement totals, then inserts or updates the Saldo_Stock row.
    ''' Any exception is logged together with the last SQL text and shown, and the buttons are
    ''' re-enabled in both cases.
    ''' </summary>
    Private Sub BtnProses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnProses.Click
        If CmbSO.SelectedIndex = -1 Then
            MessageBox.Show("Stock owner harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbSO.Focus()
            Exit Sub
        End If

        If CmbBulan.SelectedIndex = -1 Then
            MessageBox.Show("Bulan proses harus diisi . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CmbBulan.Focus()
            Exit Sub
        End If

        ' Only the length is checked here: after trimming, the year must be exactly four
        ' characters; the KeyPress filter is what keeps it to digits.
        If TxtTahun.Text.Trim.Length <> 4 Then
            MessageBox.Show("Tahun harus diisi 4 digit . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            TxtTahun.Focus()
            Exit Sub
        End If

        Dim barisData As String
        Dim saldo_stock, harga As Double

        ' The run continues only when the answer is Yes.
        barisData = MessageBox.Show("Proses tutup stock . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If barisData = System.Windows.Forms.DialogResult.No Then Exit Sub

        ' Both buttons are disabled so that Application.DoEvents inside the item loop cannot start
        ' a second run or close the form mid-run; they are turned back on after the Try block
        ' whether it succeeds or fails.
        BtnProses.Enabled = False
        BtnExit.Enabled = False
        Try
            ' One connection is opened for the whole run and closed at the end of the Try or in
            ' the Catch.
            OpenConn()

            ' For "SO1 | TRANSIT" this gives xSplit(0) = "SO1 " and xSplit(1) = " TRANSIT"; every
            ' later use trims them before comparing or inserting.
            xSplit = CmbSO.Text.Split("|")
            ' GetPeriod's result is split on "|"; parts 0 and 1 are the lower and upper bounds of
            ' every tanggal or tgl_terima BETWEEN filter below, so all movements are limited to
            ' the chosen month.
            xSplit2 = GetPeriod(CmbBulan.SelectedIndex + 1, TxtTahun.Text).Split("|")

            '~~> isi data item
            SQL = "select kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier,harga_beli "
            SQL = SQL & "from barang "
            ' Only items of the selected owner are processed; the seven key columns together
            ' identify one stock line and are repeated in every movement query.
            SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & xSplit(0).Trim & "' "
            SQL = SQL & "order by kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier"

            ' Binding returns a DataSet whose result table is named "MyTable"; the Using block
            ' disposes it once all items have been processed.
            Using TBarang As DataSet = Binding(SQL, True)
                With TBarang.Tables("MyTable")
                    ' With no items there is nothing to close, so the user is warned and nothing
                    ' is written.
                    If .Rows.Count = 0 Then
                        MessageBox.Show("Tidak ada data barang yang dapat diproses . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        CmbSO.Focus()
                    Else

                    '~~> bar control
                    ProgressBar1.Minimum = 0
                    ' The bar's maximum equals the item count and it advances by one per item, so
                    ' it is full exactly when the last item is done.
                    ProgressBar1.Maximum = .Rows.Count
                    ProgressBar1.Value = 0

                    For a As Integer = 0 To .Rows.Count - 1
                        ' Lets the form repaint the progress bar and label between items during
                        ' this long synchronous loop; the disabled buttons keep the user from
                        ' starting a second run meanwhile.
                        Application.DoEvents()

                        '~~> ambil harga beli
                        saldo_stock = 0
                        ' harga_beli is rounded to whole units with Math.Round's default banker's
                        ' rounding, for example 1250.5 → 1250 and 1251.5 → 1252; this value is
                        ' stored as harga.
                        harga = Math.Round(.Rows(a).Item("harga_beli"), 0)

                        '~~> ambil saldo stock sebelumnya
                        '   isi dulu di saldo stock
                        SQL = "Select jumlah From Saldo_Stock "
                        SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & .Rows(a).Item("kode_stock_owner") & "' and "
                        SQL = SQL & "kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                        SQL = SQL & "kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                        SQL = SQL & "kode_modal = '" & .Rows(a).Item("kode_modal") & "' and kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                        ' The opening quantity is the previous period's closing row, whose key
                        ' GetBulanMinSatu builds from this month and year; the owner matches the
                        ' selected one because the item query filtered on it.
                        SQL = SQL & "Periode = '" & GetBulanMinSatu(CmbBulan.SelectedIndex + 1, TxtTahun.Text) & "'"

                        Using RSxy As DataSet = Binding(SQL, True)
                            If RSxy.Tables("MyTable").Rows.Count > 0 Then
                                ' Starts from the previous closing; when the previous period was
                                ' never closed for this item, the opening is 0.
                                saldo_stock = RSxy.Tables("MyTable").Rows(0).Item("jumlah")
                            Else
                                saldo_stock = 0
                            End If
                        End Using

                        ' Progress is updated before the movement queries, for example "3 of 120 |
                        ' SO1 (BRG01) ".
                        ProgressBar1.Value = ProgressBar1.Value + 1
                        LblInfo.Text = a + 1 & " of " & .Rows.Count & " | " & .Rows(a).Item("kode_stock_owner") & " (" & .Rows(a).Item("kode_barang") & ") "

                        '~~> ambil terima pembelian
                        SQL = "SELECT isnull(sum(b.jumlah),0) as Jumlah "
                        SQL = SQL & "FROM purchase as a inner join purchase_details as b on "
                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
                        SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & .Rows(a).Item("kode_stock_owner") & "' and "
                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                        SQL = SQL & "a.tanggal between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "' and "
                        ' Only purchase documents whose no_faktur has "PI" at positions 7–8 count
                        ' as goods received; SQL substring positions start at 1.
                        SQL = SQL & "substring(a.no_faktur,7,2) = 'PI'"

                        Using RSx As DataSet = Binding(SQL, True)
                            ' isnull(sum(...),0) always returns exactly one row, so this loop runs
                            ' once and adds the total, which is 0 when there were no purchases.
                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                    saldo_stock = saldo_stock + RSx.Tables("MyTable").Rows(b).Item("jumlah")
                                Next
                            End If
                        End Using

                        '~~> ambil retur beli (negatif)
                        SQL = "SELECT isnull(sum(b.jumlah),0) as Jumlah "
                        SQL = SQL & "FROM retur_pembelian as a inner join retur_pembelian_details as b on "
                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_retur_beli = b.no_retur_beli "
                        SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & .Rows(a).Item("kode_stock_owner") & "' and "
                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                        SQL = SQL & "a.tanggal between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "'"

                        Using RSx As DataSet = Binding(SQL, True)
                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                    ' The purchase-return total is subtracted; this and every
                                    ' later movement total passes through General_Class.CekZERO
                                    ' before use, while the purchase total does not.
                                    saldo_stock = saldo_stock - General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                Next
                            End If
                        End Using

                        '~~> ambil penjualan (negatif)
                        SQL = "SELECT isnull(sum(b.jumlah),0) as Jumlah "
                        SQL = SQL & "from Penjualan as a inner join Penjualan_details as b on "
                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
                        SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & .Rows(a).Item("kode_stock_owner") & "' and "
                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                        ' Sales in the period reduce the quantity.
                        SQL = SQL & "a.tanggal between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "' "

                        Using RSx As DataSet = Binding(SQL, True)
                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                    ' Worked example: opening 10, purchases 5, purchase returns 0,
                                    ' sales 3 gives 10 + 5 − 0 − 3 = 12 at this point.
                                    saldo_stock = saldo_stock - General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                Next
                            End If
                        End Using

                        '~~> ambil retur penjualan (positif)
                        SQL = "SELECT isnull(sum(b.jumlah),0) as Jumlah "
                        SQL = SQL & "FROM Retur_Penjualan as a inner join Retur_penjualan_details as b on "
                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_retur_jual = b.no_retur_jual "
                        SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & .Rows(a).Item("kode_stock_owner") & "' and "
                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                        ' Sales returns come back into stock, so they are added; continuing the
                        ' example, a return of 1 gives 13.
                        SQL = SQL & "a.tanggal between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "'"

                        Using RSx As DataSet = Binding(SQL, True)
                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                    saldo_stock = saldo_stock + General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                Next
                            End If
                        End Using

                        '~~> ambil nilai adjustment masuk
                        SQL = "SELECT isnull(sum(b.jumlah),0) as Jumlah "
                        SQL = SQL & "from adjustment as a inner join adjustment_details as b on "
                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_adjustment = b.kode_adjustment "
                        SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & .Rows(a).Item("kode_stock_owner") & "' and "
                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                        SQL = SQL & "a.tanggal between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "' and "
                        ' Adjustment details with pembeda "I" are inbound and are added.
                        SQL = SQL & "b.pembeda = 'I'"

                        Using RSx As DataSet = Binding(SQL, True)
                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                    saldo_stock = saldo_stock + General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                Next
                            End If
                        End Using

                        '~~> ambil nilai adjustment keluar
                        SQL = "SELECT isnull(sum(b.jumlah),0) as Jumlah "
                        SQL = SQL & "from adjustment as a inner join adjustment_details as b on "
                        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_adjustment = b.kode_adjustment "
                        SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & .Rows(a).Item("kode_stock_owner") & "' and "
                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                        SQL = SQL & "a.tanggal between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "' and "
                        SQL = SQL & "b.pembeda = 'O'"

                        Using RSx As DataSet = Binding(SQL, True)
                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                    saldo_stock = saldo_stock - General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                Next
                            End If
                        End Using

                        '~~> ambil nilai transfer masuk
                        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah "
                        SQL = SQL + "from stock_in as a inner join stock_in_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL + "a.no_faktur = b.no_faktur "
                        SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and b.kode_stock_owner = '" & .Rows(a).Item("kode_stock_owner") & "' and "
                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                        ' Incoming stock documents in the period are added; like every query
                        ' above, this one matches the detail row's stock owner.
                        SQL = SQL & "a.tanggal between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "' "

                        Using RSx As DataSet = Binding(SQL, True)
                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                    saldo_stock = saldo_stock + General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                Next
                            End If
                        End Using

                        '~~> jika saya TRANSIT maka ambil transfer stock transit dengan gudang except gudang ini
                        If xSplit(1).Trim.ToUpper = "TRANSIT" Then
                            '~~> ambil data gudang except gudang ini
                            SQL = "select * from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner <> '" & xSplit(0).Trim & "' and jenis = 'NON TRANSIT'"
                            Using RSy As DataSet = Binding(SQL, True)
                                If RSy.Tables("MyTable").Rows.Count <> 0 Then
                                    For x As Integer = 0 To RSy.Tables("MyTable").Rows.Count - 1
                                        '~~> ambil transfer transit tujuan (positif)
                                        SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                                        ' Goods dispatched from warehouse x through this transit
                                        ' owner, dated by tanggal within the period, are now held
                                        ' in transit and are added.
                                        SQL = SQL + "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                                        SQL = SQL + "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                                        SQL = SQL & "a.gudang_asal = '" & RSy.Tables("MyTable").Rows(x).Item("kode_stock_owner") & "' and b.gudang_transit = '" & xSplit(0).Trim & "' and "
                                        SQL = SQL & "a.tanggal between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "'"

                                        Using RSx As DataSet = Binding(SQL, True)
                                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                                    saldo_stock = saldo_stock + General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                                Next
                                            End If
                                        End Using

                                        '~~> ambil transfer transit tujuan terima (negatif)
                                        SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                                        SQL = SQL + "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                                        SQL = SQL + "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                                        ' Transfers toward warehouse x through this transit owner
                                        ' that were received (terima "Y") with tgl_terima in the
                                        ' period have left transit, so they are subtracted.
                                        SQL = SQL & "a.gudang_tujuan = '" & RSy.Tables("MyTable").Rows(x).Item("kode_stock_owner") & "' and b.gudang_transit = '" & xSplit(0).Trim & "' and "
                                        SQL = SQL & "a.tgl_terima between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "' and "
                                        SQL = SQL + "a.on_transit = 'T' and b.terima = 'Y' "

                                        Using RSx As DataSet = Binding(SQL, True)
                                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                                    saldo_stock = saldo_stock - General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                                Next
                                            End If
                                        End Using

                                        '~~> ambil transfer transit 2x yg kembali (negatif)
                                        '   kalau kondisi nonexcept maka maka ini dianggap positif
                                        SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                                        SQL = SQL + "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                                        SQL = SQL + "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                                        SQL = SQL & "a.gudang_asal = '" & RSy.Tables("MyTable").Rows(x).Item("kode_stock_owner") & "' and b.gudang_transit = '" & xSplit(0).Trim & "' and "
                                        SQL = SQL & "a.tgl_terima between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "' and "
                                        SQL = SQL + "a.on_transit = 'T' and b.terima = 'T' "

                                        Using RSx As DataSet = Binding(SQL, True)
                                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                                    saldo_stock = saldo_stock - General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                                Next
                                            End If
                                        End Using
                                    Next
                                End If
                            End Using
                        End If

                        '~~> jika saya NON TRANSIT maka ambil transfer stock transit yg dariku atau ke saya
                        If xSplit(1).Trim.ToUpper = "NON TRANSIT" Then
                            ' A NON TRANSIT owner's transfers always pass through a TRANSIT owner,
                            ' so each TRANSIT owner other than itself is visited for the three
                            ' movements below; an owner whose jenis matches neither value skips
                            ' both branches.
                            SQL = "select * from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner <> '" & xSplit(0).Trim & "' and jenis = 'TRANSIT'"
                            Using RSy As DataSet = Binding(SQL, True)
                                If RSy.Tables("MyTable").Rows.Count <> 0 Then
                                    For x As Integer = 0 To RSy.Tables("MyTable").Rows.Count - 1
                                        '~~> hitung transfer stock yg telah di terima ke saya atau
                                        '   transfer stock sendiri yg telah di terima
                                        SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                                        SQL = SQL + "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                                        SQL = SQL + "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                                        ' Transfers addressed to this owner through transit x that
                                        ' were received (terima "Y") within the period by
                                        ' tgl_terima are added.
                                        SQL = SQL & "a.gudang_tujuan = '" & xSplit(0).Trim & "' and b.gudang_transit = '" & RSy.Tables("MyTable").Rows(x).Item("kode_stock_owner") & "' and "
                                        SQL = SQL + "a.on_transit = 'T' and b.terima = 'Y' and "
                                        SQL = SQL & "a.tgl_terima between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "'"

                                        Using RSx As DataSet = Binding(SQL, True)
                                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                                    saldo_stock = saldo_stock + General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                                Next
                                            End If
                                        End Using

                                        '~~> hitung transfer stock yg telah di terima ke saya atau
                                        '   transfer stock sendiri yg telah di terima tapi di tolak
                                        SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                                        SQL = SQL + "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                                        SQL = SQL + "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                                        ' This owner's own transfers through transit x marked
                                        ' terima "T", dated by tgl_terima in the period, are added
                                        ' back, offsetting the dispatch subtraction below.
                                        SQL = SQL & "a.gudang_asal = '" & xSplit(0).Trim & "' and b.gudang_transit = '" & RSy.Tables("MyTable").Rows(x).Item("kode_stock_owner") & "' and "
                                        SQL = SQL + "a.on_transit = 'T' and b.terima = 'T' and "
                                        SQL = SQL & "a.tgl_terima between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "'"

                                        Using RSx As DataSet = Binding(SQL, True)
                                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                                    saldo_stock = saldo_stock + General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                                Next
                                            End If
                                        End Using

                                        '~~> hitung yg sudah jadi transfer stock
                                        SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                                        SQL = SQL + "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                                        SQL = SQL + "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "b.kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and b.kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                                        SQL = SQL & "b.kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and b.kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                                        SQL = SQL & "b.kode_modal = '" & .Rows(a).Item("kode_modal") & "' and b.kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' and "
                                        ' Everything this owner dispatched through transit x,
                                        ' dated by tanggal in the period, is subtracted whatever
                                        ' its status. With the previous query, 4 units sent and
                                        ' then returned in the same month net to −4 + 4 = 0.
                                        SQL = SQL & "a.gudang_asal = '" & xSplit(0).Trim & "' and b.gudang_Transit = '" & RSy.Tables("MyTable").Rows(x).Item("kode_stock_owner") & "' and "
                                        SQL = SQL & "a.tanggal between '" & xSplit2(0).Trim & "' and '" & xSplit2(1).Trim & "'"

                                        Using RSx As DataSet = Binding(SQL, True)
                                            If RSx.Tables("MyTable").Rows.Count <> 0 Then
                                                For b As Integer = 0 To RSx.Tables("MyTable").Rows.Count - 1
                                                    saldo_stock = saldo_stock - General_Class.CekZERO(RSx.Tables("MyTable").Rows(b).Item("jumlah"))
                                                Next
                                            End If
                                        End Using
                                    Next
                                End If
                            End Using
                        End If

                        '~~> isi dulu di saldo stock
                            '~~> ambil dulu saldo
                            SQL = "Select * From Saldo_Stock "
                            ' Looks for an existing row for the current period and item, which
                            ' decides between insert and update, so rerunning a period overwrites
                            ' the row instead of adding another.
                            SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
                            ' The Periode key is year plus two-digit month. Because + binds
                            ' tighter than &, index 2 gives "0" & 3 = "03"; index 11 gives "012",
                            ' which Right(…, 2) cuts to "12".
                            SQL = SQL & "Periode = '" & TxtTahun.Text & Strings.Right("0" & CmbBulan.SelectedIndex + 1, 2) & "' and "
                            SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                            SQL = SQL & "kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                            SQL = SQL & "kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                            SQL = SQL & "kode_modal = '" & .Rows(a).Item("kode_modal") & "' and kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' "
                            '~~> cek data sebelumnya
                            Using RSx As DataSet = Binding(SQL, True)
                                ' No existing row leads to an insert of the owner, item keys,
                                ' computed quantity and rounded price.
                                If RSx.Tables("MyTable").Rows.Count = 0 Then
                                    SQL = "Insert Into Saldo_stock (kode_perusahaan,periode,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,kode_modal,kode_supplier,"
                                    SQL = SQL & "jumlah,harga)"
                                    SQL = SQL & "Values('" & KodePerusahaan & "','" & TxtTahun.Text & Strings.Right("0" & CmbBulan.SelectedIndex + 1, 2) & "','"
                                    SQL = SQL & xSplit(0).Trim & "','" & .Rows(a).Item("kode_jenis") & "','" & .Rows(a).Item("kode_merk") & "','"
                                    SQL = SQL & .Rows(a).Item("kode_kategori") & "','" & .Rows(a).Item("kode_barang") & "','" & .Rows(a).Item("kode_modal") & "','"
                                    SQL = SQL & .Rows(a).Item("kode_supplier") & "','" & saldo_stock & "','" & harga & "')"
                                Else
                                    ' An existing row has its quantity and price replaced, not
                                    ' added to, so the stored closing always reflects only this
                                    ' run's calculation.
                                    SQL = "Update Saldo_Stock "
                                    SQL = SQL & "Set jumlah = '" & saldo_stock & "', harga = '" & harga & "' "
                                    SQL = SQL & "Where Kode_Perusahaan = '" & KodePerusahaan & "' and "
                                    SQL = SQL & "Periode = '" & TxtTahun.Text & Strings.Right("0" & CmbBulan.SelectedIndex + 1, 2) & "' and "
                                    SQL = SQL & "kode_stock_owner = '" & xSplit(0).Trim & "' and "
                                    SQL = SQL & "kode_jenis = '" & .Rows(a).Item("kode_jenis") & "' and kode_merk = '" & .Rows(a).Item("kode_Merk") & "' and "
                                    SQL = SQL & "kode_kategori = '" & .Rows(a).Item("kode_kategori") & "' and kode_barang = '" & .Rows(a).Item("kode_barang") & "' and "
                                    SQL = SQL & "kode_modal = '" & .Rows(a).Item("kode_modal") & "' and kode_supplier = '" & .Rows(a).Item("kode_supplier") & "' "
                                End If

                                ' A statement is executed only when the quantity is nonzero or a
                                ' row already exists. Items with no balance and no prior row get
                                ' no row, while an existing row is still overwritten, even with 0.
                                If saldo_stock <> 0 OrElse RSx.Tables("MyTable").Rows.Count <> 0 Then Execute(SQL, True)
                            End Using
                    Next
                    End If
                End With
            End Using

            ' Reached only after all items have been written without an exception.
            CloseConn()

            MessageBox.Show("Proses tutup stock selesai . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LblInfo.Text = ""
            ' Resets the progress display so a later run starts from an empty bar and label.
            ProgressBar1.Value = 0
        Catch ex As Exception
            ' The connection is closed on failure as well; items already written before the error
            ' keep their new values.
            CloseConn()
            ' SQL still holds the statement being built or run when the error happened, so the log
            ' line shows which query failed along with the message.
            WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " " & SQL)
            MessageBox.Show(ex.Message)
        End Try
        ' These run after the Try block on both success and failure, so the form never stays
        ' locked after a run.
        BtnProses.Enabled = True
        BtnExit.Enabled = True

        CmbSO.Focus()
    End Sub

    ''' <summary>
    ''' Enter in the owner combo moves focus to the month combo, the first step of the keyboard
    ''' chain.
    ''' </summary>
    Private Sub ComboBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        If e.KeyChar = Chr(13) Then
            CmbBulan.Focus()
        End If
    End Sub

End Class
