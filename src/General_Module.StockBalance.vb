' Computes an item's stock quantity for one stock owner as of a given day, and reads the database
' server's clock. CekStock starts from a saldo_stock balance for a period derived from the date's
' month and year. It then adds or subtracts the summed jumlah of each kind of movement document
' dated from the first of that month through the requested day: purchases, returns, sales,
' adjustments, stock in, service, warranty claims and stock transfers. Which transfer queries run
' depends on the jenis stored for the stock owner in stock_owner. The queries run one after
' another, each rebuilding the shared SQL text and folding its sum into one running total.
' GetServerDate and GetServerDateTrans run the same clock query; the first calls OpenConn and
' Open, the second goes through OpenTrans, as CekStock does.
Imports System.Data.SqlClient

Partial Module General_Module
    ''' <summary>
    ''' Returns the opening balance plus the movements so far in the month for one item key (jenis,
    ''' merk, kategori, barang, modal, supplier) held by StockOwner. Every query matches all of
    ''' these key columns exactly, so an empty argument only matches rows that store an empty code.
    ''' </summary>
    Function CekStock(ByVal Perusahaan As String, ByVal StockOwner As String, ByVal Jenis As String, ByVal Merk As String, ByVal Kategori As String, _
                      ByVal KodeBarang As String, ByVal KodeModal As String, ByVal KodeSupplier As String, ByVal Tanggal As DateTime) As Integer
        ' Running total; it is a Double while the function returns Integer, so the final value is
        ' narrowed on return.
        Dim r As Double = 0
        Dim d As Integer
        Dim bulan As String
        Dim TglBegin, TglLast As String
        ' Stays empty when the stock owner is not found; then none of the transfer blocks at the
        ' end run, since they fire only for "TRANSIT" or "NON TRANSIT".
        Dim jenis_gudang As String = ""
        ' Every value spliced into SQL text has its single quotes doubled first, e.g. ab'c becomes
        ' ab''c, so the quote stays inside the string literal. This company code is the
        ' module-level General_Module.KodePerusahaan; the Perusahaan argument is used only by the
        ' saldo_stock query, while the owner lookup and all movement queries filter on this value.
        Dim KodePerusahaan As String = Replace(General_Module.KodePerusahaan, "'", "''")
        Perusahaan = Replace(Perusahaan, "'", "''")
        StockOwner = Replace(StockOwner, "'", "''")
        Jenis = Replace(Jenis, "'", "''")
        Merk = Replace(Merk, "'", "''")
        Kategori = Replace(Kategori, "'", "''")
        KodeBarang = Replace(KodeBarang, "'", "''")
        KodeModal = Replace(KodeModal, "'", "''")
        KodeSupplier = Replace(KodeSupplier, "'", "''")
        ' Reads only the first matching row for the owner's warehouse type, which later picks the
        ' transfer rules.
        Using qrx As SqlDataReader = OpenTrans("select jenis from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & StockOwner & "'", False)
            With qrx
                If .Read Then
                    jenis_gudang = !jenis
                End If
            End With
        End Using
        ' Opening balance for the item, filtered by the Perusahaan argument and the period string
        ' GetBulanMinSatu returns for Tanggal's month and year. This is the only step that assigns
        ' r instead of adding to it, so it must stay before every movement query.
        SQL = "select sum(jumlah) as jlh from saldo_stock where kode_perusahaan = '" & Perusahaan & "' and "
        SQL &= "kode_stock_owner = '" & StockOwner & "' and "
        SQL &= "kode_jenis = '" & Jenis & "' and "
        SQL &= "kode_merk = '" & Merk & "' and "
        SQL &= "kode_kategori = '" & Kategori & "' and "
        SQL &= "kode_modal = '" & KodeModal & "' and "
        SQL &= "kode_supplier = '" & KodeSupplier & "' and "
        SQL &= "kode_barang = '" & KodeBarang & "' and "
        ' GetBulanMinSatu is given the month as a number and the year as a string.
        SQL &= "periode = '" & GetBulanMinSatu(DateAndTime.Month(Tanggal), CStr(DateAndTime.Year(Tanggal))) & "'"
        Using qrx As SqlDataReader = OpenTrans(SQL, False)
            With qrx
                If .Read Then
                    ' SQL SUM over zero matching rows still returns one row holding NULL, so Read
                    ' succeeds and that NULL is what reaches CekZERO; every query below follows
                    ' the same pattern.
                    r = General_Class.CekZERO(!jlh)
                End If
            End With
        End Using
        ' Despite its name, bulan holds the zero-padded day of Tanggal: day 5 becomes "05", day 17
        ' stays "17".
        d = CInt(Tanggal.Date.Day)
        bulan = ""
        If CStr(d).Trim.Length = 1 Then
            bulan = "0" & CStr(d)
        Else
            bulan = CStr(d)
        End If

        ' The movement window runs from midnight on the first of Tanggal's month to the last
        ' second of Tanggal's own day. The month is not padded, so for month 3 and day 5 the
        ' bounds read "<year>-3-01 00:00:00" and "<year>-3-05 23:59:59". BETWEEN includes both
        ' ends.
        TglBegin = Tanggal.Date.Year & "-" & Tanggal.Date.Month & "-01 00:00:00"
        TglLast = Tanggal.Date.Year & "-" & Tanggal.Date.Month & "-" & bulan & " 23:59:59"

        '1. Nambah dari menu Pembelian Barang

        '2. Dikurangi dari menu Retur pembelian Barang
        '2. Nambah dari menu Retur pembelian Kembali

        '3. Dikurangi dari menu penjualan barang
        '3. Nambah dari menu Retur penjualan Barang

        '4. Nambah menu Adjustment yang pembeda 'I'
        '4. Dikurangi menu Adjustment yang pembeda 'O'

        '5. Nambah dari menu stock in
        '6. Dikurangi dari menu Servis Keluar
        '6. Dikurangi dari menu Klaim Garansi

        '7.  Dikurangi dari Transfer Stock Keluar yang gudang asal adalah gudang_asal 
        SQL = "select sum(b.jumlah) as Jumlah "
        ' Purchases add stock. Only invoices with "PI" in characters 7 and 8 of no_faktur count
        ' (SQL substring is 1-based); other purchase invoices are left out of the balance.
        SQL &= "from purchase as a inner join purchase_details as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "a.tanggal between '" & TglBegin & "' and '" & TglLast & "' "
        SQL &= "and b.kode_stock_owner = '" & StockOwner & "' "
        SQL &= "and b.kode_jenis = '" & Jenis & "' "
        SQL &= "and b.kode_merk = '" & Merk & "' "
        SQL &= "and b.kode_kategori = '" & Kategori & "' "
        SQL &= "and b.kode_barang = '" & KodeBarang & "' "
        SQL &= "and b.kode_modal = '" & KodeModal & "' "
        SQL &= "and b.kode_supplier = '" & KodeSupplier & "' "
        SQL &= "and substring(a.no_faktur,7,2) = 'PI'"
        Using qrx As SqlDataReader = OpenTrans(SQL, False)
            With qrx
                If .Read Then
                    r += General_Class.CekZERO(!jumlah)
                End If
            End With
        End Using
        SQL = "select sum(b.jumlah) as Jumlah "
        ' Purchase returns take stock away; header and details join on no_retur_beli.
        SQL &= "from retur_pembelian as a inner join retur_pembelian_details as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan and a.no_retur_beli = b.no_retur_beli "
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "a.tanggal between '" & TglBegin & "' and '" & TglLast & "' "
        SQL &= "and b.kode_stock_owner = '" & StockOwner & "' "
        SQL &= "and b.kode_jenis = '" & Jenis & "' "
        SQL &= "and b.kode_merk = '" & Merk & "' "
        SQL &= "and b.kode_kategori = '" & Kategori & "' "
        SQL &= "and b.kode_barang = '" & KodeBarang & "' "
        SQL &= "and b.kode_modal = '" & KodeModal & "' "
        SQL &= "and b.kode_supplier = '" & KodeSupplier & "' "
        Using qrx As SqlDataReader = OpenTrans(SQL, False)
            With qrx
                If .Read Then
                    r -= General_Class.CekZERO(!jumlah)
                End If
            End With
        End Using
        SQL = "select sum(b.jumlah) as Jumlah "
        ' Returned purchase items coming back are added, with the same key and date filters as the
        ' purchase return query.
        SQL &= "from retur_pembelian_kembali as a inner join retur_pembelian_kembali_details as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan and a.no_retur_beli = b.no_retur_beli "
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "a.tanggal between '" & TglBegin & "' and '" & TglLast & "' "
        SQL &= "and b.kode_stock_owner = '" & StockOwner & "' "
        SQL &= "and b.kode_jenis = '" & Jenis & "' "
        SQL &= "and b.kode_merk = '" & Merk & "' "
        SQL &= "and b.kode_kategori = '" & Kategori & "' "
        SQL &= "and b.kode_barang = '" & KodeBarang & "' "
        SQL &= "and b.kode_modal = '" & KodeModal & "' "
        SQL &= "and b.kode_supplier = '" & KodeSupplier & "' "
        Using qrx As SqlDataReader = OpenTrans(SQL, False)
            With qrx
                If .Read Then
                    r += General_Class.CekZERO(!jumlah)
                End If
            End With
        End Using
        SQL = "select sum(b.jumlah) as Jumlah "
        ' Sales lines reduce stock.
        SQL &= "from penjualan as a inner join Penjualan_details as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "a.tanggal between '" & TglBegin & "' and '" & TglLast & "' "
        SQL &= "and b.kode_stock_owner = '" & StockOwner & "' "
        SQL &= "and b.kode_jenis = '" & Jenis & "' "
        SQL &= "and b.kode_merk = '" & Merk & "' "
        SQL &= "and b.kode_kategori = '" & Kategori & "' "
        SQL &= "and b.kode_barang = '" & KodeBarang & "' "
        SQL &= "and b.kode_modal = '" & KodeModal & "' "
        SQL &= "and b.kode_supplier = '" & KodeSupplier & "' "
        Using qrx As SqlDataReader = OpenTrans(SQL, False)
            With qrx
                If .Read Then
                    r -= General_Class.CekZERO(!jumlah)
                End If
            End With
        End Using
        SQL = "select sum(b.jumlah) as Jumlah "
        ' Sales returns put stock back.
        SQL &= "from retur_penjualan as a inner join retur_penjualan_details as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan and a.no_retur_jual = b.no_retur_jual "
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "a.tanggal between '" & TglBegin & "' and '" & TglLast & "' "
        SQL &= "and b.kode_stock_owner = '" & StockOwner & "' "
        SQL &= "and b.kode_jenis = '" & Jenis & "' "
        SQL &= "and b.kode_merk = '" & Merk & "' "
        SQL &= "and b.kode_kategori = '" & Kategori & "' "
        SQL &= "and b.kode_barang = '" & KodeBarang & "' "
        SQL &= "and b.kode_modal = '" & KodeModal & "' "
        SQL &= "and b.kode_supplier = '" & KodeSupplier & "' "
        Using qrx As SqlDataReader = OpenTrans(SQL, False)
            With qrx
                If .Read Then
                    r += General_Class.CekZERO(!jumlah)
                End If
            End With
        End Using
        SQL = "select sum(b.jumlah) as Jumlah "
        ' Adjustment lines are split by the detail column pembeda: rows marked 'I' add.
        SQL &= "from adjustment as a inner join adjustment_details as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.kode_adjustment = b.kode_adjustment "
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "a.tanggal between '" & TglBegin & "' and '" & TglLast & "' "
        SQL &= "and b.kode_stock_owner = '" & StockOwner & "' "
        SQL &= "and b.kode_jenis = '" & Jenis & "' "
        SQL &= "and b.kode_merk = '" & Merk & "' "
        SQL &= "and b.kode_kategori = '" & Kategori & "' "
        SQL &= "and b.kode_barang = '" & KodeBarang & "' "
        SQL &= "and b.kode_modal = '" & KodeModal & "' "
        SQL &= "and b.kode_supplier = '" & KodeSupplier & "' "
        SQL &= "and b.pembeda = 'I'"
        Using qrx As SqlDataReader = OpenTrans(SQL, False)
            With qrx
                If .Read Then
                    r += General_Class.CekZERO(!jumlah)
                End If
            End With
        End Using
        SQL = "select sum(b.jumlah) as Jumlah "
        ' Rows marked 'O' subtract; a pembeda with any other value is counted in neither
        ' adjustment query.
        SQL &= "from adjustment as a inner join adjustment_details as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.kode_adjustment = b.kode_adjustment "
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "a.tanggal between '" & TglBegin & "' and '" & TglLast & "' "
        SQL &= "and b.kode_stock_owner = '" & StockOwner & "' "
        SQL &= "and b.kode_jenis = '" & Jenis & "' "
        SQL &= "and b.kode_merk = '" & Merk & "' "
        SQL &= "and b.kode_kategori = '" & Kategori & "' "
        SQL &= "and b.kode_barang = '" & KodeBarang & "' "
        SQL &= "and b.kode_modal = '" & KodeModal & "' "
        SQL &= "and b.kode_supplier = '" & KodeSupplier & "' "
        SQL &= "and b.pembeda = 'O'"
        Using qrx As SqlDataReader = OpenTrans(SQL, False)
            With qrx
                If .Read Then
                    r -= General_Class.CekZERO(!jumlah)
                End If
            End With
        End Using
        SQL = "select sum(b.jumlah) as Jumlah "
        ' Stock-in documents add stock, with no filter beyond company, window and item key.
        SQL &= "from Stock_In as a inner join Stock_In_details as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.no_faktur = b.no_faktur "
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "a.tanggal between '" & TglBegin & "' and '" & TglLast & "' "
        SQL &= "and b.kode_stock_owner = '" & StockOwner & "' "
        SQL &= "and b.kode_jenis = '" & Jenis & "' "
        SQL &= "and b.kode_merk = '" & Merk & "' "
        SQL &= "and b.kode_kategori = '" & Kategori & "' "
        SQL &= "and b.kode_barang = '" & KodeBarang & "' "
        SQL &= "and b.kode_modal = '" & KodeModal & "' "
        SQL &= "and b.kode_supplier = '" & KodeSupplier & "'"
        Using qrx As SqlDataReader = OpenTrans(SQL, False)
            With qrx
                If .Read Then
                    r += General_Class.CekZERO(!jumlah)
                End If
            End With
        End Using
        '6. Dikurangi dari menu Servis Keluar
        SQL = "select sum(b.jumlah) as Jumlah "
        ' Service usage is dated by the detail row's tgl_potong_stock instead of the header
        ' tanggal, and only headers whose batal is NULL count, so cancelled documents drop out.
        SQL &= "from service_jam as a inner join service_jam_barang as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "b.tgl_potong_stock between '" & TglBegin & "' and '" & TglLast & "' "
        SQL &= "and b.kode_stock_owner = '" & StockOwner & "' "
        SQL &= "and b.kode_jenis = '" & Jenis & "' "
        SQL &= "and b.kode_merk = '" & Merk & "' "
        SQL &= "and b.kode_kategori = '" & Kategori & "' "
        SQL &= "and b.kode_barang = '" & KodeBarang & "' "
        SQL &= "and b.kode_modal = '" & KodeModal & "' "
        SQL &= "and b.kode_supplier = '" & KodeSupplier & "' and a.batal is null"
        Using qrx As SqlDataReader = OpenTrans(SQL, False)
            With qrx
                If .Read Then
                    r -= General_Class.CekZERO(!jumlah)
                End If
            End With
        End Using
        '6. Dikurangi dari menu Klaim Garansi
        SQL = "select sum(b.jumlah) as Jumlah "
        ' Warranty claims subtract, dated by the header tanggal, and likewise skip headers whose
        ' batal is not NULL.
        SQL &= "from Service_Jam_Klaim_Garansi as a inner join service_jam_klaim_barang as b on "
        SQL &= "a.kode_perusahaan = b.kode_perusahaan and a.no_klaim_garansi = b.no_klaim_garansi "
        SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL &= "a.tanggal between '" & TglBegin & "' and '" & TglLast & "' "
        SQL &= "and b.kode_stock_owner = '" & StockOwner & "' "
        SQL &= "and b.kode_jenis = '" & Jenis & "' "
        SQL &= "and b.kode_merk = '" & Merk & "' "
        SQL &= "and b.kode_kategori = '" & Kategori & "' "
        SQL &= "and b.kode_barang = '" & KodeBarang & "' "
        SQL &= "and b.kode_modal = '" & KodeModal & "' "
        SQL &= "and b.kode_supplier = '" & KodeSupplier & "' and a.batal is null"
        Using qrx As SqlDataReader = OpenTrans(SQL, False)
            With qrx
                If .Read Then
                    r -= General_Class.CekZERO(!jumlah)
                End If
            End With
        End Using
        '7. Transfer Stock from hdnTransitStock
        If jenis_gudang.ToUpper = "TRANSIT" Then
            ' Transit owner: adds transfers routed through this owner from another origin, dated
            ' by the header tanggal, with no test on on_transit or terima. Example: 10 units sent
            ' on day 3 give +10 here for any window ending on day 3 or later.
            SQL = "select sum(b.jumlah) as Jumlah "
            SQL &= "from transfer_stock as a inner join transfer_stock_details as b on "
            SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.no_faktur = b.no_faktur "
            SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL &= "a.tanggal between '" & TglBegin & "' and '" & TglLast & "' "
            SQL &= "and b.gudang_asal <> '" & StockOwner & "' and b.gudang_transit = '" & StockOwner & "' "
            SQL &= "and b.kode_jenis = '" & Jenis & "' "
            SQL &= "and b.kode_merk = '" & Merk & "' "
            SQL &= "and b.kode_kategori = '" & Kategori & "' "
            SQL &= "and b.kode_barang = '" & KodeBarang & "' "
            SQL &= "and b.kode_modal = '" & KodeModal & "' "
            SQL &= "and b.kode_supplier = '" & KodeSupplier & "' "
            Using qrx As SqlDataReader = OpenTrans(SQL, False)
                With qrx
                    If .Read Then
                        r += General_Class.CekZERO(!jumlah)
                    End If
                End With
            End Using
        End If
        'if jenis_gudang = 'Transit'
        If jenis_gudang.ToUpper = "TRANSIT" Then
            '8.Transfer In 
            SQL = "select sum(b.jumlah) as Jumlah "
            ' Transit owner: subtracts transfers that passed through this owner to another
            ' destination and were received (on_transit 'T', terima 'Y'), dated by tgl_terima.
            ' Continuing the example, if the destination received on day 8, this gives -10 for
            ' windows ending on day 8 or later, so a window ending on day 5 still shows the 10
            ' units in transit.
            SQL &= "from transfer_stock as a inner join transfer_stock_details as b on "
            SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.no_faktur = b.no_faktur "
            SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL &= "a.tgl_terima between '" & TglBegin & "' and '" & TglLast & "' "
            SQL &= "and b.gudang_tujuan <> '" & StockOwner & "' and b.gudang_transit = '" & StockOwner & "' "
            SQL &= "and b.kode_jenis = '" & Jenis & "' "
            SQL &= "and b.kode_merk = '" & Merk & "' "
            SQL &= "and b.kode_kategori = '" & Kategori & "' "
            SQL &= "and b.kode_barang = '" & KodeBarang & "' "
            SQL &= "and b.kode_modal = '" & KodeModal & "' "
            SQL &= "and b.kode_supplier = '" & KodeSupplier & "' and a.on_transit = 'T' and b.terima = 'Y'"
            Using qrx As SqlDataReader = OpenTrans(SQL, False)
                With qrx
                    If .Read Then
                        r -= General_Class.CekZERO(!jumlah)
                    End If
                End With
            End Using
        End If
        'if jenis_gudang = 'Transit'
        'on_transit='tf_on_transit' --> 'T'
        If jenis_gudang.ToUpper = "TRANSIT" Then
            '9. dikurangi transfer stock masuk yang gudang_asal bukan hdnTransitStock dan gudang_transit benar 
            SQL = "select sum(b.jumlah) as Jumlah "
            ' Transit owner: also subtracts transfers through this owner from another origin with
            ' on_transit 'T' and terima 'T', again dated by tgl_terima. The three transit blocks
            ' are separate tests of the same condition and only add to r, so their order does not
            ' change the result.
            SQL &= "from transfer_stock as a inner join transfer_stock_details as b on "
            SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.no_faktur = b.no_faktur "
            SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL &= "a.tgl_terima between '" & TglBegin & "' and '" & TglLast & "' "
            SQL &= "and b.gudang_asal <> '" & StockOwner & "' and b.gudang_transit = '" & StockOwner & "' "
            SQL &= "and b.kode_jenis = '" & Jenis & "' "
            SQL &= "and b.kode_merk = '" & Merk & "' "
            SQL &= "and b.kode_kategori = '" & Kategori & "' "
            SQL &= "and b.kode_barang = '" & KodeBarang & "' "
            SQL &= "and b.kode_modal = '" & KodeModal & "' "
            SQL &= "and b.kode_supplier = '" & KodeSupplier & "' and a.on_transit = 'T' and b.terima = 'T'"
            Using qrx As SqlDataReader = OpenTrans(SQL, False)
                With qrx
                    If .Read Then
                        r -= General_Class.CekZERO(!jumlah)
                    End If
                End With
            End Using
        End If
        'if jenis_gudang = 'Non Transit'
        'on_transit = 'tf_on_transit --> 'T'
        If jenis_gudang.ToUpper = "NON TRANSIT" Then
            '7. Transfer In 
            '7. Nambah di transfer stock masuk yang gudang_asal hdnTransitStock dan gudang_transit benar 
            SQL = "select sum(b.jumlah) as Jumlah "
            ' Non-transit owner: adds received transfers (terima 'Y', dated by tgl_terima) whose
            ' destination is this owner and whose transit warehouse is a different one.
            SQL &= "from transfer_stock as a inner join transfer_stock_details as b on "
            SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.no_faktur = b.no_faktur "
            SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL &= "a.tgl_terima between '" & TglBegin & "' and '" & TglLast & "' "
            SQL &= "and b.gudang_transit <> '" & StockOwner & "' and b.gudang_tujuan = '" & StockOwner & "' "
            SQL &= "and b.kode_jenis = '" & Jenis & "' "
            SQL &= "and b.kode_merk = '" & Merk & "' "
            SQL &= "and b.kode_kategori = '" & Kategori & "' "
            SQL &= "and b.kode_barang = '" & KodeBarang & "' "
            SQL &= "and b.kode_modal = '" & KodeModal & "' "
            SQL &= "and b.kode_supplier = '" & KodeSupplier & "' and a.on_transit = 'T' and b.terima = 'Y'"
            Using qrx As SqlDataReader = OpenTrans(SQL, False)
                With qrx
                    If .Read Then
                        r += General_Class.CekZERO(!jumlah)
                    End If
                End With
            End Using
        End If
        'if jenis_gudang = 'Non Transit'
        'on_transit = 'tf_on_transit --> 'T'
        If jenis_gudang.ToUpper = "NON TRANSIT" Then
            ' Non-transit owner: adds back transfers this owner sent through another transit
            ' warehouse where on_transit is 'T' and terima is 'T', dated by tgl_terima.
            SQL = "select sum(b.jumlah) as Jumlah "
            SQL &= "from transfer_stock as a inner join transfer_stock_details as b on "
            SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.no_faktur = b.no_faktur "
            SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL &= "a.tgl_terima between '" & TglBegin & "' and '" & TglLast & "' "
            SQL &= "and b.gudang_asal = '" & StockOwner & "' and b.gudang_transit <> '" & StockOwner & "' "
            SQL &= "and b.kode_jenis = '" & Jenis & "' "
            SQL &= "and b.kode_merk = '" & Merk & "' "
            SQL &= "and b.kode_kategori = '" & Kategori & "' "
            SQL &= "and b.kode_barang = '" & KodeBarang & "' "
            SQL &= "and b.kode_modal = '" & KodeModal & "' "
            SQL &= "and b.kode_supplier = '" & KodeSupplier & "' and a.on_transit = 'T' and b.terima = 'T'"
            Using qrx As SqlDataReader = OpenTrans(SQL, False)
                With qrx
                    If .Read Then
                        r += General_Class.CekZERO(!jumlah)
                    End If
                End With
            End Using
        End If
        ' Non-transit owner: subtracts every transfer sent from this owner through another transit
        ' warehouse, dated by the header tanggal, whatever on_transit and terima hold. Example: 10
        ' units sent on day 3, with terima 'T' and tgl_terima on day 8, give -10 here and +10 in
        ' the block above, so they net to zero for windows ending on day 8 or later, and only -10
        ' applies for a window ending on day 5.
        If jenis_gudang.ToUpper = "NON TRANSIT" Then
            '9.Transfer Out
            '9. Dikurangi dari Transfer Stock Keluar yang gudang asal adalah gudang_asal 
            SQL = "select sum(b.jumlah) as Jumlah "
            SQL &= "from transfer_stock as a inner join transfer_stock_details as b on "
            SQL &= "a.kode_perusahaan = b.kode_perusahaan And a.no_faktur = b.no_faktur "
            SQL &= "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
            SQL &= "a.tanggal between '" & TglBegin & "' and '" & TglLast & "' "
            SQL &= "and b.gudang_asal = '" & StockOwner & "' and b.gudang_transit <> '" & StockOwner & "' "
            SQL &= "and b.kode_jenis = '" & Jenis & "' "
            SQL &= "and b.kode_merk = '" & Merk & "' "
            SQL &= "and b.kode_kategori = '" & Kategori & "' "
            SQL &= "and b.kode_barang = '" & KodeBarang & "' "
            SQL &= "and b.kode_modal = '" & KodeModal & "' "
            SQL &= "and b.kode_supplier = '" & KodeSupplier & "'"
            Using qrx As SqlDataReader = OpenTrans(SQL, False)
                With qrx
                    If .Read Then
                        r -= General_Class.CekZERO(!jumlah)
                    End If
                End With
            End Using
        End If
        ' Implicit Double-to-Integer narrowing rounds half to even, so 2.5 becomes 2 and 3.5
        ' becomes 4.
        Return r

    End Function
    ''' <summary>
    ''' Opens the connection, then reads the server's clock shifted back one hour with
    ''' DATEADD(hh,-1,GETDATE()); a server time of 10:30 yields 09:30. If no row comes back, the
    ''' local Now is returned without that one-hour shift.
    ''' </summary>
    Function GetServerDate() As DateTime
        OpenConn()
        Using qx As SqlDataReader = Open("Select DateAdd(hh,-1,getdate()) as TglServer", False)
            With qx
                If .Read Then
                    ' The alias is TglServer; SqlDataReader's name lookup tries an exact match and
                    ' then a case-insensitive one, so "tglserver" finds it. Returning inside Using
                    ' still disposes the reader.
                    Return !tglserver
                Else
                    Return Now
                End If
            End With
        End Using
    End Function
    ''' <summary>
    ''' Same clock query and same Now fallback, but run through OpenTrans without calling OpenConn
    ''' first, the same path CekStock uses for its queries.
    ''' </summary>
    Function GetServerDateTrans() As DateTime
        Using qx As SqlDataReader = OpenTrans("Select DateAdd(hh,-1,getdate()) as TglServer", False)
            With qx
                If .Read Then
                    Return !tglserver
                Else
                    Return Now
                End If
            End With
        End Using
    End Function

End Module
