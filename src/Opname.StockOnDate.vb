Imports System.Data.Sql
Imports System.Data.SqlClient
Partial Public Class Opname
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works out one item's stock quantity and value as of Status_Tanggal. It starts from the
    ''' balance stored in saldo_stock for an earlier period, then adds or subtracts each kind of
    ''' movement dated from the first of that date's month through the end of that date. An item is
    ''' identified by all seven codes together, and every query filters on all of them plus the
    ''' company. The one result string carries both figures, so callers get quantity and value from
    ''' a single call.
    ''' </summary>
    Public Function Stock_Item_Per_Tanggal(ByVal Kode_Stock_Owner As String, ByVal Kode_Jenis As String, _
                                         ByVal Kode_Merk As String, ByVal Kode_Kategori As String, _
                                         ByVal Kode_Barang As String, ByVal Kode_Modal As String, _
                                         ByVal Kode_Supplier As String, ByVal Status_Tanggal As Date, _
                                         ByVal Use_Open_Conn As Boolean) As String

        ' Running quantity. Each block below adds or subtracts one summed jumlah, so this ends as
        ' the net unit count while Total carries the matching value.
        Dim i As Integer = 0
        Dim Tgl_Akhir, Tgl_Awal As String
        ' Running value. Every query rounds its own sum to zero decimals before it is added here,
        ' so Total stays a whole number from start to end.
        Dim Total As Double = 0
        ' Stays empty when stock_owner has no row for this owner. If it ends up as neither TRANSIT
        ' nor NON TRANSIT, every transfer block below is skipped and only the blocks that filter
        ' on kode_stock_owner are counted.
        Dim Jenis_SO As String

        ' Quotes are doubled once, here, so every query below can place the codes inside quoted
        ' literals unchanged; a code written O'NE is sent as O''NE.
        Kode_Stock_Owner = Replace(Kode_Stock_Owner, "'", "''")
        Kode_Jenis = Replace(Kode_Jenis, "'", "''")
        Kode_Merk = Replace(Kode_Merk, "'", "''")
        Kode_Kategori = Replace(Kode_Kategori, "'", "''")
        Kode_Barang = Replace(Kode_Barang, "'", "''")
        Kode_Modal = Replace(Kode_Modal, "'", "''")
        Kode_Supplier = Replace(Kode_Supplier, "'", "''")

        ' True makes this function call OpenConn before its first query. With False it opens
        ' nothing itself and runs all of its queries through Open as things stand.
        If Use_Open_Conn = True Then OpenConn()
        Jenis_SO = ""

        ' The owner's jenis decides which transfer rules apply further down. Each comparison
        ' upper-cases it first, so the stored case does not matter.
        Using Rd As SqlDataReader = Open("select jenis from stock_owner where kode_perusahaan = '" & KodePerusahaan & _
                  "' and kode_stock_owner = '" & Kode_Stock_Owner & "'", False)
            If Rd.Read Then
                Jenis_SO = Rd!jenis
            End If
        End Using

        'SALDO
        SQL = "select isnull(sum(jumlah),0) as Jumlah, isnull(ROUND(sum(jumlah * harga),0), 0) as Total "
        SQL = SQL & "from saldo_stock where kode_perusahaan = '" & KodePerusahaan & "' "
        SQL = SQL & "and kode_stock_owner = '" & Kode_Stock_Owner & "' and kode_jenis = '" & Kode_Jenis & "'"
        SQL = SQL & "and kode_merk = '" & Kode_Merk & "' and kode_kategori = '" & Kode_Kategori & "'"
        SQL = SQL & "and kode_barang = '" & Kode_Barang & "' and kode_modal = '" & Kode_Modal & "'"
        SQL = SQL & "and kode_supplier = '" & Kode_Supplier & "'"
        ' The opening balance comes from the saldo_stock row whose periode equals what
        ' GetBulanMinSatu returns for the date's month and year. Movements inside the date's own
        ' month are then layered on top of it by the blocks that follow.
        SQL = SQL & "and periode = '" & GetBulanMinSatu(Month(Status_Tanggal), Year(Status_Tanggal)) & "'"

        Using Rd As SqlDataReader = Open(SQL, False)
            ' Both sums are wrapped in isnull, so an aggregate with no matching rows still returns
            ' one row of zeros. Read succeeds and adds nothing, and the same holds for every block
            ' below.
            If Rd.Read Then
                i = i + Rd!jumlah
                Total = Total + Rd!total
            End If
        End Using

        ' The 01 in the pattern is literal text, not a day specifier. So a date on the 15th gives
        ' a start on the 1st of the same month and year at 00:00:00.
        Tgl_Awal = Format(Status_Tanggal, "yyyy-MM-01 00:00:00")
        ' Ends the window at the last second of the requested day, so that day's own movements
        ' count, since BETWEEN includes both ends. For a date on the 15th the window covers days 1
        ' through 15 of its month.
        Tgl_Akhir = Format(Status_Tanggal, "yyyy-MM-dd 23:59:59")

        'Purchase Invoice
        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga),0), 0) as Total "
        ' Purchase lines are valued at b.harga, while sales returns, adjustments, stock-in, sales
        ' and transfers use harga_beli.
        SQL = SQL & "from purchase as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_faktur = b.no_faktur "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        ' Only invoices with PI as characters 7 and 8 of no_faktur count; SQL Server substring is
        ' 1-based, so in a number shaped xxxxxxPInn those two letters are PI. Invoices of any
        ' other kind in purchase are ignored here.
        SQL = SQL & "a.tanggal between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and substring(a.no_faktur,7,2) = 'PI' and "
        SQL = SQL & "b.kode_stock_owner = '" & Kode_Stock_Owner & "' and "
        SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
        SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
        SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "'"

        Using Rd As SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                i = i + Rd!jumlah
                Total = Total + Rd!total
            End If
        End Using

        'Return
        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as Total "
        ' Sales return lines bring goods back into stock, so their quantity and buy-price value
        ' are added.
        SQL = SQL & "from retur_penjualan as a inner join retur_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_retur_jual = b.no_retur_jual "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.tanggal between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & Kode_Stock_Owner & "' and "
        SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
        SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
        SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "'"

        Using Rd As SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                i = i + Rd!jumlah
                Total = Total + Rd!total
            End If
        End Using

        'Barang masuk adjustment
        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as Total "
        SQL = SQL & "from adjustment as a inner join adjustment_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_adjustment = b.kode_adjustment "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.tanggal between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and b.pembeda = 'I' and "
        SQL = SQL & "b.kode_stock_owner = '" & Kode_Stock_Owner & "' and "
        SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
        SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
        SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "'"
        Using Rd As SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                i = i + Rd!jumlah
                Total = Total + Rd!total
            End If
        End Using

        'Stock In
        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as Total "
        ' Stock-in receipts are added at harga_beli and dated by the header tanggal, like the
        ' purchase, return and adjustment documents above.
        SQL = SQL & "from stock_in as a inner join stock_in_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_faktur = b.no_faktur "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.tanggal between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & Kode_Stock_Owner & "' and "
        SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
        SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
        SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "'"

        Using Rd As SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                i = i + Rd!jumlah
                Total = Total + Rd!total
            End If
        End Using

        'Mutasi Masuk berdasarkan Jenis
        If Jenis_SO.ToUpper = "TRANSIT" Then
            ' Transfer queries match the owner through gudang_asal, gudang_transit and
            ' gudang_tujuan rather than kode_stock_owner. For a TRANSIT owner, goods come in when
            ' it is the transit warehouse of a transfer that started elsewhere. This block dates
            ' by the header tanggal and applies no on_transit or terima filter.
            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as Total "
            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.No_Faktur = b.No_Faktur "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.tanggal between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
            SQL = SQL & "b.gudang_asal <> '" & Kode_Stock_Owner & "' and b.gudang_transit = '" & Kode_Stock_Owner & "' and "
            SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
            SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
            SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "'"
            Using Rd As SqlDataReader = Open(SQL, False)
                If Rd.Read Then
                    i = i + Rd!jumlah
                    Total = Total + Rd!total
                End If
            End Using
        End If

        ' For a NON TRANSIT owner, incoming transfers are dated by Tgl_terima instead of tanggal.
        ' Only lines with terima Y on headers with on_transit T count, and only where the owner is
        ' the destination but not also the transit point.
        If Jenis_SO.ToUpper = "NON TRANSIT" Then
            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.No_Faktur = b.No_Faktur "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.Tgl_terima between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
            SQL = SQL & "b.gudang_tujuan = '" & Kode_Stock_Owner & "' and b.gudang_transit <> '" & Kode_Stock_Owner & "' and "
            SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
            SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
            SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "' and "
            SQL = SQL & "a.on_transit = 'T' and b.terima = 'Y'"

            Using Rd As SqlDataReader = Open(SQL, False)
                If Rd.Read Then
                    i = i + Rd!jumlah
                    Total = Total + Rd!total
                End If
            End Using
        End If

        'Barang Keluar berdasarkan jenis stock owner
        If Jenis_SO.ToUpper = "NON TRANSIT" Then
            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.No_Faktur = b.No_Faktur "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.Tgl_terima between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
            ' For a NON TRANSIT owner, this block takes the lines where it is the source and not
            ' the transit point, limited to terima T on on_transit T headers and dated by
            ' Tgl_terima.
            SQL = SQL & "b.gudang_asal = '" & Kode_Stock_Owner & "' and b.gudang_transit <> '" & Kode_Stock_Owner & "' and "
            SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
            SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
            SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "' and "
            SQL = SQL & "a.on_transit = 'T' and b.terima = 'T'"
            Using Rd As SqlDataReader = Open(SQL, False)
                If Rd.Read Then
                    i = i + Rd!jumlah
                    Total = Total + Rd!total
                End If
            End Using
        End If

        'Sales
        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
        SQL = SQL & "from penjualan as a inner join penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_faktur = b.no_faktur "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.tanggal between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & Kode_Stock_Owner & "' and "
        SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
        SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
        SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "'"

        Using Rd As SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                ' Sales lines leave stock, so their quantity and buy-price value are taken off the
                ' running figures.
                i = i - Rd!jumlah
                Total = Total - Rd!total
            End If
        End Using

        'Return
        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga),0), 0) as total "
        ' Lines from retur_pembelian are subtracted, valued at b.harga like purchases, with header
        ' and detail joined on no_retur_beli.
        SQL = SQL & "from retur_pembelian as a inner join retur_pembelian_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_retur_beli = b.no_retur_beli "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.tanggal between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & Kode_Stock_Owner & "' and "
        SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
        SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
        SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "'"

        Using Rd As SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                i = i - Rd!jumlah
                Total = Total - Rd!total
            End If
        End Using

        'Return beli
        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga),0), 0) as total "
        ' Lines from retur_pembelian_kembali are added back, also at b.harga, and joined on
        ' no_retur_beli in the same way as retur_pembelian above.
        SQL = SQL & "from retur_pembelian_kembali as a inner join retur_pembelian_kembali_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_retur_beli = b.no_retur_beli "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.tanggal between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & Kode_Stock_Owner & "' and "
        SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
        SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
        SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "'"

        Using Rd As SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                i = i + Rd!jumlah
                Total = Total + Rd!total
            End If
        End Using

        'Barang Keluar adjustment
        SQL = "select isnull(sum(b.jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
        SQL = SQL & "from adjustment as a inner join adjustment_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_adjustment = b.kode_adjustment "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.tanggal between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
        SQL = SQL & "b.pembeda = 'O' and b.kode_stock_owner = '" & Kode_Stock_Owner & "' and "
        SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
        SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
        SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "'"

        Using Rd As SqlDataReader = Open(SQL, False)
            If Rd.Read Then
                i = i - Rd!jumlah
                Total = Total - Rd!total
            End If
        End Using

        'Mutasi berdasarkan jenis Stock Owner
        If Jenis_SO.ToUpper = "TRANSIT" Then
            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.No_Faktur = b.No_Faktur "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.tgl_terima between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
            ' For a TRANSIT owner, transfers it held in transit for a different destination are
            ' subtracted once received: terima Y on on_transit T headers, dated by tgl_terima.
            SQL = SQL & "b.gudang_tujuan <> '" & Kode_Stock_Owner & "' and b.gudang_transit = '" & Kode_Stock_Owner & "' and "
            SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
            SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
            SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "' and "
            SQL = SQL & "a.on_transit = 'T' and b.terima = 'Y'"

            Using Rd As SqlDataReader = Open(SQL, False)
                If Rd.Read Then
                    i = i - Rd!jumlah
                    Total = Total - Rd!total
                End If
            End Using
        End If

        If Jenis_SO.ToUpper = "TRANSIT" Then
            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.No_Faktur = b.No_Faktur "
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.tgl_terima between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
            SQL = SQL & "b.gudang_asal <> '" & Kode_Stock_Owner & "' and b.gudang_transit = '" & Kode_Stock_Owner & "' and "
            SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
            SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
            SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "' and "
            ' Also for a TRANSIT owner, lines with terima T where it is the transit point for
            ' goods from elsewhere are subtracted, dated by tgl_terima. Such a line is also added
            ' by the earlier TRANSIT incoming block, so when both its tanggal and tgl_terima fall
            ' in the window, the two cancel and it nets to zero.
            SQL = SQL & "a.on_transit = 'T' and b.terima = 'T'"

            Using Rd As SqlDataReader = Open(SQL, False)
                If Rd.Read Then
                    i = i - Rd!jumlah
                    Total = Total - Rd!total
                End If
            End Using
        End If

        If Jenis_SO.ToUpper = "NON TRANSIT" Then
            SQL = "select isnull(sum(b.Jumlah), 0) as Jumlah, isnull(ROUND(sum(b.jumlah * b.harga_beli),0), 0) as total "
            SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
            SQL = SQL & "a.No_Faktur = b.No_Faktur "
            ' For a NON TRANSIT owner, transfers it sends out are subtracted by the header
            ' tanggal, with no terima or on_transit filter, as long as it is not also the transit
            ' point.
            SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.tanggal between '" & Tgl_Awal & "' and '" & Tgl_Akhir & "' and "
            SQL = SQL & "b.gudang_transit <> '" & Kode_Stock_Owner & "' and b.gudang_asal = '" & Kode_Stock_Owner & "' and "
            SQL = SQL & "b.kode_jenis = '" & Kode_Jenis & "' and b.kode_merk = '" & Kode_Merk & "' and "
            SQL = SQL & "b.kode_kategori = '" & Kode_Kategori & "' and b.kode_barang = '" & Kode_Barang & "' and "
            SQL = SQL & "b.kode_modal = '" & Kode_Modal & "' and b.kode_supplier = '" & Kode_Supplier & "'"

            Using Rd As SqlDataReader = Open(SQL, False)
                If Rd.Read Then
                    i = i - Rd!jumlah
                    Total = Total - Rd!total
                End If
            End Using
        End If

        ' The result is text: the quantity, a bar, then the value. For example, 12 units worth
        ' 3450000 give 12|3450000, so callers split on the bar and convert each part. Total is a
        ' Double, and since each query rounded it to a whole number, it prints with no decimal
        ' part.
        Stock_Item_Per_Tanggal = i & "|" & Total

    End Function

End Class
