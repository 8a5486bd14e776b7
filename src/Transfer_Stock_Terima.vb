' Lists stock-transfer invoices still in transit to the current destination warehouse, shows the
' detail rows of the one picked, and on confirmation receives it in a single database transaction.
' Kosong fills LvOnTrans. Selecting an invoice fills LvDetails and stores its number and three
' warehouses in form fields, which BtnSimpan_Click reads back, so details must be loaded by a
' selection before saving. Receiving marks the header and detail rows, moves each quantity from
' the transit warehouse's Barang row to the destination's (creating that row when needed) and
' draws down the transit purchase_details balances. It then checks that Barang stock,
' purchase_details balances and CekStock agree for both warehouses before committing, and any
' disagreement rolls back.
Imports System.Data.SqlClient

Public Class Transfer_Stock_Terima
    ''' <summary>
    ''' Scratch item shared by both loaders: each row builder stores the newly added item here and
    ''' appends its subitems to it.
    ''' </summary>
    Dim Lv As ListViewItem

    ''' <summary>
    ''' Invoice number and warehouses of the invoice whose details are on screen. Only
    ''' LvOnTrans_SelectedIndexChanged sets them, and it resets them to empty whenever the selection
    ''' changes; the save builds every key from them.
    ''' </summary>
    Dim xNoFakturAktif As String = ""
    Dim xGudangAsal As String = ""
    Dim xGudangTransit As String = ""
    Dim xGudangTujuan As String = ""

    Private Sub Transfer_Stock_Terima_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call Kosong()
        BtnRefresh.Focus()
    End Sub

    ''' <summary>
    ''' Resets both lists and reloads the in-transit invoices. Load, Refresh and a successful save
    ''' all call it, so after a receive the processed invoice drops out because its on_transit is no
    ''' longer 'Y'.
    ''' </summary>
    Private Sub Kosong()
        LvOnTrans.Columns(0).Width = 120
        LvOnTrans.Columns(1).Width = 90
        LvOnTrans.Columns(2).Width = 100
        LvOnTrans.Columns(3).Width = 100
        LvOnTrans.Columns(4).Width = 100
        LvOnTrans.Columns(5).Width = 250
        LvOnTrans.Columns(6).Width = 90
        LvOnTrans.Columns(7).Width = 80

        LvDetails.Columns(0).Width = 350
        LvDetails.Columns(1).Width = 140
        LvDetails.Columns(2).Width = 50
        LvDetails.Columns(3).Width = 90
        LvDetails.Columns(4).Width = 90
        LvDetails.Columns(5).Width = 100
        ' Column 6 has zero width: it holds the detail row's urut, hidden from the user but read
        ' by the save to mark that row received.
        LvDetails.Columns(6).Width = 0
        LvDetails.Columns(7).Width = 110
        LvDetails.Columns(8).Width = 80

        OpenConn()
        LvOnTrans.Items.Clear()
        LvDetails.Items.Clear()

        ' Because of the inner join with the details, an invoice with no detail rows is not
        ' listed. jlh is the sum of all its detail quantities, e.g. rows of 3 and 7 give 10.
        SQL = "Select a.no_faktur,a.tanggal,a.gudang_asal,a.gudang_transit,a.gudang_tujuan,a.keterangan,a.userid,sum(b.jumlah) as jlh "
        SQL = SQL & "from Transfer_stock as a inner join transfer_stock_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL = SQL & "a.no_faktur = b.no_faktur "
        ' Only headers still flagged on_transit 'Y' and addressed to the warehouse in xKodeSO are
        ' listed.
        SQL = SQL & "where a.kode_perusahaan = '" & Sq(KodePerusahaan) & "' and a.on_transit = 'Y' and a.gudang_tujuan = '" & Sq(xKodeSO) & "' "
        SQL = SQL & "group by a.no_faktur,a.tanggal,a.gudang_asal,a.gudang_transit,a.gudang_tujuan,a.keterangan,a.userid"

        Using rs As SqlDataReader = Open(SQL, False)
            Do While rs.Read
                Lv = LvOnTrans.Items.Add(rs!no_faktur)
                Lv.SubItems.Add(Format(rs!tanggal, "yyyy-MM-dd"))
                Lv.SubItems.Add(rs!gudang_asal)
                Lv.SubItems.Add(rs!gudang_transit)
                Lv.SubItems.Add(rs!gudang_tujuan)
                Lv.SubItems.Add(rs!keterangan)
                Lv.SubItems.Add(rs!userid)
                ' N0 shows the summed quantity with no decimals and with the current culture's
                ' thousands separator.
                Lv.SubItems.Add(Format(rs!jlh, "N0"))
            Loop
        End Using
        CloseConn()
    End Sub

    Private Sub BtnKeluar_Click(sender As Object, e As EventArgs) Handles BtnKeluar.Click
        Me.Close()
    End Sub

    Private Sub LvOnTrans_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LvOnTrans.SelectedIndexChanged
        ' Everything is cleared first. The event also fires when the selection is removed, and
        ' this leaves no stale invoice or warehouses for the save to use.
        LvDetails.Items.Clear()
        xNoFakturAktif = ""
        xGudangAsal = ""
        xGudangTransit = ""
        xGudangTujuan = ""

        If LvOnTrans.SelectedItems.Count = 0 Then Exit Sub

        ' Subitems 2, 3 and 4 are the origin, transit and destination warehouses, in the column
        ' order Kosong fills.
        With LvOnTrans.SelectedItems(0)
            xNoFakturAktif = .Text
            xGudangAsal = .SubItems(2).Text
            xGudangTransit = .SubItems(3).Text
            xGudangTujuan = .SubItems(4).Text
        End With

        OpenConn()
        ' Loads every detail row of the selected invoice for this company, whatever its terima
        ' flag.
        SQL = "select * from transfer_stock_details where kode_perusahaan = '" & Sq(KodePerusahaan) & "' and no_faktur = '" & Sq(xNoFakturAktif) & "'"
        Using rs As SqlDataReader = Open(SQL, False)
            Do While rs.Read
                ' Item text is a pipe-joined key: destination warehouse, kode_jenis, kode_merk,
                ' kode_kategori, kode_barang, kode_modal, kode_supplier. For user level 3 the
                ' kode_modal slot holds XXX, and the save never reads that slot; it takes
                ' kode_modal from GetGalo2Trans instead.
                If UserLevel = "3" Then
                    Lv = LvDetails.Items.Add(rs!gudang_tujuan & "|" & rs!kode_jenis & "|" & rs!kode_merk & "|" & rs!kode_kategori & "|" & rs!kode_barang & "|XXX|" & rs!kode_supplier)
                Else
                    Lv = LvDetails.Items.Add(rs!gudang_tujuan & "|" & rs!kode_jenis & "|" & rs!kode_merk & "|" & rs!kode_kategori & "|" & rs!kode_barang & "|" & rs!kode_modal & "|" & rs!kode_supplier)
                End If
                Lv.SubItems.Add(rs!kode_barang)
                Lv.SubItems.Add(Format(rs!jumlah, "N0"))
                ' Level 3 users also see 0 for harga_beli and total. The save reads only the
                ' quantity column, so this masking does not change what is written.
                If UserLevel = "3" Then
                    Lv.SubItems.Add("0")
                Else
                    Lv.SubItems.Add(Format(rs!harga_beli, "N0"))
                End If

                Lv.SubItems.Add(Format(rs!harga_jual, "N0"))
                If UserLevel = "3" Then
                    Lv.SubItems.Add("0")
                Else
                    Lv.SubItems.Add(Format(rs!total, "N0"))
                End If

                ' The last three subitems hold urut (hidden column 6), nf_pembelian and
                ' urut_pembelian. The save uses columns 6 and 8.
                Lv.SubItems.Add(rs!urut)
                Lv.SubItems.Add(rs!nf_pembelian)
                Lv.SubItems.Add(rs!urut_pembelian)
            Loop
        End Using

        CloseConn()
    End Sub

    Private Sub BtnRefresh_Click(sender As Object, e As EventArgs) Handles BtnRefresh.Click
        Call Kosong()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, e.g. a'b becomes
    ''' a''b. Convert.ToString turns Nothing and DBNull into an empty string.
    ''' </summary>
    Private Function Sq(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Receives the selected invoice in one transaction. A first pass updates the header, then for
    ''' each row updates the detail and moves stock. A second pass checks the transit warehouse for
    ''' every row, and a third checks the destination. Trans becomes True only after Commit.
    ''' </summary>
    Private Sub BtnSimpan_Click(sender As Object, e As EventArgs) Handles BtnSimpan.Click
        Dim Answer As String
        Dim Trans As Boolean = False
        Dim x As Integer
        Dim xDateTrans As Date
        Dim blnSts As Boolean
        Dim xGalo2() As String
        Dim Hasil As Integer

        ' The three guards require a selected invoice, its loaded details, and details that belong
        ' to that same invoice. Every key below comes from LvDetails and the x fields, not from
        ' the selection itself.
        If LvOnTrans.SelectedItems.Count = 0 Then
            MessageBox.Show("Belum ada faktur yang dipilih.", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvOnTrans.Focus()
            Exit Sub
        End If

        If LvDetails.Items.Count = 0 Then
            MessageBox.Show("Detail belum ter-load. Klik ulang fakturnya.", "Perhatian", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvOnTrans.Focus()
            Exit Sub
        End If

        If xNoFakturAktif.Trim <> LvOnTrans.SelectedItems(0).Text.Trim Then
            MessageBox.Show("Detail di layar milik faktur " & xNoFakturAktif & " tetapi yang terpilih " & LvOnTrans.SelectedItems(0).Text & ". Klik ulang fakturnya.", "Perhatian", MessageBoxButtons.OK)
            Exit Sub
        End If

        Answer = MessageBox.Show("Anda yakin akan proses terima TS ini . . ? ?", "Perhatian", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = Windows.Forms.DialogResult.No Then Exit Sub

        Try
            ' Disabled for the whole attempt so a second click cannot start another receive. The
            ' Finally block re-enables it, including after each Exit Sub inside the Try.
            BtnSimpan.Enabled = False
            OpenConnTrans()
            Cmd.Transaction = Cn.BeginTransaction
            ' One server timestamp is taken inside the transaction and reused for tgl_terima, for
            ' both dates of any new Barang row and for every CekStock call.
            xDateTrans = GetServerDateTrans()
            ' Flips the header from on_transit 'Y' to 'T', which removes it from Kosong's list
            ' once committed.
            SQL = "Update Transfer_stock set on_transit = 'T',tgl_terima = '" & Format(xDateTrans, "yyyy-MM-dd HH:mm:ss") & "' " & _
                  " where kode_perusahaan = '" & Sq(KodePerusahaan) & "' and no_faktur = '" & Sq(xNoFakturAktif) & "'"
            ExecuteTrans(SQL, False, 1, "UPD_TRANSFER_STOCK")

            ' First pass. For each detail row it marks the row, moves its stock between warehouses
            ' and draws down purchase balances.
            For x = 0 To LvDetails.Items.Count - 1
                ' Column 8 is urut_pembelian. Element 5 of GetGalo2Trans's pipe-split result is
                ' used as kode_modal in every key below, in place of the item text's own slot.
                xGalo2 = GetGalo2Trans(CInt(LvDetails.Items(x).SubItems(8).Text)).Split("|")

                ' xSplit is not declared in this class. It is rebuilt from the item text for each
                ' row, and its elements 0 to 4 and 6 are used.
                xSplit = LvDetails.Items(x).Text.Split("|")
                ' Every detail must name the same destination as the header. A mismatch throws,
                ' which jumps to the Catch block and reports the row as x+1, e.g. the third row as
                ' 3.
                If xSplit(0).Trim <> xGudangTujuan.Trim Then
                    Throw New Exception("Gudang tujuan header (" & xGudangTujuan & ") <> detail (" & xSplit(0).Trim & ") pada baris ke-" & (x + 1))
                End If

                ' Marks only this detail row received, found by the urut kept in hidden column 6.
                SQL = "update transfer_stock_details set terima = 'Y' where urut = '" & Sq(LvDetails.Items(x).SubItems(6).Text) & "'"
                ExecuteTrans(SQL, False, -1, "")

                ' Sets both jumlah and sisa of the destination's purchase_details entry for this
                ' transfer invoice to the received quantity, which NUM reads back from the
                ' N0-formatted column 2.
                SQL = "update Purchase_Details set jumlah = '" & NUM(LvDetails.Items(x).SubItems(2).Text) & "',sisa = '" & NUM(LvDetails.Items(x).SubItems(2).Text) & "' "
                SQL = SQL & "Where kode_perusahaan = '" & Sq(KodePerusahaan) & "' and no_faktur = '" & Sq(xNoFakturAktif) & "' and "
                SQL = SQL & "kode_stock_owner = '" & Sq(xGudangTujuan) & "' and "
                SQL = SQL & "kode_jenis = '" & Sq(xSplit(1).Trim) & "' and kode_merk = '" & Sq(xSplit(2).Trim) & "' and kode_kategori = '" & Sq(xSplit(3).Trim) & "' and "
                SQL = SQL & "kode_barang = '" & Sq(xSplit(4).Trim) & "' and kode_modal = '" & Sq(xGalo2(5).Trim) & "' and kode_supplier = '" & Sq(xSplit(6).Trim) & "'"
                ExecuteTrans(SQL, False, 1, "UPD_PURCHASE_DETAILS")

                blnSts = True
                ' Looks for the destination warehouse's Barang row with this exact seven-part key.
                ' Whether it exists decides between raising its stock and creating it.
                SQL = "select kode_perusahaan from barang where kode_perusahaan = '" & Sq(KodePerusahaan) & "' and kode_stock_owner = '" & Sq(xSplit(0).Trim) & "' and "
                SQL = SQL & "kode_jenis = '" & Sq(xSplit(1).Trim) & "' and kode_merk = '" & Sq(xSplit(2).Trim) & "' and kode_kategori = '" & Sq(xSplit(3).Trim) & "' and "
                SQL = SQL & "kode_barang = '" & Sq(xSplit(4).Trim) & "' and kode_modal = '" & Sq(xGalo2(5).Trim) & "' and kode_supplier = '" & Sq(xSplit(6).Trim) & "'"
                Using rs As SqlDataReader = OpenTrans(SQL, False)
                    If rs.Read Then
                        blnSts = True
                    Else
                        blnSts = False
                    End If
                End Using

                ' Adds the received quantity to the existing row: stock 4 at the destination with
                ' 6 received becomes 10.
                If blnSts = True Then
                    SQL = "Update Barang set stock = stock + " & NUM(LvDetails.Items(x).SubItems(2).Text) & " "
                    SQL = SQL & "where kode_perusahaan = '" & Sq(KodePerusahaan) & "' and kode_stock_owner = '" & Sq(xSplit(0).Trim) & "' and "
                    SQL = SQL & "kode_jenis = '" & Sq(xSplit(1).Trim) & "' and kode_merk = '" & Sq(xSplit(2).Trim) & "' and kode_kategori = '" & Sq(xSplit(3).Trim) & "' and "
                    SQL = SQL & "kode_barang = '" & Sq(xSplit(4).Trim) & "' and kode_modal = '" & Sq(xGalo2(5).Trim) & "' and kode_supplier = '" & Sq(xSplit(6).Trim) & "'"
                Else
                    ' A missing destination row is created by copying the transit warehouse's row
                    ' for the same key, with the destination as owner, the received quantity as
                    ' stock and the transaction time as both dates. If the transit row does not
                    ' exist either, the select yields nothing and no row is inserted.
                    SQL = "insert into barang (kode_perusahaan,kode_stock_owner,kode_jenis,kode_merk,kode_kategori,kode_barang,"
                    SQL = SQL & "harga_beli_awal,ppn,disc1,rp_disc1,disc2,rp_disc2,disc3,rp_disc3,disc4,rp_disc4,harga_beli_bersih,harga_beli_ppn,"
                    SQL = SQL & "harga_beli,kode_modal,kode_supplier,nama,satuan,harga_jual,stock,aktif,"
                    SQL = SQL & "tgl_input,tgl_update,garansi,otorisasi)"
                    SQL = SQL & "select kode_perusahaan,'" & Sq(xSplit(0).Trim) & "',kode_jenis,kode_merk,kode_kategori,kode_barang,"
                    SQL = SQL & "harga_beli_awal,ppn,disc1,rp_disc1,disc2,rp_disc2,disc3,rp_disc3,disc4,rp_disc4,harga_beli_bersih,harga_beli_ppn,"
                    SQL = SQL & "harga_beli,kode_modal,kode_supplier,nama,satuan,harga_jual," & NUM(LvDetails.Items(x).SubItems(2).Text) & ",aktif,'"
                    SQL = SQL & Format(xDateTrans, "yyyy-MM-dd HH:mm:ss") & "','" & Format(xDateTrans, "yyyy-MM-dd HH:mm:ss") & "',"
                    SQL = SQL & "garansi,otorisasi "
                    SQL = SQL & "from barang "
                    SQL = SQL & "where kode_perusahaan = '" & Sq(KodePerusahaan) & "' and kode_stock_owner = '" & Sq(xGudangTransit) & "' and "
                    SQL = SQL & "kode_jenis = '" & Sq(xSplit(1).Trim) & "' and kode_merk = '" & Sq(xSplit(2).Trim) & "' and kode_kategori = '" & Sq(xSplit(3).Trim) & "' and "
                    SQL = SQL & "kode_barang = '" & Sq(xSplit(4).Trim) & "' and kode_modal = '" & Sq(xGalo2(5).Trim) & "' and kode_supplier = '" & Sq(xSplit(6).Trim) & "'"
                End If
                ExecuteTrans(SQL, False, -1, "")
                ' The transit warehouse loses exactly what the destination gained, so stock 6 in
                ' transit with 6 received becomes 0.
                SQL = "Update Barang set stock = stock - " & NUM(LvDetails.Items(x).SubItems(2).Text) & " "
                SQL = SQL & "where kode_perusahaan = '" & Sq(KodePerusahaan) & "' and kode_stock_owner = '" & Sq(xGudangTransit) & "' and "
                SQL = SQL & "kode_jenis = '" & Sq(xSplit(1).Trim) & "' and kode_merk = '" & Sq(xSplit(2).Trim) & "' and kode_kategori = '" & Sq(xSplit(3).Trim) & "' and "
                SQL = SQL & "kode_barang = '" & Sq(xSplit(4).Trim) & "' and kode_modal = '" & Sq(xGalo2(5).Trim) & "' and kode_supplier = '" & Sq(xSplit(6).Trim) & "'"
                ExecuteTrans(SQL, False, -1, "")

                'PROSES STOCK PURCHASE DETAILS

                Dim selisih As Double = NUM(LvDetails.Items(x).SubItems(2).Text)
                ' selisih starts as the received quantity and shrinks as purchase_details balances
                ' absorb it.
                Dim xSisa_Minus As Double
                Dim individu As Boolean = False
                Dim xSisa_Urut As Double = 0

                ' Only the transit warehouse's non-zero balances for this transfer invoice and key
                ' are drawn down. Ordering by no_faktur sets no order among them, since they all
                ' share one invoice number.
                SQL = "Select sisa,urut from purchase_details where kode_perusahaan = '" & Sq(KodePerusahaan) & "' and "
                SQL = SQL & "kode_stock_owner = '" & Sq(xGudangTransit) & "' and "
                SQL = SQL & "kode_jenis = '" & Sq(xSplit(1).Trim) & "' and "
                SQL = SQL & "kode_merk = '" & Sq(xSplit(2).Trim) & "' and "
                SQL = SQL & "kode_kategori = '" & Sq(xSplit(3).Trim) & "' and "
                SQL = SQL & "kode_barang = '" & Sq(xSplit(4).Trim) & "' and "
                SQL = SQL & "kode_modal = '" & Sq(xGalo2(5).Trim) & "' and "
                SQL = SQL & "kode_supplier = '" & Sq(xSplit(6).Trim) & "' and sisa <> 0 and "
                SQL = SQL & "no_faktur = '" & Sq(xNoFakturAktif) & "' "
                SQL = SQL & "Order by No_Faktur ASC"
                ' BindingTrans returns a DataSet whose table is named MyTable; the loop below runs
                ' its updates while walking those rows.
                Using rs As DataSet = BindingTrans(SQL, False)
                    With rs.Tables("MyTable")
                        ' With no such balance the stock cannot be traced, so everything is rolled
                        ' back and the save stops here.
                        If .Rows.Count <> 0 Then
                            For i = 0 To .Rows.Count - 1
                                ' Each row gives up as much as it can. With 10 to take and
                                ' balances 4 then 8, the first goes to 0 leaving 6, then the
                                ' second goes to 2 and the loop stops. If the balances together
                                ' hold less than the quantity, each reaches 0 and the loop ends
                                ' after the last one.
                                If .Rows(i)("sisa") < selisih Then
                                    xSisa_Minus = 0
                                    selisih = selisih - .Rows(i)("Sisa")
                                    xSisa_Urut = .Rows(i)("Sisa")
                                    individu = True
                                Else
                                    xSisa_Minus = .Rows(i)("Sisa") - selisih
                                    xSisa_Urut = selisih
                                    individu = False
                                End If
                                ' InvariantCulture keeps a dot as the decimal separator in the SQL
                                ' text whatever the machine's locale, e.g. 2.5 rather than 2,5.
                                SQL = "Update purchase_details set sisa = " & xSisa_Minus.ToString(Globalization.CultureInfo.InvariantCulture) & " "
                                SQL = SQL & "Where urut = '" & Sq(.Rows(i)("urut")) & "'"
                                ExecuteTrans(SQL, False, -1, "")

                                ' individu False means this row covered the rest, so later rows
                                ' keep their balances.
                                If individu = False Then Exit For
                            Next
                        Else
                            Cmd.Transaction.Rollback()
                            CloseTrans()
                            MessageBox.Show("Stock tidak ditemukan . . ! !", "Transaksi dibatalkan . . ! !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                    End With
                End Using
            Next

            Hasil = 0
            ' Second pass, after every row has been moved. For the transit warehouse, Barang stock
            ' (GalStock), the summed purchase_details sisa (SisaStock) and CekStock's result must
            ' all agree before anything is committed.
            For x = 0 To LvDetails.Items.Count - 1
                Dim GalStock As Integer = 0
                Dim SisaStock As Integer = 0
                xGalo2 = GetGalo2Trans(CInt(LvDetails.Items(x).SubItems(8).Text)).Split("|")
                xSplit = LvDetails.Items(x).Text.Split("|")
                ' Grouping by a.stock returns one row for the matching Barang row, with its
                ' balances summed. With no match both values stay 0.
                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL = SQL & "From Barang as a inner join purchase_details as b on "
                SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL = SQL & "Where a.kode_perusahaan = '" & Sq(KodePerusahaan) & "' and "
                SQL = SQL & "a.kode_stock_owner = '" & Sq(xGudangTransit) & "' and a.kode_jenis = '" & Sq(xSplit(1).Trim) & "' and "
                SQL = SQL & "a.kode_merk = '" & Sq(xSplit(2).Trim) & "' and a.kode_kategori = '" & Sq(xSplit(3).Trim) & "' and "
                SQL = SQL & "a.kode_barang = '" & Sq(xSplit(4).Trim) & "' and a.kode_modal = '" & Sq(xGalo2(5).Trim) & "' and "
                SQL = SQL & "a.kode_supplier = '" & Sq(xSplit(6).Trim) & "'"
                SQL = SQL & "Group by a.stock"
                Using rs As SqlDataReader = OpenTrans(SQL, False)
                    If rs.Read Then
                        GalStock = CInt(General_Class.CekZERO(rs!stock))
                        SisaStock = CInt(General_Class.CekZERO(rs!sisa))
                    End If
                End Using
                ' Each failure rolls back Cmd's transaction, and CmdHosting's when that command
                ' exists. It then shows the full key so it can be reported, logs it and leaves
                ' without committing.
                If GalStock <> SisaStock Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xGudangTransit & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xGalo2(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' sender.ToString puts the clicked button's description in the log line next
                    ' to the invoice number.
                    Call WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & xNoFakturAktif & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If
                ' CekStock gets the full key and the transaction timestamp. Its integer result is
                ' compared first with GalStock, then with SisaStock.
                Hasil = CekStock(KodePerusahaan, xGudangTransit, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xGalo2(5).Trim, xSplit(6).Trim, Format(xDateTrans, "yyyy-MM-dd HH:mm:ss"))
                If Hasil <> GalStock Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xGudangTransit & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xGalo2(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Call WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & xNoFakturAktif & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                ElseIf Hasil <> SisaStock Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xGudangTransit & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xGalo2(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Call WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & xNoFakturAktif & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next

            'GUDANG BAIK TUJUAN
            For x = 0 To LvDetails.Items.Count - 1
                ' Same three-way check, repeated for the destination warehouse, whose Barang and
                ' purchase_details rows were changed in the first pass.
                Dim GalStock As Integer = 0
                Dim SisaStock As Integer = 0
                xGalo2 = GetGalo2Trans(CInt(LvDetails.Items(x).SubItems(8).Text)).Split("|")
                xSplit = LvDetails.Items(x).Text.Split("|")

                SQL = "Select a.stock,sum(b.sisa) as sisa "
                SQL = SQL & "From Barang as a inner join purchase_details as b on "
                SQL = SQL & "a.kode_perusahaan = b.kode_perusahaan And a.kode_stock_owner = b.kode_stock_owner and "
                SQL = SQL & "a.kode_jenis = b.kode_jenis and a.kode_merk = b.kode_merk and a.kode_kategori = b.kode_kategori and "
                SQL = SQL & "a.kode_barang = b.kode_barang and a.kode_modal = b.kode_modal and a.kode_supplier = b.kode_supplier "
                SQL = SQL & "Where a.kode_perusahaan = '" & Sq(KodePerusahaan) & "' and "
                SQL = SQL & "a.kode_stock_owner = '" & Sq(xGudangTujuan) & "' and a.kode_jenis = '" & Sq(xSplit(1).Trim) & "' and "
                SQL = SQL & "a.kode_merk = '" & Sq(xSplit(2).Trim) & "' and a.kode_kategori = '" & Sq(xSplit(3).Trim) & "' and "
                SQL = SQL & "a.kode_barang = '" & Sq(xSplit(4).Trim) & "' and a.kode_modal = '" & Sq(xGalo2(5).Trim) & "' and "
                SQL = SQL & "a.kode_supplier = '" & Sq(xSplit(6).Trim) & "'"
                SQL = SQL & "Group by a.stock"
                Using rs As SqlDataReader = OpenTrans(SQL, False)
                    If rs.Read Then
                        GalStock = CInt(General_Class.CekZERO(rs!stock))
                        SisaStock = CInt(General_Class.CekZERO(rs!sisa))
                    End If
                End Using

                If GalStock <> SisaStock Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS VS SS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xGudangTujuan & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xGalo2(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Call WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & xNoFakturAktif & " SELISIH STOCK GS VS SS")
                    CloseTrans()
                    Exit Sub
                End If
                Hasil = CekStock(KodePerusahaan, xGudangTujuan, xSplit(1).Trim, xSplit(2).Trim, xSplit(3).Trim, xSplit(4).Trim, xGalo2(5).Trim, xSplit(6).Trim, Format(xDateTrans, "yyyy-MM-dd HH:mm:ss"))
                ' Destination failures report xGudangTujuan instead of the transit code, so the
                ' message names the warehouse that disagreed.
                If Hasil <> GalStock Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (GS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xGudangTujuan & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xGalo2(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Call WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & xNoFakturAktif & " SELISIH STOCK GS")
                    CloseTrans()
                    Exit Sub
                ElseIf Hasil <> SisaStock Then
                    Cmd.Transaction.Rollback()
                    If CmdHosting IsNot Nothing Then CmdHosting.Transaction.Rollback()
                    MessageBox.Show("Terjadi selisih stock (SS), transaksi dibatalkan." & vbCr & vbCr & _
                                    "KODE STOCK OWNER : " & xGudangTujuan & vbCr & _
                                    "KODE JENIS : " & xSplit(1).Trim & vbCr & _
                                    "KODE MERK : " & xSplit(2).Trim & vbCr & _
                                    "KODE KATEGORI : " & xSplit(3).Trim & vbCr & _
                                    "KODE BARANG : " & xSplit(4).Trim & vbCr & _
                                    "KODE MODAL : " & xGalo2(5).Trim & vbCr & _
                                    "KODE SUPPLIER : " & xSplit(6).Trim & vbCr & vbCr & _
                                    "Foto tampilan ini dan segera hubungi programmer.." & vbCr & vbCr & _
                                    "MOHON INFOKAN KODE-KODE BARANG DI FAKTUR INI KEPADA PROGRAMMER..!!", "PERHATIAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Call WriteLog("[!!!] " & sender.ToString & " Nomor Faktur : " & xNoFakturAktif & " SELISIH STOCK SS")
                    CloseTrans()
                    Exit Sub
                End If
            Next
            'End Proses GOOD STOCK TUJUAN

            Cmd.Transaction.Commit()
            ' Logged only after Commit succeeds. Trans then lets the lists reload outside the Try.
            Call WriteLog("[COMMIT] Faktur : " & xNoFakturAktif)
            CloseTrans()
            Trans = True
        Catch ex As Exception
            ' Any exception ends here, including the destination mismatch thrown above. The
            ' connection is closed and the message is logged and shown. Trans stays False, so the
            ' lists are left as they are.
            CloseTrans()
            Call WriteLog("[!!!] " & sender.ToString & " " & ex.Message & " | ")
            MessageBox.Show(ex.Message)
        Finally
            BtnSimpan.Enabled = True
        End Try

        ' Reloading clears both lists, and the received invoice no longer appears because its
        ' header is now 'T'.
        If Trans = True Then
            Call Kosong()
            BtnRefresh.Focus()
        End If
    End Sub
End Class
