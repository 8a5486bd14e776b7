Imports System.Data.SqlClient

''' <summary>
''' Builds a stock movement summary for one stock owner over a date range, by quantity and by value,
''' and shows it as a printed report. Loading the form fills the stock owner list for the current
''' user and company. The print button first works out an opening balance from a saved period
''' balance plus any movements between the first of the month and the day before the start date. It
''' then clears the user's rows in Kepala_Rekap and writes one row per movement category, carrying a
''' running balance forward. Finally it reads those rows back into the report.
''' </summary>
Public Class L_Kepala_Rekap

    ''' <summary>
    ''' Both dates start on today, so the default range is a single day. The stock owner list is
    ''' limited to the codes linked to the current company and user in users_stock_owner, sorted by
    ''' code.
    ''' </summary>
    Private Sub Keluar_Barang_Per_Hari_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Tgl1.Value = Now.Date : Tgl2.Value = Now.Date
        ' The value is built as a "year/month/01" string and relies on implicit string-to-date
        ' conversion, giving the first day of Tgl1's month. The print handler rebuilds this value
        ' before using it as the start of the catch-up window.
        TglSaldo.Value = Year(Tgl1.Value) & "/" & Month(Tgl1.Value) & "/01"
        CmbValue.Items.Clear()
        ' The order of these items matters: BtnCetak_Click reads SelectedIndex 0 as "no value
        ' filter", 1 as flag_value 'Y' and 2 as flag_value 'T'.
        CmbValue.Items.Add("Gabungan") : CmbValue.Items.Add("Value") : CmbValue.Items.Add("Non Value")
        CmbSO.Items.Clear()
        OpenConn()
        CmbSO.Items.Clear() : CmbSO.SelectedIndex = -1
        ' Each row read adds one code to CmbSO. If the user has no linked stock owners, the list
        ' stays empty and CmbSO.Text is what ends up in every report query.
        Using DR As SqlDataReader = Open("Select kode_stock_owner from users_stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "' order by kode_stock_owner", False)
            Do While DR.Read
                CmbSO.Items.Add(DR.Item("kode_stock_owner"))
            Loop
        End Using
        ' The connection is opened only for the length of this lookup. BtnCetak_Click opens its
        ' own connection again when printing.
        CloseConn()
    End Sub

    ''' <summary>
    ''' Adds the "Jumlah" column over every row returned by the query passed in and returns the
    ''' total. With no rows it returns 0. The query is run through Binding, and its result is read
    ''' from the table named "MyTable", like every other query in this form.
    ''' </summary>
    Function GetSaldoSebelum(ByVal Query As String) As Double
        Dim JmlRec As Integer
        Dim Saldo As Double
        Saldo = 0
        Using DS As DataSet = Binding(Query, False)
            With DS.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    For JmlRec = 0 To .Rows.Count - 1
                        ' Each row's Jumlah goes into a Double through implicit conversion. A
                        ' query that returns several rows, for example one per item type,
                        ' therefore gives their combined quantity.
                        Saldo = Saldo + .Rows(JmlRec).Item("Jumlah")
                    Next
                    GetSaldoSebelum = Saldo
                    Exit Function
                Else
                    GetSaldoSebelum = 0
                    Exit Function
                End If
            End With
        End Using
    End Function

    ''' <summary>
    ''' Runs in four phases that must stay in this order. First the start date and parameter are
    ''' checked. Next the opening balance is computed. Then this user's Kepala_Rekap rows are
    ''' rebuilt one section at a time. Last, the rebuilt rows are passed to the report form. Each
    ''' section reads the balance pairs declared below and moves them forward.
    ''' </summary>
    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        Dim SaldoAwal, SaldoAwal1 As Double
        Dim Ket As String
        ' TS_Akhir_St/TS_Akhir_Rp hold the opening quantity and value and stop changing once the
        ' opening phase is done. They are written as saldostock/saldo on every row.
        ' TS_Akhir1_St/TS_Akhir1_Rp start equal to them and keep running. After each section they
        ' are written as selisihstock/selisih, so each row shows the balance after that section.
        Dim KurangSt, KurangRp, TS_Akhir_St, TS_Akhir1_St, TambahRp, TS_Akhir_Rp, TS_Akhir1_Rp, TambahSt As Double
        Dim Param, GdgSO As String
        Dim tmp As Integer
        Dim tmpTgl, Tgl2S, Tgl1S As String
        ' A start date later than the end date resets both pickers to today and stops the handler
        ' before any connection is opened.
        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode pertama tidak boleh lebih dari periode kedua . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus() : Exit Sub
        End If

        ' No value filter is chosen yet, so Param could not be worked out. The handler stops here,
        ' before anything is deleted from Kepala_Rekap.
        If CmbValue.SelectedIndex = -1 Then
            MessageBox.Show("Parameter harus diisi . . ! !")
            CmbValue.Focus() : Exit Sub
        End If

        ' This forces the catch-up window to start on the first of Tgl1's month, whatever the user
        ' typed into TglSaldo. Tgl1S below is built from this value.
        TglSaldo.Value = Year(Tgl1.Value) & "/" & Month(Tgl1.Value) & "/01"
        OpenConn()

        Param = ""
        ' Index 1 ("Value") maps to 'Y' and anything else to 'T'. For index 0 ("Gabungan"), 'T' is
        ' set but never used, because every filter clause below is added only when SelectedIndex
        ' is not 0.
        If CmbValue.SelectedIndex = 1 Then
            Param = "Y"
        Else
            Param = "T"
        End If

        ' The four balances are zeroed before the opening query. This way an empty result still
        ' leaves a defined starting point.
        TS_Akhir_St = 0 : TS_Akhir_Rp = 0 : TS_Akhir1_St = 0 : TS_Akhir1_Rp = 0
        ' This reads the stored period balance: the summed quantity and the rounded sum of harga
        ' times jumlah for the selected stock owner. Because the aggregate has no GROUP BY and is
        ' wrapped in isnull, it returns one row with zeros when nothing matches.
        SQL = "select isnull(sum(a.jumlah),0) as jumlah, isnull(ROUND(sum(a.harga * a.jumlah),0),0) as total "
        SQL = SQL & "from saldo_stock as a inner join jenis_barang as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_jenis = b.kode_jenis "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        ' The period string comes from GetBulanMinSatu, called with Tgl1's month and year. The
        ' catch-up window below then covers only the days of Tgl1's own month that come before
        ' Tgl1.
        SQL = SQL & "a.periode = '" & GetBulanMinSatu(Month(Tgl1.Value), Year(Tgl1.Value)) & "' and "
        SQL = SQL & "a.kode_stock_owner = '" & CmbSO.Text & "' "
        ' This same clause is repeated after every movement query in the handler. It keeps item
        ' types whose jenis_barang.flag_value equals Param. With "Gabungan" it is left out, and
        ' all item types count.
        If CmbValue.SelectedIndex <> 0 Then
            SQL = SQL & "And b.flag_value = '" & Param & "'"
        End If
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    ' The opening pair and the running pair start from the same stored balance.
                    ' From here on, only the running pair is moved by the reporting-period
                    ' sections.
                    TS_Akhir_St = .Rows(0)("jumlah")
                    TS_Akhir_Rp = .Rows(0)("total")
                    TS_Akhir1_St = .Rows(0)("jumlah")
                    TS_Akhir1_Rp = .Rows(0)("total")
                Else
                    TS_Akhir_St = 0
                    TS_Akhir_Rp = 0
                    TS_Akhir1_St = 0
                    TS_Akhir1_Rp = 0
                End If
            End With
        End Using

        '------------------------------ menghitung SaldoAwal ---------------------------------
        GdgSO = ""

        ' GdgSO takes the stock owner's jenis. The later comparisons look only for "TRANSIT" or
        ' "NON TRANSIT", without regard to case. Any other value, or an owner that is not found,
        ' leaves it empty, and both sets of transfer queries are then skipped.
        Using DR As SqlDataReader = Open("select jenis from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & CmbSO.Text & "'", False)
            If DR.Read Then
                GdgSO = DR.Item("jenis")
            End If
        End Using

        ' When Tgl1 is the first of a month, the stored balance is already the opening balance and
        ' no catch-up is needed. Otherwise every movement from the first of the month up to the
        ' day before Tgl1 is applied to both balance pairs.
        If Tgl1.Value.Day <> 1 Then
            ' tmp is the day before Tgl1, and it is zero-padded to two digits. For example, if
            ' Tgl1 is day 9, tmp is 8 and tmpTgl becomes "08". If Tgl1 is day 15, tmpTgl is "14".
            tmp = (Tgl1.Value.Day) - 1
            tmpTgl = ""
            If tmp.ToString.Trim.Length = 1 Then
                tmpTgl = "0" & tmp
            Else
                tmpTgl = CStr(tmp)
            End If

            ' These strings bound the catch-up window with "between": from midnight on the first
            ' of the month to 23:59:59 on the day before Tgl1. Year and month are joined as plain
            ' numbers, so a month such as 3 appears as "3", not "03".
            Tgl1S = TglSaldo.Value.Year & "-" & TglSaldo.Value.Month & "-" & TglSaldo.Value.Day & " 00:00:00"
            Tgl2S = Tgl1.Value.Year & "-" & Tgl1.Value.Month & "-" & tmpTgl & " 23:59:59"

            ' Purchases add to stock. Quantity is the summed jumlah, and value is the rounded sum
            ' of jumlah times harga, the purchase price.
            SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga),0), 0) as Total "
            SQL = SQL & "from purchase as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.no_faktur = b.no_faktur "
            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
            SQL = SQL & "where a.tanggal between '" & Tgl1S & "' and '" & Tgl2S & "' and "
            ' Only invoices whose number has "PI" at characters 7 and 8 count as purchases. The
            ' reporting-period purchase section applies the same test, so both phases agree on
            ' which invoices are included.
            SQL = SQL & "substring(a.no_faktur,7,2) = 'PI' and b.kode_stock_owner = '" & CmbSO.Text & "' "
            If CmbValue.SelectedIndex <> 0 Then
                SQL = SQL & "And c.flag_value = '" & Param & "'"
            End If
            Using DR1 As SqlDataReader = Open(SQL, False)
                If DR1.Read Then
                    TS_Akhir_St = TS_Akhir_St + DR1.Item("jumlah")
                    TS_Akhir_Rp = TS_Akhir_Rp + DR1.Item("total")
                    TS_Akhir1_St = TS_Akhir1_St + DR1.Item("jumlah")
                    TS_Akhir1_Rp = TS_Akhir1_Rp + DR1.Item("total")
                    ' The aggregate gives one row, already handled by the If above. Any further
                    ' rows would be added to all four balances in the same way.
                    Do While DR1.Read
                        TS_Akhir_St = TS_Akhir_St + DR1.Item("jumlah")
                        TS_Akhir_Rp = TS_Akhir_Rp + DR1.Item("total")
                        TS_Akhir1_St = TS_Akhir1_St + DR1.Item("jumlah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + DR1.Item("total")
                    Loop
                End If
            End Using

            ' Purchase returns send stock back out. Their quantity and value are subtracted from
            ' both the opening pair and the running pair.
            SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga),0), 0) as total "
            SQL = SQL & "from retur_pembelian as a inner join retur_pembelian_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.no_retur_beli = b.no_retur_beli "
            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
            SQL = SQL & "where a.tanggal between '" & Tgl1S & "' and '" & Tgl2S & "' and "
            SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "'"
            If CmbValue.SelectedIndex <> 0 Then
                SQL = SQL & "And c.flag_value = '" & Param & "'"
            End If
            Using DR1 As SqlDataReader = Open(SQL, False)
                If DR1.Read Then
                    TS_Akhir_St = TS_Akhir_St - DR1.Item("jumlah")
                    TS_Akhir_Rp = TS_Akhir_Rp - DR1.Item("total")
                    TS_Akhir1_St = TS_Akhir1_St - DR1.Item("jumlah")
                    TS_Akhir1_Rp = TS_Akhir1_Rp - DR1.Item("total")
                End If
            End Using

            ' Records in retur_pembelian_kembali are added back to stock. This is the opposite
            ' sign of the purchase-return query just above.
            SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga),0), 0) as total "
            SQL = SQL & "from retur_pembelian_kembali as a inner join retur_pembelian_kembali_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.no_retur_beli = b.no_retur_beli "
            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
            SQL = SQL & "where a.tanggal between '" & Tgl1S & "' and '" & Tgl2S & "' and "
            SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "'"
            If CmbValue.SelectedIndex <> 0 Then
                SQL = SQL & "And c.flag_value = '" & Param & "'"
            End If
            Using DR1 As SqlDataReader = Open(SQL, False)
                If DR1.Read Then
                    TS_Akhir_St = TS_Akhir_St + DR1.Item("jumlah")
                    TS_Akhir_Rp = TS_Akhir_Rp + DR1.Item("total")
                    TS_Akhir1_St = TS_Akhir1_St + DR1.Item("jumlah")
                    TS_Akhir1_Rp = TS_Akhir1_Rp + DR1.Item("total")
                End If
            End Using

            ' Sales reduce stock. Their value uses harga_beli, the cost price on the sale line,
            ' not a selling price. This keeps the stock value on a cost basis, like the other
            ' non-purchase movements.
            SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
            SQL = SQL & "from penjualan as a inner join penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.no_faktur = b.no_faktur "
            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
            SQL = SQL & "where a.tanggal between '" & Tgl1S & "' and '" & Tgl2S & "' and "
            SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "' "
            If CmbValue.SelectedIndex <> 0 Then
                SQL = SQL & "And c.flag_value = '" & Param & "'"
            End If
            Using DR1 As SqlDataReader = Open(SQL, False)
                If DR1.Read Then
                    TS_Akhir_St = TS_Akhir_St - DR1.Item("jumlah")
                    TS_Akhir_Rp = TS_Akhir_Rp - DR1.Item("total")
                    TS_Akhir1_St = TS_Akhir1_St - DR1.Item("jumlah")
                    TS_Akhir1_Rp = TS_Akhir1_Rp - DR1.Item("total")
                End If
            End Using

            ' Sales returns come back into stock at the harga_beli recorded on the return lines.
            SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
            SQL = SQL & "from retur_penjualan as a inner join retur_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.no_retur_jual = b.no_retur_jual "
            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
            SQL = SQL & "where a.tanggal between '" & Tgl1S & "' and '" & Tgl2S & "' and "
            SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "' "
            If CmbValue.SelectedIndex <> 0 Then
                SQL = SQL & "And c.flag_value = '" & Param & "'"
            End If
            Using DR1 As SqlDataReader = Open(SQL, False)
                If DR1.Read Then
                    TS_Akhir_St = TS_Akhir_St + DR1.Item("jumlah")
                    TS_Akhir_Rp = TS_Akhir_Rp + DR1.Item("total")
                    TS_Akhir1_St = TS_Akhir1_St + DR1.Item("jumlah")
                    TS_Akhir1_Rp = TS_Akhir1_Rp + DR1.Item("total")
                End If
            End Using

            ' For a transit owner, this adds transfers dated in the window that name it as
            ' gudang_transit, with some other owner as gudang_asal, the origin.
            If GdgSO.ToUpper = "TRANSIT" Then
                SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                SQL = SQL & "a.No_Faktur = b.No_Faktur "
                SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                SQL = SQL & "where a.tanggal between '" & Tgl1S & "' and '" & Tgl2S & "' and "
                SQL = SQL & "b.gudang_asal <> '" & CmbSO.Text & "' and b.gudang_transit = '" & CmbSO.Text & "' "
                If CmbValue.SelectedIndex <> 0 Then
                    SQL = SQL & "And c.flag_value = '" & Param & "'"
                End If
                Using DR1 As SqlDataReader = Open(SQL, False)
                    If DR1.Read Then
                        TS_Akhir_St = TS_Akhir_St + DR1.Item("jumlah")
                        TS_Akhir_Rp = TS_Akhir_Rp + DR1.Item("total")
                        TS_Akhir1_St = TS_Akhir1_St + DR1.Item("jumlah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + DR1.Item("total")
                    End If
                End Using
            End If

            ' This removes transit stock that was received in the window by a destination other
            ' than this owner. Only transfers marked on_transit 'T' with terima 'Y' are counted,
            ' and they are dated by tgl_terima, not tanggal.
            If GdgSO.ToUpper = "TRANSIT" Then
                SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                SQL = SQL & "a.No_Faktur = b.No_Faktur "
                SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                SQL = SQL & "where a.tgl_terima between '" & Tgl1S & "' and '" & Tgl2S & "' and "
                SQL = SQL & "b.gudang_tujuan <> '" & CmbSO.Text & "' and b.gudang_transit = '" & CmbSO.Text & "' and "
                SQL = SQL & "a.on_transit = 'T' and b.terima = 'Y' "
                If CmbValue.SelectedIndex <> 0 Then
                    SQL = SQL & "And c.flag_value = '" & Param & "'"
                End If
                Using DR1 As SqlDataReader = Open(SQL, False)
                    If DR1.Read Then
                        TS_Akhir_St = TS_Akhir_St - DR1.Item("jumlah")
                        TS_Akhir_Rp = TS_Akhir_Rp - DR1.Item("total")
                        TS_Akhir1_St = TS_Akhir1_St - DR1.Item("jumlah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp - DR1.Item("total")
                    End If
                End Using
            End If

            ' This removes transit stock whose lines carry terima 'T', dated by tgl_terima and
            ' coming from another origin. Together with the query above, it takes transferred
            ' stock out of the transit owner once each transfer is settled one way or the other.
            If GdgSO.ToUpper = "TRANSIT" Then
                SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                SQL = SQL & "a.No_Faktur = b.No_Faktur "
                SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                SQL = SQL & "where a.tgl_terima between '" & Tgl1S & "' and '" & Tgl2S & "' and "
                SQL = SQL & "b.gudang_asal <> '" & CmbSO.Text & "' and b.gudang_transit = '" & CmbSO.Text & "' and "
                SQL = SQL & "a.on_transit = 'T' and b.terima = 'T' "
                If CmbValue.SelectedIndex <> 0 Then
                    SQL = SQL & "And c.flag_value = '" & Param & "'"
                End If
                Using DR1 As SqlDataReader = Open(SQL, False)
                    If DR1.Read Then
                        TS_Akhir_St = TS_Akhir_St - DR1.Item("jumlah")
                        TS_Akhir_Rp = TS_Akhir_Rp - DR1.Item("total")
                        TS_Akhir1_St = TS_Akhir1_St - DR1.Item("jumlah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp - DR1.Item("total")
                    End If
                End Using
            End If

            ' For a non-transit owner, this adds stock it received as gudang_tujuan, the
            ' destination, through some other transit owner. Only lines with terima 'Y' count,
            ' dated by tgl_terima.
            If GdgSO.ToUpper = "NON TRANSIT" Then
                SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                SQL = SQL & "a.No_Faktur = b.No_Faktur "
                SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                SQL = SQL & "where a.tgl_terima between '" & Tgl1S & "' and '" & Tgl2S & "' and "
                SQL = SQL & "b.gudang_tujuan = '" & CmbSO.Text & "' and b.gudang_transit <> '" & CmbSO.Text & "' and a.on_transit = 'T' and b.terima = 'Y'"
                If CmbValue.SelectedIndex <> 0 Then
                    SQL = SQL & "And c.flag_value = '" & Param & "'"
                End If
                Using DR1 As SqlDataReader = Open(SQL, False)
                    If DR1.Read Then
                        TS_Akhir_St = TS_Akhir_St + DR1.Item("jumlah")
                        TS_Akhir_Rp = TS_Akhir_Rp + DR1.Item("total")
                        TS_Akhir1_St = TS_Akhir1_St + DR1.Item("jumlah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + DR1.Item("total")
                    End If
                End Using
            End If

            ' This adds back stock this owner sent out whose transfer lines came back with terima
            ' 'T', dated by tgl_terima. It offsets part of the outgoing amount subtracted in the
            ' next query.
            If GdgSO.ToUpper = "NON TRANSIT" Then
                SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                SQL = SQL & "a.No_Faktur = b.No_Faktur "
                SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                SQL = SQL & "where a.tgl_terima between '" & Tgl1S & "' and '" & Tgl2S & "' and "
                SQL = SQL & "b.gudang_asal = '" & CmbSO.Text & "' and b.gudang_transit <> '" & CmbSO.Text & "' and a.on_transit = 'T' and b.terima = 'T'"
                If CmbValue.SelectedIndex <> 0 Then
                    SQL = SQL & "And c.flag_value = '" & Param & "'"
                End If
                Using DR1 As SqlDataReader = Open(SQL, False)
                    If DR1.Read Then
                        TS_Akhir_St = TS_Akhir_St + DR1.Item("jumlah")
                        TS_Akhir_Rp = TS_Akhir_Rp + DR1.Item("total")
                        TS_Akhir1_St = TS_Akhir1_St + DR1.Item("jumlah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + DR1.Item("total")
                    End If
                End Using
            End If

            ' This subtracts every transfer this owner sent through a different transit owner,
            ' dated by the transfer date, whatever happened to it later. Settled outcomes are
            ' handled separately by the two queries above.
            If GdgSO.ToUpper = "NON TRANSIT" Then
                SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                SQL = SQL & "a.No_Faktur = b.No_Faktur "
                SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                SQL = SQL & "where a.tanggal between '" & Tgl1S & "' and '" & Tgl2S & "' and "
                SQL = SQL & "b.gudang_transit <> '" & CmbSO.Text & "' and b.gudang_asal = '" & CmbSO.Text & "' "
                If CmbValue.SelectedIndex <> 0 Then
                    SQL = SQL & "And c.flag_value = '" & Param & "'"
                End If
                Using DR1 As SqlDataReader = Open(SQL, False)
                    If DR1.Read Then
                        TS_Akhir_St = TS_Akhir_St - DR1.Item("jumlah")
                        TS_Akhir_Rp = TS_Akhir_Rp - DR1.Item("total")
                        TS_Akhir1_St = TS_Akhir1_St - DR1.Item("jumlah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp - DR1.Item("total")
                    End If
                End Using
            End If

            ' Adjustment lines with pembeda 'I' add stock. Lines with pembeda 'O', in the next
            ' query, remove it.
            SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
            SQL = SQL & "from adjustment as a inner join adjustment_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.kode_adjustment = b.kode_adjustment "
            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
            SQL = SQL & "where a.tanggal between '" & Tgl1S & "' and '" & Tgl2S & "' and "
            SQL = SQL & "b.pembeda = 'I' and b.kode_stock_owner = '" & CmbSO.Text & "' "
            If CmbValue.SelectedIndex <> 0 Then
                SQL = SQL & "And c.flag_value = '" & Param & "'"
            End If
            Using DR1 As SqlDataReader = Open(SQL, False)
                If DR1.Read Then
                    TS_Akhir_St = TS_Akhir_St + DR1.Item("jumlah")
                    TS_Akhir_Rp = TS_Akhir_Rp + DR1.Item("total")
                    TS_Akhir1_St = TS_Akhir1_St + DR1.Item("jumlah")
                    TS_Akhir1_Rp = TS_Akhir1_Rp + DR1.Item("total")
                End If
            End Using

            ' Adjustment lines with pembeda 'O' reduce both balance pairs.
            SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
            SQL = SQL & "from adjustment as a inner join adjustment_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.kode_adjustment = b.kode_adjustment "
            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
            SQL = SQL & "where a.tanggal between '" & Tgl1S & "' and '" & Tgl2S & "' and "
            SQL = SQL & "b.pembeda = 'O' and b.kode_stock_owner = '" & CmbSO.Text & "' "
            If CmbValue.SelectedIndex <> 0 Then
                SQL = SQL & "And c.flag_value = '" & Param & "'"
            End If
            Using DR1 As SqlDataReader = Open(SQL, False)
                If DR1.Read Then
                    TS_Akhir_St = TS_Akhir_St - DR1.Item("jumlah")
                    TS_Akhir_Rp = TS_Akhir_Rp - DR1.Item("total")
                    TS_Akhir1_St = TS_Akhir1_St - DR1.Item("jumlah")
                    TS_Akhir1_Rp = TS_Akhir1_Rp - DR1.Item("total")
                End If
            End Using

            ' Stock In documents are the last catch-up movement. After this, TS_Akhir_St/Rp are
            ' fixed as the opening balance for every inserted row.
            SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
            SQL = SQL & "from Stock_In as a inner join Stock_In_Details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.No_Faktur = b.No_Faktur "
            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
            SQL = SQL & "where a.tanggal between '" & Tgl1S & "' and '" & Tgl2S & "' and "
            SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "' "
            If CmbValue.SelectedIndex <> 0 Then
                SQL = SQL & "And c.flag_value = '" & Param & "'"
            End If
            Using DR1 As SqlDataReader = Open(SQL, False)
                If DR1.Read Then
                    TS_Akhir_St = TS_Akhir_St + DR1.Item("jumlah")
                    TS_Akhir_Rp = TS_Akhir_Rp + DR1.Item("total")
                    TS_Akhir1_St = TS_Akhir1_St + DR1.Item("jumlah")
                    TS_Akhir1_Rp = TS_Akhir1_Rp + DR1.Item("total")
                End If
            End Using
        End If

        OpenConn()
        ' This removes only the current user's rows for this company. Each run therefore starts
        ' from an empty set, and other users printing at the same time keep their own rows. The
        ' report later filters on the same two keys.
        Execute("Delete From Kepala_Rekap where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'", False)
        Ket = ""
        TambahSt = 0
        KurangSt = 0
        TambahRp = 0
        KurangRp = 0

        '----------------------------------------------------------------------------------------------
        '------------------------------------ master pembelian ----------------------------------------
        '----------------------------------------------------------------------------------------------
        SQL = "select 'PEMBELIAN' as Keterangan, isnull(sum(jumlah), 0) as TambahStock, 0 as KurangStock, "
        ' Every reporting-period section uses the same date bounds: Tgl1 at 00:00:00 through Tgl2
        ' at 23:59:59, both formatted as yyyy-MM-dd. This makes the end day inclusive.
        SQL = SQL & "isnull(ROUND(sum(jumlah * harga),0), 0) as tambah, 0 as kurang "
        SQL = SQL & "from Purchase a, Purchase_Details b, jenis_barang c "
        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur and "
        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
        SQL = SQL & "substring(a.no_faktur,7,2) = 'PI' and a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
        SQL = SQL & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and b.kode_stock_owner = '" & CmbSO.Text & "' "
        If CmbValue.SelectedIndex <> 0 Then
            SQL = SQL & "And c.flag_value = '" & Param & "'"
        End If
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                ' The per-section totals are reset before each aggregated section. Otherwise one
                ' section's figures would carry into the next row that is written.
                Ket = "PEMBELIAN" : TambahSt = 0 : KurangSt = 0 : TambahRp = 0 : KurangRp = 0
                ' Each returned row moves the running pair by tambah minus kurang and also adds to
                ' this section's totals. For example, a running quantity of 100 and a purchase of
                ' 20 give TS_Akhir1_St = 120.
                If .Rows.Count <> 0 Then
                    For JmlRec As Integer = 0 To .Rows.Count - 1
                        TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec).Item("tambahstock")
                        TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec).Item("kurangstock")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec).Item("tambah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec).Item("kurang")
                        TambahSt = TambahSt + .Rows(JmlRec).Item("tambahstock")
                        KurangSt = KurangSt + .Rows(JmlRec).Item("kurangstock")
                        TambahRp = TambahRp + .Rows(JmlRec).Item("tambah")
                        KurangRp = KurangRp + .Rows(JmlRec).Item("kurang")
                    Next
                End If

                ' The insert is outside the row check, so a PEMBELIAN row is written even when
                ' there were no purchases. Column mapping: saldostock/saldo hold the opening
                ' balance, tambah/kurang hold this section's movement, and selisihstock/selisih
                ' hold the running balance after it. Money values go through ChangeCommaToDot
                ' before being placed in the SQL text.
                SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock,"
                SQL = SQL & "saldo,tambah,kurang,selisih,userid) "
                SQL = SQL & "values('" & KodePerusahaan & "', '" & Ket & "', '" & TS_Akhir_St & "', "
                SQL = SQL & "'" & TambahSt & "', '" & KurangSt & "', '" & TS_Akhir1_St & "', "
                SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(TambahRp) & "', '"
                SQL = SQL & ChangeCommaToDot(KurangRp) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                Execute(SQL, False)
            End With
        End Using
        '----------------------------------------------------------------------------------------------
        '------------------------------------ master retur pembelian ----------------------------------
        '----------------------------------------------------------------------------------------------
        SQL = "select 'RETUR PEMBELIAN' as Keterangan, 0 as tambahstock, isnull(sum(jumlah), 0) as KurangStock, "
        ' In this section the quantity goes into KurangStock and the value into Kurang. Both
        ' therefore lower the running balance.
        SQL = SQL & "0 as Tambah, isnull(ROUND(sum(jumlah * harga),0), 0) as Kurang "
        SQL = SQL & "from retur_pembelian a, retur_pembelian_details b, jenis_barang c "
        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_retur_beli = b.no_retur_beli and "
        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "'"
        If CmbValue.SelectedIndex <> 0 Then
            SQL = SQL & "And c.flag_value = '" & Param & "'"
        End If
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    For JmlRec As Integer = 0 To .Rows.Count - 1
                        TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec).Item("tambahstock")
                        TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec).Item("kurangstock")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec).Item("tambah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec).Item("kurang")

                        SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock, "
                        SQL = SQL & "saldo,tambah,kurang,selisih,userid)"
                        ' Unlike the purchase section, this writes one Kepala_Rekap row per result
                        ' row, inside the loop. The label comes from the query's Keterangan
                        ' column, and the amounts come straight from the row.
                        SQL = SQL & "values('" & KodePerusahaan & "', '" & .Rows(JmlRec).Item("keterangan") & "', '" & TS_Akhir_St & "', "
                        SQL = SQL & "'" & .Rows(JmlRec).Item("tambahstock") & "', '" & .Rows(JmlRec).Item("kurangstock") & "', '" & TS_Akhir1_St & "', "
                        SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(.Rows(JmlRec).Item("tambah")) & "', '"
                        SQL = SQL & ChangeCommaToDot(.Rows(JmlRec).Item("kurang")) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                        Execute(SQL, False)
                    Next
                End If
            End With
        End Using

        '----------------------------------------------------------------------------------------------
        '------------------------------------ master retur pembelian kembali --------------------------
        '----------------------------------------------------------------------------------------------
        SQL = "select 'RETUR PEMBELIAN KEMBALI' as Keterangan, isnull(sum(jumlah), 0) as tambahstock, 0 as KurangStock, "
        ' Here the quantity is selected as tambahstock, which raises the running quantity. The
        ' value is selected as Kurang, which lowers the running value. The catch-up phase instead
        ' adds both for this table.
        SQL = SQL & "0 as Tambah, isnull(ROUND(sum(jumlah * harga),0), 0) as Kurang "
        SQL = SQL & "from retur_pembelian_kembali a, retur_pembelian_kembali_details b, jenis_barang c "
        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_retur_beli = b.no_retur_beli and "
        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "'"
        If CmbValue.SelectedIndex <> 0 Then
            SQL = SQL & "And c.flag_value = '" & Param & "'"
        End If
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    For JmlRec As Integer = 0 To .Rows.Count - 1
                        TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec).Item("tambahstock")
                        TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec).Item("kurangstock")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec).Item("tambah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec).Item("kurang")

                        SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock, "
                        SQL = SQL & "saldo,tambah,kurang,selisih,userid)"
                        SQL = SQL & "values('" & KodePerusahaan & "', '" & .Rows(JmlRec).Item("keterangan") & "', '" & TS_Akhir_St & "', "
                        SQL = SQL & "'" & .Rows(JmlRec).Item("tambahstock") & "', '" & .Rows(JmlRec).Item("kurangstock") & "', '" & TS_Akhir1_St & "', "
                        SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(.Rows(JmlRec).Item("tambah")) & "', '"
                        SQL = SQL & ChangeCommaToDot(.Rows(JmlRec).Item("kurang")) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                        ' Because the aggregate always returns one row, this section writes
                        ' exactly one RETUR PEMBELIAN KEMBALI row per run.
                        Execute(SQL, False)
                    Next
                End If
            End With
        End Using

        '----------------------------------------------------------------------------------------------
        '------------------------------------ master penjualan ----------------------------------------
        '----------------------------------------------------------------------------------------------
        SQL = "select 'PENJUALAN' as keterangan, 0 as TambahStock, isnull(sum(b.jumlah), 0) as KurangStock, "
        ' Sales reduce the running pair by quantity and by value at harga_beli. This matches the
        ' catch-up calculation for sales.
        SQL = SQL & "0 as tambah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as kurang "
        SQL = SQL & "from penjualan a, penjualan_details b, jenis_barang c "
        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur and "
        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "' "
        If CmbValue.SelectedIndex <> 0 Then
            SQL = SQL & "And c.flag_value = '" & Param & "'"
        End If
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                ' The PENJUALAN row is written after the loop from these totals, in the same way
                ' as the purchase section.
                Ket = "PENJUALAN" : TambahSt = 0 : KurangSt = 0 : TambahRp = 0 : KurangRp = 0
                If .Rows.Count <> 0 Then
                    For JmlRec As Integer = 0 To .Rows.Count - 1
                        TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec).Item("tambahstock")
                        TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec).Item("kurangstock")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec).Item("tambah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec).Item("kurang")
                        TambahSt = TambahSt + .Rows(JmlRec).Item("tambahstock")
                        KurangSt = KurangSt + .Rows(JmlRec).Item("kurangstock")
                        TambahRp = TambahRp + .Rows(JmlRec).Item("tambah")
                        KurangRp = KurangRp + .Rows(JmlRec).Item("kurang")
                    Next
                End If
                SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock,"
                SQL = SQL & "saldo,tambah,kurang,selisih,userid) values("
                SQL = SQL & "'" & KodePerusahaan & "', '" & Ket & "', '" & TS_Akhir_St & "', "
                SQL = SQL & "'" & TambahSt & "', '" & KurangSt & "', '" & TS_Akhir1_St & "', "
                SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(TambahRp) & "', '"
                SQL = SQL & ChangeCommaToDot(KurangRp) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                Execute(SQL, False)
            End With
        End Using

        '----------------------------------------------------------------------------------------------
        '------------------------------------ master retur penjualan ----------------------------------
        '----------------------------------------------------------------------------------------------
        SQL = "select 'RETUR PENJUALAN' as Keterangan, isnull(sum(b.jumlah), 0) as TambahStock, 0 as KurangStock, "
        ' Sales returns raise the running pair at harga_beli. One row is written per result row,
        ' labelled RETUR PENJUALAN.
        SQL = SQL & "isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as tambah, 0 as kurang "
        SQL = SQL & "from retur_penjualan a inner join retur_penjualan_details b ON "
        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_retur_jual = b.no_retur_jual "
        SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "' "
        If CmbValue.SelectedIndex <> 0 Then
            SQL = SQL & "And c.flag_value = '" & Param & "'"
        End If
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    For JmlRec As Integer = 0 To .Rows.Count - 1
                        TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec).Item("tambahstock")
                        TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec).Item("kurangstock")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec).Item("tambah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec).Item("kurang")

                        SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock,"
                        SQL = SQL & "saldo,tambah,kurang,selisih,userid) values("
                        SQL = SQL & "'" & KodePerusahaan & "', '" & .Rows(JmlRec).Item("keterangan") & "', '" & TS_Akhir_St & "', "
                        SQL = SQL & "'" & .Rows(JmlRec).Item("tambahstock") & "', '" & .Rows(JmlRec).Item("kurangstock") & "', '" & TS_Akhir1_St & "', "
                        SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(.Rows(JmlRec).Item("tambah")) & "', '"
                        SQL = SQL & ChangeCommaToDot(.Rows(JmlRec).Item("kurang")) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                        Execute(SQL, False)
                    Next
                End If
            End With
        End Using

        '----------------------------------------------------------------------------------------------
        '------------------------------------ master adjustment stock ---------------------------------
        '----------------------------------------------------------------------------------------------
        SaldoAwal = 0
        ' SaldoAwal/SaldoAwal1 keep the adjustment-in quantity and value from the next query. The
        ' adjustment-out section writes both directions on a single ADJUSTMENT STOCK row.
        SaldoAwal1 = 0
        ' Adjustment-in (pembeda 'I') updates the running pair right away, but it does not insert
        ' a row itself.
        SQL = "select 'ADJUSTMENT STOCK' as Keterangan, isnull(sum(b.jumlah), 0) as TambahStock, 0 as KurangStock, "
        SQL = SQL & "isnull(ROUND(sum(b.jumlah * harga_beli),0), 0) as tambah, 0 as kurang "
        SQL = SQL & "from adjustment a, adjustment_details b, jenis_barang c "
        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.kode_adjustment = b.kode_adjustment and "
        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "' and b.pembeda = 'I' "
        If CmbValue.SelectedIndex <> 0 Then
            SQL = SQL & "And c.flag_value = '" & Param & "'"
        End If
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                Ket = "ADJUSTMENT STOCK" : TambahSt = 0 : KurangSt = 0 : TambahRp = 0 : KurangRp = 0
                If .Rows.Count <> 0 Then
                    For JmlRec As Integer = 0 To .Rows.Count - 1
                        TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec).Item("tambahstock")
                        TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec).Item("kurangstock")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec).Item("tambah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec).Item("kurang")
                        TambahSt = TambahSt + .Rows(JmlRec).Item("tambahstock")
                        KurangSt = KurangSt + .Rows(JmlRec).Item("kurangstock")
                        TambahRp = TambahRp + .Rows(JmlRec).Item("tambah")
                        KurangRp = KurangRp + .Rows(JmlRec).Item("kurang")
                    Next
                End If
                ' The in-totals are saved here because the next section resets TambahSt/TambahRp
                ' before its own loop.
                SaldoAwal = TambahSt : SaldoAwal1 = TambahRp
            End With
        End Using

        ' Adjustment-out (pembeda 'O') lowers the running pair. Its insert then joins it with the
        ' saved in-totals.
        SQL = "select 'ADJUSTMENT STOCK' as keterangan, 0 as TambahStock, isnull(sum(b.jumlah), 0) as KurangStock, "
        SQL = SQL & "0 as tambah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as kurang "
        SQL = SQL & "from adjustment a, adjustment_details b, jenis_barang c "
        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.kode_adjustment = b.kode_adjustment and "
        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "' and b.pembeda = 'O' "
        If CmbValue.SelectedIndex <> 0 Then
            SQL = SQL & "And c.flag_value = '" & Param & "'"
        End If
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                ' This reset clears the adjustment-in totals that SaldoAwal/SaldoAwal1 have just
                ' copied. TambahSt/TambahRp are not used in this section's insert.
                Ket = "ADJUSTMENT STOCK" : TambahSt = 0 : KurangSt = 0 : TambahRp = 0 : KurangRp = 0
                If .Rows.Count <> 0 Then
                    For JmlRec As Integer = 0 To .Rows.Count - 1
                        TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec).Item("tambahstock")
                        TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec).Item("kurangstock")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec).Item("tambah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec).Item("kurang")
                        TambahSt = TambahSt + .Rows(JmlRec).Item("tambahstock")
                        KurangSt = KurangSt + .Rows(JmlRec).Item("kurangstock")
                        TambahRp = TambahRp + .Rows(JmlRec).Item("tambah")
                        KurangRp = KurangRp + .Rows(JmlRec).Item("kurang")
                    Next
                End If
                SQL = "insert into Kepala_Rekap(kode_perusahaan, Keterangan, "
                SQL = SQL & "saldostock, tambahstock, kurangstock, selisihstock, "
                SQL = SQL & "saldo, tambah, kurang, selisih, userid) values("
                SQL = SQL & "'" & KodePerusahaan & "', '" & Ket & "', '" & TS_Akhir_St & "', "
                ' The combined row puts the adjustment-in amounts in tambahstock/tambah and the
                ' adjustment-out amounts in kurangstock/kurang. For example, with 10 units in and
                ' 3 out after a running 120, the row shows 10 and 3, and selisihstock is 127.
                SQL = SQL & "'" & SaldoAwal & "', '" & KurangSt & "', '" & TS_Akhir1_St & "', "
                SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & SaldoAwal1 & "', '"
                SQL = SQL & ChangeCommaToDot(KurangRp) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                Execute(SQL, False)
            End With
        End Using

        '----------------------------------------------------------------------------------------------
        '------------------------------------ master Stock In -----------------------------------------
        '----------------------------------------------------------------------------------------------
        SQL = "select 'STOCK IN' as Keterangan, isnull(sum(b.jumlah), 0) as TambahStock, 0 as KurangStock, "
        ' Stock In documents add to the running pair at harga_beli. One STOCK IN row is written
        ' from the totals, even when there were none.
        SQL = SQL & "isnull(ROUND(sum(b.jumlah * harga_beli),0), 0) as tambah, 0 as kurang "
        SQL = SQL & "from stock_in a, stock_in_details b, jenis_barang c "
        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur and "
        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & CmbSO.Text & "'"
        If CmbValue.SelectedIndex <> 0 Then
            SQL = SQL & "And c.flag_value = '" & Param & "'"
        End If
        Using DS As DataSet = Binding(SQL, False)
            With DS.Tables("MyTable")
                ' This reset is needed because TambahSt through KurangRp still hold the
                ' adjustment-out totals from the section above.
                Ket = "STOCK IN" : TambahSt = 0 : KurangSt = 0 : TambahRp = 0 : KurangRp = 0
                If .Rows.Count <> 0 Then
                    For JmlRec As Integer = 0 To .Rows.Count - 1
                        TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec).Item("tambahstock")
                        TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec).Item("kurangstock")
                        TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec).Item("tambah")
                        TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec).Item("kurang")
                        TambahSt = TambahSt + .Rows(JmlRec).Item("tambahstock")
                        KurangSt = KurangSt + .Rows(JmlRec).Item("kurangstock")
                        TambahRp = TambahRp + .Rows(JmlRec).Item("tambah")
                        KurangRp = KurangRp + .Rows(JmlRec).Item("kurang")
                    Next
                End If

                SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock,"
                SQL = SQL & "saldo,tambah,kurang,selisih,userid) values("
                SQL = SQL & "'" & KodePerusahaan & "', '" & Ket & "', '" & TS_Akhir_St & "', "
                SQL = SQL & "'" & TambahSt & "', '" & KurangSt & "', '" & TS_Akhir1_St & "', "
                SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(TambahRp) & "', '"
                SQL = SQL & ChangeCommaToDot(KurangRp) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                Execute(SQL, False)
            End With
        End Using

        '------------------------------------ master Transfer Ke transit Stock sO tujuan --------------
        If GdgSO.ToUpper = "TRANSIT" Then
            ' A transit owner gets three rows for each non-transit stock owner, other than itself,
            ' in the same company. They are written in the order the query returns those owners,
            ' and the running balance moves through them in that order.
            SQL = "select * from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner <> '" & CmbSO.Text & "' and jenis = 'NON TRANSIT'"
            Using DS As DataSet = Binding(SQL, False)
                With DS.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        For JmlRec As Integer = 0 To .Rows.Count - 1
                            ' The label joins "TS DARI " with the other owner's code, so each
                            ' counterpart gets its own row. The quantity and value of transfers
                            ' from that origin into this transit owner are added.
                            SQL = "select 'TS DARI " & .Rows(JmlRec)("kode_stock_owner") & "' as Keterangan, isnull(sum(jumlah), 0) as TambahStock, 0 as KurangStock, "
                            SQL = SQL & "isnull(ROUND(sum(harga_beli * jumlah),0), 0) as tambah, 0 as kurang "
                            SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                            SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                            SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                            SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                            ' Here the origin is matched on the header's gudang_asal and the
                            ' transit owner on the detail's gudang_transit. The transfer date,
                            ' tanggal, decides the period.
                            SQL = SQL & "a.gudang_asal = '" & .Rows(JmlRec)("kode_stock_owner") & "' and b.gudang_transit = '" & CmbSO.Text & "' and "
                            SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                            If CmbValue.SelectedIndex <> 0 Then
                                SQL = SQL & "And c.flag_value = '" & Param & "'"
                            End If

                            ' The aggregate always gives one row, so this writes exactly one "TS
                            ' DARI" row per counterpart, even when the amount is zero.
                            Using DS1 As DataSet = Binding(SQL, False)
                                With DS1.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For JmlRec1 As Integer = 0 To .Rows.Count - 1
                                            TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec1).Item("tambahstock")
                                            TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec1).Item("kurangstock")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec1).Item("tambah")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec1).Item("kurang")

                                            SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock,"
                                            SQL = SQL & "saldo,tambah,kurang,selisih,userid) values("
                                            SQL = SQL & "'" & KodePerusahaan & "', '" & .Rows(JmlRec1).Item("keterangan") & "', '" & TS_Akhir_St & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("tambahstock") & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("kurangstock") & "', '" & TS_Akhir1_St & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(.Rows(JmlRec1).Item("tambah")) & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(.Rows(JmlRec1).Item("kurang")) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                                            Execute(SQL, False)
                                        Next
                                    End If
                                End With
                            End Using

                            '-----------------------------tambahan-------------------------------
                            SQL = "select 'TS OK KE " & .Rows(JmlRec)("kode_stock_owner") & "' as Keterangan, 0 as TambahStock, isnull(sum(jumlah), 0) as KurangStock, "
                            ' "TS OK KE" is stock the counterpart received from this transit
                            ' owner, with terima 'Y', by tgl_terima. It lowers the running
                            ' balance.
                            SQL = SQL & "0 as tambah, isnull(ROUND(sum(harga_beli * jumlah),0), 0) as kurang "
                            SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                            SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                            SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                            SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                            ' This matches on gudang_tujuan, the destination, not the origin. It
                            ' counts deliveries onward to the counterpart, so the same transfer
                            ' can appear under a different counterpart than its "TS DARI" row.
                            SQL = SQL & "a.gudang_tujuan = '" & .Rows(JmlRec)("kode_stock_owner") & "' and b.gudang_transit = '" & CmbSO.Text & "' and "
                            SQL = SQL & "a.tgl_terima between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                            SQL = SQL & "a.on_transit = 'T' and b.terima = 'Y' "
                            If CmbValue.SelectedIndex <> 0 Then
                                SQL = SQL & "And c.flag_value = '" & Param & "'"
                            End If

                            Using DS1 As DataSet = Binding(SQL, False)
                                With DS1.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For JmlRec1 As Integer = 0 To .Rows.Count - 1
                                            TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec1).Item("tambahstock")
                                            TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec1).Item("kurangstock")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec1).Item("tambah")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec1).Item("kurang")

                                            SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock,"
                                            SQL = SQL & "saldo,tambah,kurang,selisih,userid) values("
                                            SQL = SQL & "'" & KodePerusahaan & "', '" & .Rows(JmlRec1).Item("keterangan") & "', '" & TS_Akhir_St & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("tambahstock") & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("kurangstock") & "', '" & TS_Akhir1_St & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(.Rows(JmlRec1).Item("tambah")) & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(.Rows(JmlRec1).Item("kurang")) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                                            Execute(SQL, False)
                                        Next
                                    End If
                                End With
                            End Using

                            '-------------------- TS CANCEL KE -------------
                            SQL = "select 'TS CANCEL KE " & .Rows(JmlRec)("kode_stock_owner") & "' as Keterangan, 0 as TambahStock, isnull(sum(jumlah), 0) as KurangStock, "
                            ' "TS CANCEL KE" is transfers from the counterpart through this
                            ' transit owner whose lines are terima 'T', dated by tgl_terima. They
                            ' are subtracted, because the stock leaves transit.
                            SQL = SQL & "0 as tambah, isnull(ROUND(sum(harga_beli * jumlah),0), 0) as kurang "
                            SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                            SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                            SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                            SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "a.gudang_asal = '" & .Rows(JmlRec)("kode_stock_owner") & "' and b.gudang_transit = '" & CmbSO.Text & "' and "
                            ' Like the catch-up phase, the settled-transfer queries use tgl_terima
                            ' and a.on_transit 'T'. A transfer sent in one period and settled in
                            ' another therefore shows up in two different reports.
                            SQL = SQL & "a.tgl_terima between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                            SQL = SQL & "a.on_transit = 'T' and b.terima = 'T' "
                            If CmbValue.SelectedIndex <> 0 Then
                                SQL = SQL & "And c.flag_value = '" & Param & "'"
                            End If

                            Using DS1 As DataSet = Binding(SQL, False)
                                With DS1.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For JmlRec1 As Integer = 0 To .Rows.Count - 1
                                            TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec1).Item("tambahstock")
                                            TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec1).Item("kurangstock")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec1).Item("tambah")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec1).Item("kurang")

                                            SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock,"
                                            SQL = SQL & "saldo,tambah,kurang,selisih,userid) values("
                                            SQL = SQL & "'" & KodePerusahaan & "', '" & .Rows(JmlRec1).Item("keterangan") & "', '" & TS_Akhir_St & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("tambahstock") & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("kurangstock") & "', '" & TS_Akhir1_St & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(.Rows(JmlRec1).Item("tambah")) & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(.Rows(JmlRec1).Item("kurang")) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                                            Execute(SQL, False)
                                        Next
                                    End If
                                End With
                            End Using
                        Next
                    End If
                End With
            End Using
        End If

        '------------------------------------ master Transfer NON TRANSIT Stock sO tujuan --------------
        If GdgSO.ToUpper = "NON TRANSIT" Then
            ' A non-transit owner gets three rows for each transit owner, other than itself, in
            ' the same company. The order follows this query's result, as in the transit branch.
            SQL = "select * from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner <> '" & CmbSO.Text & "' and jenis = 'TRANSIT'"
            Using DS As DataSet = Binding(SQL, False)
                With DS.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        For JmlRec As Integer = 0 To .Rows.Count - 1
                            ' "TS OK DARI" is stock this owner received as destination through the
                            ' counterpart transit owner. Only terima 'Y' lines count, dated by
                            ' tgl_terima. It raises the running balance.
                            SQL = "select 'TS OK DARI " & .Rows(JmlRec)("kode_stock_owner") & "' as Keterangan, isnull(sum(jumlah), 0) as TambahStock, 0 as KurangStock, "
                            SQL = SQL & "isnull(ROUND(sum(harga_beli * jumlah),0), 0) as tambah, 0 as kurang "
                            SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                            SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                            SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                            SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "a.gudang_tujuan = '" & CmbSO.Text & "' and b.gudang_transit = '" & .Rows(JmlRec)("kode_stock_owner") & "' and a.on_transit = 'T' and b.terima = 'Y' and "
                            SQL = SQL & "a.tgl_terima between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                            If CmbValue.SelectedIndex <> 0 Then
                                SQL = SQL & "And c.flag_value = '" & Param & "'"
                            End If

                            Using DS1 As DataSet = Binding(SQL, False)
                                With DS1.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For JmlRec1 As Integer = 0 To .Rows.Count - 1
                                            TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec1).Item("tambahstock")
                                            TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec1).Item("kurangstock")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec1).Item("tambah")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec1).Item("kurang")

                                            SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock,"
                                            SQL = SQL & "saldo,tambah,kurang,selisih,userid) values("
                                            SQL = SQL & "'" & KodePerusahaan & "', '" & .Rows(JmlRec1).Item("keterangan") & "', '" & TS_Akhir_St & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("tambahstock") & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("kurangstock") & "', '" & TS_Akhir1_St & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(.Rows(JmlRec1).Item("tambah")) & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(.Rows(JmlRec1).Item("kurang")) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                                            Execute(SQL, False)
                                        Next
                                    End If
                                End With
                            End Using

                            '-------------------- TS CANCEL DARI -------------
                            SQL = "select 'TS CANCEL DARI " & .Rows(JmlRec)("kode_stock_owner") & "' as Keterangan, isnull(sum(jumlah), 0) as TambahStock, 0 as KurangStock, "
                            ' "TS CANCEL DARI" adds back stock this owner sent through the
                            ' counterpart that came back with terima 'T', dated by tgl_terima.
                            SQL = SQL & "isnull(ROUND(sum(harga_beli * jumlah),0), 0) as tambah, 0 as kurang "
                            SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                            SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                            SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                            SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "a.gudang_asal = '" & CmbSO.Text & "' and b.gudang_transit = '" & .Rows(JmlRec)("kode_stock_owner") & "' and a.on_transit = 'T' and b.terima = 'T' and "
                            SQL = SQL & "a.tgl_terima between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                            If CmbValue.SelectedIndex <> 0 Then
                                SQL = SQL & "And c.flag_value = '" & Param & "'"
                            End If

                            Using DS1 As DataSet = Binding(SQL, False)
                                With DS1.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For JmlRec1 As Integer = 0 To .Rows.Count - 1
                                            TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec1).Item("tambahstock")
                                            TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec1).Item("kurangstock")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec1).Item("tambah")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec1).Item("kurang")

                                            SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock,"
                                            SQL = SQL & "saldo,tambah,kurang,selisih,userid) values("
                                            SQL = SQL & "'" & KodePerusahaan & "', '" & .Rows(JmlRec1).Item("keterangan") & "', '" & TS_Akhir_St & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("tambahstock") & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("kurangstock") & "', '" & TS_Akhir1_St & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(.Rows(JmlRec1).Item("tambah")) & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(.Rows(JmlRec1).Item("kurang")) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                                            Execute(SQL, False)
                                        Next
                                    End If
                                End With
                            End Using
                            '-----------------------------

                            SQL = "select 'TS KE " & .Rows(JmlRec)("kode_stock_owner") & "' as Keterangan, 0 as TambahStock, isnull(sum(jumlah), 0) as KurangStock, "
                            ' "TS KE" subtracts everything this owner sent through the
                            ' counterpart, dated by the transfer date. Any later return is counted
                            ' by the "TS CANCEL DARI" row above.
                            SQL = SQL & "0 as tambah, isnull(ROUND(sum(harga_beli * jumlah),0), 0) as kurang "
                            SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                            SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                            SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                            SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "a.gudang_asal = '" & CmbSO.Text & "' and b.gudang_Transit = '" & .Rows(JmlRec)("kode_stock_owner") & "' and "
                            SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                            If CmbValue.SelectedIndex <> 0 Then
                                SQL = SQL & "And c.flag_value = '" & Param & "'"
                            End If

                            Using DS1 As DataSet = Binding(SQL, False)
                                With DS1.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For JmlRec1 As Integer = 0 To .Rows.Count - 1
                                            TS_Akhir1_St = TS_Akhir1_St + .Rows(JmlRec1).Item("tambahstock")
                                            TS_Akhir1_St = TS_Akhir1_St - .Rows(JmlRec1).Item("kurangstock")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp + .Rows(JmlRec1).Item("tambah")
                                            TS_Akhir1_Rp = TS_Akhir1_Rp - .Rows(JmlRec1).Item("kurang")

                                            SQL = "insert into Kepala_Rekap(kode_perusahaan,Keterangan,saldostock,tambahstock,kurangstock,selisihstock,"
                                            SQL = SQL & "saldo,tambah,kurang,selisih,userid) values("
                                            SQL = SQL & "'" & KodePerusahaan & "', '" & .Rows(JmlRec1).Item("keterangan") & "', '" & TS_Akhir_St & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("tambahstock") & "', "
                                            SQL = SQL & "'" & .Rows(JmlRec1).Item("kurangstock") & "', '" & TS_Akhir1_St & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(TS_Akhir_Rp) & "', '" & ChangeCommaToDot(.Rows(JmlRec1).Item("tambah")) & "', "
                                            SQL = SQL & "'" & ChangeCommaToDot(.Rows(JmlRec1).Item("kurang")) & "', '" & ChangeCommaToDot(TS_Akhir1_Rp) & "','" & UserID & "')"
                                            Execute(SQL, False)
                                        Next
                                    End If
                                End With
                            End Using
                        Next
                    End If
                End With
            End Using
        End If

        ' The rows just written are read back for this company and user. The report is shown only
        ' if at least one exists. Otherwise the user gets a warning and no form opens.
        Using DS As DataSet = Binding("select * from Kepala_Rekap where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "'", False)
            If DS.Tables("MyTable").Rows.Count <> 0 Then
                ' The report is bound to the read-back data set. It also gets database logon
                ' details from the shared connection settings, which it may need for its own
                ' queries.
                Dim rptDokumen As New L_Kepala_Rekap_Rpt
                With Print_Form
                    rptDokumen.SetDataSource(DS)
                    rptDokumen.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                    ' This record filter limits the report to the same company and user keys used
                    ' for the delete and inserts, so other users' rows in Kepala_Rekap never
                    ' appear.
                    rptDokumen.RecordSelectionFormula = "{Kepala_Rekap.Kode_Perusahaan} = '" & KodePerusahaan & "' and {Kepala_Rekap.UserID} = '" & UserID & "'"
                    ' The title shows the stock owner code, the chosen value filter text and the
                    ' period in long date form, split over two lines by a carriage return.
                    rptDokumen.SummaryInfo.ReportTitle = "Cabang : " & CmbSO.Text & " | Parameter : " & _
                        CmbValue.Text & vbCr & "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & _
                        Format(Tgl2.Value, "dd MMMM yyyy")
                    .Text = "Report Master" : .CrystalReportViewer1.ReportSource = rptDokumen
                    .CrystalReportViewer1.DisplayGroupTree = False
                    ' The report opens in the shared Print_Form, with its group tree hidden.
                    .Refresh() : .Show()
                End With
            Else
                MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using
        ' This closes the connection opened for the opening balance and the row rebuild. Both
        ' earlier exits, on bad input, return before any connection is opened.
        CloseConn()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' Only this form closes. Rows already written to Kepala_Rekap stay until the same user
        ' prints again.
        Me.Close()
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        ' The Enter key moves focus in a fixed chain: stock owner, start date, end date, balance
        ' date, value filter, and then the print button.
        If e.KeyChar = Chr(13) Then
            Tgl2.Focus()
        End If
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        ' Enter on the end date moves to TglSaldo. The print handler overwrites TglSaldo anyway,
        ' so anything entered there does not change the result.
        If e.KeyChar = Chr(13) Then
            TglSaldo.Focus()
        End If
    End Sub

    Private Sub CmbSO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbSO.KeyPress
        ' Enter on the stock owner list starts the chain at the start date.
        If e.KeyChar = Chr(13) Then
            Tgl1.Focus()
        End If
    End Sub

    Private Sub TglSaldo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglSaldo.KeyPress
        ' Enter on the balance date moves on to the value filter, which must be chosen before
        ' printing.
        If e.KeyChar = Chr(13) Then
            CmbValue.Focus()
        End If
    End Sub

    Private Sub CmbValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbValue.KeyPress
        ' Enter on the value filter gives focus to the print button. It does not start printing.
        If e.KeyChar = Chr(13) Then
            BtnCetak.Focus()
        End If
    End Sub

    Private Sub Tgl1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tgl1.ValueChanged
        ' This keeps TglSaldo on the first day of Tgl1's month whenever the start date changes,
        ' using the same string conversion as the Load handler.
        TglSaldo.Value = Year(Tgl1.Value) & "/" & Month(Tgl1.Value) & "/01"
    End Sub
End Class
