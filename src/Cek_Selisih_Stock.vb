' Compares each item's stored stock and its summed remaining purchase quantity against a
' recomputed stock figure, lists every mismatch in Lv1, and appends matching select and update
' statements to a text log for follow-up by hand. BtnStart_Click drives the run: it opens the
' shared connection, loads one grouped row per item key, and checks each row against
' General_Module.CekStock using a server date read once before the loop. Every query is built as
' text in the shared SQL variable, and each embedded value goes through SqlText. The form's own
' CekStock recomputes stock from an opening balance plus purchase, sale, return, adjustment and
' transfer movements. The update statements are only written to the log file and are never run
' here.
Imports System.IO
Imports System.Data.SqlClient

''' <summary>
''' The Handles MyBase.Load clause shows this is a form. The class shares the SQL variable,
''' KodePerusahaan and the connection helpers with the rest of the program, so any query built here
''' overwrites whatever SQL last held.
''' </summary>
Public Class Cek_Selisih_Stock

    ''' <summary>
    ''' Turns any value into text with Convert.ToString, which gives an empty string for Nothing and
    ''' for DBNull. It then doubles every single quote so the text can sit inside a '...' SQL
    ''' literal. For example, a'b becomes a''b.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Convert.ToString(Value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the program-wide company code. CekStock declares a local variable named
    ''' KodePerusahaan that hides the global one, so this wrapper is how that method still reaches
    ''' the global value.
    ''' </summary>
    Private Function KodePerusahaanAktif() As String
        Return KodePerusahaan
    End Function

    ''' <summary>
    ''' Appends one line per call to a file with a relative name, which therefore resolves against
    ''' the process's current directory. Opening in append mode creates the file if it is missing,
    ''' and closing after every line puts each entry on disk before the next one is written.
    ''' </summary>
    Sub WriteLog(ByVal Log As String)
        Dim strPath As String = "Update LOG.txt"
        Dim Writer = New StreamWriter(strPath, True)
        Writer.WriteLine(Log)
        Writer.Close()
    End Sub

    ''' <summary>
    ''' Sizes the five list columns to match the five values added per mismatch: the joined key, the
    ''' computed stock, the stored stock, the summed sisa, and stock minus sisa. Lv1 must already
    ''' have at least five columns, or Columns.Item throws.
    ''' </summary>
    Private Sub Cek_Selisih_Stock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Lv1.Columns.Item(0).Width = 450
        Lv1.Columns.Item(1).Width = 80
        Lv1.Columns.Item(2).Width = 80
        Lv1.Columns.Item(3).Width = 80
        Lv1.Columns.Item(4).Width = 80
        ' Starts with an empty progress label so no count shows until a run begins.
        LblProgress.Text = ""
    End Sub

    ''' <summary>
    ''' Runs one full comparison. It opens the connection, loads grouped item rows, checks each row
    ''' twice against the computed stock (once for stock, once for sisa), fills Lv1, writes log
    ''' lines, and then resets the UI and closes the connection.
    ''' </summary>
    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        Dim Lvt As ListViewItem
        Dim I As Integer

        ' Disabled first because DoEvents inside the loop lets the form handle clicks, which could
        ' otherwise start a second run on top of this one.
        BtnStart.Enabled = False
        ' The Binding call below and the CekStock calls in the loop read through the connection
        ' opened here. CloseConn at the end of the method releases it.
        OpenConn()
        ' Builds one row per item key with its stored stock (NULL read as 0) and the sum of sisa
        ' over all matching purchase_details rows. Because of the inner join, items with no
        ' purchase detail rows are never checked. a.stock is in the Group By so it can be selected
        ' next to the aggregate.
        SQL = "Select a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier,"
        SQL = SQL & "isnull(a.stock,0) as stock,sum(b.sisa) as sisa "
        SQL = SQL & "From Barang as a inner join purchase_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.kode_stock_owner = b.kode_stock_owner and a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and "
        SQL = SQL & "a.kode_kategori = b.kode_kategori and a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and "
        SQL = SQL & "a.kode_supplier = b.kode_supplier "
        ' The only filter is the active company, quoted through SqlText.
        SQL = SQL & "Where a.Kode_Perusahaan = '" & SqlText(KodePerusahaan) & "' "
        SQL = SQL & "Group By a.kode_stock_owner,a.kode_jenis,a.kode_merk,a.kode_kategori,a.kode_barang,a.kode_modal,a.kode_supplier,a.stock"
        ' Binding returns a DataSet whose table named MyTable holds the rows. The Using block
        ' disposes it when the block exits.
        Using Rs As DataSet = Binding(SQL, False)
            With Rs.Tables("MyTable")
                ' Cleared before the empty-result check, so a run with no data still leaves an
                ' empty list rather than the previous results.
                Lv1.Items.Clear()
                If .Rows.Count <> 0 Then
                    Bar.Minimum = 0
                    ' The bar counts rows. It goes up by one per row, so it ends exactly at
                    ' Maximum.
                    Bar.Maximum = .Rows.Count
                    Bar.Value = 0
                    ' GetServerDate also readies Cmd, through which General_Module.CekStock reads.
                    Dim TglServer As DateTime = GetServerDate()
                    For I = 0 To .Rows.Count - 1
                        ' Lets the form repaint and update the progress label during a long loop.
                        ' It also lets other queued UI events run between rows.
                        System.Windows.Forms.Application.DoEvents()
                        Bar.Value += 1
                        ' Shows progress as done/total, for example 37/250 after the
                        ' thirty-seventh of 250 rows.
                        LblProgress.Text = Bar.Value & "/" & Bar.Maximum
                        ' First check: the stored stock against the recomputed stock for this key
                        ' at the server date. CekStock is called again with the same arguments to
                        ' fill the list and the log, so each mismatch costs several full
                        ' recomputations.
                        If General_Class.CekZERO(.Rows(I).Item("stock")) <> General_Module.CekStock(KodePerusahaan, .Rows(I).Item("kode_stock_owner"), .Rows(I).Item("kode_jenis"), .Rows(I).Item("kode_merk"), .Rows(I).Item("kode_kategori"), .Rows(I).Item("kode_barang"), .Rows(I).Item("kode_modal"), .Rows(I).Item("kode_supplier"), TglServer) Then
                            ' The first column is the seven key parts joined with | in the same
                            ' order as the Group By. For example, the parts G1, J, M, K, B, M1 and
                            ' S1 give G1|J|M|K|B|M1|S1.
                            Lvt = Lv1.Items.Add(.Rows(I).Item("kode_stock_owner") & "|" & .Rows(I).Item("kode_jenis") & "|" & .Rows(I).Item("kode_merk") & "|" & .Rows(I).Item("kode_kategori") & "|" & .Rows(I).Item("kode_barang") & "|" & .Rows(I).Item("kode_modal") & "|" & .Rows(I).Item("kode_supplier"))
                            ' The computed figure is formatted with N0, meaning a thousands
                            ' separator and no decimals in the current culture.
                            Lvt.SubItems.Add(Format(General_Module.CekStock(KodePerusahaan, .Rows(I).Item("kode_stock_owner"), .Rows(I).Item("kode_jenis"), .Rows(I).Item("kode_merk"), .Rows(I).Item("kode_kategori"), .Rows(I).Item("kode_barang"), .Rows(I).Item("kode_modal"), .Rows(I).Item("kode_supplier"), TglServer), "N0"))
                            Lvt.SubItems.Add(Format(.Rows(I).Item("stock"), "N0"))
                            Lvt.SubItems.Add(Format(.Rows(I).Item("sisa"), "N0"))
                            ' The last column is stored stock minus sisa, not minus the computed
                            ' value. The subtraction works on the raw row objects through late
                            ' binding.
                            Lvt.SubItems.Add(Format((.Rows(I).Item("stock") - .Rows(I).Item("sisa")), "N0"))

                            ' Logs a select that shows the Barang row for this key, so it can be
                            ' inspected before the update below is applied.
                            WriteLog("select stock,* from barang where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and " & _
                            "kode_stock_owner = '" & SqlText(.Rows(I).Item("kode_stock_owner")) & "' and " & _
                            "kode_jenis = '" & SqlText(.Rows(I).Item("kode_jenis")) & "' and " & _
                            "kode_merk = '" & SqlText(.Rows(I).Item("kode_merk")) & "' and " & _
                            "kode_kategori = '" & SqlText(.Rows(I).Item("kode_kategori")) & "' and " & _
                            "kode_barang = '" & SqlText(.Rows(I).Item("kode_barang")) & "' and " & _
                            "kode_modal = '" & SqlText(.Rows(I).Item("kode_modal")) & "' and " & _
                            "kode_supplier = '" & SqlText(.Rows(I).Item("kode_supplier")) & "'")

                            ' Logs an update that would set Barang.stock to the recomputed value
                            ' for this exact key. The number is placed straight into the quoted
                            ' literal without SqlText.
                            WriteLog("update barang set stock = '" & General_Module.CekStock(KodePerusahaan, .Rows(I).Item("kode_stock_owner"), .Rows(I).Item("kode_jenis"), .Rows(I).Item("kode_merk"), .Rows(I).Item("kode_kategori"), .Rows(I).Item("kode_barang"), .Rows(I).Item("kode_modal"), .Rows(I).Item("kode_supplier"), TglServer) & "' " & _
                                     "where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and " & _
                                     "kode_stock_owner = '" & SqlText(.Rows(I).Item("kode_stock_owner")) & "' and " & _
                                     "kode_jenis = '" & SqlText(.Rows(I).Item("kode_jenis")) & "' and " & _
                                     "kode_merk = '" & SqlText(.Rows(I).Item("kode_merk")) & "' and " & _
                                     "kode_kategori = '" & SqlText(.Rows(I).Item("kode_kategori")) & "' and " & _
                                     "kode_barang = '" & SqlText(.Rows(I).Item("kode_barang")) & "' and " & _
                                     "kode_modal = '" & SqlText(.Rows(I).Item("kode_modal")) & "' and " & _
                                     "kode_supplier = '" & SqlText(.Rows(I).Item("kode_supplier")) & "'")

                        End If

                        ' SISA 
                        If General_Class.CekZERO(.Rows(I).Item("sisa")) <> General_Module.CekStock(KodePerusahaan, .Rows(I).Item("kode_stock_owner"), .Rows(I).Item("kode_jenis"), .Rows(I).Item("kode_merk"), .Rows(I).Item("kode_kategori"), .Rows(I).Item("kode_barang"), .Rows(I).Item("kode_modal"), .Rows(I).Item("kode_supplier"), TglServer) Then
                            ' Second check, under the SISA comment: the summed sisa against the
                            ' same computed figure. An item that fails both checks appears twice
                            ' in Lv1 with identical columns.
                            Lvt = Lv1.Items.Add(.Rows(I).Item("kode_stock_owner") & "|" & .Rows(I).Item("kode_jenis") & "|" & .Rows(I).Item("kode_merk") & "|" & .Rows(I).Item("kode_kategori") & "|" & .Rows(I).Item("kode_barang") & "|" & .Rows(I).Item("kode_modal") & "|" & .Rows(I).Item("kode_supplier"))
                            Lvt.SubItems.Add(Format(General_Module.CekStock(KodePerusahaan, .Rows(I).Item("kode_stock_owner"), .Rows(I).Item("kode_jenis"), .Rows(I).Item("kode_merk"), .Rows(I).Item("kode_kategori"), .Rows(I).Item("kode_barang"), .Rows(I).Item("kode_modal"), .Rows(I).Item("kode_supplier"), TglServer), "N0"))
                            Lvt.SubItems.Add(Format(.Rows(I).Item("stock"), "N0"))
                            Lvt.SubItems.Add(Format(.Rows(I).Item("sisa"), "N0"))
                            Lvt.SubItems.Add(Format((.Rows(I).Item("stock") - .Rows(I).Item("sisa")), "N0"))

                            ' Logs a select listing the detail rows for this key together with
                            ' their urut and sisa values.
                            WriteLog("select urut,sisa,* from detail_pembelian where kode_perusahaan = '" & SqlText(KodePerusahaan) & "' and " & _
                            "kode_stock_owner = '" & SqlText(.Rows(I).Item("kode_stock_owner")) & "' and " & _
                            "kode_jenis = '" & SqlText(.Rows(I).Item("kode_jenis")) & "' and " & _
                            "kode_merk = '" & SqlText(.Rows(I).Item("kode_merk")) & "' and " & _
                            "kode_kategori = '" & SqlText(.Rows(I).Item("kode_kategori")) & "' and " & _
                            "kode_barang = '" & SqlText(.Rows(I).Item("kode_barang")) & "' and " & _
                            "kode_modal = '" & SqlText(.Rows(I).Item("kode_modal")) & "' and " & _
                            "kode_supplier = '" & SqlText(.Rows(I).Item("kode_supplier")) & "'")

                            WriteLog("update Detail_Pembelian set sisa = '" & General_Module.CekStock(KodePerusahaan, .Rows(I).Item("kode_stock_owner"), .Rows(I).Item("kode_jenis"), .Rows(I).Item("kode_merk"), .Rows(I).Item("kode_kategori"), .Rows(I).Item("kode_barang"), .Rows(I).Item("kode_modal"), .Rows(I).Item("kode_supplier"), TglServer) & "' where urut = ''")

                        End If

                    Next I
                    ' Reached only when rows existed. It restores the button, announces the end of
                    ' the run, and clears the label and bar for the next run.
                    BtnStart.Enabled = True
                    MessageBox.Show("Proses selesai . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    LblProgress.Text = ""
                    Bar.Value = 0
                    BtnStart.Focus()
                Else
                    ' Reached when the grouped query returned nothing. The button and the
                    ' connection are still handled after the Using block ends.
                    MessageBox.Show("No Data . . ! !", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End With
        End Using
        ' Runs on both the data and the no-data paths, so the button is always re-enabled and the
        ' connection closed after a normal finish.
        BtnStart.Enabled = True
        CloseConn()
    End Sub

    ''' <summary>
    ''' Recomputes stock for one item key from its opening balance and later movements. The order of
    ''' terms is: opening balance, plus purchases, minus purchase returns, minus sales, plus sales
    ''' returns, plus 'I' adjustments, minus 'O' adjustments, then transit transfers chosen by the
    ''' stock owner's jenis. Perusahaan is used only in the saldo_stock query; every other query
    ''' uses the active company.
    ''' </summary>
    Function CekStock(ByVal Perusahaan As String, ByVal StockOwner As String, ByVal KodeJenis As String, _
     ByVal KodeMerk As String, ByVal KodeKategori As String, ByVal KodeBarang As String, _
     ByVal KodeModal As String, ByVal KodeSupplier As String) As Integer

        Dim I, J As Integer
        Dim Jumlah As Double = 0
        Dim Tanggal, TglAwal, TglAkhir As String
        Dim Tgl As Integer
        Dim TipeStockOwner As String = ""
        ' Hides the global KodePerusahaan inside this method and is already escaped, so it can go
        ' straight into each literal.
        Dim KodePerusahaan As String = SqlText(KodePerusahaanAktif())

        ' Every key is escaped once here, so all later queries can embed it inside quotes without
        ' escaping it again.
        Perusahaan = SqlText(Perusahaan)
        StockOwner = SqlText(StockOwner)
        KodeJenis = SqlText(KodeJenis)
        KodeMerk = SqlText(KodeMerk)
        KodeKategori = SqlText(KodeKategori)
        KodeBarang = SqlText(KodeBarang)
        KodeModal = SqlText(KodeModal)
        KodeSupplier = SqlText(KodeSupplier)

        ' Reads the owner's jenis, which decides which transfer branch runs below. If no row is
        ' found, TipeStockOwner stays empty and neither branch runs, so no transfers are counted.
        Using Row1 As SqlDataReader = Open("select jenis from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner = '" & StockOwner & "'", False)
            With Row1
                If .Read Then
                    TipeStockOwner = Row1.Item("jenis")
                End If
            End With
        End Using

        ' saldo stock
        SQL = "select sum(jumlah) as jlh from saldo_stock where kode_perusahaan = '" & Perusahaan & "' and "
        SQL = SQL & "kode_stock_owner = '" & StockOwner & "' and "
        SQL = SQL & "kode_jenis = '" & KodeJenis & "' and "
        SQL = SQL & "kode_merk = '" & KodeMerk & "' and "
        SQL = SQL & "kode_kategori = '" & KodeKategori & "' and "
        SQL = SQL & "kode_barang = '" & KodeBarang & "' and "
        SQL = SQL & "kode_modal = '" & KodeModal & "' and "
        SQL = SQL & "kode_supplier = '" & KodeSupplier & "' and "
        ' The opening balance comes from one fixed period. The movement queries below use a fixed
        ' start timestamp and a far-future end, so every later movement is added on top of that
        ' balance.
        SQL = SQL & "periode = '202308'"
        Using Row2 As SqlDataReader = Open(SQL, False)
            With Row2
                If .Read Then
                    ' The sum is NULL when no saldo row matches. The value goes through CekZERO
                    ' before it becomes the starting total.
                    Jumlah = General_Class.CekZERO(Row2.Item("jlh"))
                End If
            End With
        End Using
        ' Builds a two-digit day string: day 5 gives 05, and day 17 gives 17 through the implicit
        ' Integer-to-String conversion.
        Tgl = Now.Date.Day
        Tanggal = ""
        If Tgl.ToString.Trim.Length = 1 Then
            Tanggal = "0" & Tgl
        Else
            Tanggal = Tgl
        End If

        ' BETWEEN includes both ends, so movements stamped exactly at either timestamp are
        ' counted. Both strings are given to SQL Server as date text.
        TglAwal = "2023-08-01 00:00:00"
        TglAkhir = "2100-12-31 23:59:59"
        ' Pembelian
        SQL = "select sum(b.jumlah) as Jumlah "
        SQL = SQL & "from purchase as a inner join purchase_details as b on "
        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & StockOwner & "' and "
        SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and "
        SQL = SQL & "b.kode_merk = '" & KodeMerk & "' and "
        SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and "
        SQL = SQL & "b.kode_barang = '" & KodeBarang & "' and "
        SQL = SQL & "b.kode_modal = '" & KodeModal & "' and "
        SQL = SQL & "b.kode_supplier = '" & KodeSupplier & "' and "
        ' Only invoices whose no_faktur has PI at characters 7 and 8 count as purchases. SQL
        ' substring counts from 1, so substring(x,7,2) takes the seventh and eighth characters.
        SQL = SQL & "substring(a.no_faktur,7,2) = 'PI'"
        Using Row3 As SqlDataReader = Open(SQL, False)
            With Row3
                If .Read Then
                    ' The alias is Jumlah and the code asks for jumlah. SqlDataReader falls back
                    ' to a case-insensitive name match, so the column is found.
                    Jumlah = Jumlah + General_Class.CekZERO(Row3.Item("jumlah"))
                End If
            End With
        End Using


        ' retur pembelian
        SQL = "select sum(b.jumlah) as Jumlah "
        SQL = SQL & "from retur_pembelian as a inner join retur_pembelian_details as b on "
        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_retur_beli = b.no_retur_beli "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & StockOwner & "' and "
        SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and "
        SQL = SQL & "b.kode_merk = '" & KodeMerk & "' and "
        SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and "
        SQL = SQL & "b.kode_barang = '" & KodeBarang & "' and "
        SQL = SQL & "b.kode_modal = '" & KodeModal & "' and "
        SQL = SQL & "b.kode_supplier = '" & KodeSupplier & "' "
        Using Row4 As SqlDataReader = Open(SQL, False)
            With Row4
                If .Read Then
                    ' Purchase returns reduce the total. Unlike purchases, they have no
                    ' invoice-number prefix filter.
                    Jumlah = Jumlah - General_Class.CekZERO(Row4.Item("jumlah"))
                End If
            End With
        End Using

        ' penjualan 
        SQL = "select sum(b.jumlah) as Jumlah "
        SQL = SQL & "from penjualan as a inner join penjualan_details as b on "
        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_faktur = b.no_faktur "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & StockOwner & "' and "
        SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and "
        SQL = SQL & "b.kode_merk = '" & KodeMerk & "' and "
        SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and "
        SQL = SQL & "b.kode_barang = '" & KodeBarang & "' and "
        SQL = SQL & "b.kode_modal = '" & KodeModal & "' and "
        SQL = SQL & "b.kode_supplier = '" & KodeSupplier & "' "
        Using Row5 As SqlDataReader = Open(SQL, False)
            With Row5
                If .Read Then
                    ' Every sales detail row for this key in the window is subtracted.
                    Jumlah = Jumlah - General_Class.CekZERO(Row5.Item("jumlah"))
                End If
            End With
        End Using

        ' retur penjualan
        SQL = "select sum(b.jumlah) as Jumlah "
        SQL = SQL & "from retur_penjualan as a inner join retur_penjualan_details as b on "
        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan and a.no_retur_jual = b.no_retur_jual "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & StockOwner & "' and "
        SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and "
        SQL = SQL & "b.kode_merk = '" & KodeMerk & "' and "
        SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and "
        SQL = SQL & "b.kode_barang = '" & KodeBarang & "' and "
        SQL = SQL & "b.kode_modal = '" & KodeModal & "' and "
        SQL = SQL & "b.kode_supplier = '" & KodeSupplier & "' "
        Using Row6 As SqlDataReader = Open(SQL, False)
            With Row6
                If .Read Then
                    ' Sales returns bring quantity back, so they are added.
                    Jumlah = Jumlah + General_Class.CekZERO(Row6.Item("jumlah"))
                End If
            End With
        End Using

        ' adjustment
        SQL = "select sum(b.jumlah) as Jumlah "
        SQL = SQL & "from adjustment as a inner join adjustment_details as b on "
        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_adjustment = b.kode_adjustment "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & StockOwner & "' and "
        SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and "
        SQL = SQL & "b.kode_merk = '" & KodeMerk & "' and "
        SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and "
        SQL = SQL & "b.kode_barang = '" & KodeBarang & "' and "
        SQL = SQL & "b.kode_modal = '" & KodeModal & "' and "
        SQL = SQL & "b.kode_supplier = '" & KodeSupplier & "' and b.pembeda = 'I'"
        Using Row7 As SqlDataReader = Open(SQL, False)
            With Row7
                If .Read Then
                    Jumlah = Jumlah + General_Class.CekZERO(Row7.Item("jumlah"))
                End If
            End With
        End Using

        SQL = "select sum(b.jumlah) as Jumlah "
        SQL = SQL & "from adjustment as a inner join adjustment_details as b on "
        SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_adjustment = b.kode_adjustment "
        SQL = SQL & "where a.kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "' and "
        SQL = SQL & "b.kode_stock_owner = '" & StockOwner & "' and "
        SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and "
        SQL = SQL & "b.kode_merk = '" & KodeMerk & "' and "
        SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and "
        SQL = SQL & "b.kode_barang = '" & KodeBarang & "' and "
        SQL = SQL & "b.kode_modal = '" & KodeModal & "' and "
        SQL = SQL & "b.kode_supplier = '" & KodeSupplier & "' and b.pembeda = 'O'"
        Using Row8 As SqlDataReader = Open(SQL, False)
            With Row8
                If .Read Then
                    ' For example, with 20 purchased, 3 returned to the supplier, 12 sold, 2
                    ' returned by customers, and adjustments of I 1 and O 4, the total so far is
                    ' opening + 20 - 3 - 12 + 2 + 1 - 4, which is opening + 4.
                    Jumlah = Jumlah - General_Class.CekZERO(Row8.Item("jumlah"))
                End If
            End With
        End Using

        ' ToUpper makes the check case-insensitive, but the text must otherwise match exactly,
        ' including the single space.
        If TipeStockOwner.ToUpper = "TRANSIT" Then
            '' ============== Jika jenis gudangnya adalah transit ================
            SQL = "select * from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner <> '" & StockOwner & "' and jenis = 'NON TRANSIT'"
            Using Ds1 As DataSet = Binding(SQL, False)
                With Ds1.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        ' For each non-transit owner X: add what X sent through this transit (by
                        ' tanggal), subtract what was received from this transit with terima Y,
                        ' and subtract what X sent through it with terima T (both by tgl_terima).
                        ' For example, 10 sent, 6 received and 4 marked T gives +10 - 6 - 4 = 0.
                        ' These transfer queries match on the item keys and warehouse columns
                        ' only, not on b.kode_stock_owner.
                        For I = 0 To .Rows.Count - 1
                            ' isnull around an aggregate with no Group By always returns exactly
                            ' one row holding a number. The For J loop therefore runs once and
                            ' never adds NULL.
                            SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                            SQL = SQL & "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and b.kode_merk = '" & KodeMerk & "' and "
                            SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and b.kode_barang = '" & KodeBarang & "' and "
                            SQL = SQL & "b.kode_modal = '" & KodeModal & "' and b.kode_supplier = '" & KodeSupplier & "' and "
                            SQL = SQL & "a.gudang_asal = '" & SqlText(.Rows(I).Item("kode_stock_owner")) & "' and b.gudang_transit = '" & StockOwner & "' and "
                            SQL = SQL & "a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "'"
                            Using Ds2 As DataSet = Binding(SQL, False)
                                With Ds2.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For J = 0 To .Rows.Count - 1
                                            ' Adds the row object to the Double through late
                                            ' binding, which works because isnull guarantees a
                                            ' number.
                                            Jumlah = Jumlah + Ds2.Tables("MyTable").Rows(J).Item("jumlah")
                                        Next J
                                    End If
                                End With
                            End Using
                            '================================================================================================================================================================
                            SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                            SQL = SQL & "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and b.kode_merk = '" & KodeMerk & "' and "
                            SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and b.kode_barang = '" & KodeBarang & "' and "
                            SQL = SQL & "b.kode_modal = '" & KodeModal & "' and b.kode_supplier = '" & KodeSupplier & "' and "
                            SQL = SQL & "a.gudang_tujuan = '" & SqlText(.Rows(I).Item("kode_stock_owner")) & "' and b.gudang_transit = '" & StockOwner & "' and "
                            SQL = SQL & "a.tgl_terima between '" & TglAwal & "' and '" & TglAkhir & "' and "
                            ' Counts only transfers flagged on_transit T whose detail terima is Y,
                            ' dated by tgl_terima rather than tanggal.
                            SQL = SQL & "a.on_transit = 'T' and b.terima = 'Y' "
                            Using Ds3 As DataSet = Binding(SQL, False)
                                With Ds3.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For J = 0 To .Rows.Count - 1
                                            Jumlah = Jumlah - Ds3.Tables("MyTable").Rows(J).Item("jumlah")
                                        Next J
                                    End If
                                End With
                            End Using
                            '================================================================================================================================================================
                            SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                            SQL = SQL & "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and b.kode_merk = '" & KodeMerk & "' and "
                            SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and b.kode_barang = '" & KodeBarang & "' and "
                            SQL = SQL & "b.kode_modal = '" & KodeModal & "' and b.kode_supplier = '" & KodeSupplier & "' and "
                            SQL = SQL & "a.gudang_asal = '" & SqlText(.Rows(I).Item("kode_stock_owner")) & "' and b.gudang_transit = '" & StockOwner & "' and "
                            SQL = SQL & "a.tgl_terima between '" & TglAwal & "' and '" & TglAkhir & "' and "
                            ' Same pairing as the first transit query, but it keeps detail rows
                            ' with terima T and dates them by tgl_terima.
                            SQL = SQL & "a.on_transit = 'T' and b.terima = 'T' "
                            Using Ds4 As DataSet = Binding(SQL, False)
                                With Ds4.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For J = 0 To .Rows.Count - 1
                                            Jumlah = Jumlah - Ds4.Tables("MyTable").Rows(J).Item("jumlah")
                                        Next J
                                    End If
                                End With
                            End Using

                        Next I
                    End If
                End With
            End Using
        End If
        ' Mirrors the transit branch from the other side: this owner is the origin or destination,
        ' and each transit owner is the one in between.
        If TipeStockOwner.ToUpper = "NON TRANSIT" Then
            '' ============== Jika jenis gudangnya adalah bukan transit ================
            SQL = "select * from stock_owner where kode_perusahaan = '" & KodePerusahaan & "' and kode_stock_owner <> '" & StockOwner & "' and jenis = 'TRANSIT'"
            Using Ds5 As DataSet = Binding(SQL, False)
                With Ds5.Tables("MyTable")
                    If .Rows.Count <> 0 Then
                        ' For each transit owner T: add what arrived here through T with terima Y,
                        ' add what left here through T with terima T (both by tgl_terima), and
                        ' subtract everything that left here through T (by tanggal). For example,
                        ' 10 sent out with 10 later marked T gives -10 + 10 = 0, and 5 received
                        ' with Y gives +5.
                        For I = 0 To .Rows.Count - 1
                            SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                            SQL = SQL & "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and b.kode_merk = '" & KodeMerk & "' and "
                            SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and b.kode_barang = '" & KodeBarang & "' and "
                            SQL = SQL & "b.kode_modal = '" & KodeModal & "' and b.kode_supplier = '" & KodeSupplier & "' and "
                            SQL = SQL & "a.gudang_tujuan = '" & StockOwner & "' and b.gudang_transit = '" & SqlText(.Rows(I).Item("kode_stock_owner")) & "' and "
                            SQL = SQL & "a.on_transit = 'T' and b.terima = 'Y' and "
                            SQL = SQL & "a.tgl_terima between '" & TglAwal & "' and '" & TglAkhir & "'"
                            Using Ds6 As DataSet = Binding(SQL, False)
                                With Ds6.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For J = 0 To .Rows.Count - 1
                                            Jumlah = Jumlah + Ds6.Tables("MyTable").Rows(J).Item("jumlah")
                                        Next J
                                    End If
                                End With
                            End Using
                            '================================================================================================================================================================
                            SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                            SQL = SQL & "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and b.kode_merk = '" & KodeMerk & "' and "
                            SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and b.kode_barang = '" & KodeBarang & "' and "
                            SQL = SQL & "b.kode_modal = '" & KodeModal & "' and b.kode_supplier = '" & KodeSupplier & "' and "
                            SQL = SQL & "a.gudang_asal = '" & StockOwner & "' and b.gudang_transit = '" & SqlText(.Rows(I).Item("kode_stock_owner")) & "' and "
                            SQL = SQL & "a.on_transit = 'T' and b.terima = 'T' and "
                            SQL = SQL & "a.tgl_terima between '" & TglAwal & "' and '" & TglAkhir & "'"
                            Using Ds7 As DataSet = Binding(SQL, False)
                                With Ds7.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For J = 0 To .Rows.Count - 1
                                            ' Transfers from this owner whose detail is marked
                                            ' terima T are added back, offsetting part of the
                                            ' subtraction made by the next query.
                                            Jumlah = Jumlah + Ds7.Tables("MyTable").Rows(J).Item("jumlah")
                                        Next J
                                    End If
                                End With
                            End Using
                            '================================================================================================================================================================
                            SQL = "select isnull(sum(b.jumlah), 0) as jumlah "
                            SQL = SQL & "from transfer_stock a inner join transfer_stock_details b ON a.kode_perusahaan = b.kode_perusahaan and a.No_Faktur = b.No_Faktur "
                            SQL = SQL & "Where a.Kode_Perusahaan = '" & KodePerusahaan & "' and "
                            SQL = SQL & "b.kode_jenis = '" & KodeJenis & "' and b.kode_merk = '" & KodeMerk & "' and "
                            SQL = SQL & "b.kode_kategori = '" & KodeKategori & "' and b.kode_barang = '" & KodeBarang & "' and "
                            SQL = SQL & "b.kode_modal = '" & KodeModal & "' and b.kode_supplier = '" & KodeSupplier & "' and "
                            SQL = SQL & "a.gudang_asal = '" & StockOwner & "' and b.gudang_Transit = '" & SqlText(.Rows(I).Item("kode_stock_owner")) & "' and "
                            SQL = SQL & "a.tanggal between '" & TglAwal & "' and '" & TglAkhir & "'"
                            Using Ds8 As DataSet = Binding(SQL, False)
                                With Ds8.Tables("MyTable")
                                    If .Rows.Count <> 0 Then
                                        For J = 0 To .Rows.Count - 1
                                            ' Subtracts every transfer that left this owner
                                            ' through T, dated by tanggal, whatever its receipt
                                            ' state.
                                            Jumlah = Jumlah - Ds8.Tables("MyTable").Rows(J).Item("jumlah")
                                        Next J
                                    End If
                                End With
                            End Using
                        Next I
                    End If
                End With
            End Using
        End If
        ' The Double converts to Integer on return with banker's rounding: 2.5 becomes 2 and 3.5
        ' becomes 4. A total outside the Integer range throws an OverflowException.
        Return Jumlah
    End Function


End Class
