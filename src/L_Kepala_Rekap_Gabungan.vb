Imports System.Data.SqlClient
Public Class L_Kepala_Rekap_Gabungan

    Private Sub L_Kepala_Rekap_Gabungan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Tgl1.Value = Now.Date
        Tgl2.Value = Now.Date
        TglSaldo.Value = Year(Tgl1.Value) & "/" & Month(Tgl1.Value) & "/01"

        CmbValue.Items.Clear()
        CmbValue.Items.Add("Gabungan")
        CmbValue.Items.Add("Value")
        CmbValue.Items.Add("Non Value")
        CmbValue.SelectedIndex = 0

        CmbJenis.Items.Clear()
        CmbJenis.Items.Add("Format Bawah")
        CmbJenis.SelectedIndex = 0

    End Sub

    Public Function GetSaldoSebelum(ByVal Query As String) As Double
        Dim TotSaldoAwal As Double = 0
        Using ds As DataSet = Binding(Query, False)
            With ds.Tables("MyTable")
                If .Rows.Count <> 0 Then
                    Dim i As Integer
                    For i = 0 To .Rows.Count - 1
                        TotSaldoAwal += .Rows(i).Item("Jumlah")
                    Next
                    Return TotSaldoAwal
                End If
                Return 0
            End With
        End Using
    End Function
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub Tgl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl1.KeyPress
        If e.KeyChar = Chr(13) Then Tgl2.Focus()
    End Sub

    Private Sub Tgl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tgl2.KeyPress
        If e.KeyChar = Chr(13) Then CmbValue.Focus()
    End Sub

    Private Sub TglSaldo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TglSaldo.KeyPress
        If e.KeyChar = Chr(13) Then CmbValue.Focus()
    End Sub

    Private Sub CmbValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbValue.KeyPress
        If e.KeyChar = Chr(13) Then CmbJenis.Focus()
    End Sub

    Private Sub CmbJenis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbJenis.KeyPress
        If e.KeyChar = Chr(13) Then BtnCetak.Focus()
    End Sub

    Private Sub BtnCetak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCetak.Click
        Dim Baru As Boolean
        Dim SaldoAwal As Double
        Dim Pembelian As Double
        Dim TotSaldoAwal As Double
        Dim TotPembelian As Double
        Dim ExecSts As Boolean
        Dim ExecRp As Double

        Dim JmlAdjMasuk As Integer
        Dim RpAdjMasuk As Double

        Dim JmlAdjKeluar As Integer
        Dim RpAdjKeluar As Double

        Dim JmlPembelian As Integer
        Dim RpPembelian As Double

        Dim JmlReturPenjualan As Integer
        Dim RpReturPenjualan As Double

        Dim JmlPenjualan As Integer
        Dim RpPenjualan As Double

        Dim JmlServiceJam As Integer
        Dim RpServiceJam As Double

        Dim JmlKlaimGaransi As Integer
        Dim RpKlaimGaransi As Double

        Dim JmlTranferStockMasuk As Integer
        Dim RpTranferStockMasuk As Double

        Dim JmlTranferStockKeluar As Integer
        Dim RpTranferStockKeluar As Double

        Dim JmlStockIn As Integer
        Dim RpStockIn As Double

        Dim JnsStockOwner As String
        Dim IOwner As Integer
        Dim I As Integer
        Dim II As Integer
        Dim III As Integer

        Dim PIValue As String
        Dim TglAwal As String
        Dim TglAkhir As String

        Dim TmpSaldoJlh As Integer

        Dim TotReturPembelian As Integer
        Dim TotRpReturPembelian As Double
        Dim TotReturPembelianKembali As Integer
        Dim TotRpReturPembelianKembali As Double

        Dim StockOwner As String
        Dim ParamNon As String

        If Tgl1.Value > Tgl2.Value Then
            MessageBox.Show("Periode pertama tidak boleh lebih dari periode kedua . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Tgl1.Value = Now.Date
            Tgl2.Value = Now.Date
            Tgl1.Focus()
            Exit Sub
        End If

        If CmbValue.SelectedIndex = -1 Then
            MessageBox.Show("Parameter harus diisi . . ! !")
            CmbValue.Focus()
            Exit Sub
        End If

        TglSaldo.Value = Year(Tgl1.Value) & "/" & Month(Tgl1.Value) & "/01"
        OpenConn()

        ParamNon = ""

        If CmbValue.SelectedIndex = 1 Then ParamNon = "Y" Else ParamNon = "T"

        SaldoAwal = 0
        TotSaldoAwal = 0
        Pembelian = 0
        TotPembelian = 0

        If CmbJenis.SelectedIndex = 0 Then
            'Hapus data transaksi yang pernah ada
            Execute("Delete From Kepala_Rekap_SO where kode_perusahaan = '" & _
                    KodePerusahaan & "' and userid = '" & UserID & "'", False)
        Else
            Execute("Delete From Kepala_Rekap_Gabungan where kode_perusahaan = '" & _
                    KodePerusahaan & "' and userid = '" & UserID & "'", False)
        End If

        'Looping berdasarkan stock owner
        Baru = True
        SQL = "Select kode_stock_owner,jenis from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' " & _
              "order by kode_stock_owner"
        Using DSL As DataSet = Binding(SQL, False)
            If DSL.Tables("MyTable").Rows.Count <> 0 Then
                For IOwner = 0 To DSL.Tables("MyTable").Rows.Count - 1
                    'Ambil saldo awal
                    SQL = "select isnull(sum(a.jumlah),0) as jumlah, isnull(ROUND(sum(a.harga * a.jumlah),0),0) as total "
                    SQL = SQL & "from saldo_stock as a inner join jenis_barang as b on a.kode_perusahaan = b.kode_perusahaan and "
                    SQL = SQL & "a.kode_jenis = b.kode_jenis "
                    SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "a.periode = '" & GetBulanMinSatu(Month(Tgl1.Value), Year(Tgl1.Value)) & "' and "
                    SQL = SQL & "a.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' "
                    If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And b.flag_value = '" & ParamNon & "'"

                    Using ds As DataSet = Binding(SQL, False)
                        With ds.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                SaldoAwal = .Rows(0).Item("jumlah")
                                TotSaldoAwal = .Rows(0).Item("total")
                                Pembelian = .Rows(0).Item("jumlah")
                                TotPembelian = .Rows(0).Item("total")
                            Else
                                SaldoAwal = 0
                                TotSaldoAwal = 0
                                Pembelian = 0
                                TotPembelian = 0
                            End If
                        End With
                    End Using


                    JnsStockOwner = DSL.Tables("MyTable").Rows(IOwner).Item("jenis")
                    If Tgl1.Value.Day <> 1 Then
                        'Transaksi dari tanggal 1 sampai sehari sebelum tanggal awal periode
                        I = Tgl1.Value.Day - 1
                        PIValue = ""
                        If I.ToString.Trim.Length = 1 Then PIValue = "0" & I Else PIValue = I
                        TglAwal = TglSaldo.Value.Year & "-" & TglSaldo.Value.Month & "-" & TglSaldo.Value.Day & " 00:00:00"
                        TglAkhir = Tgl1.Value.Year & "-" & Tgl1.Value.Month & "-" & PIValue & " 23:59:59"

                        '1. Pembelian Diterima
                        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga),0), 0) as Total "
                        SQL = SQL & "from purchase as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL & "a.no_faktur = b.no_faktur "
                        SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                        SQL = SQL & "where a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
                        SQL = SQL & "substring(a.no_faktur,7,2) = 'PI' and b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' "
                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                        Using ds As SqlDataReader = Open(SQL, False)
                            With ds
                                If .Read Then
                                    SaldoAwal = SaldoAwal + ds.Item("jumlah")
                                    TotSaldoAwal = TotSaldoAwal + ds.Item("total")
                                    Pembelian = Pembelian + ds.Item("jumlah")
                                    TotPembelian = TotPembelian + ds.Item("total")
                                End If
                            End With
                        End Using

                        '2. Retur Pembelian Pending
                        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga),0), 0) as total "
                        SQL = SQL & "from retur_pembelian as a inner join retur_pembelian_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL & "a.no_retur_beli = b.no_retur_beli "
                        SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                        SQL = SQL & "where a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
                        SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "'"
                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                        Using ds As SqlDataReader = Open(SQL, False)
                            With ds
                                If .Read Then
                                    SaldoAwal = SaldoAwal - ds.Item("jumlah")
                                    TotSaldoAwal = TotSaldoAwal - ds.Item("total")
                                    Pembelian = Pembelian - ds.Item("jumlah")
                                    TotPembelian = TotPembelian - ds.Item("total")
                                End If
                            End With
                        End Using

                        '4. Retur Pembelian Kembali 
                        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga),0), 0) as total "
                        SQL = SQL & "from retur_pembelian_kembali as a inner join retur_pembelian_kembali_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL & "a.no_retur_beli = b.no_retur_beli "
                        SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                        SQL = SQL & "where a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
                        SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "'"
                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                        Using ds As SqlDataReader = Open(SQL, False)
                            With ds
                                If .Read Then
                                    SaldoAwal = SaldoAwal + ds.Item("jumlah")
                                    TotSaldoAwal = TotSaldoAwal + ds.Item("total")
                                    Pembelian = Pembelian + ds.Item("jumlah")
                                    TotPembelian = TotPembelian + ds.Item("total")
                                End If
                            End With
                        End Using

                        '5. Penjualan
                        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                        SQL = SQL & "from penjualan as a inner join penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL & "a.no_faktur = b.no_faktur "
                        SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                        SQL = SQL & "where a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
                        SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and a.batal is null "
                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                        Using dr As SqlDataReader = Open(SQL, False)
                            With dr
                                If .Read Then
                                    SaldoAwal = SaldoAwal - dr.Item("jumlah")
                                    TotSaldoAwal = TotSaldoAwal - dr.Item("total")
                                    Pembelian = Pembelian - dr.Item("jumlah")
                                    TotPembelian = TotPembelian - dr.Item("total")
                                End If
                            End With
                        End Using

                        '6. Service Jam (Pengambilan Stock)
                        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                        SQL = SQL & "from service_jam as a inner join service_jam_barang as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL & "a.no_faktur = b.no_faktur "
                        SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                        SQL = SQL & "where b.tgl_potong_stock between '" & TglAwal & "' and '" & TglAkhir & "' and "
                        SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.batal is null "
                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                        Using dr As SqlDataReader = Open(SQL, False)
                            With dr
                                If .Read Then
                                    SaldoAwal = SaldoAwal - dr.Item("jumlah")
                                    TotSaldoAwal = TotSaldoAwal - dr.Item("total")
                                    Pembelian = Pembelian - dr.Item("jumlah")
                                    TotPembelian = TotPembelian - dr.Item("total")
                                End If
                            End With
                        End Using

                        '6. Klaim Garansi (Pengambilan Stock)
                        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                        SQL = SQL & "from service_jam_klaim_garansi as a inner join service_jam_klaim_barang as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL & "a.no_klaim_garansi = b.no_klaim_garansi "
                        SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                        SQL = SQL & "where a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
                        SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.batal is null "
                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                        Using dr As SqlDataReader = Open(SQL, False)
                            With dr
                                If .Read Then
                                    SaldoAwal = SaldoAwal - dr.Item("jumlah")
                                    TotSaldoAwal = TotSaldoAwal - dr.Item("total")
                                    Pembelian = Pembelian - dr.Item("jumlah")
                                    TotPembelian = TotPembelian - dr.Item("total")
                                End If
                            End With
                        End Using

                        '7. Retur Penjualan
                        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                        SQL = SQL & "from retur_penjualan as a inner join retur_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL & "a.no_retur_jual = b.no_retur_jual "
                        SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                        SQL = SQL & "where a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
                        SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' "
                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                        Using dr As SqlDataReader = Open(SQL, False)
                            With dr
                                If .Read Then
                                    SaldoAwal = SaldoAwal + dr.Item("jumlah")
                                    TotSaldoAwal = TotSaldoAwal + dr.Item("total")
                                    Pembelian = Pembelian + dr.Item("jumlah")
                                    TotPembelian = TotPembelian + dr.Item("total")
                                End If
                            End With
                        End Using

                        If JnsStockOwner.ToUpper = "TRANSIT" Then
                            'A. Barang-barang yang sudah di terima dan data transfer stock berawal dari owner ini
                            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                            SQL = SQL & "a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                            SQL = SQL & "where a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
                            SQL = SQL & "b.gudang_asal <> '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.gudang_transit = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' "
                            If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                            Using dr As SqlDataReader = Open(SQL, False)
                                With dr
                                    If .Read Then
                                        SaldoAwal = SaldoAwal + dr.Item("jumlah")
                                        TotSaldoAwal = TotSaldoAwal + dr.Item("total")
                                        Pembelian = Pembelian + dr.Item("jumlah")
                                        TotPembelian = TotPembelian + dr.Item("total")
                                    End If
                                End With
                            End Using
                        End If

                        If JnsStockOwner.ToUpper = "TRANSIT" Then
                            'B. Barang-barang yang dikirim oleh owner lain dan telah diterima oleh owner ini dengan sendirinya transfer stock yang dibuat oleh owner lain
                            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                            SQL = SQL & "a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                            SQL = SQL & "where a.tgl_terima between '" & TglAwal & "' and '" & TglAkhir & "' and "
                            SQL = SQL & "b.gudang_tujuan <> '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.gudang_transit = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and "
                            SQL = SQL & "a.on_transit = 'T' and b.terima = 'Y' "
                            If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                            Using dr As SqlDataReader = Open(SQL, False)
                                With dr
                                    If .Read Then
                                        SaldoAwal = SaldoAwal - dr.Item("jumlah")
                                        TotSaldoAwal = TotSaldoAwal - dr.Item("total")
                                        Pembelian = Pembelian - dr.Item("jumlah")
                                        TotPembelian = TotPembelian - dr.Item("total")
                                    End If
                                End With
                            End Using
                        End If

                        If JnsStockOwner.ToUpper = "TRANSIT" Then
                            'C. Barang-barang yang dikirim oleh owner lain dan telah dibuat transfer stock oleh owner ini dan sebelum diterima langsung dibatalkan 
                            'kembali oleh owner ini dengan sendirinya transfer stock yang dibuat oleh owner ini
                            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                            SQL = SQL & "a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                            SQL = SQL & "where a.tgl_terima between '" & TglAwal & "' and '" & TglAkhir & "' and "
                            SQL = SQL & "b.gudang_asal <> '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.gudang_transit = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and "
                            SQL = SQL & "a.on_transit = 'T' and b.terima = 'T' "
                            If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                            Using dr As SqlDataReader = Open(SQL, False)
                                With dr
                                    If .Read Then
                                        SaldoAwal = SaldoAwal - dr.Item("jumlah")
                                        TotSaldoAwal = TotSaldoAwal - dr.Item("total")
                                        Pembelian = Pembelian - dr.Item("jumlah")
                                        TotPembelian = TotPembelian - dr.Item("total")
                                    End If
                                End With
                            End Using
                        End If


                        If JnsStockOwner.ToUpper = "NON TRANSIT" Then
                            'A. Barang-barang yang sudah di terima dan data transfer stock berawal dari owner non transit
                            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                            SQL = SQL & "a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                            SQL = SQL & "where a.tgl_terima between '" & TglAwal & "' and '" & TglAkhir & "' and "
                            SQL = SQL & "b.gudang_tujuan = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.gudang_transit <> '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and a.on_transit = 'T' and b.terima = 'Y'"
                            If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                            Using dr As SqlDataReader = Open(SQL, False)
                                With dr
                                    If .Read Then
                                        SaldoAwal = SaldoAwal + dr.Item("jumlah")
                                        TotSaldoAwal = TotSaldoAwal + dr.Item("total")
                                        Pembelian = Pembelian + dr.Item("jumlah")
                                        TotPembelian = TotPembelian + dr.Item("total")
                                    End If
                                End With
                            End Using
                        End If

                        If JnsStockOwner.ToUpper = "NON TRANSIT" Then
                            'B. Barang-barang yang dikirim oleh owner lain dan telah dibuat transfer stock oleh owner ini dan sebelum diterima langsung dibatalkan 
                            'kembali oleh owner ini dengan sendirinya transfer stock yang dibuat oleh owner ini
                            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                            SQL = SQL & "a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                            SQL = SQL & "where a.tgl_terima between '" & TglAwal & "' and '" & TglAkhir & "' and "
                            SQL = SQL & "b.gudang_asal = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.gudang_transit <> '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and a.on_transit = 'T' and b.terima = 'T'"
                            If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                            Using dr As SqlDataReader = Open(SQL, False)
                                With dr
                                    If .Read Then
                                        SaldoAwal = SaldoAwal + dr.Item("jumlah")
                                        TotSaldoAwal = TotSaldoAwal + dr.Item("total")
                                        Pembelian = Pembelian + dr.Item("jumlah")
                                        TotPembelian = TotPembelian + dr.Item("total")
                                    End If
                                End With
                            End Using
                        End If

                        If JnsStockOwner.ToUpper = "NON TRANSIT" Then
                            'C. Barang-barang yang dikirim oleh owner yang selain jenis non transit dan telah diterima oleh owner ini
                            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                            SQL = SQL & "a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                            SQL = SQL & "where a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
                            SQL = SQL & "b.gudang_transit <> '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.gudang_asal = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' "
                            If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                            Using dr As SqlDataReader = Open(SQL, False)
                                With dr
                                    If .Read Then
                                        SaldoAwal = SaldoAwal - dr.Item("jumlah")
                                        TotSaldoAwal = TotSaldoAwal - dr.Item("total")
                                        Pembelian = Pembelian - dr.Item("jumlah")
                                        TotPembelian = TotPembelian - dr.Item("total")
                                    End If
                                End With
                            End Using
                        End If

                        '7. Adjustment Stock
                        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                        SQL = SQL & "from adjustment as a inner join adjustment_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL & "a.kode_adjustment = b.kode_adjustment "
                        SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                        SQL = SQL & "where a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
                        SQL = SQL & "b.pembeda = 'I' and b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' "
                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                        Using dr As SqlDataReader = Open(SQL, False)
                            With dr
                                If .Read Then
                                    SaldoAwal = SaldoAwal + dr.Item("jumlah")
                                    TotSaldoAwal = TotSaldoAwal + dr.Item("total")
                                    Pembelian = Pembelian + dr.Item("jumlah")
                                    TotPembelian = TotPembelian + dr.Item("total")
                                End If
                            End With
                        End Using

                        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                        SQL = SQL & "from adjustment as a inner join adjustment_details as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL & "a.kode_adjustment = b.kode_adjustment "
                        SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                        SQL = SQL & "where a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
                        SQL = SQL & "b.pembeda = 'O' and b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' "
                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                        Using dr As SqlDataReader = Open(SQL, False)
                            With dr
                                If .Read Then
                                    SaldoAwal = SaldoAwal - dr.Item("jumlah")
                                    TotSaldoAwal = TotSaldoAwal - dr.Item("total")
                                    Pembelian = Pembelian - dr.Item("jumlah")
                                    TotPembelian = TotPembelian - dr.Item("total")
                                End If
                            End With
                        End Using

                        '8. Stock In
                        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
                        SQL = SQL & "from Stock_In as a inner join Stock_In_Details as b on a.kode_perusahaan = b.kode_perusahaan and "
                        SQL = SQL & "a.No_Faktur = b.No_Faktur "
                        SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                        SQL = SQL & "where a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
                        SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' "
                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                        Using dr As SqlDataReader = Open(SQL, False)
                            With dr
                                If .Read Then
                                    SaldoAwal = SaldoAwal + dr.Item("jumlah")
                                    TotSaldoAwal = TotSaldoAwal + dr.Item("total")
                                    Pembelian = Pembelian + dr.Item("jumlah")
                                    TotPembelian = TotPembelian + dr.Item("total")
                                End If
                            End With
                        End Using
                    End If

                    'Data baru berdasarkan stock owner
                    '1. Pembelian Diterima
                    JmlPembelian = 0
                    RpPembelian = 0
                    SQL = "select isnull(sum(jumlah), 0) as Jumlah, isnull(ROUND(sum(jumlah * harga),0), 0) as Total "
                    SQL = SQL & "from Purchase a, Purchase_Details b, jenis_barang c "
                    SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur and "
                    SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
                    SQL = SQL & "substring(a.no_faktur,7,2) = 'PI' and a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '"
                    SQL = SQL & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' "
                    If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                    Using dt As DataSet = Binding(SQL, False)
                        With dt.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                Pembelian = Pembelian + .Rows(0).Item("Jumlah")
                                TotPembelian = TotPembelian + .Rows(0).Item("Total")
                                JmlPembelian = CInt(.Rows(0).Item("Jumlah"))
                                RpPembelian = CDbl(.Rows(0).Item("Total"))
                            End If
                        End With
                    End Using

                    '2. Retur Pembelian Pending
                    TotReturPembelian = 0
                    TotRpReturPembelian = 0
                    SQL = "select isnull(sum(jumlah), 0) as Jumlah, isnull(ROUND(sum(jumlah * harga),0), 0) as Total "
                    SQL = SQL & "from retur_pembelian a, retur_pembelian_details b, jenis_barang c "
                    SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_retur_beli = b.no_retur_beli and "
                    SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
                    SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & _
                          Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                    SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "'"
                    If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                    Using dt As DataSet = Binding(SQL, False)
                        With dt.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                Pembelian = Pembelian - .Rows(0).Item("Jumlah")
                                TotPembelian = TotPembelian - .Rows(0).Item("Total")
                                TotReturPembelian = CInt(.Rows(0).Item("Jumlah"))
                                TotRpReturPembelian = CDbl(.Rows(0).Item("Total"))
                            End If
                        End With
                    End Using

                    '4. Retur Pembelian Kembali 
                    TotReturPembelianKembali = 0
                    TotRpReturPembelianKembali = 0
                    SQL = "select isnull(sum(jumlah), 0) as Jumlah, isnull(ROUND(sum(jumlah * harga),0), 0) as Total "
                    SQL = SQL & "from retur_pembelian_kembali a, retur_pembelian_kembali_details b, jenis_barang c "
                    SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_retur_beli = b.no_retur_beli and "
                    SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
                    SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & _
                          Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                    SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "'"
                    If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                    Using dt As DataSet = Binding(SQL, False)
                        With dt.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                Pembelian = Pembelian + .Rows(0).Item("Jumlah")
                                TotPembelian = TotPembelian + .Rows(0).Item("Total")
                                TotReturPembelianKembali = CInt(.Rows(0).Item("Jumlah"))
                                TotRpReturPembelianKembali = CDbl(.Rows(0).Item("Total"))
                            End If
                        End With
                    End Using

                    '5. Penjualan
                    JmlPenjualan = 0
                    RpPenjualan = 0
                    SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as Total "
                    SQL = SQL & "from penjualan a, penjualan_details b, jenis_barang c "
                    SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur and "
                    SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
                    SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & _
                          Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                    SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and a.batal is null "
                    If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                    Using dt As DataSet = Binding(SQL, False)
                        With dt.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                Pembelian = Pembelian - .Rows(0).Item("Jumlah")
                                TotPembelian = TotPembelian - .Rows(0).Item("Total")
                                JmlPenjualan = CInt(.Rows(0).Item("Jumlah"))
                                RpPenjualan = CDbl(.Rows(0).Item("Total"))
                            End If
                        End With
                    End Using

                    '6. Service Jam (Pengambilan Stock)
                    JmlServiceJam = 0
                    RpServiceJam = 0
                    SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as Total "
                    SQL = SQL & "from service_jam a, service_jam_barang b, jenis_barang c "
                    SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur and "
                    SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
                    SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "b.tgl_potong_stock between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & _
                          Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                    SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.batal is null "
                    If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                    Using dt As DataSet = Binding(SQL, False)
                        With dt.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                Pembelian = Pembelian - .Rows(0).Item("Jumlah")
                                TotPembelian = TotPembelian - .Rows(0).Item("Total")
                                JmlServiceJam = CInt(.Rows(0).Item("Jumlah"))
                                RpServiceJam = CDbl(.Rows(0).Item("Total"))
                            End If
                        End With
                    End Using

                    JmlKlaimGaransi = 0
                    RpKlaimGaransi = 0
                    SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as Total "
                    SQL = SQL & "from service_jam_klaim_garansi a, service_jam_klaim_barang b, jenis_barang c "
                    SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_klaim_garansi = b.no_klaim_garansi and "
                    SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
                    SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & _
                          Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                    SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.batal is null "
                    If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                    Using dt As DataSet = Binding(SQL, False)
                        With dt.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                Pembelian = Pembelian - .Rows(0).Item("Jumlah")
                                TotPembelian = TotPembelian - .Rows(0).Item("Total")
                                JmlKlaimGaransi = CInt(.Rows(0).Item("Jumlah"))
                                RpKlaimGaransi = CDbl(.Rows(0).Item("Total"))
                            End If
                        End With
                    End Using

                    '7. Retur Penjualan
                    JmlReturPenjualan = 0
                    RpReturPenjualan = 0
                    SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as Total "
                    SQL = SQL & "from retur_penjualan a inner join retur_penjualan_details b ON "
                    SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_retur_jual = b.no_retur_jual "
                    SQL = SQL & "inner join jenis_barang as c on b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis "
                    SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & _
                          Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                    SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' "
                    If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                    Using dt As DataSet = Binding(SQL, False)
                        With dt.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                Pembelian = Pembelian + .Rows(0).Item("Jumlah")
                                TotPembelian = TotPembelian + .Rows(0).Item("Total")
                                JmlReturPenjualan = CInt(.Rows(0).Item("Jumlah"))
                                RpReturPenjualan = CDbl(.Rows(0).Item("Total"))
                            End If
                        End With
                    End Using

                    '3. Adjustment Stock (Stock Masuk)
                    'Penambahan (+)
                    JmlAdjMasuk = 0
                    RpAdjMasuk = 0
                    SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * harga_beli),0), 0) as Total "
                    SQL = SQL & "from adjustment a, adjustment_details b, jenis_barang c "
                    SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.kode_adjustment = b.kode_adjustment and "
                    SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
                    SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & _
                          Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                    SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.pembeda = 'I' "
                    If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                    Using dt As DataSet = Binding(SQL, False)
                        With dt.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                Pembelian = Pembelian + .Rows(0).Item("Jumlah")
                                TotPembelian = TotPembelian + .Rows(0).Item("Total")
                                JmlAdjMasuk = CInt(.Rows(0).Item("Jumlah"))
                                RpAdjMasuk = CDbl(.Rows(0).Item("Total"))
                            End If
                        End With
                    End Using

                    '7. Adjustment Stock (Stock Keluar)
                    JmlAdjKeluar = 0
                    RpAdjKeluar = 0
                    SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as Total "
                    SQL = SQL & "from adjustment a, adjustment_details b, jenis_barang c "
                    SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.kode_adjustment = b.kode_adjustment and "
                    SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
                    SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & _
                          Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                    SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.pembeda = 'O' "
                    If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                    Using dt As DataSet = Binding(SQL, False)
                        With dt.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                Pembelian = Pembelian - .Rows(0).Item("Jumlah")
                                TotPembelian = TotPembelian - .Rows(0).Item("Total")
                                JmlAdjKeluar = CInt(.Rows(0).Item("Jumlah"))
                                RpAdjKeluar = CDbl(.Rows(0).Item("Total"))
                            End If
                        End With
                    End Using

                    '8. Stock In
                    JmlStockIn = 0
                    RpStockIn = 0
                    SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * harga_beli),0), 0) as Total "
                    SQL = SQL & "from stock_in a, stock_in_details b, jenis_barang c "
                    SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur and "
                    SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis  and "
                    SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                    SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & _
                          Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                    SQL = SQL & "b.kode_stock_owner = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "'"
                    If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                    Using dt As DataSet = Binding(SQL, False)
                        With dt.Tables("MyTable")
                            If .Rows.Count <> 0 Then
                                Pembelian = Pembelian + .Rows(0).Item("Jumlah")
                                TotPembelian = TotPembelian + .Rows(0).Item("Total")
                                JmlStockIn = CInt(.Rows(0).Item("Jumlah"))
                                RpStockIn = CDbl(.Rows(0).Item("Total"))
                            End If
                        End With
                    End Using

                    JmlTranferStockMasuk = 0
                    RpTranferStockMasuk = 0
                    JmlTranferStockKeluar = 0
                    RpTranferStockKeluar = 0
                    'Bila owner adalah jenis transit
                    If JnsStockOwner.ToUpper = "TRANSIT" Then
                        'Stock Masuk
                        '1. Ambil nama-nama gudang yang bukan jenis transit
                        SQL = "select * from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and " & _
                              "kode_stock_owner <> '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and " & _
                              "jenis = 'NON TRANSIT'"


                        Using DSX As DataSet = Binding(SQL, False)
                            With DSX.Tables("MyTable")

                                If .Rows.Count <> 0 Then
                                    For II = 0 To .Rows.Count - 1
                                        '2. Check semua barang-barang yang telah diterima tapi asal transfer stock 
                                        SQL = "select isnull(sum(jumlah), 0) as Jumlah, isnull(ROUND(sum(harga_beli * jumlah),0), 0) as Total "
                                        SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                                        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                                        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                                        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "a.gudang_asal = '" & .Rows(II).Item("kode_stock_owner") & "' and b.gudang_transit = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and "
                                        SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                                        Using dt As DataSet = Binding(SQL, False)
                                            With dt.Tables("MyTable")
                                                If .Rows.Count <> 0 Then
                                                    Pembelian = Pembelian + .Rows(0).Item("Jumlah")
                                                    TotPembelian = TotPembelian + .Rows(0).Item("Total")
                                                    JmlTranferStockMasuk = JmlTranferStockMasuk + .Rows(0).Item("Jumlah")
                                                    RpTranferStockMasuk = RpTranferStockMasuk + .Rows(0).Item("Total")
                                                End If
                                            End With
                                        End Using

                                        SQL = "select isnull(sum(jumlah), 0) as Jumlah, isnull(ROUND(sum(harga_beli * jumlah),0), 0) as Total "
                                        SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                                        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                                        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                                        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "a.gudang_tujuan = '" & .Rows(II).Item("kode_stock_owner") & "' and b.gudang_transit = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and "
                                        SQL = SQL & "a.tgl_terima between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                                        SQL = SQL & "a.on_transit = 'T' and b.terima = 'Y' "
                                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                                        Using dt As DataSet = Binding(SQL, False)
                                            With dt.Tables("MyTable")
                                                If .Rows.Count <> 0 Then
                                                    Pembelian = Pembelian - .Rows(0).Item("Jumlah")
                                                    TotPembelian = TotPembelian - .Rows(0).Item("Total")
                                                    JmlTranferStockKeluar = JmlTranferStockKeluar + .Rows(0).Item("Jumlah")
                                                    RpTranferStockKeluar = RpTranferStockKeluar + .Rows(0).Item("Total")
                                                End If
                                            End With
                                        End Using

                                        SQL = "select isnull(sum(jumlah), 0) as Jumlah, isnull(ROUND(sum(harga_beli * jumlah),0), 0) as Total "
                                        SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                                        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                                        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                                        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "a.gudang_asal = '" & .Rows(II).Item("kode_stock_owner") & "' and b.gudang_transit = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and "
                                        SQL = SQL & "a.tgl_terima between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' and "
                                        SQL = SQL & "a.on_transit = 'T' and b.terima = 'T' "
                                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                                        Using dt As DataSet = Binding(SQL, False)
                                            With dt.Tables("MyTable")
                                                If .Rows.Count <> 0 Then
                                                    Pembelian = Pembelian - .Rows(0).Item("Jumlah")
                                                    TotPembelian = TotPembelian - .Rows(0).Item("Total")
                                                    JmlTranferStockKeluar = JmlTranferStockKeluar + .Rows(0).Item("Jumlah")
                                                    RpTranferStockKeluar = RpTranferStockKeluar + .Rows(0).Item("Total")
                                                End If
                                            End With
                                        End Using

                                    Next
                                End If
                            End With
                        End Using
                    End If

                    'Kalau bukan jenis transit
                    If JnsStockOwner.ToUpper = "NON TRANSIT" Then
                        'Stock Masuk
                        '1. Ambil nama-nama gudang yang bukan jenis non transit
                        SQL = "select * from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and " & _
                              "kode_stock_owner <> '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and " & _
                              "jenis = 'TRANSIT'"

                        Using DSX As DataSet = Binding(SQL, False)
                            With DSX.Tables("MyTable")

                                If .Rows.Count <> 0 Then
                                    For II = 0 To .Rows.Count - 1
                                        '2. Check semua barang-barang yang telah diterima tapi asal transfer stock 
                                        SQL = "select isnull(sum(jumlah), 0) as Jumlah, isnull(ROUND(sum(harga_beli * jumlah),0), 0) as Total "
                                        SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                                        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                                        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                                        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "a.gudang_tujuan = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.gudang_transit = '" & .Rows(II).Item("kode_stock_owner") & "' and a.on_transit = 'T' and b.terima = 'Y' and "
                                        SQL = SQL & "a.tgl_terima between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                                        Using dt As DataSet = Binding(SQL, False)
                                            With dt.Tables("MyTable")
                                                If .Rows.Count <> 0 Then
                                                    Pembelian = Pembelian + .Rows(0).Item("Jumlah")
                                                    TotPembelian = TotPembelian + .Rows(0).Item("Total")
                                                    JmlTranferStockMasuk = JmlTranferStockMasuk + .Rows(0).Item("Jumlah")
                                                    RpTranferStockMasuk = RpTranferStockMasuk + .Rows(0).Item("Total")
                                                End If
                                            End With
                                        End Using

                                        SQL = "select isnull(sum(jumlah), 0) as Jumlah, isnull(ROUND(sum(harga_beli * jumlah),0), 0) as Total "
                                        SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                                        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                                        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                                        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "a.gudang_asal = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.gudang_transit = '" & .Rows(II).Item("kode_stock_owner") & "' and a.on_transit = 'T' and b.terima = 'T' and "
                                        SQL = SQL & "a.tgl_terima between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                                        Using dt As DataSet = Binding(SQL, False)
                                            With dt.Tables("MyTable")
                                                If .Rows.Count <> 0 Then
                                                    Pembelian = Pembelian + .Rows(0).Item("Jumlah")
                                                    TotPembelian = TotPembelian + .Rows(0).Item("Total")
                                                    JmlTranferStockMasuk = JmlTranferStockMasuk + .Rows(0).Item("Jumlah")
                                                    RpTranferStockMasuk = RpTranferStockMasuk + .Rows(0).Item("Total")
                                                End If
                                            End With
                                        End Using

                                        SQL = "select isnull(sum(jumlah), 0) as Jumlah, isnull(ROUND(sum(harga_beli * jumlah),0), 0) as Total "
                                        SQL = SQL & "from transfer_stock a, transfer_stock_details b, jenis_barang c "
                                        SQL = SQL & "where a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur and "
                                        SQL = SQL & "b.kode_perusahaan = c.kode_perusahaan and b.kode_jenis = c.kode_jenis and "
                                        SQL = SQL & "a.kode_perusahaan = '" & KodePerusahaan & "' and "
                                        SQL = SQL & "a.gudang_asal = '" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") & "' and b.gudang_Transit = '" & .Rows(II).Item("kode_stock_owner") & "' and "
                                        SQL = SQL & "a.tanggal between '" & Format(Tgl1.Value, "yyyy-MM-dd 00:00:00") & "' and '" & Format(Tgl2.Value, "yyyy-MM-dd 23:59:59") & "' "
                                        If CmbValue.SelectedIndex <> 0 Then SQL = SQL & "And c.flag_value = '" & ParamNon & "'"

                                        Using dt As DataSet = Binding(SQL, False)
                                            With dt.Tables("MyTable")
                                                If .Rows.Count <> 0 Then
                                                    Pembelian = Pembelian - .Rows(0).Item("Jumlah")
                                                    TotPembelian = TotPembelian - .Rows(0).Item("Total")
                                                    JmlTranferStockKeluar = JmlTranferStockKeluar + .Rows(0).Item("Jumlah")
                                                    RpTranferStockKeluar = RpTranferStockKeluar + .Rows(0).Item("Total")
                                                End If
                                            End With
                                        End Using
                                    Next
                                End If
                            End With
                        End Using
                    End If

                    'Tampilkan detail
                    If CmbJenis.SelectedIndex = 0 Then
                        Dim TmpKeterangan(13) As String
                        Dim TmpSaldo(13) As Integer
                        Dim TmpRp(13) As Double

                        TmpKeterangan(0) = "Saldo Awal" : TmpSaldo(0) = SaldoAwal : TmpRp(0) = TotSaldoAwal
                        TmpKeterangan(1) = "Pembelian" : TmpSaldo(1) = JmlPembelian : TmpRp(1) = RpPembelian
                        TmpKeterangan(2) = "Retur Pembelian" : TmpSaldo(2) = TotReturPembelian : TmpRp(2) = TotRpReturPembelian
                        TmpKeterangan(3) = "Retur Pembelian Kembali" : TmpSaldo(3) = TotReturPembelianKembali : TmpRp(3) = TotRpReturPembelianKembali
                        TmpKeterangan(4) = "Penjualan" : TmpSaldo(4) = JmlPenjualan : TmpRp(4) = RpPenjualan
                        TmpKeterangan(5) = "Service Jam" : TmpSaldo(5) = JmlServiceJam : TmpRp(5) = RpServiceJam
                        TmpKeterangan(6) = "Klaim Garansi" : TmpSaldo(6) = JmlKlaimGaransi : TmpRp(6) = RpKlaimGaransi
                        TmpKeterangan(7) = "Retur Penjualan" : TmpSaldo(7) = JmlReturPenjualan : TmpRp(7) = RpReturPenjualan
                        TmpKeterangan(8) = "Adjustment Stock Masuk" : TmpSaldo(8) = JmlAdjMasuk : TmpRp(8) = RpAdjMasuk
                        TmpKeterangan(9) = "Adjustment Stock Keluar" : TmpSaldo(9) = JmlAdjKeluar : TmpRp(9) = RpAdjKeluar
                        TmpKeterangan(10) = "Stock In" : TmpSaldo(10) = JmlStockIn : TmpRp(10) = RpStockIn
                        TmpKeterangan(11) = "Transfer Stock Masuk" : TmpSaldo(11) = JmlTranferStockMasuk : TmpRp(11) = RpTranferStockMasuk
                        TmpKeterangan(12) = "Transfer Stock Keluar" : TmpSaldo(12) = JmlTranferStockKeluar : TmpRp(12) = RpTranferStockKeluar
                        TmpKeterangan(13) = "Saldo Akhir" : TmpSaldo(13) = Pembelian : TmpRp(13) = TotPembelian

                        StockOwner = DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner")
                        'Kalau data baru disimpan kalau udah ada di update
                        If Baru = True Then
                            For III = 0 To 13
                                SQL = "Insert into Kepala_Rekap_SO (kode_perusahaan,userid,keterangan," & StockOwner & "_qty," & StockOwner & "_rp)"
                                SQL = SQL & "values('" & KodePerusahaan & "','" & UserID & "','" & TmpKeterangan(III).ToString & "','"
                                SQL = SQL & TmpSaldo(III).ToString & "','" & TmpRp(III).ToString & "')"
                                Execute(SQL, False)
                            Next
                            Baru = False
                        Else
                            For III = 0 To 13
                                SQL = "Update Kepala_Rekap_SO Set " & StockOwner & "_qty = '" & TmpSaldo(III).ToString & "'," & _
                                      StockOwner & "_rp = '" & TmpRp(III).ToString & "' "
                                SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and userid = '" & UserID & "' and "
                                SQL = SQL & "keterangan = '" & TmpKeterangan(III).ToUpper & "'"
                                Execute(SQL, False)
                            Next
                        End If
                    Else
                        SQL = "Insert Into Kepala_Rekap_Gabungan (kode_perusahaan,kode_stock_owner,userid,stock_awal,saldo_awal,jlh_pembelian,ttl_pembelian,"
                        SQL = SQL & "jlh_r_pembelian,ttl_r_pembelian,jlh_r_pembelian_kembali,ttl_r_pembelian_kembali,jlh_penjualan,ttl_penjualan,jlh_r_penjualan,"
                        SQL = SQL & "ttl_r_penjualan,jlh_adj_stock_masuk,ttl_adj_stock_masuk,jlh_adj_stock_keluar,ttl_adj_stock_keluar,jlh_stock_in,ttl_stock_in,"
                        SQL = SQL & "jlh_ts_in,ttl_ts_in,jlh_ts_out,ttl_ts_out,stock_akhir,saldo_akhir)"
                        SQL = SQL & "values('" & KodePerusahaan & "','" & DSL.Tables("MyTable").Rows(IOwner).Item("kode_stock_owner") &
                              "','" & UserID & "','"
                        SQL = SQL & SaldoAwal & "','" & TotSaldoAwal & "','" & JmlPembelian & "','" & RpPembelian & "','" & _
                              TotReturPembelian & "','" & TotRpReturPembelian & "','" & TotReturPembelianKembali & "','" & TotRpReturPembelianKembali & "','"
                        SQL = SQL & JmlPenjualan & "','" & RpPenjualan & "','" & JmlReturPenjualan & "','" & _
                              RpReturPenjualan & "','" & JmlAdjMasuk & "','" & RpAdjMasuk & "','" & JmlAdjKeluar & "','" & RpAdjKeluar & "','"
                        SQL = SQL & JmlStockIn & "','" & RpStockIn & "','" & _
                              JmlTranferStockMasuk & "','" & RpTranferStockMasuk & "','" & JmlTranferStockKeluar & "','" & RpTranferStockKeluar & "','" & _
                              Pembelian & "','" & TotPembelian & "')"

                        Execute(SQL, False)
                    End If
                Next

                ExecSts = True
                TmpSaldoJlh = 0
                ExecRp = 0
                SQL = "Select * from Kepala_Rekap_SO where kode_perusahaan = '" & KodePerusahaan & "' and " & _
                    "userid = '" & UserID & "' order by nomor"
                Using DSR As DataSet = Binding(SQL, False)
                    With DSR.Tables("MyTable")
                        If .Rows.Count <> 0 Then
                            For III = 0 To .Rows.Count - 1
                                If ExecSts Then
                                    TmpSaldoJlh = .Rows(III).Item("ps_qty") + .Rows(III).Item("opi_qty") + .Rows(III).Item("online_qty") + .Rows(III).Item("dummy_qty") + .Rows(III).Item("stockist_qty") + .Rows(III).Item("transit_qty")
                                    ExecRp = .Rows(III).Item("ps_rp") + .Rows(III).Item("opi_rp") + .Rows(III).Item("online_rp") + .Rows(III).Item("dummy_rp") + .Rows(III).Item("stockist_rp") + .Rows(III).Item("transit_rp")
                                    ExecSts = False
                                Else
                                    Select Case .Rows(III).Item("keterangan").ToString.Trim.ToUpper
                                        Case "PEMBELIAN", "RETUR PEMBELIAN KEMBALI", "RETUR PENJUALAN", "ADJUSTMENT STOCK MASUK", "STOCK IN", "TRANSFER STOCK MASUK"
                                            TmpSaldoJlh = TmpSaldoJlh + (.Rows(III).Item("ps_qty") + .Rows(III).Item("opi_qty") + .Rows(III).Item("online_qty") + .Rows(III).Item("dummy_qty") + .Rows(III).Item("stockist_qty") + .Rows(III).Item("transit_qty"))
                                            ExecRp = ExecRp + (.Rows(III).Item("ps_rp") + .Rows(III).Item("opi_rp") + .Rows(III).Item("online_rp") + .Rows(III).Item("dummy_rp") + .Rows(III).Item("stockist_rp") + .Rows(III).Item("transit_rp"))
                                        Case "PENJUALAN", "SERVICE JAM", "KLAIM GARANSI", "RETUR PEMBELIAN", "ADJUSTMENT STOCK KELUAR", "TRANSFER STOCK KELUAR"
                                            TmpSaldoJlh = TmpSaldoJlh - (.Rows(III).Item("ps_qty") + .Rows(III).Item("opi_qty") + .Rows(III).Item("online_qty") + .Rows(III).Item("dummy_qty") + .Rows(III).Item("stockist_qty") + .Rows(III).Item("transit_qty"))
                                            ExecRp = ExecRp - (.Rows(III).Item("ps_rp") + .Rows(III).Item("opi_rp") + .Rows(III).Item("online_rp") + .Rows(III).Item("dummy_rp") + .Rows(III).Item("stockist_rp") + .Rows(III).Item("transit_rp"))
                                    End Select
                                End If

                                SQL = "Update Kepala_Rekap_SO Set Qty_Kanan = '" & TmpSaldoJlh & "',Rp_kanan = '" & ExecRp & "' "
                                SQL = SQL & "Where nomor = '" & .Rows(III).Item("nomor") & "'"
                                Execute(SQL, False)
                            Next
                        End If
                    End With
                End Using

                If CmbJenis.SelectedIndex = 0 Then
                    SQL = "select * from Kepala_Rekap_SO where kode_perusahaan = '" & KodePerusahaan & _
                        "' and userid = '" & UserID & "'"
                Else
                    SQL = "select * from Kepala_Rekap_Gabungan where kode_perusahaan = '" & KodePerusahaan & _
                        "' and userid = '" & UserID & "'"
                End If

                Using DSP As DataSet = Binding(SQL, False)
                    With DSP.Tables("MyTable")
                        If .Rows.Count <> 0 Then
                            Dim PR As Object
                            If CmbJenis.SelectedIndex = 0 Then
                                PR = New L_Kepala_Rekap_Gabungan_Bawah
                                CRSF = "{Kepala_Rekap_SO.Kode_Perusahaan} = '" & KodePerusahaan & _
                                "' and {Kepala_Rekap_SO.UserID} = '" & UserID & "'"
                            Else
                                PR = New L_Kepala_Rekap_Gabungan_Kanan
                                CRSF = "{Kepala_Rekap_Gabungan.Kode_Perusahaan} = '" & KodePerusahaan & _
                                "' and {Kepala_Rekap_Gabungan.UserID} = '" & UserID & "'"
                            End If

                            PR.SetDataSource(DSP)
                            PR.SetDatabaseLogon(CUserId, CPassword, CServer, CDatabase)
                            PR.RecordSelectionFormula = CRSF
                            PR.SummaryInfo.ReportTitle = "Periode : " & Format(Tgl1.Value, "dd MMMM yyyy") & " s/d " & Format(Tgl2.Value, "dd MMMM yyyy") & vbCr & "Parameter : " & CmbValue.Text
                            Print_Form.Text = "Report Master"
                            Print_Form.CrystalReportViewer1.ReportSource = PR
                            Print_Form.CrystalReportViewer1.DisplayGroupTree = False
                            Print_Form.Refresh()
                            Print_Form.Show()
                        Else
                            MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", Judul, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End With
                End Using
            Else
                MessageBox.Show("Tidak ada data yang dapat dicetak . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using

        CloseConn()
    End Sub

    Private Sub Tgl1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tgl1.ValueChanged
        TglSaldo.Value = Year(Tgl1.Value) & "/" & Month(Tgl1.Value) & "/01"
    End Sub
End Class
