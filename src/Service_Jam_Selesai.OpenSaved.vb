' Loads a saved service invoice into the form when the invoice-number box loses focus, and keeps
' the displayed totals in step. TxtNoFaktur_Leave reads the header and customer row first. It then
' fills the LJual, LJasa, LvFoto and LCB lists in that order, each from its own query keyed by
' KodePerusahaan and the invoice number, and finishes with HitungAll. HitungAll reads amounts back
' out of fixed sub-item columns of those lists, so the column order used when filling them must
' stay as it is. The shared SQL text and the Lv field are reused by every query in turn.
Imports System.Data.SqlClient

Partial Public Class Service_Jam_Selesai
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds whichever ListViewItem was added last, so each fill loop can append its sub-items; it
    ''' is overwritten by every loop.
    ''' </summary>
    Dim Lv As ListViewItem

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to these controls.
    ''' </summary>
    Friend WithEvents TglFaktur As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtNoFaktur As System.Windows.Forms.TextBox
    Friend WithEvents TxtHP As System.Windows.Forms.TextBox
    Friend WithEvents TglLahir As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtKota As System.Windows.Forms.TextBox
    Friend WithEvents TxtAlamat As System.Windows.Forms.TextBox
    Friend WithEvents TxtAcc As System.Windows.Forms.TextBox
    Friend WithEvents CmbKCust As System.Windows.Forms.ComboBox
    Friend WithEvents TxtNamaCust As System.Windows.Forms.TextBox
    Friend WithEvents TxtKdCust As System.Windows.Forms.TextBox
    Friend WithEvents CmbMerk As System.Windows.Forms.ComboBox
    Friend WithEvents CmbJenis As System.Windows.Forms.ComboBox
    Friend WithEvents TxtKdBarang As System.Windows.Forms.TextBox
    Friend WithEvents TxtWarnaDial As System.Windows.Forms.TextBox
    Friend WithEvents TxtWarnaTali As System.Windows.Forms.TextBox
    Friend WithEvents TxtJenisTali As System.Windows.Forms.TextBox
    Friend WithEvents TxtGaransi As System.Windows.Forms.TextBox
    Friend WithEvents CmbGaransi As System.Windows.Forms.ComboBox
    Friend WithEvents TxtKondisi As System.Windows.Forms.TextBox
    Friend WithEvents CmbTeknisi As System.Windows.Forms.ComboBox
    Friend WithEvents TxtPermintaan As System.Windows.Forms.TextBox
    Friend WithEvents LvFoto As System.Windows.Forms.ListView
    Friend WithEvents LJasa As System.Windows.Forms.ListView
    Friend WithEvents TxtSTJasa As System.Windows.Forms.TextBox
    Friend WithEvents BtnCetak As System.Windows.Forms.Button
    Friend WithEvents BtnSimpan As System.Windows.Forms.Button
    Friend WithEvents LJual As System.Windows.Forms.ListView
    Friend WithEvents TxtSTBarang As System.Windows.Forms.TextBox
    Friend WithEvents LService As System.Windows.Forms.ListView
    Friend WithEvents TxtTBJ As System.Windows.Forms.TextBox
    Friend WithEvents TxtTDP As System.Windows.Forms.TextBox
    Friend WithEvents TxtTSisa As System.Windows.Forms.TextBox
    Friend WithEvents ChkSelesai As System.Windows.Forms.CheckBox
    Friend WithEvents TglSelesai As System.Windows.Forms.DateTimePicker
    Friend WithEvents TglAmbil As System.Windows.Forms.DateTimePicker
    Friend WithEvents ChkAmbil As System.Windows.Forms.CheckBox
    Friend WithEvents TxtTotal As System.Windows.Forms.TextBox
    Friend WithEvents LCB As System.Windows.Forms.ListView
    Friend WithEvents TxtGTotal As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Doubles every single quote so a typed value stays inside its quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function EscapeSql(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' An empty or blank number does nothing, so tabbing through the empty box runs no query.
    ''' </summary>
    Private Sub TxtNoFaktur_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNoFaktur.Leave
        If TxtNoFaktur.Text.Trim.Length = 0 Then Exit Sub
        OpenConn()
        Dim dr As SqlDataReader

        SQL = "Select a.*,b.nama,b.kode_account_piutang,b.alamat,b.kota,b.tgl_lahir,b.hp "
        SQL += "from service_jam as a inner join customers as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.kode_kategori = b.kode_kategori and a.kode_customer = b.kode_customer "
        ' Cancelled invoices (batal set) are not found. The screen is then reset and nothing
        ' else is loaded for the typed number.
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_faktur = '" & EscapeSql(TxtNoFaktur.Text) & "' " _
        & "and batal is NULL"

        Dim i As Integer
        Dim found As Boolean = False
        ' The reader is disposed in Finally so it is released even if one of the field assignments
        ' throws.
        dr = Open(SQL, False)
        Try
            If dr.Read Then
                found = True
                TxtNoFaktur.Text = dr.Item("no_faktur")
                TglFaktur.Value = dr.Item("tanggal")
                CmbKCust.Text = dr.Item("kode_kategori")
                TxtKdCust.Text = dr.Item("kode_customer")
                TxtNamaCust.Text = dr.Item("nama")
                TxtAcc.Text = dr.Item("kode_account_piutang")
                TxtAlamat.Text = dr.Item("alamat")
                TxtKota.Text = dr.Item("kota")
                ' A DateTimePicker cannot hold a null, so a missing birth date shows today's date
                ' instead.
                If IsDBNull(dr.Item("tgl_lahir")) Then TglLahir.Value = Now.Date Else TglLahir.Value = dr.Item("tgl_lahir")
                TxtHP.Text = dr.Item("hp")
                ' Matching by list position and setting SelectedIndex raises
                ' CmbJenis_SelectedIndexChanged, which reloads and clears CmbMerk. CmbMerk.Text
                ' must therefore be set after this loop, or it would be wiped.
                For i = 0 To CmbJenis.Items.Count - 1
                    If dr.Item("kode_jenis") = CmbJenis.Items(i).ToString Then
                        CmbJenis.SelectedIndex = i
                        Exit For
                    End If
                Next
                CmbMerk.Text = dr.Item("kode_merk")
                TxtKdBarang.Text = dr.Item("kode_barang")
                TxtWarnaDial.Text = dr.Item("warna_dial")
                TxtJenisTali.Text = dr.Item("jenis_tali")
                TxtWarnaTali.Text = dr.Item("warna_tali")
                CmbGaransi.Text = dr.Item("status_garansi")
                TxtGaransi.Text = dr.Item("lama_garansi")
                CmbTeknisi.Text = dr.Item("kode_teknisi")
                TxtKondisi.Text = dr.Item("kondisi")
                TxtPermintaan.Text = dr.Item("permintaan")
                ' Assigning TxtTDP fires TxtTDP_TextChanged, so HitungAll already runs here
                ' against the lists of the previous invoice. The final HitungAll call corrects
                ' those totals once every list is loaded.
                TxtTDP.Text = Format(General_Class.CekZERO(dr.Item("dp")), "N0")
                If IsDBNull(dr.Item("tgl_selesai")) Then
                    ChkSelesai.Checked = False
                Else
                    ChkSelesai.Checked = True
                    TglSelesai.Value = dr.Item("tgl_selesai")
                End If
                If IsDBNull(dr.Item("tgl_ambil")) Then
                    ChkAmbil.Checked = False
                Else
                    ChkAmbil.Checked = True
                    TglAmbil.Value = dr.Item("tgl_ambil")
                End If
                ' A null dp decides the mode: new entry shows &Simpan with printing off, otherwise
                ' &Update with printing on. The ampersand gives the button its Alt-key mnemonic.
                If IsDBNull(dr.Item("dp")) Then
                    BtnSimpan.Text = "&Simpan"
                    BtnCetak.Enabled = False
                Else
                    BtnSimpan.Text = "&Update"
                    BtnCetak.Enabled = True
                End If
            End If
        Finally
            If Not dr Is Nothing Then dr.Dispose()
        End Try

        ' When no row matched, the connection is closed and Kosong resets the form before any list
        ' query runs.
        If Not found Then
            CloseConn()
            Kosong()
            Exit Sub
        End If

        'tampilin brg jual
        OpenConn()
        LJual.Items.Clear()
        SQL = "select * from service_jam_barang where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & EscapeSql(TxtNoFaktur.Text) & "'"
        dr = Open(SQL, False)
        Try
            Do While dr.Read
                ' The item text is a pipe-joined key with a literal XXX as its sixth part. The
                ' sub-items that follow must stay in this order, because HitungAll reads quantity
                ' from SubItems(3) and the line total from SubItems(5).
                Lv = LJual.Items.Add(dr.Item("kode_stock_owner") & "|" & dr.Item("kode_jenis") & "|" & _
                            dr.Item("kode_merk") & "|" & dr.Item("kode_kategori") & "|" & dr.Item("kode_barang") & _
                            "|XXX|" & dr.Item("kode_supplier"))
                Lv.SubItems.Add(dr.Item("kode_barang"))
                Lv.SubItems.Add(Format(dr.Item("harga"), "N0"))
                Lv.SubItems.Add(dr.Item("jumlah"))
                Lv.SubItems.Add(Format(dr.Item("diskon_nominal"), "N0"))
                ' The line total is price times quantity minus the discount amount. For example,
                ' 100000 × 2 − 5000 = 195000, shown with digit grouping by N0.
                Lv.SubItems.Add(Format(((dr.Item("harga") * dr.Item("jumlah")) - dr.Item("diskon_nominal")), "N0"))
                Lv.SubItems.Add(dr.Item("urut_pembelian"))
            Loop
        Finally
            If Not dr Is Nothing Then dr.Dispose()
        End Try

        'tampilin servis
        OpenConn()
        LJasa.Items.Clear()
        SQL = "select * from service_jam_jasa "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and "
        SQL = SQL & "no_faktur = '" & EscapeSql(TxtNoFaktur.Text) & "'"
        dr = Open(SQL, False)
        Try
            Do While dr.Read
                ' The line total again lands in SubItems(5), the column HitungAll sums for LJasa.
                Lv = LJasa.Items.Add(dr.Item("kode_jasa"))
                Lv.SubItems.Add(dr.Item("kode_jenis"))
                Lv.SubItems.Add(Format(dr.Item("harga"), "N0"))
                Lv.SubItems.Add(dr.Item("jumlah"))
                Lv.SubItems.Add(Format(dr.Item("diskon_nominal"), "N0"))
                Lv.SubItems.Add(Format(((dr.Item("harga") * dr.Item("jumlah")) - dr.Item("diskon_nominal")), "N0"))
            Loop
        Finally
            If Not dr Is Nothing Then dr.Dispose()
        End Try

        'tampilin foto
        OpenConn()
        LvFoto.Items.Clear()
        SQL = "select no_faktur,no_urut_foto from service_jam_foto "
        SQL = SQL & "where kode_perusahaan = '" & KodePerusahaan & "' and no_faktur = '" & EscapeSql(TxtNoFaktur.Text) & "' "
        dr = Open(SQL, False)
        Try
            Do While dr.Read
                ' Each photo row is shown only as the invoice number and photo sequence number
                ' joined by a space.
                Lv = LvFoto.Items.Add(dr.Item("no_faktur") & " " & dr.Item("no_urut_foto"))
            Loop
        Finally
            If Not dr Is Nothing Then dr.Dispose()
        End Try

        OpenConn()
        ' The settlement number starts empty and is only replaced when a settlement detail row
        ' references this invoice.
        Dim l_no_pelunasan As String = ""

        ' Only the first settlement number found for this invoice is kept. It selects which
        ' payment rows fill LCB below.
        SQL = "Select top 1 a.no_pelunasan "
        SQL += "from pelunasan_penjualan_bayar as a inner join pelunasan_penjualan_details as b on a.kode_perusahaan = b.kode_perusahaan and "
        SQL += "a.no_pelunasan = b.no_pelunasan "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and b.no_faktur_jual = '" & EscapeSql(TxtNoFaktur.Text) & "'"

        dr = Open(SQL, False)
        Try
            If dr.Read Then
                l_no_pelunasan = dr.Item("no_pelunasan")
            End If
        Finally
            If Not dr Is Nothing Then dr.Dispose()
        End Try


        'tampilin CB
        LCB.Items.Clear()
        SQL = "select a.no_bayar,a.cara_bayar,a.total,a.persen_charge,a.charge,a.kode_account,b.kode_group "
        SQL += "from pelunasan_penjualan_bayar as a inner join cara_bayar as b on a.kode_perusahaan = b.kode_perusahaan and a.cara_bayar = b.cara_bayar "
        SQL += "where a.kode_perusahaan = '" & KodePerusahaan & "' and a.no_pelunasan = '" & EscapeSql(l_no_pelunasan) & "'"

        dr = Open(SQL, False)
        Try
            Do While dr.Read
                ' SubItems(1) holds the payment total that HitungAll adds up. The charge uses two
                ' decimals while the other amounts use none.
                Lv = LCB.Items.Add(dr.Item("cara_bayar"))

                Lv.SubItems.Add(Format(dr.Item("total"), "N0"))
                Lv.SubItems.Add(Format(dr.Item("charge"), "N2"))
                Lv.SubItems.Add(dr.Item("kode_account"))
                Lv.SubItems.Add(dr.Item("persen_Charge"))
                Lv.SubItems.Add(dr.Item("kode_group"))
                Lv.SubItems.Add(dr.Item("no_bayar"))
            Loop
        Finally
            If Not dr Is Nothing Then dr.Dispose()
        End Try

        CloseConn()
        ' Recomputes every total now that all lists reflect the loaded invoice.
        HitungAll()
    End Sub

    ''' <summary>
    ''' Rebuilds all totals from the text already shown in the lists and DP box, passing each
    ''' formatted value through ChangeDotToNothing before doing the arithmetic.
    ''' </summary>
    Sub HitungAll()
        Dim i As Integer
        Dim TotalD As Double = 0
        Dim TItem As Integer = 0
        Dim STB As Double = 0
        For i = 0 To LJual.Items.Count - 1
            TItem = TItem + ChangeDotToNothing(LJual.Items(i).SubItems(3).Text)
            STB = STB + ChangeDotToNothing(LJual.Items(i).SubItems(5).Text)
        Next
        TxtSTBarang.Text = Format(STB, "N0")
        Dim STS As Double = 0
        For i = 0 To LJasa.Items.Count - 1
            STS = STS + ChangeDotToNothing(LJasa.Items(i).SubItems(5).Text)
        Next
        TxtSTJasa.Text = Format(STS, "N0")
        ' TxtGTotal and TxtTBJ both end up as goods subtotal plus service subtotal. TxtTBJ is
        ' recomputed from the formatted subtotal boxes rather than from the raw sums.
        TxtGTotal.Text = Format(STB + STS, "N0")
        TxtTBJ.Text = Format(ChangeDotToNothing(TxtSTBarang.Text) + ChangeDotToNothing(TxtSTJasa.Text), "N0")

        ' Remaining balance is the combined total minus the DP. For example, 195000 + 50000 =
        ' 245000, and minus a DP of 100000 leaves 145000.
        TxtTSisa.Text = Format(ChangeDotToNothing(TxtTBJ.Text) - ChangeDotToNothing(TxtTDP.Text), "N0")

        Dim TCB As Double = 0

        For i = 0 To LCB.Items.Count - 1
            TCB = TCB + ChangeDotToNothing(LCB.Items(i).SubItems(1).Text)
        Next

        ' TxtTotal is the sum of the payment totals in LCB, kept apart from the invoice totals
        ' above.
        TxtTotal.Text = Format(TCB, "N0")
    End Sub

    Private Sub CmbJenis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbJenis.SelectedIndexChanged
        OpenConn()
        Dim dr As SqlDataReader
        ' The brand list is rebuilt for the chosen type and left with nothing selected, so any
        ' brand shown earlier is dropped.
        CmbMerk.Items.Clear()
        SQL = "select kode_merk from merk_barang where kode_perusahaan = '" & KodePerusahaan & "' " _
        & "and kode_jenis = '" & EscapeSql(CmbJenis.Text) & "' " _
        & "order by kode_merk"
        dr = Open(SQL, False)
        Try
            Do While dr.Read
                CmbMerk.Items.Add(dr.Item("kode_merk"))
            Loop
        Finally
            If Not dr Is Nothing Then dr.Dispose()
        End Try
        CmbMerk.SelectedIndex = -1
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        ' Kosong resets the form, then focus moves to LService.
        Kosong()
        LService.Focus()
    End Sub

    Private Sub TxtTDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTDP.KeyPress
        ' Enter moves focus to the save button. Enter is not a digit, so the check below then
        ' clears the key as well.
        If e.KeyChar = Chr(13) Then
            BtnSimpan.Focus()
        End If
        ' In VB, And binds tighter than Or, so this reads as "a digit 0-9, or backspace". Any
        ' other key is replaced with Chr(0), which suppresses it.
        If e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = Chr(8) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TxtTDP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTDP.TextChanged
        ' Recomputing on every change keeps the remaining balance up to date while the DP is
        ' typed.
        HitungAll()
    End Sub

End Class
